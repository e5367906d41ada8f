''' <summary>
''' Lets the user edit one text setting, the kigou column of the settei table. Load wires two
''' on-screen function buttons and fills the text box from the database. A click on either button is
''' turned into the matching function key and fed into wndKigou_KeyDown, so buttons and keys share
''' one path. The register key saves the text with Write設定 and closes the window, and the cancel key
''' closes it without saving. Enter, Down and Up move focus between controls.
''' </summary>
Public Class wndKigou

    Private Const mc登録 As Short = 0
    Private Const mc中止 As Short = 1

    ''' <summary>
    ''' Holds the two designer buttons after Load: index 0 is register and index 1 is cancel,
    ''' matching mc登録 and mc中止.
    ''' </summary>
    Private FunctionKey() As Button


    Private Sub kigou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles kigou.Click
        gsSoftKey()
    End Sub

    Private Sub kigou_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles kigou.Leave

    End Sub

    Private Sub kigou_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles kigou.Enter

        With kigou
            ' On entry the box is highlighted, the caret goes to the start and the IME switches to
            ' hiragana input.
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .ImeMode = System.Windows.Forms.ImeMode.Hiragana
        End With

    End Sub


    Private Sub kigou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles kigou.KeyPress

    End Sub

    Private Sub wndKigou_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' ReDim with an upper bound of 1 gives exactly two slots, 0 and 1.
        ReDim FunctionKey(1)
        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1
        For i = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(i).Click, AddressOf _FunctionKey_Click
        Next

        Call Read設定()
    End Sub

    Private Sub _FunctionKey_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' The button's index is read from its name (_FunctionKey_0 or _FunctionKey_1) and turned
        ' into the key code at index 0 or 11 of gvFuncKeyCode, so a click also goes through the
        ' Enabled check in KeyDown.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc登録
                wndKigou_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(0)))

            Case mc中止
                wndKigou_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11)))

        End Select
    End Sub

    Private Sub wndKigou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short    ' イベントプロシージャの引数 KeyCode から取得する値
        Dim Shift As Short      ' イベントプロシージャの引数 Shift から取得する値

        KeyCode = CShort(e.KeyCode)
        Shift = CShort((CInt(e.KeyData) \ &H10000))

        Select Case KeyCode
            Case gvFuncKeyCode(0)
                ' A disabled button also blocks its shortcut key.
                If Not FunctionKey(0).Enabled Then Exit Sub
                ' The window closes only when Write設定 returns True; a database exception is not
                ' caught here, so Close is then skipped.
                If Write設定() Then
                    Me.Close()
                End If

            Case gvFuncKeyCode(11)
                If Not FunctionKey(1).Enabled Then Exit Sub
                Me.Close()

            Case Keys.Return
                ' Enter and Down move focus forward, and Up moves it back, by sending Tab or
                ' Shift+Tab to the focused control.
                SendKeys.SendWait("{TAB}")
                KeyCode = 0

            Case Keys.Down
                SendKeys.SendWait("{TAB}")
                KeyCode = 0

            Case Keys.Up
                SendKeys.SendWait("+{TAB}")
                KeyCode = 0

        End Select
    End Sub

    Private Sub wndKigou_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short

        KeyAscii = CShort(Asc(e.KeyChar))

        'Enter キーのとき
        If KeyAscii = CShort(Keys.Enter) Then
            KeyAscii = 0
        End If

        e.KeyChar = (Chr(KeyAscii))
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Function Read設定() As Boolean

        Dim rd As New ADODB.Recordset
        Dim strSQL As String
        Dim Button As Short
        Dim WintNoHit As Short
        Dim strFuncName As String

        ' Only the first row is read; with no row the box keeps its current text.
        strSQL = "SELECT * FROM settei"
        rd.Open(strSQL, gvConnectM)
        With rd
            If Not .EOF Then
                kigou.Text = CStr(.Fields("kigou").Value)
            End If
            .Close()
        End With
        rd = Nothing
    End Function

    Private Function Write設定() As Boolean

        Dim rd As New ADODB.Recordset
        Dim strSQL As String
        Dim strMSG As String
        Dim Button As Short
        Dim WintNoHit As Short
        Dim strFuncName As String = ""
        Dim first As Boolean = False
        Dim PW As String
        Dim pwd_false As Boolean = False
        Dim ans As Short

        strSQL = "SELECT * FROM settei"

        ' A keyset cursor with optimistic locking makes the recordset updatable, which AddNew and
        ' Update below need.
        rd.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        rd.LockType = ADODB.LockTypeEnum.adLockOptimistic

        rd.Open(strSQL, gvConnectM)

        With rd
            ' With no settei row a new row is added so the text is still stored.
            If .EOF Then
                .AddNew()
            End If
            ' The first row's kigou value is overwritten, even when the table holds several rows.
            .Fields("kigou").Value = kigou.Text
            .Update()
            .Close()
        End With
        ' True is returned only after Update has finished without an exception.
        Write設定 = True
        rd = Nothing
    End Function
End Class
