' Lets the user map each label item whose text comes from a CSV source to a column of a CSV or
' Excel file, choose which data rows to print, set the copy count and pick a printer, then either
' returns "印刷" in gvReturnVal or opens a preview. Load wires the button and option handlers,
' resets form state and fills the printer list. Shown builds the item grid from gvControl and then
' calls ShowExcelFile, which loads the file into gvCSVData and the data grid. mvMode picks whether
' mouse actions on the data grid select print rows (0) or assign a column to the chosen item (1).
' Row choices live in gv印刷行数 and are kept in step with the PrintHani text in both directions, and
' column choices are held in gvCSVDataH.retsusu until WriteData copies them back to gvControl.
Imports System.Drawing.Printing
Imports CSJLabelLib

Public Class CSVSettei
    ''' <summary>
    ''' Column and row of the last clicked cell in DataGridviewCtr; -1 means no item is chosen, and
    ''' mvOldY doubles as the index into the gvCSVDataH item arrays because grid row i was built
    ''' from item i.
    ''' </summary>
    Dim mvOldX As Integer
    Dim mvOldY As Integer

    ''' <summary>
    ''' Values of the trailing digit in the function button names, which FunctionKey_Click compares
    ''' against; preview is button 2, yet it maps to gvFuncKeyCode(1).
    ''' </summary>
    Const mc印刷 As Short = 0
    Const mc中止 As Short = 1
    Const mcプレビュー As Short = 2

    ''' <summary>
    ''' This gates the TextChanged handlers, and it is set True when a text box gains focus.
    ''' </summary>
    Private mvChangeEvent As Boolean
    ''' <summary>
    ''' This gates optGyoRetsu's CheckedChanged, so choosing an item switches to column mode before
    ''' any text box has had focus.
    ''' </summary>
    Private mvChangeEventR As Boolean
    ''' <summary>
    ''' Filled in Load from the designer controls so one handler each can serve the function buttons
    ''' and the two mode options.
    ''' </summary>
    Private functionkey() As Button
    Private optGyoRetsu() As RadioButton
    ''' <summary>
    ''' Name of the text box that last had focus, so ReadData knows which one to reformat when focus
    ''' moves on.
    ''' </summary>
    Private mvCurFocus As String

    Private mvCurIndex As Integer
    Private mvDenpyoNo As String
    ''' <summary>
    ''' Column and row counts of the loaded data, capped at 100 and 10000; gvCSVData is sized one
    ''' larger in each dimension, so index mvMaxY of the row flag arrays is a spare slot past the
    ''' last data row.
    ''' </summary>
    Private mvMaxX As Integer
    Private mvMaxY As Integer

    'データグリッドビューの列行見出し文字色
    Private mvColOver As Color = System.Drawing.Color.FromArgb(255, 85, 85)

    Private mvFilePath As String
    Private mvSheetName As String
    ''' <summary>
    ''' Data grid row header colours: the first for rows not selected for printing, the second for
    ''' selected rows.
    ''' </summary>
    Private mvHeaderColR As Color = Color.FromArgb(170, 170, 170)
    Private mvCheckColR As Color = Color.FromArgb(255, 170, 170)
    Private PrinterPostList(9999) As String

    Private mvOldDeviceName As String
    ''' <summary>
    ''' True means closing the form by any route other than print or preview writes the settings
    ''' back in FormClosing.
    ''' </summary>
    Private mvTyushiFlag As Boolean

    ''' <summary>
    ''' Grid row indices under the pointer at mouse down and mouse up; HitTest gives -1 when the
    ''' point is not on a row, which makes SetSelList do nothing.
    ''' </summary>
    Private mvMouseDownY As Integer
    Private mvMouseUpY As Integer
    ''' <summary>
    ''' Modifier seen at mouse down: "Shift", "Control" or an empty string for a plain click.
    ''' </summary>
    Private mvDownKey As String
    ''' <summary>
    ''' 0 means data grid clicks select print rows; 1 means a click assigns a column to the item
    ''' chosen in DataGridviewCtr.
    ''' </summary>
    Private mvMode As Int16

    ''' <summary>
    ''' Loads the file into gvCSVData only when its last-write stamp differs from the stored one and
    ''' the user agrees; otherwise the data already in gvCSVData is redisplayed as it is.
    ''' </summary>
    Private Sub ShowExcelFile()
        Dim xlsWorksheet As ClosedXML.Excel.IXLWorksheet
        Dim i, j, k, i2 As Integer
        Dim vl As String
        Dim changed As Boolean
        Dim extension As String
        Dim arr_field() As String
        Dim mvFirstFlag As Boolean
        Dim bColor As Color = Color.FromArgb(170, 170, 170)
        Dim SheetName As String = ""
        Dim strs As String
        Dim lastWrite As Date
        Dim timeStr As String
        Dim r As Short

        ' The path and saved sheet name come from gvCSVDataH, which the calling code fills before
        ' showing the form.
        Dim filepath As String = gvCSVDataH.FilePath
        Dim filename As String = System.IO.Path.GetFileName(filepath)
        If gfExcelOpenCheck(filepath) = False Then
            gfMsgBoxP("CSVファイルの読み込みに失敗しました。" & vbCrLf &
                "CSVファイルが開いている場合は閉じて下さい。")
            Me.Close()
        Else
            lastWrite = System.IO.File.GetLastWriteTime(filepath)
            timeStr = lastWrite.ToString("yyyyMMddHHmmss")
            ' The stamp is compared as a "yyyyMMddHHmmss" string; when the stamps match no prompt
            ' is shown and changed keeps its default of False.
            If gvCSVDataH.KoushinNitiji <> timeStr Then
                r = gfMsgBox("CSVファイルが更新されています。" & vbCrLf &
                       "再読み込みしますか？", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Label Canvas")
                If r = MsgBoxResult.Ok Then
                    changed = True
                Else
                    changed = False
                End If
            End If
            Try
                ' Both the CSV and Excel branches ReDim gvCSVData, gvOverData and gv印刷行数, so the
                ' row flags start cleared after every reload.
                If changed = True Then
                    If System.IO.File.Exists(filepath) = False Then
                        Call gfMsgBoxP("ファイルが見つかりません。")
                        gvReturnVal = ""
                        Me.Close()
                        Exit Sub
                    End If
                    extension = StrConv(IO.Path.GetExtension(filepath), VbStrConv.Uppercase)
                    mvFirstFlag = True
                    If extension = ".CSV" Then
                        ' Lines are read with the system default ANSI encoding, not UTF-8.
                        Using objCSV As New IO.StreamReader(filepath, System.Text.Encoding.Default)
                            ' The row count comes from a separate pass over the file, so the read
                            ' loop stops at whichever comes first, end of stream or mvMaxY lines.
                            mvMaxY = gfGetLinesOfTextFile(filepath)
                            If mvMaxY > 10000 Then mvMaxY = 10000

                            i2 = 0
                            Do While objCSV.Peek >= 0 AndAlso i2 < mvMaxY 'ファイルから1行だけ読み込む
                                Dim eachLine As String = objCSV.ReadLine()
                                ' Each line is split at every comma. The first line fixes the
                                ' column count, shorter lines are padded with empty strings and
                                ' longer lines are cut, e.g. a first line "a,b,c" gives mvMaxX 3
                                ' and a later line "x" is stored as "x", "", "".
                                arr_field = Split(eachLine, ",")

                                If mvFirstFlag = True Then
                                    mvMaxX = UBound(arr_field) + 1
                                    If mvMaxX > 100 Then mvMaxX = 100
                                    mvFirstFlag = False
                                    ' The bounds are upper indices, so gvCSVData(3, 20) holds 4 by
                                    ' 21 slots, one spare in each dimension beyond the data.
                                    ReDim gvCSVData(mvMaxX, mvMaxY)
                                    ReDim gvOverData(mvMaxY)
                                    ReDim gv印刷行数(mvMaxY)
                                End If

                                For j = 0 To mvMaxX - 1
                                    If j <= UBound(arr_field) Then
                                        vl = arr_field(j)
                                    Else
                                        vl = ""
                                    End If
                                    gvCSVData(j, i2) = vl
                                Next
                                i2 = i2 + 1
                            Loop
                            objCSV.Close()
                        End Using
                    Else
                        Using xw As New ClosedXML.Excel.XLWorkbook(filepath)
                            With DataGridviewEx1
                                .Rows.Clear()
                                .Columns.Clear()

                                ' The first worksheet is the default; a sheet whose name equals
                                ' the saved sheetname replaces it, and if several share that name
                                ' the last one wins.
                                If xw.Worksheets.Count > 0 Then
                                    SheetName = xw.Worksheet(1).Name
                                    For j = 0 To xw.Worksheets.Count - 1
                                        strs = xw.Worksheet(j + 1).Name
                                        If strs = gvCSVDataH.sheetname Then
                                            SheetName = strs
                                        End If
                                    Next
                                End If

                                xlsWorksheet = xw.Worksheet(SheetName)

                                ' LastColumnUsed and LastRowUsed return Nothing on an empty sheet,
                                ' and If() turns that into 0, so an empty sheet yields no rows and
                                ' no columns.
                                mvMaxX = If(xlsWorksheet.LastColumnUsed?.ColumnNumber, 0)
                                mvMaxY = If(xlsWorksheet.LastRowUsed?.RowNumber, 0)

                                If mvMaxX > 100 Then mvMaxX = 100
                                If mvMaxY > 10000 Then mvMaxY = 10000
                                ReDim gvCSVData(mvMaxX, mvMaxY)
                                ReDim gvOverData(mvMaxY)
                                ReDim gv印刷行数(mvMaxY)
                                ' Worksheet cells are 1-based, hence the +1 on both indices when
                                ' copying into the 0-based gvCSVData.
                                For i2 = 0 To mvMaxY - 1
                                    Call gsUpdate状況2(mvMaxY - 1, i2)
                                    For j = 0 To mvMaxX - 1
                                        If xlsWorksheet.Cell(i2 + 1, j + 1).Value = Nothing Then
                                            vl = ""
                                        Else
                                            vl = xlsWorksheet.Cell(i2 + 1, j + 1).Value
                                        End If
                                        gvCSVData(j, i2) = vl
                                    Next
                                Next
                            End With
                        End Using
                    End If
                    ' Storing the stamp lets the next showing of the form skip the reload while
                    ' the file is unchanged.
                    gvCSVDataH.KoushinNitiji = timeStr
                Else
                    ' Recovers the counts from the array shape: after ReDim gvCSVData(5, 20),
                    ' GetLength(0) is 6 and GetLength(1) is 21, giving mvMaxX 5 and mvMaxY 20.
                    mvMaxX = gvCSVData.GetLength(0) - 1
                    mvMaxY = gvCSVData.GetLength(1) - 1
                End If

                ' The grid stays hidden while columns and rows are added and is shown once it is
                ' filled.
                DataGridviewEx1.Visible = False

                Dim column As DataGridViewTextBoxColumn
                ' Column headers show 1-based numbers, matching the 1-based column numbers stored
                ' in retsusu.
                For j = 0 To mvMaxX - 1
                    column = New DataGridViewTextBoxColumn()
                    column.Name = "clm" & j
                    column.HeaderText = j + 1
                    column.Width = 100

                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                    DataGridviewEx1.Columns.Add(column)
                Next

                For i = 0 To mvMaxX - 1
                    DataGridviewEx1.Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    DataGridviewEx1.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable     'クリックしてもソートしない(プログラムでのソートは可)

                    DataGridviewEx1.Columns.Item(i).HeaderCell.Style.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)
                    DataGridviewEx1.Columns.Item(i).HeaderCell.Style.BackColor = mvHeaderColR
                Next
                DataGridviewEx1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)

                DataGridviewEx1.RowHeadersWidth = 70
                ' Row headers carry 1-based row numbers, the same numbering PrintHani uses.
                For i = 0 To mvMaxY - 1
                    DataGridviewEx1.Rows.Add()
                    k = DataGridviewEx1.Rows.Count - 1
                    DataGridviewEx1.Rows(k).HeaderCell.Value = CStr(i + 1)
                    DataGridviewEx1.Rows(k).HeaderCell.Style.BackColor = mvHeaderColR

                    For j = 0 To mvMaxX - 1
                        vl = gvCSVData(j, i)
                        DataGridviewEx1.Rows(k).Cells(j).Value = vl
                    Next
                    ' Alternate rows take gvLineColor0 and gvLineColor1, e.g. grid row 0 gets
                    ' gvLineColor0 and row 1 gets gvLineColor1.
                    If k Mod 2 = 0 Then
                        DataGridviewEx1.Rows(k).DefaultCellStyle.BackColor = gvLineColor0
                    Else
                        DataGridviewEx1.Rows(k).DefaultCellStyle.BackColor = gvLineColor1
                    End If
                Next
                DataGridviewEx1.Visible = True
                ' mvChangeEvent is still False at this point, so restoring the saved range text
                ' does not run PrintHani_TextChanged and does not reparse it into the row flags.
                PrintHani.Text = gvCSVDataH.injihani
            Catch ex As Exception
                Dim msg As String = ex.Message.ToString
                gsWriteLog(Me.Name & ".ShowExcelFile() error:" & msg)
                MsgBox("Excel、CSVファイル読み込み中にエラーが発生しました。" & vbCrLf &
                   "他のプログラムを閉じ、再度実行してください。", MsgBoxStyle.Critical, "Label Canvas")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the three-column item grid, gathers every CSV-sourced control into the gvCSVDataH
    ''' arrays and then loads the data file; it runs after Load, so the gates and printer list are
    ''' already set.
    ''' </summary>
    Private Sub CSVSettei_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim i As Integer
        With DataGridviewCtr
            .Rows.Clear()

            Dim column As DataGridViewTextBoxColumn
            column = New DataGridViewTextBoxColumn()
            column.Name = "clm1"
            column.HeaderText = "項目"
            column.Width = 50
            .Columns.Add(column)
            column = New DataGridViewTextBoxColumn()
            column.Name = "clm2"
            column.HeaderText = "列数"
            column.Width = 50
            .Columns.Add(column)

            column = New DataGridViewTextBoxColumn()
            column.Name = "clm4"
            column.HeaderText = "１枚目の印字内容"
            column.Width = 300
            .Columns.Add(column)


            For i = 0 To 2
                .Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable     'クリックしてもソートしない(プログラムでのソートは可)

                .Columns.Item(i).HeaderCell.Style.Font = New Font("ＭＳ ゴシック", 12, FontStyle.Regular)
                .Columns.Item(i).HeaderCell.Style.BackColor = Color.FromArgb(51, 184, 162)
                .Columns.Item(i).HeaderCell.Style.ForeColor = Color.FromArgb(255, 255, 255)
            Next

            .DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 14, FontStyle.Regular)
            Dim j As Integer = 0
            ' Only controls whose TextType is LABEL_CSV are kept, packed densely from index 0, so
            ' item j of gvCSVDataH and row j of DataGridviewCtr always describe the same control.
            For i = 0 To gvControlCnt - 1
                Debug.Print("c:" & gvControl(i).Meisyo)
                If gvControl(i).TextType = CShort(LABEL_TEXTTYPE.LABEL_CSV) Then
                    gvCSVDataH.meisyo(j) = gvControl(i).Meisyo
                    ' Barcode controls contribute their BarCodeText, and all other controls their
                    ' Text, as the item label.
                    If gvControl(i).t = LABEL_OBJTYPE.LABEL_BARCODE Then
                        gvCSVDataH.koumoku(j) = gvControl(i).BarCodeText
                    Else
                        gvCSVDataH.koumoku(j) = gvControl(i).Text
                    End If
                    gvCSVDataH.retsusu(j) = gvControl(i).Retsusu
                    gvCSVDataH.mojisu(j) = gvControl(i).Mojisu
                    gvCSVDataH.controltype(j) = gvControl(i).t
                    gvCSVDataH.orikaesi(j) = CShort(gvControl(i).Orikaesi)
                    j = j + 1
                End If
            Next
            gvCSVDataH.koumokusu = CShort(j)

            ' The third column starts empty and is filled later from the data when a column is
            ' assigned or the print range changes.
            For i = 0 To gvCSVDataH.koumokusu - 1
                .Rows.Add(gvCSVDataH.koumoku(i), gvCSVDataH.retsusu(i), "")
                .Rows(i).Height = 30

            Next


        End With

        Call ShowExcelFile()
    End Sub
    ''' <summary>
    ''' Clicking an item switches to column mode and records which item a later data grid click will
    ''' assign a column to.
    ''' </summary>
    Private Sub DataGridviewCtr_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridviewCtr.CellClick
        ' Setting this option fires optGyoRetsu_CheckedChanged, which sets mvMode to 1 because
        ' mvChangeEventR is True from Init変数内容.
        optGyoRetsu(1).Checked = True

        Dim iX As Integer
        Dim iY As Integer
        iX = DataGridviewCtr.CurrentCellAddress.X
        iY = DataGridviewCtr.CurrentCellAddress.Y

        ' Clearing the data grid's current cell means the next data grid click raises CellClick
        ' even on the cell that was current before.
        DataGridviewCtr.Rows(iY).Selected = True
        DataGridviewEx1.CurrentCell = Nothing

        mvOldX = iX
        mvOldY = iY
    End Sub

    ''' <summary>
    ''' Runs before Shown, so the printer list and form state are ready before ShowExcelFile loads
    ''' data.
    ''' </summary>
    Private Sub CSVSettei_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call gsFormPosition(Me, Nothing)

        ' Upper bounds 2 and 1 give three function buttons and two option buttons.
        ReDim functionkey(2)
        ReDim optGyoRetsu(1)

        functionkey(0) = _FunctionKey_0
        functionkey(1) = _FunctionKey_1
        functionkey(2) = _FunctionKey_2

        optGyoRetsu(0) = optGyoRetsu_0
        optGyoRetsu(1) = optGyoRetsu_1

        Dim i As Integer
        For i = 0 To functionkey.Length - 1
            AddHandler functionkey(i).Click, AddressOf FunctionKey_Click
        Next
        For i = 0 To optGyoRetsu.Length - 1
            AddHandler optGyoRetsu(i).CheckedChanged, AddressOf optGyoRetsu_CheckedChanged
        Next

        ' DataGridViewのDoubleBufferedプロパティをtrueにする
        Dim t As Type = GetType(DataGridView)
        ' DoubleBuffered is a protected property of DataGridView, so it is reached through
        ' reflection with NonPublic and Instance binding flags.
        Dim bff As System.Reflection.PropertyInfo =
            t.GetProperty("DoubleBuffered",
            System.Reflection.BindingFlags.NonPublic Or
            System.Reflection.BindingFlags.Instance)
        bff.SetValue(DataGridviewEx1, True, Nothing)
        bff.SetValue(DataGridviewCtr, True, Nothing)

        ' Keeps whatever gvReturnVal held on entry, then clears it so the form can use it for its
        ' own result.
        mvDenpyoNo = CStr(gvReturnVal)
        gvReturnVal = ""
        gvCSVDataH.Initialize()
        btnProperty.Text = "プリンタの" & vbCrLf & "プロパティ"

        Call InitComboBox()
        Call Init変数内容()
        SetPrinterName()
    End Sub

    Private Sub InitComboBox()
    End Sub

    '------------------------------------------------------------------------------
    '　機能：ファンクションキーのクリック時の処理
    '------------------------------------------------------------------------------
    Private Sub FunctionKey_Click(sender As Object, e As EventArgs)
        ' Characters 14 and 15 of the sender name give the button index; in "_FunctionKey_2"
        ' character 14 is "2", which maps to preview. Each button is turned into the matching key
        ' code and passed to CSVSettei_KeyDown, so buttons and keys share one path.
        Select Case CInt(gfStrMid(sender.name, 14, 2))

            Case mc印刷
                Call CSVSettei_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(0) Or 0))

            Case mcプレビュー
                Call CSVSettei_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(1) Or 0))

            Case mc中止
                Call CSVSettei_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(gvFuncKeyCode(11) Or 0))

        End Select
    End Sub

    ''' <summary>
    ''' Puts the form into its starting state: text box events gated off, option events enabled, no
    ''' item chosen and no selection.
    ''' </summary>
    Private Sub Init変数内容()
        mvChangeEvent = False
        ' Option events are enabled from the start so that clicking an item can switch to column
        ' mode before any text box has had focus.
        mvChangeEventR = True
        mvOldX = -1
        mvOldY = -1
        gvReturnVal = ""

        PrintHani.Text = ""

        ' The copy count starts at 1, formatted by gfCommaEdit.
        Maisu.Text = gfCommaEdit(1, 3, 0, 0, 0)

        mvFilePath = gvCSVDataH.FilePath
        mvSheetName = gvCSVDataH.sheetname

        ' The starting printer is kept so print and FormClosing can tell whether the user chose
        ' another one.
        mvOldDeviceName = gvDeviceName
        ' Starts True so that closing with the window's close box also writes the settings back;
        ' only print and preview clear it.
        mvTyushiFlag = True
        gvLabelInfo.PrinterChange = False

        mvMouseDownY = 0
        mvMouseUpY = 0
    End Sub

    ''' <summary>
    ''' Validates before print or preview: copy count above zero, user confirmation when the range
    ''' is empty (all rows print), and each item's column within the loaded column count.
    ''' </summary>
    Private Function CheckWriteData() As Boolean
        Dim r As Integer

        If gfVal(Maisu.Text) <= 0 Then
            r = gfMsgBox("印刷枚数を指定して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Label Canvas")
            Return False
        End If

        '印刷行のチェック

        If Trim(PrintHani.Text) = "" Then
            ' Returns False unless the user answers OK; an empty range is then accepted.
            r = gfMsgBox("印刷行が空白の場合、全行が印刷されます。" & vbCrLf &
                         "よろしいですか？", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Label Canvas")
            If r = MsgBoxResult.Ok Then
            Else
                Return False
            End If
        End If

        '列数のチェック
        Dim i As Integer
        Dim ngFlag As Boolean = False
        Dim maxCol As Integer = gvCSVData.GetLength(0) - 1
        ' A column number above mvMaxX fails, e.g. item column 7 against a 5-column file; 0,
        ' meaning no column assigned, passes this check.
        For i = 0 To gvCSVDataH.koumokusu - 1
            If gvCSVDataH.retsusu(i) > mvMaxX Then
                ngFlag = True
            End If
        Next
        If ngFlag = True Then
            gfMsgBoxP("列数を指定して下さい。")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves the range text and copy count into gvCSVDataH and copies every item's column back into
    ''' the gvControl entries that share its Meisyo.
    ''' </summary>
    Private Sub WriteData()
        Dim i As Integer
        Dim j As Integer
        gvCSVDataH.injihani = Trim(PrintHani.Text)
        gvCSVDataH.Maisu = CShort(gfVal(Maisu.Text))
        ' A count of 0 becomes 1; this matters on the FormClosing path, which runs without
        ' CheckWriteData.
        If gvCSVDataH.Maisu = 0 Then
            gvCSVDataH.Maisu = 1
        End If

        '入力項目の列情報をgvControlに反映させる
        For i = 0 To gvCSVDataH.koumokusu - 1
            ' Matching is by Meisyo, so every gvControl entry with the same name receives the
            ' item's column.
            For j = 0 To gvControlCnt - 1
                If gvCSVDataH.Meisyo(i) = gvControl(j).Meisyo Then
                    gvControl(j).Retsusu = gvCSVDataH.retsusu(i)
                End If
            Next
        Next
    End Sub

    Private Sub DataGridviewCtr_Scroll(sender As Object, e As ScrollEventArgs) Handles DataGridviewCtr.Scroll

    End Sub

    '------------------------------------------------------------------------------
    '　機能：キーボードが押された時の処理
    '　引数：e = KeyEventArgs
    '------------------------------------------------------------------------------
    Private Sub CSVSettei_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Dispatches print, preview and cancel by comparing the key code with entries 0, 1 and 11
        ' of gvFuncKeyCode; FunctionKey_Click calls this method too.
        Dim keyCode As Short
        Dim shift As Short
        Dim dllret As Short
        Dim fromLeft As Boolean
        Dim ret2 As Boolean

        keyCode = e.KeyCode
        shift = e.KeyData \ &H10000      '上位16ビットを取り出し

        Select Case keyCode
            Case gvFuncKeyCode(0)      '印刷
                ret2 = CheckWriteData()
                If ret2 = False Then
                    Exit Sub
                End If

                ret2 = CheckPrinter()
                If ret2 = False Then
                    Exit Sub
                End If

                ' Cleared before closing so FormClosing does not write the settings a second time.
                mvTyushiFlag = False

                Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName)
                Cursor.Current = Cursors.Default

                ' The column choices are written to gvControl before the caller sees the "印刷"
                ' result.
                WriteData()
                Call gsPutIniString("Insatsu", "ListPrinter", gvDeviceName)

                gvReturnVal = "印刷"
                ' A different printer from the one at load raises PrinterChange so the caller can
                ' act on it.
                If mvOldDeviceName <> gvDeviceName Then
                    gvLabelInfo.PrinterChange = True
                End If
                Me.Close()
            Case gvFuncKeyCode(1)      '印刷プレビュー
                ret2 = CheckWriteData()
                If ret2 = False Then
                    Exit Sub
                End If

                ret2 = CheckPrinter()
                If ret2 = False Then
                    Exit Sub
                End If

                ' The form stays open after a preview, and mvTyushiFlag stays False, so a later
                ' close skips the FormClosing write-back; WriteData has already run by then.
                mvTyushiFlag = False

                Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName)
                Cursor.Current = Cursors.Default
                WriteData()
                Call gsPutIniString("Insatsu", "ListPrinter", gvDeviceName)

                ' The preview form is shown modally and disposed afterwards, so each preview
                ' starts from a new instance.
                LabelInsatsuPrev.ShowDialog()
                LabelInsatsuPrev.Dispose()
            Case gvFuncKeyCode(11)     '中止
                ' Cancel still writes the settings back: the True flag makes FormClosing call
                ' WriteData and clear gvReturnVal.
                mvTyushiFlag = True
                Me.Close()
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Called on each text box Enter to finish the one that had focus before; it always returns
    ''' True.
    ''' </summary>
    Private Function ReadData() As Boolean
        ' Turned off first so that reformatting Maisu below does not run its TextChanged check;
        ' the Enter handlers turn it back on afterwards.
        mvChangeEvent = False
        gvReturnVal = ""

        Select Case mvCurFocus
            Case "Maisu"
                Maisu.Text = gfCommaEdit(gfVal(Maisu.Text), 3, 0, 0, 0)
        End Select
        mvCurFocus = ""

        Return True
    End Function

    ''' <summary>
    ''' In column mode, assigns the clicked column to the chosen item after checking that text items
    ''' fit their character limit on the rows to be printed.
    ''' </summary>
    Private Sub DataGridviewEx1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridviewEx1.CellClick
        Debug.Print("DataGridviewEx1_CellClick")
        ' Row mode is served by the MouseDown and MouseUp handlers, so clicks are ignored here.
        If mvMode = 0 Then
            Exit Sub
        ElseIf mvMode = 1 Then
            If mvOldY < 0 Then
                gfMsgBoxP("変更したい項目を選択して下さい。")
                Exit Sub
            End If
        End If

        Dim i As Integer
        Dim iX As Integer
        Dim iY As Integer
        Dim mvErrMsg As String
        Dim mojisu As Integer
        Dim j As Integer
        Dim OverNum As Integer
        ' Working copy of the print row flags; when no row is flagged, every row is checked,
        ' matching the rule that an empty range prints all rows.
        Dim tmpGv印刷行数(UBound(gv印刷行数)) As Short

        Dim exist印刷行 As Boolean = False

        For i = 0 To UBound(gv印刷行数)
            If gv印刷行数(i) = 1 Then exist印刷行 = True
        Next
        If exist印刷行 = True Then
            For i = 0 To UBound(gv印刷行数)
                tmpGv印刷行数(i) = gv印刷行数(i)
            Next
        Else
            For i = 0 To UBound(gv印刷行数)
                tmpGv印刷行数(i) = 1
            Next
        End If

        iX = DataGridviewEx1.CurrentCellAddress.X
        iY = DataGridviewEx1.CurrentCellAddress.Y

        ' Only text controls whose orikaesi is 0 are length-checked; other control types and other
        ' orikaesi values are assigned without a check.
        If gvCSVDataH.controltype(mvOldY) = gcTypeText Then
            '桁数オーバーのチェック
            OverNum = 0
            ' The loop stops before the last index, which is the spare slot past the data rows, so
            ' at most mvMaxY rows are collected and the "<<END>>" marker at gvOverData(OverNum)
            ' still fits.
            For j = 0 To UBound(tmpGv印刷行数) - 1
                If tmpGv印刷行数(j) = 1 Then
                    If gvCSVDataH.orikaesi(mvOldY) = 0 Then
                        ' A row is over when gfStrLen of its value exceeds the item's mojisu; each
                        ' such row is recorded with its value, row index and length.
                        mojisu = gfStrLen(gvCSVData(iX, j))
                        If mojisu > gvCSVDataH.mojisu(mvOldY) Then
                            gvOverData(OverNum).koumoku = gvCSVData(iX, j)
                            gvOverData(OverNum).meisaino = CShort(j)
                            gvOverData(OverNum).mojisu = CShort(mojisu)
                            OverNum = OverNum + 1
                        End If
                    End If
                End If
            Next

            If OverNum > 0 Then
                ' Marks the end of the list for CSVError, which is shown modally.
                gvOverData(OverNum).koumoku = "<<END>>"
                CSVError.ShowDialog()
                CSVError.Dispose()
                ' CSVError reports acceptance by setting gvReturnVal to "OK": the item row is then
                ' coloured mvColOver and the assignment goes ahead; any other answer restores the
                ' row colour and keeps the previous column.
                If gvReturnVal = "OK" Then
                    gvReturnVal = ""
                    DataGridviewCtr.Rows(mvOldY).DefaultCellStyle.BackColor = mvColOver
                    DataGridviewCtr.CurrentCell = Nothing
                Else
                    DataGridviewCtr.Rows(mvOldY).DefaultCellStyle.BackColor = gvLineColor0
                    Exit Sub
                End If
            End If
        End If

        ' The preview cell shows the value from the first row that will print, e.g. with rows 3 to
        ' 5 flagged it shows row index 2.
        For j = 0 To UBound(tmpGv印刷行数)
            If tmpGv印刷行数(j) = 1 Then
                iY = j
                Exit For
            End If
        Next

        DataGridviewEx1.Columns(iX).Selected = True
        ' The stored column is 1-based, so a click in grid column index 2 stores 3 both in the
        ' grid and in retsusu.
        DataGridviewCtr.Item(1, mvOldY).Value = iX + 1
        DataGridviewCtr.Item(2, mvOldY).Value = gvCSVData(iX, iY)

        '列数の更新
        gvCSVDataH.retsusu(mvOldY) = CShort(iX + 1)
    End Sub

    ''' <summary>
    ''' Finishes the previous text box, then opens the TextChanged gate and selects the whole text
    ''' so typing replaces it.
    ''' </summary>
    Private Sub Maisu_Enter(sender As Object, e As EventArgs) Handles Maisu.Enter
        If ReadData() = False Then Exit Sub
        Message.Text = "印刷枚数を入力して下さい．"
        mvCurFocus = "Maisu"

        ' Set after ReadData, because ReadData closes the gate.
        mvChangeEvent = True

        With Maisu
            .BackColor = ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(.Text)
        End With
    End Sub


    Private Sub Maisu_Leave(sender As Object, e As EventArgs) Handles Maisu.Leave
        With Maisu
            .BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End With
    End Sub

    Private Sub Maisu_MouseClick(sender As Object, e As MouseEventArgs) Handles Maisu.MouseClick
        Maisu.SelectAll()
    End Sub

    ''' <summary>
    ''' The length check runs only once Maisu has had focus, not when code sets the text while the
    ''' gate is closed.
    ''' </summary>
    Private Sub Maisu_TextChanged(sender As Object, e As EventArgs) Handles Maisu.TextChanged
        If mvChangeEvent = False Then Exit Sub
        Call gsCheckLength(999, 0, Nothing)
    End Sub


    Private Sub Maisu_Click(sender As Object, e As EventArgs) Handles Maisu.Click
        Call gsSoftKey()
    End Sub

    Private Sub PrintHani_Click(sender As Object, e As EventArgs) Handles PrintHani.Click
        Call gsSoftKey()
    End Sub

    ''' <summary>
    ''' Entering the range box also switches to row mode, which clears the chosen item through
    ''' optGyoRetsu_CheckedChanged.
    ''' </summary>
    Private Sub PrintHani_Enter(sender As Object, e As EventArgs) Handles PrintHani.Enter
        If ReadData() = False Then Exit Sub
        Message.Text = "印刷範囲を入力して下さい．"
        mvCurFocus = "PrintHani"

        mvChangeEvent = True

        With PrintHani
            .BackColor = ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(.Text)
        End With
        optGyoRetsu(0).Checked = True
    End Sub

    Private Sub PrintHani_Leave(sender As Object, e As EventArgs) Handles PrintHani.Leave
        With PrintHani
            .BackColor = ColorTranslator.FromOle(&HFFFFFF)
        End With

    End Sub

    Private Sub PrintHani_MouseClick(sender As Object, e As MouseEventArgs) Handles PrintHani.MouseClick

    End Sub

    ''' <summary>
    ''' Reparses the typed range into gv印刷行数, recolours row headers, then refreshes each item's
    ''' preview from the first selected row.
    ''' </summary>
    Private Sub PrintHani_TextChanged(sender As Object, e As EventArgs) Handles PrintHani.TextChanged
        If mvChangeEvent = False Then Exit Sub

        Set印刷行数()

        Dim i As Integer
        Dim str As String
        Dim firstLine As Integer
        Dim targetCol As Integer
        ' firstLine stays 0 when no row is flagged, so previews then come from the first data row.
        For i = 0 To UBound(gv印刷行数)
            If gv印刷行数(i) = 1 Then firstLine = i : Exit For
        Next
        For i = 0 To CInt(gvCSVDataH.koumokusu) - 1
            ' Items with no column (0) or a column past the loaded data keep their current preview
            ' text.
            If mvMaxX >= gvCSVDataH.retsusu(i) And gvCSVDataH.retsusu(i) > 0 Then
                targetCol = CInt(gvCSVDataH.retsusu(i)) - 1     '印刷列
                str = gvCSVData(targetCol, firstLine)
                DataGridviewCtr.Item(2, i).Value = str
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns the range text into row flags: the text "2,4-6" flags indices 1, 3, 4 and 5 and clears
    ''' all others.
    ''' </summary>
    Private Sub Set印刷行数()
        Dim i As Integer
        Dim x As Integer
        Dim SplitData() As String
        Dim SplitData2() As String
        ' Local copy of the upper bound taken before ReDim; it shadows the field of the same name,
        ' and ReDim at that size zeroes every flag.
        Dim mvMaxY As Integer = UBound(gv印刷行数)

        ReDim gv印刷行数(mvMaxY)

        SplitData = Split(PrintHani.Text, ",")

        For i = 0 To UBound(SplitData)
            ' Empty parts, such as those from ",," or a trailing comma, and the value "0" are
            ' skipped.
            If SplitData(i) <> "" And SplitData(i) <> "0" Then  '空欄とゼロは飛ばす
                If SplitData(i).IndexOf("-") = -1 Then
                    ' A row number greater than the upper bound plus one is ignored, so numbers
                    ' past the data do not raise an index error here.
                    If CDbl(SplitData(i)) - 1 <= mvMaxY Then
                        gv印刷行数(CInt(CDbl(SplitData(i)) - 1)) = 1

                    End If
                Else        '-が含まれている
                    SplitData2 = Split(SplitData(i), "-")
                    ' Parts such as "5-" or "-3" and ranges with a 0 end are skipped whole.
                    If SplitData2(0) <> "" And SplitData2(1) <> "" And SplitData2(0) <> "0" And SplitData2(1) <> "0" Then
                        Dim a As Integer = CInt(SplitData2(0))
                        Dim b As Integer = CInt(SplitData2(1))
                        ' A reversed range such as "6-4" runs no iterations and flags nothing.
                        For x = a To b
                            If x - 1 <= mvMaxY Then
                                gv印刷行数(x - 1) = 1
                            End If
                        Next
                    End If
                End If
            End If
        Next

        ' Recolours each data grid row header: grey for unselected and pink for selected.
        For i = 0 To UBound(gv印刷行数) - 1
            If gv印刷行数(i) = 0 Then
                DataGridviewEx1.Rows(i).HeaderCell.Style.BackColor = mvHeaderColR
            Else
                DataGridviewEx1.Rows(i).HeaderCell.Style.BackColor = mvCheckColR
            End If
        Next
    End Sub

    ''' <summary>
    ''' Accepts only digits, comma, hyphen and backspace, the characters that Set印刷行数 parses.
    ''' </summary>
    Private Sub PrintHani_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PrintHani.KeyPress
        Dim dose As Boolean = False

        If e.KeyChar = "0"c OrElse e.KeyChar = "1"c OrElse e.KeyChar = "2"c OrElse
           e.KeyChar = "3"c OrElse e.KeyChar = "4"c OrElse e.KeyChar = "5"c OrElse
           e.KeyChar = "6"c OrElse e.KeyChar = "7"c OrElse e.KeyChar = "8"c OrElse
           e.KeyChar = "9"c OrElse e.KeyChar = ","c OrElse e.KeyChar = "-"c OrElse
           e.KeyChar = vbBack Then
            dose = True
        End If

        If dose = False Then
            e.Handled = True        '入力を取り消す
        End If
    End Sub

#Region "   プリンタの選択とプロパティ"
    Private Sub GetPortList()
        Const CITIZEN_CONNECTED_ALL As Integer = 0

        Dim count As Integer = 0
        Dim datacount As Integer = 0
        Dim printerKind As Integer = 0

        Dim Prn As New com.citizen.sdk.LabelPrint.LabelPrinter
        Dim citizenPrinterInfo As com.citizen.sdk.LabelPrint.CitizenPrinterInfo()

        Dim ior As Integer = 0

        ListPrinter.Items.Clear()
        printerKind = gvifCmbBox(getCMBINTERFACE)
        If datacount = CITIZEN_CONNECTED_ALL Then
            citizenPrinterInfo = Prn.SearchCitizenPrinter(printerKind, 10, count)


            If count <> 0 Then
                gfMsgBoxP("ラベルプリンターが接続されておりません。")
                Exit Sub
            End If

            For ior = 0 To citizenPrinterInfo.Length - 1
                Dim pdata(2) As String
                Select Case printerKind
                    Case JAVA_POS_POSPRINTER_PORT_WLAN
                        pdata(0) = citizenPrinterInfo(ior).ipAddress
                        pdata(1) = citizenPrinterInfo(ior).macAddress
                    Case JAVA_POS_POSPRINTER_PORT_NETWORK
                        pdata(0) = citizenPrinterInfo(ior).deviceName
                        pdata(1) = citizenPrinterInfo(ior).printerModel
                    Case JAVA_POS_POSPRINTER_PORT_BLUETOOTH
                        pdata(0) = citizenPrinterInfo(ior).deviceName
                    Case JAVA_POS_POSPRINTER_PORT_USB
                        pdata(0) = citizenPrinterInfo(ior).deviceName
                    Case JAVA_POS_POSPRINTER_PORT_SERIAL
                        pdata(0) = citizenPrinterInfo(ior).bdAddress
                        pdata(1) = citizenPrinterInfo(ior).deviceName
                End Select
                PrinterPostList(ior) = pdata(0)
            Next
        Else
            Dim macAddress() As String

            ' Wi-Fi環境のラベルプリンターを検索
            macAddress = Prn.SearchLabelPrinter(printerKind, 10, count)


            If count <> 0 Then
                gfMsgBoxP("ラベルプリンターが接続されておりません。")
                Exit Sub
            End If

            ' 検索したラベルプリンターをリストボックスに格納
            For ior = 0 To macAddress.Length - 1
                Dim str As String
                str = macAddress(ior)
                ListPrinter.Items.Add(New ListViewItem(str))
            Next

        End If
        PrinterPostList(ior) = "END"
    End Sub

    ''' <summary>
    ''' Fills the printer list with the installed printers in ascending name order and selects the
    ''' one saved in the ini file, or the first one.
    ''' </summary>
    Private Sub SetPrinterName()
        Dim i As Integer
        Dim j As Integer
        Dim length As Integer
        Dim plist(9999) As String
        Dim str As String = ""
        ListPrinter.Items.Clear()
        ' Collects the names from the InstalledPrinters collection before sorting.
        For Each str In Printing.PrinterSettings.InstalledPrinters
            plist(i) = str
            i = i + 1
        Next
        length = i
        ' Exchange sort over the collected names using VB string comparison.
        For i = 0 To length - 2
            For j = i + 1 To length - 1
                If plist(i) > plist(j) Then
                    str = plist(i)
                    plist(i) = plist(j)
                    plist(j) = str
                End If
            Next
        Next

        For i = 0 To length - 1
            ListPrinter.Items.Add(plist(i))
        Next

        ' The saved name comes from the "ListPrinter" key of the "Insatsu" section, the key that
        ' print and preview write.
        Dim defaultPrinter As String = gfGetIniString("Insatsu", "ListPrinter")

        If ListPrinter.Items.Count > 0 Then
            If defaultPrinter = "" Then
                ListPrinter.SelectedIndex = 0
            Else
                For i = 0 To length - 1
                    If ListPrinter.Items(i) = defaultPrinter Then
                        ListPrinter.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' A saved printer that is no longer installed falls back to the first entry.
                If ListPrinter.SelectedIndex < 0 Then ListPrinter.SelectedIndex = 0
            End If
        End If
    End Sub
#End Region

#Region "ラベルサイズの設定"
    ''' <summary>
    ''' Queries the selected printer's port and, when gvCLPrinterCheck is on, requires CheckPrinter2
    ''' to return 0; gvDeviceName is updated only when the printer is accepted.
    ''' </summary>
    Private Function CheckPrinter() As Boolean
        Dim selPrinter As String
        Dim pinfo As PRINTER_INFO_2
        Dim ret As Short

        selPrinter = ListPrinter.Items(ListPrinter.SelectedIndex)
        ' The driver, name, port and status are logged before the connection test.
        pinfo = GetPrinterInfo(selPrinter)
        Console.WriteLine("Port:" & pinfo.pPortName)
        Console.WriteLine("Status:" & pinfo.Status.ToString)

        Dim str As String = ""
        str = str & "pDriverName:" & pinfo.pDriverName & ","
        str = str & "pPrinterName:" & pinfo.pPrinterName & ","
        str = str & "pPortName:" & pinfo.pPortName & ","
        str = str & "Status:" & pinfo.Status.ToString & ","
        gsWriteLog("CSVSettei_CheckPrinter_pinfo" & vbTab & str)

        ret = CheckPrinter2(pinfo.pPortName)
        If gvCLPrinterCheck = True Then
            If ret = 0 Then
                gvDeviceName = selPrinter
                Return True
            End If

            ' 1003 gives the not-connected or powered-off message, 1004 and 1101 the
            ' unsupported-printer message, and any other code is shown with its number.
            Select Case ret
                Case 1003
                    gfMsgBoxP("プリンタが未接続または電源が入っておりません。")
                Case 1004
                    gfMsgBoxP("選択したプリンタは動作対象外です。")
                Case 1101
                    gfMsgBoxP("選択したプリンタは動作対象外です。")
                Case Else
                    gfMsgBoxP("プリンタ接続でエラーが発生しました。" & vbCrLf & "エラー番号:" & ret)
            End Select

            Return False
        Else
            ' With checking turned off, any selected printer is accepted without contacting it.
            gvDeviceName = selPrinter
            Return True
        End If
    End Function

    '------------------------------------------------------------------------------
    '　機能：プリンタの状態を調べる
    '------------------------------------------------------------------------------
    Private Function CheckPrinter2(ByVal portname As String) As Short
        ' Connects through the label printer SDK and returns 0 when Connect and PrinterCheck both
        ' return 0, otherwise the first nonzero code, which CheckPrinter turns into a message.
        Dim ret As Short
        Dim result As Integer
        Dim status As Integer
        Dim pKind As Integer

        ' Ports whose name begins with "USB" use the interface kind in slot 1 of gvifCmbBox, all
        ' other ports the kind in slot 0.
        If gfLeft(portname, 3) = "USB" Then
            pKind = gvifCmbBox(1)
        Else
            pKind = gvifCmbBox(0)
        End If

        Dim labelDesign As com.citizen.sdk.LabelPrint.LabelDesign = New com.citizen.sdk.LabelPrint.LabelDesign
        Dim printer As com.citizen.sdk.LabelPrint.LabelPrinter = New com.citizen.sdk.LabelPrint.LabelPrinter

        ' 座標・幅・太さ・文字列の単位を設定
        printer.SetMeasurementUnit(1)

        printer.SetFormatAttribute(1)

        result = printer.Connect(pKind, portname)
        gsWriteLog("CSVSettei_CheckPrinter2_printer.Connect" & vbTab &
                   "Type:" & pKind & "," & "portname:" & portname & "," & "ret:" & result)

        ' A failed connect returns the connect code itself, so codes from Connect and PrinterCheck
        ' arrive in the same range.
        If result <> 0 Then
            ret = result
            printer.Disconnect()
            Return ret
        End If

        result = printer.PrinterCheck()
        gsWriteLog("CSVSettei_CheckPrinter2_printer.PrinterCheck()" & vbTab &
                   "result:" & result)

        Dim StrResult As String = Nothing
        If result = 0 Then
            StrResult &= "PrinterCheck() : Success" & vbCrLf
            status = printer.GetCommandInterpreterInAction()
            StrResult &= " CommandInterpreterInAction -> " & status & vbCrLf
            status = printer.GetPaperError()
            StrResult &= " PaperError -> " & status & vbCrLf
            status = printer.GetRibbonEnd()
            StrResult &= " RibbonEnd -> " & status & vbCrLf
            status = printer.GetBatchProcessing()
            StrResult &= " BatchProcessing -> " & status & vbCrLf
            status = printer.GetPrinting()
            StrResult &= " Printing -> " & status & vbCrLf
            status = printer.GetPause()
            StrResult &= " Pause -> " & status & vbCrLf
            status = printer.GetWaitingForPeeling()
            StrResult &= " WaitingForPeeling -> " & status & vbCrLf
            ret = 0
        Else
            ret = result
        End If

        ' Disconnect is called on every path before returning.
        printer.Disconnect()
        Return ret
    End Function
#End Region

#Region "プロパティボタン"
    Private Sub btnProperty_Click(sender As Object, e As EventArgs) Handles btnProperty.Click
        ShowProperty()
    End Sub

    ''' <summary>
    ''' Opens the Windows printer properties dialog for the selected printer, but only after the
    ''' printer passes CheckPrinter.
    ''' </summary>
    Private Sub ShowProperty()
        Dim selPrinter As String
        Dim ret As Integer
        If CheckPrinter() = False Then Exit Sub

        selPrinter = ListPrinter.Items(ListPrinter.SelectedIndex)
        ret = SHInvokePrinterCommand(Me.Handle, PRINTACTION_PROPERTIES, selPrinter, Nothing, vbNormalFocus)
        ' Set whether or not settings were changed in the dialog, so FormClosing reapplies the
        ' label size on a cancel close.
        gvLabelInfo.PrinterChange = True
    End Sub
#End Region

    Private Sub CSVSettei_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Debug.Print("FormClosed")
    End Sub

    ''' <summary>
    ''' On cancel, or when the window is closed directly, writes the settings back, clears the
    ''' result and reapplies the label size if the printer changed or its properties were opened.
    ''' </summary>
    Private Sub CSVSettei_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Debug.Print("FormClosing")

        ' False after print or preview, whose own path has already done this work.
        If mvTyushiFlag = True Then
            WriteData()
            gvReturnVal = ""
            If mvOldDeviceName <> gvDeviceName Then
                gvLabelInfo.PrinterChange = True
            End If
            If gvLabelInfo.PrinterChange Then
                Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName)
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Completes a row selection in row mode: works out the grid row under the pointer, starts a
    ''' new selection on a plain click, then applies the range and rebuilds the range text.
    ''' </summary>
    Private Sub DataGridviewEx1_MouseUp(sender As Object, e As MouseEventArgs) Handles DataGridviewEx1.MouseUp
        Debug.Print("DataGridviewEx1_MouseUp")
        If mvMode = 1 Then
            Exit Sub
        End If

        ' Converts the screen pointer position into grid client coordinates: with Left 10 and the
        ' form client origin at screen x 300, pt.X is 310, so a pointer at 350 gives x = 350 - 310
        ' + 10 = 40.
        Dim pt As Point = DataGridviewEx1.PointToScreen(DataGridviewEx1.Location)
        Dim x As Integer = MousePosition.X - pt.X + DataGridviewEx1.Left
        Dim y As Integer = MousePosition.Y - pt.Y + DataGridviewEx1.Top

        Dim hti As System.Windows.Forms.DataGridView.HitTestInfo =
            DataGridviewEx1.HitTest(x, y)
        mvMouseUpY = hti.RowIndex

        ' A plain click on a row clears all flags first, so it replaces the selection; Shift and
        ' Control add to or change the existing flags.
        If mvDownKey = "" Then
            If mvMouseUpY >= 0 Then
                ReDim gv印刷行数(UBound(gv印刷行数))
            End If
        End If
        ' Rewriting PrintHani fires its TextChanged; header colours and previews follow only when
        ' mvChangeEvent is open, since SetSelList does not colour headers itself.
        SetSelList()
        ' Clearing the current cell keeps the grid's own cell highlight from showing over the
        ' flagged rows.
        DataGridviewEx1.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' Applies the span between the down and up rows to gv印刷行数, then rewrites PrintHani from the
    ''' flags as 1-based runs.
    ''' </summary>
    Private Sub SetSelList()
        If mvMouseDownY = -1 Or mvMouseUpY = -1 Then Exit Sub
        ' The span is taken in either drag direction, from the smaller index to the larger
        ' inclusive.
        If mvMouseDownY < mvMouseUpY Then
            Dim tmpi As Integer
            Dim tmpx As Integer = mvMouseDownY
            Dim tmpy As Integer = mvMouseUpY

            For tmpi = tmpx To tmpy
                ' With Control each row in the span flips; otherwise each is set, e.g.
                ' ctrl-dragging over rows 2 to 4 when row 3 was flagged leaves 2 and 4 flagged and
                ' 3 cleared.
                If mvDownKey = "Control" Then
                    If gv印刷行数(tmpi) = 0 Then
                        gv印刷行数(tmpi) = 1
                    Else
                        gv印刷行数(tmpi) = 0
                    End If
                Else
                    gv印刷行数(tmpi) = 1
                End If
            Next
        Else
            Dim tmpi As Integer
            Dim tmpx As Integer = mvMouseUpY
            Dim tmpy As Integer = mvMouseDownY

            For tmpi = tmpx To tmpy
                If mvDownKey = "Control" Then
                    If gv印刷行数(tmpi) = 0 Then
                        gv印刷行数(tmpi) = 1
                    Else
                        gv印刷行数(tmpi) = 0
                    End If
                Else
                    gv印刷行数(tmpi) = 1
                End If
            Next
        End If

        ' Builds the text from runs of 1s: flags at indices 1, 2, 3 and 6 give "2-4,7". A run is
        ' written when a 0 follows it, and the spare last slot keeps a run ending on the last data
        ' row from being left out.
        Dim a As Integer = -1
        Dim txt As String = ""
        For i As Integer = 0 To UBound(gv印刷行数)
            If a = -1 Then
                If gv印刷行数(i) = 1 Then
                    a = i
                End If
            Else
                If gv印刷行数(i) = 0 Then
                    Dim a2 As Integer = i
                    If a = a2 - 1 Then
                        txt = txt & CStr(a + 1) & ","
                    Else
                        txt = txt & CStr(a + 1) & "-" & CStr(a2 - 1 + 1) & ","
                    End If
                    a = -1
                End If
            End If
        Next
        ' Drops the trailing comma left by the last run.
        If gfRight(txt, 1) = "," Then
            txt = gfLeft(txt, gfStrLen(txt) - 1)
        End If
        PrintHani.Text = txt

    End Sub

    ''' <summary>
    ''' Records the anchor row and modifier for MouseUp; Shift leaves mvMouseDownY at the previous
    ''' anchor, so Shift-click extends from that row, or from row 0 before any click.
    ''' </summary>
    Private Sub DataGridviewEx1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridviewEx1.MouseDown
        Dim pt As Point = DataGridviewEx1.PointToScreen(DataGridviewEx1.Location)
        Dim x As Integer = MousePosition.X - pt.X + DataGridviewEx1.Left
        Dim y As Integer = MousePosition.Y - pt.Y + DataGridviewEx1.Top

        Dim hti As System.Windows.Forms.DataGridView.HitTestInfo =
            DataGridviewEx1.HitTest(x, y)

        Debug.Print("DataGridviewEx1_MouseDown")

        If mvMode = 1 Then
            Exit Sub
        End If

        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            mvDownKey = "Shift"
        ElseIf (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            mvDownKey = "Control"
            mvMouseDownY = hti.RowIndex
        Else
            mvDownKey = ""
            mvMouseDownY = hti.RowIndex
        End If

    End Sub

    ''' <summary>
    ''' Switches mvMode between row selection (option 0) and column assignment (option 1); entering
    ''' row mode also forgets the chosen item.
    ''' </summary>
    Private Sub optGyoRetsu_CheckedChanged(sender As Object, e As EventArgs)
        ' The index comes from character 13 of the name, the digit in "optGyoRetsu_N". It is read
        ' before the mvChangeEventR check, so the name must keep that form even while events are
        ' gated.
        Dim idx As Integer = CInt(gfStrMid(sender.name, 13, 2))
        If mvChangeEventR = False Then Exit Sub

        Select Case idx
            Case 0
                If optGyoRetsu(0).Checked = True Then
                    ' Resetting mvOldX and mvOldY to -1 means a later column-mode click asks for
                    ' an item before assigning anything.
                    mvMode = 0
                    mvOldX = -1
                    mvOldY = -1
                    DataGridviewCtr.CurrentCell = Nothing
                End If
            Case 1
                If optGyoRetsu(1).Checked = True Then
                    mvMode = 1
                End If
        End Select
    End Sub
End Class
