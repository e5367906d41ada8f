''' <summary>
''' SQL Server の接続先入力。gvServer を設定し、中止なら gvReturnVal = "CANCEL"。
''' </summary>
Friend Class ServerInput
    Inherits System.Windows.Forms.Form
    Private WithEvents txtServer As New TextBox With {.Location = New Point(12, 32), .Width = 260}
    Private WithEvents OKCommand As New Button With {.Text = "OK", .Location = New Point(116, 64)}
    Private WithEvents CancelCommand As New Button With {.Text = "中止", .Location = New Point(197, 64)}

    Public Sub New()
        Me.Text = "サーバー名の入力"
        Me.ClientSize = New Size(284, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Controls.AddRange(New Control() {New Label With {.Text = "サーバー名", .Location = New Point(12, 12)}, txtServer, OKCommand, CancelCommand})
        ' AcceptButton makes Enter in the text box act as OK.
        Me.AcceptButton = OKCommand
    End Sub

    Private Sub OKCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKCommand.Click
        ' The text is stored exactly as typed, with no trimming or check, so an empty name is
        ' accepted.
        gvServer = txtServer.Text
        ' An empty gvReturnVal is how callers tell OK from "CANCEL". Closing from the title bar
        ' runs neither handler, so gvReturnVal keeps its earlier value.
        gvReturnVal = ""
        Me.Close()
    End Sub

    Private Sub CancelCommand_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelCommand.Click
        gvReturnVal = "CANCEL"
        Me.Close()
    End Sub
End Class
