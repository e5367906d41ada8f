' Handles printing and CSV/Excel merge setup for the label editor form. A print click checks the
' form with ReadData. It then opens CSVSettei when any control is a CSV item, or wndPrevSelect
' otherwise, rebuilds the label if the printer changed, and prints only when the dialog left
' gvReturnVal as "印刷". pf印刷Document builds a document with one page per selected data row, each
' drawn into a bitmap. The dialogs exchange inputs and results through the shared gvReturnVal and
' gvCSVDataH, so each value is set just before ShowDialog and read just after.
Imports VB = Microsoft.VisualBasic
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.ComponentModel


Imports CSJLabelLib
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Dim mvFontList(10000 - 1) As FontType
    Dim mvSelectColor As Color = Color.FromArgb(160, 160, 0)

    Dim mvFontSizePC(22) As Short
    Dim mvFontSizeN(11) As Short
    Dim mvFontSizeK(3) As Short
    Dim mv線幅(4) As Short
    Dim mvバーコードサイズ(2) As Short
    Dim mcグリッド幅 As Short = 4
    Dim mvBarCodeSyurui(3) As String
    Dim mvBarCodeSyuruiVal(3) As Integer
    Dim mv塗りつぶし(2) As Short
    Dim mv倍率G(5) As String
    Dim mv倍率ValG(5) As Single
    Dim mv倍率(5) As String
    Dim mv倍率Val(5) As Single
    Dim mvQRSize(14) As Short
    Dim mvZoom(15) As Short

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added none, so the check avoids disposing a
        ' missing container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' 印刷: CSV 項目のあるラベルは CSVSettei (項目と列、印刷行、枚数、プリンタ)、ほかは wndPrevSelect (プリンタ、枚数)。
    ''' どちらも「印刷」なら gvReturnVal = "印刷"。
    ''' </summary>
    Private Sub picPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picPrint.Click
        ' When ReadData returns False, no dialog is shown and nothing is printed.
        If ReadData() = False Then Exit Sub

        If pfCSV項目あり() Then
            ' CSVSettei は管理番号を gvReturnVal で受け取る
            gvReturnVal = mvDenpyoNo
            CSVSettei.ShowDialog()
            ' Disposing the default form instance makes the next reference create a fresh form, so
            ' no dialog state carries over to the next click.
            CSVSettei.Dispose()
        Else
            wndPrevSelect.ShowDialog()
            wndPrevSelect.Dispose()
        End If

        ' プリンタが変わると gsSetラベルサイズ がラベルの大きさと項目の位置を変えている
        If gvLabelInfo.PrinterChange Then
            Call SetPrinterLabel()
            mv内容変更 = True
            Call Rtn再描画()
        End If

        ' Any other value skips printing, including mvDenpyoNo left unchanged by CSVSettei.
        If gvReturnVal = "印刷" Then
            Using pd As Printing.PrintDocument = pf印刷Document()
                pd.Print()
            End Using
        End If
        mvChangeEvent = True
    End Sub

    ''' <summary>
    ''' Returns True at the first of the gvControlCnt controls whose TextType is LABEL_CSV; with
    ''' zero controls it returns False.
    ''' </summary>
    Private Function pfCSV項目あり() As Boolean
        Dim i As Short
        For i = 0 To gvControlCnt - 1
            If gvControl(i).TextType = CShort(LABEL_TEXTTYPE.LABEL_CSV) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' 印刷とプレビュー (LabelInsatsuPrev) の PrintDocument: gvDeviceName へ gvCSVDataH.Maisu 部、用紙はラベルの大きさ、
    ''' 1ページがラベル1枚。CSV 項目があれば gv印刷行数 で選んだ行 (なければ全行) ごとに1枚で、CSV 項目はその行の値。
    ''' </summary>
    Friend Function pf印刷Document() As Printing.PrintDocument
        Dim pd As New Printing.PrintDocument()
        Dim rows As New List(Of Integer)
        Dim p As Integer = 0
        Dim i As Integer

        If pfCSV項目あり() Then
            ' gv印刷行数 の最後の1つはデータの行ではない
            For i = 0 To UBound(gv印刷行数) - 1
                ' Example: gv印刷行数 = {0,1,1,0} has UBound 3, so i runs 0 to 2 and rows becomes
                ' {1,2}, which gives two pages.
                If gv印刷行数(i) = 1 Then rows.Add(i)
            Next
            ' 印刷行が空白なら全行 (CSVSettei)
            If rows.Count = 0 Then
                For i = 0 To UBound(gv印刷行数) - 1
                    rows.Add(i)
                Next
            End If
        Else
            ' A single entry of -1 gives exactly one page and is the row value passed to Rtnラベル描画.
            rows.Add(-1)
        End If

        pd.DocumentName = gcApriTitle
        pd.PrinterSettings.PrinterName = gvDeviceName
        ' Copies applies to the whole document, so every row page is repeated Maisu times.
        pd.PrinterSettings.Copies = gvCSVDataH.Maisu
        ' gsSetラベルサイズ は横向きの用紙の縦横を入れ替えてラベルにしている
        pd.DefaultPageSettings.Landscape = False
        pd.DefaultPageSettings.PaperSize = New Printing.PaperSize(gvLabelInfo.PaperName, CInt(gvLabelInfo.LabelWidthmm * gcMilliToPrtG), CInt(gvLabelInfo.LabelHeightmm * gcMilliToPrtG))
        ' BeginPrint fires on every print or preview run, so resetting p lets the same document
        ' restart at the first row.
        AddHandler pd.BeginPrint, Sub() p = 0
        AddHandler pd.PrintPage, Sub(s As Object, e As Printing.PrintPageEventArgs)
                                     ' ラベルはキャンバスと同じドット (zoom 1) の画像に描いてから、ラベルの大きさ (1/100 インチ) でページに置く:
                                     ' libgdiplus は印刷のページの文字に PageUnit を使わない。キャンバスはラベルの2倍で、ラベルの左上が (LabelpixL, LabelpixT)
                                     Using bmp As New Bitmap(CInt(gvLabelInfo.LabelWidthpix), CInt(gvLabelInfo.LabelHeightpix)), g As Graphics = Graphics.FromImage(bmp)
                                         ' Shifting by the label's top-left canvas offset puts the
                                         ' label at bitmap (0,0) and leaves out the canvas margin
                                         ' around it.
                                         g.TranslateTransform(-gvLabelInfo.LabelpixL, -gvLabelInfo.LabelpixT)
                                         Call Rtnラベル描画(g, 1, True, rows(p))
                                         e.Graphics.DrawImage(bmp, 0, 0, gvLabelInfo.LabelWidthmm * gcMilliToPrtG, gvLabelInfo.LabelHeightmm * gcMilliToPrtG)
                                     End Using
                                     p = p + 1
                                     ' Example: with rows {1,2}, the first page sets p to 1 and 1
                                     ' < 2 asks for another page; the second sets p to 2 and
                                     ' printing stops.
                                     e.HasMorePages = p < rows.Count
                                 End Sub
        Return pd
    End Function

    Private Sub btnPrinterPropaty_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrinterPropaty.Click
        ' Opens the printer's own properties dialog for the current device, where the user may
        ' change the paper.
        Call SHInvokePrinterCommand(Me.Handle, PRINTACTION_PROPERTIES, gvDeviceName, Nothing, 1)
        ' 用紙が変わっていればラベルの大きさも変わる (wndPrinterSelect と同じ)
        Call gsSetラベルサイズ(gvDeviceName)
        Call Rtn再描画()
    End Sub

    ''' <summary>
    ''' 差し込みに使う CSV・Excel ファイルを選ぶ。
    ''' </summary>
    Private Sub btnCSVSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCSVSelect.Click
        If ReadData() = False Then Exit Sub
        Call RtnCSVファイル選択()
        mvChangeEvent = True
    End Sub

    ''' <summary>
    ''' CSVImport でファイルを選び (前のファイルのフォルダ、初めは システム.csvdir)、RtnCSV登録 で読み込む。
    ''' </summary>
    Private Sub RtnCSVファイル選択()
        ' The previous path is passed in gvReturnVal; an empty value on return means no file was
        ' chosen, so nothing is loaded.
        gvReturnVal = gvCSVDataH.FilePath
        CSVImport.ShowDialog()
        CSVImport.Dispose()
        If gvReturnVal <> "" Then Call RtnCSV登録(gvReturnVal)
    End Sub

    ''' <summary>
    ''' CSVSettei2 でファイルの中身を見てシートを選び、「登録」なら gvCSVDataH (FilePath, sheetname, KoushinNitiji) と
    ''' gvCSVData がそのファイルになる。
    ''' </summary>
    Private Sub RtnCSV登録(ByVal path As String)
        gvReturnVal = path
        CSVSettei2.ShowDialog()
        CSVSettei2.Dispose()
        ' Any result other than "登録" leaves the file label and the change flag untouched.
        If gvReturnVal <> "登録" Then Exit Sub
        lblCSVFile.Text = gvCSVDataH.FilePath
        mv内容変更 = True
    End Sub

    Private Sub btnSansyoBC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSansyoBC.Click
        Call RtnCSV列選択()
    End Sub

    Private Sub btnSansyoQR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSansyoQR.Click
        Call RtnCSV列選択()
    End Sub

    ''' <summary>
    ''' 選択中の項目 (mvCurControl.Index) の CSV 列を CSVSettei3 で選ぶ。選んだ列は Retsusu に入り、1行目の値を入力欄に出す。
    ''' データファイルがなければ先に選び、保存したラベルを開いた後 (KoushinNitiji が空) なら同じファイルを読み直す。
    ''' </summary>
    Private Sub RtnCSV列選択()
        Dim idx As Short = mvCurControl.Index
        Dim s As String

        ' An index of -1 means no control is selected.
        If idx = -1 Then Exit Sub
        If gvCSVDataH.FilePath = "" Then
            Call RtnCSVファイル選択()
        ElseIf gvCSVDataH.KoushinNitiji = "" Then
            ' 開いたラベルのファイルはまだ読まれていない
            Call RtnCSV登録(gvCSVDataH.FilePath)
        End If
        ' If the file selection was cancelled or no data was loaded, the column dialog is not
        ' opened.
        If gvCSVDataH.FilePath = "" Or gvCSVData Is Nothing Then Exit Sub

        ' CSVSettei3 は controltype(0) = 1 (文字) のとき mojisu(0) を超える値を CSVError に出す
        gvCSVDataH.Initialize()
        gvCSVDataH.controltype(0) = gvControl(idx).t
        gvCSVDataH.mojisu(0) = gvControl(idx).Mojisu
        CSVSettei3.ShowDialog()
        CSVSettei3.Dispose()
        If gvReturnVal <> "OK" Then Exit Sub

        gvControl(idx).Retsusu = gvCSVDataH.retsusu(0)
        ' Retsusu is 1-based and the first index of gvCSVData is the column, so Retsusu 3 reads
        ' gvCSVData(2, 0), the first data row.
        s = gvCSVData(gvControl(idx).Retsusu - 1, 0)
        ' Types 1 and 5 store the value in Text and type 4 in BarCodeText; any other type keeps
        ' only the new Retsusu.
        Select Case gvControl(idx).t
            Case 1
                mvCSVNoT = gvControl(idx).Retsusu
                gvControl(idx).Text = s
                txtMoji.Text = s
            Case 4
                mvCSVNoB = gvControl(idx).Retsusu
                gvControl(idx).BarCodeText = s
                txtBarCode.Text = s
            Case 5
                mvCSVNoQ = gvControl(idx).Retsusu
                gvControl(idx).Text = s
                txtQR.Text = s
        End Select
        mv内容変更 = True
    End Sub
End Class
