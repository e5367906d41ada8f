''' <summary>
''' EditWindow's file commands, context menu and keys, through the form's own handlers: a label saved and opened again,
''' its .mve file, delete and the save prompt.
''' </summary>
Public Class CommandTests
    Private ReadOnly dir As String
    Private ReadOnly w As EditWindow

    ''' <summary>The editor as the program opens it (its first screen closed without a choice), with a 50 × 30 mm label.</summary>
    Public Sub New()
        dir = NewProgramFolder()
        w = New EditWindow()
        w.Show()
        ' The loop pumps messages until the form's mvFormShow field turns true, so the form's
        ' first-screen handling has finished before the label size changes. Setキャンバス then builds
        ' the canvas for 50 × 30 mm rather than the size the form opened with.
        Do Until F("mvFormShow")
            Application.DoEvents()
        Loop
        gvLabelInfo.LabelWidthmm = 50
        gvLabelInfo.LabelHeightmm = 30
        CallPrivate(w, "Setキャンバス")
    End Sub

    ''' <summary>
    ''' F reads a private instance field of the editor by reflection. GetField returns Nothing for
    ''' an unknown name, so a misspelt name fails with a NullReferenceException at GetValue.
    ''' </summary>
    Private Function F(ByVal name As String) As Object
        Return GetType(EditWindow).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w)
    End Function

    ''' <summary>
    ''' FieldInfo.SetValue does no Visual Basic conversion, so v must already have the field's type;
    ''' that is why callers pass literals such as 200S for Short fields.
    ''' </summary>
    Private Sub SetF(ByVal name As String, ByVal v As Object)
        GetType(EditWindow).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(w, v)
    End Sub

    ''' <summary>
    ''' The handler is found by the name plus "_Click" and gets the form itself as sender and an
    ''' empty EventArgs.
    ''' </summary>
    Private Sub Menu(ByVal name As String)
        CallPrivate(w, name & "_Click", w, EventArgs.Empty)
    End Sub

    ''' <summary>Adds c on top, its unset strings "" as they come back from the tables.</summary>
    Private Function Add(ByVal c As ControlType) As Short
        ' i is the first free slot. Putting i at the same place in gvObjectOrder makes the new
        ' object the last drawn, on top.
        Dim i As Short = gvControlCnt
        ' Boxing c once into a ValueType lets every SetValue below change this single box. Passing
        ' the structure variable instead would box a new copy on each call, and the "" values
        ' would be lost.
        Dim o As ValueType = c
        For Each fi As Reflection.FieldInfo In GetType(ControlType).GetFields()
            If fi.FieldType Is GetType(String) AndAlso fi.GetValue(o) Is Nothing Then fi.SetValue(o, "")
        Next
        ' Unboxing copies the filled-in structure into the array.
        gvControl(i) = o
        gvObjectOrder(i) = i
        gvControlCnt += 1
        Return i
    End Function

    ''' <summary>Saves the label to file name fn in the temporary folder, as FormClosing's save of an opened label does.</summary>
    Private Function Save(ByVal fn As String) As String
        SetF("mvFilePath", Path.Combine(dir, fn))
        ' The returned mvDenpyoNo is the number the save gave the label; Rows and later assertions
        ' match database rows and reloads against it.
        Assert.True(CallPrivate(w, "btnSaveClick", 1S))
        Return F("mvDenpyoNo")
    End Function

    ''' <summary>Runs act once a form of type t is on screen.</summary>
    Private Sub OnDialog(ByVal t As Type, ByVal act As Action(Of Form))
        ' A WinForms timer ticks on the UI thread, so act can still run while a modal dialog's own
        ' message loop is pumping. The handler must therefore be armed before the call that opens
        ' the dialog.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                ' A message box on top (an empty list) is answered first.
                                If Application.OpenForms.Cast(Of Form).Any(Function(m) m.GetType().Name.Contains("MessageBox")) Then Exit Sub
                                For Each f As Form In Application.OpenForms
                                    If f.GetType() Is t AndAlso f.Visible Then
                                        ' The timer stops before act runs, so act runs once even
                                        ' if it opens another dialog and pumps messages meanwhile.
                                        tm.Stop()
                                        act(f)
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>What Enter on the list's drawn sort row threw: it opens no label.</summary>
    Private mvSortRowEnter As Exception

    ''' <summary>
    ''' Searches DenpyoWindow's list by title and today's date, picked with カレンダー after the box was ticked on
    ''' another day, and picks the first row, as a user does.
    ''' </summary>
    Private Sub PickFromList(ByVal title As String)
        OnDialog(GetType(DenpyoWindow), Sub(f)
                                              Dim d As DenpyoWindow = f
                                              d.txtTitle.Text = title
                                              ' The date is set three days back and ticked first,
                                              ' so the calendar's pick below really changes it to
                                              ' today.
                                              d.Hizuke.Value = Today.AddDays(-3)
                                              d.Hizuke.Checked = True
                                              ' This handler is armed before btnCalendar_Click
                                              ' because that call shows wndCalendar and returns
                                              ' only after the dialog's button closes it.
                                              OnDialog(GetType(wndCalendar), Sub(c)
                                                                                 CType(c, wndCalendar).MonthCalendar1.SetDate(Today)
                                                                                 CType(c, wndCalendar).CommandButton.PerformClick()
                                                                             End Sub)
                                              CallPrivate(d, "btnCalendar_Click", d.btnCalendar, EventArgs.Empty)
                                              ' btnClick with 0 runs the search over the title and
                                              ' date just set.
                                              CallPrivate(d, "btnClick", 0)
                                              d.DataGridView1.CurrentCell = d.DataGridView1.Rows(0).Cells(0)
                                              ' Record.Exception catches whatever the Enter
                                              ' throws, so the dialog code goes on and the test
                                              ' can assert on it afterwards.
                                              mvSortRowEnter = Record.Exception(Sub() CallPrivate(d, "DataGridView1_KeyDown", d.DataGridView1, New KeyEventArgs(Keys.Enter)))
                                              ' Row 1 is the first found label, below row 0;
                                              ' SelectUser takes the current row as the choice.
                                              d.DataGridView1.CurrentCell = d.DataGridView1.Rows(1).Cells(0)
                                              CallPrivate(d, "SelectUser")
                                          End Sub)
    End Sub

    ''' <summary>Answers the save prompt (wndSyuryoSelect) with its button.</summary>
    Private Sub Answer(ByVal button As String)
        ' Searching all children finds the button by name inside any container. Indexing (0)
        ' throws if no control has that name.
        OnDialog(GetType(wndSyuryoSelect), Sub(f) CType(f.Controls.Find(button, True)(0), Button).PerformClick())
    End Sub

    ''' <summary>An .mve file chosen with DenpyoWindow's 読込, as its file dialog hands it back.</summary>
    Private Sub PickFile(ByVal file As String)
        OnDialog(GetType(DenpyoWindow), Sub(f)
                                              ' An empty DenpyoNo with FileName set is the state
                                              ' the read then uses to load the label from the .mve
                                              ' file.
                                              gv伝票.DenpyoNo = ""
                                              gv伝票.FileName = file
                                              f.Close()
                                          End Sub)
    End Sub

    Private Function Rows(ByVal table As String, ByVal no As String) As Integer
        Dim rs As New ADODB.Recordset
        Dim n As Integer = 0
        ' Every row of the table is read and compared in code; an empty table gives 0. The
        ' comparison goes through late binding, since Value is an Object.
        rs.Open("SELECT * FROM " & table, gvConnectD)
        Do While rs.EOF = False
            If rs.Fields("denpyono").Value = no Then n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        Return n
    End Function

    Private Function Arr(ByVal name As String, ByVal i As Integer) As Object
        ' Arr reads element i of one of the editor's private value arrays, giving the value a
        ' panel would store for index i, such as FontSize from mvFontSizePC(5).
        Return CType(F(name), Array).GetValue(i)
    End Function

    ''' <summary>One object of each kind, every stored field set apart from its default; the derived ones as the panels give them.</summary>
    Private Sub AddEveryKind()
        ' AssertSameObjects checks this image's size and its one red pixel at (3, 2). GazouPath
        ' names no existing file, so only the stored image data can bring these back.
        Dim img As New Bitmap(16, 8)
        ' IndexOf the last item gives Count - 1 unless an earlier item is equal, so the text uses
        ' the last font in the list.
        Dim k As Integer = w.cmbFont.Items.IndexOf(w.cmbFont.Items(w.cmbFont.Items.Count - 1))
        img.SetPixel(3, 2, Color.Red)

        ' Every Boolean is True and every index nonzero, so a field that the save or read drops
        ' shows up as a mismatch. The text also holds a line break.
        Add(New ControlType With {.Meisyo = "文字", .t = 1, .x0 = 100, .y0 = 80, .x1 = 124, .y1 = 160, .w = 80, .h = 24, .waku_x0 = 100, .waku_y0 = 80, .waku_x1 = 124, .waku_y1 = 160,
            .FontName = w.cmbFont.Items(k), .FontNameIdx = k, .FontSizeIdx = 5, .FontSize = Arr("mvFontSizePC", 5), .FontBold = True, .FontItalic = True, .FontTorikesi = True, .FontHanten = True,
            .BaiWIdx = 1, .BaiW = Arr("mv倍率Val", 1), .BaiHIdx = 2, .BaiH = Arr("mv倍率Val", 2), .Kaiten = 2, .Text = "ラベル" & vbCrLf & "2行", .TextType = 1, .Retsusu = 3, .Mojisu = 12,
            .Orikaesi = True, .Kaigyoryo = 4, .Propo = True, .Ketakugiri = True, .DateType = 1, .nissu = 5, .nissufugou = 1})
        Add(New ControlType With {.Meisyo = "線", .t = 2, .x0 = 10, .y0 = 20, .x1 = 200, .y1 = 20, .waku_x0 = 10, .waku_y0 = 20, .waku_x1 = 200, .waku_y1 = 20, .Kaiten = 1,
            .WidthIdx = 3, .Width = Arr("mv線幅", 3), .FillPattern = Arr("mv塗りつぶし", 0), .Nagasa = 23.8, .Suihei = True})
        Add(New ControlType With {.Meisyo = "四角", .t = 3, .x0 = 40, .y0 = 40, .x1 = 120, .y1 = 96, .waku_x0 = 40, .waku_y0 = 40, .waku_x1 = 120, .waku_y1 = 96, .Kaiten = 1,
            .WidthIdx = 1, .Width = Arr("mv線幅", 1), .FillPatternIdx = 2, .FillPattern = Arr("mv塗りつぶし", 2)})
        Add(New ControlType With {.Meisyo = "バーコード", .t = 4, .x0 = 200, .y0 = 150, .x1 = 295, .y1 = 230, .w = 95, .h = 10, .waku_x0 = 200, .waku_y0 = 150, .waku_x1 = 295, .waku_y1 = 230,
            .Kaiten = 3, .BarCodeText = "12345670", .BarCodeSyuruiValIdx = 2, .BarCodeSyuruiVal = Arr("mvBarCodeSyuruiVal", 2), .ShowBCMoji = 1, .BarCodeHaba = w.cmbBarCodeHaba.SelectedIndex})
        Add(New ControlType With {.Meisyo = "QR", .t = 5, .x0 = 300, .y0 = 60, .x1 = 400, .y1 = 160, .w = 100, .h = 100, .waku_x0 = 300, .waku_y0 = 60, .waku_x1 = 400, .waku_y1 = 160,
            .Kaiten = 4, .Text = "QRデータ", .TextType = 1, .Retsusu = 2, .QRSize = 4, .QRErrLevel = w.cmbQRErrLevel.SelectedIndex})
        Add(New ControlType With {.Meisyo = "画像", .t = 6, .x0 = 8, .y0 = 200, .x1 = 32, .y1 = 212, .w = 16, .h = 8, .waku_x0 = 8, .waku_y0 = 200, .waku_x1 = 32, .waku_y1 = 212,
            .Kaiten = 1, .GazouPath = "/nonexistent/gazou.png", .GazouImage = img, .BaiWIdx = 4, .BaiW = Arr("mv倍率ValG", 4), .BaiH = Arr("mv倍率ValG", 4)})
        ' This overwrites the 0 to 5 order that Add wrote, so the drawing order differs from the
        ' object order; AssertSameObjects expects these six values back.
        Array.Copy(New Short() {5, 3, 1, 0, 2, 4}, gvObjectOrder, 6)
    End Sub

    Private Sub AssertSameObjects(ByVal before() As ControlType)
        Assert.Equal(before.Length, CInt(gvControlCnt))
        For i As Integer = 0 To before.Length - 1
            For Each fi As Reflection.FieldInfo In GetType(ControlType).GetFields()
                ' Each public field is compared with Object.Equals, skipping the old_ fields and
                ' GazouImage. A reloaded Bitmap is a new object, so the image is checked by size
                ' and pixel instead.
                If Not fi.Name.StartsWith("old_") And fi.Name <> "GazouImage" Then
                    Assert.True(Equals(fi.GetValue(before(i)), fi.GetValue(gvControl(i))), before(i).Meisyo & "." & fi.Name & ": " & CStr(fi.GetValue(before(i))) & " <> " & CStr(fi.GetValue(gvControl(i))))
                End If
            Next
        Next
        Assert.Equal(New Short() {5, 3, 1, 0, 2, 4}, gvObjectOrder.Take(6).ToArray())
        Assert.Equal(New Size(16, 8), gvControl(5).GazouImage.Size)
        Assert.Equal(Color.Red.ToArgb(), gvControl(5).GazouImage.GetPixel(3, 2).ToArgb())
    End Sub

    <Fact>
    Public Sub SaveThenOpenFromList_GivesBackEveryStoredField()
        AddEveryKind()
        Dim before() As ControlType = gvControl.Take(6).ToArray()
        ' The list source and sheet name are set before saving, so the read can be checked to
        ' restore the sheet name as well.
        gvCSVDataH.FilePath = "/data/list.xlsx"
        gvCSVDataH.sheetname = "Sheet2"
        Dim no As String = Save("見本.mve")

        Menu("ToolStripMenuItem_Clear")
        Assert.Equal(0, CInt(gvControlCnt))
        ' Both handlers are armed before the read, and each timer acts only on its own form type.
        ' The save prompt is answered with discard, then the label is picked from the list.
        Answer("btnSyuryo")
        PickFromList("見本")
        Menu("ToolStripMenuItem_Read")

        AssertSameObjects(before)
        Assert.Null(mvSortRowEnter)
        Assert.Equal(no, F("mvDenpyoNo"))
        Assert.Equal(Path.Combine(dir, "見本.mve"), F("mvFilePath"))
        ' 50 mm giving 400 dots is 8 dots per mm. LabelpixT 120 is half of 30 mm × 8 = 240, the
        ' label set in the middle of a canvas twice its height.
        Assert.Equal(400.0!, gvLabelInfo.LabelWidthpix)
        Assert.Equal(120.0!, gvLabelInfo.LabelpixT)
        Assert.Equal("Sheet2", gvCSVDataH.sheetname)
        Assert.False(F("mv内容変更"))
        Assert.True(w.ToolStripMenuItem_Delete.Enabled)
    End Sub

    <Fact>
    Public Sub MveFile_IsTheSameLabelHere_AndANewOneOnAnotherPC()
        AddEveryKind()
        Dim before() As ControlType = gvControl.Take(6).ToArray()
        Dim file As String = Path.Combine(dir, "持ち出し.mve")
        Dim no As String = Save("持ち出し.mve")

        PickFile(file)
        Menu("ToolStripMenuItem_Read")
        ' Read back on the same databases, the file keeps the number it was saved with.
        Assert.Equal(no, F("mvDenpyoNo"))
        Assert.True(w.ToolStripMenuItem_Delete.Enabled)

        ' Another PC: fresh databases in which the label has no row.
        NewProgramFolder()
        PickFile(file)
        Menu("ToolStripMenuItem_Read")
        AssertSameObjects(before)
        Assert.Equal(file, F("mvFilePath"))
        ' With no row for the label here, Delete stays off until a save makes one.
        Assert.False(w.ToolStripMenuItem_Delete.Enabled)

        Assert.True(CallPrivate(w, "btnSaveClick", 1S))
        Assert.Equal(1, Rows("labeldatad", F("mvDenpyoNo")))
        ' After the save, there is one labeldatad row and six labeldatam rows under the new
        ' number, one row for each object.
        Assert.Equal(6, Rows("labeldatam", F("mvDenpyoNo")))
        Assert.True(w.ToolStripMenuItem_Delete.Enabled)
    End Sub

    <Fact>
    Public Sub Delete_RemovesThatLabelOnly()
        AddEveryKind()
        Dim other As String = Save("残す.mve")
        ' ClearData between the saves makes the second label hold only its one line.
        CallPrivate(w, "ClearData")
        Add(New ControlType With {.Meisyo = "線", .t = 2, .x1 = 8})
        Dim no As String = Save("消す.mve")

        Menu("ToolStripMenuItem_Delete")

        Assert.Equal(0, Rows("labeldatad", no))
        Assert.Equal(0, Rows("labeldatam", no))
        Assert.Equal(1, Rows("labeldatad", other))
        Assert.Equal(6, Rows("labeldatam", other))
        Assert.Equal(0, CInt(gvControlCnt))
        Assert.False(w.ToolStripMenuItem_Delete.Enabled)
    End Sub

    <Fact>
    Public Sub Delete_LeavesNothingSelected()
        Dim sel As Integer = Color.FromArgb(160, 160, 0).ToArgb()
        Add(New ControlType With {.Meisyo = "四角", .t = 3, .x0 = 240, .y0 = 160, .x1 = 320, .y1 = 200, .Kaiten = 1})
        Save("枠.mve")
        ' Object 0 is selected before the delete, so the check below shows that the selection does
        ' not carry over into the new label.
        CallPrivate(w, "ps選択", 0S)

        Menu("ToolStripMenuItem_Delete")

        ' the new label's canvas has no selection frame (its colour) where the box was
        Dim b As Bitmap = F("mvCanvas")
        ' Every pixel of the whole canvas is compared with the selection frame's colour.
        Assert.False(Enumerable.Range(0, b.Width * b.Height).Any(Function(p) b.GetPixel(p Mod b.Width, p \ b.Width).ToArgb() = sel))
    End Sub

    <Fact>
    Public Sub SavePrompt_SaveDiscardCancel()
        Add(New ControlType With {.Meisyo = "文字", .t = 1, .Text = "前"})
        Dim no As String = Save("確認.mve")
        ' Each call writes the button's name into the text and marks the label changed, so a
        ' reload shows which answer saved. It returns what Rtn保存確認 returns for that answer.
        Dim prompt As Func(Of String, Boolean) = Function(button)
                                                      gvControl(0).Text = button
                                                      SetF("mv内容変更", True)
                                                      Answer(button)
                                                      Return CallPrivate(w, "Rtn保存確認")
                                                  End Function

        Assert.True(prompt("btnHozon"))
        Assert.False(F("mv内容変更"))
        Assert.True(prompt("btnSyuryo"))
        Assert.False(prompt("btnCancel"))

        ' Only the first answer saved.
        Menu("ToolStripMenuItem_Clear")
        Answer("btnSyuryo")
        PickFromList("確認")
        Menu("ToolStripMenuItem_Read")
        ' The text is "btnHozon", so neither discard nor cancel saved theirs.
        Assert.Equal("btnHozon", gvControl(0).Text)

        ' Cancel keeps the editor open when it closes.
        SetF("mv内容変更", True)
        Answer("btnCancel")
        ' With a change pending, answering Cancel keeps the form open, undisposed, and leaves
        ' gvApriEnd False.
        w.Close()
        Assert.False(w.IsDisposed)
        Assert.False(gvApriEnd)
    End Sub

    <Fact>
    Public Sub Save_KeepsTheSelectedTextsPanelLive()
        Add(New ControlType With {.Meisyo = "文字", .t = 1, .x0 = 40, .y0 = 40, .Kaiten = 1, .Text = "前"})
        Save("選択.mve")
        CallPrivate(w, "ps選択", 0S)
        ' This shows the text panel for object 0, and the save runs with that panel still shown.
        CallPrivate(w, "SetControlSettei", 1S, 0S)

        Menu("ToolStripMenuItem_Save")
        w.cmbKaitenFont.SelectedIndex = 1

        Assert.True(w.grpFont.Enabled)
        ' Choosing index 1 of cmbKaitenFont after the save still reaches the object: Kaiten goes
        ' from 1 to 2.
        Assert.Equal(2S, gvControl(0).Kaiten)
    End Sub

    <Fact>
    Public Sub ContextMenu_CopyPasteDeleteAndOrder()
        ' pick writes a selection into mvCurControl, a structure. F returns a boxed copy, which is
        ' changed through the ValueType reference: the given indices first, -1 in the rest of the
        ' 1000 slots, Index set to the first. SetF then stores the box back.
        Dim pick = Sub(ByVal idx() As Short)
                       Dim c As ValueType = F("mvCurControl")
                       Dim list As Short() = c.GetType().GetField("IndexList").GetValue(c)
                       For k As Integer = 0 To 999
                           list(k) = If(k < idx.Length, idx(k), -1S)
                       Next
                       c.GetType().GetField("Index").SetValue(c, idx(0))
                       SetF("mvCurControl", c)
                   End Sub
        Add(New ControlType With {.Meisyo = "A", .t = 3, .x0 = 8, .y0 = 8, .x1 = 40, .y1 = 40, .Kaiten = 1})
        Add(New ControlType With {.Meisyo = "B", .t = 2, .x0 = 8, .y0 = 80, .x1 = 80, .y1 = 80, .Kaiten = 1})
        Add(New ControlType With {.Meisyo = "C", .t = 3, .x0 = 100, .y0 = 8, .x1 = 140, .y1 = 40, .Kaiten = 1})

        pick({0})
        Menu("ToolStripMenuItem_R_Copy")
        SetF("mvMouseMoveX", 200S)
        SetF("mvMouseMoveY", 100S)
        Menu("ToolStripMenuItem_R_Paste")
        Assert.Equal(4, CInt(gvControlCnt))
        ' A's 32 × 32 box from (8, 8) is pasted with its corner at the mouse point (200, 100), so
        ' it spans (200, 100) to (232, 132).
        Assert.Equal(New Single() {200, 100, 232, 132}, {gvControl(3).x0, gvControl(3).y0, gvControl(3).x1, gvControl(3).y1})
        Assert.NotEqual("A", gvControl(3).Meisyo)
        Assert.Equal(3S, gvObjectOrder(3))

        pick({1})
        Menu("ToolStripMenuItem_R_Back")
        ' Back moves B's index to the start of the order, ahead of 0; Front then moves A's index 0
        ' to the end.
        Assert.Equal(New Short() {1, 0, 2, 3}, gvObjectOrder.Take(4).ToArray())
        pick({0})
        Menu("ToolStripMenuItem_R_Front")
        Assert.Equal(New Short() {1, 2, 3, 0}, gvObjectOrder.Take(4).ToArray())

        pick({0, 2})
        Menu("ToolStripMenuItem_R_Del")
        Assert.Equal(New String() {"B", gvControl(1).Meisyo}, {gvControl(0).Meisyo, gvControl(1).Meisyo})
        Assert.Equal(2, CInt(gvControlCnt))
        ' Deleting A and C shifts B and the copy down to indices 0 and 1, and the order is
        ' renumbered to match. x0 200 shows the second object is the pasted copy.
        Assert.Equal(New Short() {0, 1}, gvObjectOrder.Take(2).ToArray())
        Assert.Equal(200.0!, gvControl(1).x0)
    End Sub

    ' F1 on the canvas prints once: the key reaches the canvas's focus holder, a combo box that hands it on to its
    ' inner text box, and each of the two shows it to the form first
    <Fact>
    Public Sub F1OnTheCanvas_OpensThePrintDialogOnce()
        Dim shown As New List(Of Form)
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                ' Each wndPrevSelect is counted once and closed, which ends its
                                ' modal loop so the key handling can return.
                                For Each f As Form In Application.OpenForms.OfType(Of wndPrevSelect).Where(Function(x) x.Visible And Not shown.Contains(x)).ToArray()
                                    shown.Add(f)
                                    f.Close()
                                Next
                            End Sub
        tm.Start()
        ' WM_KEYDOWN, as X's key press comes to the focused control
        CallPrivate(w.dummyobject, "WndProc", Message.Create(w.dummyobject.Handle, &H100, New IntPtr(Keys.F1), IntPtr.Zero))
        tm.Stop()

        Assert.Equal(1, shown.Count)
    End Sub
End Class
