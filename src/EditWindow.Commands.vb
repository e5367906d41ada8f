' A label editor. Load wires the control arrays, reads the setup table and clears the editor to an
' unsaved layout, and Timer1 then opens the first screen, which starts a new label or loads a
' stored one. A label is one labeldatad row plus one labeldatam row per object. It is kept both in
' the gvConnectD database and in its own .mve file with the same two tables, and btnSaveClick
' writes both. Objects live in gvControl(0 .. gvControlCnt-1) and their drawing order in
' gvObjectOrder. Every edit ends with SaveControlRireki and Rtn再描画, and leaving or replacing a
' changed label first passes through Rtn保存確認.
Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Commits the numeric box named by mvCurFocus, rewriting its text through gfVal and
    ''' gfCommaEdit. mvChangeEvent is left False; btnSaveClick sets it back to True after calling
    ''' this.
    ''' </summary>
    Private Function ReadData() As Boolean

        mvChangeEvent = False
        gvReturnVal = ""

        ' Only txtMojisu, BarCodeH and txtNagasa are reformatted; any other focus name, including
        ' "", leaves every box as it is.
        Select Case mvCurFocus
            Case "txtMojisu"
                txtMojisu.Text = gfCommaEdit(gfVal(txtMojisu.Text), 3, 0, 0, 0)
            Case "BarCodeH"
                BarCodeH.Text = gfCommaEdit(gfVal(BarCodeH.Text), 3, 0, 0, 0)
            Case "txtNagasa"
                txtNagasa.Text = gfCommaEdit(gfVal(txtNagasa.Text), 5, 1, 0, 0)
        End Select

        ' Clearing the focus name means a second call reformats nothing.
        mvCurFocus = ""
        Return True

    End Function

    Private Sub EditWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call gsUpdatePosition(Me)
    End Sub

    ''' <summary>
    ''' Lets the window close only after the save question allows it. Before ending the program it
    ''' stops the timer, backs up and closes the database.
    ''' </summary>
    Private Sub EditWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iRtn As Short
        Dim waitX As Integer

        ' Any error from here on shows a message carrying the waitX step and then ends the
        ' program.
        On Error GoTo gtrapEnd

        gvApriEnd = True

        If gvApriEnd Then
            ' mvFormShow turns True only in Timer1_Tick, so a window closed before the first
            ' screen opened ends without asking about saving.
            If mvFormShow = True Then
                ' A failed or abandoned save, or Cancel, leaves iRtn at 0 and keeps the editor
                ' open.
                If Rtn保存確認() Then
                    iRtn = 1
                End If
            Else
                iRtn = 1
            End If

            ' iRtn stays 0 when the save question returned False, which leads to the cancel branch
            ' below.
            If iRtn = 1 Then
                gvApriEnd = True

                ' waitX records how far shutdown got; an error inside gsCloseDataBase, for
                ' example, is reported as idx:8.
                waitX = 0

                ' Stopping Timer1 keeps a pending tick from opening the first screen during
                ' shutdown.
                Timer1.Stop()

                waitX = 1

                waitX = 2

                waitX = 3

                waitX = 4

                waitX = 5

                ' The backup runs while the database is still open; it is closed only at step 8.
                gsBackupRtn()

                waitX = 6
                waitX = 7

                Call InitDBaseEC()

                waitX = 8
                Call gsCloseDataBase()

                waitX = 9

                Dim RetVal As Boolean = False

                waitX = 13

                'メインフォームの終了
                MainWindow.EndRtn()

                End
            Else
                ' Cancelling the close clears the shared flags, and e.Cancel keeps the editor on
                ' screen.
                gvReturnVal = ""
                gvApriEnd = False
                e.Cancel = True
            End If
        End If
Exit Sub
gtrapEnd:
        ' Both the OK and the Cancel button lead to End on the next line.
        MsgBox(Err.Description & "(" & Err.Number & ":idx:" & waitX & ")", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "Label Canvas")
        End
    End Sub

    ''' <summary>
    ''' Builds the indexed control arrays from the designer controls and hooks one shared handler
    ''' per array. It reads the setup row, resets the editor to an empty unsaved label and draws
    ''' once.
    ''' </summary>
    Private Sub EditWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim rs As ADODB.Recordset
        Dim s As String

        ' The ReDim bounds are upper indexes, so chkFontStyle and optMojiT hold 4 controls,
        ' optMojiB and optMojiQ 2, and each picture-button array 7, matching the _0 .. _n controls
        ' assigned below.
        ReDim chkFontStyle(3)
        ReDim optMojiT(3)
        ReDim optMojiB(1)
        ReDim optMojiQ(1)
        ReDim picButtonU(6)
        ReDim picButtonD(6)

        chkFontStyle(0) = chkFontStyle_0
        chkFontStyle(1) = chkFontStyle_1
        chkFontStyle(2) = chkFontStyle_2
        chkFontStyle(3) = chkFontStyle_3

        optMojiT(0) = optMojiT_0
        optMojiT(1) = optMojiT_1
        optMojiT(2) = optMojiT_2
        optMojiT(3) = optMojiT_3

        optMojiB(0) = optMojiB_0
        optMojiB(1) = optMojiB_1

        optMojiQ(0) = optMojiQ_0
        optMojiQ(1) = optMojiQ_1

        picButtonU(0) = picButtonU_0
        picButtonU(1) = picButtonU_1
        picButtonU(2) = picButtonU_2
        picButtonU(3) = picButtonU_3
        picButtonU(4) = picButtonU_4
        picButtonU(5) = picButtonU_5
        picButtonU(6) = picButtonU_6

        picButtonD(0) = picButtonD_0
        picButtonD(1) = picButtonD_1
        picButtonD(2) = picButtonD_2
        picButtonD(3) = picButtonD_3
        picButtonD(4) = picButtonD_4
        picButtonD(5) = picButtonD_5
        picButtonD(6) = picButtonD_6

        ' Each loop runs to Length - 1, so it follows the ReDim sizes above.
        For i = 0 To chkFontStyle.Length - 1
            ' The font-style check boxes are hooked on Click, the option buttons below on
            ' CheckedChanged.
            AddHandler chkFontStyle(i).Click, AddressOf chkFontStyle_CheckedChanged
        Next

        For i = 0 To optMojiT.Length - 1
            AddHandler optMojiT(i).CheckedChanged, AddressOf optMojiT_CheckedChanged
        Next

        For i = 0 To optMojiB.Length - 1
            AddHandler optMojiB(i).CheckedChanged, AddressOf optMojiB_CheckedChanged
        Next

        For i = 0 To optMojiQ.Length - 1
            AddHandler optMojiQ(i).CheckedChanged, AddressOf optMojiQ_CheckedChanged
        Next

        ' Every down-picture button gets both a MouseUp and a MouseDown handler; the up-picture
        ' buttons get the same pair further on.
        For i = 0 To picButtonD.Length - 1
            AddHandler picButtonD(i).MouseUp, AddressOf picButtonD_MouseUp
        Next

        For i = 0 To picButtonD.Length - 1
            AddHandler picButtonD(i).MouseDown, AddressOf picButtonD_MouseDown
        Next

        For i = 0 To picButtonU.Length - 1
            AddHandler picButtonU(i).MouseUp, AddressOf picButtonU_MouseUp
        Next

        For i = 0 To picButtonU.Length - 1
            AddHandler picButtonU(i).MouseDown, AddressOf picButtonU_MouseDown
        Next


        rs = New ADODB.Recordset

        ' Closing before Timer1_Tick sets mvFormShow skips the save question in FormClosing.
        mvFormShow = False
        mvDrawFlag = False
        mvDrawFlagP = False

        mvBarCodeFont = New Font("ＭＳ ゴシック", 9, FontStyle.Regular)

        mvMemoryFont = New Font("ＭＳ ゴシック", 8, FontStyle.Regular)

        ' With UseMnemonic off, an & in the label's text is shown as typed instead of marking an
        ' access key.
        lbldummymoji.UseMnemonic = False

        ' Until a loaded label supplies hakkenprinter, the printer label shows only its prefix.
        gvDeviceName = ""

        mvCurControl.Initialize()

        Call SetPrinterLabel()

        s = "SELECT * FROM 導入時処理"

        rs.Open(s, gvConnectS)

        With rs
            ' Only the first row of 導入時処理 is read; an empty table leaves gvCheckDigit and
            ' gvKeyBoard制御 as they were.
            If .EOF = False Then
                ' Whenever a row exists, gvCheckDigit is set False, whatever the row holds.
                gvCheckDigit = False
                gvKeyBoard制御 = .Fields("keyboardseigyo").Value
            End If
            .Close()
        End With

        Call InitComboBox()

        Call SetMaxLength()

        Call Init変数内容()
        ' ClearData takes the next free number from labeldatad and resets the panels and the menu.
        Call ClearData()

        Call btnSetControlClick(0)

        ' PictureBox1's MouseMove reads mvCanvas, so it exists before the first screen chooses the
        ' label.
        Call Rtn再描画()

    End Sub

    Private Sub SetPrinterLabel()
        lblPrinter.Text = "プリンター：" & gvDeviceName
    End Sub

    Private Sub SetMaxLength()
        txtMojisu.MaxLength = 3
        BarCodeH.MaxLength = 3
        txtNagasa.MaxLength = 5
    End Sub

    Private Sub Set日付(ByVal dt As String)
        Hizuke.Text = "入力日：" & gfSlashEdit(dt, 1, True) & "(" & gfGetYoubi(dt) & ")"
    End Sub

    ''' <summary>
    ''' Resets the editor to a new, unsaved label with the next free number and today's date. The
    ''' label size in gvLabelInfo is not touched, so callers follow with Setキャンバス.
    ''' </summary>
    Private Sub ClearData()
        Dim s As String

        ' The date string is taken before the reset and is shown once the new number is set.
        s = gfDateToStr()

        Call Init変数内容()

        ' The number is read afresh on every call. Nothing is written until a save, so two calls
        ' in a row give the same number.
        mvDenpyoNo = GetDenpyoNo()
        lblDenpyoNo.Text = "管理番号：" & mvDenpyoNo

        Call Set日付(s)

        txtTitle.Text = ""
        txtNyuryoku.Visible = False
        lblCSVFile.Text = ""
        lblFileName.Text = ""

        ' Object types 1, 3, 4, 5 and 6 have their panels reset with no object (-1), and type 0 is
        ' done last.
        Call SetControlSettei(1, -1)
        Call SetControlSettei(3, -1)
        Call SetControlSettei(4, -1)
        Call SetControlSettei(5, -1)
        Call SetControlSettei(6, -1)
        Call SetControlSettei(0, -1)

        ' A new label has no stored row yet, so there is nothing to delete.
        ToolStripMenuItem_Delete.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the highest stored denpyono plus one, formatted by gfCommaEdit. For example, a top
    ''' row of 41 gives gfVal 41 and then 42 formatted. With an empty table, no is "0", so the first
    ''' label gets 1.
    ''' </summary>
    Private Function GetDenpyoNo() As String
        Dim rs As ADODB.Recordset
        Dim s As String
        Dim no As String

        rs = New ADODB.Recordset

        s = "      SELECT * FROM labeldatad"
        ' Sorting descending puts the largest number in the first row, which is the only row read.
        s = s & " ORDER BY denpyono DESC"

        rs.Open(s, gvConnectD)

        With rs
            If .EOF = False Then
                no = .Fields("denpyono").Value
            Else
                no = "0"
            End If
            .Close()
        End With

        no = gfCommaEdit(gfVal(no) + 1, 8, 0, 2, 0)

        GetDenpyoNo = no

        rs = Nothing
    End Function

    ''' <summary>
    ''' Empties the object list, selection, history and CSV settings, and refills the fixed lookup
    ''' tables. Object slots are not cleared; gvControlCnt = 0 alone makes them unused.
    ''' </summary>
    Private Sub Init変数内容()
        mvChangeEvent = True

        ' The canvas origin is taken from where PictureBox1 sits now.
        mvPanelX0 = PictureBox1.Left
        mvPanelY0 = PictureBox1.Top

        ' A reset label is new, from this PC and without a file, so the next save asks for a file
        ' name.
        mv新規登録 = True
        mv別PCファイル = False
        mvFilePath = ""

        gvControlCnt = 0

        mvCurControl.Initialize()
        ' Index -1 means nothing is selected; copy, delete, move and reorder all return early on
        ' it.
        mvCurControl.Index = -1
        mvCurControl.OverIdx = -1
        mvCurControl.MouseDownF = False

        gvControlRirekiCnt = 0

        mvCSVNoT = 1
        mvCSVNoB = 1
        mvCSVNoQ = 1

        mvGazouPath = ""

        ' mv塗りつぶし turns a stored FillPatternIdx into the fill value; Set項目の値 reads it as
        ' mv塗りつぶし(.FillPatternIdx).
        mv塗りつぶし(0) = -1
        mv塗りつぶし(1) = 1
        mv塗りつぶし(2) = 6

        gvCSVDataH.FilePath = ""
        gvCSVDataH.injihani = ""
        gvCSVDataH.sheetname = ""

        gvControlRireki(0, 0).Meisyo = "<END>"

        mvClickCount = 0
        mv内容変更 = False
        mvControlRirekiCntMax = 0

        ' Indexes 0-7 map to themselves, and from index 8 on the value is one more than the index
        ' (8 holds 9, 11 holds 12).
        gv内蔵フォント(0) = 0
        gv内蔵フォント(1) = 1
        gv内蔵フォント(2) = 2
        gv内蔵フォント(3) = 3
        gv内蔵フォント(4) = 4
        gv内蔵フォント(5) = 5
        gv内蔵フォント(6) = 6
        gv内蔵フォント(7) = 7
        gv内蔵フォント(8) = 9
        gv内蔵フォント(9) = 10
        gv内蔵フォント(10) = 11
        gv内蔵フォント(11) = 12

        ' The size table maps each of its 12 indexes to itself.
        gv内蔵フォントサイズ(0) = 0
        gv内蔵フォントサイズ(1) = 1
        gv内蔵フォントサイズ(2) = 2
        gv内蔵フォントサイズ(3) = 3
        gv内蔵フォントサイズ(4) = 4
        gv内蔵フォントサイズ(5) = 5
        gv内蔵フォントサイズ(6) = 6
        gv内蔵フォントサイズ(7) = 7
        gv内蔵フォントサイズ(8) = 8
        gv内蔵フォントサイズ(9) = 9
        gv内蔵フォントサイズ(10) = 10
        gv内蔵フォントサイズ(11) = 11

        gv漢字フォントサイズ(0) = 100
        gv漢字フォントサイズ(1) = 101
        gv漢字フォントサイズ(2) = 102
        gv漢字フォントサイズ(3) = 103
    End Sub

    ''' <summary>
    ''' Opening the first screen from Shown directly would block before the window is painted.
    ''' </summary>
    Private Sub EditWindow_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The first screen opens from Timer1 once the window is on screen.
        Timer1.Interval = 10
        ' A 10 ms interval lets the pending paint run before Timer1_Tick opens the dialog.
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Runs once: it stops the timer, allows the save question in FormClosing, and loops on the
    ''' first screen until a label size or a label is chosen or the screen returns neither NEW nor
    ''' OLD.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()

        mvFormShow = True

        ' 初期画面: 新規作成 or 登録済みラベルを選択. Cancelling either way comes back here;
        ' closing it without a choice leaves the editor as Load set it.
        Do
            ' Each pass shows and disposes wndSyokai; its choice comes back in gvReturnVal.
            wndSyokai.ShowDialog()
            wndSyokai.Dispose()
            Select Case gvReturnVal
                Case "NEW"
                    ' A cancelled size choice goes round to wndSyokai again; a chosen size builds
                    ' the canvas here.
                    If Rtnラベルサイズ選択() Then
                        Call Setキャンバス()
                        Exit Do
                    End If
                Case "OLD"
                    ' Rtnラベル選択 builds the canvas itself, so only its result matters here.
                    If Rtnラベル選択() Then Exit Do
                Case Else
                    Exit Do
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Asks through wndSyuryoSelect whether to save a changed label. True when the caller may go
    ''' on: saved, not to be saved, or nothing changed.
    ''' </summary>
    Private Function Rtn保存確認() As Boolean
        ' Text still being typed on the canvas becomes an object first.
        Call btnSetControlClick(0)

        ' An unchanged label needs no question and lets the caller go on.
        If mv内容変更 = False Then Return True

        ' The current file path reaches wndSyuryoSelect through gvReturnVal, and the choice
        ' comes back in gvEndType: 0 save, 1 don't save, 2 cancel.
        gvReturnVal = mvFilePath

        wndSyuryoSelect.ShowDialog()
        wndSyuryoSelect.Dispose()

        ' Cancel (2), or any other value, falls through to False.
        Select Case gvEndType
            Case 0
                ' A layout never saved goes through btnSaveClick(0) and one loaded from a file
                ' through btnSaveClick(1).
                If mv新規登録 = True Then
                    ' The save's own result is returned, so a cancelled file dialog or a failed
                    ' write also stops the caller.
                    Return btnSaveClick(0)
                Else
                    Return btnSaveClick(1)
                End If
            Case 1
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The label size of a new label: the printer's paper (wndPrinterSelect, 終了), or after 次へ a
    ''' preset or own size (wndLabelSelect, wndNewLabel). False when cancelled.
    ''' </summary>
    Private Function Rtnラベルサイズ選択() As Boolean
        ' Leaving wndLabelSelect without OK reopens wndPrinterSelect instead of cancelling.
        Do
            ' Cleared before each dialog, so closing the dialog without a choice counts as cancel.
            gvReturnVal = ""
            wndPrinterSelect.ShowDialog()
            wndPrinterSelect.Dispose()
            Select Case gvReturnVal
                Case "OK"
                    ' The paper page has already set gvLabelInfo through gsSetラベルサイズ.
                    Return True
                Case "NEXT"
                    wndLabelSelect.ShowDialog()
                    wndLabelSelect.Dispose()
                    If gvReturnVal = "OK" Then Return True
                Case Else
                    Return False
            End Select
        Loop
    End Function

    ''' <summary>
    ''' The canvas for gvLabelInfo's size in mm (twice the label, the label in the middle), the
    ''' first history slot for the label as it stands, and a redraw.
    ''' </summary>
    Private Sub Setキャンバス()
        ' If LabelWidthpix comes to 400, the canvas is 800 wide and the label starts at 200,
        ' ending at 600, centred. The device size is 4 units per mm, so a 100 mm label is 400
        ' wide.
        With gvLabelInfo
            .LabelWidthpix = .LabelWidthmm * gcMilliToPix
            .LabelHeightpix = .LabelHeightmm * gcMilliToPix
            .LabelWidthpixB = .LabelWidthpix * 2
            .LabelHeightpixB = .LabelHeightpix * 2
            .LabelpixL = .LabelWidthpix / 2
            .LabelpixT = .LabelHeightpix / 2
            .LabelWidthdev = .LabelWidthmm * 4
            .LabelHeightdev = .LabelHeightmm * 4
        End With

        ' A loaded label may have changed gvDeviceName, so the printer label is refreshed.
        Call SetPrinterLabel()

        ' SaveControlRireki moves to the next slot, so from -1 it fills slot 0.
        gvControlRirekiCnt = -1
        Call SaveControlRireki()
        ' Recording the first history slot does not count as a change to save.
        mv内容変更 = False

        Call Rtn再描画()
    End Sub

    Private Sub ToolStripMenuItem_New_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_New.Click
        ' Stops if the changed label was neither saved nor let go.
        If Rtn保存確認() = False Then Exit Sub

        ' ClearData comes first so the new label gets a fresh number.
        Call ClearData()
        ' Cancelled, the label keeps its size.
        Call Rtnラベルサイズ選択()
        ' The canvas is rebuilt even after a cancelled size choice, giving an empty label of the
        ' old size.
        Call Setキャンバス()
    End Sub

    Private Sub ToolStripMenuItem_Read_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Read.Click
        If Rtn保存確認() = False Then Exit Sub

        ' When nothing is chosen, Rtnラベル選択 returns before ClearData, so the current label stays.
        Call Rtnラベル選択()
    End Sub

    Private Sub ToolStripMenuItem_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Save.Click
        ' Text still being typed becomes an object before saving; an unsaved label asks for a
        ' file, a loaded one overwrites its file.
        Call btnSetControlClick(0)
        If mv新規登録 = True Then
            Call btnSaveClick(0)
        Else
            Call btnSaveClick(1)
        End If
    End Sub

    Private Sub ToolStripMenuItem_SaveN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_SaveN.Click
        ' Mode 0 always asks for a file name, and for a label saved before it also takes a new
        ' number.
        Call btnSetControlClick(0)
        Call btnSaveClick(0)
    End Sub

    Private Sub ToolStripMenuItem_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Delete.Click
        ' The delete removes the database rows for mvDenpyoNo only; the .mve file on disk stays.
        Call btnSetControlClick(0)

        ' Any answer other than OK leaves the label as it is.
        If gfMsgBox("管理番号：" & mvDenpyoNo & " のラベルを削除しますか？", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Label Canvas") <> MsgBoxResult.Ok Then Exit Sub

        Call Rtnラベル削除(gvConnectD)

        ' After deleting, the editor starts a new empty label with a fresh number at the same
        ' size.
        Call ClearData()
        Call Setキャンバス()
    End Sub

    Private Sub ToolStripMenuItem_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Clear.Click
        Call btnSetControlClick(0)

        ' The size, file and number stay; the history can bring the objects back.
        gvControlCnt = 0
        ' The selection is dropped so no index points past the emptied list.
        Call ps選択(-1)
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub ToolStripMenuItem_End_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_End.Click
        ' FormClosing asks about saving, backs up and ends.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the label in LBD.LB and in its .mve file. mode 0 asks for the file (新規 or 名前を付けて
    ''' 保存; a label saved before then takes a new number), 1 overwrites mvFilePath. False when
    ''' cancelled or failed.
    ''' </summary>
    Private Function btnSaveClick(ByVal mode As Short) As Boolean
        Dim sfd As SaveFileDialog
        Dim path As String
        Dim cat As ADOX.Catalog
        Dim db As ADODB.Connection

        ' Any error below shows the message at gtrapEnd and returns False. The state updates at
        ' the end are then skipped, so the label still counts as changed.
        On Error GoTo gtrapEnd

        ' The number box being typed in is committed first, so its value is in gvControl when
        ' written.
        Call ReadData()
        mvChangeEvent = True

        ' Mode 1 with no file yet also asks, since there is nothing to overwrite.
        If mode = 0 Or mvFilePath = "" Then
            sfd = New SaveFileDialog
            sfd.InitialDirectory = gvMVEDirPath
            sfd.Filter = "ラベルデータファイル(*.mve)|*.mve"
            If mvFilePath = "" Then
                sfd.FileName = "新しいファイル.mve"
            Else
                sfd.FileName = System.IO.Path.GetFileName(mvFilePath)
            End If
            ' A cancelled dialog returns before anything is written.
            If sfd.ShowDialog() <> DialogResult.OK Then Return False
            path = sfd.FileName
            ' Saved under another name, a saved label becomes a new one.
            If mv新規登録 = False Then mvDenpyoNo = GetDenpyoNo()
        Else
            path = mvFilePath
        End If

        ' A label from another PC's file takes a number of this PC.
        If mv別PCファイル = True Then mvDenpyoNo = GetDenpyoNo()

        ' The database copy is written first; Rtnラベル書込 removes the number's old rows, so saving
        ' again replaces them.
        Call Rtnラベル書込(gvConnectD, path)

        ' The .mve file holds the same two tables with this label alone.
        If System.IO.File.Exists(path) Then System.IO.File.Delete(path)
        ' The file is deleted above, so ADOX creates a fresh, empty database at path. The
        ' connection string also opens it through ADODB.
        cat = New ADOX.Catalog
        cat.Create(pfMVE接続(path))
        db = New ADODB.Connection
        db.Open(pfMVE接続(path))
        Call labeldatad_MakeTable(db, "labeldatad")
        Call labeldatam_MakeTable(db, "labeldatam")
        ' The same writer fills the file, so it holds exactly this label's rows.
        Call Rtnラベル書込(db, path)
        db.Close()

        ' The state changes only after both writes succeed. From here on, the save menu overwrites
        ' this path, and the label counts as saved and deletable.
        mvFilePath = path
        mv新規登録 = False
        mv別PCファイル = False
        mv内容変更 = False
        lblDenpyoNo.Text = "管理番号：" & mvDenpyoNo
        lblFileName.Text = System.IO.Path.GetFileName(path)
        Call Set日付(gfDateToStr())
        ToolStripMenuItem_Delete.Enabled = True

        Return True
gtrapEnd:
        gfMsgBoxP("ラベルを保存できませんでした。" & vbCrLf & Err.Description)
        Return False
    End Function

    ''' <summary>
    ''' Builds the one connection string used both to create and to open an .mve file.
    ''' </summary>
    Private Function pfMVE接続(ByVal path As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path & ";Jet OLEDB:Engine Type=5;"
    End Function

    ''' <summary>
    ''' Runs sql on db with v as the values of its ? marks, in order.
    ''' </summary>
    Private Sub RtnSQL実行(ByVal db As ADODB.Connection, ByVal sql As String, ByVal ParamArray v() As Object)
        ' Parameters are appended in the order of v, so the nth value fills the nth ? mark.
        ' Strings go as adVarWChar, Byte arrays as adLongVarBinary, and every other value as
        ' adDouble, so a Boolean True is sent as -1. Every parameter gets size 255.
        Dim cmd As New ADODB.Command
        Dim i As Short
        Dim t As ADODB.DataTypeEnum

        cmd.ActiveConnection = db
        cmd.CommandText = sql
        For i = 0 To v.Length - 1
            If TypeOf v(i) Is String Then
                t = ADODB.DataTypeEnum.adVarWChar
            ElseIf TypeOf v(i) Is Byte() Then
                t = ADODB.DataTypeEnum.adLongVarBinary
            Else
                t = ADODB.DataTypeEnum.adDouble
            End If
            cmd.Parameters.Append(cmd.CreateParameter("p" & i, t, ADODB.ParameterDirectionEnum.adParamInput, 255, v(i)))
        Next
        cmd.Execute()
    End Sub

    Private Sub Rtnラベル削除(ByVal db As ADODB.Connection)
        ' labeldatam rows go first, then the labeldatad header row, both matched on mvDenpyoNo.
        Call RtnSQL実行(db, "DELETE FROM labeldatam WHERE denpyono = ?", mvDenpyoNo)
        Call RtnSQL実行(db, "DELETE FROM labeldatad WHERE denpyono = ?", mvDenpyoNo)
    End Sub

    ''' <summary>
    ''' Writes the label under mvDenpyoNo into db's labeldatad and labeldatam, replacing its rows.
    ''' path is the .mve file. Booleans are stored as -1/0, nagasa in tenths of a mm, objectorder
    ''' as the object's depth in gvObjectOrder, an image as PNG bytes.
    ''' </summary>
    Private Sub Rtnラベル書込(ByVal db As ADODB.Connection, ByVal path As String)
        Dim i As Short
        ' z turns gvObjectOrder around: z(object index) = position in the drawing order, for up to
        ' 1000 objects.
        Dim z(999) As Short
        Dim title As String
        Dim img As Object
        Dim ms As System.IO.MemoryStream

        title = txtTitle.Text
        ' With no title typed, the file name is used, so a path ending in tag.mve gives the title
        ' tag.
        If title = "" Then title = System.IO.Path.GetFileNameWithoutExtension(path)

        ' Old rows under this number are deleted first, so the inserts below never duplicate a
        ' label.
        Call Rtnラベル削除(db)

        ' hizuke and jikan are the time of this save, datafilepath is the .mve path, and
        ' dataconvert1 is always 0.
        Call RtnSQL実行(db, "INSERT INTO labeldatad (denpyono, title, hizuke, jikan, labelwidth, labelheight, filepath, sheetname, injihani, datafilepath, hakkenprinter, dataconvert1)" &
                           " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, 0)",
                           mvDenpyoNo, title, gfDateToStr(), gfTimeToStr(), gvLabelInfo.LabelWidthmm, gvLabelInfo.LabelHeightmm,
                           gvCSVDataH.FilePath, gvCSVDataH.sheetname, gvCSVDataH.injihani, path, gvDeviceName)

        ' With gvObjectOrder = {2, 0, 1}, this gives z(2) = 0, z(0) = 1 and z(1) = 2, so object 0
        ' is stored with objectorder 1.
        For i = 0 To gvControlCnt - 1
            z(gvObjectOrder(i)) = i
        Next

        For i = 0 To gvControlCnt - 1
            With gvControl(i)
                ' Reset for each object so an earlier object's image bytes are never written for
                ' one without an image.
                img = Nothing
                If Not .GazouImage Is Nothing Then
                    ms = New System.IO.MemoryStream
                    .GazouImage.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                    img = ms.ToArray()
                End If
                ' meisaino is the object's index in gvControl. nagasa is stored as CInt(Nagasa *
                ' 10), so 12.3 is stored as 123, and the reader divides by 10.
                Call RtnSQL実行(db, "INSERT INTO labeldatam (denpyono, meisaino, meisyo, text, barcodetext, x0, y0, x1, y1, w, h, waku_x0, waku_y0, waku_x1, waku_y1," &
                                   " fontsizeidx, fontnameidx, controltype, widthidx, fontbold, fontunderline, fontitalic, fonttorikesi, fonthanten, barcodesyuruivalidx, texttype," &
                                   " gazoupath, kaiten, fillpatternidx, baiwIdx, baihIdx, showbcmoji, qrsize, mojisu, gazouimage, retsusu, datetype, barcodefont, fontname," &
                                   " nagasa, suihei, objectorder, orikaesi, kaigyoryo, propo, nissufugou, nissu, ketakugiri)" &
                                   " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                   mvDenpyoNo, i, .Meisyo, .Text, .BarCodeText, .x0, .y0, .x1, .y1, .w, .h, .waku_x0, .waku_y0, .waku_x1, .waku_y1,
                                   .FontSizeIdx, .FontNameIdx, .t, .WidthIdx, .FontBold, .FontUnderLine, .FontItalic, .FontTorikesi, .FontHanten, .BarCodeSyuruiValIdx, .TextType,
                                   .GazouPath, .Kaiten, .FillPatternIdx, .BaiWIdx, .BaiHIdx, .ShowBCMoji, .QRSize, .Mojisu, img, .Retsusu, .DateType, .barcodefont, .FontName,
                                   CInt(.Nagasa * 10), .Suihei, z(i), .Orikaesi, .Kaigyoryo, .Propo, .nissufugou, .nissu, .Ketakugiri)
            End With
        Next
    End Sub

    ''' <summary>
    ''' DenpyoWindow: a label of the list (gv伝票.DenpyoNo) or an .mve file (gv伝票.FileName, no
    ''' number). False when nothing was chosen or it could not be read.
    ''' </summary>
    Private Function Rtnラベル選択() As Boolean
        Dim db As ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim no As String
        Dim fn As String

        ' Errors while reading show a message, then reset to an empty label; see gtrapEnd.
        On Error GoTo gtrapEnd

        DenpyoWindow.ShowDialog()
        DenpyoWindow.Dispose()

        no = gv伝票.DenpyoNo
        fn = gv伝票.FileName
        ' Nothing was chosen in DenpyoWindow; the current label stays as it is.
        If no = "" And fn = "" Then Return False

        ' The editor is cleared before reading, so the reader adds objects to an empty list and
        ' gvControlCnt counts from 0.
        Call ClearData()

        If no <> "" Then
            ' From the database, mvFilePath comes from the row's datafilepath.
            Call Rtnラベル読込(gvConnectD, no)
        Else
            db = New ADODB.Connection
            db.Open(pfMVE接続(fn))
            ' An .mve file holds one label, so "" takes its first row.
            Call Rtnラベル読込(db, "")
            db.Close()

            ' The path the file was opened from replaces the datafilepath stored inside it.
            mvFilePath = fn

            ' A file saved on this PC has its row here with the same path; any other file is
            ' from another PC and gets a number of its own when saved.
            mv別PCファイル = True
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM labeldatad", gvConnectD)
            Do While rs.EOF = False
                ' A row counts only when both the number and the stored path match the opened
                ' file.
                If rs.Fields("denpyono").Value = mvDenpyoNo And rs.Fields("datafilepath").Value & "" = fn Then mv別PCファイル = False
                rs.MoveNext()
            Loop
            rs.Close()
        End If

        lblFileName.Text = System.IO.Path.GetFileName(mvFilePath)
        ' Only a label with its own row in this database can be deleted.
        ToolStripMenuItem_Delete.Enabled = Not mv別PCファイル
        ' The canvas takes its pixel sizes from the mm values just read and records the first
        ' history slot.
        Call Setキャンバス()

        Return True
' ClearData drops any objects already read, but the size stays whatever gvLabelInfo held at the
' error.
gtrapEnd:
        gfMsgBoxP("ラベルを読み込めませんでした。" & vbCrLf & Err.Description)
        Call ClearData()
        Call Setキャンバス()
        Return False
    End Function

    ''' <summary>
    ''' Reads the label no ("" = the first, as in an .mve file) from db into gvLabelInfo (mm),
    ''' gvCSVDataH, gvControl and gvObjectOrder. The fields not stored come from the value arrays
    ''' and the panels' defaults.
    ''' </summary>
    Private Sub Rtnラベル読込(ByVal db As ADODB.Connection, ByVal no As String)
        Dim rs As ADODB.Recordset
        Dim i As Short
        Dim img As Object

        rs = New ADODB.Recordset

        ' Rows are picked here rather than in the SQL, which takes no values.
        rs.Open("SELECT * FROM labeldatad", db)
        With rs
            Do While .EOF = False
                ' With no = "", the first row is taken; otherwise the first row whose denpyono
                ' equals no.
                If no = "" Or .Fields("denpyono").Value = no Then Exit Do
                .MoveNext()
            Loop
            ' A number with no row raises error 5, which Rtnラベル選択 shows with the number in the
            ' message.
            If .EOF = True Then Err.Raise(5, , "管理番号：" & no)

            mvDenpyoNo = .Fields("denpyono").Value
            ' Appending "" turns a Null field into an empty string; the same is done for each text
            ' field.
            mvFilePath = .Fields("datafilepath").Value & ""
            mv新規登録 = False
            Call Set日付(.Fields("hizuke").Value & "")
            gvLabelInfo.LabelWidthmm = .Fields("labelwidth").Value
            gvLabelInfo.LabelHeightmm = .Fields("labelheight").Value
            gvCSVDataH.FilePath = .Fields("filepath").Value & ""
            gvCSVDataH.sheetname = .Fields("sheetname").Value & ""
            gvCSVDataH.injihani = .Fields("injihani").Value & ""
            ' The data file is read again when printing.
            gvCSVDataH.KoushinNitiji = ""
            ' An empty stored printer keeps the current gvDeviceName.
            If .Fields("hakkenprinter").Value & "" <> "" Then gvDeviceName = .Fields("hakkenprinter").Value
            .Close()
        End With

        lblDenpyoNo.Text = "管理番号：" & mvDenpyoNo
        lblCSVFile.Text = gvCSVDataH.FilePath

        ' Rows are filtered on denpyono in code, and each row's meisaino is used directly as its
        ' gvControl index.
        rs.Open("SELECT * FROM labeldatam ORDER BY meisaino", db)
        With rs
            Do While .EOF = False
                If .Fields("denpyono").Value = mvDenpyoNo Then
                    i = .Fields("meisaino").Value
                    ' A fresh ControlType per row keeps fields of the previous label's object from
                    ' carrying over.
                    gvControl(i) = New ControlType
                    gvControl(i).Meisyo = .Fields("meisyo").Value & ""
                    gvControl(i).t = .Fields("controltype").Value
                    gvControl(i).Text = .Fields("text").Value & ""
                    gvControl(i).BarCodeText = .Fields("barcodetext").Value & ""
                    gvControl(i).x0 = .Fields("x0").Value
                    gvControl(i).y0 = .Fields("y0").Value
                    gvControl(i).x1 = .Fields("x1").Value
                    gvControl(i).y1 = .Fields("y1").Value
                    gvControl(i).w = .Fields("w").Value
                    gvControl(i).h = .Fields("h").Value
                    gvControl(i).waku_x0 = .Fields("waku_x0").Value
                    gvControl(i).waku_y0 = .Fields("waku_y0").Value
                    gvControl(i).waku_x1 = .Fields("waku_x1").Value
                    gvControl(i).waku_y1 = .Fields("waku_y1").Value
                    gvControl(i).FontSizeIdx = .Fields("fontsizeidx").Value
                    gvControl(i).FontNameIdx = .Fields("fontnameidx").Value
                    gvControl(i).FontName = .Fields("fontname").Value & ""
                    gvControl(i).WidthIdx = .Fields("widthidx").Value
                    gvControl(i).FontBold = .Fields("fontbold").Value
                    gvControl(i).FontUnderLine = .Fields("fontunderline").Value
                    gvControl(i).FontItalic = .Fields("fontitalic").Value
                    gvControl(i).FontTorikesi = .Fields("fonttorikesi").Value
                    gvControl(i).FontHanten = .Fields("fonthanten").Value
                    gvControl(i).BarCodeSyuruiValIdx = .Fields("barcodesyuruivalidx").Value
                    gvControl(i).TextType = .Fields("texttype").Value
                    gvControl(i).GazouPath = .Fields("gazoupath").Value & ""
                    gvControl(i).Kaiten = .Fields("kaiten").Value
                    gvControl(i).FillPatternIdx = .Fields("fillpatternidx").Value
                    gvControl(i).BaiWIdx = .Fields("baiwIdx").Value
                    gvControl(i).BaiHIdx = .Fields("baihIdx").Value
                    gvControl(i).ShowBCMoji = .Fields("showbcmoji").Value
                    gvControl(i).QRSize = .Fields("qrsize").Value
                    gvControl(i).Mojisu = .Fields("mojisu").Value
                    gvControl(i).Retsusu = .Fields("retsusu").Value
                    gvControl(i).DateType = .Fields("datetype").Value
                    gvControl(i).barcodefont = .Fields("barcodefont").Value & ""
                    gvControl(i).Nagasa = .Fields("nagasa").Value / 10
                    gvControl(i).Suihei = .Fields("suihei").Value
                    ' Undoes the writer's z: a row with objectorder k puts its index back at
                    ' position k of the drawing order.
                    gvObjectOrder(.Fields("objectorder").Value) = i
                    gvControl(i).Orikaesi = .Fields("orikaesi").Value
                    gvControl(i).Kaigyoryo = .Fields("kaigyoryo").Value
                    gvControl(i).Propo = .Fields("propo").Value
                    gvControl(i).nissufugou = .Fields("nissufugou").Value
                    gvControl(i).nissu = .Fields("nissu").Value
                    gvControl(i).Ketakugiri = .Fields("ketakugiri").Value
                    img = .Fields("gazouimage").Value
                    ' Only stored bytes become a Bitmap; a Null field leaves GazouImage as the new
                    ' ControlType has it.
                    If TypeOf img Is Byte() Then
                        gvControl(i).GazouImage = New Bitmap(New System.IO.MemoryStream(CType(img, Byte())))
                    End If
                    ' The derived values need the indexes above, so this runs after all fields are
                    ' read.
                    Call Set項目の値(i)
                    ' The writer numbers meisaino 0 .. n-1, so after n rows gvControlCnt is one
                    ' past the highest index read.
                    gvControlCnt = gvControlCnt + 1
                End If
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' The fields of gvControl(i) that are not stored, from its indexes as the panels give them.
    ''' The font index follows the font name, since the font list is this PC's.
    ''' </summary>
    Private Sub Set項目の値(ByVal i As Short)
        With gvControl(i)
            ' Each object type derives only its own fields; any other type is left as read.
            Select Case .t
                Case 1
                    ' A font name missing from this PC's list falls back to mvDefaultFontIdx, so
                    ' the lookups below always get a valid index.
                    .FontNameIdx = cmbFont.Items.IndexOf(.FontName)
                    If .FontNameIdx = -1 Then .FontNameIdx = mvDefaultFontIdx
                    .FontSyubetsu = mvFontList(.FontNameIdx).Syubetsu
                    .PtrFontIndex = mvFontList(.FontNameIdx).PtrFontIndex
                    ' The size index is looked up in the size list for the font's kind, so the
                    ' same index can mean different sizes for different kinds.
                    .FontSize = pfFontSizeList(.FontSyubetsu)(.FontSizeIdx)
                    .BaiW = mv倍率Val(.BaiWIdx)
                    .BaiH = mv倍率Val(.BaiHIdx)
                Case 2, 3
                    .Width = mv線幅(.WidthIdx)
                    .FillPattern = mv塗りつぶし(.FillPatternIdx)
                Case 4
                    .BarCodeSyuruiVal = mvBarCodeSyuruiVal(.BarCodeSyuruiValIdx)
                    ' The bar width and QR level combos are hidden: ClearData has left their
                    ' defaults.
                    .BarCodeHaba = cmbBarCodeHaba.SelectedIndex
                Case 5
                    .QRErrLevel = cmbQRErrLevel.SelectedIndex
                Case 6
                    .BaiW = mv倍率ValG(.BaiWIdx)
                    ' An image keeps its aspect ratio: the height scale is set equal to the width
                    ' scale.
                    .BaiH = .BaiW
                    ' A stored image wins; the file at GazouPath is loaded only when there are no
                    ' stored bytes and the file exists.
                    If .GazouImage Is Nothing And System.IO.File.Exists(.GazouPath) Then .GazouImage = New Bitmap(.GazouPath)
            End Select
        End With
    End Sub

    Private Sub ToolStripMenuItem_R_Copy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_R_Copy.Click
        ' Only the object at Index is copied, even when several are selected.
        If mvCurControl.Index = -1 Then Exit Sub
        gvControlCopy.CopyObject(gvControl(mvCurControl.Index))
    End Sub

    Private Sub ToolStripMenuItem_R_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_R_Paste.Click
        Dim i As Short
        Dim s As String
        Dim dx As Single
        Dim dy As Single

        ' A copy buffer of type 0 holds nothing to paste.
        If gvControlCopy.t = 0 Then Exit Sub

        ' A new object with a name of its own, at the last mouse position on the canvas.
        i = pf項目追加(gvControlCopy.t)
        ' The name pf項目追加 gave the new object is kept, because CopyObject overwrites it with the
        ' source's name.
        s = gvControl(i).Meisyo
        gvControl(i).CopyObject(gvControlCopy)
        With gvControl(i)
            .Meisyo = s
            ' Both corners move by the same offset, so the size stays: x0 = 10 with the mouse at
            ' 50 gives dx = 40, and x1 moves by 40 too.
            dx = mvMouseMoveX - .x0
            dy = mvMouseMoveY - .y0
            .x0 = .x0 + dx
            .x1 = .x1 + dx
            .y0 = .y0 + dy
            .y1 = .y1 + dy
        End With

        Call ps選択(i)
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call SetControlSettei(gvControl(i).t, i)
        Call Rtn再描画()
    End Sub

    Private Sub ToolStripMenuItem_R_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_R_Del.Click
        Dim sakujo(999) As Boolean
        Dim idx(999) As Short
        Dim i As Short
        Dim n As Short

        If mvCurControl.Index = -1 Then Exit Sub

        ' IndexList ends at the first -1, or after 1000 entries.
        For i = 0 To 999
            If mvCurControl.IndexList(i) = -1 Then Exit For
            sakujo(mvCurControl.IndexList(i)) = True
        Next

        ' The objects left move down over the gaps; idx is each one's new index.
        n = 0
        For i = 0 To gvControlCnt - 1
            If sakujo(i) = False Then
                gvControl(n) = gvControl(i)
                idx(i) = n
                n = n + 1
            End If
        Next

        ' The drawing order is compacted the same way and renumbered through idx. With 4 objects,
        ' deleting object 1 turns the order {3, 1, 0, 2} into {2, 0, 1}.
        n = 0
        For i = 0 To gvControlCnt - 1
            If sakujo(gvObjectOrder(i)) = False Then
                gvObjectOrder(n) = idx(gvObjectOrder(i))
                n = n + 1
            End If
        Next
        gvControlCnt = n

        Call ps選択(-1)
        Call SetControlSettei(0, -1)
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub ToolStripMenuItem_R_Front_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_R_Front.Click
        Call Rtn重なり順(True)
    End Sub

    Private Sub ToolStripMenuItem_R_Back_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_R_Back.Click
        Call Rtn重なり順(False)
    End Sub

    ''' <summary>
    ''' Moves the selected object to the end (front) or the start (back) of gvObjectOrder.
    ''' </summary>
    Private Sub Rtn重なり順(ByVal front As Boolean)
        ' Only the object at Index moves, not the rest of a multiple selection.
        Dim i As Short = mvCurControl.Index
        Dim k As Integer

        If i = -1 Then Exit Sub

        ' k is the object's position among the first gvControlCnt entries of the drawing order.
        k = Array.IndexOf(gvObjectOrder, i, 0, CInt(gvControlCnt))
        If front Then
            ' The entries after k shift one place left, and the object goes last: {2, 0, 3, 1}
            ' with object 0 becomes {2, 3, 1, 0}. Array.Copy handles the overlapping ranges.
            Array.Copy(gvObjectOrder, k + 1, gvObjectOrder, k, CInt(gvControlCnt) - 1 - k)
            gvObjectOrder(gvControlCnt - 1) = i
        Else
            ' The first k entries shift one place right, and the object goes first: {2, 0, 3, 1}
            ' with object 3 becomes {3, 2, 0, 1}.
            Array.Copy(gvObjectOrder, 0, gvObjectOrder, 1, k)
            gvObjectOrder(0) = i
        End If

        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub EditWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim dx As Short
        Dim dy As Short
        Dim ii As Short

        ' The function keys are checked before the focus test, so print and close work even while
        ' a box has focus.
        Select Case e.KeyCode
            Case gvFuncKeyCode(0)
                ' 印刷
                e.Handled = True
                ' InvokeOnClick raises picPrint's Click as if it had been clicked.
                Call InvokeOnClick(picPrint, EventArgs.Empty)
                Exit Sub
            Case gvFuncKeyCode(11)
                ' 終了
                e.Handled = True
                Me.Close()
                Exit Sub
        End Select

        ' Keys typed into a box stay there; dummyobject holds the focus for the canvas.
        If TypeOf Me.ActiveControl Is TextBox Or (TypeOf Me.ActiveControl Is ComboBox And Me.ActiveControl IsNot dummyobject) Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete removes every selected object through the menu handler.
                Call ToolStripMenuItem_R_Del_Click(Me, EventArgs.Empty)
                Exit Sub
            Case Keys.Left
                ' Each arrow press moves by one grid step, mcグリッド幅.
                dx = -mcグリッド幅
            Case Keys.Right
                dx = mcグリッド幅
            Case Keys.Up
                dy = -mcグリッド幅
            Case Keys.Down
                dy = mcグリッド幅
            Case Else
                Exit Sub
        End Select

        ' The arrow key is marked handled even with nothing selected.
        e.Handled = True
        If mvCurControl.Index = -1 Then Exit Sub

        ' Every object in the selection moves, up to the first -1 in IndexList.
        For ii = 0 To 999
            If mvCurControl.IndexList(ii) = -1 Then Exit For
            With gvControl(mvCurControl.IndexList(ii))
                .x0 = .x0 + dx
                .x1 = .x1 + dx
                .y0 = .y0 + dy
                .y1 = .y1 + dy
            End With
        Next

        ' The drag frame, history and drawing follow the move, so one press can be undone as one
        ' step.
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub
End Class
