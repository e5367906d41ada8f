' Shows a license dialog that displays an ID built from the hardware ID, a request code and the
' current date and time, and takes a two-part confirmation code typed back by the user. The shared
' gvReturnVal carries data both ways. On load it holds the mode (0 for setup, anything else for
' release) and is then cleared. Cancel sets it to "CANCEL", and the confirm button sets it to the
' two trimmed boxes joined together. When focus moves between the boxes, ReadData tidies the box
' being left before the new one is recorded.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class LicenseIDInput
	Inherits System.Windows.Forms.Form
    '................................................................................
    '
    ' [Module]      ライセンス認証
    '
    ' [Create]      2012/06/01
    '
    '................................................................................


    '************************************************************
    '* Subroutine    : Init変数内容
    '* Content       : 変数初期化
    '* Argument      : 
    '* ReturnValue   : 
    '*                 
    '* Caution       : 
    '************************************************************
    Private Sub Init変数内容()
        '
        ' 変数初期化
        '
        mvChangeEvent = False
        '' 確認ID
        KakuninID(0).Text = "" '
        KakuninID(1).Text = "" '
    End Sub
    ''' <summary>
    ''' Name of the box group that has focus, or empty when none; ReadData and RetBackColor act on
    ''' it together with mvCurIndex.
    ''' </summary>
    Private mvCurFocus As String
    Private mvChangeEvent As Boolean
    ''' <summary>
    ''' 0 builds a setup ID and any other value builds a release ID; it is read from gvReturnVal on
    ''' load.
    ''' </summary>
    Private mvMode As Short
    Private mvCurIndex As Short
    Private FunctionKey() As System.Windows.Forms.Button
    Private pnlInstallID() As System.Windows.Forms.Label
    Private KakuninID() As System.Windows.Forms.TextBox
    Private Const mc中止 As Short = 0

    ''' <summary>
    ''' Finishes editing of the box being left: it trims the text, restores the background and
    ''' clears the focus record, so a second call does nothing to that box. It returns True in every
    ''' shown path.
    ''' </summary>
    Private Function ReadData() As Boolean
        mvChangeEvent = False
        Select Case mvCurFocus
            Case "KakuninID"
                KakuninID(mvCurIndex).Text = Trim(KakuninID(mvCurIndex).Text)
            Case Else
        End Select
        RetBackColor()
        mvCurFocus = ""
        ReadData = True
        Exit Function
    End Function
    Private Sub RetBackColor()
        Select Case mvCurFocus
        Case "KakuninID"
            KakuninID(mvCurIndex).BackColor = System.Drawing.SystemColors.Window
        Case Else
        End Select
    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: Form_KeyDown()
    ' 機能  : キーが押されたときに動作する
    '------------------------------------------------------------------------------------
    Private Sub LicenseIDInput_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Gives slot 9 of the shared key table a default of F10 when it is still zero.
        If gvFuncKeyCode(9) = 0 Then gvFuncKeyCode(9) = System.Windows.Forms.Keys.F10

        Select Case KeyCode
            ' The key held in slot 11 cancels, so the caller finds "CANCEL" in gvReturnVal.
            Case gvFuncKeyCode(11) '
                '２０１８年８月から終了アサインをF10からF12へ変更になったため、キャンセル動作へ変更
                gvReturnVal = "CANCEL"
                Me.Close()

			' Enter and Down arrow move to the next control by sending a Tab keystroke; Up sends
			' Shift+Tab to move back.
			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                System.Windows.Forms.SendKeys.SendWait("{TAB}")
                KeyCode = 0

			Case System.Windows.Forms.Keys.Up
                System.Windows.Forms.SendKeys.SendWait("+{TAB}")
                KeyCode = 0
        End Select
    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: Form_Load()
    ' 機能  : フォームをロードするときに動作する
    '------------------------------------------------------------------------------------
    Private Sub LicenseIDInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim IntFilteNo As Integer
        Dim StrPID As String
        Dim strYmd As String
        Dim strhms As String
        Dim StrREQ As String
        Dim strInstallID As String
        Dim strWork(1) As String
        Dim hMenu As IntPtr

        ' Removes the Close command (&HF060) from the window's system menu, which leaves the
        ' cancel key and the confirm button as the form's own ways out.
        hMenu = GetSystemMenu(Me.Handle, New IntPtr(0))
        RemoveMenu(hMenu, New IntPtr(&HF060), New IntPtr(0))

        ' Gathers the designer controls into arrays so the handlers can address them by index.
        ReDim FunctionKey(0)
        ReDim pnlInstallID(1)
        ReDim KakuninID(1)
        FunctionKey(0) = _FunctionKey_0
        pnlInstallID(0) = _pnlInstallID_0
        pnlInstallID(1) = _pnlInstallID_1
        KakuninID(0) = _KakuninID_0
        KakuninID(1) = _KakuninID_1

        For IntFilteNo = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(IntFilteNo).Click, AddressOf FunctionKey_Click
        Next

        ' The caller passes the mode in gvReturnVal, which is cleared at once so it can carry this
        ' form's result back.
        mvMode = gvReturnVal
        gvReturnVal = ""

        Call gsFormPosition(Me, Nothing)

        If mvMode = 0 Then
            Text = "ライセンス認証"
            lblID.Text = "ｾｯﾄｱｯﾌﾟID"
        Else
            Text = "ライセンス解除"
            lblID.Text = "解除ID"
        End If

        '
        ' 変数初期化
        Call Init変数内容()
        ' ハードIDの取得
        StrPID = gfGetHardID() '
        ' With license setting 2 in setup mode, the request code is the 1st, 5th and 9th
        ' characters of gvPID2, so "ABCDEFGHI" gives "AEI"; in every other case the product ID is
        ' used.
        If gcライセンス認証 = 2 Then '２０１８年８月からライセンス形式変更

            If mvMode = 0 Then
                StrREQ = Mid(gvPID2, 1, 1) & Mid(gvPID2, 5, 1) & Mid(gvPID2, 9, 1)
            Else
                StrREQ = gcProductID
            End If
        Else
            StrREQ = gcProductID
        End If

        ' パソコン日付の取得
        strYmd = VB6.Format(Today, "yyyymmdd")
        ' パソコン時刻の取得
        strhms = VB6.Format(TimeOfDay, "hhmmss")

        If mvMode = 0 Then
            ' セットアップID作成
            strInstallID = gfCreateInstallID(StrPID, StrREQ, strYmd, strhms)
        Else
            strInstallID = gfCreateKaijyoID(StrPID, StrREQ, strYmd, strhms)
        End If
        ' セットアップIDを３文字ずつに分け表示
        strWork(0) = Mid(strInstallID, 1, 3)
        strWork(0) = gfDecodeStr(strWork(0))
        strWork(1) = Mid(strInstallID, 4, 6)
        pnlInstallID(0).Text = strWork(0)
        pnlInstallID(1).Text = strWork(1)

    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: Form_QueryUnload()
    ' 機能  : フォームを閉じる場合に動作する
    '------------------------------------------------------------------------------------
    Private Sub LicenseIDInput_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: Form_Unload()
    ' 機能  : フォームをアンロードするときに動作する
    '------------------------------------------------------------------------------------
    Private Sub LicenseIDInput_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: FunctionKey_Click()
    ' 機能  : 画面下部のファンクションキーボタンを押したときに動作する
    '------------------------------------------------------------------------------------
    Private Sub FunctionKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The index comes from the control name starting at character 14, which for _FunctionKey_0
        ' is "0". Button 0 replays the cancel key through the KeyDown handler, so both take the
        ' same path.
        Dim Index As Integer = gfStrMid(sender.name, 14, 2)
        Select Case Index
            Case 0
                Call LicenseIDInput_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))
            Case Else
        End Select
    End Sub

    Private Sub KakuninID2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub KakuninID2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    Private Sub KakuninID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _KakuninID_0.Enter, _KakuninID_1.Enter
        ' For _KakuninID_0 and _KakuninID_1 the index is character 12 of the name.
        Dim Index As Integer = gfStrMid(sender.name, 12, 2)
        ' The box being left is tidied before the new box becomes current, so the trim and the
        ' colour reset apply to the old index.
        If ReadData() = False Then
            Exit Sub
        End If
        mvCurFocus = "KakuninID"
        mvCurIndex = Index
        Call gsSelectCondition(Me, False)
        mvChangeEvent = True
    End Sub
    Private Sub KakuninID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _KakuninID_0.KeyPress, _KakuninID_1.KeyPress
        Dim Index As Integer = gfStrMid(sender.name, 12, 2)
        ' Backspace passes untouched. Negative codes count as double-byte and add one to the
        ' length, and -32448 becomes a plain space. A key is dropped when the length, less any
        ' selected text it would replace, plus that extra byte reaches 6. With a length of 5 and
        ' nothing selected, a single-byte key gives 5 and is kept, while a double-byte key gives 6
        ' and is dropped.
        Dim CodeASCII As Short = Asc(e.KeyChar)
        Dim CodeShift As Short
        If CodeASCII <> 8 Then
            If CodeASCII = -32448 Then CodeASCII = 32
            If CodeASCII < 0 Then CodeShift = 1
            Dim ByteNo As Short = gfLenBUnicode(KakuninID(Index).Text)
            If ByteNo - KakuninID(Index).SelectionLength + CodeShift >= (6) Then
                CodeASCII = 0
            End If
        End If
        ' A dropped key becomes a null character and is marked handled, so nothing reaches the
        ' box.
        e.KeyChar = Chr(CodeASCII)

        If CodeASCII = 0 Then
            e.Handled = True
        End If
    End Sub

    '------------------------------------------------------------------------------------
    ' 関数名: cmdNinsyo_Click()
    '------------------------------------------------------------------------------------
    Private Sub cmdNinsyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNinsyo.Click
        '
        gvReturnVal = Trim(KakuninID(0).Text) & Trim(KakuninID(1).Text)
        ' The two boxes are trimmed and joined for the caller to read from gvReturnVal after the
        ' form closes.
        Me.Close()
    End Sub
End Class
