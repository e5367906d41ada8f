' A dialog for choosing the folder that holds the database files, using linked drive, directory
' and file lists. On load it reads the default path from the システム table, points the lists at the
' current data path and sets the file-type filter. Button clicks are turned into key events, so
' mouse and function keys share the KeyDown logic. Execute checks or creates the databases in the
' chosen folder. When gvBiginActive is False it then reconnects and saves the path to the システム
' table; otherwise it calls gsWriteDataPath.
Option Strict Off
Option Explicit On

#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42055 ' コード パスのすべてで値が返されるとは限らないため、型 'Long' への暗黙的変換です
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42055 ' コード パスのすべてで値が返されるとは限らないため、型 'Short' への暗黙的変換です
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません
#Enable Warning BC42105 ' 関数は、すべてのコード パスの値を返すとは限りません

Friend Class DBaseDirectory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled by Readシステム情報; SetIniString uses it when its switch is not 0, as the base-data key
    ''' does.
    ''' </summary>
    Private mvDefaultDataPath As String

    ''' <summary>
    ''' These indexes select buttons in FunctionKey. FunctionKey_Click also compares them with the
    ''' digit taken from each button's name, so they must stay 0, 1 and 2 to match _FunctionKey_0 to
    ''' _FunctionKey_2.
    ''' </summary>
    Private Const mc実行 As Short = 0
    Private Const mc中止 As Short = 1
    Private Const mc基本 As Short = 2
    Dim FunctionKey() As System.Windows.Forms.Button
    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : EnabledFunction(ByRef b As Boolean)
    ' 機能      : 機能キーの使用制限
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub EnabledFunction(ByRef b As Boolean)
        ' Execute turns all three keys off while connections are closed and reopened, and turns
        ' them back on only when detaching fails. This stops Cancel or base data from acting in
        ' the middle of a switch.
        FunctionKey(mc実行).Enabled = b
        FunctionKey(mc中止).Enabled = b
        FunctionKey(mc基本).Enabled = b
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : Readシステム情報
    ' 機能      : システムテーブルの読込み
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub Readシステム情報()
        Dim r As New ADODB.Recordset
        ' Only the first row the cursor lands on is read; its DefaultDataPath is kept for the
        ' base-data key.
        r.Open("システム", gvConnectY, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)

        With r
            mvDefaultDataPath = .Fields("DefaultDataPath").Value
            .Close()
        End With
        r = Nothing
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : InitFunction
    ' 機能      : 機能キーのセット
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub InitFunction()
        ' The base-data button is given its key label and shown only outside gvBiginActive mode.
        If Not gvBiginActive Then
            With FunctionKey(mc基本)
                .Text = "基本ﾃﾞｰﾀ " & gvFuncKeyDisp(gcBaseData)
                .Visible = True
                .Enabled = True
            End With
        End If
    End Sub
    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : InitFileKind
    ' 機能      : ファイルの種類のセット
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub InitFileKind()
        With FileKind
            ' Each item carries its file pattern in parentheses for ChangeFileKind to extract.
            ' Selecting index 0 raises FileKind_SelectedIndexChanged, which applies *.LB to
            ' FileList.
            .Items.Insert(0, "ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙ (*.LB)")
            .Items.Insert(1, "すべてのﾌｧｲﾙ (*.*)")
            .SelectedIndex = 0
        End With
    End Sub

    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : ChangeFileKind
    ' 機能      : ファイルの種類の変更
    ' 返り値    : なし
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub ChangeFileKind()

        Dim p As Short, e As Short
        Dim buf As String

        ' For "ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙ (*.LB)", p is 14 and e is 19, so Mid(text, 15, 4) yields "*.LB". Both
        ' inserted items contain exactly one pair of parentheses.
        p = InStr(FileKind.Text, "(")
        e = InStr(FileKind.Text, ")")
        buf = Mid(FileKind.Text, p + 1, e - p - 1)
        FileList.Pattern = buf

    End Sub
    ''' <summary>
    ''' Returns the directory with exactly one trailing backslash: "C:\" stays "C:\", and "C:\Data"
    ''' becomes "C:\Data\".
    ''' </summary>
    Private Function pfPathName() As String
        If Strings.Right(DirList.Path, 1) = "\" Then
            pfPathName = DirList.Path
        Else
            pfPathName = DirList.Path & "\"
        End If
    End Function

    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : SetIniString(ByRef sw As Integer)
    ' 機能      : iniファイルの読込み
    ' 返り値    : なし
    ' 機能説明  : sw は 0:指定したデータパス  1:デフォルトのデータパス
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub SetIniString(ByRef sw As Short)

        ' Any failure setting the drive or path, such as a folder that no longer exists, shows the
        ' error and End stops the whole program at once.
        On Error GoTo SstDirEnd

        If sw = 0 Then
            ' The drive is set before the path because changing DriveList raises its
            ' SelectedIndexChanged, which moves DirList to that drive. The next line then
            ' overrides that with the exact folder, and the DirList change refreshes FileList.
            DriveList.Drive = gvDataPath
            DirList.Path = gvDataPath
        Else
            DriveList.Drive = mvDefaultDataPath
            DirList.Path = mvDefaultDataPath
        End If

        Exit Sub

SstDirEnd:
        MsgBox("エラーが発生しました！！（エラー内容：" & ErrorToString(Err.Number) & "）" & vbCrLf & vbCrLf & "『" & gcPRODUCT_NAME & "』 を終了します...", MsgBoxStyle.Critical, gcPRODUCT_NAME)
        End

    End Sub



    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : DBaseDirectory_Activated
    ' 機能      :
    ' 返り値    :
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub DBaseDirectory_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

    End Sub

    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : DBaseDirectory_KeyDown
    ' 機能      : キーダウン処理
    ' 返り値    :
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub DBaseDirectory_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Modifier flags sit above the low 16 bits of KeyData, so this yields 1 for Shift, 2 for
        ' Ctrl and 4 for Alt.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim buf As String, sw As Boolean

        ' The Execute branch later tests this snapshot rather than gvBiginActive itself.
        sw = gvBiginActive

        Select Case KeyCode

            Case gvFuncKeyCode(gcExecute)
                If FunctionKey(mc実行).Enabled = False Then Exit Sub
                ' The old path is kept in buf so it can be restored if the chosen folder fails.
                ' gvDataPath points at the chosen folder while gfFileCheck and gfCreateDataBase
                ' run.
                buf = gvDataPath
                gvDataPath = pfPathName()
                ' Any result other than 15 is reported to the user as some or all databases
                ' missing.
                If gfFileCheck() <> 15 Then
                    Call gfMsgBoxP("指定した場所には一部または、" & vbCrLf & "全部のデータベースが見つかりません！！")
                    ' If creation fails during gvBiginActive, the program is flagged to end;
                    ' otherwise the old path is restored and the dialog stays open. If creation
                    ' succeeds, the code falls through without gsOpenDataBase in this branch.
                    If Not gfCreateDataBase(0) Then
                        If gvBiginActive Then
                            gvApriEnd = True
                            Me.Close()
                            Exit Sub
                        Else
                            gvDataPath = buf
                            Exit Sub
                        End If
                    End If
                Else
                    Call gsOpenDataBase()
                End If

                ' A live switch: keys are disabled, connections are closed, the work file is
                ' rebuilt, an optional detach and attach runs, and then the database is reopened
                ' and the path saved.
                If sw = False Then

                    'データ処理中にすることは？？
                    Call EnabledFunction(False)

                    gvDataPath = buf
                    ' Restoring buf and then recomputing leaves gvDataPath as the chosen folder
                    ' with a trailing backslash.
                    gvDataPath = pfPathName()

                    ' The work connection is closed and released before the database is closed and
                    ' gsMakeFileWork runs.
                    gvConnectW.Close()
                    gvConnectW = Nothing
                    Call gsCloseDataBase()
                    Call gsMakeFileWork()

                    'データベースにアクセスを可能にするプロセス
                    If gcDatabaseType = 1 And gvBiginActive = False Then

                        Call gsCloseDataBase()

                        ' When detaching fails, the database is reopened and the keys re-enabled.
                        ' The dialog stays open and nothing is written to the システム table.
                        If gfDetachDB() = False Then
                            Call gsOpenDataBase()
                            Call EnabledFunction(True)
                            Exit Sub
                        Else
                            Call gsAttachDB()
                        End If
                    End If

                    Call gsOpenDataBase()

                    Call WriteDataPathC()

                Else
                    ' During gvBiginActive, only gsWriteDataPath records the new path; no
                    ' connections are cycled here.
                    Call gsWriteDataPath()
                End If

                If sw = False Then

                End If

                Me.Close()

            Case gvFuncKeyCode(gcCancel)

                ' A disabled button means a switch is in progress, so Cancel is ignored.
                If FunctionKey(mc中止).Enabled = False Then Exit Sub

                ' Cancelling during gvBiginActive flags the program to end after a notice;
                ' otherwise the dialog just closes.
                If gvBiginActive Then
                    Call gfMsgBox("キャンセルが選択されました" & vbCrLf & vbCrLf & "『" & gcPRODUCT_NAME & "』 を終了します...", MsgBoxStyle.Information, gcPRODUCT_NAME)
                    gvApriEnd = True
                    Me.Close()
                Else
                End If

                Me.Close()

            Case gvFuncKeyCode(gcBaseData)
                '基本データが選択された場合

                If FunctionKey(mc基本).Enabled = False Then Exit Sub

                ' This only moves the lists to the default folder; the user must still press
                ' Execute to adopt it.
                Call SetIniString(gcDefault)

        End Select
    End Sub
    Private Sub WriteDataPathC()

        Dim sqlBuf As String

        ' Single quotes are doubled, so C:\a'b\ is sent as 'C:\a''b\'. There is no WHERE clause,
        ' so every row of システム gets the path.
        sqlBuf = "UPDATE システム SET DataPath = '" & Replace(gvDataPath, "'", "''") & "'"

        ' The single UPDATE runs inside a transaction on gvConnectY and is committed right away.
        gvConnectY.BeginTrans()

        gvConnectY.Execute(sqlBuf)

        gvConnectY.CommitTrans()

    End Sub
    '-----------------------------------------------------------------------------------------------
    ' 関 数 名  : DBaseDirectory_Load
    ' 機能      : フォームロード
    ' 返り値    :
    ' 機能説明  :
    ' 備考      :
    '-----------------------------------------------------------------------------------------------
    Private Sub DBaseDirectory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim mIndex As Short
        ' An upper bound of 2 gives three slots, matching the designer buttons _FunctionKey_0 to
        ' _FunctionKey_2.
        FunctionKey = New System.Windows.Forms.Button(2) {}
        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1
        FunctionKey(2) = _FunctionKey_2
        For mIndex = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(mIndex).Click, AddressOf FunctionKey_Click
        Next

        Dim hMenu As IntPtr

        ' Passing 0 returns the window's own menu for editing. Removing SC_CLOSE by command also
        ' greys the title-bar close button, so the dialog closes only through its keys.
        hMenu = GetSystemMenu(Me.Handle, 0)

        Call RemoveMenu(hMenu, SC_CLOSE, 0)

        gsFormPosition(Me, True)

        ' mvDefaultDataPath is filled here, before any SetIniString call can need it. The filter
        ' is set last, after FileList already has its folder.
        Call Readシステム情報()

        Call InitFunction()

        Call SetIniString(gcNotDefault)

        Call InitFileKind()

    End Sub

    Private Sub DBaseDirectory_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub DBaseDirectory_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Marks in gvRefItmVal3 that this form has closed.
        gvRefItmVal3 = "Unload"

    End Sub

    Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' For a name such as _FunctionKey_2, position 14 holds the digit. A synthetic KeyEventArgs
        ' then sends the click through KeyDown, including its Enabled checks.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc実行
                DBaseDirectory_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(gcExecute) Or 0))
            Case mc中止
                DBaseDirectory_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(gcCancel) Or 0))
            Case mc基本
                DBaseDirectory_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(gcBaseData) Or 0))
        End Select
    End Sub

    Private Sub DirList_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirList.Change

        gsSetHourGlassCursor()

        ' Keeps the file list in step with the selected directory, filtered by the current
        ' pattern.
        FileList.Path = DirList.Path

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub DriveList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveList.SelectedIndexChanged

        On Error GoTo Drivevalueerror

        gsSetHourGlassCursor()

        DirList.Path = DriveList.Drive

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

Drivevalueerror:
        ' Error 68 means the device is unavailable, for example an empty drive. The drive reverts
        ' to the one in gvDataPath; any other error ends the program.
        If Err.Number = 68 Then
            MsgBox("ﾃﾞﾊﾞｲｽが準備されていません！！", MsgBoxStyle.Critical, gcPRODUCT_NAME)
            DriveList.Drive = gvDataPath
            Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("DriveList：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub

    Private Sub FileKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileKind.SelectedIndexChanged

        ' Re-applies the pattern from the chosen file-type entry to FileList.
        Call ChangeFileKind()

    End Sub
End Class
