''' <summary>
''' Reports the user's pick in the shared gvReturnVal: cleared on load, then set to "S" or "T" by
''' the clicked button, which also closes the form.
''' </summary>
Public Class wndSeihinTaiken

    Private Sub btnSeihin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSeihin.Click
        gvReturnVal = "S"
        Me.Close()
    End Sub

    Private Sub wndSeihinTaiken_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        gvReturnVal = ""
    End Sub

    Private Sub btnTaiken_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaiken.Click
        gvReturnVal = "T"
        Me.Close()
    End Sub

End Class
