''' <summary>
''' Password prompt: on load it drops Close from the window menu and restores its position, and OK
''' passes the typed text out through gvReturnVal before closing, which saves the position.
''' </summary>
Friend Class PasswordInput2
    Inherits System.Windows.Forms.Form
	Private PW As String
	
	Private Sub PasswordInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lngRet As IntPtr
		Dim hSysMenu As IntPtr
        hSysMenu = GetSystemMenu(Me.Handle, 0)
        ' Without the Close menu item, OK is the way left on screen to dismiss the dialog.
        lngRet = RemoveMenu(hSysMenu, SC_CLOSE, MF_BYCOMMAND)
		
        Call gsFormPosition(Me, Nothing)
	End Sub
	
	Private Sub PasswordInput_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Call gsUpdatePosition(Me)
	End Sub
	
	Private Sub OKCommand_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKCommand.Click
        ' This form sets gvReturnVal only here, so a close by any other route leaves it as it was.
        gvReturnVal = InputPW.Text
        Me.Close()
    End Sub
End Class
