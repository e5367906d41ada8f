' Stand-in for the Windows DLL functions that the program reaches (user32 GetSystemMenu,
' RemoveMenu, GetDesktopWindow, GetWindowRect, LoadCursorFromFile, SetCursor; shell32
' SHInvokePrinterCommand; kernel32 GetVolumeInformation). Mono has no such DLLs, so these are
' plain managed functions with the names and parameters of the program's Declare lines.
' The module is in the global namespace, so the program's unqualified calls reach it.

Public Module WinApi

    ' The value GetDesktopWindow hands out; GetWindowRect answers it with the screen's working area.
    Private Const DesktopWindowHandle As Int32 = &H10010

    ' Cursor "handles" of LoadCursorFromFile/SetCursor: 0 none, 1 the wait cursor.
    Private Const WaitCursorHandle As Int32 = 1
    Private s_currentCursor As Int32 = 0

    ''' <summary>No system menu to edit here: returns IntPtr.Zero.</summary>
    Public Function GetSystemMenu(ByVal hwnd As IntPtr, ByVal bRevert As IntPtr) As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>Does nothing; returns IntPtr.Zero.</summary>
    Public Function RemoveMenu(ByVal hMenu As IntPtr, ByVal nPosition As IntPtr, ByVal wFlags As IntPtr) As IntPtr
        Return IntPtr.Zero
    End Function

    ''' <summary>A handle standing for the desktop, for GetWindowRect.</summary>
    Public Function GetDesktopWindow() As Int32
        Return DesktopWindowHandle
    End Function

    ''' <summary>
    ''' Fills lpRect (the program's RECT structure: Left, Top, Right, Bottom) with the screen's
    ''' working area for the desktop handle, or with a window's bounds for a form's handle.
    ''' Returns 1, or 0 with lpRect unchanged for an unknown handle.
    ''' lpRect is an Object because the RECT structure is declared in the program, which this
    ''' assembly cannot see; the caller's RECT variable is copied in and back.
    ''' </summary>
    Public Function GetWindowRect(ByVal hwnd As Int32, ByRef lpRect As Object) As Int32
        Dim r As Rectangle
        If hwnd = DesktopWindowHandle Then
            r = Screen.PrimaryScreen.WorkingArea
        Else
            Dim c As Control = Nothing
            Try
                c = Control.FromHandle(New IntPtr(hwnd))
            Catch ex As Exception
            End Try
            If c Is Nothing Then Return 0
            r = If(c.Parent Is Nothing, c.Bounds, c.Parent.RectangleToScreen(c.Bounds))
        End If
        If lpRect Is Nothing Then Return 0
        ' Typed ValueType, not Object: Visual Basic would copy a boxed structure held in an Object
        ' before each SetValue, and the fields would be set on the copies.
        Dim boxed As ValueType = CType(Activator.CreateInstance(lpRect.GetType()), ValueType)
        SetField(boxed, "Left", r.Left)
        SetField(boxed, "Top", r.Top)
        SetField(boxed, "Right", r.Right)
        SetField(boxed, "Bottom", r.Bottom)
        lpRect = boxed
        Return 1
    End Function

    Private Sub SetField(ByVal boxed As ValueType, ByVal name As String, ByVal value As Int32)
        Dim f As Reflection.FieldInfo = boxed.GetType().GetField(name)
        If f IsNot Nothing Then f.SetValue(boxed, value)
    End Sub

    ''' <summary>No cursor files here: every file gives the wait cursor's handle.</summary>
    Public Function LoadCursorFromFile(ByVal lpFileName As String) As Int32
        Return WaitCursorHandle
    End Function

    ''' <summary>
    ''' Shows the wait cursor for its handle, the default cursor for 0; returns the handle set
    ''' before (0 at first).
    ''' </summary>
    Public Function SetCursor(ByVal hCursor As Int32) As Int32
        Dim previous As Int32 = s_currentCursor
        s_currentCursor = hCursor
        Cursor.Current = If(hCursor = WaitCursorHandle, Cursors.WaitCursor, Cursors.Default)
        Return previous
    End Function

    ''' <summary>No shell printer dialogs here: does nothing and returns 1.</summary>
    Public Function SHInvokePrinterCommand(ByVal hwnd As Int32, ByVal uAction As Int32, ByVal lpBuf1 As String,
                                           ByVal lpBuf2 As String, ByVal fModal As Int32) As Int32
        Return 1
    End Function

    ''' <summary>
    ''' Always fails: returns 0 and leaves the serial number, the other outputs and the buffers as
    ''' they are. There is no volume serial number to give.
    ''' </summary>
    Public Function GetVolumeInformation(ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String,
                                         ByVal nVolumeNameSize As Int32, ByRef lpVolumeSerialNumber As Int32,
                                         ByRef lpMaximumComponentLength As Int32, ByRef lpFileSystemFlags As Int32,
                                         ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Int32) As Int32
        Return 0
    End Function

End Module
