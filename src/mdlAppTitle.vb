''' <summary>
''' Holds program-wide constants: the title and short version tag, backup directory names, the INI
''' file name, a password string, demo-mode settings and a version stamp, with no logic of its own.
''' </summary>
Module mdlAppTitle

'タイトル
    Public Const gcApriTitle As String = "Label Canvas"
    Public Const gcVerName As String = "LB"

    'バックDir
    Public Const gcBackDirS As String = "AM支払.BAK"
    Public Const gcBackDirG As String = "AM月間.BAK"
    Public Const gcBackDirK As String = "AM期末.BAK"
    ''' <summary>
    ''' These second names hold the same strings as the first three, so either set points to the
    ''' same directories.
    ''' </summary>
    Public Const gcBackDirS2 As String = "AM支払.BAK"
    Public Const gcBackDirG2 As String = "AM月間.BAK"
    Public Const gcBackDirK2 As String = "AM期末.BAK"
    Public Const gcBackDir2 As String = "AM_BAK"

'INIファイル名
    Public Const gcIniFile As String = "LB.INI"

'パスワード
    Public Const gcPwdName As String = "YOUR_PASSWORD"

'体験版
    Public Const gcDemoSoft As Boolean = False
    Public Const gc体験版_受付 As Short = 30

'version
    Public Const gcVersion As String = "20010627"

End Module
