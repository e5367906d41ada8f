''' <summary>
''' SQL Server のログイン入力。gvUserID/gvPasswd が空ならそれを、そうでなければ gvAddUserID/gvAddPASSWD を設定し、
''' 中止なら gvReturnVal = "CANCEL"。
''' </summary>
Friend Class ServerLoginInput
    Inherits System.Windows.Forms.Form
    Private WithEvents txtUserID As New TextBox With {.Location = New Point(100, 12), .Width = 172}
    ''' <summary>
    ''' UseSystemPasswordChar masks the typed password with the system's password character.
    ''' </summary>
    Private WithEvents txtPassword As New TextBox With {.Location = New Point(100, 40), .Width = 172, .UseSystemPasswordChar = True}
    Private WithEvents OKCommand As New Button With {.Text = "OK", .Location = New Point(116, 72)}
    Private WithEvents CancelCommand As New Button With {.Text = "中止", .Location = New Point(197, 72)}

    Public Sub New()
        Me.Text = "サーバーログイン"
        Me.ClientSize = New Size(284, 108)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Controls.AddRange(New Control() {New Label With {.Text = "ユーザーID", .Location = New Point(12, 15)}, txtUserID,
                                            New Label With {.Text = "パスワード", .Location = New Point(12, 43)}, txtPassword, OKCommand, CancelCommand})
        Me.AcceptButton = OKCommand
    End Sub

    Private Sub OKCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKCommand.Click
        ' Both primary values must be empty for them to be filled. If either holds anything, e.g.
        ' only gvUserID is set, the input goes to gvAddUserID/gvAddPASSWD and the primary pair is
        ' left unchanged.
        If gvUserID = "" And gvPasswd = "" Then
            gvUserID = txtUserID.Text
            gvPasswd = txtPassword.Text
        Else
            gvAddUserID = txtUserID.Text
            gvAddPASSWD = txtPassword.Text
        End If
        ' An empty gvReturnVal marks OK. Closing from the title bar leaves gvReturnVal as it was,
        ' just like in ServerInput.
        gvReturnVal = ""
        Me.Close()
    End Sub

    Private Sub CancelCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelCommand.Click
        gvReturnVal = "CANCEL"
        Me.Close()
    End Sub
End Class
