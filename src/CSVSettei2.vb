' Loads a spreadsheet file into a grid preview and, on register, records which file and sheet were
' chosen. The path comes in through the global gvReturnVal when the form loads, and Shown then
' reads sheet 0. CSV text is parsed by hand, while any other extension is opened as a workbook
' with ClosedXML. Both paths fill the shared array gvCSVData, capped at 100 columns by 10000 rows,
' and that array feeds the grid. Register validates the path, saves the path, sheet name and file
' timestamp into gvCSVDataH, sets gvReturnVal to "登録" and closes the form. mvChangeEvent stops the
' sheet combo from reloading the file while code is filling it.
Imports System.IO
Imports System.Text
Imports ClosedXML.Excel

Public Class CSVSettei2
    '------------------------------------------------------------------------------------------
    ' フォーム定数定義
    '------------------------------------------------------------------------------------------
    '******************************************************************************
    '*　ボタン番号
    '******************************************************************************
    Private Const mc登録 As Short = 0
    Private Const mc中止 As Short = 1

    '******************************************************************************
    '*　フォーム変数宣言
    '******************************************************************************
    Private mvChangeEvent As Boolean '処理済フラグ
    Private mvChangeEventR As Boolean '処理済フラグ
    ''' <summary>
    ''' Holds the two on-screen function buttons, filled in Load at positions mc登録 and mc中止.
    ''' </summary>
    Private functionkey() As System.Windows.Forms.Button 'イベントコントロール配列
    Private mvCurFocus As String
    Private mvCurIndex As Short
    Private mvDenpyoNo As String

    ''' <summary>
    ''' Taken from gvReturnVal in Init変数内容. CheckWriteData rejects an empty value.
    ''' </summary>
    Private mvFilePath As String
    ''' <summary>
    ''' Column and row counts of the loaded data after the 100 and 10000 caps. The header and fill
    ''' loops run from 0 to these values minus 1.
    ''' </summary>
    Private mvMaxX As Integer
    Private mvMaxY As Integer

    ''' <summary>
    '''  Excelファイルの内容をGridviewに表示する
    ''' </summary>
    Private Sub ShowExcelFile(fn As String, sheetno As Short)

        Dim x As Integer, y As Integer, i As Integer, row As Integer
        Dim st As String, ext_st As String
        Dim z() As String, w() As String
        Dim st_reg As String
        Dim st_reg_err As String
        Dim ret As Integer
        Dim cnt As Integer
        Dim sheetname As String
        Dim foundflg As Integer
        Dim found_cnt As Integer
        Dim maxCellX As Integer
        Dim maxCellY As Integer
        Dim firstflg As Boolean
        Dim col_num As Integer
        Dim yy As Integer
        Dim sno As Integer
        Dim ModifiedDate As Date
        Dim sheetModifiedDate As Date
        Dim msMsg As String
        Dim max As Integer
        Dim ystr As String
        Dim 行の高さ As Integer
        Dim excel_clm As String
        Dim colorflg As Boolean
        Dim replacedata() As Char
        Dim out_flg As Boolean
        Dim hh As Integer
        Dim csvStreamReader As System.IO.StreamReader = Nothing


        Dim bgColor As Color = Color.FromArgb(170, 170, 170)

        ' If the file cannot be opened, the form shows a message and closes before any status
        ' display or wait cursor is set up.
        If gfExcelOpenCheck(fn) = False Then
            ' ファイルオープンエラーメッセージ
            gfMsgBoxP("CSVファイルの読み込みに失敗しました。" & vbCrLf &
                      "CSVファイルが開いている場合は閉じて下さい。")
            Close()
            Exit Sub
        End If

        firstflg = True

        ' Only the extension ".CSV" in any case takes the text path. Every other extension is
        ' handed to XLWorkbook.
        ext_st = StrConv(System.IO.Path.GetExtension(fn), VbStrConv.Uppercase)
        Dim cstpw As Stopwatch = Stopwatch.StartNew()
        DataGridviewEx1.Visible = False

        gsShow状況2("ファイル読み込み中...")

        Cursor.Current = Cursors.WaitCursor
        Try
            If ext_st = ".CSV" Then
                ' Encoding.Default reads the file in the system ANSI code page.
                csvStreamReader = New StreamReader(fn, Encoding.Default)
                Dim bufdata As String
                ' The line count is taken before parsing only to size the arrays, so a file of
                ' 25000 lines gets arrays sized for 10000 rows.
                mvMaxY = gfGetLinesOfTextFile(fn)
                If mvMaxY > 10000 Then
                    mvMaxY = 10000
                End If

                row = 0
                ' １行ずつ読み込む
                Do While csvStreamReader.Peek() >= 0   ' ReadLineメソッドで行を読み込む
                    bufdata = csvStreamReader.ReadLine

                    ' Splitメソッドの戻り値を配列に格納する
                    z = Split(bufdata, ",")
                    cnt = 0
                    ReDim w(UBound(z))
                    For i = 0 To UBound(z)
                        Dim st1 As String
                        Dim st2 As String
                        st1 = gfLeft(z(i), 1)
                        st2 = gfRight(z(i), 1)
                        If (st1 = """") And (st2 = """") Then
                            st = gfLeft(z(i), z(i).Length - 1)
                            st = gfRight(st, st.Length - 1)
                            w(cnt) = st
                            cnt = cnt + 1
                        ElseIf (st1 <> """") And (st2 <> """") Then
                            w(cnt) = z(i)
                            cnt = cnt + 1
                        ElseIf (st1 = """") Then
                            st = z(i)
                            ' Keeps appending pieces until the joined text both starts and ends
                            ' with a quote, or until the pieces run out. If the pieces run out,
                            ' the trailing quote is stripped only when present.
                            Do While i < UBound(z)
                                i = i + 1
                                st = st & "," & z(i)
                                st1 = gfLeft(st, 1)
                                st2 = gfRight(st, 1)
                                If (st1 = """") And (st2 = """") Then
                                    Exit Do
                                End If
                            Loop
                            If gfRight(st, 1) = """" Then
                                st = gfLeft(st, st.Length - 1)
                            End If
                            st = gfRight(st, st.Length - 1)
                            w(cnt) = Trim(st)
                            cnt = cnt + 1
                        Else
                            w(cnt) = z(i)
                            cnt = cnt + 1
                        End If
                    Next

                    ' The column count is fixed by the raw split count of the first line, before
                    ' quoted pieces are rejoined, and is capped at 100. ReDim bounds are
                    ' inclusive, so each dimension gets one spare slot.
                    If firstflg = True Then
                        mvMaxX = UBound(z) + 1
                        If mvMaxX > 100 Then
                            mvMaxX = 100
                        End If

                        firstflg = False
                        ReDim gvCSVData(mvMaxX, mvMaxY)
                        ReDim gvOverData(mvMaxY)
                        ReDim gv印刷行数(mvMaxY)
                    End If

                    ' Rows shorter than mvMaxX are padded with empty strings, and longer rows are
                    ' cut off at mvMaxX.
                    For x = 0 To mvMaxX - 1
                        If x <= UBound(w) Then
                            st = w(x)
                        Else
                            st = ""
                        End If
                        gvCSVData(x, row) = st
                    Next
                    row = row + 1
                    ' A row is stored before this check, and index mvMaxY exists because the
                    ' bounds are inclusive. The grid loop, however, shows only rows 0 to mvMaxY-1.
                    If row > mvMaxY Then
                        Exit Do
                    End If
                Loop
                csvStreamReader.Close()

            Else
                Using wb As XLWorkbook = New XLWorkbook(fn)
                    ' The combo is refilled on every workbook load, so a sheet switch rebuilds it
                    ' and then restores the selection from sheetno.
                    cmbSheet.Items.Clear()
                    DataGridviewEx1.Rows.Clear()
                    DataGridviewEx1.Columns.Clear()

                    If wb.Worksheets.Count > 0 Then
                        ' ClosedXML numbers worksheets from 1, while the combo positions start at
                        ' 0.
                        For i = 0 To wb.Worksheets.Count - 1
                            st = wb.Worksheet(i + 1).Name
                            cmbSheet.Items.Insert(i, st)
                        Next
                        ' Setting SelectedIndex raises SelectedIndexChanged. Clearing the flag
                        ' first stops that event from calling ShowExcelFile again.
                        mvChangeEvent = False
                        cmbSheet.SelectedIndex = sheetno
                        mvChangeEvent = True
                    End If

                    Dim sheet As IXLWorksheet = wb.Worksheet(cmbSheet.Items.Item(cmbSheet.SelectedIndex))
                    ' On an empty sheet the used-range lookups return Nothing. The sizes then
                    ' become 0, and no columns or rows are built.
                    mvMaxX = If(sheet.LastColumnUsed()?.ColumnNumber(), 0)
                    mvMaxY = If(sheet.LastRowUsed()?.RowNumber(), 0)

                    If mvMaxX > 100 Then
                        mvMaxX = 100
                    End If

                    If mvMaxY > 10000 Then
                        mvMaxY = 10000
                    End If

                    ReDim gvCSVData(mvMaxX, mvMaxY)
                    ReDim gvOverData(mvMaxY)
                    ReDim gv印刷行数(mvMaxY)

                    For row = 0 To mvMaxY - 1
                        gsUpdate状況2(mvMaxY - 1, row)

                        For x = 0 To mvMaxX - 1

                            st = GetCellValue(sheet, x, row)
                            gvCSVData(x, row) = st
                        Next
                    Next
                End Using
            End If

            '列見出し
            For x = 0 To mvMaxX - 1
                Dim col As New DataGridViewTextBoxColumn
                col.Name = "clm" & x
                col.HeaderText = x + 1
                col.Width = 100
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridviewEx1.Columns.Add(col)
            Next
            For i = 0 To mvMaxX - 1
                DataGridviewEx1.Columns.Item(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridviewEx1.Columns.Item(i).SortMode = DataGridViewColumnSortMode.NotSortable
                DataGridviewEx1.Columns.Item(i).HeaderCell.Style.Font = New Font("ＭＳ ゴシック", 10.0!, FontStyle.Regular)
                DataGridviewEx1.Columns.Item(i).HeaderCell.Style.BackColor = bgColor
            Next

            '行見出し
            DataGridviewEx1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10.0!, FontStyle.Regular)
            DataGridviewEx1.RowHeadersWidth = 70

            ' データをセット
            For row = 0 To mvMaxY - 1
                gsUpdate状況2(mvMaxY - 1, row)
                DataGridviewEx1.Rows.Add()
                i = DataGridviewEx1.Rows.Count - 1
                DataGridviewEx1.Rows.Item(i).HeaderCell.Value = CStr(row + 1)
                DataGridviewEx1.Rows.Item(i).HeaderCell.Style.BackColor = bgColor

                For x = 0 To mvMaxX - 1
                    st = gvCSVData(x, row)

                    DataGridviewEx1.Rows.Item(i).Cells(x).Value = st
                Next

                If i Mod 2 = 0 Then
                    DataGridviewEx1.Rows.Item(i).DefaultCellStyle.BackColor = gvLineColor0
                Else
                    DataGridviewEx1.Rows.Item(i).DefaultCellStyle.BackColor = gvLineColor1
                End If
            Next

            ' The elapsed load time goes only to the console.
            cstpw.Stop()
            Dim ts As TimeSpan = cstpw.Elapsed
            Console.WriteLine("時間：" & ts.TotalSeconds)

            DataGridviewEx1.Visible = True

        Catch ex As Exception
            Dim st_err As String
            st_err = ex.Message.ToString
            gsWriteLog(Me.Name & ".ShowExcelFile() error:" & st_err)
            If csvStreamReader IsNot Nothing Then
                csvStreamReader.Close()
            End If
            MsgBox("Excel、CSVファイル読み込み中にエラーが発生しました。" & vbCrLf &
                   "他のプログラムを閉じ、再度実行してください。", vbCritical, "Label Canvas")
        End Try

        ' Runs after both success and a caught error, so the status display and the cursor are
        ' always restored on those paths.
        gsClose状況2()
        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Converts the 0-based x and y used by gvCSVData into ClosedXML's 1-based cell address, so
    ''' x=0, y=0 reads cell A1. Any exception is logged and yields an empty string, so one bad cell
    ''' does not stop the load.
    ''' </summary>
    Private Function GetCellValue(ByRef sheet As IXLWorksheet, x As Integer, y As Integer) As String

        Dim val As String
        Try
            val = sheet.Cell(y + 1, x + 1).Value
        Catch ex As Exception
            Dim st_err As String
            st_err = ex.Message.ToString
            gsWriteLog("GetCellValue() error:" & st_err)
            val = ""
        End Try

        Return val
    End Function

    '機能：    フォームロード（先頭行のみ）
    '
    '返り値：  なし
    '
    '機能説明：  ・初期値セット
    '            ・画面表示
    '
    '備考：
    Private Sub CSVSettei2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The file is read in Shown rather than Load, so the form is already on screen while the
        ' status display runs.
        ShowExcelFile(mvFilePath, 0)
    End Sub


    Private Sub CSVSettei2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim x As Integer
        Dim st As String
        Dim cls As Type
        Dim p1 As Reflection.PropertyInfo

        gsFormPosition(Me, Nothing)

        ' ReDim with upper bound 1 gives two slots, at indexes 0 and 1.
        ReDim functionkey(1)

        'ファンクションキー
        functionkey(mc登録) = _FunctionKey_0
        functionkey(mc中止) = _FunctionKey_1
        For x = 0 To functionkey.Length - 1
            ' Both buttons share one handler, which routes the click through KeyDown so buttons
            ' and keys follow the same path.
            AddHandler functionkey(x).Click, AddressOf FunctionKey_Click
        Next

        ' DoubleBuffered is a non-public property of DataGridView, so it is set through reflection
        ' to reduce flicker while many rows are added.
        cls = GetType(System.Windows.Forms.DataGridView)
        'DataGridViewのDoubleBufferedを取得
        p1 = cls.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        'DataGridViewのDoubleBufferedをTrueにする（ダブルバッファリングを有効にする）
        p1.SetValue(DataGridviewEx1, True, Nothing)

        gvCSVDataH.Initialize()
        ' Must run after the handlers are wired and before Shown, because Shown reads mvFilePath.
        Init変数内容()

    End Sub


    Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The button number is parsed from the sender's name, so the buttons must keep names whose
        ' characters at that position are the index.
        Select Case CInt(gfStrMid(sender.name, 14, 2))

            Case mc登録
                ' Builds a KeyEventArgs with no modifier keys, so KeyDown handles a click the same
                ' way as a plain key press.
                Call CSVSettei2_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(mc登録) Or 0))
            Case mc中止
                Call CSVSettei2_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or 0))
        End Select

    End Sub

    '機能：    変数初期化
    '
    '返り値：  True-成功、False―失敗
    '
    '機能説明：  ・自己配列内変数の初期化を行う
    '
    '備考：
    Private Sub Init変数内容()

        mvChangeEvent = False
        mvChangeEventR = True
        ' gvReturnVal is cleared after being read, so it stays empty unless register sets it.
        mvFilePath = gvReturnVal
        gvReturnVal = ""
    End Sub

    '機能：    画面チェック(登録時チェック）
    '
    '返り値：  True-チェックＯＫ, False-チェックＮＧ
    '
    '機能説明：  KeyPress及び入力画面消去ボタン押下時の全項目チェックを行う
    '
    '備考：
    Private Function CheckWriteData() As Boolean

        ' Only an empty path is rejected here. The file itself is not checked again at this point.
        If mvFilePath = "" Then
            gfMsgBox("EXCELデータを指定して下さい。", vbCritical, "Label Canvas")
            Return False
        End If

        Return True

    End Function

    'テンプレート値を直近設定値として保存
    Private Sub WriteData()

        gvCSVDataH.FilePath = mvFilePath
        ' For a CSV file the combo is never filled, so no item is selected and the sheet name is
        ' saved as an empty string.
        If cmbSheet.SelectedIndex < 0 Then
            gvCSVDataH.sheetname = ""
        Else
            gvCSVDataH.sheetname = cmbSheet.Items.Item(cmbSheet.SelectedIndex)
        End If

        ' The file's last write time is stored as a 14-digit year-to-second string, which records
        ' which version of the file was chosen.
        Dim dt As Date = System.IO.File.GetLastWriteTime(mvFilePath)
        gvCSVDataH.KoushinNitiji = dt.ToString("yyyyMMddHHmmss")


    End Sub

    '機能：    キー入力制御（全項目共通）
    '
    '返り値：  なし
    '
    '機能説明：  ・ファンクションキーによる動作チェック
    '            　登録、 取消、
    '            ・終了時はあらかじめ使用したイベントを外す。
    '
    '備考：
    Private Sub CSVSettei2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode

            ' If validation fails, the form stays open and nothing is written.
            Case gvFuncKeyCode(mc登録)
                functionkey(mc登録).Focus()
                IF CheckWriteData() = False THEN
                    Exit Sub
                End If

                Call WriteData()

                gvReturnVal = "登録"

                Me.Close()

            ' Cancel closes without calling WriteData, so gvReturnVal stays empty from Init.
            Case gvFuncKeyCode(11)
                Me.Close()
        End Select

    End Sub

    Private Sub cmbSheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSheet.SelectedIndexChanged

        ' Blocks the events raised while ShowExcelFile fills the combo, and also every event after
        ' a CSV load.
        If mvChangeEvent = False Then
            Exit Sub
        End If

        ' Reopens the whole workbook from disk and rebuilds the grid for the newly selected sheet.
        ShowExcelFile(mvFilePath, cmbSheet.SelectedIndex)

    End Sub


End Class
