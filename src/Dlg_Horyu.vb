''' <summary>
''' Dialog acting on the uketsukelist row whose bangou the caller puts in the shared gvReturnVal
''' before loading. One button sets kubun to 1 and stamps the current date and time. Another, after
''' confirmation, resets kubun to 0 and blanks those stamps. The outcome goes back through
''' gvReturnVal as HORYU or KESI.
''' </summary>
Public Class Dlg_Horyu

    Private mvNo As Short

    Private Sub btnYobidashi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYobidashi.Click
        Dim mvDATE, mvTIME As String
        Dim strSQL As String

        mvDATE = gfDateToStr()
        mvTIME = gfTimeToStr()

        strSQL = "      UPDATE uketsukelist"
        strSQL = strSQL + "   SET kubun   = 1"
        strSQL = strSQL + "     , hizukey = '" + mvDATE + "'"
        strSQL = strSQL + "     , jikany  = '" + mvTIME + "'"
        ' Blanking hizukeh and jikanh drops any earlier values there, while the cancel path leaves
        ' those columns untouched.
        strSQL = strSQL + "     , hizukeh = ''"
        strSQL = strSQL + "     , jikanh  = ''"
        strSQL = strSQL + " WHERE bangou = " & mvNo
        gvConnectD.Execute(strSQL)

        gvReturnVal = "HORYU"

        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ans As Short
        Dim strSQL As String

        ans = MsgBox("この番号の呼び出しを取り消しますか？", CType(MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, MsgBoxStyle), "Label Canvas")
        ' MsgBox returns 1 only for OK, so Cancel leaves the row unchanged.
        If ans <> 1 Then
            Exit Sub
        End If

        strSQL = "      UPDATE uketsukelist"
        strSQL = strSQL + "   SET kubun   = 0"
        strSQL = strSQL + "     , hizukey = ''"
        strSQL = strSQL + "     , jikany  = ''"
        strSQL = strSQL + " WHERE bangou = " & mvNo
        gvConnectD.Execute(strSQL)

        gvReturnVal = "KESI"

        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()
    End Sub

    Private Sub Dlg_Horyu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mvNo = gfVal(gvReturnVal)
        ' Emptied at once, so closing without acting returns an empty result.
        gvReturnVal = ""

        lblNo.Text = CStr(mvNo)
    End Sub

End Class
