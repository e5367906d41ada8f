''' <summary>
''' Asks for a new or old label: each button sets gvReturnVal to NEW or OLD and closes; otherwise it
''' stays empty.
''' </summary>
Public Class wndSyokai
    Private Sub btnNewLabel_Click(sender As Object, e As EventArgs) Handles btnNewLabel.Click
        gvReturnVal = "NEW"
        Me.Close()
    End Sub

    Private Sub btnOldLabel_Click(sender As Object, e As EventArgs) Handles btnOldLabel.Click
        gvReturnVal = "OLD"
        Me.Close()
    End Sub

    Private Sub wndSyokai_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gvReturnVal = ""
    End Sub
End Class
