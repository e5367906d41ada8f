''' <summary>
''' Its one button hands control to EditWindow.Betsugamen when clicked.
''' </summary>
Public Class wndZenmen
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        EditWindow.Betsugamen()
    End Sub
End Class
