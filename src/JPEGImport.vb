' A file picker form that lets the user choose an image file by browsing drive, directory and file
' lists, with the file list filtered by the selected file kind. On load it clears gvReturnVal,
' restores the last-used directory from the ini store when that directory still exists, and routes
' both command buttons through the key handler. The execute key builds the full path, saves its
' directory under this form's name for the next load, puts the path in gvReturnVal and closes. The
' cancel key closes and leaves gvReturnVal empty.
Option Strict Off
Option Explicit On

Public Class JPEGImport

    '/*##########################################################################################*/
    '/* JPEGImport                                                                               */
    '/*------------------------------------------------------------------------------------------*/
    '/* 機能説明                                                                                 */
    '/*     JPEGｲﾒｰｼﾞ ｦ ｾﾝﾀｸ ｽﾙ                                                                  */
    '/*##########################################################################################*/

    Const mc実行 As Short = 0
    ''' <summary>
    ''' Indexes into FunctionKey: button 0 executes and button 1 cancels.
    ''' </summary>
    Const mc中止 As Short = 1

    ''' <summary>
    ''' Filled by Readシステム情報 from the DefaultDataPath column of the row the システム recordset opens on.
    ''' </summary>
    Dim mvDefaultDataPath As String '初期ディレクトリー
    ' v17.01変更 ---------------------------------------------- START
    Private FunctionKey() As System.Windows.Forms.Button
    ' v17.01変更 ---------------------------------------------- END
    Private mvPath As String

    '/*==========================================================================================*/
    Private Sub Readシステム情報()
        ' The whole table is opened and only the current row's DefaultDataPath is read.
        Dim R As ADODB.Recordset
        R = New ADODB.Recordset
        With R
            .Open("システム", gvConnectY, ADODB.CursorTypeEnum.adOpenDynamic)
            mvDefaultDataPath = .Fields.Item("DefaultDataPath").Value
            .Close()
        End With
        R = Nothing
    End Sub

    '/*==========================================================================================*/
    Private Sub InitFileKind()
        With Me.FileKind
            .Items.Insert(0, "jpegﾌｧｲﾙ (*.jpeg;*.jpg;*.bmp)")
            .Items.Insert(1, "すべてのﾌｧｲﾙ (*.*)")
            ' Selecting item 0 raises SelectedIndexChanged, so ChangeFileKind applies the jpeg
            ' pattern straight away.
            .SelectedIndex = 0
        End With
    End Sub

    '/*==========================================================================================*/
    Private Sub ChangeFileKind()
        Dim FilePatternStart As Short
        Dim FilePatternEnd As Short
        Dim Pattern As String

        ' The pattern is the text between the first "(" and the first ")". For example, "jpegﾌｧｲﾙ
        ' (*.jpeg;*.jpg;*.bmp)" yields "*.jpeg;*.jpg;*.bmp", so every item text must contain both
        ' brackets.
        FilePatternStart = InStr(Me.FileKind.Text, "(")
        FilePatternEnd = InStr(Me.FileKind.Text, ")")
        Pattern = Mid(Me.FileKind.Text, FilePatternStart + 1, FilePatternEnd - FilePatternStart - 1)
        Me.FileList.Pattern = Pattern
    End Sub

    '/*==========================================================================================*/
    Private Function pfPathName() As String
        Dim vlPath As String
        Dim vlTemp As String

        ' A backslash is added only when it is missing, so a root such as "C:\" is not doubled.
        ' With no file selected, the result is just the directory ending in "\".
        If Microsoft.VisualBasic.Right(Me.DirList.Path, 1) = "\" Then
            vlTemp = (Me.DirList.Path)
        Else
            vlTemp = (Me.DirList.Path & "\")
        End If
        vlPath = vlTemp & Me.FileList.SelectedItem

        pfPathName = vlPath
    End Function

    '/*==========================================================================================*/
    Private Sub SetIniString()
        ' Any error while applying the saved path shows the error text and ends the whole
        ' application.
        On Error GoTo SetIniString_Exit

        Dim Path As String

        '存在チェック
        If (System.IO.Directory.Exists(mvPath) = True) Then
            Path = mvPath
            Me.DriveList.Drive = mvPath
            Me.DirList.Path = Path
        End If

        Exit Sub

SetIniString_Exit:

        MsgBox("エラーが発生しました！！（エラー内容：" & ErrorToString(Err.Number()) & "）" &
                vbCrLf & vbCrLf &
                "『Label Canvas』 を終了します...",
                MsgBoxStyle.Critical, "Label Canvas")
        End

    End Sub

    '/*==========================================================================================*/
    Private Sub JPEGImport_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        ' Modifier flags sit from bit 16 upward in KeyData, so this division gives Shift=1, Ctrl=2
        ' and Alt=4, combined.
        Dim Shift As Short = e.KeyData \ &H10000
        Dim BiginState As Boolean

        BiginState = gvBiginActive

        Dim vlPathName As String
        Dim vlFileName As String
        Dim vlPath As String
        Select Case KeyCode
            Case gvFuncKeyCode(0)
                ' The key is ignored whenever the matching button is disabled, so keyboard and
                ' button obey the same state.
                If Me.FunctionKey(mc実行).Enabled = False Then
                    GoTo JPEGImport_KeyDown_Exit
                End If

                vlPathName = pfPathName()
                vlFileName = System.IO.Path.GetFileName(vlPathName)
                ' The directory is the leading part left after removing the file name. For
                ' example, "C:\img\a.jpg" gives "a.jpg" and "C:\img\".
                vlPath = gfLeft(vlPathName, vlPathName.Length - vlFileName.Length)
                ' With no file selected, the path ends in "\", the file name is empty and the form
                ' stays open.
                If vlFileName = "" Then
                    Call MsgBox("ファイルを指定して下さい。", MsgBoxStyle.Critical, "Label Canvas")
                    GoTo JPEGImport_KeyDown_Exit
                End If
                ' This is the same section and key that Load reads back with gfGetIniString.
                Call gsPutIniString(Me.Name, "path", vlPath)
                gvReturnVal = vlPathName
                Me.Close()

            Case gvFuncKeyCode(11)
                If Me.FunctionKey(mc中止).Enabled = False Then
                    GoTo JPEGImport_KeyDown_Exit
                End If
                Me.Close()

        End Select

JPEGImport_KeyDown_Exit:

    End Sub

    '/*==========================================================================================*/
    Private Sub JPEGImport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lwIndex As Integer
        Dim pHwnd As IntPtr

        ' The upper bound of 1 gives two slots, one per button.
        ReDim FunctionKey(1)

        '/* ファンクションキーオブジェクトの設定                                                 */

        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1

        '/*  ↓のキーイベントをFunctionKey_Clickに集約                  2002.05.09              */
        For lwIndex = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(lwIndex).Click, AddressOf FunctionKey_Click
        Next lwIndex

        '/* 閉じるボタン無効                                                                    */
        pHwnd = GetSystemMenu(Me.Handle, New IntPtr(0))
        Call RemoveMenu(pHwnd, SC_CLOSE, 0)

        '************************GLOVAL.vbの変数再定義及び初期化(2008/02/13)*****************************
        mvPath = gvReturnVal
        ' Clearing the value here means a cancel returns an empty string to the caller.
        gvReturnVal = ""
        '***********************************************************************************************

        gsFormPosition(Me, True)
        Readシステム情報()

        ' The ini value replaces whatever was taken from gvReturnVal above.
        mvPath = gfGetIniString(Me.Name, "path")
        Call SetIniString()
        ' The filter is set after the directory, so it applies to the file list already showing
        ' the restored directory.
        InitFileKind()
    End Sub

    '/*==========================================================================================*/
    Private Sub FunctionKey_Click(sender As Object, e As System.EventArgs)
        '/* 機能説明                                                                             */
        '/*  クリックされたｺﾏﾝﾄﾞﾎﾞﾀﾝに応じて処理を分岐します。                                  */

        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case 0
                Call JPEGImport_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(0) Or 0))
            Case 1
                Call JPEGImport_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select

    End Sub

    '/*==========================================================================================*/
    Private Sub FileKind_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles FileKind.SelectedIndexChanged
        Call ChangeFileKind()
    End Sub

    '/*==========================================================================================*/
    Private Sub DirList_Change(sender As Object, e As System.EventArgs) Handles DirList.Change
        Call gsSetHourGlassCursor()
        ' The file list follows every directory change.
        Me.FileList.Path = Me.DirList.Path
        Cursor.Current = Cursors.Default
    End Sub

    '/*==========================================================================================*/
    Private Sub DriveList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles DriveList.SelectedIndexChanged
        On Error GoTo Line_Err
        Call gsSetHourGlassCursor()

        ' Setting the drive moves the directory list onto that drive, which also updates the file
        ' list through DirList_Change.
        Me.DirList.Path = Me.DriveList.Drive

        GoTo Line_End

Line_Err:

        ' For error 68 the user is told the device is not ready, and the drive list is reset to
        ' gvDataPath.
        If Err.Number() = 68 Then
            Call MsgBox("ﾃﾞﾊﾞｲｽが準備されていません！！", MsgBoxStyle.Critical, "Label Canvas")
            Me.DriveList.Drive = gvDataPath
        Else
            ' Any other error shows its text and number, then ends the application.
            Call MsgBox("DriveList：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
            End
        End If

Line_End:

        Cursor.Current = Cursors.Default
    End Sub

End Class
