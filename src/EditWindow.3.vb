Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    Private Function ReadData() As Boolean

        mvChangeEvent = False
        gvReturnVal = ""

        ' Only the field that last had focus is reformatted through gfCommaEdit. mvCurFocus is
        ' then cleared so a second call changes nothing.
        Select Case mvCurFocus
            Case "txtMojisu"
                txtMojisu.Text = gfCommaEdit(gfVal(txtMojisu.Text), 3, 0, 0, 0)
            Case "BarCodeH"
                BarCodeH.Text = gfCommaEdit(gfVal(BarCodeH.Text), 3, 0, 0, 0)
            Case "txtNagasa"
                txtNagasa.Text = gfCommaEdit(gfVal(txtNagasa.Text), 5, 1, 0, 0)
        End Select

        mvCurFocus = ""
        ' Always returns True.
        Return True

    End Function

    Private Sub EditWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call gsUpdatePosition(Me)
    End Sub

    Private Sub EditWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iRtn As Short
        Dim waitX As Integer

        On Error GoTo gtrapEnd

        ' Forces the close-time checks to run on every close, so gvApriEnd is True from here on
        ' unless the close is cancelled below.
        gvApriEnd = True

        If gvApriEnd Then
            ' While mvFormShow is False, closing skips the save prompt entirely.
            If mvFormShow = True Then
                If mv内容変更 = True Then
                    ' The current file path reaches wndSyuryoSelect through gvReturnVal, and the
                    ' choice comes back in gvEndType.
                    gvReturnVal = mvFilePath

                    wndSyuryoSelect.ShowDialog()
                    wndSyuryoSelect.Dispose()

                    ' A result of 0 saves, 1 closes without saving, and 2 leaves iRtn at 0, which
                    ' cancels the close and keeps the editor open.
                    Select Case gvEndType
                        Case 0
                            ' A layout never saved goes through btnSaveClick(0) and one loaded
                            ' from a file through btnSaveClick(1). The window closes only if the
                            ' save reports success, so a failed or abandoned save keeps the layout
                            ' open.
                            If mv新規登録 = True Then
                                If btnSaveClick(0) Then
                                    iRtn = 1
                                End If
                            Else
                                If btnSaveClick(1) Then
                                    iRtn = 1
                                End If
                            End If
                        Case 1
                            iRtn = 1
                        Case 2

                    End Select
                Else
                    iRtn = 1
                End If
            Else
                iRtn = 1
            End If

            If iRtn = 1 Then
                gvApriEnd = True

                ' Each waitX value marks a step of the shutdown so the error message can show how
                ' far it got.
                waitX = 0

                ' Timer1 is stopped first so it cannot fire again after the database below is
                ' closed.
                Timer1.Stop()

                waitX = 1

                waitX = 2

                waitX = 3

                waitX = 4

                waitX = 5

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
                ' Undo the close request so a later close runs the checks again from a clean
                ' state.
                gvReturnVal = ""
                gvApriEnd = False
                e.Cancel = True
            End If
        End If
Exit Sub
gtrapEnd:
        ' The program ends whichever button is pressed, because End follows unconditionally.
        MsgBox(Err.Description & "(" & Err.Number & ":idx:" & waitX & ")", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "Label Canvas")
        End
    End Sub

    Private Sub EditWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim rs As ADODB.Recordset
        Dim s As String

        ' Each ReDim upper bound is the highest control index, so (3) holds four controls. Adding
        ' a designer control means raising the bound and assigning it below, because the handler
        ' loops run over Length.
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

        For i = 0 To chkFontStyle.Length - 1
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

        mvFormShow = False
        mvDrawFlag = False
        mvDrawFlagP = False

        mvBarCodeFont = New Font("ＭＳ ゴシック", 9, FontStyle.Regular)

        mvMemoryFont = New Font("ＭＳ ゴシック", 8, FontStyle.Regular)

        ' Stops "&" in the label text being taken as an access-key marker, so it shows as typed.
        lbldummymoji.UseMnemonic = False

        ' Cleared before SetPrinterLabel, so the printer label starts with no device name.
        gvDeviceName = ""

        mvCurControl.Initialize()

        Call SetPrinterLabel()

        s = "SELECT * FROM 導入時処理"

        rs.Open(s, gvConnectS)

        With rs
            ' Only the first row is read. On an empty table gvCheckDigit and gvKeyBoard制御 keep
            ' whatever values they had before.
            If .EOF = False Then
                gvCheckDigit = False
                gvKeyBoard制御 = .Fields("keyboardseigyo").Value
            End If
            .Close()
        End With

        Call InitComboBox()

        Call SetMaxLength()

        ' ClearData also calls Init変数内容, so it can start a fresh layout on its own.
        Call Init変数内容()
        Call ClearData()

        Call btnSetControlClick(0)

    End Sub

    Private Sub SetPrinterLabel()
        lblPrinter.Text = "プリンター：" & gvDeviceName
    End Sub

    Private Sub SetMaxLength()
        ' These lengths match the widths passed to gfCommaEdit in ReadData: 3, 3 and 5.
        txtMojisu.MaxLength = 3
        BarCodeH.MaxLength = 3
        txtNagasa.MaxLength = 5
    End Sub

    Private Sub Set日付(ByVal dt As String)
        Hizuke.Text = "入力日：" & gfSlashEdit(dt, 1, True) & "(" & gfGetYoubi(dt) & ")"
    End Sub

    Private Sub ClearData()
        Dim s As String

        s = gfDateToStr()

        Call Init変数内容()

        mvDenpyoNo = GetDenpyoNo()
        lblDenpyoNo.Text = "管理番号：" & mvDenpyoNo

        Call Set日付(s)

        txtTitle.Text = ""
        txtNyuryoku.Visible = False
        lblCSVFile.Text = ""
        lblFileName.Text = ""

        Call SetControlSettei(1, -1)
        Call SetControlSettei(3, -1)
        Call SetControlSettei(4, -1)
        Call SetControlSettei(5, -1)
        Call SetControlSettei(6, -1)
        Call SetControlSettei(0, -1)

        ToolStripMenuItem_Delete.Enabled = False
    End Sub

    Private Function GetDenpyoNo() As String
        Dim rs As ADODB.Recordset
        Dim s As String
        Dim no As String

        rs = New ADODB.Recordset

        s = "      SELECT * FROM labeldatad"
        s = s & " ORDER BY denpyono DESC"

        ' The highest stored denpyono plus one becomes the next number. With an empty table it
        ' starts from "0", so the first layout gets 1, and a stored 41 gives 42, formatted to 8
        ' digits.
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

    Private Sub Init変数内容()
        mvChangeEvent = True

        ' The panel's current position is recorded as the drawing origin each time a layout is
        ' reset.
        mvPanelX0 = PictureBox1.Left
        mvPanelY0 = PictureBox1.Top

        mv新規登録 = True
        mvFilePath = ""

        gvControlCnt = 0

        mvCurControl.Index = -1
        mvCurControl.OverIdx = -1
        mvCurControl.MouseDownF = False

        gvControlRirekiCnt = 0

        mvCSVNoT = 1
        mvCSVNoB = 1
        mvCSVNoQ = 1

        mvGazouPath = ""

        mv塗りつぶし(0) = -1
        mv塗りつぶし(1) = 1
        mv塗りつぶし(2) = 6

        gvCSVDataH.FilePath = ""
        gvCSVDataH.injihani = ""
        gvCSVDataH.sheetname = ""

        ' "<END>" in the first history slot marks the history as empty, matching
        ' gvControlRirekiCnt = 0.
        gvControlRireki(0, 0).Meisyo = "<END>"

        mvClickCount = 0
        ' A fresh layout counts as unchanged, so closing right after a reset asks nothing.
        mv内容変更 = False
        mvControlRirekiCntMax = 0

        gv内蔵フォント(0) = 0
        gv内蔵フォント(1) = 1
        gv内蔵フォント(2) = 2
        gv内蔵フォント(3) = 3
        gv内蔵フォント(4) = 4
        gv内蔵フォント(5) = 5
        gv内蔵フォント(6) = 6
        gv内蔵フォント(7) = 7
        ' From index 8 on, the value is one above the index: index 8 holds 9 and index 11 holds
        ' 12.
        gv内蔵フォント(8) = 9
        gv内蔵フォント(9) = 10
        gv内蔵フォント(10) = 11
        gv内蔵フォント(11) = 12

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

    ' ---- 未実装 (保存) ----
    Private Function btnSaveClick(ByVal mode As Short) As Boolean
    End Function
End Class
