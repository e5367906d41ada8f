Option Strict Off
Option Explicit On

Imports System
Imports System.Text
Imports System.Net
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility

Public Class LicenseFormList
    ''' <summary>
    ''' Completion message set in Load; both the web and phone paths show it after a successful
    ''' activation.
    ''' </summary>
    Dim mvMSG As String

    ''' <summary>
    ''' The result is reported through gvApriEnd and the dialogs, not the return value. If a
    ''' hardware ID is stored, it must match this machine. Otherwise two dialogs collect the
    ''' activation method and the ID, and either web or phone activation runs.
    ''' </summary>
    Private Function License認証() As Boolean

        ' A hardware ID counts as registered when gcHardwareID is non-empty.
        If (Check登録ID()) Then

            If Not CheckHardID() Then
                Dim msg As String
                msg = "ライセンスの移行を行って下さい。"
                MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Label Canvas")

                ' gvApriEnd is shared state that this form sets on every failure or cancel path.
                gvApriEnd = True
            End If

        Else

            ' gvReturnVal passes results between dialogs. It is primed with "NEW" before a dialog
            ' is shown, then read and cleared afterwards so the next dialog starts empty.
            mdlPublicVariant.gvReturnVal = "NEW"
            LicenseNinsyoSelect.ShowDialog()
            LicenseNinsyoSelect.Dispose()

            If (CStr(gvReturnVal) = "CANCEL") Then
                mdlPublicVariant.gvReturnVal = ""
                License認証 = False
                gvApriEnd = True
            Else

                Dim lvNinsyo As Short
                ' A converted choice of 0 selects web activation; any other value selects phone
                ' activation.
                lvNinsyo = gfVal(mdlPublicVariant.gvReturnVal)
                mdlPublicVariant.gvReturnVal = ""

                LicenseIDInputList.ShowDialog()
                LicenseIDInputList.Dispose()

                If (gvReturnVal = "CANCEL") Then
                    mdlPublicVariant.gvReturnVal = ""
                    License認証 = False
                    gvApriEnd = True
                Else

                    ' gvPID2 keeps the entered ID; Senddata reads it to build the request.
                    gvPID2 = gvReturnVal
                    gvReturnVal = ""

                    If (lvNinsyo = 0) Then
                        Call ProcessWEB認証()
                    Else
                        Call ProcessTEL認証()
                    End If
                End If
            End If

        End If

        ' Reached on every path, so this placeholder form always closes once the check finishes.
        Me.Close()
    End Function

    Private Sub ProcessWEB認証()

        ' On failure, the end flag is set and the completion message is skipped.
        If (Senddata() = False) Then
            gvApriEnd = True
            Exit Sub
        End If

        MsgBox(mvMSG, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Label Canvas")

    End Sub

    ''' <summary>
    ''' Cancelling the phone dialog sets the end flag; any other result shows the completion
    ''' message.
    ''' </summary>
    Private Sub ProcessTEL認証()

        mdlPublicVariant.gvReturnVal = "NEW"
        LicenseTELNinsyo.ShowDialog()
        LicenseTELNinsyo.Dispose()

        If (CStr(gvReturnVal) = "CANCEL") Then
            mdlPublicVariant.gvReturnVal = ""
            gvApriEnd = True
            Exit Sub
        End If

        MsgBox(mvMSG, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Label Canvas")

    End Sub

    ''' <summary>
    ''' Performs a GET request and returns the body decoded as UTF-8 (code page 65001). Error 5
    ''' returns an empty string; any other error shows a message and End terminates the program.
    ''' </summary>
    Private Function getweb(ByVal url As String) As String
        On Error GoTo error_getweb

        ' リクエスト作成
        Dim wReq As HttpWebRequest = WebRequest.Create(url)
        ' レスポンス受信
        Dim wRes As HttpWebResponse = wReq.GetResponse
        Dim wStream As Stream = wRes.GetResponseStream
        Dim reader As New StreamReader(wStream, System.Text.Encoding.GetEncoding(65001))

        ' 戻り値にエンコード
        getweb = reader.ReadToEnd
        ' Closes the reader, the stream and the response in that order.
        reader.Close()
        wStream.Close()
        wRes.Close()

        Exit Function

error_getweb:
        ' The empty result falls to the final Else branch in Senddata.
        If (Err.Number = 5) Then
            Debug.Print(Err.Description)
            getweb = ""
            Exit Function
        End If
        MsgBox(ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Function


    ''' <summary>
    ''' Returns True only when the reply starts with "lic" and gfCheck確認ID accepts the code. The
    ''' err1/err2/err3 replies and anything else show a message and return the default, False.
    ''' </summary>
    Private Function Senddata() As Boolean
        Dim s As String

        Dim c2 As String
        Dim ID As String
        Dim hn1 As String
        Dim strDate1 As String
        Dim strTime1 As String


        '発行IDの作成
        c2 = gfGetHardID()
        ' Takes characters 1, 5 and 9 of the ID, for example "ABCDEFGHIJ" gives "AEI". An ID
        ' shorter than 9 characters yields fewer characters, because Mid returns "" past the end.
        hn1 = Mid(mdlPublicVariant.gvPID2, 1, 1) & Mid(mdlPublicVariant.gvPID2, 5, 1) & Mid(mdlPublicVariant.gvPID2, 9, 1)
        strDate1 = VB6.Format(Today(), "yyyymmdd")
        strTime1 = VB6.Format(TimeOfDay(), "hhmmss")
        ID = gfCreateInstallID(c2, hn1, strDate1, strTime1)


        ' Called before the request is built, with this form passed in.
        gsCheckServer(Me)
        Dim url As String
        Dim s1 As String
        url = "http://www.license-server.example/license/licensechecklist.cgi"
        s = url & "?check=lc1" & "&id=" & ID & "&pid2=" & mdlPublicVariant.gvPID2 & "&hn=" & mdlPublicVariant.gvHostName

        Dim s2 As String
        s2 = getweb(s)

        Dim msg As String

        If Trim(s2) = "err1" Then
            msg = "認証に失敗しました。" & vbCrLf & "再度認証を行って下さい。"
            MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Label Canvas")

        ElseIf Trim(s2) = "err2" Then
            msg = "製品情報が不正です。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。"
            MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Label Canvas")

        ElseIf Trim(s2) = "err3" Then
            msg = "ライセンス認証済みです。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。"
            MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Label Canvas")

        ElseIf Microsoft.VisualBasic.Left(Trim(s2), 3) = "lic" Then
            'ライセンス解除確認用ＩＤチェック
            s1 = Mid(Trim(s2), 4, 9)
            ' Takes up to nine characters after the "lic" prefix, for example "lic123456789" gives
            ' "123456789".
            Senddata = gfCheck確認ID(s1)
        Else
            MsgBox("認証に失敗しました。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Label Canvas")
        End If

    End Function


    Private Function Check登録ID() As Boolean

        If (mdlPublicVariant.gcHardwareID = "") Then
            Check登録ID = False
        Else
            Check登録ID = True
        End If

    End Function

    Private Function CheckHardID() As Boolean

        Dim sHard As String

        sHard = mdlPublicVariant.gcHardwareID

        If (mdlLicense.gfCheckHardID(sHard) = True) Then
            CheckHardID = True
        Else
            CheckHardID = False
        End If

    End Function

    ''' <summary>
    ''' Shrinks the form and defers the license check to a 500 ms timer, so the check runs after
    ''' Load has finished.
    ''' </summary>
    Private Sub LicenseFormList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mvMSG = "ライセンス認証登録が完了しました。"

        Me.Width = VB6.TwipsToPixelsX(1)
        Me.Height = VB6.TwipsToPixelsY(1)
        Timer1.Interval = 500
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first so the check runs only once.
        Timer1.Enabled = False

        Call License認証()
    End Sub
End Class
