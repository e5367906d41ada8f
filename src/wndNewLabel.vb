''' <summary>
''' Dialog that asks for a new label's width and height in millimetres and passes them back through
''' the shared gvLabelInfo and gvReturnVal. Button clicks and their keyboard keys both end up in the
''' KeyDown handler. The register key checks both sizes, fills gvLabelInfo, sets gvReturnVal to "OK"
''' and closes the form. The cancel key sets gvReturnVal to an empty string and closes it. Enter,
''' Down and Up move between the fields by sending Tab keystrokes.
''' </summary>
Public Class wndNewLabel
    ''' <summary>
    ''' Records which text box last got focus; it is set by the Enter handlers.
    ''' </summary>
    Dim mvCurFocus As String            'ｶﾚﾝﾄﾌｫｰｶｽﾎﾟｼﾞｼｮﾝ
    Dim mvCurIndex As Short
    Dim mvOldFuncNo As Short
    Dim mvChangeEvent As Boolean

    '----------------< Form CONSTANTS >--------------------
    Const mc登録 As Short = 0
    Const mc中止 As Short = 1

    Private FunctionKey() As Button
    Private Sub wndNewLabel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'ｼｽﾃﾑﾒﾆｭｰの×ボタンを無効にする
        Dim menuHandle As IntPtr
        menuHandle = GetSystemMenu(Me.Handle, 0)
        ' The close command is removed, so the form is meant to close only through the register or
        ' cancel path, which both set gvReturnVal.
        Call RemoveMenu(menuHandle, &HF060, Nothing)

        'フォームの位置設定
        gsFormPosition(Me, Nothing)

        'ファンクションボタンClickイベント
        ReDim FunctionKey(1)
        FunctionKey(mc登録) = _FunctionKey_0
        FunctionKey(mc中止) = _FunctionKey_1

        Dim intCounter As Integer
        For intCounter = 0 To FunctionKey.Length - 1
            ' Both buttons share one handler, which tells them apart by name.
            AddHandler FunctionKey(intCounter).Click, AddressOf _FunctionKey_Click
        Next intCounter
        ' Clearing the text here fires TextChanged while mvChangeEvent is still False, so
        ' gsCheckLength is not called during load.
        LabelWidth.Text = ""
        LabelHeight.Text = ""
    End Sub
    Private Sub _FunctionKey_Click(sender As Object, e As EventArgs)
        ' Reads the button index from position 14 of its name. For example, "_FunctionKey_1" gives
        ' 1, which is mc中止.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc登録
                ' A key event is built from the function key code so that a click runs the same
                ' path as pressing the key.
                Call wndNewLabel_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(0) Or 0))
            Case mc中止
                Call wndNewLabel_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select
    End Sub
    Private Sub wndNewLabel_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Select Case KeyCode
            Case gvFuncKeyCode(0)               '登録
                If Not FunctionKey(mc登録).Enabled Then Exit Sub
                ' Both sizes must be positive. For example, width 50 with height 0 shows the
                ' message and keeps the form open.
                If gfVal(LabelWidth.Text) <= 0 Or gfVal(LabelHeight.Text) <= 0 Then
                    Call gfMsgBox("ラベルサイズを入力して下さい。", vbCritical, "Label Canvas")
                    Exit Sub
                End If

                gvLabelInfo.LabelWidthmm = CSng(gfVal(LabelWidth.Text))
                gvLabelInfo.LabelHeightmm = CSng(gfVal(LabelHeight.Text))
                ' The values are derived from millimetres. For example, 50 mm wide gives
                ' LabelWidthpix 400 and LabelWidthdev 200.
                gvLabelInfo.LabelWidthpix = gvLabelInfo.LabelWidthmm * 8
                gvLabelInfo.LabelHeightpix = gvLabelInfo.LabelHeightmm * 8
                gvLabelInfo.LabelWidthdev = gvLabelInfo.LabelWidthmm * 4
                gvLabelInfo.LabelHeightdev = gvLabelInfo.LabelHeightmm * 4
                ' "OK" tells the caller the sizes were accepted; cancel leaves an empty string.
                gvReturnVal = "OK"
                Me.Close()
            Case gvFuncKeyCode(11)               '中止
                If Not FunctionKey(mc中止).Enabled Then Exit Sub
                gvReturnVal = ""
                Me.Close()
            Case System.Windows.Forms.Keys.Return
                SendKeys.SendWait("{TAB}")
                KeyCode = 0
            Case System.Windows.Forms.Keys.Down
                SendKeys.SendWait("{TAB}")
                KeyCode = 0
            Case System.Windows.Forms.Keys.Up
                SendKeys.SendWait("+{TAB}")
                KeyCode = 0
        End Select
    End Sub
    Private Sub wndNewLabel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter is swallowed here, so only the Tab move from KeyDown takes effect.
        If KeyAscii = 13 Then KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub LabelHeight_TextChanged(sender As Object, e As EventArgs) Handles LabelHeight.TextChanged
        If mvChangeEvent = True Then
            ' Runs only after a field has first received focus.
            gsCheckLength(999, 0, Nothing)
        End If
    End Sub
    Private Sub LabelHeight_Enter(sender As Object, e As EventArgs) Handles LabelHeight.Enter
        Message.Text = "ラベル縦幅(mm)を入力して下さい．"
        mvCurFocus = "LabelHeight"
        mvChangeEvent = True
        With LabelHeight
            ' The focused box is tinted, and Leave restores white.
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0E0FF)
            .SelectionStart = 0
            ' Selecting the whole text lets new typing replace the old value.
            .SelectionLength = gfStrLen(.Text)
        End With
    End Sub

    Private Sub LabelHeight_Leave(sender As Object, e As EventArgs) Handles LabelHeight.Leave
        LabelHeight.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
    End Sub

    Private Sub LabelHeight_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelHeight.MouseClick
        ' A mouse click would otherwise move the caret and undo the selection made on Enter.
        LabelHeight.SelectAll()
    End Sub

    Private Sub LabelWidth_Enter(sender As Object, e As EventArgs) Handles LabelWidth.Enter
        Message.Text = "ラベル横幅(mm)を入力して下さい．"
        mvCurFocus = "LabelWidth"
        mvChangeEvent = True
        With LabelWidth
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0E0FF)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(.Text)
        End With
    End Sub

    Private Sub LabelWidth_Leave(sender As Object, e As EventArgs) Handles LabelWidth.Leave
        LabelWidth.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
    End Sub

    Private Sub LabelWidth_MouseClick(sender As Object, e As MouseEventArgs) Handles LabelWidth.MouseClick
        LabelWidth.SelectAll()
    End Sub

    Private Sub LabelWidth_TextChanged(sender As Object, e As EventArgs) Handles LabelWidth.TextChanged
        If mvChangeEvent = True Then
            gsCheckLength(999, 0, Nothing)
        End If
    End Sub

    Private Sub LabelWidth_Click(sender As Object, e As EventArgs) Handles LabelWidth.Click
        ' Each click in either size box calls gsSoftKey.
        gsSoftKey()
    End Sub

    Private Sub LabelHeight_Click(sender As Object, e As EventArgs) Handles LabelHeight.Click
        gsSoftKey()
    End Sub
End Class
