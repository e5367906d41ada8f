''' <summary>
''' EditWindow's property panels, through the form's own handlers: a control changed as a user changes it, and what
''' the selected object then holds.
''' </summary>
Public Class PanelTests
    Private ReadOnly w As EditWindow

    Public Sub New()
        NewProgramFolder()
        w = New EditWindow()
        w.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>An object of kind t as the canvas makes it (Kaiten 1), added on top.</summary>
    Private Function Add(ByVal t As Short, ByVal x0 As Single, ByVal y0 As Single, ByVal x1 As Single, ByVal y1 As Single, Optional ByVal cw As Single = 0, Optional ByVal ch As Single = 0) As Short
        Dim i As Short = gvControlCnt
        gvControl(i) = New ControlType With {.Meisyo = "T" & i, .t = t, .x0 = x0, .y0 = y0, .x1 = x1, .y1 = y1, .w = cw, .h = ch, .Kaiten = 1, .Text = "ABC", .BarCodeText = "123"}
        gvObjectOrder(i) = i
        gvControlCnt += 1
        Return i
    End Function

    ''' <summary>Selects the objects (the first is the current one) and shows it in its panel, as a click does.</summary>
    Private Sub Pick(ParamArray idx() As Short)
        Dim f As Reflection.FieldInfo = GetType(EditWindow).GetField("mvCurControl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim c As Object = f.GetValue(w)
        Dim list As Short() = c.IndexList
        For k As Integer = 0 To 999
            list(k) = If(k < idx.Length, idx(k), -1S)
        Next
        c.GetType().GetField("Index").SetValue(c, If(idx.Length = 0, -1S, idx(0)))
        f.SetValue(w, c)
        CallPrivate(w, "SetDrugwaku")
        If idx.Length > 0 Then CallPrivate(w, "SetControlSettei", gvControl(idx(0)).t, idx(0))
    End Sub

    ''' <summary>A user's click on a check box: it toggles and raises Click.</summary>
    Private Sub Click(ByVal c As CheckBox)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Types into a text box as a user does: focus (Enter), then the text.</summary>
    Private Sub Input(ByVal box As TextBox, ByVal s As String)
        box.Focus()
        Application.DoEvents()
        box.Text = s
    End Sub

    ''' <summary>Answers the next date or time dialog with its format button k (or -1: F12 中止) once it is shown.</summary>
    Private Sub Answer(ByVal k As Integer)
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is wndDateType Or TypeOf f Is wndTimeType Then
                                        tm.Stop()
                                        CType(f.Controls.Find(If(k = -1, "_FunctionKey_0", "btnType_" & k), True)(0), Button).PerformClick()
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub TextPanel_StoresFontRotationStylesAndLength()
        Dim i As Short = Add(1, 100, 100, 0, 0)
        Pick(i)
        w.cmbFontBaiW.SelectedIndex = 1
        w.cmbKaitenFont.SelectedIndex = 1
        Click(w.chkFontStyle_0)
        w.chkOrikaesi.Checked = True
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
    End Sub

    <Fact>
    Public Sub TextPanel_RefusesWhatTheCodeChecks()
        Dim i As Short = Add(1, 100, 100, 0, 0)
        Dim b As Short = Add(4, 300, 100, 0, 0, 120, 10)
        Pick(i)
        Input(w.txtMojisu, "12")
        w.txtMojisu.Text = "12a"
        Input(w.txtMoji, "")
        Pick(b)
        w.cmbKaitenFont.SelectedIndex = 2

        Assert.Equal("12", w.txtMojisu.Text)
        Assert.Equal(12, gvControl(i).Mojisu)
        Assert.Equal("ABC", gvControl(i).Text)
        ' a text control leaves a barcode alone
        Assert.Equal(1, gvControl(b).Kaiten)
    End Sub

    <Fact>
    Public Sub LineAndBoxPanel_LengthMovesTheEndWidthAndFill()
        Dim l As Short = Add(2, 100, 100, 180, 160)
        Dim r As Short = Add(3, 200, 200, 300, 260)
        Pick(l)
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
    Public Sub BarcodePanel_StoresDataHeightAndRotation()
        Dim b As Short = Add(4, 100, 100, 0, 0, 120, 10)
        Pick(b)
        Input(w.txtBarCode, "4901234567894")
        Input(w.BarCodeH, "15")
        w.cmbKaitenBC.SelectedIndex = 1

        Assert.Equal("4901234567894", gvControl(b).BarCodeText)
        Assert.Equal(15.0!, gvControl(b).h)
        Assert.Equal(2, gvControl(b).Kaiten)
        ' the height is in mm: 15 mm is 120 dots, across once turned
        Assert.Equal(100 + 120.0!, gvControl(b).waku_x1)
    End Sub

    <Fact>
    Public Sub QRPanel_StoresDataAndRotation()
        Dim q As Short = Add(5, 100, 100, 0, 0, 80, 80)
        Pick(q)
        Input(w.txtQR, "https://example.jp")
        Input(w.txtQR, "")
        w.cmbKaitenQR.SelectedIndex = 2

        Assert.Equal("https://example.jp", gvControl(q).Text)
        Assert.Equal(3, gvControl(q).Kaiten)
    End Sub

    <Fact>
    Public Sub ImagePanel_StoresRotation()
        Dim g As Short = Add(6, 100, 100, 200, 150, 100, 50)
        Pick(g)
        w.cmbKaitenGazou.SelectedIndex = 3

        Assert.Equal(4, gvControl(g).Kaiten)
    End Sub

    <Fact>
    Public Sub DateAndTimeText_FollowTheChosenFormatAndDays()
        Dim i As Short = Add(1, 100, 100, 0, 0)
        Pick(i)
        gv日付時間Type.nissu = 1
        gv日付時間Type.nissufugou = 1
        Answer(1)
        w.optMojiT_2.Checked = True

        Assert.Equal(2, gvControl(i).TextType)
        Assert.Equal(1, gvControl(i).DateType)
        Assert.Equal(Today.AddDays(-1).ToString("yyyy年MM月dd日"), gvControl(i).Text)

        gv日付時間Type.nissu = 23
        gv日付時間Type.nissufugou = 0
        Answer(0)
        w.optMojiT_3.Checked = True
        ' hours wrap at 24 and never carry into the date
        Assert.Equal(3, gvControl(i).TextType)
        Assert.Contains(gvControl(i).Text, {Now.AddHours(23).ToString("HH:mm"), Now.AddHours(23).AddMinutes(-1).ToString("HH:mm")})
    End Sub

    <Fact>
    Public Sub DateText_CancelGoesBackToTheObjectsKind()
        Dim i As Short = Add(1, 100, 100, 0, 0)
        Pick(i)
        Answer(-1)
        w.optMojiT_2.Checked = True

        Assert.Equal(0, gvControl(i).TextType)
        Assert.Equal("ABC", gvControl(i).Text)
        Assert.True(w.optMojiT_0.Checked)
    End Sub

    <Fact>
    Public Sub Alignment_MovesTheSelectionToItsEdgeOrCentre()
        Dim t As Short = Add(1, 100, 100, 0, 0, 40, 20)
        Dim l As Short = Add(2, 300, 200, 340, 120)
        Dim b As Short = Add(4, 200, 400, 0, 0, 120, 10)
        ' nothing selected: nothing moves, nothing fails
        Pick()
        CallPrivate(w, "btnTateCenter_Click", w, EventArgs.Empty)
        CallPrivate(w, "btnTateBottom_Click", w, EventArgs.Empty)
        Pick(t, l, b)
        CallPrivate(w, "btnTateBottom_Click", w, EventArgs.Empty)
        ' the lowest bottom is the barcode's: 400 + 10 mm × 8; a line's bottom is its lower end
        Assert.Equal(480.0!, gvControl(t).y0 + 20)
        Assert.Equal(480.0!, gvControl(l).y0)
        Assert.Equal(400.0!, gvControl(l).y1)

        CallPrivate(w, "btnYokoLeft_Click", w, EventArgs.Empty)
        Assert.Equal(100.0!, gvControl(l).x0)
        Assert.Equal(100.0!, gvControl(b).x0)
        CallPrivate(w, "btnTateTop_Click", w, EventArgs.Empty)
        Assert.Equal(400.0!, gvControl(t).y0)
        ' centres 120, 120 and 160 average 133 (whole dots)
        CallPrivate(w, "btnYokoCenter_Click", w, EventArgs.Empty)
        Assert.Equal(113.0!, gvControl(t).x0)
        Assert.Equal(73.0!, gvControl(b).x0)
    End Sub
End Class
