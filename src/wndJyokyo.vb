''' <summary>
''' Shows the status message held in gvJyokyoMSG when the window loads.
''' </summary>
Public Class wndJyokyo

    Private Sub wndJyokyo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblJyokyo.Text = gvJyokyoMSG
    End Sub
End Class
