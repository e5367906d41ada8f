''' <summary>
''' Gathers native declarations shared across the program: an internet connection probe, Winsock
''' startup and host lookup with their result structures, a raw memory copy, sound playback flags,
''' window region and window lookup calls, SMTP entry points from bsmtp, and Sleep. Nothing here
''' runs on its own; callers pass these structures and constants into the declared functions.
''' </summary>
Module mdlPublicAPICmm
    
    'プロトタイプ宣言

    'インターネット通信
    Declare Function InternetAttemptConnect Lib "wininet.dll" (ByVal dwReserved As Int32) As Int32

    '直接インターネット通信
    Public Declare Function WSAStartup Lib "wsock32.dll" (ByVal wVersionRequested As Int32, ByRef lpWSAData As WSAData) As Int32
    ''' <summary>
    ''' Returns the address of a HostEnt in memory owned by Winsock, or zero when the lookup fails;
    ''' WSAStartup must have succeeded first.
    ''' </summary>
    Public Declare Function gethostbyname Lib "wsock32.dll" _
       (ByVal strName As String) As Int32

    Public Declare Sub MoveMemory Lib "KERNEL32" Alias _
       "RtlMoveMemory" (ByRef Destination As String, _
       ByRef Source As String, ByVal Length As Int32)

    '効果音
    Public Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As Int32, ByVal dwFlags As Int32) As Int32
    ''' <summary>
    ''' Flags combine with Or: SND_ASYNC Or SND_FILENAME gives &amp;H20001, which plays a file and
    ''' returns at once; SND_SYNC is zero, so it adds nothing and the call waits until playback
    ''' ends.
    ''' </summary>
    Public Const SND_ASYNC As Short = &H1
    Public Const SND_SYNC As Short = &H0
    Public Const SND_FILENAME As Int32 = &H20000
    Public Const SND_PURGE As Short = &H40

    ' API宣言

    Public Declare Function CreateRoundRectRgn Lib "gdi32" (ByVal x1 As Int32, ByVal y1 As Int32, ByVal X2 As Int32, ByVal y2 As Int32, ByVal X3 As Int32, ByVal Y3 As Int32) As Int32
    Public Declare Function SelectClipRgn Lib "gdi32" (ByVal hdc As Int32, ByVal hRgn As Int32) As Int32
    Public Declare Function SetWindowRgn Lib "user32" (ByVal hwnd As Int32, ByVal hRgn As Int32, ByVal bRedraw As Boolean) As Int32

    ''' <summary>
    ''' lpBuffer must already hold nSize characters; the result is the length written, or the size
    ''' needed when the buffer is too short, or zero on failure.
    ''' </summary>
    Public Declare Function GetSystemDirectory Lib "KERNEL32" Alias "GetSystemDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Int32) As Int32
    ''' <summary>
    ''' Returns zero when no top-level window matches.
    ''' </summary>
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Int32
    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Int32) As Int32

    ' 構造体（受け皿になる）
    Public Structure RECT
        Dim Left As Int32
        Dim Top As Int32
        Dim Right As Int32
        Dim Bottom As Int32
    End Structure

    'メールポート変更
    Public Declare Function SendMail Lib "bsmtp" (ByRef szServer As String, ByRef szTo As String, ByRef szFrom As String, ByRef szSubject As String, ByRef szBody As String, ByRef szFile As String) As String
    Public Declare Function SendMailEx Lib "bsmtp" (ByRef szLogfile As String, ByRef szServer As String, ByRef szTo As String, ByRef szFrom As String, ByRef szSubject As String, ByRef szBody As String, ByRef szFile As String) As String
    Public Declare Function RcvMail Lib "bsmtp" (ByRef szServer As String, ByRef szUser As String, ByRef szPass As String, ByRef szCommand As String, ByRef szDir As String) As Object

    'Sleep宣言文
    Public Declare Sub Sleep Lib "KERNEL32" (ByVal dwMilliseconds As Int32)

    '体験版専用
    Public Structure HostEnt
        Dim h_name As Int32
        Dim h_aliases As Int32
        Dim h_adrtype As Short
        Dim h_length As Short
        Dim h_addr_list As Int32
    End Structure

    '体験版専用
    Public Const WSADESCRIPTION_LEN As Short = 256
    Public Const WSASYS_STATUS_LEN As Short = 128
    Public Structure WSAData
        Dim wVertion As Int32
        Dim wHighVersion As Int32
        ''' <summary>
        ''' SizeConst 257 and 129 equal the length constants plus one for the terminating null, and
        ''' must stay in step with them so the layout matches what WSAStartup fills.
        ''' </summary>
        <VBFixedString(WSADESCRIPTION_LEN + 1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=257)> _
                Dim szDescription As String
        <VBFixedString(WSASYS_STATUS_LEN + 1), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=129)> _
                Dim szSystemStatus As String
        Dim iMaxSockets As UShort
        Dim iMaxUdpDg As UShort
        Dim lpVendorInfo As Int32
    End Structure
    ''' <summary>
    ''' WSAStartup returns zero on success, matching this value.
    ''' </summary>
    Public Const ERROR_SUCCESS As Short = 0
    
End Module
