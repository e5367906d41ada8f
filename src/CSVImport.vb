' Runs a file chooser for importing an xlsx or csv file. On load it takes the previous path from
' gvReturnVal, clears it, and opens the drive, folder and file lists at that path, or at the
' system table's csvdir when no path was passed. The file-kind combo sets the file list's pattern,
' and a drive change moves the folder list, which moves the file list. The confirm key or button
' writes the chosen full path back into gvReturnVal before closing, while the cancel key closes
' leaving it empty.
Option Explicit On

Imports System.IO

Public Class CSVImport
    Private mvDefaultDataPath As String
    Private Const mc実行 As Short = 0
    Private Const mc中止 As Short = 1

    ''' <summary>
    ''' Holds the two on-screen function buttons by index, filled in Load; index 0 confirms and
    ''' index 1 cancels.
    ''' </summary>
    Private FunctionKey() As Button

    ''' <summary>
    ''' Starting path for the lists: the file passed in through gvReturnVal, or the csvdir folder
    ''' when that was empty.
    ''' </summary>
    Private mvPath As String

    Private Sub Readシステム情報()

        Dim 動作モード取得 As New ADODB.Recordset
        動作モード取得.Open("システム", gvConnectY, ADODB.CursorTypeEnum.adOpenDynamic)
        With 動作モード取得
            mvDefaultDataPath = .Fields("DefaultDataPath").Value
            ' Without a last file the lists start in the CSV folder.
            If mvPath = "" Then mvPath = .Fields("csvdir").Value
            .Close()
        End With
        動作モード取得 = Nothing
    End Sub

    Private Sub InitFileKind()
        With Me.FileKind
            .Items.Insert(0, "xlsxﾌｧｲﾙ (*.xlsx)")
            .Items.Insert(1, "csvﾌｧｲﾙ (*.csv)")
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub ChangeFileKind()

        Dim tmpLeftPoz As Short
        Dim tmpRightPoz As Short
        Dim tmpWordStr As String

        ' The pattern is the text inside the parentheses, so "csvﾌｧｲﾙ (*.csv)" gives "*.csv".
        tmpLeftPoz = CShort(InStr(FileKind.Text, "("))
        tmpRightPoz = CShort(InStr(FileKind.Text, ")"))

        tmpWordStr = Mid(FileKind.Text, tmpLeftPoz + 1, tmpRightPoz - tmpLeftPoz - 1)
        Me.FileList.Pattern = tmpWordStr

    End Sub

    Private Function pfPathName() As String

        Dim tmpPathName As String

        ' A drive root such as C:\ already ends in a backslash, so one is added only otherwise;
        ' C:\data plus a.csv gives C:\data\a.csv.
        If Microsoft.VisualBasic.Right(Me.DirList.Path, 1) = "\" Then
            tmpPathName = Me.DirList.Path
        Else
            tmpPathName = Me.DirList.Path & "\"
        End If
        tmpPathName = tmpPathName & Me.FileList.SelectedItem

        Return tmpPathName

    End Function

    Private Sub SetIniString()

        On Error GoTo SetIniStringError

        ' If neither the last file nor the CSV folder exists, the lists stay where they start. For
        ' the folder, ending in a backslash, the file name is "".
        If File.Exists(mvPath) OrElse Directory.Exists(mvPath) Then
            Dim tmpFileName As String
            Dim tmpFolderName As String

            tmpFileName = Path.GetFileName(mvPath)
            ' Cutting the file name's length off the end leaves the folder with its trailing
            ' backslash, so C:\data\a.csv gives C:\data\.
            tmpFolderName = gfLeft(mvPath, mvPath.Length - tmpFileName.Length)

            Me.DriveList.Drive = mvPath
            Me.DirList.Path = tmpFolderName
        End If
        Exit Sub

' Any failure while positioning the lists is fatal: the message is shown and End stops the whole
' application.
SetIniStringError:
        MsgBox("エラーが発生しました！！（エラー内容：" & ErrorToString() & "）" & vbCrLf & vbCrLf & "『" & My.Application.Info.Title & "』 を終了します...", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, My.Application.Info.Title)
        End

    End Sub
    Private Sub CSVImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Short = CShort(e.KeyCode)
        Dim Shift As Short = CShort(e.KeyData \ &H10000)

        Select Case KeyCode
            Case gvFuncKeyCode(0)
                ' A disabled button also blocks its key, so the shortcut cannot get past it.
                If Me.FunctionKey(0).Enabled = False Then
                    Exit Sub
                End If
                ' The confirmed full path is handed back to the caller through the shared
                ' gvReturnVal.
                gvReturnVal = pfPathName()
                Me.Close()
            Case gvFuncKeyCode(11)
                If Me.FunctionKey(1).Enabled = False Then
                    Exit Sub
                End If
                ' Cancel closes without setting gvReturnVal, which Load has already cleared.
                Me.Close()
        End Select


    End Sub

    Private Sub CSVImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intIndex As Integer
        Dim hMenu As IntPtr

        ReDim FunctionKey(1)
        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1

        For intIndex = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(intIndex).Click, AddressOf FunctionKey_Click
        Next

        hMenu = GetSystemMenu(Me.Handle, CType(0, IntPtr))
        ' The window's own Close command is removed, leaving the function keys and buttons to
        ' close the form.
        RemoveMenu(hMenu, CType(SC_CLOSE, IntPtr), CType(0, IntPtr))

        mvPath = CStr(gvReturnVal)

        ' Cleared right after reading, so a cancelled dialog returns an empty string.
        gvReturnVal = ""

        gsFormPosition(Me, True)
        ' Order matters: the system info must fill mvPath before SetIniString positions the lists,
        ' and InitFileKind's SelectedIndex = 0 fires ChangeFileKind to set the first pattern.
        Readシステム情報()
        SetIniString()
        InitFileKind()

    End Sub

    Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Button names such as _FunctionKey_1 carry their index from character 14, and each click
        ' is replayed as the matching key press.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case 0
                Call CSVImport_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(gvFuncKeyCode(0) Or 0, System.Windows.Forms.Keys)))
            Case 1
                Call CSVImport_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(gvFuncKeyCode(11) Or 0, System.Windows.Forms.Keys)))
        End Select
    End Sub

    Private Sub FileKind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FileKind.SelectedIndexChanged
        ChangeFileKind()
    End Sub

    Private Sub DirList_Change(sender As Object, e As EventArgs) Handles DirList.Change
        gsSetHourGlassCursor()
        ' Keeps the file list showing the folder chosen in the directory list.
        Me.FileList.Path = Me.DirList.Path
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DriveList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DriveList.SelectedIndexChanged

        On Error GoTo DriveList_Click_Err

        gsSetHourGlassCursor()
        Me.DirList.Path = Me.DriveList.Drive
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

DriveList_Click_Err:
        ' Error 68, device unavailable such as an empty drive, can be recovered by resetting the
        ' drive list to gvDataPath; any other error ends the application.
        If Err.Number = 68 Then
            MsgBox("ﾃﾞﾊﾞｲｽが準備されていません！！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Label Canvas")
            Me.DriveList.Drive = gvDataPath
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("DriveList：" & ErrorToString() & "(" & Err.Number & ")")
            End
        End If

    End Sub

End Class
