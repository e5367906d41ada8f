''' <summary>
''' Shows a dialog where the user picks one of two time formats and a signed day offset, and returns
''' the choice through the shared gv日付時間Type structure. On load it fills the sign combo and the day
''' box from that structure and sets ret to -1. Clicking a format button writes that button's index
''' into ret, along with the offset and sign, and then closes the form. Closing through the cancel
''' function key leaves ret at -1. Enter and the Up and Down arrows move focus by sending Tab
''' keystrokes.
''' </summary>
Public Class wndTimeType
    Inherits System.Windows.Forms.Form
    '---------------------------------------------------------------------------------------
    ' モジュール    : wndTimeType
    ' 処理      : 日時入力画面
    '---------------------------------------------------------------------------------------
    Private btnType() As System.Windows.Forms.Button
    ''' <summary>
    ''' The function key index that closes the form, compared with the number parsed from the
    ''' clicked button's name.
    ''' </summary>
    Private Const mc中止 As Short = 0
    Private FunctionKey() As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the name of the last field entered, so ReadData knows which field to reformat.
    ''' </summary>
    Private mvCurFocus As String
    ''' <summary>
    ''' Gates nissu_TextChanged; it is true only after nissu_Enter finishes, so text set by code
    ''' does not trigger the length check.
    ''' </summary>
    Private mvChangeEvent As Boolean
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : ReadData
    ' 処理      : データ読み込み
    '---------------------------------------------------------------------------------------
    Private Function ReadData() As Boolean
        ' Cleared first so that the reformatting below does not fire the TextChanged check.
        mvChangeEvent = False
        gvReturnVal = ""
        Select Case (mvCurFocus)
            Case "nissu"
                ' When nissu was the last field entered, its text is rebuilt from its numeric
                ' value through gfCommaEdit.
                nissu.Text = gfCommaEdit(gfVal(nissu.Text), 3, 0, 0, 0)
        End Select

        ' Cleared so the same field is not reformatted again on the next call.
        mvCurFocus = ""

        Return True

    End Function
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : wndTimeType_Load
    ' 処理      : ロード
    '---------------------------------------------------------------------------------------
    Private Sub wndTimeType_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Index As Integer
        Dim hMenu As IntPtr
        ' Removing the Close item from the system menu leaves the format buttons and the cancel
        ' key as the ways out of the form.
        hMenu = GetSystemMenu(Me.Handle, CType(0, IntPtr))
        RemoveMenu(hMenu, SC_CLOSE, 0)

        ' Lets the form's KeyDown and KeyPress handlers see keys before the focused control does.
        Me.KeyPreview = True
        ' The button arrays are built by hand, and the click handlers recover each index from the
        ' control's name.
        ReDim FunctionKey(0)
        ReDim btnType(1)
        FunctionKey(0) = _FunctionKey_0
        btnType(0) = btnType_0 : btnType(1) = btnType_1

        For Index = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(Index).Click, AddressOf Me._FunctionKey_Click
        Next

        For Index = 0 To btnType.Length - 1
            AddHandler btnType(Index).Click, AddressOf Me.btnType_Click
        Next
        btnType(0).Text = "HH:MM"
        btnType(1).Text = "HH時MM分"

        SetComboBox()
        SetMaxLength()

        ' -1 means no format was chosen, and only btnType_Click overwrites it.
        gv日付時間Type.ret = -1
        nissufugou.SelectedIndex = gv日付時間Type.nissufugou
        nissu.Text = gfCommaEdit(gv日付時間Type.nissu, 2, 0, 0, 0)
    End Sub

    Private Sub SetComboBox()
        nissufugou.Items.Clear()
        nissufugou.Items.Insert(0, "＋")
        nissufugou.Items.Insert(1, "－")
        nissufugou.SelectedIndex = 0
        ' Sets a default selection; the sign is overwritten on load from gv日付時間Type.
        nissufugou.Text = 0
    End Sub

    Private Sub SetMaxLength()
        nissu.MaxLength = 2
    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : _FunctionKey_Click
    ' 処理      : ファンクションキー
    '---------------------------------------------------------------------------------------
    Private Sub _FunctionKey_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ' Takes the text from position 14 of the sender's name, for example "0" from
        ' "_FunctionKey_0", and converts it to the key index.
        Select Case CInt(gfStrMid(eventSender.name, 14, 2))
            Case mc中止
                ' Routes the click through KeyDown, so the button and its function key share the
                ' same enabled check.
                wndTimeType_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select
    End Sub

    Private Sub btnType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer

        ' Position 9 of "btnType_0" is "0", so ret becomes 0 for HH:MM and 1 for HH時MM分.
        Index = CInt(gfStrMid(eventSender.name, 9, 2))
        gv日付時間Type.ret = Index
        gv日付時間Type.nissu = CShort(gfVal(nissu.Text))
        gv日付時間Type.nissufugou = nissufugou.SelectedIndex
        Me.Close()
    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : wndTimeType_KeyDown
    ' 処理      : キーダウン
    '---------------------------------------------------------------------------------------
    Private Sub wndTimeType_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 shifts the modifier flags down, giving Shift=1, Ctrl=2,
        ' Alt=4.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Defaults the tenth function key code to F10 when it is unset.
        If gvFuncKeyCode(9) = 0 Then gvFuncKeyCode(9) = Keys.F10

        Select Case KeyCode
            Case gvFuncKeyCode(11)
                ' The cancel key does nothing while its button is disabled.
                If FunctionKey(0).Enabled = False Then Exit Sub
                Me.Close()
            Case System.Windows.Forms.Keys.Enter
                ' Enter acts as Tab; KeyPress then discards the Enter character so the control
                ' never receives it.
                System.Windows.Forms.SendKeys.SendWait("{TAB}")
                KeyCode = 0
            Case System.Windows.Forms.Keys.Down
                System.Windows.Forms.SendKeys.SendWait("{TAB}")
                KeyCode = 0
                ' Stops the arrow key from also reaching the focused control.
                eventArgs.SuppressKeyPress = True
            Case System.Windows.Forms.Keys.Up
                System.Windows.Forms.SendKeys.SendWait("+{TAB}")
                KeyCode = 0
                eventArgs.SuppressKeyPress = True
        End Select
    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : wndTimeType_KeyPress
    ' 処理      : キープレス
    '---------------------------------------------------------------------------------------
    Private Sub wndTimeType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Keys.Enter has value 13, the same as the carriage-return character, so this catches
        ' Enter in KeyPress.
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : nissu_Click
    ' 処理      : 日数クリック
    '---------------------------------------------------------------------------------------
    Private Sub nissu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nissu.Click
        gsSoftKey()
    End Sub
    '---------------------------------------------------------------------------------------
    ' プロシージャ  : nissu_Leave
    ' 処理      : 日数離脱
    '---------------------------------------------------------------------------------------
    Private Sub nissu_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nissu.Leave
        ' Restores the white background that nissu_Enter set to green.
        nissu.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
    End Sub

    Private Sub nissu_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles nissu.MouseClick
        nissu.SelectAll()
    End Sub

    Private Sub nissu_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nissu.TextChanged
        Dim lngWork As Decimal
        If mvChangeEvent = False Then Exit Sub

        lngWork = 999
        gsCheckLength(lngWork, 0, Nothing)
    End Sub

    Private Sub nissu_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nissu.Enter
        ' ReadData runs first, so any pending reformat uses the old mvCurFocus before it is
        ' overwritten.
        If ReadData() = False Then Exit Sub
        mvCurFocus = "nissu"
        With nissu
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            ' Selects the whole text so typing replaces the value.
            .SelectionLength = gfStrLen(.Text)
        End With
        ' Enabled last, so the selection setup above is not treated as user input.
        mvChangeEvent = True
    End Sub
End Class
