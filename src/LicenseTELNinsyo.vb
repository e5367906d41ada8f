' Runs the telephone license activation or release screen, with the mode chosen from the shared
' gvReturnVal set before the form loads ("DEL" selects release). The register button passes the
' mode to LicenseIDInput through gvReturnVal and reads back the entered confirmation ID. It
' encodes the first six characters of the ID and hands the result to the check function for the
' current mode, closing the form when the check passes. Cancelling, whether by key or by function
' button, leaves "CANCEL" in gvReturnVal for the caller.
Option Explicit On

Friend Class LicenseTELNinsyo
    Inherits System.Windows.Forms.Form

    Private mvCurFocus$

    ''' <summary>
    ''' 0 for activation and 1 for release; set on load, it picks both the value passed to the ID
    ''' input dialog and which check function runs.
    ''' </summary>
    Private mvMode As Short

    Dim FunctionKey() As System.Windows.Forms.Button 'ファンクションキー
    Private Const mc中止 As Short = 0 '中止

    Private Sub cmdNinsyo2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    '-----------------------------------------------------------------------------------
    '   機能：キー押下時処理
    '   返値：
    '   備考：
    '-----------------------------------------------------------------------------------
    Private Sub LicenseTELNinsyo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Falls back to F10 when no key code has been configured for slot 9.
        If gvFuncKeyCode(9) = 0 Then
            gvFuncKeyCode(9) = Keys.F10
        End If

        Select Case KeyCode
            Case gvFuncKeyCode(11)
                gvReturnVal = "CANCEL"
                Me.Close()
            ' Enter and Down move focus forward like Tab, and Up moves it back like Shift+Tab, so
            ' the fields can be walked from the keyboard.
            Case Keys.Return, Keys.Down
                SendKeys.SendWait("{TAB}")
                KeyCode = 0
            Case Keys.Up
                SendKeys.SendWait("+{TAB}")
                KeyCode = 0
        End Select
    End Sub
    Private Sub LicenseTELNinsyo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim w_Menu As System.IntPtr
        Dim w_Msg$

        'フォームに[×]ボタンを表示させない
        w_Menu = GetSystemMenu(Me.Handle, 0)
        RemoveMenu(w_Menu, &HF060L, 0L)

        ReDim FunctionKey(0)
        FunctionKey(0) = _FunctionKey_0

        'ファンクションキーのClickイベントを定義
        Dim i As Integer
        For i = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(i).Click, AddressOf Me.FunctionKey_Click
        Next


        ' gvReturnVal is read here before it is cleared below, so the caller must set it before
        ' showing the form.
        If gvReturnVal = "DEL" Then
            mvMode = 1
            Me.Text = "ライセンス認証解除"
            w_Msg = "ライセンス解除を行いますので、" & vbCrLf
            w_Msg = w_Msg & "お手数お掛け致しますが下記サポート番号まで" & vbCrLf
            w_Msg = w_Msg & "お電話下さい。" & vbCrLf
            w_Msg = w_Msg & "お電話が繋がりましたら、サポート担当の指示に従い、" & vbCrLf
            w_Msg = w_Msg & "確認IDの登録を行って下さい。"
        Else
            mvMode = 0
            Me.Text = "ライセンス認証"
            w_Msg = "ライセンス認証を行いますので、" & vbCrLf
            w_Msg = w_Msg & "お手数お掛け致しますが下記サポート番号まで" & vbCrLf
            w_Msg = w_Msg & "お電話下さい。" & vbCrLf
            w_Msg = w_Msg & "お電話が繋がりましたら、サポート担当の指示に従い、" & vbCrLf
            w_Msg = w_Msg & "確認IDの登録を行って下さい。"
        End If

        lblMsg.Text = w_Msg

        gvReturnVal = ""

        gsFormPosition(Me, Nothing)
    End Sub

    Private Sub LicenseTELNinsyo_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub LicenseTELNinsyo_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As System.EventArgs) 'ファンクションキー押下
        Dim KeyCode As Integer

        ' Takes the key index from the button name; for _FunctionKey_0, position 14 holds 0.
        KeyCode = gfStrMid(sender.name, 14, 2)

        Select Case KeyCode
            Case 0 '中止
                ' Raises the cancel key through the key handler so that the button and the key
                ' share one cancel path.
                LicenseTELNinsyo_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11)))
        End Select

    End Sub

    '----------------------------------------------------------------------------
    '　機能：確認IDの登録クリック
    '----------------------------------------------------------------------------
    Private Sub cmdNinsyo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNinsyo.Click
        Dim w_ID$
        Dim w_EncodeID$

        ' Hands the mode to LicenseIDInput, which replaces gvReturnVal with either CANCEL or the
        ' entered ID.
        gvReturnVal = mvMode


        '確認ID入力画面を開く
        LicenseIDInput.ShowDialog()
        LicenseIDInput.Dispose()

        'キャンセルが押下された場合戻る
        If gvReturnVal = "CANCEL" Then
            gvReturnVal = ""
            Exit Sub
        End If

        w_ID = gvReturnVal
        gvReturnVal = ""

        'IDを暗号化
        w_EncodeID = gfEncodeStr(Microsoft.VisualBasic.Left(w_ID, 6))


        ' For a twelve-character ID, the first six characters are encoded and the last six are
        ' appended unchanged.
        w_ID = w_EncodeID & Microsoft.VisualBasic.Right(w_ID, 6)


        'ライセンス認証の場合
        If mvMode = 0 Then
            ' When the check fails, the form stays open so the ID can be entered again.
            If gfCheck確認ID(w_ID) Then
                Me.Close()
            End If
        Else
            If gfCheck解除確認ID(w_ID) Then
                Me.Close()
            End If
        End If

    End Sub
End Class
