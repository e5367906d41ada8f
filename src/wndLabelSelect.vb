' Lets the user pick one of four preset label sizes or define a different one. Each select button
' copies its preset from gvLabelInfoSelect into gvLabelInfo. Both function buttons are routed
' through the KeyDown handler, so mouse clicks and function keys share one path. The caller reads
' gvReturnVal, which is "OK" after a choice and empty after cancelling.
Imports System.Windows.Forms

Public Class wndLabelSelect

    Private mvCurFocus As String
    Private mvCurIndex As Short
    Private mvOldFuncNo As Short
    Private mvChangeEvent As Boolean
    Private mvResult As Integer              '商品DB更新結果
    ''' <summary>
    ''' Index 0 is used both for the function button array and for gvFuncKeyCode, while the cancel
    ''' button at index 1 maps to gvFuncKeyCode(11) instead.
    ''' </summary>
    Private Const mc登録 As Short = 0
    Private Const mc中止 As Short = 1

    Private FunctionKey() As Button
    Private btnSelect() As Button

    Private Sub wndLabelSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim hMenu As IntPtr = GetSystemMenu(Me.Handle, CType(0, IntPtr))
        RemoveMenu(hMenu, CType(&HF060, IntPtr), CType(0, IntPtr))
        Call gsFormPosition(Me, Nothing)

        '初期設定
        Call gsFuncPosition(Me)
        ' The arrays let the click handlers work by index; upper bounds of 1 and 3 give two
        ' function buttons and four select buttons.
        ReDim FunctionKey(1)
        ReDim btnSelect(3)
        Dim i As Integer
        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1
        btnSelect(0) = btnSelect_0
        btnSelect(1) = btnSelect_1
        btnSelect(2) = btnSelect_2
        btnSelect(3) = btnSelect_3

        For i = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(i).Click, AddressOf _FunctionKey_Click
        Next

        For i = 0 To btnSelect.Length - 1
            AddHandler btnSelect(i).Click, AddressOf btnSelect_Click
        Next

        FunctionKey(0).Text = "上記以外の" & vbCrLf & "ラベルサイズ"
    End Sub

    Private Sub _FunctionKey_Click(sender As Object, e As EventArgs)
        ' The index comes from the control name after its 13-character prefix, so _FunctionKey_1
        ' yields 1 and is replayed as the cancel key.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc登録
                Call wndLabelSelect_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(mc登録) Or 0))
            Case mc中止
                Call wndLabelSelect_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs)
        Dim idx_num As Integer
        ' btnSelect_2 has a 10-character prefix, so reading from position 11 gives 2, the preset
        ' slot to copy.
        idx_num = CInt(gfStrMid(sender.name, 11, 2))
        gvLabelInfo.Copy(gvLabelInfoSelect(idx_num))
        gvReturnVal = "OK"
        Me.Close()
    End Sub

    Private Sub wndLabelSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyAscii As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Dim intIndex As Short
        Dim blnStartUpZone As Boolean
        Dim intFuncNo As Short
        Dim strErrPos As String

        Select Case KeyAscii
            Case gvFuncKeyCode(mc登録)
                If FunctionKey(mc登録).Enabled = False Then
                    Exit Sub
                Else
                    wndNewLabel.ShowDialog()
                    wndNewLabel.Dispose()
                    ' An empty result means the new-size dialog was abandoned, so this form stays
                    ' open for another choice.
                    If gvReturnVal = "" Then
                        Exit Sub
                    Else
                        gvReturnVal = "OK"
                        Me.Close()
                    End If
                End If
            Case gvFuncKeyCode(11)
                If FunctionKey(mc中止).Enabled = False Then
                    Exit Sub
                Else
                    gvReturnVal = ""
                    Me.Close()
                    Exit Sub
                End If
            Case Keys.Return    '有効なキー処理（Enter）
                ' Enter and Down move focus forward, and Up moves it backward with Shift+Tab.
                SendKeys.SendWait("{TAB}")
                KeyAscii = 0
            Case Keys.Down    '有効なキー処理（↓）
                SendKeys.SendWait("{TAB}")
                KeyAscii = 0
            Case Keys.Up    '有効なキー処理（↑）
                SendKeys.SendWait("+{TAB}")
                KeyAscii = 0
        End Select
    End Sub

    Private Sub wndLabelSelect_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter is consumed here because KeyDown has already turned it into a focus move.
        If KeyAscii = Keys.Return Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
End Class
