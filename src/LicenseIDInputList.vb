' A dialog that collects an ID in SetupID and hands it back through the shared gvReturnVal. Load
' clears gvReturnVal, removes Close from the system menu, wires the function button and focuses
' SetupID. Pressing Enter in SetupID or clicking cmdNinsyo runs OKClick, which stores a valid ID
' and closes; the cancel key stores "CANCEL" instead. mvCurFocus records the focused field so that
' ReadData can tidy it when focus moves.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class LicenseIDInputList

    ''' <summary>
    ''' Name of the field holding focus, or "" when none; RetBackColor reads it, so ReadData clears
    ''' it only afterwards.
    ''' </summary>
    Private mvCurFocus As String
    Private mvChangeEvent As Boolean
    Private mvCurIndex As Short
    Private FunctionKey() As System.Windows.Forms.Button
    Const mc中止 As Short = 0

    Private Sub Init変数内容()
        mvChangeEvent = False

        With Me
            Dim i As Short
        End With
    End Sub

    ''' <summary>
    ''' Trims the field being left, restores its background and clears mvCurFocus; it always returns
    ''' True, so SetupID_Enter always goes on.
    ''' </summary>
    Private Function ReadData() As Boolean

        mvChangeEvent = False

        Select Case mvCurFocus
            Case "SetupID"
                SetupID.Text = VB.Trim(SetupID.Text)
        End Select

        'フォーカスのある項目の背景色を取りに戻す
        RetBackColor()

        mvCurFocus = ""

        ReadData = True
    End Function

    Private Sub RetBackColor()
        Select Case mvCurFocus
            Case "SetupID"
                SetupID.BackColor = System.Drawing.SystemColors.Window
        End Select

    End Sub

    Private Sub LicenseIDInputList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If gvFuncKeyCode(9) = 0 Then gvFuncKeyCode(9) = System.Windows.Forms.Keys.F10


        Select Case KeyCode
            ' "CANCEL" lets the caller tell a cancel from an entered ID in gvReturnVal.
            Case gvFuncKeyCode(11)
                gvReturnVal = "CANCEL"
                Me.Close()

            ' Enter and Down move to the next control by simulating Tab; Up moves back with
            ' Shift+Tab.
            Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                SendKeys.SendWait("{TAB}")
                KeyCode = 0

            Case System.Windows.Forms.Keys.Up
                SendKeys.SendWait("+{TAB}")
                KeyCode = 0
        End Select


    End Sub

    Private Sub LicenseIDInputList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'データプロパティープール 一覧
        Dim mvPropertyPoolCode() As String = New String(1) {}
        Dim hSysMenu As IntPtr

        hSysMenu = GetSystemMenu(Me.Handle, 0)
        ' With Close removed, the window closes only through the cancel key or an accepted ID.
        RemoveMenu(hSysMenu, SC_CLOSE, 0)

        ReDim FunctionKey(0)
        FunctionKey(0) = _FunctionKey_0

        Dim ix As Integer
        For ix = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(ix).Click, AddressOf Me.FunctionKey_Click
        Next ix

        gvReturnVal = ""

        '画面位置復元
        Call gsFormPosition(Me, Nothing)

        'データ内容記講
        Init変数内容()

        '初期処理：先頭項目にフォーカス設定
        Me.ActiveControl = SetupID

    End Sub

    Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Takes a button index from the sender's name; index 0 replays the cancel key through the
        ' form's KeyDown handler.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc中止
                Call LicenseIDInputList_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select
    End Sub

    Private Sub cmdNinsyo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNinsyo.Click
        Call OKClick()
    End Sub

    Private Sub SetupID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SetupID.Enter

        If ReadData() = False Then
            Exit Sub
        End If

        mvCurFocus = "SetupID"

        'データの選択
        gsSelectCondition(Me, False)

        mvChangeEvent = True
    End Sub

    Private Sub SetupID_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles SetupID.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        ' Only Enter (code 13) submits; other keys pass through.
        If KeyCode <> 13 Then Exit Sub
        KeyCode = 0
        Call OKClick()
    End Sub

    '登録クリック
    Private Sub OKClick()
        Dim lvSetupID As String
        lvSetupID = VB.Trim(SetupID.Text)
        ' For example, "  ABC123456 " trims to 9 characters and is rejected, and focus returns to
        ' SetupID.
        If lvSetupID.Length < 10 Then
            MsgBox("入力ＩＤが不正です。", MsgBoxStyle.Critical, "Label Canvas")
            SetupID.Focus()
            Exit Sub
        End If

        gvReturnVal = VB.Trim(SetupID.Text)

        Me.Close()

    End Sub

End Class
