' Gathers the native Win32 declarations this program calls (IME, window subclassing, GDI drawing,
' printing, ICMP and Winsock), with their constants and interop structures, plus helpers built on
' them. pWindowProc copies IME results, typed characters and deletions from a source text box into
' a destination text box and always forwards the message to the procedure saved in m_lpOrg;
' EndEdit writes that procedure back. SubClassProcA turns mouse-wheel messages into moves of the
' active form's VScroll control, then forwards to a procedure read from the window's GWL_USERDATA
' slot. A separate group builds a digit code: funcSubTableSet must fill SubTables before
' funcCreatePassCode indexes it. funcWriteRegistry and funcReadRegistry store and compare a value
' derived from the system volume's serial number using the hex and binary string helpers.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' A Module's members are shared, so the edit fields below exist once per process. Only one source
''' and destination pair can be tracked at a time, and every window routed through a procedure here
''' shares the same Static Busy flags.
''' </summary>
Module mdlPublicAPI
    '****************************************************************
    'CALLバック関数ポインタDelegate
    '****************************************************************
    Public Delegate Function WindowProcDelegate(ByVal hWnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    '****************************************************************
    'INTERNAL to the Class
    '****************************************************************


    Private m_txtSrc As Object     'DtTextBoxG と ActiveDataTextBox 変数
    ''' <summary>
    ''' The control that pWindowProc writes converted text into. Like m_txtSrc it is typed Object,
    ''' so Text and SelStart are resolved by late binding at run time and fail only when the call
    ''' runs.
    ''' </summary>
    Private m_txtDest As Object    ' 〃
    ''' <summary>
    ''' The window procedure address that pWindowProc forwards every message to through
    ''' CallWindowProc. EndEdit also writes it back as GWL_WNDPROC.
    ''' </summary>
    Private m_lpOrg As Long         ' コールバック Address 
    ''' <summary>
    ''' Guards EndEdit. EndEdit restores the procedure only while this is True and clears it first,
    ''' so a second EndEdit call does nothing.
    ''' </summary>
    Private fEditing As Boolean        ' コールバック実行中判断
    ''' <summary>
    ''' When this is 0, pWindowProc converts with VbStrConv.Narrow. Any other value is passed to
    ''' StrConv unchanged, so it must be a valid VbStrConv combination.
    ''' </summary>
    Private m_StrConvMode As Integer   ' 半角全角変換モード

    '****************************************************************
    'CALLバック関数　プロシージャ　デコレーション
    '****************************************************************

    #Region "Sub Class関数に関するAPI "
    ''' <summary>
    ''' ANSI form of the composition query. The string is passed ByRef, so the marshaller supplies
    ''' the buffer.
    ''' </summary>
    Public Declare Function ImmGetCompositionString Lib "imm32.dll" Alias "ImmGetCompositionStringA" (ByVal hIMC As Int32, ByVal dw As Int32, ByRef lpv As String, ByVal dw2 As Int32) As Int32
    ''' <summary>
    ''' Wide form that takes a ByRef Byte. Passing Areas(0) hands native code the address of the
    ''' array's first byte. Called with a buffer length of 0, it returns the size the string needs
    ''' in bytes rather than copying anything.
    ''' </summary>
    Private Declare Function ImmGetCompositionStringW Lib "imm32.dll" (ByVal hIMC As Int32, ByVal dw As Int32, ByRef lpv As Byte, ByVal dw2 As Int32) As Int32
    Public Declare Function ImmGetOpenStatus Lib "imm32.dll" (ByVal hIMC As Int32) As Int32
    ''' <summary>
    ''' Each context obtained here has to be handed back with ImmReleaseContext. pWindowProc
    ''' releases it in both branches that acquire one.
    ''' </summary>
    Public Declare Function ImmGetContext Lib "imm32.dll" (ByVal hwnd As Int32) As Int32
    Public Declare Function ImmReleaseContext Lib "imm32.dll" (ByVal hwnd As Int32, ByVal hIMC As Int32) As Int32

    ''' <summary>
    ''' This overload passes a delegate, which the marshaller turns into a callable function
    ''' pointer. The delegate object must stay referenced for as long as the window uses it, or the
    ''' garbage collector may reclaim it.
    ''' </summary>
    Public Declare Function SetWindowLong Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Int32, ByVal dwNewLong As WindowProcDelegate) As Int32
    ''' <summary>
    ''' Same entry point as SetWindowLong, but it takes a plain integer so that a previously saved
    ''' address can be written back. EndEdit uses it this way.
    ''' </summary>
    Public Declare Function SetWindowLong2 Lib "user32" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Int32, ByVal dwNewLong As Int32) As Int32
    ''' <summary>
    ''' Reads a window slot such as GWL_USERDATA or GWL_WNDPROC. SubClassProcA reads the procedure
    ''' it must forward to this way.
    ''' </summary>
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hwnd As IntPtr, ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Passes a message on to a saved window procedure so the window's normal handling still runs
    ''' after a hook has looked at it.
    ''' </summary>
    Public Declare Function CallWindowProc Lib "user32" Alias "CallWindowProcA" (ByVal lpPrevWndFunc As Integer, ByVal hwnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


    Public Declare Function SetClassLong Lib "user32" Alias "SetClassLongA" (ByVal hwnd As Int32, ByVal nIndex As Int32, ByVal dwNewLong As Int32) As Int32
    Public Declare Function LoadCursor Lib "user32" Alias "LoadCursorA" (ByVal hInstance As Int32, ByVal lpCursorName As String) As Int32

    ''' <summary>
    ''' Creates every missing folder on the path. The last component is treated as a folder only
    ''' when the path ends with a backslash, which is why gsMakeDirectory appends one.
    ''' </summary>
    Public Declare Function MakeSureDirectoryPathExists Lib "imagehlp.dll" (ByVal DirPath As String) As Int32    'フォルダする
    ''' <summary>
    ''' Copies a source rectangle into a destination rectangle of a different size, scaling as it
    ''' goes. dwRop takes one of the raster codes such as SRCCOPY.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Int32, ByVal x As Int32, ByVal Y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hSrcDC As Int32, ByVal xSrc As Int32, ByVal ySrc As Int32, ByVal nSrcWidth As Int32, ByVal nSrcHeight As Int32, ByVal dwRop As Int32) As Int32    '画像を拡大縮小してコピー

    ''' <summary>
    ''' The return value is greater than 32 on success. gsOpenGISHPonIE ignores it.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Int32, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Int32) As Int32
    Public Declare Function InternetAttemptConnect Lib "wininet.dll" (ByVal dwReserved As Int32) As Int32
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByRef lParam As String) As Int32
    ''' <summary>
    ''' lpPoint is ByRef, so the caller passes the first element of a POINTAPI array and nCount
    ''' gives the number of vertices that follow it in memory.
    ''' </summary>
    Public Declare Function Polygon Lib "gdi32" (ByVal hdc As Int32, ByRef lpPoint As POINTAPI, ByVal nCount As Int32) As Int32
    Public Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Int32, ByVal nWidth As Int32, ByVal crColor As Int32) As Int32
    Public Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Int32) As Int32
    Public Declare Function DeleteObject Lib "gdi32" (ByVal hObject As IntPtr) As IntPtr
    Public Declare Function SelectObject Lib "gdi32" (ByVal hdc As IntPtr, ByVal hObject As IntPtr) As IntPtr
    Public Declare Function MoveToEx Lib "gdi32" (ByVal hdc As Int32, ByVal x As Int32, ByVal Y As Int32, ByRef lpPoint As POINTAPI) As Int32
    Public Declare Function LineTo Lib "gdi32" (ByVal hdc As Int32, ByVal x As Int32, ByVal Y As Int32) As Int32
    ''' <summary>
    ''' lpRect is ByRef, so DrawText can read the rectangle it formats text into and, with some
    ''' flags, write a measured rectangle back.
    ''' </summary>
    Public Declare Function DrawText Lib "user32" Alias "DrawTextA" (ByVal hdc As Int32, ByVal lpStr As String, ByVal nCount As Int32, ByRef lpRect As mdlPublicAPICmm.RECT, ByVal wFormat As Int32) As Int32
    Public Declare Function CreateMetaFile Lib "gdi32" Alias "CreateMetaFileA" (ByVal lpString As String) As Int32
    Public Declare Function Rectangle Lib "gdi32" (ByVal hdc As Int32, ByVal x1 As Int32, ByVal y1 As Int32, ByVal X2 As Int32, ByVal y2 As Int32) As Int32
    Public Declare Function CloseMetaFile Lib "gdi32" (ByVal hMF As Int32) As Int32
    Public Declare Function DeleteMetaFile Lib "gdi32" (ByVal hMF As Int32) As Int32
    Public Declare Function GetMetaFile Lib "gdi32" Alias "GetMetaFileA" (ByVal lpFileName As String) As Int32
    Public Declare Function PlayMetaFile Lib "gdi32" (ByVal hdc As Int32, ByVal hMF As Int32) As Int32
    Public Declare Function GetDeviceCaps Lib "gdi32" (ByVal hdc As Int32, ByVal nIndex As Int32) As Int32
    Public Declare Function TextOut Lib "gdi32" Alias "TextOutA" (ByVal hdc As Int32, ByVal x As Int32, ByVal Y As Int32, ByVal lpString As String, ByVal nCount As Int32) As Int32
    Public Declare Function SetBkMode Lib "gdi32" (ByVal hdc As IntPtr, ByVal nBkMode As Int32) As Int32
    Public Declare Function SetTextColor Lib "gdi32" (ByVal hdc As Int32, ByVal crColor As Int32) As Int32
    Public Declare Function SetBkColor Lib "gdi32" (ByVal hdc As Int32, ByVal crColor As Int32) As Int32
    Public Declare Function SetCursorPos Lib "user32" (ByVal x As Int32, ByVal Y As Int32) As Int32
    Public Declare Function GetWindow Lib "user32" (ByVal hwnd As Int32, ByVal wCmd As Int32) As Int32
    Public Declare Function GetWindowsDirectory Lib "KERNEL32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Int32) As Int32
    Public Declare Function RcvMail Lib "bsmtp" (ByRef szServer As String, ByRef szUser As String, ByRef szPass As String, ByRef szCommand As String, ByRef szDir As String) As Object
    Public Declare Function ResetDC Lib "gdi32" Alias "ResetDCA" (ByVal hdc As Int32, ByRef lpInitData As String) As Int32
    Public Declare Function CreateDC Lib "gdi32.dll" Alias "CreateDCA" (ByVal lpszDriver As String, ByVal lpszDevice As String, ByVal lpszOutput As Int32, ByVal lpInitData As Int32) As Int32
    Public Declare Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterA" (ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
    Public Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
    Public Declare Function PrinterProperties Lib "winspool.drv" (ByVal hwnd As Int32, ByVal hPrinter As Int32) As Int32
    Public Declare Function DocumentProperties Lib "winspool.drv" Alias "DocumentPropertiesA" (ByVal hwnd As IntPtr, ByVal hPrinter As Int32, ByVal pDeviceName As String, ByRef pDevModeOutput As String, ByRef pDevModeInput As String, ByVal fMode As Int32) As Long
    Public Declare Function GetPrinter Lib "winspool.drv" Alias "GetPrinterA" (ByVal hPrinter As IntPtr, ByVal dwLevel As Int32, ByVal pPrinter As IntPtr, ByVal cbBuf As Int32, ByRef pcbNeeded As Int32) As Boolean
    Public Declare Function SetPrinter Lib "winspool.drv" Alias "SetPrinterA" (ByVal hPrinter As Int32, ByVal Level As Int32, ByRef pPrinter As PRINTER_INFO_2, ByVal Command_Renamed As Int32) As Int32
    Public Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal x As Int32, ByVal Y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hSrcDC As IntPtr, ByVal xSrc As Int32, ByVal ySrc As Int32, ByVal dwRop As Int32) As IntPtr
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As IntPtr) As IntPtr
    Public Declare Function CreateCompatibleBitmap Lib "gdi32" (ByVal hdc As IntPtr, ByVal nWidth As Int32, ByVal nHeight As Int32) As IntPtr
    Public Declare Function GetEnvironmentVariable Lib "KERNEL32" Alias "GetEnvironmentVariableA" (ByVal lpName As String, ByVal lpBuffer As String, ByVal nSize As Int32) As Int32
    Public Declare Function SetEnvironmentVariable Lib "KERNEL32" Alias "SetEnvironmentVariableA" (ByVal lpName As String, ByVal lpValue As String) As Int32
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Public Declare Function GetComputerName Lib "KERNEL32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Int32) As Int32
    Public Declare Function gethostbyaddr Lib "wsock32.dll" (ByVal strIP As String) As Int32
    Public Declare Function lstrcpy Lib "kernel32" Alias "lstrcpyA" (ByRef lpString1 As String, ByRef lpString2 As String) As Int32
    Public Declare Function WSACleanup Lib "wsock32.dll" () As Int32
    Public Declare Function LDPort Lib "LDAutoScan.dll" (ByRef buf As String, ByVal c As Int32, ByRef c_Needed As Int32, ByRef n As Int32) As Int32
    ''' <summary>
    ''' All four MemCopy forms bind to RtlMoveMemory and differ only in parameter types. Each call
    ''' site therefore gets marshalling that matches its own data: DEVMODE, Object, Int32 or IntPtr.
    ''' </summary>
    Public Declare Sub MemCopy Lib "KERNEL32" Alias "RtlMoveMemory" (ByRef Dest As DEVMODE, ByVal hpvSource As String, ByVal cbCopy As Int32)
    Public Declare Sub MemCopy2 Lib "KERNEL32" Alias "RtlMoveMemory" (ByRef Dest As Object, ByVal hpvSource As Object, ByVal cbCopy As Int32)
    Public Declare Sub MemCopy3 Lib "KERNEL32" Alias "RtlMoveMemory" (ByRef Dest As Int32, ByVal hpvSource As DEVMODE, ByVal cbCopy As Int32)
    Public Declare Sub MemCopy4 Lib "KERNEL32" Alias "RtlMoveMemory" (ByRef Dest As IntPtr, ByVal hpvSource As IntPtr, ByVal cbCopy As Int32)
    Public Declare Function TransparentBlt Lib "msimg32.dll" (ByVal hdc As IntPtr, ByVal x As Long, ByVal Y As Long, ByVal width As Long, ByVal height As Long, ByVal hSrcDC As IntPtr, ByVal SrcX As Long, ByVal SrcY As Long, ByVal SrcWidth As Long, ByVal SrcHeight As Long, ByVal TransparentColor As Long) As Long
    ''' <summary>
    ''' ICMP echo sequence: open a handle here, send with IcmpSendEcho, then close with
    ''' IcmpCloseHandle. The reply's Status field is compared with the IP_ constants below.
    ''' </summary>
    Public Declare Function IcmpCreateFile Lib "icmp.dll" () As Int32
    Public Declare Function IcmpCloseHandle Lib "icmp.dll" (ByVal IcmpHandle As Int32) As Int32
    ''' <summary>
    ''' ReplyBuffer is filled as an icmp_echo_reply. ReplySize should cover that structure,
    ''' including its fixed 250-character data area.
    ''' </summary>
    Public Declare Function IcmpSendEcho Lib "icmp.dll" (ByVal IcmpHandle As Int32, ByVal DestinationAddress As Int32, ByVal RequestData As String, ByVal RequestSize As Int16, ByRef RequestOptions As ip_option_information, ByRef ReplyBuffer As icmp_echo_reply, ByVal ReplySize As Int32, ByVal Timeout As Int32) As Int32
    ''' <summary>
    ''' Converts dotted-decimal text into the network-order 32-bit address that IcmpSendEcho expects
    ''' as DestinationAddress.
    ''' </summary>
    Public Declare Function inet_addr Lib "Wsock32" (ByVal cp As String) As Int32
    ''' <summary>
    ''' Printing runs StartDoc, then StartPage and EndPage for each page, then EndDoc. AbortDoc
    ''' discards a document that is in progress instead.
    ''' </summary>
    Public Declare Function StartDoc Lib "gdi32" Alias "StartDocA" (ByVal hdc As Int32, ByRef lpdi As DOCINFO) As Int32
    Public Declare Function StartPage Lib "gdi32" (ByVal hdc As Int32) As Int32
    Public Declare Function AbortDoc Lib "gdi32" (ByVal hdc As Int32) As Int32
    ''' <summary>
    ''' Computes a times b divided by c with a 64-bit intermediate and rounds the result. For
    ''' example, MulDiv(10, 96, 72) gives 13, which is 13.33 rounded. It is typically fed a
    ''' LOGPIXELSY value from GetDeviceCaps.
    ''' </summary>
    Public Declare Function MulDiv Lib "kernel32" (ByVal nNumber As Int32, ByVal nNumerator As Int32, ByVal nDenominator As Int32) As Int32
    Public Declare Function EndPage Lib "gdi32" (ByVal hdc As Int32) As Int32
    Public Declare Function EndDoc Lib "gdi32" (ByVal hdc As Int32) As Int32
    ''' <summary>
    ''' Returns a font handle. The handle takes effect once selected into a DC with SelectObject and
    ''' is freed with DeleteObject after it has been deselected.
    ''' </summary>
    Public Declare Function CreateFont Lib "gdi32" Alias "CreateFontA" (ByVal H As Int32, ByVal W As Int32, ByVal E As Int32, ByVal O As Int32, ByVal p4 As Int32, ByVal i As Int32, ByVal u As Int32, ByVal S As Int32, ByVal C As Int32, ByVal OP As Int32, ByVal CP As Int32, ByVal Q As Int32, ByVal PAF As Int32, ByVal F As String) As Int32
    ''' <summary>
    ''' Takes one of the stock indexes defined below, such as NULL_BRUSH or DEFAULT_GUI_FONT. Stock
    ''' objects are shared by the system and are not deleted by the caller.
    ''' </summary>
    Public Declare Function GetStockObject Lib "gdi32" (ByVal fnObject As Int32) As Int32
    Public Declare Function FillRect Lib "user32" (ByVal hdc As Int32, ByRef lpRect As mdlPublicAPICmm.RECT, ByVal hBrush As Int32) As Int32

#End Region
    Public Const KEY_LENGTH As Int16 = 4
    ''' <summary>
    ''' Sizes SubTables (indexes 0 to 27) and serves as the modulus in funcCreatePassCode, so the
    ''' computed index always lands on an entry that funcSubTableSet fills.
    ''' </summary>
    Public Const SUBKEY_TABLE_SIZE As Int16 = 28
    ''' <summary>
    ''' funcTableSet sets this to a ten-element array of the digit strings 0 to 9.
    ''' </summary>
    Public Tables As Object
    ''' <summary>
    ''' funcTableSet sets this to UBound(Tables), which is 9, the last index rather than the element
    ''' count.
    ''' </summary>
    Public TableCount As Int16
    ''' <summary>
    ''' Each of the 28 slots holds a ten-element array of digit strings and is indexed by a single
    ''' key digit. The slots are Nothing until funcSubTableSet runs.
    ''' </summary>
    Public SubTables(SUBKEY_TABLE_SIZE - 1) As Object
    Public GKeyCode As String
    ''' <summary>
    ''' Receives the digit string built by funcCreatePassCode, one character per key character.
    ''' </summary>
    Public GPassCode As String
    ''' <summary>
    ''' When this is False, funcCreatePassCode drops the first character of the key before using it.
    ''' </summary>
    Public GSerialGet As Boolean
    Public GOldCursor As String   '変更前 Cursor 
    ''' <summary>
    ''' Holds the value returned by LoadCursorFromFile as text. gsSetHourGlassCursor treats a Val of
    ''' 0 as a failed load.
    ''' </summary>
    Public GNewCursor As String   '変更後 Cursor 

#Region "SHELLEXECUTE"
    ''' <summary>
    ''' Raster-operation codes for the dwRop argument of BitBlt and StretchBlt. They decide how
    ''' source, destination and pattern pixels combine.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020 ' (DWORD) dest = source
    Public Const SRCPAINT As Integer = &HEE0086 ' (DWORD) dest = source OR dest
    Public Const SRCAND As Integer = &H8800C6 ' (DWORD) dest = source AND dest
    Public Const SRCINVERT As Integer = &H660046 ' (DWORD) dest = source XOR dest
    Public Const SRCERASE As Integer = &H440328 ' (DWORD) dest = source AND (NOT dest )
    Public Const NOTSRCCOPY As Integer = &H330008 ' (DWORD) dest = (NOT source)
    Public Const NOTSRCERASE As Integer = &H1100A6 ' (DWORD) dest = (NOT src) AND (NOT dest)
    Public Const MERGECOPY As Integer = &HC000CA ' (DWORD) dest = (source AND pattern)
    Public Const MERGEPAINT As Integer = &HBB0226 ' (DWORD) dest = (NOT source) OR dest
    Public Const PATCOPY As Integer = &HF00021 ' (DWORD) dest = pattern
    Public Const PATPAINT As Integer = &HFB0A09 ' (DWORD) dest = DPSnoo
    Public Const PATINVERT As Integer = &H5A0049 ' (DWORD) dest = pattern XOR dest
    Public Const DSTINVERT As Integer = &H550009 ' (DWORD) dest = (NOT dest)
    Public Const BLACKNESS As Short = &H42 ' (DWORD) dest = BLACK
    Public Const WHITENESS As Integer = &HFF0062 ' (DWORD) dest = WHITE
    Public Const CANCELERR As Short = 32755
    ''' <summary>
    ''' Compression codes for the biCompression field of BITMAPINFOHEADER.
    ''' </summary>
    Public Const BI_RGB As Short = 0
    Public Const BI_RLE8 As Short = 1
    Public Const BI_RLE4 As Short = 2
    Public Const BI_BITFIELDS As Short = 3
    ''' <summary>
    ''' The index of the per-window user slot. SubClassProcA reads its forwarding target from this
    ''' slot, so whatever installs that procedure has to store the previous one here first.
    ''' </summary>
    Public Const GWL_USERDATA As Short = (-21)

    ''' <summary>
    ''' The index that SetWindowLong uses to swap a window's procedure.
    ''' </summary>
    Public Const GWL_WNDPROC As Short = (-4)
    ''' <summary>
    ''' The class slot holding the cursor, for use with SetClassLong.
    ''' </summary>
    Public Const GCL_HCURSOR As Short = (-12)

    Public Const SW_SHOWNORMAL As Short = 1


#End Region

#Region "IME変換関係　定数"
    ''' <summary>
    ''' Sending to this handle reaches every top-level window. It is used with WM_FONTCHANGE to
    ''' announce that the installed fonts have changed.
    ''' </summary>
    Public Const HWND_BROADCAST As Integer = &HFFFF
    Public Const WM_FONTCHANGE As Short = &H1D
    ''' <summary>
    ''' Sent while IME composition text changes. pWindowProc reads the composition string on each
    ''' occurrence.
    ''' </summary>
    Public Const WM_IME_COMPOSITION As Short = &H10F
    Public Const WM_IME_ENDCOMPOSITION As Short = &H10E
    ''' <summary>
    ''' A translated character message. pWindowProc copies wParam as a character only when the IME
    ''' is closed.
    ''' </summary>
    Public Const WM_CHAR As Short = &H102
    Public Const WM_KEYDOWN As Short = &H100
    Public Const WM_KEYUP As Short = &H101
    ''' <summary>
    ''' The high word of wParam carries the signed wheel delta in steps of 120. SubClassProcA
    ''' derives its scroll amount from it.
    ''' </summary>
    Public Const WM_MOUSEWHEEL As Short = &H20A
    Public Const MAX_PATH As Short = 260
    ''' <summary>
    ''' These GCS flags choose which part of the composition ImmGetCompositionString returns: the
    ''' reading or the composed text, in progress or final.
    ''' </summary>
    Public Const GCS_COMPREADSTR As Short = &H1     'set if read field is updated
    Public Const GCS_COMPSTR As Short = &H8         'set if comp field is updated
    Public Const GCS_RESULTREADSTR As Short = &H200     'set if resultread field is updated
    Public Const GCS_RESULTSTR As Short = &H800         'set if result field is updated
    Public Const WS_HSCROLL As Integer = &H100000
#End Region
#Region "FONT関係 API 定数"
    ''' <summary>
    ''' Background modes for SetBkMode. TRANSPARENT leaves the background untouched behind text,
    ''' while OPAQUE fills it with the SetBkColor colour.
    ''' </summary>
    Public Const TRANSPARENT As Integer = 1
    Public Const OPAQUE As Integer = 2

    Public Const PS_SOLID As Short = 0
    Public Const PS_DOT As Short = 2
    Public Const PS_DASH As Short = 1
    Public Const BS_SOLID As Short = 0
    Public Const HS_VERTICAL As Short = 1
    Public Const DT_TOP As Short = &H0

    ''' <summary>
    ''' Indexes for GetDeviceCaps that return the printable width and height in pixels.
    ''' </summary>
    Public Const HORZRES As Short = 8
    Public Const VERTRES As Short = 10

    Public Const EM_GETLINECOUNT As Short = &HBA
    Public Const CCHDEVICENAME As Short = 32
    Public Const CCHFORMNAME As Short = 32

    ''' <summary>
    ''' fMode flags for DocumentProperties. Pairs such as DM_COPY and DM_OUT_BUFFER share a value
    ''' because they are two names for the same flag.
    ''' </summary>
    Public Const DM_COPY As Short = 2
    Public Const DM_OUT_BUFFER As Short = 2
    Public Const DM_PROMPT As Short = 4
    Public Const DM_IN_PROMPT As Short = 4
    Public Const DM_MODIFY As Short = 8
    Public Const DM_IN_BUFFER As Short = 8
    Public Const DM_UPDATE As Short = 1
    Public Const STANDARD_RIGHTS_REQUIRED As Integer = &HF0000
    Public Const PRINTER_ACCESS_ADMINISTER As Integer = &H4
    Public Const PRINTER_ACCESS_USE As Integer = &H8
    ''' <summary>
    ''' Evaluates to &amp;HF0000 Or &amp;H4 Or &amp;H8, which is &amp;HF000C. It is the
    ''' DesiredAccess value that requests full control of a printer.
    ''' </summary>
    Public Const PRINTER_ALL_ACCESS As Integer = (STANDARD_RIGHTS_REQUIRED _
       Or PRINTER_ACCESS_ADMINISTER _
       Or PRINTER_ACCESS_USE)
    ''' <summary>
    ''' dmFields bits that tell the driver which DEVMODE members have been set. Setting both
    ''' orientation and paper size gives &amp;H3.
    ''' </summary>
    Public Const DM_ORIENTATION As Integer = &H1
    Public Const DM_PAPERSIZE As Integer = &H2

    Public Const DMORIENT_LANDSCAPE As Short = 2
    Public Const DMORIENT_PORTRAIT As Short = 1


    '  DEVMODE の他の dmFields フラグ
    Public Const DM_DEFAULTSOURCE As Integer = &H200

    ''' <summary>
    ''' GetDeviceCaps indexes for dots per inch along each axis, used for point-to-pixel conversion
    ''' with MulDiv.
    ''' </summary>
    Public Const LOGPIXELSX As Integer = 88
    Public Const LOGPIXELSY As Integer = 90

    ''' <summary>
    ''' Flags for PrintDlgStr.Flags that control which options the print dialog offers and what it
    ''' returns, such as PD_RETURNDC to get a device context back.
    ''' </summary>
    Public Const PD_ALLPAGES As Integer = &H0
    Public Const PD_SELECTION As Integer = &H1
    Public Const PD_PAGENUMS As Integer = &H2
    Public Const PD_NOSELECTION As Integer = &H4
    Public Const PD_NOPAGENUMS As Integer = &H8
    Public Const PD_COLLATE As Integer = &H10
    Public Const PD_PRINTTOFILE As Integer = &H20
    Public Const PD_PRINTSETUP As Integer = &H40
    Public Const PD_NOWARNING As Integer = &H80
    Public Const PD_RETURNDC As Integer = &H100
    Public Const PD_RETURNIC As Integer = &H200
    Public Const PD_RETURNDEFAULT As Integer = &H400
    Public Const PD_SHOWHELP As Integer = &H800

    ''' <summary>
    ''' Font weights for CreateFont. FW_NORMAL (400) and FW_BOLD (700) are the usual pair.
    ''' </summary>
    Public Const FW_DONTCARE As Integer = 0
    Public Const FW_THIN As Integer = 100
    Public Const FW_EXTRALIGHT As Integer = 200
    Public Const FW_LIGHT As Integer = 300
    Public Const FW_NORMAL As Integer = 400
    Public Const FW_MEDIUM As Integer = 500
    Public Const FW_SEMIBOLD As Integer = 600
    Public Const FW_BOLD As Integer = 700
    Public Const FW_EXTRABOLD As Integer = 800
    Public Const FW_HEAVY As Integer = 900

    ''' <summary>
    ''' NULL_BRUSH and HOLLOW_BRUSH share the value 5, so both fetch the same stock brush, which
    ''' paints nothing.
    ''' </summary>
    Public Const NULL_BRUSH As Integer = 5
    Public Const BLACK_BRUSH As Integer = 4
    Public Const DKGRAY_BRUSH As Integer = 3
    Public Const GRAY_BRUSH As Integer = 2
    Public Const HOLLOW_BRUSH As Integer = 5
    Public Const LTGRAY_BRUSH As Integer = 1
    Public Const WHITE_BRUSH As Integer = 0
    Public Const BLACK_PEN As Integer = 7
    Public Const WHITE_PEN As Integer = 6
    Public Const ANSI_FIXED_FONT As Integer = 11
    Public Const ANSI_VAR_FONT As Integer = 12
    Public Const DEVICE_DEFAULT_FONT As Integer = 14
    Public Const DEFAULT_GUI_FONT As Integer = 17
    Public Const OEM_FIXED_FONT As Integer = 10
    Public Const SYSTEM_FONT As Integer = 13
    Public Const SYSTEM_FIXED_FONT As Integer = 16
    Public Const DEFAULT_PALETTE As Integer = 15

    Public Const PRINTACTION_PROPERTIES As Long = 1


#End Region
#Region "FONT関係 API  Structures"
    ''' <summary>
    ''' Pairs a paper size with an orientation. The orientation takes the DMORIENT_ values above.
    ''' </summary>
    Public Structure PrinterStatusType
        Dim PaperSize As Short
        Dim Orientation As Short
    End Structure

    ''' <summary>
    ''' Matches the Win32 POINT layout of two 32-bit integers, so an array of these can be passed to
    ''' Polygon and MoveToEx unchanged.
    ''' </summary>
    Public Structure POINTAPI
        Dim x As Int32
        Dim Y As Int32
    End Structure

    ''' <summary>
    ''' cbSize must be set to the structure's byte size before the structure is passed to StartDoc.
    ''' </summary>
    Public Structure DOCINFO
        Dim cbSize As Int32
        Dim lpszDocName As String
        Dim lpszOutput As String
    End Structure

    ''' <summary>
    ''' Follows the ANSI DEVMODE layout field for field. The device and form names are fixed
    ''' 32-character arrays (CCHDEVICENAME and CCHFORMNAME) so that the fields after them sit at the
    ''' offsets the driver expects.
    ''' </summary>
    Public Structure DEVMODE
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> _
        Dim dmDeviceName As Char()
        Dim dmSpecVersion As Short
        Dim dmDriverVersion As Short
        Dim dmSize As Short
        Dim dmDriverExtra As Short
        ''' <summary>
        ''' Only the members whose bits are set here are applied by the driver. Changing
        ''' dmOrientation, for example, also needs DM_ORIENTATION set.
        ''' </summary>
        Dim dmFields As Int32
        Dim dmOrientation As Short
        Dim dmPaperSize As Short
        Dim dmPaperLength As Short
        Dim dmPaperWidth As Short
        Dim dmScale As Short
        Dim dmCopies As Short
        Dim dmDefaultSource As Short
        Dim dmPrintQuality As Short
        Dim dmColor As Short
        Dim dmDuplex As Short
        Dim dmYResolution As Short
        Dim dmTTOption As Short
        Dim dmCollate As Short
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=32)> _
        Dim dmFormName As Char()
        Dim dmUnusedPadding As Short
        Dim dmBitsPerPel As Int32
        Dim dmPelsWidth As Int32
        Dim dmPelsHeight As Int32
        Dim dmDisplayFlags As Int32
        Dim dmDisplayFrequency As Int32
    End Structure

    ''' <summary>
    ''' Passed as OpenPrinter's pDefault to request access rights. DesiredAccess carries a value
    ''' such as PRINTER_ALL_ACCESS.
    ''' </summary>
    Public Structure PRINTER_DEFAULTS
        Dim pDatatype As IntPtr
        Dim pDevMode As IntPtr
        Dim DesiredAccess As IntPtr
    End Structure

    ''' <summary>
    ''' Level-2 printer information. GetPrinterInfo fills only the printer name, port name, driver
    ''' name and Status, leaving every other member at its default.
    ''' </summary>
    Public Structure PRINTER_INFO_2
        Dim pServerName As String
        Dim pPrinterName As String
        Dim pShareName As String
        Dim pPortName As String
        Dim pDriverName As String
        Dim pComment As String
        Dim pLocation As String
        Dim pDevMode As IntPtr
        Dim pSepFile As String
        Dim pPrintProcessor As String
        Dim pDatatype As String
        Dim pParameters As String
        Dim pSecurityDescriptor As IntPtr
        ''' <summary>
        ''' Status is a bit set. GetPrinterInfo raises &amp;H1000 in it when the printer cannot be
        ''' used.
        ''' </summary>
        Dim Attributes As UInteger
        Dim Priority As UInteger
        Dim DefaultPriority As UInteger
        Dim StartTime As UInteger
        Dim UntilTime As UInteger
        Dim Status As UInteger
        Dim cJobs As UInteger
        Dim AveragePPM As UInteger
    End Structure

    ''' <summary>
    ''' Mirrors the fields of the PRINTDLG structure. lStructSize has to hold the structure size
    ''' before the structure is used.
    ''' </summary>
    Public Structure PrintDlgStr
        Dim lStructSize As Int32
        Dim hwndOwner As Int32
        Dim hDevMode As Int32
        Dim hDevNames As Int32
        Dim hdc As Int32
        Dim Flags As Int32
        Dim nFromPage As Int32
        Dim nToPage As Int32
        Dim nMinPage As Int32
        Dim nMaxPage As Int32
        Dim nCopies As Int32
        Dim hInstance As Int32
        Dim lCustData As Int32
        Dim lpfnPrintHook As Int32
        Dim lpfnSetupHook As Int32
        Dim lpPrintTemplateName As String
        Dim lpSetupTemplateName As String
        Dim hPrintTemplate As Int32
        Dim hSetupTemplate As Int32
    End Structure

    Public Structure ACL
        Dim AclRevision As Byte
        Dim Sbz1 As Byte
        Dim AclSize As Short
        Dim AceCount As Short
        Dim Sbz2 As Short
    End Structure

    ''' <summary>
    ''' Holds the two ACL headers inline, as Sacl and Dacl.
    ''' </summary>
    Public Structure SECURITY_DESCRIPTOR
        Dim Revision As Byte
        Dim Sbz1 As Byte
        Dim Control As Int32
        Dim Owner As Int32
        Dim Group As Int32
        Dim Sacl As ACL
        Dim Dacl As ACL
    End Structure

    ''' <summary>
    ''' Read straight from a .bmp file by gsRefPictureSize with FileGet. The field order and widths
    ''' must match the 40-byte header on disk so that biWidth and biHeight land on the right bytes.
    ''' </summary>
    Private Structure BITMAPINFOHEADER
        Dim biSize As Int32
        Dim biWidth As Int32
        Dim biHeight As Int32
        Dim biPlanes As Short
        Dim biBitCount As Short
        Dim biCompression As Int32
        Dim biSizeImage As Int32
        Dim biXPelsPerMeter As Int32
        Dim biYPelsPerMeter As Int32
        Dim biClrUsed As Int32
        Dim biClrImportant As Int32
    End Structure

#End Region
#Region "通常ＡＰＩ  定数"
    ''' <summary>
    ''' Posting this message asks a window to close itself, as its own close command would.
    ''' </summary>
    Public Const WM_CLOSE As Short = &H10   '終了
    Public Const SC_CLOSE As Long = &HF060
    Public Const MF_BYCOMMAND As Long = &H0
#End Region
#Region "ping関係　API 定数"
    ''' <summary>
    ''' ICMP reply status codes are offsets from 11000. For example, IP_REQ_TIMED_OUT is 11010,
    ''' while IP_SUCCESS is 0.
    ''' </summary>
    Public Const IP_STATUS_BASE As Int16 = 11000
    Public Const IP_SUCCESS As Int16 = 0
    Public Const IP_BUF_TOO_SMALL As Int16 = (11000 + 1)
    Public Const IP_DEST_NET_UNREACHABLE As Int16 = (11000 + 2)
    Public Const IP_DEST_HOST_UNREACHABLE As Int16 = (11000 + 3)
    Public Const IP_DEST_PROT_UNREACHABLE As Int16 = (11000 + 4)
    Public Const IP_DEST_PORT_UNREACHABLE As Int16 = (11000 + 5)
    Public Const IP_NO_RESOURCES As Int16 = (11000 + 6)
    Public Const IP_BAD_OPTION As Int16 = (11000 + 7)
    Public Const IP_HW_ERROR As Int16 = (11000 + 8)
    Public Const IP_PACKET_TOO_BIG As Int16 = (11000 + 9)
    Public Const IP_REQ_TIMED_OUT As Int16 = (11000 + 10)
    Public Const IP_BAD_REQ As Int16 = (11000 + 11)
    Public Const IP_BAD_ROUTE As Int16 = (11000 + 12)
    Public Const IP_TTL_EXPIRED_TRANSIT As Int16 = (11000 + 13)
    Public Const IP_TTL_EXPIRED_REASSEM As Int16 = (11000 + 14)
    Public Const IP_PARAM_PROBLEM As Int16 = (11000 + 15)
    Public Const IP_SOURCE_QUENCH As Int16 = (11000 + 16)
    Public Const IP_OPTION_TOO_BIG As Int16 = (11000 + 17)
    Public Const IP_BAD_DESTINATION As Int16 = (11000 + 18)
    Public Const IP_ADDR_DELETED As Int16 = (11000 + 19)
    Public Const IP_SPEC_MTU_CHANGE As Int16 = (11000 + 20)
    Public Const IP_MTU_CHANGE As Int16 = (11000 + 21)
    Public Const IP_UNLOAD As Int16 = (11000 + 22)
    Public Const IP_ADDR_ADDED As Int16 = (11000 + 23)
    Public Const IP_GENERAL_FAILURE As Int16 = (11000 + 50)
    Public Const MAX_IP_STATUS As Int16 = 11000 + 50
    Public Const IP_PENDING As Int16 = (11000 + 255)
    Public Const PING_TIMEOUT As Int16 = 200
    Public Const WSADESCRIPTION_LEN As Int16 = 256
    Public Const WSASYSSTATUS_LEN As Int16 = 256
    ''' <summary>
    ''' Adds 1 to each length to leave room for the terminating null in the WSADATA text buffers.
    ''' </summary>
    Public Const WSADESCRIPTION_LEN_1 As Int32 = WSADESCRIPTION_LEN + 1
    Public Const WSASYSSTATUS_LEN_1 As Int32 = WSASYSSTATUS_LEN + 1
    Public Const SOCKET_ERROR As Int16 = -1

#End Region
#Region "ping関係　API 構造体"

    ''' <summary>
    ''' Filled by IcmpSendEcho. Status holds an IP_ code and RoundTripTime the reply delay. The
    ''' fixed 250-character Data array keeps the structure at a known size.
    ''' </summary>
    Public Structure icmp_echo_reply
        Dim Address As Int32
        Dim Status As Int32
        Dim RoundTripTime As Int32
        Dim DataSize As Int16
        Dim Reserved As Int16
        Dim DataPointer As Int32
        Dim Options As ip_option_information
        <VBFixedString(250), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=250)> _
        Dim Data As Char()
    End Structure

    ''' <summary>
    ''' Per-request IP header options. OptionsData holds a 32-bit pointer, so OptionsSize describes
    ''' the bytes it points at.
    ''' </summary>
    Public Structure ip_option_information
        Dim Ttl As Byte                    ' Time To Live
        Dim Tos As Byte                    ' Type Of Service
        Dim Flags As Byte                  ' IP header flags
        Dim OptionsSize As Byte            ' Size in bytes of options data
        Dim OptionsData As Int32           ' Pointer to options data
    End Structure

#End Region

#Region "Membery API "
    ''' <summary>
    ''' Mirrors MEMORYSTATUS, so mLength has to be set to the structure size before it is passed to
    ''' the memory-status call.
    ''' </summary>
    Private Structure tagMEMORYSTATUS '  MEMORYSTATUS
        Dim mLength As Int32          ' length of structure 
        Dim mMemoryLoad As Int32      ' percent of memory in use 
        Dim mTotalPhys As Int32       ' bytes of physical memory 
        Dim mAvailPhys As Int32       ' free physical memory bytes 
        Dim mTotalPageFile As Int32   ' bytes of paging file 
        Dim mAvailPageFile As Int32   ' free bytes of paging file 
        Dim mTotalVirtual As Int32    ' user bytes of address space 
        Dim mAvailVirtual As Int32    ' free user bytes 
    End Structure


    '=============================================================================== 


    '=============================================================================== 

#End Region

    'Public 関数


    Public Sub EndEdit()

        ' Works only while fEditing is set. Writing m_lpOrg back as GWL_WNDPROC puts the saved
        ' procedure in place again, and the return value, which is the procedure installed up to
        ' now, replaces m_lpOrg.
        If fEditing Then
            fEditing = False
            m_lpOrg = SetWindowLong2(m_txtSrc.Handle, GWL_WNDPROC, m_lpOrg)
        End If
    End Sub
    ''' <summary>
    ''' Runs StartEdit, lets queued messages run, then ends the edit with EndEdit. Both controls are
    ''' late-bound objects that need to expose Text and a window Handle.
    ''' </summary>
    Public Sub KeyDownEdit(ByRef txtSrc As Object, ByRef txtDest As Object)

        Call StartEdit(txtSrc, txtDest)        '　イベント実行させる
        ' Processes pending window messages here, between StartEdit and EndEdit, so that any that
        ' are already queued are handled before editing ends.
        Application.DoEvents()
        Call EndEdit()        '　最後キャンセルする
        ' An emptied source also empties the destination, so the two controls never show leftover
        ' text after a clear.
        If m_txtSrc.Text = "" Then m_txtDest.Text = ""

    End Sub
    Public Sub StartEdit(ByRef txtSrc As Object, ByRef txtDest As Object)

    End Sub
    'CALLバック関数　プロシージャ　デコレーション


    Public Function pWindowProc(ByVal hwnd As Long, ByVal uMsg As Long, ByVal wParam As Long, ByVal lParam As Long) As Long
        ' Static, so it keeps its value across calls. Setting Text on the controls can send
        ' messages straight back into this procedure; while Busy is True those nested calls skip
        ' handling and are only forwarded.
        Static Busy As Boolean
        Dim i As Integer
        Dim AreaLen As Integer
        Dim Areas() As Byte
        Dim JapCharB() As Byte
        Dim JapChar As String
        Dim JapCharW As String
        Dim JapCharWW As String
        Dim JapCharWWW As String
        Dim HenkanType As Integer

        If Busy = False Then
            Busy = True
            Select Case uMsg
                Case WM_IME_COMPOSITION
                    ' The IME context belongs to hwnd and is released at the end of this case.
                    i = ImmGetContext(hwnd)
                    ' The length-0 call only measures. It returns the byte count of the UTF-16
                    ' composition text, so three characters give 6.
                    AreaLen = ImmGetCompositionStringW(i, GCS_COMPSTR, 0, 0)
                    ' ReDim with AreaLen creates AreaLen + 1 elements, so Areas(0) exists even
                    ' when the composition is empty and AreaLen is 0.
                    ReDim Areas(AreaLen)
                    ImmGetCompositionStringW(i, GCS_COMPSTR, Areas(0), AreaLen)
                    ' Decodes exactly AreaLen bytes as UTF-16, ignoring the extra element. Six
                    ' bytes become three characters.
                    JapCharW = System.Text.Encoding.Unicode.GetString(Areas, 0, AreaLen)

                    ' Only a non-empty result from gfGetUnicode leads to text being written into
                    ' the destination.
                    JapCharWW = gfGetUnicode(JapCharW)

                    If JapCharWW <> vbNullString Then

                        AreaLen = ImmGetCompositionString(i, GCS_RESULTREADSTR, 0, 0)
                        ReDim Areas(AreaLen)

                        ImmGetCompositionString(i, GCS_RESULTREADSTR, Areas(0), AreaLen)
                        JapCharB = System.Text.Encoding.Unicode.GetBytes(JapCharW)
                        JapCharWWW = System.Text.Encoding.Unicode.GetString(JapCharB)
                        JapCharW = JapCharWWW

                        '全角半角判断
                        If chrIsNarrow(StrConv(JapCharWW, VbStrConv.Narrow)) Then
                            ' Used when the narrow form of JapCharWW passes chrIsNarrow, meaning
                            ' every character code lies in 0 to 255. Otherwise the raw composition
                            ' text is kept.
                            JapChar = JapCharWW
                        Else
                            JapChar = JapCharW
                        End If

                        ' A mode of 0 falls back to VbStrConv.Narrow. IIf evaluates both of its
                        ' arguments, which is harmless here because both are plain values.
                        HenkanType = IIf(m_StrConvMode = 0, VbStrConv.Narrow, m_StrConvMode)
                        ' Drops the last character, so "abc" becomes "ab" and a single character
                        ' becomes an empty string. An empty JapChar would pass a length of -1 to
                        ' Left$, which raises an exception.
                        JapChar = Left$(JapChar, Len(JapChar) - 1)
                        JapChar = StrConv(JapChar, HenkanType)

                        ' The caret position picks the side: SelStart above 0 appends the text to
                        ' the destination, and SelStart at 0 puts it in front.
                        If m_txtSrc.SelStart > 0 Then
                            m_txtDest.Text = m_txtDest.Text & JapChar
                        End If
                        If m_txtSrc.SelStart = 0 Then
                            m_txtDest.Text = JapChar & m_txtDest.Text
                        End If

                    End If


                    ' Hands back the context acquired at the start of this case.
                    Call ImmReleaseContext(hwnd, i)
                Case WM_CHAR
                    i = ImmGetContext(hwnd)
                    ' An open status of 0 means the IME is off, so the keystroke is a direct
                    ' character that composition will not report.
                    If ImmGetOpenStatus(i) = 0 Then
                        ' Codes below 32, such as 8 for Backspace and 13 for Enter, are control
                        ' keys and are not copied.
                        If wParam >= 32 Then
                            ' Chr turns the character code in wParam into text. For example, 65
                            ' appends "A".
                            m_txtDest.Text = m_txtDest.Text & Chr(wParam)
                        End If
                    End If
                    Call ImmReleaseContext(hwnd, i)

                Case WM_KEYDOWN
                    ' Keys.Back is 8 and Keys.Delete is 46. When either key leaves the source
                    ' empty, the destination is cleared so both stay in step.
                    If wParam = Keys.Delete Or wParam = Keys.Back Then
                        If m_txtSrc.Text = "" Then m_txtDest.Text = ""
                    End If
            End Select
            ' Cleared only here, after the Select, so any message that arrives while a case is
            ' still running is treated as nested.
            Busy = False
        End If

        ' Runs for every message, nested or not, so the control keeps its normal behaviour. The
        ' return value of the saved procedure becomes this procedure's result.
        pWindowProc = CallWindowProc(m_lpOrg, hwnd, uMsg, wParam, lParam)

    End Function

    '強制的に半角全角判断
    Public Function chrIsNarrow(ByRef Target As String) As Boolean
        Dim len1 As Integer
        Dim i As Integer
        Dim chkCode As Integer

        ' Starts as True, so an empty string counts as narrow.
        chrIsNarrow = True
        len1 = Len(Target)
        For i = 1 To len1
            ' Asc gives the character's code under the current ANSI code page. Any code outside 0
            ' to 255 marks the text as not narrow and stops the scan. "ab" returns True.
            chkCode = Asc(Mid$(Target, i, 1))
            If chkCode < 0 Or chkCode > 255 Then
                chrIsNarrow = False
                Exit For
            End If
        Next

    End Function

    '半角全角変換モード
    Public Property StrConvMode() As Integer
        Get
            ' Read by pWindowProc when it chooses the StrConv mode. 0 means narrow.
            Return m_StrConvMode
        End Get
        Set(ByVal Value As Integer)
            m_StrConvMode = Value
        End Set
    End Property

    Public Sub funcCreatePassCode(ByVal key As String)
        Dim sTemp As String
        Dim KeyTable(19) As String
        Dim sbuf As String
        Dim Code As Int16
        Dim i As Int16

        ' With GSerialGet False, Mid from position 2 drops the first character, so "X1234" becomes
        ' "1234".
        If Not GSerialGet Then
            key = Mid(key, 2, Len(key))
        End If

        ' KeyTable has 20 slots (0 to 19), so the key may have at most 20 characters. A longer key
        ' fails on index 20.
        For i = 1 To Len(key)
            KeyTable(i - 1) = Mid(key, i, 1)
        Next i
        ' Blanks become "0", and every other digit d becomes the absolute value of d minus 10: 1
        ' becomes 9, 9 becomes 1, and 5 stays 5. A non-digit has a Val of 0 and turns into "10".
        For i = 0 To Len(key) - 1
            If Trim(KeyTable(i)) = "" Then
                KeyTable(i) = "0"
            End If
            If Not KeyTable(i) = "0" Then
                KeyTable(i) = Math.Abs(Val(KeyTable(i)) - 10)
            End If
        Next i
        ' Concatenates the slots in a fixed order that covers all 20 indexes. Slots beyond the
        ' key's length are still Nothing and add nothing. For the key "1234", the 9, 8, 7 and 6 in
        ' slots 0 to 3 are picked in the order 2, 1, 0, 3, giving "7896".
        sbuf = Trim(KeyTable(4) & KeyTable(10) & KeyTable(17) & KeyTable(2) & KeyTable(9) & _
                    KeyTable(18) & KeyTable(1) & KeyTable(14) & KeyTable(6) & KeyTable(13) & _
                    KeyTable(0) & KeyTable(15) & KeyTable(8) & KeyTable(12) & KeyTable(19) & _
                    KeyTable(5) & KeyTable(16) & KeyTable(11) & KeyTable(3) & KeyTable(7))
        ' An empty result is replaced with the Val of the same text, which is 0, so sbuf becomes
        ' "0".
        If Len(sbuf) = 0 Then
            sbuf = Val(Trim(KeyTable(4) & KeyTable(10) & KeyTable(17) & KeyTable(2) & KeyTable(9) & _
                KeyTable(18) & KeyTable(1) & KeyTable(14) & KeyTable(6) & KeyTable(13) & _
                KeyTable(0) & KeyTable(15) & KeyTable(8) & KeyTable(12) & KeyTable(19) & _
                KeyTable(5) & KeyTable(16) & KeyTable(11) & KeyTable(3) & KeyTable(7)))
        End If
        ' Refills the first Len(key) slots from the scrambled string, one character each.
        For i = 1 To Len(key)
            KeyTable(i - 1) = Mid(sbuf, i, 1)
        Next i

        ' Starts from the first scrambled digit. After that, odd positions add and even positions
        ' multiply. For "7896": 7, plus 8 is 15, times 9 is 135, plus 6 is 141.
        Code = KeyTable(0)
        For i = 1 To Len(key) - 1
            If i Mod 2 = 0 Then
                ' Code is an Int16, so a long key of large digits can pass 32767 and raise an
                ' overflow exception. For example, nine 9s reach 13941 before the next times 9.
                Code = Code * CShort(KeyTable(i))
            Else
                Code = Code + CShort(KeyTable(i))
            End If
        Next i
        ' Abs followed by Mod 28 keeps the index between 0 and 27. In the example, 141 Mod 28 is
        ' 1, so SubTables(1) is used.
        Code = Math.Abs(Code) Mod SUBKEY_TABLE_SIZE
        For i = 1 To Len(key)
            ' Each original key character, which must be a digit for CShort, selects one entry of
            ' the chosen table. This produces one output character per key character.
            sTemp = sTemp & SubTables(Code)(CShort(Mid(key, i, 1)))
        Next i
        GPassCode = sTemp

    End Sub
    Public Function funcChangeValue(ByVal src As String) As String
        Dim cTemp As String
        Dim A As Int16
        Dim B As Int16

        ' Both ends pass through Int16, so src must begin and end with a digit. "123" becomes
        ' "31", and the middle characters are dropped.
        A = Left(src, 1)
        B = Right(src, 1)
        cTemp = B & A
        funcChangeValue = cTemp
    End Function
    ''' <summary>
    ''' Expands each hex digit into four binary characters. Passing any non-Nothing sw inverts every
    ''' bit. Lowercase is accepted through UCase, and characters outside 0-9 and A-F are skipped.
    ''' For example, "A3" gives "10100011", or "01011100" with sw.
    ''' </summary>
    Public Function funcHexToBin(ByVal src As String, Optional ByRef sw As Object = Nothing) As String
        Dim cTemp As String
        Dim i As Int16
        For i = 1 To Len(src)
            Select Case UCase(Mid(src, i, 1))
                Case "0"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0000"
                    Else
                        cTemp = cTemp & "1111"
                    End If
                Case "1"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0001"
                    Else
                        cTemp = cTemp & "1110"
                    End If
                Case "2"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0010"
                    Else
                        cTemp = cTemp & "1101"
                    End If
                Case "3"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0011"
                    Else
                        cTemp = cTemp & "1100"
                    End If
                Case "4"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0100"
                    Else
                        cTemp = cTemp & "1011"
                    End If
                Case "5"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0101"
                    Else
                        cTemp = cTemp & "1010"
                    End If
                Case "6"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0110"
                    Else
                        cTemp = cTemp & "1001"
                    End If
                Case "7"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "0111"
                    Else
                        cTemp = cTemp & "1000"
                    End If
                Case "8"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1000"
                    Else
                        cTemp = cTemp & "0111"
                    End If
                Case "9"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1001"
                    Else
                        cTemp = cTemp & "0110"
                    End If
                Case "A"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1010"
                    Else
                        cTemp = cTemp & "0101"
                    End If
                Case "B"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1011"
                    Else
                        cTemp = cTemp & "0100"
                    End If
                Case "C"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1100"
                    Else
                        cTemp = cTemp & "0011"
                    End If
                Case "D"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1101"
                    Else
                        cTemp = cTemp & "0010"
                    End If
                Case "E"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1110"
                    Else
                        cTemp = cTemp & "0001"
                    End If
                Case "F"
                    If IsNothing(sw) Then
                        cTemp = cTemp & "1111"
                    Else
                        cTemp = cTemp & "0000"
                    End If
            End Select
        Next i
        funcHexToBin = cTemp
    End Function
    Public Function funcBinToHex(ByVal src As Object) As String
        Dim cTemp As String
        Dim i As Int16
        Dim cbuf As String
        ' The loop bound is CInt(Len / 4), so for 8 bits it runs three times. The third slice is
        ' empty and matches no case, and a trailing group shorter than four characters is also
        ' dropped. "01011100" gives "5C".
        For i = 0 To CInt(Len(src) / 4)
            cbuf = Mid(src, 4 * i + 1, 4)
            Select Case cbuf
                Case "0000"
                    cTemp = cTemp & "0"
                Case "0001"
                    cTemp = cTemp & "1"
                Case "0010"
                    cTemp = cTemp & "2"
                Case "0011"
                    cTemp = cTemp & "3"
                Case "0100"
                    cTemp = cTemp & "4"
                Case "0101"
                    cTemp = cTemp & "5"
                Case "0110"
                    cTemp = cTemp & "6"
                Case "0111"
                    cTemp = cTemp & "7"
                Case "1000"
                    cTemp = cTemp & "8"
                Case "1001"
                    cTemp = cTemp & "9"
                Case "1010"
                    cTemp = cTemp & "A"
                Case "1011"
                    cTemp = cTemp & "B"
                Case "1100"
                    cTemp = cTemp & "C"
                Case "1101"
                    cTemp = cTemp & "D"
                Case "1110"
                    cTemp = cTemp & "E"
                Case "1111"
                    cTemp = cTemp & "F"
            End Select
        Next i
        funcBinToHex = cTemp
    End Function
    Public Function funcExchangeStr(ByVal src As Object) As String
        Dim cTemp As String
        Dim i As Int16
        ' Prepends each character in turn, which reverses the text: "abc" becomes "cba".
        For i = 1 To Len(src)
            cTemp = Mid(src, i, 1) & cTemp
        Next i
        funcExchangeStr = cTemp
    End Function
    Public Sub funcTableSet()
        Tables = New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        ' UBound gives the last index, so this is 9.
        TableCount = UBound(Tables)

    End Sub
    Public Sub funcSubTableSet()
        ' Each row is indexed by a single digit, 0 to 9, in funcCreatePassCode. The row number is
        ' the Mod 28 result.
        SubTables(0) = New Object() {"4", "1", "8", "0", "5", "2", "6", "9", "3", "7"}
        SubTables(1) = New Object() {"6", "5", "0", "7", "1", "8", "9", "4", "2", "3"}
        SubTables(2) = New Object() {"9", "4", "7", "8", "5", "3", "0", "2", "6", "1"}
        SubTables(3) = New Object() {"0", "8", "5", "4", "6", "1", "3", "7", "2", "9"}
        SubTables(4) = New Object() {"1", "4", "8", "5", "0", "2", "9", "6", "7", "3"}
        SubTables(5) = New Object() {"7", "1", "4", "5", "0", "6", "2", "3", "9", "8"}
        SubTables(6) = New Object() {"8", "0", "1", "2", "5", "4", "7", "9", "3", "6"}
        SubTables(7) = New Object() {"5", "3", "2", "1", "4", "7", "6", "8", "9", "0"}
        SubTables(8) = New Object() {"2", "7", "1", "8", "6", "9", "4", "3", "0", "5"}
        SubTables(9) = New Object() {"3", "9", "6", "1", "8", "0", "5", "2", "4", "7"}
        SubTables(10) = New Object() {"4", "0", "6", "8", "5", "3", "1", "9", "7", "2"}
        SubTables(11) = New Object() {"1", "4", "8", "5", "0", "2", "3", "6", "7", "9"}
        SubTables(12) = New Object() {"5", "2", "7", "1", "4", "9", "6", "3", "8", "0"}
        SubTables(13) = New Object() {"8", "4", "0", "5", "1", "7", "2", "6", "9", "3"}
        SubTables(14) = New Object() {"0", "1", "4", "8", "2", "5", "6", "9", "3", "7"}
        SubTables(15) = New Object() {"6", "5", "1", "2", "8", "0", "9", "3", "7", "4"}
        SubTables(16) = New Object() {"4", "8", "5", "6", "9", "3", "7", "0", "2", "1"}
        SubTables(17) = New Object() {"7", "4", "9", "0", "8", "5", "2", "1", "6", "3"}
        SubTables(18) = New Object() {"4", "1", "0", "8", "5", "2", "6", "9", "3", "7"}
        SubTables(19) = New Object() {"0", "9", "6", "4", "2", "1", "8", "3", "7", "5"}
        SubTables(20) = New Object() {"3", "0", "4", "5", "1", "9", "7", "8", "2", "6"}
        SubTables(21) = New Object() {"5", "4", "2", "6", "5", "9", "3", "7", "1", "0"}
        SubTables(22) = New Object() {"8", "7", "4", "1", "0", "5", "6", "9", "3", "2"}
        SubTables(23) = New Object() {"1", "2", "8", "0", "4", "6", "5", "3", "9", "7"}
        SubTables(24) = New Object() {"4", "6", "1", "0", "9", "5", "3", "2", "8", "7"}
        SubTables(25) = New Object() {"6", "4", "7", "1", "5", "0", "2", "9", "3", "8"}
        SubTables(26) = New Object() {"7", "5", "4", "8", "0", "1", "9", "2", "6", "3"}
        SubTables(27) = New Object() {"1", "8", "0", "4", "3", "5", "7", "6", "2", "9"}
    End Sub

    Public Function funcReadRegistry() As Boolean
        Dim sKey As String
        Dim sPass As String
        Dim cKey As String
        Dim sAns As String
        Dim sBin As String
        Dim sbuf As String
        Dim i As Int16

        ' The default 0 is returned when the value is absent. A first value of "Global" skips the
        ' check entirely and leaves the result False.
        sAns = GetSetting("GIS", "AcademicManager", "Strings", 0)

        If sAns = "Global" Then
        Else

            sAns = GetSetting("GIS", "Label Canvas", "Strings", 0)

            ' A missing second value reads back as "0" and returns True, the same result as a
            ' mismatch.
            If sAns = "0" Then
                funcReadRegistry = True
            Else
                ' The volume serial number, converted to hex text, is what the stored value has to
                ' reproduce. For example, serial 305419896 gives "12345678".
                sKey = Hex(CInt(funcGetHDSerialNo))
                If sKey = "" Then
                    sPass = "20010627"
                Else
                    sPass = sKey
                End If
                For i = 1 To Len(sAns)
                    ' Rebuilds characters from the stored last digits: 8 and 9 become codes 48 and
                    ' 49, and 0 to 7 become codes 50 to 57. Only characters with codes 48 to 57
                    ' survive a write and read round trip.
                    If Val(Mid(sAns, i, 1)) > &H7 Then
                        cKey = cKey & Chr(CInt("4" & Mid(sAns, i, 1)))
                    Else
                        cKey = cKey & Chr(CInt("5" & Mid(sAns, i, 1)))
                    End If
                Next i

                ' Turns pairs of hex digits into characters, and the next two calls replace each
                ' remaining hex digit d with F minus d, undoing the complement applied in
                ' funcWriteRegistry.
                cKey = funcCharToStr(cKey)
                sBin = funcHexToBin(cKey, True)
                sbuf = funcBinToHex(sBin)
                ' The function returns True when the decoded value differs from the serial-derived
                ' text. When they match, the result stays False.
                If Not sbuf = sPass Then
                    funcReadRegistry = True
                End If
            End If
        End If
    End Function
    Public Function funcWriteRegistry()
        Dim i As Int16
        Dim sAns As String
        Dim sKey As String
        Dim sPass As String
        Dim sBuf As String

        ' Uses the same serial-derived text that funcReadRegistry compares against, so both sides
        ' have to agree.
        sKey = Hex(CInt(funcGetHDSerialNo))
        If sKey = "" Then
            sPass = "20010627"
        Else
            sPass = sKey
        End If
        'CALC12桁暗号化
        sBuf = funcHexToBin(sPass, True)
        ' The inverted binary converted back to hex is the per-digit complement F minus d.
        ' "12345678" becomes "EDCBA987".
        sBuf = funcBinToHex(sBuf)

        sKey = gfStrToChar(sBuf)
        For i = 1 To Len(sKey)
            ' Keeps only the last decimal digit of each character code. For example, "A" (code 65)
            ' contributes "5".
            sAns = sAns & Right(Asc(Mid(sKey, i, 1)), 1)
        Next i
        SaveSetting("GIS", "Label Canvas", "Strings", sAns)

    End Function
    Public Function funcCharToStr(ByRef st As String) As String
        Dim cTemp As String
        Dim i As Int16

        ' st is ByRef, so the caller's own string is trimmed as well.
        st = Trim(st)
        If st = "" Then
            cTemp = "00"
        End If
        ' Each two-character slice is read as a hex byte: "4142" becomes "AB". Chr accepts the
        ' "&H" prefix through string-to-integer conversion.
        For i = 0 To Len(st) / 2 - 1
            cTemp = cTemp & Chr("&H" & Mid(st, 1 + i * 2, 2))
        Next i
        funcCharToStr = cTemp
    End Function

    Public Function funcGetHDSerialNo() As String
        Dim lpVolumeNameBuffer As New VB6.FixedLengthString(260)
        Dim lpFileSystemNameBuffer As New VB6.FixedLengthString(32)
        Dim lpRootPathName As String
        Dim uVolumeSerialNo, uMaxCmpLen, uSysFlags, iResult As Integer

        ' Uses the drive holding Windows: a WINDIR of C:\Windows gives the root "C:\".
        lpRootPathName = Left(Environ("WINDIR"), 2) & "\"
        iResult = GetVolumeInformation(lpRootPathName, lpVolumeNameBuffer.Value, Len(lpVolumeNameBuffer.Value), uVolumeSerialNo, uMaxCmpLen, uSysFlags, lpFileSystemNameBuffer.Value, Len(lpFileSystemNameBuffer.Value))
        ' A nonzero serial is returned as decimal text. A zero serial returns an empty string.
        If uVolumeSerialNo Then
            funcGetHDSerialNo = Val(CStr(uVolumeSerialNo))
        Else
            funcGetHDSerialNo = ""
        End If


    End Function
    Public Function SubClassProc(ByVal hWndx As Integer, ByVal uMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    '****************************************************************
    'ＣＡＬＬ関数デコレーション
    '****************************************************************
    Public Function SubClassProcA(ByVal hWndx As IntPtr, ByVal wMsg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        'Declare variables so that these variables are
        'only declared once per application. Since these variables
        'retain their values between calls
        Dim iDelta As Integer
        ' Static and shared by every window routed here. Setting the scroll value can trigger
        ' messages back into this procedure, and those nested calls skip the wheel handling.
        Static Busy As Boolean
        'Main of the Function '
        If Busy = False Then
            Busy = True
            ' Only WM_MOUSEWHEEL is handled here. Every message, this one included, still goes on
            ' to the procedure stored in GWL_USERDATA.
            Select Case wMsg
                Case WM_MOUSEWHEEL 'if the wheel was forwarded to an object theat can handle it Then...
                    ' One fixed form title uses the step in gvScrollMove. Any other form scrolls
                    ' one unit per notch.
                    If Trim(Form.ActiveForm.Text) = "売上ＰＯＩＮＴ入力" Then
                        iDelta = gvScrollMove
                    Else
                        ' Dividing by 65536 extracts the high-word delta, and dividing its
                        ' absolute value by 120 counts notches. A delta of 120 or minus 120 gives
                        ' 1, and 240 gives 2.
                        iDelta = Math.Abs(CShort(wParam.ToInt32 / 65536)) / 120
                    End If
                    ' A negative wParam means the wheel turned toward the user, which moves the
                    ' value up. If the step would reach Max, the value is set to Max instead, so 5
                    ' plus 1 with a Max of 100 gives 6.
                    If wParam.ToInt32 < 0 Then
                        If CObj(Form.ActiveForm.Controls("VScroll")).Value + iDelta < CObj(Form.ActiveForm.Controls("VScroll")).Max Then
                            CObj(Form.ActiveForm.Controls("VScroll")).Value = CObj(Form.ActiveForm.Controls("VScroll")).Value + iDelta
                        Else
                            CObj(Form.ActiveForm.Controls("VScroll")).Value = CObj(Form.ActiveForm.Controls("VScroll")).Max
                        End If
                    Else
                        ' Turning the wheel away lowers the value, but never below 0. A result
                        ' that would not stay above 0 is set to exactly 0.
                        If CObj(Form.ActiveForm.Controls("VScroll")).Value - iDelta > 0 Then
                            CObj(Form.ActiveForm.Controls("VScroll")).Value = CObj(Form.ActiveForm.Controls("VScroll")).Value - iDelta
                        Else
                            CObj(Form.ActiveForm.Controls("VScroll")).Value = 0
                        End If
                    End If
            End Select
            ' Cleared only after the Select, so messages that arrive while the scroll bar is being
            ' updated are not handled a second time.
            Busy = False
        End If
        '***************************************
        'IMPORTANT THIS LINE OF CODE IS WHAT
        'CALLS THE ORIGINAL WINDOWS FUNCTION
        'FOR THE FORM SO THAT NORMAL MESSAGE
        'PROCESSING CAN CONTINUE. IF DOESN'T
        'CALL CALLWINDOWPROC THEN THE FORM IS SET TO FROZEN
        '***************************************
        SubClassProcA = CallWindowProc(GetWindowLong(hWndx, GWL_USERDATA), hWndx, wMsg, CInt(wParam), CInt(lParam))
    End Function
    Public Sub gsSetHourGlassCursor()
        ' gvWindowsPath is expected without a trailing backslash, because "\CURSORS" is appended
        ' directly.
        GNewCursor = LoadCursorFromFile(gvWindowsPath & "\CURSORS\HOURGLAS.ANI")
        Dim cur As Int32 = SetCursor(GNewCursor)
        ' Falls back to the framework wait cursor if SetCursor returned 0 or the load produced a
        ' handle whose Val is 0. Or evaluates both sides.
        If cur = 0 Or Val(GNewCursor) = 0 Then                                'もしカーソルが０なら
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End If
    End Sub
    ''' <summary>
    ''' Uses fm's window as the owner of any message box the shell shows. The shell's result code is
    ''' discarded, so a failed open is not reported.
    ''' </summary>
    Public Sub gsOpenGISHPonIE(ByVal fm As Form, ByVal st As String)

        ' "open" passes st to its default handler.
        ShellExecute(fm.Handle.ToInt32, "open", st, vbNullString, vbNullString, SW_SHOWNORMAL)
    End Sub

    Public Function gsMakeDirectory(ByVal st As String) As Int32
        Dim cDir As Int32


        ' The trailing backslash makes the last name count as a folder, so "C:\a\b" creates both a
        ' and b. A nonzero result means success.
        cDir = MakeSureDirectoryPathExists(st & "\")

        gsMakeDirectory = cDir

    End Function
    Public Function gsLoadStrechPicture(ByVal hdc As Int32, ByVal x As Int32, ByVal Y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hSrcDC As Int32, ByVal xSrc As Int32, ByVal ySrc As Int32, ByVal nSrcWidth As Int32, ByVal nSrcHeight As Int32, ByVal dwRop As Int32) As Int32
        Dim lRtn As Int32

        ' Hands every argument straight through. The result is nonzero when the copy succeeded.
        lRtn = CInt(StretchBlt(hdc, x, Y, nWidth, nHeight, hSrcDC, xSrc, ySrc, nSrcWidth, nSrcHeight, dwRop))

        gsLoadStrechPicture = lRtn

    End Function
    Public Sub gsRefPictureSize(ByVal s As String, ByRef x As Int32, ByRef Y As Int32)
        Dim sBmpHead As BITMAPINFOHEADER
        Dim swfile As Int16

        ' FreeFile provides an unused file number, and the Finally block closes that number even
        ' when the read fails.
        swfile = FileSystem.FreeFile
        FileSystem.FileOpen(swfile, s, OpenMode.Binary, OpenAccess.Read)
        Try
            ' FileGet positions are 1-based, so this reads from byte 15, just past the 14-byte file header.
            FileGet(swfile, sBmpHead, 15)
        Finally
            FileClose(swfile)
        End Try

        ' Width and height come straight from the header. A negative height marks a bitmap stored
        ' top-down, and the sign is passed on unchanged.
        x = sBmpHead.biWidth
        Y = sBmpHead.biHeight

    End Sub

    ''' <summary>
    ''' インストール済みプリンタの情報。ポートは無いのでプリンタ名を入れ、使えないプリンタは Status に
    ''' PRINTER_STATUS_NOT_AVAILABLE (&H1000) を立てる。
    ''' </summary>
    Public Function GetPrinterInfo(ByVal name As String) As PRINTER_INFO_2
        ' PrinterSettings checks the name against the installed printers, and IsValid is False
        ' when the name matches none of them.
        Dim ps As New System.Drawing.Printing.PrinterSettings With {.PrinterName = name}
        GetPrinterInfo.pPrinterName = name
        GetPrinterInfo.pPortName = name
        ' The driver name is set to an empty string. All other PRINTER_INFO_2 members keep their
        ' defaults, so Status stays 0 for a usable printer.
        GetPrinterInfo.pDriverName = ""
        If Not ps.IsValid Then GetPrinterInfo.Status = &H1000
    End Function
End Module
