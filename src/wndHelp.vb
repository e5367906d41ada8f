Public Class wndHelp
    Private Sub wndHelp_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim myBaseDir As String = IO.Directory.GetCurrentDirectory()
        ' Joins the process's current working directory with manual.pdf, so the browser control
        ' loads that local file.
        WebBrowser1.Url = New Uri(myBaseDir + "\manual.pdf")
    End Sub
End Class
