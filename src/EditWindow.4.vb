Option Strict Off
Option Explicit On

Imports JRO
Imports ClosedXML.Excel
Imports CSJLabelLib
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports LabelCanvas.mdlPublicVariant

Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        Dim lP As Point
        Dim lMp As Point
        Dim xx As Integer
        Dim yy As Integer
        Dim i As Short
        Dim x0 As Single
        Dim y0 As Single
        Dim x1 As Single
        Dim y1 As Single
        Dim ii As Short
        Dim mx As Short
        Dim dx As Integer
        Dim dy As Integer
        Dim drugflg As Boolean
        Dim overflg As Boolean
        Dim lZoom As Single

        '描画キャンバスの絶対位置を求める
        lMp = Windows.Forms.Cursor.Position
        '描画キャンバスの相対位置に変換
        lP = PictureBox1.PointToClient(lMp)
        'Mouseの位置をコントロールをスクロールしてない時の位置に補正
        xx = lP.X + HScrollBar1.Value
        yy = lP.Y + VScrollBar1.Value
        drugflg = False
        overflg = False
        ' mvZoom holds percentages: 150 gives 1.5.
        lZoom = mvZoom(mvZoomIDX) / 100

        ' Outside the canvas, nothing is updated, including mvMouseMoveX/Y, so the last in-canvas
        ' state stays.
        If xx > mvCanvas.Width Or yy > mvCanvas.Height Then Exit Sub
        '拡縮率100%の座標に戻す
        xx = xx / lZoom
        yy = yy / lZoom

        ' Snap to the nearest grid multiple; CInt rounds halves to even. With a grid of 5, 212
        ' gives 42.4 → 42 → 210, and 213 gives 42.6 → 43 → 215.
        xx = CInt(xx / mcグリッド幅) * mcグリッド幅
        yy = CInt(yy / mcグリッド幅) * mcグリッド幅

        mvMouseMoveX = xx
        mvMouseMoveY = yy

        '線情報の長さ表示

        dx = xx - mvDrugX0
        dy = yy - mvDrugY0

        i = mvCurControl.Index

        ' While the button is held, the drag branch always exits at its end, so hover detection
        ' never runs mid-drag.
        If mvCurControl.MouseDownF = True Then 'コントロールのドラックアンドドロップ
            ' An Index of -1 means nothing is selected; it exits before mv内容変更 is set.
            If i = -1 Then Exit Sub
            mv内容変更 = True

            If mvCurControl.Mode = 0 Then
                ' IndexList ends at the first -1 entry and holds at most 1000 entries.
                For ii = 0 To 999
                    If mvCurControl.IndexList(ii) = -1 Then Exit For
                    ' Moves are applied to the old_ coordinates saved at drag start plus the total
                    ' offset, not added to the current ones, so repeated MouseMove events never
                    ' accumulate.
                    gvControl(mvCurControl.IndexList(ii)).x0 = gvControl(mvCurControl.IndexList(ii)).old_x0 + (xx - mvDrugX0)
                    gvControl(mvCurControl.IndexList(ii)).y0 = gvControl(mvCurControl.IndexList(ii)).old_y0 + (yy - mvDrugY0)
                    gvControl(mvCurControl.IndexList(ii)).x1 = gvControl(mvCurControl.IndexList(ii)).old_x1 + (xx - mvDrugX0)
                    gvControl(mvCurControl.IndexList(ii)).y1 = gvControl(mvCurControl.IndexList(ii)).old_y1 + (yy - mvDrugY0)
                Next
            Else
                If gvControl(i).t = 2 Then
                    ' The line's start is pinned to the drag origin and only the end follows the
                    ' pointer.
                    gvControl(mvCurControl.Index).x0 = mvDrugX0
                    gvControl(mvCurControl.Index).y0 = mvDrugY0
                    If gvControl(mvCurControl.Index).Suihei = 0 Then
                        gvControl(mvCurControl.Index).x1 = xx
                        gvControl(mvCurControl.Index).y1 = yy
                    Else
                        ' The four branches are the quadrants around the drag origin. The end
                        ' snaps to whichever axis moved further, and ties go horizontal. From
                        ' (100,100), a pointer at (130,120) gives an end of (130,100).
                        If xx >= mvDrugX0 And yy >= mvDrugY0 Then
                            If (xx - mvDrugX0) >= (yy - mvDrugY0) Then
                                gvControl(mvCurControl.Index).x1 = xx
                                gvControl(mvCurControl.Index).y1 = mvDrugY0
                            Else
                                gvControl(mvCurControl.Index).x1 = mvDrugX0
                                gvControl(mvCurControl.Index).y1 = yy
                            End If
                        ElseIf xx < mvDrugX0 And yy >= mvDrugY0 Then
                            If (mvDrugX0 - xx) >= (yy - mvDrugY0) Then
                                gvControl(mvCurControl.Index).x1 = xx
                                gvControl(mvCurControl.Index).y1 = mvDrugY0
                            Else
                                gvControl(mvCurControl.Index).x1 = mvDrugX0
                                gvControl(mvCurControl.Index).y1 = yy
                            End If
                        ElseIf xx < mvDrugX0 And yy < mvDrugY0 Then
                            If (mvDrugX0 - xx) >= (mvDrugY0 - yy) Then
                                gvControl(mvCurControl.Index).x1 = xx
                                gvControl(mvCurControl.Index).y1 = mvDrugY0
                            Else
                                gvControl(mvCurControl.Index).x1 = mvDrugX0
                                gvControl(mvCurControl.Index).y1 = yy
                            End If
                        ElseIf xx >= mvDrugX0 And yy < mvDrugY0 Then
                            If (xx - mvDrugX0) >= (mvDrugY0 - yy) Then
                                gvControl(mvCurControl.Index).x1 = xx
                                gvControl(mvCurControl.Index).y1 = mvDrugY0
                            Else
                                gvControl(mvCurControl.Index).x1 = mvDrugX0
                                gvControl(mvCurControl.Index).y1 = yy
                            End If
                        End If
                    End If
                    ' This makes SetDrugwaku refresh this control's frame.
                    mvCurControl.IndexList(0) = mvCurControl.Index
                    Call Get直線長さ()
                End If

                If gvControl(i).t = 3 Then
                    ' Both axes are normalised so x0<=x1 and y0<=y1 whichever way the drag goes;
                    ' the drag origin stays one corner.
                    If mvDrugX0 > xx Then
                        x0 = xx
                        x1 = mvDrugX0
                    Else
                        x0 = mvDrugX0
                        x1 = xx
                    End If
                    If mvDrugY0 > yy Then
                        y0 = yy
                        y1 = mvDrugY0
                    Else
                        y0 = mvDrugY0
                        y1 = yy
                    End If
                    gvControl(mvCurControl.Index).x0 = x0
                    gvControl(mvCurControl.Index).y0 = y0
                    gvControl(mvCurControl.Index).x1 = x1
                    gvControl(mvCurControl.Index).y1 = y1
                    mvCurControl.IndexList(0) = mvCurControl.Index
                End If

                If gvControl(i).t = 6 Then
                    Dim Hoge As Single
                    ' Keeps the h/w aspect ratio: the width follows the pointer and the height is
                    ' derived. With h=50 and w=100 the ratio is 0.5, so a 60-wide drag gives a
                    ' height of 30. Dragging upward grows the box up from the origin.
                    Hoge = gvControl(mvCurControl.Index).h / gvControl(mvCurControl.Index).w
                    If mvDrugX0 > xx Then
                        x0 = xx
                        x1 = mvDrugX0
                    Else
                        x0 = mvDrugX0
                        x1 = xx
                    End If
                    If mvDrugY0 > yy Then
                        y0 = mvDrugY0 - (Hoge) * (x1 - x0)
                        y1 = mvDrugY0
                    Else
                        y0 = mvDrugY0
                        y1 = y0 + (Hoge) * (x1 - x0)
                    End If
                    gvControl(mvCurControl.Index).x0 = x0
                    gvControl(mvCurControl.Index).y0 = y0
                    gvControl(mvCurControl.Index).x1 = x1
                    gvControl(mvCurControl.Index).y1 = y1
                    mvCurControl.IndexList(0) = mvCurControl.Index
                End If
            End If
            ' Frames must be rebuilt before redrawing, since the hover tests read waku_* and not
            ' x0..y1.
            Call SetDrugwaku() 'ドラック中の枠を更新
            Call Rtn再描画()
            Exit Sub
        End If
        'コントロールにマウスが触れているかチェック マウスオーバーステップ

        If mvType = 0 Then
            ' Later entries of gvObjectOrder are tested first, and the first hit wins.
            For ii = gvControlCnt - 1 To 0 Step -1
                mx = gvObjectOrder(ii)
                If gvControl(mx).t = 3 Then
                    ' A type 3 shape is hit only on its border, within 2 units of one of its four
                    ' edges, so a pointer well inside the rectangle falls through to the corner
                    ' tests and then to the next shape.
                    If (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x0 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Or (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y0 + 2 >= yy) Or (gvControl(mx).waku_x1 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Or (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y1 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Then
                        drugflg = True
                        mvCurControl.Mode = 0
                        mvCurControl.OverIdx = mx

                        Exit For

                    End If
                ElseIf gvControl(mx).t = 6 Then
                    If gvControl(mx).waku_x0 <= xx And gvControl(mx).waku_x1 >= xx And gvControl(mx).waku_y0 <= yy And gvControl(mx).waku_y1 >= yy Then
                        drugflg = True
                        mvCurControl.Mode = 0
                        mvCurControl.OverIdx = mx
                        Exit For
                    End If
                ElseIf gvControl(mx).t = 2 Then
                    Dim lx1 As Single
                    Dim lx2 As Single
                    Dim ly1 As Single
                    Dim ly2 As Single
                    Dim p0 As Vector2D
                    Dim p1 As Vector2D
                    Dim p2 As Vector2D
                    ' A line's end can lie left of or above its start, so the bounding box is
                    ' ordered here.
                    If gvControl(mx).waku_x0 < gvControl(mx).waku_x1 Then
                        lx1 = gvControl(mx).waku_x0
                        lx2 = gvControl(mx).waku_x1
                    Else
                        lx1 = gvControl(mx).waku_x1
                        lx2 = gvControl(mx).waku_x0
                    End If
                    If gvControl(mx).waku_y0 < gvControl(mx).waku_y1 Then
                        ly1 = gvControl(mx).waku_y0
                        ly2 = gvControl(mx).waku_y1
                    Else
                        ly1 = gvControl(mx).waku_y1
                        ly2 = gvControl(mx).waku_y0
                    End If
                    p0.x = gvControl(mx).waku_x0
                    p0.y = gvControl(mx).waku_y0
                    p1.x = gvControl(mx).waku_x1
                    p1.y = gvControl(mx).waku_y1
                    p2.x = xx
                    p2.y = yy
                    Dim d As Double
                    d = Distance_DotAndLine(p2, p0, p1)
                    ' A hit needs both a distance under 5 and the pointer strictly inside the box.
                    If d < 5 Then
                        ' A horizontal or vertical line has a zero-height or zero-width box, so no
                        ' pointer could pass the strict tests below; a box narrower than 10 is
                        ' replaced by a 10-unit window centred on the pointer.
                        If (lx2 - lx1) < 10 Then
                            lx1 = xx - 5
                            lx2 = xx + 5
                        End If
                        If (ly2 - ly1) < 10 Then
                            ly1 = yy - 5
                            ly2 = yy + 5
                        End If
                        If lx1 < xx And xx < lx2 And ly1 < yy And yy < ly2 Then
                            drugflg = True
                            mvCurControl.Mode = 0
                            mvCurControl.OverIdx = mx
                            Exit For
                        End If

                    End If
                Else
                    If gvControl(mx).waku_x0 <= xx And gvControl(mx).waku_x1 >= xx And gvControl(mx).waku_y0 <= yy And gvControl(mx).waku_y1 >= yy Then
                        drugflg = True
                        mvCurControl.Mode = 0
                        mvCurControl.OverIdx = mx
                        Exit For
                    End If
                End If

                ' A body hit above has already left the loop, so these handle tests only see
                ' pointers the body test missed for this shape.
                If gvControl(mx).t = 2 Then
                    ' The handle radius is 10 units in unzoomed, snapped coordinates.
                    If Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 0
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x1) ^ 2 + (yy - gvControl(mx).y1) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 1
                        Exit For
                    End If
                End If
                ' OverPoint numbers the corners clockwise: 0=(x0,y0), 1=(x1,y0), 2=(x1,y1),
                ' 3=(x0,y1).
                If gvControl(mx).t = 6 Or gvControl(mx).t = 3 Then
                    If Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 0 '4隅のリサイズは未対応
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x1) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 1 '4隅のリサイズは未対応
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x1) ^ 2 + (yy - gvControl(mx).y1) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 2 '4隅のリサイズは未対応
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y1) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 3 '4隅のリサイズは未対応
                        Exit For
                    End If
                End If
            Next

        End If
        '矢印カーソルを元に戻す
        If overflg = True Then
            ' A corner hit takes priority over a body hit for the cursor.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeNESW
        ElseIf drugflg = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeAll
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Mode keeps its last value; only OverIdx marks that nothing is under the pointer.
            mvCurControl.OverIdx = -1
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the frame waku_* of every control in IndexList from its coordinates, stopping at -1
    ''' or after 1000 entries.
    ''' </summary>
    Private Sub SetDrugwaku()
        Dim ii As Short
        Dim mx As Short
        For ii = 0 To 999
            If mvCurControl.IndexList(ii) = -1 Then Exit For
            mx = mvCurControl.IndexList(ii)
            Select Case gvControl(mx).t
                Case 2
                    ' Lines keep their raw, unordered endpoints, which the hover test orders
                    ' itself.
                    gvControl(mx).waku_x0 = gvControl(mx).x0
                    gvControl(mx).waku_x1 = gvControl(mx).x1
                    gvControl(mx).waku_y0 = gvControl(mx).y0
                    gvControl(mx).waku_y1 = gvControl(mx).y1
                Case 1, 5
                    gvControl(mx).waku_x0 = gvControl(mx).x0
                    gvControl(mx).waku_y0 = gvControl(mx).y0
                    ' Kaiten 2 and 4 swap w and h for the frame size; any value other than 1 to 4
                    ' leaves waku_x1/y1 unchanged.
                    Select Case gvControl(mx).Kaiten
                        Case 1
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).w
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).h
                        Case 2
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).h
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).w
                        Case 3
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).w
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).h
                        Case 4
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).h
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).w
                    End Select
                Case 4
                    gvControl(mx).waku_x0 = gvControl(mx).x0
                    gvControl(mx).waku_y0 = gvControl(mx).y0
                    Select Case gvControl(mx).Kaiten
                        Case 1
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).w
                            ' For type 4 the h extent is multiplied by 8 and lands on the axis
                            ' chosen by Kaiten.
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).h * 8
                        Case 2
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).h * 8
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).w
                        Case 3
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).w
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).h * 8
                        Case 4
                            gvControl(mx).waku_x1 = gvControl(mx).x0 + gvControl(mx).h * 8
                            gvControl(mx).waku_y1 = gvControl(mx).y0 + gvControl(mx).w
                    End Select
                Case Else
                    ' The frame is normalised so waku_x0<=waku_x1 and waku_y0<=waku_y1, which the
                    ' inside tests in the hover code rely on.
                    If gvControl(mx).x0 <= gvControl(mx).x1 Then
                        gvControl(mx).waku_x0 = gvControl(mx).x0
                        gvControl(mx).waku_x1 = gvControl(mx).x1
                    Else
                        gvControl(mx).waku_x0 = gvControl(mx).x1
                        gvControl(mx).waku_x1 = gvControl(mx).x0
                    End If

                    If gvControl(mx).y0 <= gvControl(mx).y1 Then
                        gvControl(mx).waku_y0 = gvControl(mx).y0
                        gvControl(mx).waku_y1 = gvControl(mx).y1
                    Else
                        gvControl(mx).waku_y0 = gvControl(mx).y1
                        gvControl(mx).waku_y1 = gvControl(mx).y0
                    End If
            End Select
        Next
    End Sub

    ' ---- 未実装 (キャンバス) ----
    Private Sub Rtn再描画()
    End Sub

    Private Sub SetControlSettei(ByVal t As Short, ByVal idx As Short)
    End Sub

    Private Sub btnSetControlClick(ByVal idx As Short)
    End Sub

    Private Sub SaveControlRireki()
    End Sub

    Private Sub InitComboBox()
    End Sub

    Private Sub Set文字情報(ByVal idx As Short, ByVal x As Integer, ByVal y As Integer, ByVal flag As Short)
    End Sub

    Private Sub Get直線長さ()
    End Sub

    Private Function Distance_DotAndLine(ByVal p As Vector2D, ByVal a As Vector2D, ByVal b As Vector2D) As Double
    End Function

    Private Sub setsize_txtNyuryoku(ByVal s As String)
    End Sub

    Private Sub picButtonU_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub picButtonU_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub picButtonD_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub picButtonD_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    ''' <summary>
    ''' ラベル1枚分の全項目を gvObjectOrder の順に g へ描く (キャンバス・印刷・プレビュー共通)。座標はキャンバスのドット × zoom。
    ''' printing = True で選択枠なし、日付・時間は描く時点で計算。csvRow >= 0 なら CSV 項目に gvCSVData(Retsusu - 1, csvRow)。
    ''' </summary>
    Friend Sub Rtnラベル描画(ByVal g As Graphics, ByVal zoom As Single, ByVal printing As Boolean, ByVal csvRow As Integer)
    End Sub
End Class
