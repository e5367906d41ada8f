' Lets the user choose a main backup folder, an optional second backup folder and a backup
' schedule, and saves them. On load it reads the second-folder flag from the "システム" table through
' gvConnectY, the schedule from the first row of "バックアップ設定" through gvConnectM, and the starting
' folders from gvBackupPath and gvBackupPath2. It then points each drive and folder list at those
' folders. Moving a folder list updates a private path field. The execute key copies both paths
' into the globals, calls gsWriteBackPath, writes both tables and closes the form, while the
' cancel key closes without writing.
Imports ADODB
Friend Class BBaseDirectory2
	Inherits System.Windows.Forms.Form
	Private mvCurFocus As String
	
	Private mvBackupPath As String
	Private mvBackupPath2 As String
	''' <summary>
	''' Holds -1 or 0 as read from the table, which InitFileKind tests for, or the checkbox
	''' CheckState of 1 or 0 once the box changes; SetIniString treats any non-zero value as
	''' checked.
	''' </summary>
	Private mvUseBackPath2 As Short
	
	Private mvBackMode2 As String
	
	''' <summary>
	''' Gates the two TextChanged handlers: it stays False during load and while ReadData reformats
	''' a box, and only the Enter handlers set it True.
	''' </summary>
	Private mvChangeEvent As Boolean
	
    ''' <summary>
    ''' These index both the FunctionKey buttons and gvFuncKeyCode; the cancel path looks up its key
    ''' as gvFuncKeyCode(11), not through mc中止.
    ''' </summary>
    Const mc実行 As Short = 0
    Const mc中止 As Short = 1

	Private Sub Readシステム情報()
		
		Dim wrsData As New ADODB.Recordset
		
		wrsData.Open("システム", gvConnectY)
		
        With wrsData
            mvUseBackPath2 = CShort(.Fields("UseBackPath2").Value)
            .Close()
        End With
		
		wrsData = Nothing
		
		' Both fields are overwritten again as SetIniString moves the folder lists and their
		' Change handlers fire.
		mvBackupPath = gvBackupPath
		mvBackupPath2 = gvBackupPath2
		
	End Sub
	
	Private Sub Writeシステム情報()
		
		Dim wrsData As New ADODB.Recordset
		
		'カーソル設定
		wrsData.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
		wrsData.LockType = ADODB.LockTypeEnum.adLockOptimistic
		
		'オープン
		wrsData.Open("システム", gvConnectY)
		
        With wrsData

            '値保管
            .Fields("UseBackPath2").Value = mvUseBackPath2
            ' Only the current row, which is the first row of the table, is changed.
            .Update()

            'クローズ
            .Close()

        End With
		
		wrsData = Nothing
		
	End Sub
	
	Private Sub Readバックアップ()
		
		Dim wrsData As New ADODB.Recordset
		Dim ii As Short
		
		wrsData.Open("バックアップ設定", gvConnectM)
		
        With wrsData

            If Not .EOF Then

                ' KubunB is used directly as the option index 0–4; checking the button runs
                ' optType_CheckedChanged, which enables the matching inputs.
                optType(CShort(.Fields("KubunB").Value)).Checked = True

                For ii = 0 To 6
                    ' Fields youbi0 to youbi6 map onto boxes 0–6; a stored 0 leaves a box
                    ' unchecked and 1 checks it.
                    chkYoubi(ii).CheckState = CInt(.Fields("youbi" & ii).Value)
                Next 

                HizukeA.Text = gfCommaEdit(.Fields("HizukeA").Value, 2, 0, 0, 2)
                HizukeI.Text = gfCommaEdit(.Fields("HizukeI").Value, 2, 0, 0, 2)

            End If

            .Close()

        End With
		
		wrsData = Nothing
		
	End Sub
	
	Private Sub Writeバックアップ()
		
		Dim wrsData As New ADODB.Recordset
		Dim ii As Short
		
		'カーソル設定
		wrsData.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
		wrsData.LockType = ADODB.LockTypeEnum.adLockOptimistic
		
		wrsData.Open("バックアップ設定", gvConnectM)
		
        With wrsData

            ' With an empty table the first save inserts a row, and later saves update that same
            ' first row.
            If .EOF Then
                .AddNew()
            End If

            ' If no option button is checked, KubunB keeps its stored value.
            For ii = 0 To 4
                If optType(ii).Checked Then
                    .Fields("KubunB").Value = ii
                End If
            Next 

            For ii = 0 To 6
                ' Values from disabled checkboxes and text boxes are still saved.
                .Fields("youbi" & ii).Value = chkYoubi(ii).CheckState
            Next 

            .Fields("HizukeA").Value = gfVal(HizukeA.Text)
            .Fields("HizukeI").Value = gfVal(HizukeI.Text)

            .Update()
            .Close()

        End With
		
		wrsData = Nothing
		
	End Sub
	
	Private Sub InitFunction()
	End Sub
	
	Private Sub InitFileKind()
		
		'ComBoBoxの初期化
		With FileKind 
			' The pattern is kept between half-width parentheses so ChangeFileKind can cut it out;
			' setting SelectedIndex fires SelectedIndexChanged, which applies the pattern to the
			' file list.
			.Items.Insert(0, "ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙ (*.LB)")
			.Items.Insert(1, "すべてのﾌｧｲﾙ (*.*)")
			.SelectedIndex = 0
		End With 
		
		With FileKind2 
			.Items.Insert(0, "ﾃﾞｰﾀﾍﾞｰｽﾌｧｲﾙ (*.LB)")
			.Items.Insert(1, "すべてのﾌｧｲﾙ (*.*)")
			.SelectedIndex = 0
		End With 
		
		' Any value other than -1 or 0 matches no case and leaves the second set of lists as they
		' already are.
		Select Case mvUseBackPath2
			
			Case -1
				
				DriveList2.Enabled = True
				DirList2.Enabled = True
				FileKind2.Enabled = True
				
			Case 0
				
				DriveList2.Enabled = False
				DirList2.Enabled = False
				FileKind2.Enabled = False
				
		End Select
		
	End Sub
	
	''' <summary>
	''' An sw of 0 sets the pattern of the first file list, and any other value sets the second. For
	''' "すべてのﾌｧｲﾙ (*.*)", Mid starts one past "(" and takes r-l-1 characters, which gives "*.*".
	''' </summary>
	Private Sub ChangeFileKind(ByRef sw As Short)
		
		Dim wpos_1 As Short
		Dim wpos_r As Short
		Dim wstr As String
		
        If sw = 0 Then

            '位置の切出し
            wpos_1 = InStr(FileKind.Text, "(")
            wpos_r = InStr(FileKind.Text, ")")

            '半角"("から半角")"まで
            wstr = Mid(FileKind.Text, wpos_1 + 1, wpos_r - wpos_1 - 1)

            '切り出した値をファイル名に渡す
            FileList.Pattern = wstr

        Else

            '位置の切出し
            wpos_1 = InStr(FileKind2.Text, "(")
            wpos_r = InStr(FileKind2.Text, ")")

            '半角"("から半角")"まで
            wstr = Mid(FileKind2.Text, wpos_1 + 1, wpos_r - wpos_1 - 1)

            '切り出した値をファイル名に渡す
            FileList2.Pattern = wstr

        End If

	End Sub
	
	''' <summary>
	''' Adds a trailing backslash only when one is missing: "D:\BK" becomes "D:\BK\", while "D:\" is
	''' returned unchanged.
	''' </summary>
	Private Function pfPathName(ByRef path As String) As String
		
        If Microsoft.VisualBasic.Strings.Right(path, 1) = "\" Then
            pfPathName = path
        Else
            pfPathName = path & "\"
        End If

	End Function
	
	''' <summary>
	''' buf(0) is the stored path, buf(1) is that path without its last character (its trailing
	''' backslash), and buf(2) becomes non-empty once the folder is known to exist.
	''' </summary>
	Private Sub SetIniString(ByRef sw As Short)
		
		Dim buf(2) As String
		Dim ii As Short
		
        On Error GoTo SetIniString_Error

        If sw = 0 Then

            'iniファイルから読み込み
            buf(0) = mvBackupPath
            buf(1) = gfStrLeft(buf(0), gfStrLen(buf(0)) - 1)
            buf(2) = ""

            ' A trimmed path that exactly matches a drive list entry counts as existing without a
            ' Dir call.
            For ii = 0 To DriveList.Items.Count - 1
                If DriveList.Items(ii) = buf(1) Then
                    buf(2) = buf(1)
                    Exit For
                End If
            Next 

            If buf(2) = "" Then
                ' Dir with the Directory attribute returns the folder name when it exists and ""
                ' when it does not.
                buf(2) = Dir(buf(1), FileAttribute.Directory)
            End If

            If buf(2) = "" Then
                'ディレクトリが存在しない場合はProgpathへ
                DriveList.Drive = gvProgPath
                DirList.Path = gvProgPath
            Else
                DriveList.Drive = buf(0)
                DirList.Path = buf(0)
            End If

        Else

            ' When this changes the box's state, chkAddBK_CheckStateChanged runs first and
            ' rewrites mvUseBackPath2 to 1 or 0, so a stored -1 becomes 1.
            chkAddBK.CheckState = If(mvUseBackPath2 <> 0, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)

            'iniファイルから読み込み
            buf(0) = mvBackupPath2
            buf(1) = gfStrLeft(buf(0), gfStrLen(buf(0)) - 1)
            buf(2) = Dir(buf(1), FileAttribute.Directory)

            If buf(2) = "" Then
                ' A missing path that trims to a drive letter, such as "E:\" trimmed to "E:", is
                ' still used; any other missing path falls back to the AM_BAK folder under
                ' gvWindowsPath.
                If Microsoft.VisualBasic.Strings.Right(buf(1), 1) = ":" Then
                    DriveList2.Drive = buf(0)
                    DirList2.Path = buf(0)
                Else
                    DriveList2.Drive = gvWindowsPath & "\AM_BAK"
                    DirList2.Path = gvWindowsPath & "\AM_BAK"
                End If
            Else
                DriveList2.Drive = buf(0)
                DirList2.Path = buf(0)
            End If

        End If

        Exit Sub

' Runs when any statement above raises, for example when Path is set to an unreachable folder. For
' the second path it falls back to gvWindowsPath and calls DirList2_Change directly, so FileList2
' and mvBackupPath2 follow. Resume Next then continues with the statement after the one that
' failed.
SetIniString_Error:

        If buf(2) = "" And sw = 1 Then
            'ディレクトリが存在しない場合はWindowsフォルダへ
            DirList2.Path = gvWindowsPath
            DirList2_Change(DirList2, New System.EventArgs())
        End If
        buf(2) = ""
        Resume Next

    End Sub
	
	Private Sub chkAddBK_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddBK.CheckStateChanged
		' Checked gives 1 and Unchecked gives 0; the Indeterminate state (2) matches neither case.
		mvUseBackPath2 = chkAddBK.CheckState
		
		Select Case mvUseBackPath2
			
			Case 1
				
				DriveList2.Enabled = True
				DirList2.Enabled = True
				FileKind2.Enabled = True
				
			Case 0
				
				DriveList2.Enabled = False
				DirList2.Enabled = False
				FileKind2.Enabled = False
				
		End Select
		
	End Sub
	
	Private Sub DirList_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DirList.Change
		
		gsSetHourGlassCursor()
		FileList.Path = DirList.Path
		' This is where a folder chosen in the list becomes the path that the execute key saves.
		mvBackupPath = pfPathName((DirList.Path))
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub DirList2_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DirList2.Change
		
		gsSetHourGlassCursor()
		FileList2.Path = DirList2.Path
		mvBackupPath2 = pfPathName((DirList2.Path))
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub DriveList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DriveList.SelectedIndexChanged

        On Error GoTo DriveList_Change_Error

        gsSetHourGlassCursor()
        DirList.Path = DriveList.Drive
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

DriveList_Change_Error: 
		
		' Error 68 is the device-unavailable error raised for a drive with no media; the handler
		' resets the drive to the one in gvProgPath.
		If Err.Number = 68 Then
            MsgBox("ﾃﾞﾊﾞｲｽが準備されていません！！", MsgBoxStyle.Critical, "Label Canvas")
            DriveList.Drive = gvProgPath
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("DriveList：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End If

    End Sub
	
	Private Sub DriveList2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DriveList2.SelectedIndexChanged

        On Error GoTo DriveList2_Change_Error

        gsSetHourGlassCursor()
        DirList2.Path = DriveList2.Drive
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

DriveList2_Change_Error: 
		
		If Err.Number = 68 Then
            MsgBox("ﾃﾞﾊﾞｲｽが準備されていません！！", MsgBoxStyle.Critical, "Label Canvas")
            DriveList2.Drive = gvProgPath
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            MsgBox("DriveList：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End If

    End Sub
	
	Private Sub FileKind_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileKind.SelectedIndexChanged
		
		ChangeFileKind(0)
		
	End Sub
	
	Private Sub FileKind2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FileKind2.SelectedIndexChanged
		
		ChangeFileKind(1)
		
	End Sub
	
	Private Sub BBaseDirectory2_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		
		Dim KeyCode As Short
		Dim Shift As Short
		KeyCode = eventArgs.KeyCode
		Shift = eventArgs.KeyData \ &H10000
		
		Select Case KeyCode
			
			Case gvFuncKeyCode(mc実行)
				
				' The globals must be set before gsWriteBackPath runs so that it sees the new
				' paths; the database writes follow, and the form closes last.
				gvBackupPath = pfPathName(mvBackupPath)
				gvBackupPath2 = pfPathName(mvBackupPath2)
				
				gsWriteBackPath()
				Writeシステム情報()
				Writeバックアップ()
				
				Me.Close()
				
			' Cancel discards the private path fields and the on-screen schedule, although
			' InitBackPath has already set gvBackMode.
			Case gvFuncKeyCode(11)
				
				Me.Close()
				
		End Select
		
	End Sub
	
	Private Sub SetMaxLength()
		
		HizukeA.MaxLength = 2
		HizukeI.MaxLength = 2
		
	End Sub
	
	Private Sub BBaseDirectory2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim ii As Short
		' The designer registers no control array elements; they are registered here by name.
		For ii = 0 To 1 : FunctionKey.SetIndex(Controls.Find("_FunctionKey_" & ii, True)(0), ii) : Next
		' These indices must match the data: optType 0–4 follow KubunB, and chkYoubi 0–6 follow
		' youbi0–youbi6. Find(...)(0) throws if a named control is absent.
		For ii = 0 To 4 : optType.SetIndex(Controls.Find("_optType_" & ii, True)(0), ii) : Next
		For ii = 0 To 6 : chkYoubi.SetIndex(Controls.Find("_chkYoubi_" & ii, True)(0), ii) : Next
		For ii = 0 To 7 : Label1.SetIndex(Controls.Find("_Label1_" & ii, True)(0), ii) : Next
		
		gsFormPosition(Me, True)
		
        ' Load order matters. The change flag is cleared before Readバックアップ sets the date boxes, so
        ' no length check runs. The system read must come before InitBackPath, because
        ' SetIniString uses mvBackupPath and mvUseBackPath2. InitFileKind runs last, so it applies
        ' the file patterns after the folders are set.
        mvChangeEvent = False

        Readシステム情報()

        Readバックアップ()

        InitFunction()

        InitBackPath()

        'ドライブおよびファイルの種類を初期化
        InitFileKind()
		
		SetMaxLength()
		
	End Sub
	
	Private Sub BBaseDirectory2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
	End Sub
	
    ''' <summary>
    ''' Called on entering either date box: it reformats the box that last had focus through
    ''' gfCommaEdit, restores that box's background and clears the focus name. The change flag is
    ''' off while it runs, so the reformat triggers no length check, and it always returns True.
    ''' </summary>
    Private Function ReadData() As Boolean
        mvChangeEvent = False
        gvReturnVal = ""

        Select Case mvCurFocus
            Case "HizukeA"
                HizukeA.Text = gfCommaEdit(HizukeA, 2, 0, 0, 2)
            Case "HizukeI"
                HizukeI.Text = gfCommaEdit(HizukeI, 2, 0, 0, 2)
        End Select

        ' This must run before mvCurFocus is cleared, since it picks the box by that name.
        Call RetBackColor()

        mvCurFocus = ""
        Return True

    End Function
	
    Private Sub RetBackColor()

        Select Case mvCurFocus

            Case "HizukeA"
                HizukeA.BackColor = System.Drawing.SystemColors.Window
            Case "HizukeI"
                HizukeI.BackColor = System.Drawing.SystemColors.Window

        End Select

    End Sub
	
	Private Sub FunctionKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FunctionKey.Click
		
		Select Case FunctionKey.GetIndex(eventSender)
            Case mc実行
                BBaseDirectory2_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(mc実行) Or 0))
            Case mc中止
                BBaseDirectory2_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select
		
	End Sub
	
	Private Sub HizukeA_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HizukeA.TextChanged
		
        If mvChangeEvent Then

            gsCheckLength(31, 0, False)

        End If
		
	End Sub
	
    Private Sub HizukeA_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HizukeA.Enter

        If ReadData() = False Then Exit Sub

        Call gsSelectCondition(Me, Nothing)

        ' Recorded only after ReadData has finished with the box that had focus before.
        mvCurFocus = "HizukeA"
        mvChangeEvent = True

    End Sub
	
	Private Sub HizukeI_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HizukeI.TextChanged
		
		If mvChangeEvent Then
			
            Call gsCheckLength(31, 0, False)

        End If
		
	End Sub
	
    Private Sub HizukeI_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles HizukeI.Enter

        If ReadData() = False Then Exit Sub

        Call gsSelectCondition(Me, Nothing)

        mvCurFocus = "HizukeI"
        mvChangeEvent = True

    End Sub
	
	Private Sub InitBackPath()
		
		gvBackMode = CStr("B")
		mvBackMode2 = CStr("B")
		
		'初期ドライブ、フォルダの設定
		SetIniString(0)
		' The second call also sets chkAddBK, which updates mvUseBackPath2 before InitFileKind
		' reads it.
		SetIniString(1)
		
	End Sub
	
	Private Sub optType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optType.CheckedChanged
		
		' CheckedChanged fires for the button that is turned off as well as the one turned on;
		' only the newly checked button runs this. Indexes 0 and 1 match no case, so all weekday
		' boxes and both day fields stay disabled.
		If eventSender.Checked Then
			
			Dim Index As Short = optType.GetIndex(eventSender)
			Dim ii As Short
			
			'初期化
			For ii = 0 To 6
				chkYoubi(ii).Enabled = False
			Next 
			
			HizukeA.Enabled = False
			HizukeI.Enabled = False
			
			Select Case Index
				
				Case 2
					
					'毎週
					For ii = 0 To 6
						chkYoubi(ii).Enabled = True
					Next 
					
				Case 3
					
					'毎月
					HizukeA.Enabled = True
					
				Case 4
					
					'日数おき
					HizukeI.Enabled = True
					
			End Select
			
		End If
		
	End Sub
End Class
