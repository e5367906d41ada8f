''' <summary>
''' EditWindow's property panels, through the form's own handlers: a control changed as a user changes it, and what
''' the selected object then holds.
''' </summary>
Public Class PanelTests
    Implements IDisposable
    Private ReadOnly w As EditWindow

    ''' <summary>The editor on a 50 × 30 mm label: the first screen (wndSyokai) is closed without a choice.</summary>
    Public Sub New()
        NewProgramFolder()
        With gvLabelInfo
            .LabelWidthmm = 50
            .LabelHeightmm = 30
            .LabelWidthpix = 400
            .LabelHeightpix = 240
            .LabelWidthpixB = 800
            .LabelHeightpixB = 480
            .LabelpixL = 200
            .LabelpixT = 120
        End With
        w = New EditWindow()
        ' the pointer stays off the form, as the canvas is made only when the first screen closes
        Cursor.Position = New Point(0, 1020)
        Dim first As Timer = OnDialog(Of wndSyokai)(Sub(f) f.Close())
        w.Show()
        ' Shown opens the first screen from Timer1 (mvFormShow then True); wait for it, a second at most
        Dim shown As Reflection.FieldInfo = GetType(EditWindow).GetField("mvFormShow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For k As Integer = 1 To 50
            Application.DoEvents()
            If shown.GetValue(w) Then Exit For
            Threading.Thread.Sleep(20)
        Next
        first.Stop()
        CallPrivate(w, "Rtn再描画")
    End Sub

    ''' <summary>The editor goes without closing (closing asks to save and ends the program).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        w.Dispose()
    End Sub

    ''' <summary>Does act to the next dialog of type T once it is shown (a timer keeps running in its modal loop).</summary>
    Private Function OnDialog(Of T As Form)(ByVal act As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T Then
                                        tm.Stop()
                                        act(f)
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>An object of kind t as the canvas makes it (Kaiten 1), added on top.</summary>
    Private Function Add(ByVal t As Short, ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single, Optional ByVal cw As Single = 0, Optional ByVal ch As Single = 0) As Short
        Dim i As Short = gvControlCnt
        gvControl(i) = New ControlType With {.Meisyo = "T" & i, .t = t, .x0 = x0, .y0 = y0, .x1 = x1, .y1 = y1, .w = cw, .h = ch, .Kaiten = 1, .Text = "ABC", .BarCodeText = "123", .barcodefont = ""}
        gvObjectOrder(i) = i
        gvControlCnt += 1
        Return i
    End Function

    ''' <summary>Selects the objects (the first is the current one; none: no selection) and shows it in its panel, as a click does.</summary>
    Private Sub Pick(ParamArray idx() As Short)
        CallPrivate(w, "ps選択", If(idx.Length = 0, -1S, idx(0)))
        Dim list As Short() = GetType(EditWindow).GetField("mvCurControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w).IndexList
        idx.CopyTo(list, 0)
        CallPrivate(w, "SetDrugwaku")
        CallPrivate(w, "SetControlSettei", If(idx.Length = 0, 0S, gvControl(idx(0)).t), If(idx.Length = 0, -1S, idx(0)))
    End Sub

    ''' <summary>A text as the inline editor makes it, from the text panel's defaults.</summary>
    Private Function AddText(ByVal x As Integer, ByVal y As Integer) As Short
        w.txtNyuryoku.Text = "ABC"
        CallPrivate(w, "Set文字情報", CShort(gvControlCnt), x, y, 0S)
        Return gvControlCnt - 1
    End Function

    ''' <summary>What the canvas shows now.</summary>
    Private Function Drawn() As String
        Dim b As Bitmap = GetType(EditWindow).GetField("mvCanvas", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w)
        Using ms As New MemoryStream()
            b.Save(ms, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function

    ''' <summary>A user's click on a control (a check box toggles first).</summary>
    Private Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Types into a text box as a user does: focus (Enter), then the text.</summary>
    Private Sub Input(ByVal box As TextBox, ByVal s As String)
        box.Focus()
        Application.DoEvents()
        box.Text = s
    End Sub

    <Fact>
    Public Sub TextPanel_StoresFontRotationStylesAndLength()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        Dim before As String = Drawn()
        w.cmbFontBaiW.SelectedIndex = 1
        w.cmbKaitenFont.SelectedIndex = 1
        Click(w.chkFontStyle_0)
        w.chkOrikaesi.Checked = True
        Dim steps As Short = gvControlRirekiCnt
        Input(w.txtMojisu, "12")
        Input(w.txtMoji, "ラベル")

        Assert.Equal(1, gvControl(i).BaiWIdx)
        Assert.Equal(2, gvControl(i).Kaiten)
        Assert.True(gvControl(i).FontBold)
        Assert.True(gvControl(i).Orikaesi)
        Assert.Equal(12, gvControl(i).Mojisu)
        Assert.Equal("ラベル", gvControl(i).Text)
        ' Kaiten 2 lies the text on its side: the frame takes h across and w down
        Assert.Equal(gvControl(i).x0 + gvControl(i).h, gvControl(i).waku_x1)
        Assert.NotEqual(before, Drawn())
        ' an entry box's edit is one undo step, kept when the box is left
        Assert.Equal(steps + 1, gvControlRirekiCnt)
    End Sub

    <Fact>
    Public Sub TextPanel_RefusesWhatTheCodeChecks()
        Dim i As Short = AddText(100, 100)
        Dim b As Short = Add(4, 300, 100, 0, 0, 120, 10)
        Pick(i)
        Input(w.txtMojisu, "12")
        w.txtMojisu.Text = "12a"
        Assert.Equal("12", w.txtMojisu.Text)
        Assert.Equal(12, gvControl(i).Mojisu)
        Input(w.txtMoji, "")
        Assert.Equal("ABC", gvControl(i).Text)

        ' a text control leaves a barcode alone
        Pick(b)
        w.cmbKaitenFont.SelectedIndex = 2
        Assert.Equal(1, gvControl(b).Kaiten)
    End Sub

    <Fact>
    Public Sub TextPanel_EachLineTypedIsMeasuredAndSpaced()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        Dim one As Single = gvControl(i).h
        ' Mono's multi-line box gives its line breaks as vbLf
        Input(w.txtMoji, "Beta" & vbLf & "Line2")
        Assert.InRange(gvControl(i).h, 2 * one - 0.5!, 2 * one + 0.5!)
        ' 1 mm (8 dots) between the lines
        w.cmbKaigyoryo.SelectedIndex = 2
        Assert.InRange(gvControl(i).h, 2 * one + 7.5!, 2 * one + 8.5!)

        ' Ctrl+Enter goes on to the next box: its character, queued behind its key down as X sends them, is not typed
        Dim post As Reflection.MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).First(Function(m) m.Name = "PostMessage" And m.GetParameters().Length = 4)
        w.txtMoji.Focus()
        post.Invoke(Nothing, {w.txtMoji.Handle, [Enum].ToObject(post.GetParameters()(1).ParameterType, &H102), New IntPtr(13), IntPtr.Zero})
        CallPrivate(w.txtMoji, "WndProc", Message.Create(w.txtMoji.Handle, &H100, New IntPtr(Keys.Enter Or Keys.Control), IntPtr.Zero))
        Application.DoEvents()
        Assert.Equal("Beta" & vbLf & "Line2", w.txtMoji.Text)
    End Sub

    <Fact>
    Public Sub SpecialSymbols_AreDrawnHalfWidthAsTheSymbolSettingSays()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        Input(w.txtMoji, "ＡＢ（１）")
        Dim full As Single = gvControl(i).w
        w.chkPropo.Checked = True
        Dim half As Single = gvControl(i).w
        ' the symbols become ＡＢ１: the brackets are drawn full width again, the letters and digit half
        OnDialog(Of wndKigou)(Sub(f)
                                  f.kigou.Text = "ＡＢ１"
                                  f._FunctionKey_0.PerformClick()
                              End Sub)
        w.btnKigou.PerformClick()

        Assert.True(gvControl(i).Propo)
        Assert.True(half < full)
        Assert.NotEqual(half, gvControl(i).w)
        Assert.True(gvControl(i).w < full)
    End Sub

    <Fact>
    Public Sub Panels_StayLiveAfterTheSymbolPrintAndDataDialogs()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        OnDialog(Of wndKigou)(Sub(f) f.Close())
        Click(w.btnKigou)
        Click(w.chkFontStyle_0)
        OnDialog(Of wndPrevSelect)(Sub(f) f.Close())
        Click(w.picPrint)
        Click(w.chkFontStyle_1)
        OnDialog(Of CSVImport)(Sub(f) f.Close())
        Click(w.btnCSVSelect)
        Click(w.chkFontStyle_2)

        Assert.True(gvControl(i).FontBold)
        Assert.True(gvControl(i).FontUnderLine)
        Assert.True(gvControl(i).FontItalic)
    End Sub

    <Fact>
    Public Sub LineAndBoxPanel_LengthMovesTheEndWidthAndFill()
        Dim l As Short = Add(2, 100, 100, 180, 160)
        Dim r As Short = Add(3, 200, 200, 300, 260)
        Pick(l)
        Dim before As String = Drawn()
        Input(w.txtNagasa, "25")
        w.cmbSenhaba.SelectedIndex = 2
        Pick(r)
        w.cmbFillPattern.SelectedIndex = 1

        ' 25 mm = 200 dots along the 100-dot (80, 60) direction
        Assert.Equal(260.0!, gvControl(l).x1, 3)
        Assert.Equal(220.0!, gvControl(l).y1, 3)
        Assert.Equal(25.0!, gvControl(l).Nagasa)
        Assert.Equal(2, gvControl(l).WidthIdx)
        Assert.Equal(1, gvControl(r).FillPatternIdx)
        Assert.Equal(1, gvControl(r).FillPattern)
        Assert.NotEqual(before, Drawn())
    End Sub

    <Fact>
    Public Sub LinePanel_HorizontalOnlySnapsToTheLongerAxis()
        Dim l As Short = Add(2, 100, 100, 120, 180)
        Pick(l)
        w.chkSuihei.Checked = True

        Assert.True(gvControl(l).Suihei)
        Assert.Equal(100.0!, gvControl(l).x1)
        Assert.Equal(180.0!, gvControl(l).y1)
        Assert.Equal(10.0!, gvControl(l).Nagasa)
    End Sub

    <Fact>
    Public Sub BarcodeAndQRPanels_StoreDataHeightAndRotation()
        Dim b As Short = Add(4, 100, 100, 0, 0, 120, 10)
        Dim q As Short = Add(5, 300, 100, 0, 0, 80, 80)
        Pick(b)
        Dim before As String = Drawn()
        Input(w.txtBarCode, "4901234567894")
        Input(w.BarCodeH, "15")
        w.cmbKaitenBC.SelectedIndex = 1
        Pick(q)
        Input(w.txtQR, "https://example.jp")
        Input(w.txtQR, "")
        w.cmbKaitenQR.SelectedIndex = 2

        Assert.Equal("4901234567894", gvControl(b).BarCodeText)
        Assert.Equal(15.0!, gvControl(b).h)
        Assert.Equal(2, gvControl(b).Kaiten)
        ' the height is in mm: 15 mm is 120 dots, across once turned
        Assert.Equal(100 + 120.0!, gvControl(b).waku_x1)
        Assert.Equal("https://example.jp", gvControl(q).Text)
        Assert.Equal(3, gvControl(q).Kaiten)
        Assert.NotEqual(before, Drawn())
    End Sub

    <Fact>
    Public Sub ImagePanel_RotationKeepsTheImageShape()
        Dim g As Short = Add(6, 100, 100, 200, 150, 100, 50)
        gvControl(g).GazouImage = New Bitmap(100, 50)
        Graphics.FromImage(gvControl(g).GazouImage).Clear(Color.Black)
        Pick(g)
        Dim before As String = Drawn()
        w.cmbKaitenGazou.SelectedIndex = 3

        Assert.Equal(4, gvControl(g).Kaiten)
        Assert.Equal(150.0!, gvControl(g).x1)
        Assert.Equal(200.0!, gvControl(g).y1)
        Assert.NotEqual(before, Drawn())
    End Sub

    <Fact>
    Public Sub DateAndTimeText_FollowTheChosenFormatAndDays()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        gv日付時間Type.nissu = 1
        gv日付時間Type.nissufugou = 1
        OnDialog(Of wndDateType)(Sub(f) f.btnType_1.PerformClick())
        w.optMojiT_2.Checked = True

        Assert.Equal(2, gvControl(i).TextType)
        Assert.Equal(1, gvControl(i).DateType)
        Assert.Equal(Today.AddDays(-1).ToString("yyyy年MM月dd日"), gvControl(i).Text)

        gv日付時間Type.nissu = 23
        gv日付時間Type.nissufugou = 0
        OnDialog(Of wndTimeType)(Sub(f) f.btnType_0.PerformClick())
        w.optMojiT_3.Checked = True
        ' hours wrap at 24 and never carry into the date
        Assert.Equal(3, gvControl(i).TextType)
        Assert.Contains(gvControl(i).Text, {Now.AddHours(23).ToString("HH:mm"), Now.AddHours(23).AddMinutes(-1).ToString("HH:mm")})
    End Sub

    <Fact>
    Public Sub DateText_CancelGoesBackToTheObjectsKind()
        Dim i As Short = AddText(100, 100)
        Pick(i)
        OnDialog(Of wndDateType)(Sub(f) f._FunctionKey_0.PerformClick())
        w.optMojiT_2.Checked = True

        Assert.Equal(0, gvControl(i).TextType)
        Assert.Equal("ABC", gvControl(i).Text)
        Assert.True(w.optMojiT_0.Checked)

        ' F12 while a control of the time dialog has the focus: the dialog sees the key first and cancels
        Dim byKey As Boolean
        OnDialog(Of wndTimeType)(Sub(f)
                                     Dim closing As Boolean
                                     AddHandler f.FormClosing, Sub() closing = True
                                     CallPrivate(f.ActiveControl, "WndProc", Message.Create(f.ActiveControl.Handle, &H100, New IntPtr(Keys.F12), IntPtr.Zero))
                                     byKey = closing
                                     If Not byKey Then f.Close()
                                 End Sub)
        w.optMojiT_3.Checked = True

        Assert.True(byKey)
        Assert.Equal(0, gvControl(i).TextType)
    End Sub

    <Fact>
    Public Sub Alignment_MovesTheSelectionToItsEdgeOrCentre()
        Dim t As Short = AddText(100, 100)
        Dim l As Short = Add(2, 300, 200, 340, 120)
        Dim d As Short = Add(2, 500, 100, 540, 180)
        Dim b As Short = Add(4, 200, 400, 0, 0, 0, 10)
        ' nothing selected: nothing moves, nothing fails
        Pick()
        Click(w.btnTateCenter)
        Click(w.btnTateBottom)
        Assert.Equal(200.0!, gvControl(l).y0)

        Pick(t, l, d, b)
        Click(w.btnTateBottom)
        ' the lowest bottom is the barcode's, 400 + 10 mm × 8; a line's bottom is its lower end, drawn up or down
        Assert.InRange(gvControl(t).y0 + gvControl(t).h, 479.5!, 480.5!)
        Assert.Equal({480.0!, 400.0!, 400.0!, 480.0!}, {gvControl(l).y0, gvControl(l).y1, gvControl(d).y0, gvControl(d).y1})
        Click(w.btnYokoLeft)
        Assert.Equal(100.0!, gvControl(l).x0)
        Assert.Equal(100.0!, gvControl(b).x0)
        Click(w.btnTateTop)
        Assert.Equal(400.0!, gvControl(t).y0)
        ' centres meet, to the whole dot; a line's centre is its middle
        Click(w.btnYokoCenter)
        Assert.InRange(gvControl(b).x0 + gvControl(b).w / 2 - (gvControl(l).x0 + 20), -1, 1)
        Assert.InRange(gvControl(t).x0 + gvControl(t).w / 2 - (gvControl(l).x0 + 20), -1, 1)
        Click(w.btnTateCenter)
        For Each m As Single In {gvControl(t).y0 + gvControl(t).h / 2, (gvControl(l).y0 + gvControl(l).y1) / 2, (gvControl(d).y0 + gvControl(d).y1) / 2}
            Assert.InRange(m - (gvControl(b).y0 + 40), -1, 1)
        Next
    End Sub

    <Fact>
    Public Sub DigitGrouping_RegroupsTheSelectedTextOnly()
        Dim i As Short = AddText(100, 100)
        Dim j As Short = AddText(100, 200)
        gvControl(i).Text = "1234567"
        Pick(i)
        Dim w0 As Single = gvControl(i).w

        Click(w.chkKetakugiri)
        Assert.True(gvControl(i).Ketakugiri)
        Assert.True(gvControl(i).w > w0)

        ' showing another text's grouping in the panel changes nothing
        Dim steps As Short = gvControlRirekiCnt
        GetType(EditWindow).GetField("mv内容変更", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(w, False)
        Pick(j)
        Pick(i)
        Assert.False(gvControl(j).Ketakugiri)
        Assert.Equal(steps, gvControlRirekiCnt)
        Assert.False(GetType(EditWindow).GetField("mv内容変更", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w))
    End Sub
End Class
