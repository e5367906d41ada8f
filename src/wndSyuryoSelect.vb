''' <summary>
''' Asks whether to save changes, passing the answer through shared globals: loading reads the path
''' from gvReturnVal, clears it and presets gvEndType to 2, which btnCancel or closing the window
''' leaves in place, while btnHozon sets 0 and btnSyuryo sets 1.
''' </summary>
Public Class wndSyuryoSelect

    Private Sub btnHozon_Click(sender As Object, e As EventArgs) Handles btnHozon.Click
        gvEndType = 0
        Me.Close()
    End Sub

    Private Sub btnSyuryo_Click(sender As Object, e As EventArgs) Handles btnSyuryo.Click
        gvEndType = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private mvFilePath As String

    Private Sub wndSyuryoSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vwFileNm As String

        gvEndType = 2
        mvFilePath = gvReturnVal
        gvReturnVal = ""

        ' An empty path means no file name, so the prompt names a new file instead.
        If mvFilePath = "" Then
            lblMsg.Text = "『新しいファイル』の変更内容を保存しますか？"
            Exit Sub
        End If

        vwFileNm = System.IO.Path.GetFileName(mvFilePath)

        lblMsg.Text = "『" & vwFileNm & "』の変更内容を保存しますか？"
    End Sub

    Private Sub wndSyuryoSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub
End Class
