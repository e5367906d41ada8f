''' <summary>
''' CSV/Excel merge printing through the program's own dialogs: the data file chosen with CSVImport and registered
''' with CSVSettei2, an item's column chosen with CSVSettei3, items bound to columns and rows picked in CSVSettei, one
''' printed label per picked row, and the list of values longer than an item takes.
''' </summary>
Public Class CsvTests
    Private ReadOnly w As EditWindow
    Private ReadOnly dir As String

    Public Sub New()
        dir = NewProgramFolder()
        Directory.SetCurrentDirectory(Path.GetDirectoryName(New Uri(GetType(EditWindow).Assembly.CodeBase).LocalPath))
        w = New EditWindow()
        CallPrivate(w, "EditWindow_Load", w, EventArgs.Empty)
        gsSetラベルサイズ("LabelPrinter")
    End Sub

    ''' <summary>Cell (r, c) of the data file: "RrCc", Japanese in the first (text) column ("行r列1").</summary>
    Private Shared Function Cell(ByVal r As Integer, ByVal c As Integer) As String
        Return If(c = 1, "行" & r & "列1", "R" & r & "C" & c)
    End Function

    ''' <summary>A data file of 4 rows and 3 columns; .csv in UTF-8 (the locale's encoding), .xlsx written with ClosedXML.</summary>
    Private Function DataFile(ByVal ext As String) As String
        Dim f As String = Path.Combine(dir, "data." & ext)
        If ext = "csv" Then
            File.WriteAllLines(f, Enumerable.Range(1, 4).Select(Function(r) Cell(r, 1) & "," & Cell(r, 2) & "," & Cell(r, 3)))
        Else
            Using wb As New ClosedXML.Excel.XLWorkbook()
                Dim ws As ClosedXML.Excel.IXLWorksheet = wb.Worksheets.Add("Sheet1")
                For r As Integer = 1 To 4
                    For c As Integer = 1 To 3
                        ws.Cell(r, c).Value = Cell(r, c)
                    Next
                Next
                wb.SaveAs(f)
            End Using
        End If
        Return f
    End Function

    ''' <summary>The label's 選択 button: the file picked in CSVImport, then 登録 in CSVSettei2 once it shows the data.</summary>
    Private Sub Attach(ByVal file As String)
        PrintTests.Answer(Of CSVImport)(Function(f)
                                            f.FileKind.SelectedIndex = If(file.EndsWith(".csv"), 1, 0)
                                            f.DirList.Path = dir
                                            f.FileList.SelectedItem = Path.GetFileName(file)
                                            CallPrivate(f, "CSVImport_KeyDown", f, New KeyEventArgs(gvFuncKeyCode(0)))
                                            Return True
                                        End Function)
        PrintTests.Answer(Of CSVSettei2)(Function(f)
                                             If f.DataGridviewEx1.Rows.Count = 0 Then Return False
                                             CallPrivate(f, "CSVSettei2_KeyDown", f, New KeyEventArgs(gvFuncKeyCode(0)))
                                             Return True
                                         End Function)
        CallPrivate(w, "btnCSVSelect_Click", w.btnCSVSelect, EventArgs.Empty)
    End Sub

    ''' <summary>A CSV item of kind t (text, barcode or QR) on the label.</summary>
    Private Function AddCsv(ByVal t As Short, ByVal k As Integer) As Short
        Dim i As Short = PrintTests.Add(t, gvLabelInfo.LabelpixL + 40, gvLabelInfo.LabelpixT + 40 + 120 * k, gvLabelInfo.LabelpixL + 200, gvLabelInfo.LabelpixT + 140 + 120 * k)
        gvControl(i).TextType = 1
        gvControl(i).Retsusu = 1
        Return i
    End Function

    ''' <summary>In CSVSettei: item row (DataGridviewCtr) to data column (DataGridviewEx1), clicked as a user does.</summary>
    Private Shared Sub Bind(ByVal f As CSVSettei, ByVal item As Integer, ByVal col As Integer)
        f.DataGridviewCtr.CurrentCell = f.DataGridviewCtr.Rows(item).Cells(0)
        CallPrivate(f, "DataGridviewCtr_CellClick", f.DataGridviewCtr, New DataGridViewCellEventArgs(0, item))
        f.DataGridviewEx1.CurrentCell = f.DataGridviewEx1.Rows(0).Cells(col)
        CallPrivate(f, "DataGridviewEx1_CellClick", f.DataGridviewEx1, New DataGridViewCellEventArgs(col, 0))
    End Sub

    ' A text, a barcode and a QR item bound to columns 1-3 in CSVSettei, rows 2-4 picked: one page per row, each item
    ' taking its column of that row.
    <Theory>
    <InlineData("csv")>
    <InlineData("xlsx")>
    Public Sub PrintButton_PrintsOneLabelPerPickedRowWithItsValues(ByVal ext As String)
        Dim items() As Short = {AddCsv(1, 0), AddCsv(4, 1), AddCsv(5, 2)}
        Attach(DataFile(ext))
        PrintTests.Answer(Of CSVSettei)(Function(f)
                                            If f.DataGridviewEx1.Rows.Count = 0 Then Return False
                                            For k As Integer = 0 To 2
                                                Bind(f, k, k)
                                            Next
                                            CallPrivate(f, "PrintHani_Enter", f.PrintHani, EventArgs.Empty)
                                            f.PrintHani.Text = "2-4"
                                            CallPrivate(f, "CSVSettei_KeyDown", f, New KeyEventArgs(gvFuncKeyCode(0)))
                                            Return True
                                        End Function)

        Dim pages As Bitmap() = PrintTests.PrintButton(w).Pages

        ' the barcodes (Code 39) end in their check characters
        Assert.Equal({"R2C20 R2C3", "R3C21 R3C3", "R4C22 R4C3"}, pages.Select(AddressOf PrintTests.Symbols))
        Assert.EndsWith("data." & ext, w.lblCSVFile.Text)
        Assert.Equal({0S, 1S, 1S, 1S}, gv印刷行数.Take(4).ToArray())
        For k As Integer = 0 To 2
            Assert.Equal(k + 1, gvControl(items(k)).Retsusu)
            For r As Integer = 1 To 3
                Assert.Equal(Cell(r + 1, k + 1), gvCSVData(gvControl(items(k)).Retsusu - 1, r))
            Next
        Next
    End Sub

    ' CSVSettei2 keeps each field of a data file in its column: a comma inside quotes, 5" that only ends in a quote,
    ' and a quote left open at the end of a line.
    <Fact>
    Public Sub DataFile_QuotedFieldsKeepTheirColumns()
        Dim file As String = Path.Combine(dir, "quoted.csv")
        IO.File.WriteAllLines(file, {"A,""B,C"",5"",D", "E,""F"})

        CallPrivate(New CSVSettei2(), "ShowExcelFile", file, 0S)

        Assert.Equal({"A", "B,C", "5""", "D", "E", "F"}, {gvCSVData(0, 0), gvCSVData(1, 0), gvCSVData(2, 0), gvCSVData(3, 0), gvCSVData(0, 1), gvCSVData(1, 1)})
    End Sub

    ' 参照 by a barcode item: its column chosen in CSVSettei3 goes into Retsusu, and the first row's value is shown.
    <Fact>
    Public Sub ColumnButton_BindsTheSelectedItemAndShowsTheFirstRow()
        Dim i As Short = AddCsv(4, 0)
        Attach(DataFile("csv"))
        Dim f As Reflection.FieldInfo = GetType(EditWindow).GetField("mvCurControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' ValueType, not Object: Visual Basic copies a boxed structure held in an Object when passing it on
        Dim c As ValueType = CType(f.GetValue(w), ValueType)
        c.GetType().GetField("Index").SetValue(c, i)
        f.SetValue(w, c)
        PrintTests.Answer(Of CSVSettei3)(Function(d)
                                             If d.DataGridviewEx1.Rows.Count = 0 Then Return False
                                             d.DataGridviewEx1.CurrentCell = d.DataGridviewEx1.Rows(0).Cells(1)
                                             CallPrivate(d, "DataGridviewEx1_CellClick", d.DataGridviewEx1, New DataGridViewCellEventArgs(1, 0))
                                             Return True
                                         End Function)

        CallPrivate(w, "btnSansyoBC_Click", w.btnSansyoBC, EventArgs.Empty)

        Assert.Equal(2, gvControl(i).Retsusu)
        Assert.Equal("R1C2", gvControl(i).BarCodeText)
        Assert.Equal("R1C2", w.txtBarCode.Text)
    End Sub

    ' A text item of 3 characters bound to a column of 4-character values: CSVError lists every row; 中止 there
    ' leaves the item unbound.
    <Fact>
    Public Sub BindingOverlongValues_ListsThemInCSVError()
        Dim i As Short = AddCsv(1, 0)
        gvControl(i).Mojisu = 3
        Dim listed As New List(Of String)
        Attach(DataFile("xlsx"))
        PrintTests.Answer(Of CSVError)(Function(d)
                                           For Each row As DataGridViewRow In d.DataGridviewEx1.Rows
                                               listed.Add(String.Join(" ", row.Cells.Cast(Of DataGridViewCell).Select(Function(x) CStr(x.Value))))
                                           Next
                                           CallPrivate(d, "CSVError_KeyDown", d, New KeyEventArgs(gvFuncKeyCode(11)))
                                           Return True
                                       End Function)
        PrintTests.Answer(Of CSVSettei)(Function(d)
                                            If d.DataGridviewEx1.Rows.Count = 0 Then Return False
                                            Bind(d, 0, 1)
                                            CallPrivate(d, "CSVSettei_KeyDown", d, New KeyEventArgs(gvFuncKeyCode(11)))
                                            Return True
                                        End Function)

        CallPrivate(w, "picPrint_Click", w.picPrint, EventArgs.Empty)

        Assert.Equal({"1 R1C2 4", "2 R2C2 4", "3 R3C2 4", "4 R4C2 4"}, listed.Where(Function(x) x.Trim() <> "").ToArray())
        Assert.Equal(1, gvControl(i).Retsusu)
    End Sub
End Class
