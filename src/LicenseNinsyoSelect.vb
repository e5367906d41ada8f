' Dialog where the user picks how to do license authentication or, if the shared gvReturnVal holds
' "DEL" when the form loads, how to remove the license registration. The caller sets gvReturnVal
' before showing the form and reads it back afterwards: "CANCEL" after the cancel key, or the
' chosen button's index as text. The system Close command is removed, so the form is left through
' a choice button or the cancel key, and the cancel button routes through the KeyDown handler.
Option Strict Off
Option Explicit On
Friend Class LicenseNinsyoSelect
	Inherits System.Windows.Forms.Form
	
	Private mvCurFocus As String 'カーソル位置
	''' <summary>
	''' 0 for authentication and 1 for license removal, set in Load from the incoming gvReturnVal.
	''' </summary>
	Private mvMode As Short 'モード
	
	Private FunctionKey() As Button
	Private cmdNinsyo() As Button
	
	''' <summary>
	''' Array index of the function-key button that cancels.
	''' </summary>
	Private Const mc中止 As Short = 0
	
	Private Sub LicenseNinsyoSelect_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyAscii As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000 'shift =1,ctrl =2,alt =4
		
		' + プロシージャスタート時の処理 +
		'-- ファンクションキー対応 --
		If gvFuncKeyCode(9) = 0 Then
			gvFuncKeyCode(9) = Keys.F10
		End If
		
		Select Case KeyAscii
			' The cancel key tells the caller to do nothing by leaving "CANCEL" in gvReturnVal.
			Case gvFuncKeyCode(11)
				'// 中止
				gvReturnVal = "CANCEL"
				Me.Close()
				Exit Sub
			' Enter and Down move focus forward by sending Tab, and Up sends Shift+Tab to move
			' back.
			Case Keys.Enter, Keys.Down
				System.Windows.Forms.SendKeys.SendWait("{TAB}")
				KeyAscii = 0
			Case Keys.Up
				System.Windows.Forms.SendKeys.SendWait("+{TAB}")
				KeyAscii = 0
		End Select
	End Sub
	
	
	Private Sub LicenseNinsyoSelect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim pSysMenu As IntPtr
		Dim sTitle As String
		
		pSysMenu = GetSystemMenu(Me.Handle, 0)
		' &HF060 is the system Close command, so removing it takes the close item off the window.
		RemoveMenu(pSysMenu, &HF060&, 0) 'Close
		
		ReDim FunctionKey(0)
		ReDim cmdNinsyo(1)
		
		
		FunctionKey(0) = _FunctionKey_0
		
		cmdNinsyo(0) = _cmdNinsyo_0
		cmdNinsyo(1) = _cmdNinsyo_1
		
		Dim Index As Integer
		For Index = 0 To FunctionKey.Length - 1
			AddHandler FunctionKey(Index).Click, AddressOf FunctionKey_Click
		Next Index
		
		For Index = 0 To cmdNinsyo.Length - 1
			AddHandler cmdNinsyo(Index).Click, AddressOf cmdNinsyo_Click
		Next Index
		
		' The check must run before gvReturnVal is overwritten by a button click.
		If gvReturnVal = "DEL" Then
			mvMode = 1
			Me.Text = "ライセンス登録の解除"
			sTitle = "ライセンス登録解除の方法を選択して下さい。"
			lblMSG.Text = sTitle
		Else
			mvMode = 0
			Me.Text = "ライセンス認証"
			sTitle = "ライセンス認証の方法を選択して下さい。"
			lblMSG.Text = sTitle
		End If
		
		Call gsFormPosition(Me, Nothing)
	End Sub
	
	Private Sub LicenseNinsyoSelect_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		
	End Sub
	
	Private Sub LicenseNinsyoSelect_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
	End Sub
	
	'----------------------------
	' コントロールイベントプロシージャ
	'----------------------------
	'// ファンクションキー0           ･･･ 中止
	Private Sub FunctionKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Position 14 of the name _FunctionKey_0 holds its index digit, and any index other than 0
		' is ignored.
		Dim Index As Integer = gfStrMid(sender.name, 14, 2)
		If Index <> mc中止 Then Exit Sub
		' Feeds the cancel key code to the KeyDown handler, so a button click and a key press
		' cancel the same way.
		Call LicenseNinsyoSelect_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))
	End Sub
	
	Private Sub cmdNinsyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Position 12 of _cmdNinsyo_0 or _cmdNinsyo_1 holds the digit, so the caller receives "0"
		' or "1" as text.
		Dim Index As Integer = gfStrMid(sender.name, 12, 2)
		gvReturnVal = Index
		Me.Close()
	End Sub
	
	
End Class
