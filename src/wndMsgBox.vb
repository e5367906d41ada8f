''' <summary>
''' Shows the text held in the shared gvMsgBoxMsg when the form loads, and closes when OK is
''' pressed.
''' </summary>
Public Class wndMsgBox
    Private Sub btnOKClick()
        Me.Close()
    End Sub

    Private Sub wndMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblMsg.Text = gvMsgBoxMsg
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Call btnOKClick()
    End Sub
End Class
