Imports System.Text.RegularExpressions

''' <summary>
''' Printing through EditWindow's print button and its printer dialog to the stand-in label printer (the CUPS queue
''' backed by cups-pdf, one PDF per job), and the paper size told by the lbc stand-in.
''' </summary>
Public Class PrintTests
    Private ReadOnly w As EditWindow

    Public Sub New()
        NewProgramFolder()
        ' gsSetラベルサイズ runs lbc64.exe from the current directory: the program's folder, as it is started
        Directory.SetCurrentDirectory(Path.GetDirectoryName(New Uri(GetType(EditWindow).Assembly.CodeBase).LocalPath))
        ' The form's Load and handlers are called as showing it and its controls would; it is not needed on screen.
        w = New EditWindow()
        CallPrivate(w, "EditWindow_Load", w, EventArgs.Empty)
    End Sub

    ''' <summary>Adds an object of kind t on top, in canvas dots, as the canvas makes it.</summary>
    Friend Shared Function Add(ByVal t As Short, ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single) As Short
        Dim i As Short = gvControlCnt
        gvControl(i) = New ControlType With {.Meisyo = "T" & i, .t = t, .x0 = x0, .y0 = y0, .x1 = x1, .y1 = y1, .w = x1 - x0, .h = If(t = 4, 10, y1 - y0), .Kaiten = 1, .FontName = "IPAGothic", .FontSize = 12, .Width = 2, .Text = "ABC", .BarCodeText = "12345", .BarCodeSyuruiVal = 100, .QRSize = 4, .Mojisu = 10}
        gvObjectOrder(i) = i
        gvControlCnt += 1
        Return i
    End Function

    ''' <summary>
    ''' Answers the next dialog of type T once it is shown (its ShowDialog waits meanwhile): act runs on each tick
    ''' until it returns True (False: the dialog is not ready yet).
    ''' </summary>
    Friend Shared Sub Answer(Of T As Form)(ByVal act As Func(Of T, Boolean))
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        If Not act(CType(f, T)) Then tm.Start()
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' The print button, as its click calls it, and the PDF cups-pdf writes for the job: each page as pdftoppm renders it
    ''' at the canvas's 8 dots per mm (the mm of gcMilliToPrtG, so a dot is a pixel), and the first page's size in mm.
    ''' </summary>
    Friend Shared Function PrintButton(ByVal w As EditWindow) As (Pages As Bitmap(), W As Double, H As Double)
        Dim start As Date = Date.Now
        CallPrivate(w, "picPrint_Click", w.picPrint, EventArgs.Empty)
        Dim dirs() As String = {Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
        For k As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            For Each d As String In dirs.Where(Function(x) Directory.Exists(x))
                For Each f As FileInfo In New DirectoryInfo(d).GetFiles("*.pdf")
                    If f.LastWriteTime >= start.AddSeconds(-1) AndAlso Date.Now - f.LastWriteTime > TimeSpan.FromSeconds(1) Then
                        Dim s As String = Text.Encoding.ASCII.GetString(File.ReadAllBytes(f.FullName))
                        Dim m As Match = Regex.Match(s, "/MediaBox\s*\[\s*0 0 ([\d.]+) ([\d.]+)")
                        Dim png As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                        Dim pages = Enumerable.Range(1, Regex.Matches(s, "/Type\s*/Page(?!s)").Count).Select(Function(n)
                                                                                                                 Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftoppm", $"-r {800 / gcMilliToPrtG} -f {n} -l {n} -singlefile -png ""{f.FullName}"" ""{png}{n}""") With {.UseShellExecute = False}).WaitForExit()
                                                                                                                 Return New Bitmap($"{png}{n}.png")
                                                                                                             End Function)
                        Return (pages.ToArray(), CDbl(m.Groups(1).Value) / 72 * 25.4, CDbl(m.Groups(2).Value) / 72 * 25.4)
                    End If
                Next
            Next
        Next
        Throw New TimeoutException("no PDF from the LabelPrinter queue")
    End Function

    ''' <summary>The barcodes and QR codes ZXing reads on a printed page, sorted.</summary>
    Friend Shared Function Symbols(ByVal page As Bitmap) As String
        Dim r As New ZXing.BarcodeReader
        r.Options.TryHarder = True
        Return String.Join(" ", If(r.DecodeMultiple(page), {}).Select(Function(x) x.Text).OrderBy(Function(x) x))
    End Function

    ''' <summary>The rows of rectangle r of a picture from its first to its last with a dark pixel.</summary>
    Private Shared Function InkHeight(ByVal bmp As Bitmap, ByVal r As Rectangle) As Integer
        Dim rows() As Integer = Enumerable.Range(r.Top, r.Height).Where(Function(y) Enumerable.Range(r.Left, r.Width).Any(Function(x) bmp.GetPixel(x, y).GetBrightness() < 0.5)).ToArray()
        Return rows.Last() - rows.First() + 1
    End Function

    ' A label with each kind of object, 2 copies, through the print button and wndPrevSelect's 印刷 key; the printer
    ' saved last is no longer installed, so the dialog offers the installed one. Each copy is drawn on its page whole.
    <Fact>
    Public Sub PrintButton_PrintsEachCopyOnALabelSizedPage()
        gsSetラベルサイズ("LabelPrinter")
        Dim L As Single = gvLabelInfo.LabelpixL
        Dim T As Single = gvLabelInfo.LabelpixT
        Add(1, L + 40, T + 40, L + 240, T + 80)
        Add(2, L + 40, T + 120, L + 400, T + 120)
        Add(3, L + 440, T + 40, L + 640, T + 240)
        Add(4, L + 40, T + 280, L + 400, T + 360)
        Add(5, L + 440, T + 280, L + 600, T + 440)
        gsPutIniString("Insatsu", "ListPrinter", "NoSuchPrinter")
        Answer(Of wndPrevSelect)(Function(f)
                                     f.Maisu.Text = "2"
                                     CallPrivate(f, "wndPrevSelect_KeyDown", f, New KeyEventArgs(gvFuncKeyCode(0)))
                                     Return True
                                 End Function)

        Dim pdf = PrintButton(w)

        Assert.Equal("LabelPrinter", gvDeviceName)
        ' Code 39 with its check character F, and the QR code
        Assert.Equal({"12345F ABC", "12345F ABC"}, pdf.Pages.Select(AddressOf Symbols))
        Assert.InRange(pdf.W, gvLabelInfo.LabelWidthmm - 1, gvLabelInfo.LabelWidthmm + 1)
        Assert.InRange(pdf.H, gvLabelInfo.LabelHeightmm - 1, gvLabelInfo.LabelHeightmm + 1)
    End Sub

    ' A text of two lines 4 mm apart (改行量) prints as high as the canvas shows it: its letters, line pitch and gap.
    <Fact>
    Public Sub PrintButton_PrintsATextAsHighAsTheCanvasShowsIt()
        gsSetラベルサイズ("LabelPrinter")
        Dim L As Single = gvLabelInfo.LabelpixL
        Dim T As Single = gvLabelInfo.LabelpixT
        Dim i As Short = Add(1, L + 40, T + 40, L + 400, T + 240)
        gvControl(i).Text = "Beta" & vbCrLf & "Two"
        gvControl(i).Kaigyoryo = 7
        CallPrivate(w, "Rtn再描画")
        Dim canvas As Bitmap = GetType(EditWindow).GetField("mvCanvas", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(w)
        Answer(Of wndPrevSelect)(Function(f)
                                     CallPrivate(f, "wndPrevSelect_KeyDown", f, New KeyEventArgs(gvFuncKeyCode(0)))
                                     Return True
                                 End Function)

        Dim page As Bitmap = PrintButton(w).Pages(0)

        Assert.InRange(InkHeight(page, New Rectangle(20, 20, 400, 300)) / InkHeight(canvas, New Rectangle(L + 20, T + 20, 400, 300)), 0.98, 1.02)
    End Sub

    ' lbc64.exe /P "<paper>" answers the size of the printer's default paper as the installed printers list it.
    <Fact>
    Public Sub SetLabelSize_TakesThePaperSizeFromLbc()
        Dim ps As New Drawing.Printing.PrinterSettings With {.PrinterName = "LabelPrinter"}
        Dim paper As Drawing.Printing.PaperSize = ps.PaperSizes.Cast(Of Drawing.Printing.PaperSize)().First(Function(p) p.PaperName = ps.DefaultPageSettings.PaperSize.PaperName)

        gsSetラベルサイズ("LabelPrinter")

        ' mm, rounded to whole mm by gsSetラベルサイズ
        Assert.Equal(Math.Round(paper.Width * 0.254, MidpointRounding.AwayFromZero), gvLabelInfo.LabelWidthmm, 2)
        Assert.Equal(Math.Round(paper.Height * 0.254, MidpointRounding.AwayFromZero), gvLabelInfo.LabelHeightmm, 2)
        Assert.Equal(gvLabelInfo.LabelWidthmm * 8, gvLabelInfo.LabelWidthpix, 2)
        Assert.Equal(gvLabelInfo.LabelHeightpix / 2, gvLabelInfo.LabelpixT, 2)
    End Sub
End Class
