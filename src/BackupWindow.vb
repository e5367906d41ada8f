' Runs an unattended backup of the data files: the first activation arms a timer whose single tick
' runs the backup and then closes the window. The database is closed, and detached for type 1,
' while every file under the data path is copied into a new, uniquely named folder. The copy goes
' to the main backup location and, when enabled, to the secondary one; the database is then
' reattached and reopened. For each copy that succeeded, a work table of folder names is used to
' delete older backups beyond the configured count.
Imports ADODB
Imports ADOX


Friend Class BackupWindow

    '-----------------------------------------------------------------------------------------------
    'モジュール概要： データバックアップ
    '-----------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------
    '変数宣言
    '-----------------------------------------------------------------------------------------------
    Dim mvStartFlag As Boolean                          '起動時フラグ
    ''' <summary>
    ''' Index 0 is the main backup folder and index 1 the secondary one; DataBackUp fills both, and
    ''' DBFileCopy and DeleteFile pick one through their sw argument.
    ''' </summary>
    Dim mvDirName(1) As String                          'バックアップ格納先

    ''' <summary>
    ''' Activated fires each time the window regains focus; the flag limits arming the timer to the
    ''' first time, and the 500 ms delay comes before the blocking backup.
    ''' </summary>
    Private Sub BackupWindow_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        If mvStartFlag Then
            mvStartFlag = False
            Timer1.Interval = 500
            Timer1.Enabled = True
        End If

    End Sub

    Private Sub BackupWindow_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lvMenu As IntPtr
        lvMenu = GetSystemMenu(Me.Handle, 0)
        ' With the Close item removed, the window is closed by the timer tick once the backup
        ' ends.
        RemoveMenu(lvMenu, CType(SC_CLOSE, IntPtr), 0)

        gsFormPosition(Me, Nothing)

        mvStartFlag = True          '起動時フラグON

        Call W_ファイル名_MakeTable()

    End Sub

    ''' <summary>
    ''' Tries nm, then nm(2), nm(3) and so on until Dir finds no match, creates that folder and
    ''' returns its name through nm. If ...AUTO_BAK and ...AUTO_BAK(2) exist, ...AUTO_BAK(3) is
    ''' created.
    ''' </summary>
    Private Sub RefFileName(ByRef nm As String)
        Dim Rtn As String
        Dim lvName As String
        Dim i As Short

        lvName = nm

        i = 2
        While True
            Rtn = Dir(lvName, FileAttribute.Directory)
            If Rtn = "" Then Exit While
            lvName = nm & "(" & i & ")"
            Application.DoEvents()
            i = i + 1
        End While

        MkDir(lvName)
        nm = lvName

    End Sub

    ''' <summary>
    ''' Returns True only when every step succeeds; any error shows a warning and leaves the result
    ''' False, so DataBackUp skips pruning that location.
    ''' </summary>
    Private Function DBFileCopy(ByRef sw As Short) As Boolean
        On Error GoTo DBFileCopyErr

        Dim fso As Object
        Dim Rtn As String
        Dim lvDir As String

        fso = CreateObject("Scripting.FileSystemObject")

        lvDir = mvDirName(sw)

        Rtn = Dir(lvDir, FileAttribute.Directory)
        If Rtn = "" Then MkDir(lvDir)

        lvDir = lvDir & "\" & Trim(gvRefItmVal0) & "AUTO_BAK"
        Call RefFileName(lvDir)

        fso.CopyFile(gvDataPath & "*.*", lvDir & "\")

        ' Kill raises an error if a log file is missing, which sends control to the handler and
        ' makes the copy report failure.
        If gcDatabaseType = 1 Then
            'SQL Serverのログファイル削除
            Kill(lvDir & "\LBD_log.ldf")
            Kill(lvDir & "\LBM_log.ldf")
            Kill(lvDir & "\LBS_log.ldf")
            Kill(lvDir & "\LBH_log.ldf")
        End If

        fso = Nothing

        DBFileCopy = True

        Exit Function

DBFileCopyErr:
        MsgBox("保存先を確認してください！！", MsgBoxStyle.Exclamation, "Label Canvas")
        Exit Function

    End Function

    ''' <summary>
    ''' Copying happens between the close/detach calls and the attach/open calls; if gfDetachDB
    ''' returns False the sub exits before any copy.
    ''' </summary>
    Private Sub DataBackUp()
        Dim lvRtn As Boolean
        Dim lvRtn2 As Boolean
        Dim rs As New Recordset
        Dim lvSqlstr As String
        Dim infAutoBakDir2 As Short

        gsSetHourGlassCursor()

        lvSqlstr = "SELECT * FROM システム"

        ' UseBackPath2 equal to 1 enables the secondary backup; with no row it stays 0.
        rs.Open(lvSqlstr, gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With rs
            If Not .EOF Then
                infAutoBakDir2 = .Fields("UseBackPath2").Value  '追加フラグ
            End If
            .Close()
        End With
        rs = Nothing

        mvDirName(0) = gvBackupPath & "バックアップ"
        mvDirName(1) = gvBackupPath2 & "追加バックアップ"

        Call gsCloseDataBase()

        If gcDatabaseType = 1 Then
            If gfDetachDB() = False Then Exit Sub
        End If

        lvRtn = DBFileCopy(0)

        If infAutoBakDir2 = 1 Then
            lvRtn2 = DBFileCopy(1)
        End If

        If gcDatabaseType = 1 Then
            Call gsAttachDB()
        End If

        Call gsOpenDataBase()

        If lvRtn Then Call DeleteFile(0)

        If infAutoBakDir2 = 1 AndAlso lvRtn2 Then
            Call DeleteFile(1)
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Keeps the first BackupSu folder names in descending text order and deletes the rest. With
    ''' BackupSu 3 and five matching folders, two are removed; with 0 or no row, all are removed.
    ''' </summary>
    Private Sub DeleteFile(ByRef sw As Short)
        Dim Rtn As String
        Dim rs As New Recordset
        Dim lvSqlStr As String
        Dim lvCount As Short
        Dim lvBackupSu As Short
        Dim fso As Object

        fso = CreateObject("Scripting.FileSystemObject")

        lvSqlStr = "SELECT * FROM 導入時処理"
        rs.Open(lvSqlStr, gvConnectS, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With rs
            If Not .EOF Then
                lvBackupSu = .Fields("BackupSu").Value
            End If
            .Close()
        End With
        rs = Nothing

        Rtn = "DELETE FROM W_ファイル名"
        gvConnectW.BeginTrans()
        gvConnectW.Execute(Rtn)
        gvConnectW.CommitTrans()

        ' Dir with the Directory attribute also returns files; names starting with a dot are
        ' skipped, and only names whose characters 9 to 12 are AUTO are recorded.
        Rtn = Dir(mvDirName(sw) & "\*", FileAttribute.Directory)
        While Rtn <> ""
            If Microsoft.VisualBasic.Left(Rtn, 1) <> "." Then
                If Mid(Rtn, 9, 4) = "AUTO" Then
                    ' Single quotes are doubled so a name cannot end the SQL literal early.
                    lvSqlStr = "INSERT INTO W_ファイル名 VALUES ('" & Replace(Rtn, "'", "''") & "')"
                    gvConnectW.BeginTrans()
                    gvConnectW.Execute(lvSqlStr)
                    gvConnectW.CommitTrans()
                End If
            End If
            Rtn = Dir()
        End While

        lvCount = 0

        lvSqlStr = "SELECT * FROM W_ファイル名 ORDER BY FileName DESC"
        rs = New Recordset
        rs.Open(lvSqlStr, gvConnectW, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rs
            While Not .EOF
                If lvCount >= lvBackupSu Then
                    ' FolderExists skips plain files that matched the pattern.
                    If fso.FolderExists(mvDirName(sw) & "\" & .Fields("FileName").Value) Then
                        fso.DeleteFolder(mvDirName(sw) & "\" & .Fields("FileName").Value, True)
                    End If
                End If
                lvCount = lvCount + 1
                .MoveNext()
            End While
            .Close()
        End With

        rs = Nothing
        fso = Nothing

    End Sub

    ''' <summary>
    ''' Builds the work table with one FileName column of up to 128 characters, through gvConnectW
    ''' for type 0 and gvConnectWC otherwise.
    ''' </summary>
    Private Sub W_ファイル名_MakeTable()
        On Error GoTo DB_ERR

        Dim cnCatalog As Catalog
        Dim tblNew As Table
        Dim cnn As Connection
        Dim Ctr As Short
        Dim clm As Column
        Dim ClmCount As Short

        cnn = gvConnectW
        cnCatalog = New Catalog
        If gcDatabaseType = 0 Then
            cnCatalog.let_ActiveConnection(cnn)
        Else
            cnCatalog.let_ActiveConnection(gvConnectWC)
        End If

        tblNew = New Table
        tblNew.Name = "W_ファイル名"            '作成するテーブル名を指定

        cnCatalog.Tables.Append(tblNew)

        With cnCatalog.Tables("W_ファイル名").Columns                                         'フィールド追加
            .Append("FileName", ADOX.DataTypeEnum.adVarWChar, 128)
            ClmCount = .Count
            For Ctr = 0 To ClmCount - 1
                clm = cnCatalog.Tables("W_ファイル名").Columns.Item(Ctr)  'プロパティにアクセス
                clm.Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next Ctr
        End With

        If gcDatabaseType = 1 Then
            Call gsConvertDB(cnn, "W_ファイル名")
        End If

        Exit Sub

DB_ERR:
        ' On this error number the existing table is dropped and Resume retries the failed
        ' statement, so the table is rebuilt empty; any other error shows a message and End
        ' terminates the application.
        If Err.Number = -2147217857 Then
            cnCatalog.Tables.Delete("W_ファイル名")
            Resume
        End If
        MsgBox("W_ファイル名：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End

    End Sub

    Private Sub BackupWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        gsUpdatePosition(Me)
    End Sub

    Private Sub Timer1_Tick(eventSender As System.Object, eventArgs As System.EventArgs) Handles Timer1.Tick

        ' Disabling the timer first makes the tick one-shot.
        Timer1.Enabled = False

        Call DataBackUp()

        Me.Close()

    End Sub

End Class
