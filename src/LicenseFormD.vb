Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Hidden form that runs license deactivation once after loading, letting the user choose web or
''' telephone release. Unlike the activation form, it sets gvApriEnd on success as well as on
''' failure or cancel.
''' </summary>
Friend Class LicenseFormD
    Inherits System.Windows.Forms.Form
    Dim mvMSG As String

    Private Function License認証解除() As Boolean
        Dim vFlg As Short

        ' DEL is placed in gvReturnVal before the selection dialog and again before the telephone
        ' dialog. Afterwards CANCEL aborts, and any other value goes through gfVal, where 0
        ' selects web.
        gvReturnVal = "DEL"
        My.Forms.LicenseNinsyoSelect.ShowDialog()
        My.Forms.LicenseNinsyoSelect.Dispose()
        If CStr(gvReturnVal) = "CANCEL" Then
            gvReturnVal = ""
            License認証解除 = False
            gvApriEnd = True
        Else
            vFlg = gfVal(gvReturnVal)
            gvReturnVal = ""
            If vFlg = 0 Then
                ProcessWEB認証()
            Else
                ProcessTEL認証()
            End If
        End If
        Me.Close()
        Exit Function

    End Function
    Private Sub ProcessWEB認証()
        If Senddata() = False Then
            gvApriEnd = True
            Exit Sub
        End If
        ' Set on success too, because the completion message tells the user to register again
        ' before using the software.
        gvApriEnd = True
        MsgBox(mvMSG, MsgBoxStyle.Information, "Label Canvas")
    End Sub
    Private Sub ProcessTEL認証()
        gvReturnVal = "DEL"
        My.Forms.LicenseTELNinsyo.ShowDialog()
        My.Forms.LicenseTELNinsyo.Dispose()
        If CStr(gvReturnVal) = "CANCEL" Then
            gvReturnVal = ""
            gvApriEnd = True
        Else
            MsgBox(mvMSG, MsgBoxStyle.Information, "Label Canvas")
            gvApriEnd = True
        End If
    End Sub
    ''' <summary>
    ''' Same fetch as in the activation form: error 5 yields an empty string, while any other error
    ''' is reported and End stops the application.
    ''' </summary>
    Private Function getweb(ByVal url As String) As String
        Dim req As System.Net.HttpWebRequest
        Dim res As System.Net.HttpWebResponse
        Dim resStream As System.IO.Stream
        Dim sr As System.IO.StreamReader

        On Error GoTo Err_Renamed
        req = System.Net.WebRequest.Create(url)
        res = req.GetResponse()
        resStream = res.GetResponseStream()
        sr = New System.IO.StreamReader(resStream, System.Text.Encoding.UTF8)

        getweb = sr.ReadToEnd()

        sr.Close()
        resStream.Close()
        res.Close()

        Exit Function

Err_Renamed:

        If Err.Number = 5 Then
            Debug.Print(Err.Description)
            getweb = ""
            Exit Function
        End If
        MsgBox(ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Function

    Private Function Senddata() As Boolean
        Dim vstrID As String
        Dim url As String
        Dim vWk1 As String
        Dim strWork As String
        Dim vWk2 As String
        Dim vWk3 As String
        Dim vReturn As String
        vWk1 = gfGetHardID()
        vWk2 = gcProductID
        vWk3 = VB6.Format(Today, "yyyymmdd")
        Dim vWk4 As String
        vWk4 = VB6.Format(TimeOfDay, "hhmmss")
        ' The release ID combines the hardware ID, the product ID, and the current date and time.
        ' It is sent with the host name to the delete endpoint.
        vstrID = gfCreateKaijyoID(vWk1, vWk2, vWk3, vWk4)
        gsCheckServer(Me)
        url = "http://www.license-server.example/license/licensecheckdel.cgi" '①②③
        vReturn = url & "?check=lc1&id=" & vstrID & "&hn=" & gvHostName
        strWork = getweb(vReturn)                               '②ID入力
        If Trim(strWork) = "err1" Then
            Dim vYesNo As String
            vYesNo = "解除に失敗しました。" & vbCrLf
            vYesNo = vYesNo & "再度認証を行って下さい。"
            MsgBox(vYesNo, MsgBoxStyle.Critical, "Label Canvas")

        ElseIf Trim(strWork) = "err2" Then
            Dim vYesNo As String
            vYesNo = "製品情報が不正です。" & vbCrLf
            vYesNo = vYesNo & "弊社サポートまでお問い合わせ下さい。"
            MsgBox(vYesNo, MsgBoxStyle.Critical, "Label Canvas")

        ElseIf Trim(strWork) = "err3" Then
            Dim vYesNo As String
            vYesNo = "登録情報が不正です。" & vbCrLf
            vYesNo = vYesNo & "弊社サポートまでお問い合わせ下さい。"
            MsgBox(vYesNo, MsgBoxStyle.Critical, "Label Canvas")
        ElseIf Microsoft.VisualBasic.Left(Trim(strWork), 3) = "lic" Then
            Dim vGotID As String
            ' The nine characters after the lic prefix are checked by gfCheck解除確認ID to give the
            ' result. For example, licABCDEFGHIJK gives ABCDEFGHI.
            vGotID = Mid$(Trim(strWork), 4, 9)
            Senddata = gfCheck解除確認ID(vGotID)
        Else
            Dim vYesNo As String
            vYesNo = "インターネットに接続されていない可能性があります。" & vbCrLf
            vYesNo = vYesNo & "接続を確認してもう１度行うか、電話によるライセンス解除を行って下さい。"
            MsgBox(vYesNo, MsgBoxStyle.Critical, "Label Canvas")
        End If
    End Function
    Private Sub LicenseFormD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mvMSG = "ライセンス認証の解除が完了しました。" & vbCrLf
        mvMSG = mvMSG & "ソフトを使用するには、" & vbCrLf
        mvMSG = mvMSG & "再度ライセンス登録を行って下さい。"
        ' As in the activation form, the one-twip size hides the form, and the 500 ms timer starts
        ' deactivation once after loading.
        Me.Width = VB6.TwipsToPixelsX(1)
        Me.Height = VB6.TwipsToPixelsY(1)
        Timer1.Interval = 500
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        License認証解除()
    End Sub
End Class
