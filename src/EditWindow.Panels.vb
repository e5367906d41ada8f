' Aligns the selected layout items held in gvControl and edits the selected item from the property
' panel on the editor form. The alignment handlers walk mvCurControl.IndexList, which holds the
' selected item indexes up to the first -1. They measure each item, shift both ends of it by the
' same amount so its size is kept, and copy the result into the old_ fields before calling
' SetDrugwaku, SaveControlRireki and Rtn再描画. Panel handlers check mvChangeEvent and the selected
' item's type t, write the control's value into that item, and pass through ps項目変更. That call
' re-measures type 1 items, rebuilds the frame, and records history now or leaves it until the
' text box loses focus. mvChangeEvent is turned off around code that sets panel controls itself,
' so those changes are not written back into an item.
Option Strict Off
Option Explicit On

Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form
#Region "構造体宣言"
    ''' <summary>
    ''' オブジェクトの回転状態を表す構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure CurControlType
        ''' <summary>
        ''' マウスが乗っているオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Dim Index As Short
        ''' <summary>
        ''' 描画モードの状態値（マウスの状態）
        ''' </summary>
        ''' <remarks></remarks>
        Dim Mode As Short
        ''' <summary>
        ''' マウスダウンフラグ
        ''' </summary>
        ''' <remarks></remarks>
        Dim MouseDownF As Boolean
        ''' <summary>
        ''' 重なりのインデックス
        ''' </summary>
        ''' <remarks></remarks>
        Dim OverIdx As Short
        ''' <summary>
        ''' 重なりのポイント数
        ''' </summary>
        ''' <remarks></remarks>
        Dim OverPoint As Short
        ''' <summary>
        ''' 選択されているオブジェクトリスト(最大999)
        ''' </summary>
        ''' <remarks></remarks>
        <VBFixedArray(1)>
        Dim IndexList() As Short

        ''' <summary>
        ''' Sizes IndexList to 1000 slots (0 to 999) and fills each with -1, the value every loop
        ''' over the list treats as the end of the selection. The array has no elements until this
        ''' runs.
        ''' </summary>
        Public Sub Initialize()
            ReDim IndexList(999)
            For i As Short = 0 To 999
                IndexList(i) = -1
            Next
        End Sub
    End Structure
    ''' <summary>
    ''' フォントタイプを表すモジュール
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure FontType
        ''' <summary>
        ''' フォント名
        ''' </summary>
        ''' <remarks></remarks>
        Dim Name As String
        ''' <summary>
        ''' フォント種別
        ''' </summary>
        ''' <remarks></remarks>
        Dim Syubetsu As Short
        ''' <summary>
        ''' プロタイプフォントファイルのインデックス
        ''' </summary>
        ''' <remarks></remarks>
        Dim PtrFontIndex As Short
    End Structure
    ''' <summary>
    ''' ベクトルを表す構造体
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure Vector2D
        Dim x As Single
        Dim y As Single
    End Structure
#End Region

#Region "第2水準漢字の入力"

#End Region

    ''' <summary>
    ''' Moves the selected items so their vertical midpoints meet at the average midpoint, in two
    ''' passes over IndexList. The first pass sums each item's midpoint (y0 plus its computed
    ''' bottom, halved). The second pass shifts y0 and y1 by the gap between that average and the
    ''' item's own midpoint.
    ''' </summary>
    Private Sub btnTateCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTateCenter.Click
        Dim i As Short
        Dim yMid As Integer = 0
        Dim center_count As Short = 0
        Dim y_temp As Integer = 0

        '中心位置を取得
        i = 0
        Do
            ' Reading stops at the first -1, so IndexList must hold the selection packed from slot
            ' 0 onward.
            Dim idx As Short = mvCurControl.IndexList(i)
            If Not (idx = -1) Then
                ' Types 1, 4, 5 and 6 take their bottom from y1 or from Kaiten. Every other type
                ' uses y1: a box's bottom, a line's other end.
                If gvControl(idx).t = 1 Or gvControl(idx).t = 4 Or gvControl(idx).t = 5 Or gvControl(idx).t = 6 Then
                    If gvControl(idx).t = 6 Then
                        '直線
                        y_temp = gvControl(idx).y1
                    Else
                        '四角・楕円
                        Select Case gvControl(idx).Kaiten
                            Case 1
                                ' For type 4 the height h is multiplied by 8 before it is added,
                                ' so h = 10 puts the bottom at y0 + 80.
                                If gvControl(idx).t = 4 Then
                                    'QRの場合は大きさが２倍の誤差を加味する
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 2
                                ' Kaiten 2 and 4 use w as the vertical extent in place of h, while
                                ' Kaiten 1 and 3 use h.
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                            Case 3
                                If gvControl(idx).t = 4 Then
                                    'QRの場合は大きさが２倍の誤差を加味する
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 4
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                        End Select
                    End If
                Else
                    '円弧
                    If gvControl(idx).t = 3 Then
                        y_temp = gvControl(idx).y1
                    Else
                        '直線 (h は 0)
                        y_temp = gvControl(idx).y1
                    End If
                End If
                ' The midpoint is a Double added into the Integer yMid, so the running sum is
                ' rounded at each step. For example, y0 = 10 with a bottom of 31 gives 20.5, and 0
                ' + 20.5 is stored as 20 under round-half-to-even.
                yMid += (gvControl(idx).y0 + y_temp) / 2
                center_count += 1
            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i
        ' yMid becomes the average midpoint, again rounded to an Integer. For example, midpoints
        ' 20 and 41 give 30.5, which rounds to 30. With nothing selected there is nothing to align.
        If center_count = 0 Then Exit Sub
        yMid /= center_count

        '中心に合わせる
        i = 0
        Do
            Dim idx As Short = mvCurControl.IndexList(i)
            If Not (idx = -1) Then
                If gvControl(idx).t = 1 Or gvControl(idx).t = 4 Or gvControl(idx).t = 5 Or gvControl(idx).t = 6 Then
                    If gvControl(idx).t = 6 Then
                        '直線
                        y_temp = gvControl(idx).y1
                    Else
                        '四角・楕円
                        Select Case gvControl(idx).Kaiten
                            Case 1
                                If gvControl(idx).t = 4 Then
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 2
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                            Case 3
                                If gvControl(idx).t = 4 Then
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 4
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                        End Select
                    End If
                Else
                    '円弧
                    If gvControl(idx).t = 3 Then
                        y_temp = gvControl(idx).y1
                    Else
                        '直線 (h は 0)
                        y_temp = gvControl(idx).y1
                    End If
                End If
                ' dh is an Integer, so each item moves by a whole number, and its height is kept
                ' because y0 and y1 move together. With yMid = 30 and a midpoint of 20.5, dh =
                ' 9.5, which is stored as 10.
                Dim dh As Integer = yMid - (gvControl(idx).y0 + y_temp) / 2
                gvControl(idx).y0 += dh
                gvControl(idx).y1 += dh

                ' The old_ copies are set to the moved coordinates rather than left at those from
                ' before the alignment.
                gvControl(idx).old_y0 = gvControl(idx).y0
                gvControl(idx).old_y1 = gvControl(idx).y1

            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i

        ' SetDrugwaku runs after every item has moved, so the frames match the new places before
        ' the history entry and the redraw.
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    ''' <summary>
    ''' Moves each selected item so that its bottom lands on the largest bottom y among them. The
    ''' bottom is worked out as in btnTateCenter_Click, except that the types outside 1, 3, 4, 5 and
    ''' 6 take the larger of y0 and y1.
    ''' </summary>
    Private Sub btnTateBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTateBottom.Click
        Dim i As Short
        ' Starts at -99999 so that the first item's bottom replaces it. With nothing selected,
        ' both loops stop at once and only the three closing calls run.
        Dim yMid As Integer = -99999
        Dim y_temp As Integer = 0
        Dim dy As Integer = 0

        '一番下の位置を取得
        i = 0
        Do
            Dim idx As Short = mvCurControl.IndexList(i)
            If Not (idx = -1) Then
                If gvControl(idx).t = 1 Or gvControl(idx).t = 4 Or gvControl(idx).t = 5 Or gvControl(idx).t = 6 Then
                    If gvControl(idx).t = 6 Then
                        '直線
                        y_temp = gvControl(idx).y1
                    Else
                        '四角・楕円
                        Select Case gvControl(idx).Kaiten
                            Case 1
                                If gvControl(idx).t = 4 Then
                                    'QRの場合は大きさに２倍の誤差を加味する
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 2
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                            Case 3
                                If gvControl(idx).t = 4 Then
                                    'QRの場合は大きさが２倍の誤差を加味する
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 4
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                        End Select
                    End If
                Else
                    '円弧
                    If gvControl(idx).t = 3 Then
                        y_temp = gvControl(idx).y1
                    Else
                        '直線 (h は 0)
                        y_temp = Math.Max(gvControl(idx).y0, gvControl(idx).y1)
                    End If
                End If
                If yMid < y_temp Then yMid = y_temp
            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i

        '一番下に合わせる
        i = 0
        Do
            Dim idx As Short = mvCurControl.IndexList(i)
            If Not (idx = -1) Then
                If gvControl(idx).t = 1 Or gvControl(idx).t = 4 Or gvControl(idx).t = 5 Or gvControl(idx).t = 6 Then
                    If gvControl(idx).t = 6 Then
                        '直線
                        y_temp = gvControl(idx).y1
                    Else
                        '四角・楕円
                        Select Case gvControl(idx).Kaiten
                            Case 1
                                If gvControl(idx).t = 4 Then
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 2
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                            Case 3
                                If gvControl(idx).t = 4 Then
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h * 8
                                Else
                                    y_temp = gvControl(idx).y0 + gvControl(idx).h
                                End If
                            Case 4
                                y_temp = gvControl(idx).y0 + gvControl(idx).w
                        End Select
                    End If
                Else
                    '円弧
                    If gvControl(idx).t = 3 Then
                        y_temp = gvControl(idx).y1
                    Else
                        '直線 (h は 0)
                        y_temp = Math.Max(gvControl(idx).y0, gvControl(idx).y1)
                    End If
                End If
                ' dy is how far this item's bottom sits from the target, and subtracting it from
                ' both ends moves the item without resizing it. For example, a target of 120 and a
                ' bottom of 90 give dy = -30, so y0 = 40 becomes 70.
                dy = y_temp - yMid
                gvControl(idx).y0 -= dy
                gvControl(idx).y1 -= dy

                gvControl(idx).old_y0 = gvControl(idx).y0
                gvControl(idx).old_y1 = gvControl(idx).y1
            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i

        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    ''' <summary>
    ''' 整列ボタン (btnTateCenter・btnTateBottom のほか): 選択中の項目 (IndexList) を左・横中央・右 (btnYoko*)、上 (btnTateTop) に揃える。
    ''' 各項目の外形は SetDrugwaku の枠 (文字・QR は Kaiten 2/4 で w と h が入れ替わり、バーコードの h は mm で 8 倍、直線は両端)。
    ''' 中央は各項目の中点の平均、端は一番外側の項目の端。位置は整数に丸め、全体で一つの履歴にする。
    ''' </summary>
    Private Sub btn整列_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYokoLeft.Click, btnYokoCenter.Click, btnYokoRight.Click, btnTateTop.Click
        ' k is the sender's place in the array: 0 for left, 1 for horizontal centre, 2 for right
        ' and 3 for top.
        Dim k As Integer = Array.IndexOf(New Object() {btnYokoLeft, btnYokoCenter, btnYokoRight, btnTateTop}, sender)
        Dim yoko As Boolean = k < 3
        ' k Mod 3 gives the top button (3) pos 0, the same as left, so top takes the smallest y
        ' just as left takes the smallest x. pos 1 is the centre and pos 2 the largest edge.
        Dim pos As Short = k Mod 3
        Dim i As Short
        Dim cnt As Short = 0
        Dim target As Integer = 0
        ' a keeps each item's reference coordinate, rounded to an Integer when stored, at the same
        ' slot the item has in IndexList.
        Dim a(999) As Integer

        ' SetDrugwaku is called first so that the waku_ frame fields read below match the current
        ' positions.
        Call SetDrugwaku()
        ' AndAlso keeps IndexList(1000) from being read when all 1000 slots are in use.
        Do While cnt <= 999 AndAlso mvCurControl.IndexList(cnt) <> -1
            With gvControl(mvCurControl.IndexList(cnt))
                ' Taking Min and Max makes the result the same whichever frame corner holds the
                ' smaller value.
                Dim p0 As Single = If(yoko, Math.Min(.waku_x0, .waku_x1), Math.Min(.waku_y0, .waku_y1))
                Dim p1 As Single = If(yoko, Math.Max(.waku_x0, .waku_x1), Math.Max(.waku_y0, .waku_y1))
                a(cnt) = If(pos = 0, p0, If(pos = 1, (p0 + p1) / 2, p1))
            End With
            If pos = 1 Then
                ' For the centre, target collects the sum of the midpoints here and becomes their
                ' average after the loop.
                target += a(cnt)
            ElseIf cnt = 0 Or (pos = 0 And a(cnt) < target) Or (pos = 2 And a(cnt) > target) Then
                ' The first item sets target; after that, pos 0 keeps the smallest value and pos 2
                ' the largest. For left edges 12, 30 and 7, target is 7 and the items move by -5,
                ' -23 and 0.
                target = a(cnt)
            End If
            cnt += 1
        Loop
        ' 何も選ばれていなければ何もしない
        If cnt = 0 Then Exit Sub
        ' The division yields a Double that is stored back rounded half to even: midpoints 10 and
        ' 21 give 31 / 2 = 15.5, stored as 16.
        If pos = 1 Then target /= cnt

        For i = 0 To cnt - 1
            ' 同じだけ動かすので大きさは変わらない。old_ も動かした位置にする
            With gvControl(mvCurControl.IndexList(i))
                ' Both ends move by the same whole-number amount, so the width or height stays as
                ' it was.
                If yoko Then
                    .x0 += target - a(i)
                    .x1 += target - a(i)
                    .old_x0 = .x0
                    .old_x1 = .x1
                Else
                    .y0 += target - a(i)
                    .y1 += target - a(i)
                    .old_y0 = .y0
                    .old_y1 = .y1
                End If
            End With
        Next

        ' Called again so that the frames follow the moved items before history is saved and the
        ' form is redrawn.
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' The timer is stopped before the call, so each start of Timer3 leads to one
        ' setsize_txtNyuryoku call with the box's text at that moment.
        Timer3.Stop()
        Call setsize_txtNyuryoku(txtNyuryoku.Text)
    End Sub

    Private Sub chkKetakugiri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKetakugiri.CheckedChanged
        ' An Index of -1 means no current item, so the handler returns before indexing gvControl;
        ' with change events off the panel is only showing the item's own value.
        If mvCurControl.Index = -1 Or mvChangeEvent = False Then Exit Sub
        ' Only type 1 items take Ketakugiri; Set文字情報 re-measures the text at its current x0,y0
        ' before history is saved and the form is redrawn.
        If gvControl(mvCurControl.Index).t = 1 Then '固定文字
            mv内容変更 = True
            gvControl(mvCurControl.Index).Ketakugiri = chkKetakugiri.Checked
            Call Set文字情報(mvCurControl.Index, CInt(gvControl(mvCurControl.Index).x0), CInt(gvControl(mvCurControl.Index).y0), -1)
            Call SaveControlRireki()
            Call Rtn再描画()
        End If
    End Sub

    ''' <summary>
    ''' Both check boxes share this handler; the sender decides which field of the selected type 1
    ''' item changes, and ps項目変更 re-measures the item and records the change.
    ''' </summary>
    Private Sub chkMoji_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrikaesi.CheckedChanged, chkPropo.CheckedChanged
        If Not pf選択中(1) Then Exit Sub
        With gvControl(mvCurControl.Index)
            If sender Is chkOrikaesi Then .Orikaesi = sender.Checked
            If sender Is chkPropo Then .Propo = sender.Checked
        End With
        Call ps項目変更()
    End Sub

#Region "プロパティ"
    ''' <summary>
    ''' 入力欄の編集を Leave で一つの履歴にするための印 (TextChanged で立て、Leave で SaveControlRireki)。
    ''' </summary>
    Private mv入力変更 As Boolean

    ''' <summary>
    ''' 変更イベントが有効で、選択中の項目 (mvCurControl.Index) が種類 t (または t2) のとき True。
    ''' 選択がなければ、パネルの値が次に作る項目の初期値になる。
    ''' </summary>
    Private Function pf選択中(ByVal t As Short, Optional ByVal t2 As Short = -1) As Boolean
        ' Returns before gvControl is indexed when there is no selection; Or evaluates both tests,
        ' but neither of them touches the array.
        If mvChangeEvent = False Or mvCurControl.Index = -1 Then Return False
        ' The default t2 of -1 matches only an item whose t is -1, so a single-type call tests t
        ' alone.
        Return gvControl(mvCurControl.Index).t = t Or gvControl(mvCurControl.Index).t = t2
    End Function

    ''' <summary>
    ''' 選択中の項目の変更を反映する: 文字は Set文字情報 で測り直し、SetDrugwaku で枠 (バーコード・QR は記号の大きさも) を直して再描画。
    ''' rireki False (入力欄の TextChanged) では履歴を Leave まで待つ。
    ''' </summary>
    Private Sub ps項目変更(Optional ByVal rireki As Boolean = True)
        Dim i As Short = mvCurControl.Index

        ' The content-changed flag is set whether history is written now or later.
        mv内容変更 = True
        ' Only type 1 items are re-measured, at their current x0,y0, before SetDrugwaku rebuilds
        ' the frame.
        If gvControl(i).t = 1 Then Call Set文字情報(i, CInt(gvControl(i).x0), CInt(gvControl(i).y0), -1)
        Call SetDrugwaku()
        If rireki Then
            Call SaveControlRireki()
        Else
            mv入力変更 = True
        End If
        Call Rtn再描画()
    End Sub

    ''' <summary>
    ''' 日付 (TextType 2)・時間 (TextType 3) の文字: 今日・今の時刻に nissu を足す (nissufugou 1 で引く)。
    ''' DateType 0 = YYYY/MM/DD・HH:MM、1 = YYYY年MM月DD日・HH時MM分。時間は 24 時で回り、日付には繰り上がらない。
    ''' </summary>
    Private Function pf日付時間(ByVal c As ControlType) As String
        ' nissufugou 1 makes the offset negative; any other value keeps it as given.
        Dim n As Short = If(c.nissufugou = 1, -c.nissu, c.nissu)
        Dim s As String

        ' DateType*2+1 picks the gfSlashEdit format, so DateType 0 passes 1 and DateType 1 passes
        ' 3.
        If c.TextType = 2 Then Return gfSlashEdit(gfDateAdd("d", n, gfDateToStr()), c.DateType * 2 + 1)
        s = gfTimeAdd(n, gfTimeToStr())
        ' s is read as hours in its first two characters and minutes in the next two, so "0930"
        ' becomes "09:30" or "09時30分".
        Return Mid(s, 1, 2) & If(c.DateType = 0, ":" & Mid(s, 3, 2), "時" & Mid(s, 3, 2) & "分")
    End Function

    Private Sub txtPanel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtMoji.Click, txtMojisu.Click, txtTitle.Click, txtBarCode.Click, BarCodeH.Click, txtQR.Click
        Call gsSoftKey()
    End Sub

    Private Sub txtPanel_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtMojisu.MouseClick, txtNagasa.MouseClick, BarCodeH.MouseClick
        ' Selecting all on a click lets a newly typed number replace the old one rather than being
        ' inserted into it.
        sender.SelectAll()
    End Sub

    Private Sub txtPanel_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtMoji.Enter, txtMojisu.Enter, txtTitle.Enter, txtNagasa.Enter, txtBarCode.Enter, BarCodeH.Enter, txtQR.Enter
        ' When ReadData returns False, the box is not highlighted and this handler does not turn
        ' mvChangeEvent on.
        If ReadData() = False Then Exit Sub
        mvCurFocus = sender.Name
        With CType(sender, TextBox)
            ' The colour set here is undone by txtPanel_Leave, which sets &HFFFFFF.
            .BackColor = ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(.Text)
        End With
        ' Change handlers are turned on last, after focus and selection are set, so typing in this
        ' box is written into the selected item.
        mvChangeEvent = True
    End Sub

    Private Sub txtPanel_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtMoji.Leave, txtMojisu.Leave, txtTitle.Leave, txtNagasa.Leave, txtBarCode.Leave, BarCodeH.Leave, txtQR.Leave
        sender.BackColor = ColorTranslator.FromOle(&HFFFFFF)
        ' Leaving a box with no typed change records nothing. Otherwise the flag is cleared and
        ' all the edits made in the box become one history entry.
        If mv入力変更 = False Then Exit Sub
        mv入力変更 = False
        Call SaveControlRireki()
    End Sub

    Private Sub txtPanel_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMojisu.KeyDown, txtNagasa.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter, Keys.Down
                ' SendWait with Tab moves focus to the next control; for the Up key, "+{TAB}"
                ' (Shift+Tab) moves back.
                SendKeys.SendWait("{TAB}")
            Case Keys.Up
                SendKeys.SendWait("+{TAB}")
        End Select
    End Sub

    Private Sub txtMoji_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtMoji.KeyDown
        ' 複数行の欄: Enter は改行、Ctrl+Enter で次の欄へ (SendWait は待つ間に Enter の文字を欄へ通すので Send)
        If e.KeyCode = Keys.Enter And e.Control Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
    End Sub

    Private Sub cmbFontSize_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbFontSize.KeyDown
        ' Enter moves on with Tab, and the KeyPress handler below drops the Enter character
        ' itself.
        If e.KeyCode = Keys.Enter Then SendKeys.SendWait("{TAB}")
    End Sub

    ''' <summary>
    ''' txtTitle shares this handler, so an Enter typed there is discarded too.
    ''' </summary>
    Private Sub cmbFontSize_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbFontSize.KeyPress, txtTitle.KeyPress
        ' Enter は KeyDown で次の欄へ移るので、ここでは捨てる
        If e.KeyChar = ChrW(Keys.Return) Then e.Handled = True
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTitle.TextChanged
        ' Only the changed flag is set; the title is not written into any item here.
        If mvChangeEvent Then mv内容変更 = True
    End Sub

    ''' <summary>
    ''' 入力欄の文字を、その種類の選択中の項目に入れる。数の欄は gsCheckLength で確かめ、空の文字・データは入れない (元のまま)。
    ''' 履歴は欄を離れるときに一つ残す。
    ''' </summary>
    Private Sub txtPanel_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMoji.TextChanged, txtMojisu.TextChanged, txtBarCode.TextChanged, BarCodeH.TextChanged, txtQR.TextChanged
        If mvChangeEvent = False Then Exit Sub
        ' The length check on the two numeric boxes runs even with nothing selected, because it
        ' comes before the Index test.
        If sender Is txtMojisu Or sender Is BarCodeH Then Call gsCheckLength(999, 0)
        If mvCurControl.Index = -1 Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' Select Case True runs the first case whose sender and item type both match. An empty
            ' box leaves the item's Text or BarCodeText as it was, while the numeric boxes store
            ' whatever gfVal returns.
            Select Case True
                Case sender Is txtMoji And .t = 1 And sender.Text <> "" : .Text = sender.Text
                Case sender Is txtMojisu And .t = 1 : .Mojisu = gfVal(sender.Text)
                Case sender Is txtBarCode And .t = 4 And sender.Text <> "" : .BarCodeText = sender.Text
                Case sender Is BarCodeH And .t = 4 : .h = gfVal(sender.Text)
                Case sender Is txtQR And .t = 5 And sender.Text <> "" : .Text = sender.Text
                ' A box that does not belong to the selected item's type changes nothing and skips
                ' ps項目変更.
                Case Else : Exit Sub
            End Select
        End With
        ' Passing False defers history: ps項目変更 sets mv入力変更, and txtPanel_Leave then saves one
        ' entry.
        Call ps項目変更(False)
    End Sub

    Private Sub txtNagasa_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNagasa.TextChanged
        Dim n As Single
        Dim d As Double

        If mvChangeEvent = False Then Exit Sub
        ' As in txtPanel_TextChanged, the length check runs before the selection test.
        Call gsCheckLength(99999, 1)
        If Not pf選択中(2) Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' 始点を残し、終点を今の向きのまま mm の長さに動かす (長さ 0 の線にはしない)
            n = gfVal(txtNagasa.Text)
            ' d is the current length. The new end is start + unit direction × n × gcMilliToPix,
            ' so the angle is kept. From (0,0) to (30,40), d = 50 and the direction is (0.6, 0.8),
            ' so the end becomes (0.6·n·gcMilliToPix, 0.8·n·gcMilliToPix).
            d = Math.Sqrt((.x1 - .x0) ^ 2 + (.y1 - .y0) ^ 2)
            ' A zero entry, or a line whose ends already coincide, leaves Nagasa and both ends
            ' unchanged.
            If n = 0 Or d = 0 Then Exit Sub
            .Nagasa = n
            .x1 = .x0 + (.x1 - .x0) * n * gcMilliToPix / d
            .y1 = .y0 + (.y1 - .y0) * n * gcMilliToPix / d
        End With
        Call ps項目変更(False)
    End Sub

    ''' <summary>
    ''' フォント種別ごとの文字サイズ: 0 = パソコンのフォント、1 = プリンター内蔵、2 = プリンター漢字。
    ''' </summary>
    Private Function pfFontSizeList(ByVal syubetsu As Short) As Short()
        ' Any syubetsu other than 1 or 2, including 0, returns the PC list.
        Return If(syubetsu = 1, mvFontSizeN, If(syubetsu = 2, mvFontSizeK, mvFontSizePC))
    End Function

    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFont.SelectedIndexChanged
        Dim f As FontType

        If mvChangeEvent = False Or cmbFont.SelectedIndex = -1 Then Exit Sub
        ' mvFontList is read at cmbFont's SelectedIndex, so its order must match the order of the
        ' combo's items.
        f = mvFontList(cmbFont.SelectedIndex)
        ' 種別が変わったらその種別のサイズを並べ直す
        If f.Syubetsu <> mvOldFontSyubetsu Then
            ' Events are off while the size list is rebuilt, so setting SelectedIndex to 0 does
            ' not let cmbFontSize_SelectedIndexChanged write a size before the font fields change.
            ' The rebuild also runs with no selection, which leaves the panel ready as defaults.
            mvChangeEvent = False
            cmbFontSize.Items.Clear()
            For Each v As Short In pfFontSizeList(f.Syubetsu)
                cmbFontSize.Items.Add(CStr(v))
            Next
            cmbFontSize.SelectedIndex = 0
            ' mvOldFontSyubetsu records which list is loaded, so picking another font of the same
            ' syubetsu keeps the chosen size index.
            mvOldFontSyubetsu = f.Syubetsu
            mvChangeEvent = True
        End If
        If Not pf選択中(1) Then Exit Sub
        With gvControl(mvCurControl.Index)
            .FontNameIdx = cmbFont.SelectedIndex
            .FontName = f.Name
            .FontSyubetsu = f.Syubetsu
            .PtrFontIndex = f.PtrFontIndex
            .FontSizeIdx = cmbFontSize.SelectedIndex
            ' The size is taken from the new syubetsu's list at the current index, which is 0
            ' right after a rebuild.
            .FontSize = pfFontSizeList(f.Syubetsu)(cmbFontSize.SelectedIndex)
        End With
        Call ps項目変更()
    End Sub

    Private Sub cmbFontSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFontSize.SelectedIndexChanged
        If Not pf選択中(1) Then Exit Sub
        With gvControl(mvCurControl.Index)
            .FontSizeIdx = cmbFontSize.SelectedIndex
            ' The size is looked up in the list for the item's own FontSyubetsu, so the same index
            ' gives a different size in each syubetsu.
            .FontSize = pfFontSizeList(.FontSyubetsu)(cmbFontSize.SelectedIndex)
        End With
        Call ps項目変更()
    End Sub

    ''' <summary>
    ''' パネルのコンボ (選んだ添字と、値の配列があればその値) を、その種類の選択中の項目に入れる。
    ''' </summary>
    Private Sub cmbPanel_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFontBaiW.SelectedIndexChanged, cmbFontBaiH.SelectedIndexChanged, cmbKaigyoryo.SelectedIndexChanged, cmbSenhaba.SelectedIndexChanged, cmbFillPattern.SelectedIndexChanged, cmbBarCodeSyurui.SelectedIndexChanged, cmbBarCodeHaba.SelectedIndexChanged, cmbShowBCMoji.SelectedIndexChanged, cmbBarCodeFont.SelectedIndexChanged, cmbQRCodeSize.SelectedIndexChanged, cmbQRErrLevel.SelectedIndexChanged, cmbQRCodeFont.SelectedIndexChanged
        ' sender is late-bound here; a SelectedIndex of -1 means the combo has no item chosen.
        Dim k As Short = sender.SelectedIndex

        If mvChangeEvent = False Or mvCurControl.Index = -1 Or k = -1 Then Exit Sub
        With gvControl(mvCurControl.Index)
            Select Case True
                ' Where a lookup array exists, both the index and the looked-up value are stored.
                ' Kaigyoryo, BarCodeHaba, ShowBCMoji and QRErrLevel keep the index itself, and
                ' QRSize keeps only the value.
                Case sender Is cmbFontBaiW And .t = 1 : .BaiWIdx = k : .BaiW = mv倍率Val(k)
                Case sender Is cmbFontBaiH And .t = 1 : .BaiHIdx = k : .BaiH = mv倍率Val(k)
                Case sender Is cmbKaigyoryo And .t = 1 : .Kaigyoryo = k
                Case sender Is cmbSenhaba And (.t = 2 Or .t = 3) : .WidthIdx = k : .Width = mv線幅(k)
                Case sender Is cmbFillPattern And .t = 3 : .FillPatternIdx = k : .FillPattern = mv塗りつぶし(k)
                Case sender Is cmbBarCodeSyurui And .t = 4 : .BarCodeSyuruiValIdx = k : .BarCodeSyuruiVal = mvBarCodeSyuruiVal(k)
                Case sender Is cmbBarCodeHaba And .t = 4 : .BarCodeHaba = k
                Case sender Is cmbShowBCMoji And .t = 4 : .ShowBCMoji = k
                Case sender Is cmbQRCodeSize And .t = 5 : .QRSize = mvQRSize(k)
                Case sender Is cmbQRErrLevel And .t = 5 : .QRErrLevel = k
                ' The two font combos store their displayed text rather than an index.
                Case (sender Is cmbBarCodeFont And .t = 4) Or (sender Is cmbQRCodeFont And .t = 5) : .barcodefont = sender.Text
                ' A combo that does not fit the selected item's type changes nothing and skips
                ' history.
                Case Else : Exit Sub
            End Select
        End With
        Call ps項目変更()
    End Sub

    Private Sub cmbKaiten_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbKaitenFont.SelectedIndexChanged, cmbKaitenBC.SelectedIndexChanged, cmbKaitenQR.SelectedIndexChanged, cmbKaitenGazou.SelectedIndexChanged
        ' The sender picks the type to require: cmbKaitenFont 1, cmbKaitenBC 4, cmbKaitenQR 5 and
        ' cmbKaitenGazou 6.
        If Not pf選択中(If(sender Is cmbKaitenFont, 1, If(sender Is cmbKaitenBC, 4, If(sender Is cmbKaitenQR, 5, 6)))) Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' 画像は (x0,y0)-(x1,y1) に回して描くので、横向き・縦向きが変わるときは幅と高さを入れ替える
            If .t = 6 And .Kaiten Mod 2 <> (sender.SelectedIndex + 1) Mod 2 Then
                ' x0,y0 stay fixed while width and height trade places. Turning (10,20)-(110,70)
                ' from Kaiten 1 to Kaiten 2 gives (10,20)-(60,120).
                Dim haba As Single = .x1 - .x0
                .x1 = .x0 + (.y1 - .y0)
                .y1 = .y0 + haba
            End If
            ' Kaiten starts at 1: combo indexes 0 to 3 become 1 to 4, and its parity is what the
            ' swap above compares.
            .Kaiten = sender.SelectedIndex + 1
        End With
        Call ps項目変更()
    End Sub

    Private Sub chkFontStyle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Not pf選択中(1) Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' The style is chosen by the one character gfStrMid takes at position 14 of the
            ' sender's name, read as 0 to 3. Any other number changes no field but still passes
            ' through ps項目変更.
            Select Case CShort(gfStrMid(sender.Name, 14, 1))
                Case 0 : .FontBold = sender.Checked
                Case 1 : .FontUnderLine = sender.Checked
                Case 2 : .FontItalic = sender.Checked
                Case 3 : .FontHanten = sender.Checked
            End Select
        End With
        Call ps項目変更()
    End Sub

    ''' <summary>
    ''' 特殊記号 (settei.kigou、wndKigou で変える)。Nothing なら次に使うときに読む。
    ''' </summary>
    Private mv記号 As String

    ''' <summary>
    ''' 特殊記号半角 (Propo) の文字: s の中の特殊記号を半角にする (半角のない記号はそのまま)。
    ''' </summary>
    Private Function pf記号半角(ByVal s As String) As String
        Dim rs As ADODB.Recordset

        ' The kigou column of settei is read once and cached; an empty table leaves an empty
        ' string, so nothing is replaced.
        If mv記号 Is Nothing Then
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM settei", gvConnectM)
            mv記号 = If(rs.EOF, "", rs.Fields("kigou").Value & "")
            rs.Close()
        End If
        For Each ch As Char In mv記号
            ' Every occurrence of each symbol in s is replaced by StrConv's narrow form. A symbol
            ' with no narrow form maps to itself, so the Replace leaves it unchanged.
            s = s.Replace(ch.ToString(), StrConv(ch, VbStrConv.Narrow))
        Next
        Return s
    End Function

    Private Sub btnKigou_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKigou.Click
        Dim i As Short

        If ReadData() = False Then Exit Sub
        wndKigou.ShowDialog()
        wndKigou.Dispose()
        ' Clearing the cache makes the next pf記号半角 call read settei again.
        mv記号 = Nothing
        ' 特殊記号を半角にする文字は記号が変わると大きさも変わる
        For i = 0 To gvControlCnt - 1
            If gvControl(i).t = 1 And gvControl(i).Propo Then Call Set文字情報(i, CInt(gvControl(i).x0), CInt(gvControl(i).y0), -1)
        Next
        Call Rtn再描画()
        mvChangeEvent = True
    End Sub

    ''' <summary>
    ''' optMojiT・optMojiB・optMojiQ 共通: 選んだ種類 (名前の 10 文字目: 0 固定、1 CSV、2 日付、3 時間) を項目 t に入れる。
    ''' CSV は列 csvNo を既定にして RtnCSV列選択 で選ばせる。
    ''' </summary>
    Private Sub psデータ種類(ByVal sender As Object, ByVal t As Short, ByVal csvNo As Short)
        ' A RadioButton also raises CheckedChanged when it is cleared, so only the newly checked
        ' button acts here.
        If sender.Checked = False Or Not pf選択中(t) Then Exit Sub
        ' TextType is the digit at position 10 of the sender's name.
        gvControl(mvCurControl.Index).TextType = CShort(gfStrMid(sender.Name, 10, 1))
        If gvControl(mvCurControl.Index).TextType = 1 Then
            ' Retsusu starts at the caller's default column before RtnCSV列選択 runs.
            gvControl(mvCurControl.Index).Retsusu = csvNo
            Call RtnCSV列選択()
        End If
        Call ps項目変更()
        ' 日付・CSV の見本の文字をパネルにも出す
        Call SetControlSettei(t, mvCurControl.Index)
    End Sub

    Private Sub optMojiT_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim k As Short = CShort(gfStrMid(sender.Name, 10, 1))
        Dim sel As Boolean = pf選択中(1)

        ' Date and time open a dialog only when the button is newly checked and events are on;
        ' types 0 and 1 go straight to psデータ種類.
        If k >= 2 And sender.Checked And mvChangeEvent Then
            ' 日付・時間: 選択中の同じ種類の項目の日数を出して、書式と日数を選ばせる
            If sel AndAlso gvControl(mvCurControl.Index).TextType = k Then
                gv日付時間Type.nissu = gvControl(mvCurControl.Index).nissu
                gv日付時間Type.nissufugou = gvControl(mvCurControl.Index).nissufugou
            End If
            If k = 2 Then
                wndDateType.ShowDialog()
                wndDateType.Dispose()
            Else
                wndTimeType.ShowDialog()
                wndTimeType.Dispose()
            End If
            If gv日付時間Type.ret = -1 Then
                ' 中止: 元の種類に戻す
                mvChangeEvent = False
                optMojiT(If(sel, gvControl(mvCurControl.Index).TextType, 0)).Checked = True
                mvChangeEvent = True
                Exit Sub
            End If
            ' mvDateType is stored even when no item is selected.
            mvDateType = gv日付時間Type.ret
            If sel Then
                With gvControl(mvCurControl.Index)
                    .TextType = k
                    .DateType = mvDateType
                    .nissu = gv日付時間Type.nissu
                    .nissufugou = gv日付時間Type.nissufugou
                    ' Text is rebuilt from today's date or the current time, using the chosen
                    ' format and offset.
                    .Text = pf日付時間(gvControl(mvCurControl.Index))
                End With
            End If
        End If
        ' Every path that was not cancelled ends here, which sets TextType, records history and
        ' refreshes the panel.
        Call psデータ種類(sender, 1, mvCSVNoT)
    End Sub

    Private Sub optMojiB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Call psデータ種類(sender, 4, mvCSVNoB)
    End Sub

    Private Sub optMojiQ_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Call psデータ種類(sender, 5, mvCSVNoQ)
    End Sub

    Private Sub chkSuihei_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSuihei.CheckedChanged
        If Not pf選択中(2) Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' Turning the box off changes only the flag. Turning it on moves the end point, so
            ' (0,0)-(30,10) becomes (0,0)-(30,0) and (0,0)-(10,30) becomes (0,0)-(0,30).
            .Suihei = chkSuihei.Checked
            ' 水平・垂直のみ: 長い方の向きにそろえる (同じなら水平)
            If .Suihei And Math.Abs(.x1 - .x0) >= Math.Abs(.y1 - .y0) Then .y1 = .y0
            ' If the line above has just set y1 to y0, |dy| is now 0, so this second test is false
            ' and the line stays horizontal.
            If .Suihei And Math.Abs(.x1 - .x0) < Math.Abs(.y1 - .y0) Then .x1 = .x0
        End With
        ' Get直線長さ runs after the end has moved and before ps項目変更.
        Call Get直線長さ()
        Call ps項目変更()
    End Sub

    Private Sub cmbGazouBai_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGazouBai.SelectedIndexChanged
        If Not pf選択中(6) Then Exit Sub
        With gvControl(mvCurControl.Index)
            ' 元の大きさ (w, h、90°・270°では入れ替え) の倍率で右下を決める
            .BaiWIdx = cmbGazouBai.SelectedIndex
            ' BaiH copies BaiW, so both directions scale by the same factor.
            .BaiW = mv倍率ValG(cmbGazouBai.SelectedIndex)
            .BaiH = .BaiW
            ' With w = 100, h = 50, a factor of 2 and Kaiten 2, x1 = x0 + 100 and y1 = y0 + 200.
            .x1 = .x0 + If(.Kaiten Mod 2 = 0, .h, .w) * .BaiW
            .y1 = .y0 + If(.Kaiten Mod 2 = 0, .w, .h) * .BaiH
        End With
        Call ps項目変更()
    End Sub
#End Region
End Class
