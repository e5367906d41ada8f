''' <summary>
''' Collects a password and returns it through the shared gvReturnVal, which is cleared on load so a
''' closed form without OK leaves it empty. The OK button and the Enter key both go through OKClick,
''' which stores the text and closes.
''' </summary>
Public Class PasswordInput

    Private Sub OKCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKCommand.Click
        Call OKClick()
    End Sub

    Private Sub OKClick()
        gvReturnVal = PASSWORD.Text
        Me.Close()
    End Sub

    Private Sub PasswordInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gvReturnVal = ""

        Me.ActiveControl = PASSWORD

    End Sub

    Private Sub PASSWORD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PASSWORD.TextChanged

    End Sub

    Private Sub PASSWORD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PASSWORD.KeyDown

        Dim KeyCode As Short = e.KeyCode

        Select Case KeyCode
            Case Keys.Return
                KeyCode = 0
                Call OKClick()
        End Select
    End Sub
End Class
