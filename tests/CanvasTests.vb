Imports System.Reflection

''' <summary>
''' The label editor's canvas: each kind of object made with the toolbar and the mouse on PictureBox1, as a user
''' makes it, and drawn by Rtn再描画 into mvCanvas; then the hit-test, snapping, resizing and history rules.
''' </summary>
Public Class CanvasTests
    Private f As EditWindow

    ''' <summary>
    ''' A 100 × 60 mm label (800 × 480 dots, the canvas twice that with the label in the middle) in an open editor.
    ''' </summary>
    Public Sub New()
        NewProgramFolder()
        gvLabelInfo.LabelWidthmm = 100
        gvLabelInfo.LabelHeightmm = 60
        gvLabelInfo.LabelWidthpix = 800
        gvLabelInfo.LabelHeightpix = 480
        gvLabelInfo.LabelWidthpixB = 1600
        gvLabelInfo.LabelHeightpixB = 960
        gvLabelInfo.LabelpixL = 400
        gvLabelInfo.LabelpixT = 240
        f = New EditWindow
        f.Show()
        Application.DoEvents()
    End Sub

    Private Function Field(ByVal name As String) As Object
        Return GetType(EditWindow).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
    End Function

    Private Sub Raise(ByVal c As Control, ByVal ev As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(ev, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>
    ''' Presses and releases toolbar button k (0 select, 1 text … 6 image).
    ''' </summary>
    Private Sub Tool(ByVal k As Integer)
        Dim u As PictureBox = CType(Field("picButtonU"), PictureBox())(k)
        Raise(u, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Raise(u, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
    End Sub

    ''' <summary>
    ''' The client point of PictureBox1 over canvas dot (x, y), at the current zoom and scroll.
    ''' </summary>
    Private Function Pt(ByVal x As Single, ByVal y As Single) As Point
        Dim z As Single = CType(Field("mvZoom"), Short())(CShort(Field("mvZoomIDX"))) / 100
        Return New Point(CInt(x * z) - f.HScrollBar1.Value, CInt(y * z) - f.VScrollBar1.Value)
    End Function

    Private Sub Mouse(ByVal kind As String, ByVal p As Point)
        Cursor.Position = f.PictureBox1.PointToScreen(p)
        Raise(f.PictureBox1, "OnMouse" & kind, New MouseEventArgs(If(kind = "Move", MouseButtons.None, MouseButtons.Left), 1, p.X, p.Y, 0))
    End Sub

    Private Sub Drag(ByVal a As Point, ByVal b As Point)
        Mouse("Move", a)
        Mouse("Down", a)
        Mouse("Move", New Point((a.X + b.X) \ 2, (a.Y + b.Y) \ 2))
        Mouse("Move", b)
        Mouse("Up", b)
    End Sub

    Private Function Canvas() As Bitmap
        Return CType(Field("mvCanvas"), Bitmap)
    End Function

    Private Function Dark(ByVal x As Integer, ByVal y As Integer) As Boolean
        Return Canvas().GetPixel(x, y).GetBrightness() < 0.3
    End Function

    ''' <summary>
    ''' Clicks an empty spot (so no selection frame touches the symbol) and reads every symbol on the canvas.
    ''' </summary>
    Private Function Decode() As String()
        Dim r As New ZXing.BarcodeReader
        Mouse("Move", Pt(1500, 900))
        Mouse("Down", Pt(1500, 900))
        Mouse("Up", Pt(1500, 900))
        r.Options.TryHarder = True
        Dim res As ZXing.Result() = r.DecodeMultiple(Canvas())
        If res Is Nothing Then Return New String() {}
        Return res.Select(Function(x) x.Text).ToArray()
    End Function

    <Fact>
    Public Sub TextTypedOnTheCanvasIsDrawn()
        Tool(1)
        Mouse("Down", Pt(440, 280))
        Assert.True(f.txtNyuryoku.Visible)
        f.txtNyuryoku.Text = "ABC 123"
        CallPrivate(f, "txtNyuryoku_KeyDown", f.txtNyuryoku, New KeyEventArgs(Keys.Enter Or Keys.Control))

        Assert.Equal(1, CInt(gvControlCnt))
        Assert.Equal(1S, gvControl(0).t)
        Assert.Equal("ABC 123", gvControl(0).Text)
        Assert.True(gvControl(0).w > 0 And gvControl(0).h > 0)
        Dim ink As Integer = 0
        For x As Integer = CInt(gvControl(0).x0) To CInt(gvControl(0).x1) - 1
            For y As Integer = CInt(gvControl(0).y0) To CInt(gvControl(0).y1) - 1
                If Dark(x, y) Then ink += 1
            Next
        Next
        Assert.True(ink > 50, "text pixels: " & ink)
    End Sub

    <Fact>
    Public Sub LineDraggedIsDrawnWithItsLength()
        Tool(2)
        Drag(Pt(440, 400), Pt(800, 400))

        Assert.Equal(2S, gvControl(0).t)
        Assert.Equal(45.0!, gvControl(0).Nagasa)
        Assert.True(Dark(600, 400))
        ' after making it the select tool is chosen again and the new line stays selected
        Assert.Equal(0S, CShort(Field("mvType")))
    End Sub

    <Fact>
    Public Sub BoxDraggedUpwardsIsNormalisedAndDrawn()
        Tool(3)
        Drag(Pt(800, 600), Pt(440, 280))

        Assert.Equal(3S, gvControl(0).t)
        Assert.Equal(New Single() {440, 280, 800, 600}, New Single() {gvControl(0).x0, gvControl(0).y0, gvControl(0).x1, gvControl(0).y1})
        Assert.True(Dark(600, 280))
        Assert.False(Dark(600, 440))
    End Sub

    <Fact>
    Public Sub BarcodesClickedAreReadableWithTheirCheckDigits()
        ' Code 39: the digits sum to 42, the last place of the modulus-43 table
        Tool(4)
        f.txtBarCode.Text = "4902102072618"
        Mouse("Down", Pt(440, 300))
        Mouse("Up", Pt(440, 300))
        ' JAN: a sum ending in 0 gives the check digit 0
        Tool(4)
        f.cmbBarCodeSyurui.SelectedIndex = 2
        f.txtBarCode.Text = "490000000003"
        Mouse("Down", Pt(440, 500))
        Mouse("Up", Pt(440, 500))
        ' NW-7: A12345B sums to 48, a multiple of 16, so its check character is 0
        Tool(4)
        f.cmbBarCodeSyurui.SelectedIndex = 1
        f.txtBarCode.Text = "A12345B"
        Mouse("Down", Pt(440, 700))
        Mouse("Up", Pt(440, 700))

        Assert.Equal(4S, gvControl(0).t)
        Assert.Equal(gvControl(0).x0 + gvControl(0).w, gvControl(0).waku_x1)
        Dim read As String() = Decode()
        Assert.Contains("4902102072618%", read)
        Assert.Contains("4900000000030", read)
        Assert.Contains("123450", read)
        ' the JAN's 95 modules reach the end of its frame
        Assert.True(Dark(gvControl(1).waku_x1 - 1, gvControl(1).y0 + 4))
    End Sub

    <Fact>
    Public Sub QRCodeClickedIsReadableAndFillsItsFrame()
        Tool(5)
        Mouse("Down", Pt(440, 400))
        Mouse("Up", Pt(440, 400))

        Assert.Equal(5S, gvControl(0).t)
        Assert.Contains("1234567890", Decode())
        ' the finder patterns' outer corners lie on the frame's corners, and nothing is drawn past it
        Dim c As ControlType = gvControl(0)
        Assert.Equal({True, True, True, False, False}, {Dark(c.waku_x0, c.waku_y0), Dark(c.waku_x1 - 1, c.waku_y0), Dark(c.waku_x0, c.waku_y1 - 1), Dark(c.waku_x1, c.waku_y0), Dark(c.waku_x0, c.waku_y1)})
    End Sub

    <Fact>
    Public Sub ImageChosenAndDraggedIsDrawnStretched()
        Dim pic As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bmp")
        Using b As New Bitmap(20, 10)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Red)
            End Using
            b.Save(pic, Imaging.ImageFormat.Bmp)
        End Using
        ' the user picks the file in JPEGImport
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each fm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If TypeOf fm Is JPEGImport Then
                                       t.Stop()
                                       gvReturnVal = pic
                                       fm.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Tool(6)
        Drag(Pt(440, 280), Pt(640, 400))

        Assert.Equal(6S, gvControl(0).t)
        ' the drag keeps the picture's shape: 200 wide gives 100 high
        Assert.Equal(380.0!, gvControl(0).y1)
        Assert.Equal(Color.Red.ToArgb(), Canvas().GetPixel(540, 330).ToArgb())
    End Sub

    <Fact>
    Public Sub LineIsHitWithinFiveDotsAndResizedFromAnEnd()
        Tool(2)
        Drag(Pt(440, 300), Pt(600, 300))

        ' 4 dots from the line is a hit, 8 is not; near an end it is the end's handle
        Mouse("Move", Pt(520, 304))
        Assert.Equal(0S, CType(Field("mvCurControl"), Object).OverIdx)
        Mouse("Move", Pt(520, 308))
        Assert.Equal(-1S, CType(Field("mvCurControl"), Object).OverIdx)
        Drag(Pt(608, 300), Pt(640, 340))
        Assert.Equal(New Single() {440, 300, 640, 340}, New Single() {gvControl(0).x0, gvControl(0).y0, gvControl(0).x1, gvControl(0).y1})
    End Sub

    <Fact>
    Public Sub PointsSnapToTheGridAndCornersResizeWhileBordersMove()
        Tool(3)
        ' 441 and 283 snap to the 4-dot grid: 440 and 284
        Drag(Pt(441, 283), Pt(601, 441))
        Assert.Equal(New Single() {440, 284, 600, 440}, New Single() {gvControl(0).x0, gvControl(0).y0, gvControl(0).x1, gvControl(0).y1})

        ' inside the box is no hit; on the border it moves; at a corner it resizes from the opposite corner
        Mouse("Move", Pt(520, 360))
        Assert.Equal(-1S, CType(Field("mvCurControl"), Object).OverIdx)
        Drag(Pt(520, 284), Pt(540, 304))
        Assert.Equal(New Single() {460, 304, 620, 460}, New Single() {gvControl(0).x0, gvControl(0).y0, gvControl(0).x1, gvControl(0).y1})
        Drag(Pt(620, 460), Pt(700, 500))
        Assert.Equal(New Single() {460, 304, 700, 500}, New Single() {gvControl(0).x0, gvControl(0).y0, gvControl(0).x1, gvControl(0).y1})
    End Sub

    <Fact>
    Public Sub UndoAndRedoWalkTheHistoryOfElevenSlots()
        Tool(2)
        Drag(Pt(440, 300), Pt(480, 300))
        Drag(Pt(460, 300), Pt(460, 340))
        Assert.Equal(340.0!, gvControl(0).y0)

        CallPrivate(f, "btnMenuBack_Click", f.btnMenuBack, EventArgs.Empty)
        Assert.Equal(300.0!, gvControl(0).y0)
        CallPrivate(f, "btnMenuBack_Click", f.btnMenuBack, EventArgs.Empty)
        Assert.Equal(0, CInt(gvControlCnt))
        CallPrivate(f, "btnMenuNext_Click", f.btnMenuNext, EventArgs.Empty)
        CallPrivate(f, "btnMenuNext_Click", f.btnMenuNext, EventArgs.Empty)
        Assert.Equal(340.0!, gvControl(0).y0)

        ' ten more moves drop the two oldest slots: undo stops at the line at 340, not at the empty label
        For i As Integer = 1 To 10
            Drag(Pt(460, 300 + 40 * i), Pt(460, 340 + 40 * i))
        Next
        For i As Integer = 1 To 12
            CallPrivate(f, "btnMenuBack_Click", f.btnMenuBack, EventArgs.Empty)
        Next
        Assert.Equal(1, CInt(gvControlCnt))
        Assert.Equal(340.0!, gvControl(0).y0)
    End Sub

    <Fact>
    Public Sub ZoomScalesTheCanvasAndKeepsTheCentreInView()
        Dim cx As Single = (f.HScrollBar1.Value + f.PictureBox1.ClientSize.Width / 2) / 1

        f.cmbZoom.SelectedIndex = Array.IndexOf(CType(Field("mvZoom"), Short()), 200S)

        Assert.Equal(3200, Canvas().Width)
        Assert.Equal(cx * 2, f.HScrollBar1.Value + f.PictureBox1.ClientSize.Width / 2, 0)
    End Sub
End Class
