' Shows a small dialog where the user picks one of two date formats and a signed day count, and
' passes the choice back through the shared gv日付時間Type structure. Load sets ret to -1, fills the
' sign combo and shows the stored nissu and sign values. Clicking a format button stores that
' button's index in ret, along with the entered count and sign, then closes. Closing through F12
' or the cancel button leaves ret at -1. The nissu box's Enter handler, ReadData and mvChangeEvent
' work together so that reformatting the text does not trigger the length check.
Option Strict Off

Public Class wndDateType
    Private btnType() As Button
    ''' <summary>
    ''' Serves both as the index into FunctionKey and as the number parsed from the name
    ''' "_FunctionKey_0".
    ''' </summary>
    Private Const mc中止 As Short = 0
    Private FunctionKey() As Button
    '*************************************************
    'カレントコントロール情報
    '*************************************************
    Private mvCurFocus As String '前回のフォーカス
    ''' <summary>
    ''' Gates nissu_TextChanged. It is false while ReadData rewrites the text and becomes true only
    ''' at the end of nissu_Enter.
    ''' </summary>
    Private mvChangeEvent As Boolean

    ''' <summary>
    ''' Reformats nissu only if it was the previously focused control, so the first entry does
    ''' nothing. It always returns True.
    ''' </summary>
    Private Function ReadData() As Boolean

        mvChangeEvent = False '自動計算フラグ
        gvReturnVal = ""

        Select Case mvCurFocus
            Case "nissu"
                nissu.Text = gfCommaEdit(gfVal(nissu.Text), 3, 0, 0, 0)

        End Select

        ' Cleared after the Select, because the Select needs the previous focus value.
        mvCurFocus = "" '一番最後に登録

        Return True

    End Function

    Private Sub wndDateType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hMenu As IntPtr
        Dim intI As Integer

        'end ボタンクリック禁止
        hMenu = GetSystemMenu(Me.Handle, 0)
        ' &HF060 is the system menu's close command, so the form can close only through the
        ' Me.Close calls below.
        RemoveMenu(hMenu, &HF060&, 0&)

        'ボタンのインスタンス作成
        ReDim FunctionKey(0)
        ' Array slots match the numeric suffix of each control's name, which the click handlers
        ' parse.
        ReDim btnType(1)
        FunctionKey(0) = _FunctionKey_0
        btnType(0) = btnType_0
        btnType(1) = btnType_1
        'ファンクションキーボタン クリック時イベント
        For intI = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(intI).Click, AddressOf _FunctionKey_Click
        Next


        For intI = 0 To btnType.Length - 1
            AddHandler btnType(intI).Click, AddressOf btnType_Click
        Next

        btnType(0).Text = "YYYY/MM/DD"
        btnType(1).Text = "YYYY年MM月DD日"

        SetComboBox()

        SetMaxLength()

        ' Marks "no format chosen"; only btnType_Click overwrites it.
        gv日付時間Type.ret = -1
        ' Must follow SetComboBox, because the combo has no items to select before it runs.
        nissufugou.SelectedIndex = gv日付時間Type.nissufugou

        nissu.Text = gfCommaEdit(gv日付時間Type.nissu, 3, 0, 0, 0)

    End Sub

    ''' <summary>
    ''' ComboBox初期設定 20070918
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboBox()

        '初期化 
        nissufugou.Items.Clear()

        nissufugou.Items.Insert(0, "＋")
        nissufugou.Items.Insert(1, "－")
        '初期値
        nissufugou.SelectedIndex = 0

        nissufugou.Text = CStr(0)
    End Sub
    ''' <summary>
    ''' MaxLength設定 20070918
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetMaxLength()

        nissu.MaxLength = 3
    End Sub

    Private Sub _FunctionKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim keycode As Integer

        ' Takes the name suffix, e.g. "_FunctionKey_0" gives 0.
        keycode = CInt(gfStrMid(sender.name, Len("_FunctionKey_") + 1, 2))

        Select Case keycode

            Case mc中止
                ' Routes the click through KeyDown, so the button and the F12 key share one close
                ' path, including the Enabled check.
                wndDateType_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11)))

        End Select

    End Sub

    Private Sub btnType_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim keycode As Integer
        ' "btnType_1" gives 1, so ret is 0 for "YYYY/MM/DD" and 1 for "YYYY年MM月DD日".
        keycode = CInt(gfStrMid(sender.name, Len("btnType_") + 1, 2))

        gv日付時間Type.ret = keycode
        gv日付時間Type.nissu = CShort(gfVal(Me.nissu.Text))
        gv日付時間Type.nissufugou = nissufugou.SelectedIndex
        Me.Close()

    End Sub
    Private Sub wndDateType_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown


        Dim KeyCode As Short = e.KeyCode
        ' Modifier flags sit above bit 16 of KeyData, so Shift+key gives &H10000 \ &H10000 = 1.
        Dim Shift As Short = e.KeyData \ &H10000

        'ヘルプ
        If gvFuncKeyCode(9) = 0 Then
            ' Falls back to F10 when no help key has been assigned.
            gvFuncKeyCode(9) = System.Windows.Forms.Keys.F10
        End If


        Select Case KeyCode

            '戻る
            Case gvFuncKeyCode(11) 'F12：中止
                If Not FunctionKey(mc中止).Enabled Then Exit Sub
                Me.Close()
            Case System.Windows.Forms.Keys.Enter
                ' Enter moves to the next control; KeyPress separately swallows the Return
                ' character.
                SendKeys.SendWait("{TAB}")

                KeyCode = 0

            Case System.Windows.Forms.Keys.Down
                SendKeys.SendWait("{TAB}")

                KeyCode = 0
                ' Keeps the arrow key from also reaching the focused control.
                e.SuppressKeyPress = True

            Case System.Windows.Forms.Keys.Up
                SendKeys.SendWait("+{TAB}")

                KeyCode = 0
                e.SuppressKeyPress = True

        End Select

    End Sub

    Private Sub wndDateType_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Keys.Return is 13, the carriage-return character code, so Enter's character becomes
        ' Chr(0) and is marked handled.
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
        End If

        e.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub nissu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles nissu.Click

        gsSoftKey()

    End Sub

    Private Sub nissu_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nissu.Leave

        ' Restores the white background set against the green in nissu_Enter.
        nissu.BackColor = ColorTranslator.FromOle(&HFFFFFF)


    End Sub

    Private Sub nissu_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles nissu.MouseClick

        nissu.SelectAll()

    End Sub
    Private Sub nissu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nissu.TextChanged

        If Not mvChangeEvent Then Exit Sub

        '長さチェック

        Dim lintLen As Decimal = 999

        gsCheckLength(lintLen, 0, Nothing)

    End Sub

    Private Sub nissu_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nissu.Enter

        '入力項目の読込
        If Not ReadData() Then Exit Sub

        ' カレントコントロール情報
        mvCurFocus = "nissu"

        'テキストボックスカラー変更
        With nissu
            .BackColor = ColorTranslator.FromOle(&HC0FFC0)

            .SelectionStart = 0

            .SelectionLength = gfStrLen(.Text)

        End With

        ' Set last, so text changes made by ReadData and the selection above skip the length
        ' check.
        mvChangeEvent = True


    End Sub


End Class
