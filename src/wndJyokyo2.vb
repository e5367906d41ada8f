''' <summary>
''' Shows the status message from gvJyokyoMSG on load and sets its progress bar to a continuous
''' style.
''' </summary>
Public Class wndJyokyo2

    Private Sub wndJyokyo2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblJyokyo.Text = gvJyokyoMSG
        ProgressBar1.Style = ProgressBarStyle.Continuous
    End Sub
End Class
