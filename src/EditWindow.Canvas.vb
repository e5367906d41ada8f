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

        ' The pointer is read from Cursor.Position and converted with PointToClient instead of
        ' taken from e, then shifted by both scroll values so it is relative to the whole zoomed
        ' mvCanvas and not to the visible part.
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
        ' drugflg records a body hit and overflg a handle hit; both start False on every event and
        ' together decide the cursor at the end.
        drugflg = False
        overflg = False
        ' mvZoom holds percentages: 150 gives 1.5.
        lZoom = mvZoom(mvZoomIDX) / 100

        ' Outside the canvas, nothing is updated, including mvMouseMoveX/Y, so the last in-canvas
        ' state stays.
        If xx > mvCanvas.Width Or yy > mvCanvas.Height Then Exit Sub
        '拡縮率100%の座標に戻す
        xx = xx / lZoom
        ' Each division gives a Double that is rounded back into the Integer, halves to even; at
        ' 150% a canvas position of 301 gives 200.67, stored as 201.
        yy = yy / lZoom

        ' Snap to the nearest grid multiple; CInt rounds halves to even. With a grid of 5, 212
        ' gives 42.4 → 42 → 210, and 213 gives 42.6 → 43 → 215.
        xx = CInt(xx / mcグリッド幅) * mcグリッド幅
        yy = CInt(yy / mcグリッド幅) * mcグリッド幅

        ' The snapped, unzoomed position is stored before any drag or hover work, so it is current
        ' even when the drag branch exits early below.
        mvMouseMoveX = xx
        mvMouseMoveY = yy

        '線情報の長さ表示

        dx = xx - mvDrugX0
        dy = yy - mvDrugY0

        ' i is the primary selected control; the type checks below use it, while a Mode 0 move
        ' applies to every entry of IndexList.
        i = mvCurControl.Index

        ' While the button is held, the drag branch always exits at its end, so hover detection
        ' never runs mid-drag.
        If mvCurControl.MouseDownF = True Then 'コントロールのドラックアンドドロップ
            ' An Index of -1 means nothing is selected; it exits before mv内容変更 is set.
            If i = -1 Then Exit Sub
            ' Any drag event marks the content changed, even when the pointer has not left the
            ' drag origin.
            mv内容変更 = True

            ' Mode 0 moves the whole selection as a group; any other Mode reshapes only the
            ' control at Index, either a new shape being drawn or a handle being dragged.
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
                ' For a line (t 2), MouseDown set mvDrugX0/Y0 to the creation point or to the end
                ' opposite the grabbed handle, so that end stays where it was.
                If gvControl(i).t = 2 Then
                    ' The line's start is pinned to the drag origin and only the end follows the
                    ' pointer.
                    gvControl(mvCurControl.Index).x0 = mvDrugX0
                    gvControl(mvCurControl.Index).y0 = mvDrugY0
                    ' Suihei 0 leaves the end free at any angle; any other value keeps the line
                    ' horizontal or vertical.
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
                            ' Here the pointer is left of the origin, so the x distance is
                            ' mvDrugX0 - xx; the other branches flip signs the same way so each
                            ' comparison uses positive lengths.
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
                    ' The length readout is refreshed on every move, so txtNagasa follows the line
                    ' while it is being dragged.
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
                    ' Because the normalised corners are written back, a rectangle dragged past
                    ' its fixed corner flips instead of getting a negative size: from origin
                    ' (50,50) with the pointer at (30,80) it becomes (30,50)-(50,80).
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
                        ' The height comes only from the width, so the pointer's vertical position
                        ' only decides whether the box grows up or down from the origin.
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
                ' gvObjectOrder maps drawing position to control index; Rtnラベル描画 paints from
                ' position 0 upward, so searching from the last position finds the control painted
                ' on top.
                mx = gvObjectOrder(ii)
                ' Handles come before the body, whose test also covers the ends and corners, so
                ' a pointer on a handle resizes instead of moving.
                If gvControl(mx).t = 2 Then
                    ' The handle radius is 10 units in unzoomed, snapped coordinates.
                    If Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        ' OverPoint 0 is the start (x0,y0) and 1 the end (x1,y1); MouseDown then
                        ' makes the other end the drag origin.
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
                    ' When the pointer is within 10 units of two corners at once, as on a shape
                    ' under 20 units across, the corner tested first wins.
                    If Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 0
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x1) ^ 2 + (yy - gvControl(mx).y0) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 1
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x1) ^ 2 + (yy - gvControl(mx).y1) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 2
                        Exit For
                    ElseIf Sqrt((xx - gvControl(mx).x0) ^ 2 + (yy - gvControl(mx).y1) ^ 2) < 10 Then
                        overflg = True
                        mvCurControl.Mode = 1
                        mvCurControl.OverIdx = mx
                        mvCurControl.OverPoint = 3
                        Exit For
                    End If
                End If
                If gvControl(mx).t = 3 Then
                    ' A type 3 shape is hit only on its border, within 2 units of one of its four
                    ' edges, so a pointer well inside the rectangle falls through to the next
                    ' shape.
                    If (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x0 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Or (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y0 + 2 >= yy) Or (gvControl(mx).waku_x1 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y0 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Or (gvControl(mx).waku_x0 - 2 <= xx And gvControl(mx).waku_x1 + 2 >= xx And gvControl(mx).waku_y1 - 2 <= yy And gvControl(mx).waku_y1 + 2 >= yy) Then
                        drugflg = True
                        mvCurControl.Mode = 0
                        mvCurControl.OverIdx = mx

                        Exit For

                    End If
                ElseIf gvControl(mx).t = 6 Then
                    ' An image (t 6) is hit anywhere inside its frame, edges included, with no
                    ' extra margin.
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
                    ' The frame of a line is a raw copy of its endpoints (see SetDrugwaku), so p0
                    ' and p1 are the line's actual ends.
                    p0.x = gvControl(mx).waku_x0
                    p0.y = gvControl(mx).waku_y0
                    p1.x = gvControl(mx).waku_x1
                    p1.y = gvControl(mx).waku_y1
                    p2.x = xx
                    p2.y = yy
                    Dim d As Double
                    ' Distance_DotAndLine measures to the segment, not the infinite line, so a
                    ' pointer past an end is measured to that end.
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
                        ' For a horizontal line from (0,100) to (200,100) and the pointer at
                        ' (50,103): d is 3, the zero y span is widened to 98..108, and 0<50<200
                        ' and 98<103<108 pass, so it is a hit.
                        If lx1 < xx And xx < lx2 And ly1 < yy And yy < ly2 Then
                            drugflg = True
                            mvCurControl.Mode = 0
                            mvCurControl.OverIdx = mx
                            Exit For
                        End If

                    End If
                Else
                    ' Text, barcode and QR items (t 1, 4, 5), and any other type, are hit anywhere
                    ' inside their frame, edges included.
                    If gvControl(mx).waku_x0 <= xx And gvControl(mx).waku_x1 >= xx And gvControl(mx).waku_y0 <= yy And gvControl(mx).waku_y1 >= yy Then
                        drugflg = True
                        mvCurControl.Mode = 0
                        mvCurControl.OverIdx = mx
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
            ' Outside select mode both flags stay False, so this branch runs on every move while a
            ' create tool is active and keeps OverIdx at -1.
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
        ' Only controls listed in IndexList are refreshed, so a caller that needs other frames
        ' rebuilt puts those indices there first, as ps履歴復元 does with every control.
        For ii = 0 To 999
            If mvCurControl.IndexList(ii) = -1 Then Exit For
            mx = mvCurControl.IndexList(ii)
            ' The barcode's width and the QR code's size follow their data.
            If gvControl(mx).t = 4 Or gvControl(mx).t = 5 Then Call Setコードサイズ(mx)
            ' Setコードサイズ runs first so the w (and for QR, h) it derives feed the frame below; when
            ' the data cannot be encoded, w and h keep their earlier values.
            Select Case gvControl(mx).t
                Case 2
                    ' Lines keep their raw, unordered endpoints, which the hover test orders
                    ' itself.
                    gvControl(mx).waku_x0 = gvControl(mx).x0
                    gvControl(mx).waku_x1 = gvControl(mx).x1
                    gvControl(mx).waku_y0 = gvControl(mx).y0
                    gvControl(mx).waku_y1 = gvControl(mx).y1
                ' For text (t 1), w and h are the measured size from Set文字情報; the frame starts at
                ' (x0,y0) and its far corner is derived, so x1/y1 are not read here.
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
                ' Rectangles (t 3) and images (t 6) fall here, as does any type not listed above.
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

#Region "キャンバス"
    ''' <summary>
    ''' 文字の直接入力 (txtNyuryoku) で直している項目。-1 は新しい文字 (位置は mvDrugX0/Y0)。
    ''' </summary>
    Private mv入力Idx As Short

    ''' <summary>
    ''' mvCanvas (キャンバス全体、拡縮後) を作り直して描き、スクロール位置の部分と目盛りを出す。
    ''' </summary>
    Private Sub Rtn再描画()
        ' The canvas is the full label area LabelWidthpixB × LabelHeightpixB times the zoom, at
        ' least 1×1; at 150% a width of 400 gives 600.
        Dim lZoom As Single = mvZoom(mvZoomIDX) / 100
        Dim w As Integer = Math.Max(1, CInt(gvLabelInfo.LabelWidthpixB * lZoom))
        Dim h As Integer = Math.Max(1, CInt(gvLabelInfo.LabelHeightpixB * lZoom))

        ' The bitmap is reused while its size is unchanged, so ordinary redraws keep the scroll
        ' position; only a size change, such as a new zoom, replaces it.
        If mvCanvas Is Nothing OrElse mvCanvas.Width <> w OrElse mvCanvas.Height <> h Then
            If mvCanvas IsNot Nothing Then mvCanvas.Dispose()
            mvCanvas = New Bitmap(w, h)
            ' 大きさが変わったらラベルが真ん中に来るようにスクロールする
            Call psスクロール設定(HScrollBar1, w, PictureBox1.ClientSize.Width)
            Call psスクロール設定(VScrollBar1, h, PictureBox1.ClientSize.Height)
        End If

        Using g As Graphics = Graphics.FromImage(mvCanvas)
            ' The whole canvas is cleared to the PictureBox background and only the label
            ' rectangle, offset by LabelpixL/LabelpixT, is filled white, so the area around the
            ' label keeps the background colour.
            g.Clear(PictureBox1.BackColor)
            g.FillRectangle(Brushes.White, gvLabelInfo.LabelpixL * lZoom, gvLabelInfo.LabelpixT * lZoom, gvLabelInfo.LabelWidthpix * lZoom, gvLabelInfo.LabelHeightpix * lZoom)
            ' printing False adds the selection frames and handles, and csvRow -1 keeps every CSV
            ' item's own text.
            Call Rtnラベル描画(g, lZoom, False, -1)
        End Using

        Call ps表示()
    End Sub

    ''' <summary>
    ''' For a 1000-dot canvas in a 600-dot view, Maximum is 999, LargeChange 600, the furthest
    ''' reachable Value 400 and the centred Value 200; a canvas no larger than the view gets Value 0
    ''' and a disabled bar.
    ''' </summary>
    Private Sub psスクロール設定(ByVal sb As ScrollBar, ByVal canvas As Integer, ByVal view As Integer)
        ' 動かせる範囲は 0 から canvas - view まで (Maximum - LargeChange + 1)
        sb.Minimum = 0
        sb.Maximum = Math.Max(canvas - 1, 0)
        sb.LargeChange = view
        sb.SmallChange = 16
        sb.Value = Math.Max(0, (canvas - view) \ 2)
        sb.Enabled = canvas > view
    End Sub

    ''' <summary>
    ''' mvCanvas のスクロール位置の部分を PictureBox1 に、目盛りを picMemoriH/picMemoriV に出す。
    ''' </summary>
    Private Sub ps表示()
        ' A new bitmap the size of the client area is made on each call, and the old Image is
        ' disposed only after the new one is assigned, so PictureBox1 never shows a disposed
        ' image.
        Dim img As New Bitmap(PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height)
        Dim old As Image = PictureBox1.Image

        Using g As Graphics = Graphics.FromImage(img)
            g.Clear(PictureBox1.BackColor)
            ' Drawing at minus the scroll values shows the part of the canvas that starts at
            ' (HScrollBar1.Value, VScrollBar1.Value); the canvas itself is not redrawn here.
            g.DrawImageUnscaled(mvCanvas, -HScrollBar1.Value, -VScrollBar1.Value)
        End Using
        PictureBox1.Image = img
        If old IsNot Nothing Then old.Dispose()

        ' Each ruler bitmap is passed in and replaced by the returned one, which pf目盛 has already
        ' assigned to the ruler's PictureBox.
        mvCanvasMH = pf目盛(mvCanvasMH, picMemoriH, True)
        mvCanvasMV = pf目盛(mvCanvasMV, picMemoriV, False)
    End Sub

    ''' <summary>
    ''' mm の目盛り (ラベルの左上が 0): 10 mm ごとに数字、5 mm ごとに中くらいの線。
    ''' </summary>
    Private Function pf目盛(ByVal old As Bitmap, ByVal pic As PictureBox, ByVal yoko As Boolean) As Bitmap
        Dim lZoom As Single = mvZoom(mvZoomIDX) / 100
        Dim bmp As New Bitmap(pic.ClientSize.Width, pic.ClientSize.Height)
        Dim org As Single
        Dim lenP As Integer
        Dim thick As Integer
        ' stp is the screen distance of one millimetre: gcMilliToPix dots per mm times the zoom.
        Dim stp As Single = gcMilliToPix * lZoom
        Dim p As Single
        Dim L As Single
        Dim k As Integer

        ' org is where the label's left or top edge lands on the ruler after scrolling, so tick 0
        ' lines up with the label's corner on the canvas.
        If yoko Then
            org = gvLabelInfo.LabelpixL * lZoom - HScrollBar1.Value
            lenP = bmp.Width
            thick = bmp.Height
        Else
            org = gvLabelInfo.LabelpixT * lZoom - VScrollBar1.Value
            lenP = bmp.Height
            thick = bmp.Width
        End If

        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            ' k runs over each whole millimetre whose tick lies within 0..lenP; with org -35 and
            ' stp 8, the first k is Ceiling(4.375) = 5, drawn at position 5.
            For k = CInt(Math.Ceiling(-org / stp)) To CInt(Math.Floor((lenP - org) / stp))
                p = org + k * stp
                ' Every 10th mm gets a full-length line and its number, every 5th a half line, and
                ' the others a quarter line only when a millimetre is at least 3 screen units
                ' wide, so low zooms drop them.
                If k Mod 10 = 0 Then
                    L = thick
                    If yoko Then
                        g.DrawString(CStr(k), mvMemoryFont, Brushes.Black, p + 1, 0)
                    Else
                        g.DrawString(CStr(k), mvMemoryFont, Brushes.Black, 0, p + 1)
                    End If
                ElseIf k Mod 5 = 0 Then
                    L = thick / 2
                ElseIf stp >= 3 Then
                    L = thick / 4
                Else
                    Continue For
                End If
                If yoko Then
                    ' Ticks grow from the ruler's inner edge, the bottom of the horizontal ruler
                    ' and the right side of the vertical one, by length L.
                    g.DrawLine(Pens.Black, p, thick - L, p, thick)
                Else
                    g.DrawLine(Pens.Black, thick - L, p, thick, p)
                End If
            Next
        End Using

        pic.Image = bmp
        If old IsNot Nothing Then old.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' ラベル1枚分の全項目を gvObjectOrder の順に g へ描く (キャンバス・印刷・プレビュー共通)。座標はキャンバスのドット × zoom。
    ''' printing = True で選択枠なし、日付・時間は描く時点で計算。csvRow >= 0 なら CSV 項目に gvCSVData(Retsusu - 1, csvRow)。
    ''' </summary>
    Friend Sub Rtnラベル描画(ByVal g As Graphics, ByVal zoom As Single, ByVal printing As Boolean, ByVal csvRow As Integer)
        Dim k As Short
        Dim c As ControlType
        Dim s As String
        Dim x0 As Single
        Dim y0 As Single
        Dim bw As Single
        Dim bh As Single

        For k = 0 To gvControlCnt - 1
            c = gvControl(gvObjectOrder(k))

            ' Barcodes (t 4) draw BarCodeText and every other type draws Text, before the CSV and
            ' date/time replacements below.
            s = If(c.t = 4, c.BarCodeText, c.Text)
            ' With TextType 1 and a row given, the column Retsusu is counted from 1, so Retsusu 3
            ' reads gvCSVData(2, csvRow).
            If csvRow >= 0 And c.TextType = 1 Then s = gvCSVData(c.Retsusu - 1, csvRow)
            ' For text items only, TextType 2 or higher takes its string from pf日付時間 instead.
            If c.t = 1 And c.TextType >= 2 Then s = pf日付時間(c)

            Select Case c.t
                Case 1
                    Call ps文字描画(g, c, s, zoom, True)
                Case 2
                    ' The pen width is Width times zoom but at least 1, so thin lines stay visible
                    ' when zoomed out: width 1 at 25% would be 0.25 and is drawn as 1.
                    Using pen As New Pen(Color.Black, Math.Max(c.Width * zoom, 1))
                        g.DrawLine(pen, c.x0 * zoom, c.y0 * zoom, c.x1 * zoom, c.y1 * zoom)
                    End Using
                Case 3
                    ' The rectangle is drawn from its smaller corner with absolute sizes, so it
                    ' renders the same whichever way round x0/x1 and y0/y1 are.
                    x0 = Math.Min(c.x0, c.x1) * zoom
                    y0 = Math.Min(c.y0, c.y1) * zoom
                    bw = Math.Abs(c.x1 - c.x0) * zoom
                    bh = Math.Abs(c.y1 - c.y0) * zoom
                    ' 塗りつぶし: mv塗りつぶし -1 なし、1 黒、6 網掛け
                    Select Case c.FillPattern
                        ' Any FillPattern other than 1 or 6 leaves the inside unfilled.
                        Case 1
                            g.FillRectangle(Brushes.Black, x0, y0, bw, bh)
                        Case 6
                            Using br As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.DiagonalCross, Color.Black, Color.Transparent)
                                g.FillRectangle(br, x0, y0, bw, bh)
                            End Using
                    End Select
                    Using pen As New Pen(Color.Black, Math.Max(c.Width * zoom, 1))
                        ' Inset alignment keeps a thick outline inside the rectangle, so the
                        ' border does not grow the shape beyond its coordinates.
                        pen.Alignment = Drawing2D.PenAlignment.Inset
                        g.DrawRectangle(pen, x0, y0, bw, bh)
                    End Using
                Case 4, 5
                    Call psコード描画(g, c, s, zoom)
                Case 6
                    ' The sizes here are unzoomed; zoom is applied in ps回転 and DrawImage. An item
                    ' without a bitmap, or with zero width or height, is skipped.
                    bw = Math.Abs(c.x1 - c.x0)
                    bh = Math.Abs(c.y1 - c.y0)
                    If c.GazouImage IsNot Nothing And bw > 0 And bh > 0 Then
                        ' x0 and y0 are moved to the smaller corner so ps回転 translates to the
                        ' top-left of the box.
                        c.x0 = Math.Min(c.x0, c.x1)
                        c.y0 = Math.Min(c.y0, c.y1)
                        ' Save and Restore bracket the transforms from ps回転, so the next control
                        ' is drawn on an untransformed Graphics.
                        Dim st As Drawing2D.GraphicsState = g.Save()
                        ' 回転後の枠が (x0,y0)-(x1,y1) になるよう、90°・270°では縦横を入れ替えて描く
                        If c.Kaiten = 2 Or c.Kaiten = 4 Then
                            Call ps回転(g, c, zoom, bh, bw)
                            g.DrawImage(c.GazouImage, 0, 0, bh * zoom, bw * zoom)
                        Else
                            Call ps回転(g, c, zoom, bw, bh)
                            g.DrawImage(c.GazouImage, 0, 0, bw * zoom, bh * zoom)
                        End If
                        g.Restore(st)
                    End If
            End Select
        Next

        ' Printing ends here, so selection frames, handles and the hover frame never reach a print
        ' or preview.
        If printing Then Exit Sub

        '選択枠とつまみ
        Using pen As New Pen(mvSelectColor, 1)
            ' Each selected control gets a solid frame with handles.
            For k = 0 To 999
                If mvCurControl.IndexList(k) = -1 Then Exit For
                Call ps選択枠描画(g, pen, gvControl(mvCurControl.IndexList(k)), zoom, True)
            Next
            ' The hover frame is dotted, has no handles, appears only in select mode and only for
            ' a valid OverIdx; it is drawn after the selection loop, so it lies over a selected
            ' control's frame.
            If mvType = 0 And mvCurControl.OverIdx <> -1 And mvCurControl.OverIdx < gvControlCnt Then
                pen.DashStyle = Drawing2D.DashStyle.Dot
                Call ps選択枠描画(g, pen, gvControl(mvCurControl.OverIdx), zoom, False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' 項目の枠 (waku_*、余白 mcYohaku) と、線の両端・四角と画像の四隅のつまみ。
    ''' </summary>
    Private Sub ps選択枠描画(ByVal g As Graphics, ByVal pen As Pen, ByVal c As ControlType, ByVal zoom As Single, ByVal tsumami As Boolean)
        ' The frame is padded by mcYohaku on every side before zooming, and Min/Max order it, so
        ' the unordered frame of a line still gives a positive rectangle.
        Dim x0 As Single = (Math.Min(c.waku_x0, c.waku_x1) - mcYohaku) * zoom
        Dim y0 As Single = (Math.Min(c.waku_y0, c.waku_y1) - mcYohaku) * zoom
        Dim x1 As Single = (Math.Max(c.waku_x0, c.waku_x1) + mcYohaku) * zoom
        Dim y1 As Single = (Math.Max(c.waku_y0, c.waku_y1) + mcYohaku) * zoom
        Dim pts As New List(Of PointF)

        g.DrawRectangle(pen, x0, y0, x1 - x0, y1 - y0)
        If tsumami = False Then Exit Sub
        ' Handles sit on the control's own coordinates, not on the padded frame: both ends of a
        ' line, or the four corners of a rectangle or image.
        If c.t = 2 Then
            pts.Add(New PointF(c.x0 * zoom, c.y0 * zoom))
            pts.Add(New PointF(c.x1 * zoom, c.y1 * zoom))
        ElseIf c.t = 3 Or c.t = 6 Then
            pts.Add(New PointF(c.x0 * zoom, c.y0 * zoom))
            pts.Add(New PointF(c.x1 * zoom, c.y0 * zoom))
            pts.Add(New PointF(c.x1 * zoom, c.y1 * zoom))
            pts.Add(New PointF(c.x0 * zoom, c.y1 * zoom))
        End If
        Using br As New SolidBrush(mvSelectColor)
            For Each pt As PointF In pts
                ' Each handle is a 7×7 square centred on its point, from 3 left/above to 3
                ' right/below.
                g.FillRectangle(br, pt.X - 3, pt.Y - 3, 7, 7)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' 回転 Kaiten (1 = 0°, 2 = 90°, 3 = 180°, 4 = 270°) の座標系にする。bw, bh は回転前の幅と高さ (ドット)。
    ''' 回転後の枠の左上が (x0, y0) に来る (SetDrugwaku が 2, 4 で幅と高さを入れ替えるのに合わせる)。
    ''' </summary>
    Private Sub ps回転(ByVal g As Graphics, ByVal c As ControlType, ByVal zoom As Single, ByVal bw As Single, ByVal bh As Single)
        ' At zoom 1, Kaiten 2 with bw 100 and bh 40 moves the origin to (x0+40, y0) and turns 90°
        ' clockwise, so local (0,0)-(100,40) covers x0..x0+40 across and y0..y0+100 down. Kaiten 1
        ' and any value outside 2..4 only translate.
        g.TranslateTransform(c.x0 * zoom, c.y0 * zoom)
        Select Case c.Kaiten
            Case 2
                g.TranslateTransform(bh * zoom, 0)
                g.RotateTransform(90)
            Case 3
                g.TranslateTransform(bw * zoom, bh * zoom)
                g.RotateTransform(180)
            Case 4
                g.TranslateTransform(0, bw * zoom)
                g.RotateTransform(270)
        End Select
    End Sub

    ''' <summary>
    ''' 文字項目を描く (draw = False なら測るだけ)。返すのは回転前の大きさ (ドット、倍率込み)。
    ''' 桁区切り、折り返し (Mojisu 文字ごと)、改行量 (gv改行量 mm)、白抜き、倍率 BaiW/BaiH、回転。
    ''' </summary>
    Private Function ps文字描画(ByVal g As Graphics, ByVal c As ControlType, ByVal s As String, ByVal zoom As Single, ByVal draw As Boolean) As SizeF
        Dim lines As New List(Of String)
        Dim style As FontStyle = FontStyle.Regular
        Dim sf As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        Dim w As Single = 0
        Dim lineH As Single
        ' kankaku is the extra gap between lines in screen units: the Kaigyoryo entry of gv改行量
        ' (mm) times gcMilliToPix and the zoom.
        Dim kankaku As Single = gv改行量(c.Kaigyoryo) * gcMilliToPix * zoom
        Dim h As Single
        ' A BaiW or BaiH of 0 is treated as 1, so an item without a factor keeps its natural size.
        Dim baiW As Single = If(c.BaiW = 0, 1, c.BaiW)
        Dim baiH As Single = If(c.BaiH = 0, 1, c.BaiH)
        Dim k As Short

        If s Is Nothing Then s = ""
        ' Mono の複数行 TextBox は改行を vbLf で返す: 行は vbCrLf で分ける
        s = s.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        If c.Propo Then s = pf記号半角(s)
        If c.Ketakugiri Then
            ' gfGet改行桁区切り は最後の行にも改行を付ける
            s = gfGet改行桁区切り(s)
            ' Dropping the last two characters removes that trailing vbCrLf, so no empty extra
            ' line is measured or drawn.
            s = s.Substring(0, s.Length - 2)
        End If
        ' With Orikaesi on, each line longer than Mojisu is cut into Mojisu-length pieces: with
        ' Mojisu 4, "ABCDEFGHIJ" gives ABCD, EFGH and IJ. A Mojisu of 0 disables the wrapping, and
        ' an empty string still gives one empty line.
        For Each ln As String In Split(s, vbCrLf)
            If c.Orikaesi And c.Mojisu > 0 Then
                Do While ln.Length > c.Mojisu
                    lines.Add(ln.Substring(0, c.Mojisu))
                    ln = ln.Substring(c.Mojisu)
                Loop
            End If
            lines.Add(ln)
        Next

        If c.FontBold Then style = style Or FontStyle.Bold
        If c.FontItalic Then style = style Or FontStyle.Italic
        If c.FontUnderLine Then style = style Or FontStyle.Underline
        ' GenericTypographic drops GDI+'s default padding and MeasureTrailingSpaces counts
        ' trailing spaces, so the measured box matches the drawn text.
        sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces

        ' 文字サイズはポイント: 1 pt = 1/72 inch = 25.4 / 72 mm
        Using f As New Font(c.FontName, Math.Max(c.FontSize, 1) * 25.4! / 72 * gcMilliToPix * zoom, style, GraphicsUnit.World)
            ' 12 pt is 12 × 25.4 / 72 ≈ 4.23 mm, then times gcMilliToPix and the zoom;
            ' GraphicsUnit.World makes that size count in the Graphics' own units.
            lineH = f.GetHeight(g)
            For k = 0 To lines.Count - 1
                w = Math.Max(w, g.MeasureString(lines(k), f, New PointF(0, 0), sf).Width)
            Next
            ' w is the widest line, and h puts kankaku between lines but not after the last: three
            ' lines give 3 × lineH + 2 × kankaku.
            h = lines.Count * lineH + (lines.Count - 1) * kankaku

            If draw Then
                Dim st As Drawing2D.GraphicsState = g.Save()
                ' ps回転 expects unzoomed sizes, so the scaled, zoomed w and h are divided by the
                ' zoom; with BaiW 2 the turn uses twice the measured width.
                Call ps回転(g, c, zoom, w * baiW / zoom, h * baiH / zoom)
                ' The scale is applied after the rotation, so it stretches along the text's own
                ' axes and BaiW widens the text even when it is rotated.
                g.ScaleTransform(baiW, baiH)
                If c.FontHanten Then
                    ' The reverse fill covers the unscaled w×h box, which the scale then enlarges
                    ' together with the text.
                    g.FillRectangle(Brushes.Black, 0, 0, w, h)
                End If
                For k = 0 To lines.Count - 1
                    ' Line k starts k × (lineH + kankaku) from the top, in unscaled units.
                    g.DrawString(lines(k), f, If(c.FontHanten, Brushes.White, Brushes.Black), 0, k * (lineH + kankaku), sf)
                Next
                g.Restore(st)
            End If
        End Using

        ' The size is in unzoomed canvas dots with the factors applied; Set文字情報 calls this with
        ' zoom 1 and draw False to size an item.
        Return New SizeF(w * baiW / zoom, h * baiH / zoom)
    End Function

    ''' <summary>
    ''' バーコード (t = 4) と QR コード (t = 5) の記号を ZXing.Net で作る。バーコードは種類のチェックデジットを付ける。
    ''' 作れないデータ (種類に合わない文字・桁) なら Nothing。
    ''' </summary>
    Private Function pfコード(ByVal c As ControlType, ByVal s As String) As ZXing.Common.BitMatrix
        Dim wr As New ZXing.BarcodeWriter

        ' An empty or missing string returns Nothing before any encoding is tried.
        If s Is Nothing OrElse s = "" Then Return Nothing
        If c.t = 5 Then
            ' QRErrLevel is clamped to 0..3 and picks L, M, Q or H in that order, matching the
            ' cmbQRErrLevel items: 1 gives M, 7 gives H.
            Dim lv() As ZXing.QrCode.Internal.ErrorCorrectionLevel = {ZXing.QrCode.Internal.ErrorCorrectionLevel.L, ZXing.QrCode.Internal.ErrorCorrectionLevel.M, ZXing.QrCode.Internal.ErrorCorrectionLevel.Q, ZXing.QrCode.Internal.ErrorCorrectionLevel.H}
            wr.Format = ZXing.BarcodeFormat.QR_CODE
            wr.Options = New ZXing.QrCode.QrCodeEncodingOptions With {.Margin = 0, .CharacterSet = "UTF-8", .ErrorCorrection = lv(Math.Max(0, Math.Min(3, c.QRErrLevel)))}
        Else
            ' The check digit is applied before the format is chosen, so the length test for 103
            ' sees the final string.
            s = gfChangeチェックデジット(s, c.BarCodeSyuruiVal)
            Select Case c.BarCodeSyuruiVal
                Case 100
                    wr.Format = ZXing.BarcodeFormat.CODE_39
                Case 108
                    wr.Format = ZXing.BarcodeFormat.CODABAR
                Case 103
                    ' For 103, a string of exactly 8 characters becomes EAN-8 and any other length
                    ' EAN-13; 110 and any unlisted value fall to CODE 128.
                    wr.Format = If(s.Length = 8, ZXing.BarcodeFormat.EAN_8, ZXing.BarcodeFormat.EAN_13)
                Case Else
                    wr.Format = ZXing.BarcodeFormat.CODE_128
            End Select
            ' Margin 0 leaves out the quiet zone so the matrix width is only the symbol, and
            ' PureBarcode keeps ZXing from adding its own text.
            wr.Options = New ZXing.Common.EncodingOptions With {.Margin = 0, .PureBarcode = True}
        End If
        Try
            ' Any exception from Encode ends as Nothing, whatever its cause.
            Return wr.Encode(s)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' バーコードの幅 w (モジュール数 × 細バー幅 mvバーコードサイズ) と QR の w, h (セル数 × QRSize) を記号から決める。
    ''' </summary>
    Private Sub Setコードサイズ(ByVal idx As Short)
        ' It encodes the item's own BarCodeText or Text, without the CSV substitution Rtnラベル描画
        ' applies, so the stored size follows the item's own data.
        Dim bm As ZXing.Common.BitMatrix = pfコード(gvControl(idx), If(gvControl(idx).t = 4, gvControl(idx).BarCodeText, gvControl(idx).Text))

        ' If encoding fails, w and h keep their earlier values.
        If bm Is Nothing Then Exit Sub
        If gvControl(idx).t = 4 Then
            ' For a barcode 95 modules wide and BarCodeHaba 1 (2 dots per module), w is 190; a QR
            ' code gets a square w = h = modules × QRSize.
            gvControl(idx).w = bm.Width * mvバーコードサイズ(gvControl(idx).BarCodeHaba)
        Else
            gvControl(idx).w = bm.Width * gvControl(idx).QRSize
            gvControl(idx).h = gvControl(idx).w
        End If
    End Sub

    ''' <summary>
    ''' バーコード・QR コードを ZXing.Net の Bitmap (1 モジュール 1 ドット) から拡大して描く。
    ''' バーコードは高さ h mm、ShowBCMoji = 1 なら下に文字。作れないデータは枠と「×」。
    ''' </summary>
    Private Sub psコード描画(ByVal g As Graphics, ByVal c As ControlType, ByVal s As String, ByVal zoom As Single)
        Dim bm As ZXing.Common.BitMatrix = pfコード(c, s)
        Dim bw As Single
        Dim bh As Single
        Dim mojiH As Single = 0
        Dim st As Drawing2D.GraphicsState = g.Save()

        If c.t = 4 Then
            ' The bar height h is in millimetres and is converted to dots; the width comes from
            ' the symbol, or from the stored w when the data cannot be encoded.
            bh = c.h * gcMilliToPix
            If bm IsNot Nothing Then bw = bm.Width * mvバーコードサイズ(c.BarCodeHaba) Else bw = c.w
            ' With the text shown, mojiH is the font size in dots plus 20%, and it is taken out of
            ' the bar height below, so bars and text together still fill h.
            If c.ShowBCMoji = 1 Then mojiH = mvBarCodeFont.SizeInPoints * 25.4! / 72 * gcMilliToPix * 1.2!
        Else
            If bm IsNot Nothing Then bw = bm.Width * c.QRSize Else bw = c.w
            bh = bw
        End If

        ' ps回転 gets unzoomed sizes; everything after it is drawn in the turned frame with its
        ' origin at (0,0).
        Call ps回転(g, c, zoom, bw, bh)
        If bm Is Nothing Then
            g.DrawRectangle(Pens.Black, 0, 0, bw * zoom, bh * zoom)
            g.DrawLine(Pens.Black, 0, 0, bw * zoom, bh * zoom)
            g.DrawLine(Pens.Black, bw * zoom, 0, 0, bh * zoom)
        Else
            ' 既定の Options (幅・高さ 100) では 100 未満のモジュールが画像の一部にしかならない
            Dim wr As New ZXing.BarcodeWriter With {.Options = New ZXing.Common.EncodingOptions}
            Using img As Bitmap = wr.Write(bm)
                ' NearestNeighbor with a Half pixel offset keeps each one-dot module a sharp block
                ' when it is scaled up.
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                g.PixelOffsetMode = Drawing2D.PixelOffsetMode.Half
                ' The bars fill the full width and the height minus the text band.
                g.DrawImage(img, 0, 0, bw * zoom, (bh - mojiH) * zoom)
            End Using
            If mojiH > 0 Then
                Using f As New Font(mvBarCodeFont.Name, mvBarCodeFont.SizeInPoints * 25.4! / 72 * gcMilliToPix * zoom, FontStyle.Regular, GraphicsUnit.World)
                    Using sf As New StringFormat With {.Alignment = StringAlignment.Center}
                        ' The text is centred on the symbol's width, just below the bars, in
                        ' mvBarCodeFont's face at the zoomed size.
                        g.DrawString(s, f, Brushes.Black, bw * zoom / 2, (bh - mojiH) * zoom, sf)
                    End Using
                End Using
            End If
        End If
        g.Restore(st)
    End Sub

    ''' <summary>
    ''' 値の配列 (EditWindow.2.vb) とコンボを埋める。項目には添字が保存されるので、値の並びは変えないこと。
    ''' </summary>
    Private Sub InitComboBox()
        Dim i As Short
        Dim rs As ADODB.Recordset
        Dim kaiten() As String = {"0°", "90°", "180°", "270°"}
        Dim fonts() As FontFamily = New Drawing.Text.InstalledFontCollection().Families

        ' mvChangeEvent stays False while items and indices are set and is turned back on at the
        ' end, so handlers that check it ignore these changes.
        mvChangeEvent = False

        ' パソコンのフォント (種別 0)。既定は画面の文字 (mvBarCodeFont、ＭＳ ゴシック) と同じフォント
        mvDefaultFontIdx = 0
        cmbFont.Items.Clear()
        ' Only as many fonts as mvFontList holds are listed; the default index stays 0 when
        ' mvBarCodeFont's face is not among them.
        For i = 0 To Math.Min(fonts.Length, mvFontList.Length) - 1
            mvFontList(i).Name = fonts(i).Name
            mvFontList(i).Syubetsu = 0
            mvFontList(i).PtrFontIndex = 0
            cmbFont.Items.Add(fonts(i).Name)
            If fonts(i).Name = mvBarCodeFont.Name Then mvDefaultFontIdx = i
        Next

        ' 文字サイズ (ポイント): パソコン、プリンター内蔵、プリンター漢字
        Dim pc() As Short = {6, 7, 8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 32, 36, 40, 48, 56, 64, 72, 96}
        Dim naizou() As Short = {6, 7, 8, 9, 10, 12, 14, 16, 18, 20, 24, 32}
        Dim kanji() As Short = {12, 16, 24, 32}
        ' CopyTo fills the fixed arrays from index 0; each target must be at least as long as its
        ' source, or CopyTo throws.
        pc.CopyTo(mvFontSizePC, 0)
        naizou.CopyTo(mvFontSizeN, 0)
        kanji.CopyTo(mvFontSizeK, 0)
        cmbFontSize.Items.Clear()
        For i = 0 To mvFontSizePC.Length - 1
            cmbFontSize.Items.Add(CStr(mvFontSizePC(i)))
        Next
        mvOldFontSyubetsu = 0

        ' 文字の倍率
        cmbFontBaiW.Items.Clear()
        cmbFontBaiH.Items.Clear()
        ' The text factors 1 to 6 are kept both as numbers in mv倍率Val and as the combo strings in
        ' mv倍率.
        For i = 0 To 5
            mv倍率Val(i) = i + 1
            mv倍率(i) = CStr(i + 1)
            cmbFontBaiW.Items.Add(mv倍率(i))
            cmbFontBaiH.Items.Add(mv倍率(i))
        Next

        ' 画像の倍率
        Dim gazou() As Single = {0.25, 0.5, 0.75, 1, 1.5, 2}
        cmbGazouBai.Items.Clear()
        For i = 0 To 5
            mv倍率ValG(i) = gazou(i)
            ' Image factors show as percentages: 0.25 becomes "25%".
            mv倍率G(i) = CStr(gazou(i) * 100) & "%"
            cmbGazouBai.Items.Add(mv倍率G(i))
        Next

        ' 改行量 (mm、行の間に足す)
        Dim kaigyo() As Single = {0, 0.5, 1, 1.5, 2, 2.5, 3, 4, 5, 6, 8, 10}
        cmbKaigyoryo.Items.Clear()
        ' Text items store an index into gv改行量, so the position of each amount here is what items
        ' save.
        For i = 0 To 11
            gv改行量(i) = kaigyo(i)
            cmbKaigyoryo.Items.Add(CStr(kaigyo(i)))
        Next

        ' The four rotation combos list 0° to 270°; SelectedIndex + 1 is the Kaiten value 1 to 4
        ' that items store.
        For Each cmb As ComboBox In New ComboBox() {cmbKaitenFont, cmbKaitenBC, cmbKaitenQR, cmbKaitenGazou}
            cmb.Items.Clear()
            cmb.Items.AddRange(kaiten)
        Next

        ' 線幅 (ドット)
        Dim haba() As Short = {1, 2, 3, 4, 6}
        haba.CopyTo(mv線幅, 0)
        cmbSenhaba.Items.Clear()
        For i = 0 To mv線幅.Length - 1
            cmbSenhaba.Items.Add(CStr(mv線幅(i)))
        Next

        ' 塗りつぶし: mv塗りつぶし (Init変数内容) の -1, 1, 6 の順
        cmbFillPattern.Items.Clear()
        cmbFillPattern.Items.AddRange(New String() {"なし", "塗りつぶし", "網掛け"})

        ' バーコードの種類 (値はチェックデジットの種類: gfChangeチェックデジット)
        Dim syurui() As String = {"CODE39", "NW-7", "JAN", "CODE128"}
        Dim syuruiVal() As Integer = {100, 108, 103, 110}
        syurui.CopyTo(mvBarCodeSyurui, 0)
        syuruiVal.CopyTo(mvBarCodeSyuruiVal, 0)
        cmbBarCodeSyurui.Items.Clear()
        cmbBarCodeSyurui.Items.AddRange(mvBarCodeSyurui)

        ' 細バーの幅 (ドット)
        mvバーコードサイズ(0) = 1
        mvバーコードサイズ(1) = 2
        mvバーコードサイズ(2) = 3
        cmbBarCodeHaba.Items.Clear()
        For i = 0 To 2
            cmbBarCodeHaba.Items.Add(CStr(mvバーコードサイズ(i)))
        Next

        cmbShowBCMoji.Items.Clear()
        cmbShowBCMoji.Items.AddRange(New String() {"表示しない", "表示する"})

        ' QR コードのセルの大きさ (ドット)
        cmbQRCodeSize.Items.Clear()
        ' QR cell sizes run from 1 to 15 dots; the default index 3 in SetControlSettei selects 4.
        For i = 0 To 14
            mvQRSize(i) = i + 1
            cmbQRCodeSize.Items.Add(CStr(mvQRSize(i)))
        Next
        cmbQRErrLevel.Items.Clear()
        cmbQRErrLevel.Items.AddRange(New String() {"L", "M", "Q", "H"})

        ' One Recordset is reused, opened and closed once per table; the code font names are read
        ' from gvConnectM in meisaino order.
        rs = New ADODB.Recordset
        For Each cmb As ComboBox In New ComboBox() {cmbBarCodeFont, cmbQRCodeFont}
            cmb.Items.Clear()
            rs.Open("SELECT * FROM " & If(cmb Is cmbBarCodeFont, "バーコードフォント", "QRコードフォント") & " ORDER BY meisaino", gvConnectM)
            Do While rs.EOF = False
                cmb.Items.Add(rs.Fields("meisyo").Value & "")
                rs.MoveNext()
            Loop
            rs.Close()
        Next
        rs = Nothing

        ' 表示倍率 (%)
        Dim zoom() As Short = {25, 33, 50, 67, 75, 100, 125, 150, 175, 200, 250, 300, 400, 500, 600, 800}
        zoom.CopyTo(mvZoom, 0)
        cmbZoom.Items.Clear()
        For i = 0 To mvZoom.Length - 1
            cmbZoom.Items.Add(mvZoom(i) & "%")
        Next
        ' Index 5 is the 100% entry of the list above.
        mvZoomIDX = 5
        ' Setting SelectedIndex raises cmbZoom_SelectedIndexChanged, which does not check
        ' mvChangeEvent; before the canvas exists it only records the index.
        cmbZoom.SelectedIndex = mvZoomIDX

        mvChangeEvent = True
    End Sub

    ''' <summary>
    ''' 種類 t のパネルを有効にし (他は灰色)、idx >= 0 ならその項目の値を、-1 なら新しい項目の既定値を出す。t = 0 はどれも無効。
    ''' </summary>
    Private Sub SetControlSettei(ByVal t As Short, ByVal idx As Short)
        Dim i As Short

        ' The same mvChangeEvent guard as in InitComboBox keeps handlers from reacting while the
        ' panel is filled.
        mvChangeEvent = False

        ' 灰色の見出し・ラベル (名前の最後が "_") は前にあり、有効なパネルでは隠す
        grpFont.Enabled = (t = 1)
        pnlMojiTop_.Visible = (t <> 1)
        picMojiLbl1_.Visible = (t <> 1)
        picMojiLbl2_.Visible = (t <> 1)
        ' Lines and rectangles share grpSen; the length and horizontal controls are for lines only
        ' and the fill pattern for rectangles only.
        grpSen.Enabled = (t = 2 Or t = 3)
        pnlLineTop_.Visible = Not grpSen.Enabled
        picLineLbl1_.Visible = Not grpSen.Enabled
        picLineLbl2_.Visible = (t <> 3)
        picLineLbl3_.Visible = (t <> 2)
        txtNagasa.Enabled = (t = 2)
        chkSuihei.Enabled = (t = 2)
        cmbFillPattern.Enabled = (t = 3)
        grpBarCode.Enabled = (t = 4)
        pnlBCTop_.Visible = (t <> 4)
        picBCLbl1_.Visible = (t <> 4)
        picBCLbl2_.Visible = (t <> 4)
        picBCLbl3_.Visible = (t <> 4)
        grpQRCode.Enabled = (t = 5)
        pnlQRTop_.Visible = (t <> 5)
        picQRLbl1_.Visible = (t <> 5)
        grpGazou.Enabled = (t = 6)
        pnlGazouTop_.Visible = (t <> 6)
        picGazouLbl1_.Visible = (t <> 6)

        ' idx -1 loads defaults for a new item of type t; a t with no case below, such as 0, only
        ' changes which panels are enabled.
        If idx = -1 Then
            Select Case t
                Case 1
                    cmbFont.SelectedIndex = mvDefaultFontIdx
                    ' The default size is the position of 12 in the PC size list, which is 6.
                    cmbFontSize.SelectedIndex = Array.IndexOf(mvFontSizePC, CShort(12))
                    For i = 0 To 3
                        chkFontStyle(i).Checked = False
                    Next
                    cmbFontBaiW.SelectedIndex = 0
                    cmbFontBaiH.SelectedIndex = 0
                    cmbKaitenFont.SelectedIndex = 0
                    txtMoji.Text = ""
                    txtMojisu.Text = "0"
                    chkOrikaesi.Checked = False
                    cmbKaigyoryo.SelectedIndex = 0
                    chkPropo.Checked = False
                    chkKetakugiri.Checked = False
                    optMojiT(0).Checked = True
                Case 2, 3
                    cmbSenhaba.SelectedIndex = 0
                    cmbFillPattern.SelectedIndex = 0
                    txtNagasa.Text = ""
                    chkSuihei.Checked = False
                Case 4
                    optMojiB(0).Checked = True
                    txtBarCode.Text = "12345678"
                    BarCodeH.Text = "10"
                    ' The code font combos are empty when their tables have no rows, so -1 is used
                    ' then.
                    cmbBarCodeFont.SelectedIndex = If(cmbBarCodeFont.Items.Count > 0, 0, -1)
                    cmbKaitenBC.SelectedIndex = 0
                    cmbBarCodeSyurui.SelectedIndex = 0
                    ' Index 1 for the bar width means 2-dot narrow bars, and ShowBCMoji index 1
                    ' shows the text under the bars.
                    cmbBarCodeHaba.SelectedIndex = 1
                    cmbShowBCMoji.SelectedIndex = 1
                Case 5
                    optMojiQ(0).Checked = True
                    txtQR.Text = "1234567890"
                    cmbQRCodeFont.SelectedIndex = If(cmbQRCodeFont.Items.Count > 0, 0, -1)
                    cmbKaitenQR.SelectedIndex = 0
                    cmbQRCodeSize.SelectedIndex = 3
                    cmbQRErrLevel.SelectedIndex = 1
                Case 6
                    cmbKaitenGazou.SelectedIndex = 0
                    cmbGazouBai.SelectedIndex = 3
            End Select
        Else
            ' Stored indices go straight into the combos, so they must stay valid for the lists
            ' InitComboBox builds.
            With gvControl(idx)
                Select Case t
                    Case 1
                        cmbFont.SelectedIndex = .FontNameIdx
                        cmbFontSize.SelectedIndex = .FontSizeIdx
                        chkFontStyle(0).Checked = .FontBold
                        chkFontStyle(1).Checked = .FontUnderLine
                        chkFontStyle(2).Checked = .FontItalic
                        chkFontStyle(3).Checked = .FontHanten
                        cmbFontBaiW.SelectedIndex = .BaiWIdx
                        cmbFontBaiH.SelectedIndex = .BaiHIdx
                        ' Kaiten is stored as 1 to 4, so 1 is subtracted for the combo index.
                        cmbKaitenFont.SelectedIndex = .Kaiten - 1
                        txtMoji.Text = .Text
                        txtMojisu.Text = CStr(.Mojisu)
                        chkOrikaesi.Checked = .Orikaesi
                        cmbKaigyoryo.SelectedIndex = .Kaigyoryo
                        chkPropo.Checked = .Propo
                        chkKetakugiri.Checked = .Ketakugiri
                        optMojiT(.TextType).Checked = True
                        mvOldFontSyubetsu = .FontSyubetsu
                    Case 2, 3
                        cmbSenhaba.SelectedIndex = .WidthIdx
                        If t = 3 Then cmbFillPattern.SelectedIndex = .FillPatternIdx
                        If t = 2 Then
                            txtNagasa.Text = gfCommaEdit(.Nagasa, 5, 1, 0, 0)
                            chkSuihei.Checked = .Suihei
                        End If
                    Case 4
                        optMojiB(.TextType).Checked = True
                        txtBarCode.Text = .BarCodeText
                        BarCodeH.Text = CStr(.h)
                        ' The code font is matched by name; a name missing from the list gives
                        ' IndexOf -1, which clears the selection.
                        cmbBarCodeFont.SelectedIndex = cmbBarCodeFont.Items.IndexOf(.barcodefont)
                        cmbKaitenBC.SelectedIndex = .Kaiten - 1
                        cmbBarCodeSyurui.SelectedIndex = .BarCodeSyuruiValIdx
                        cmbBarCodeHaba.SelectedIndex = .BarCodeHaba
                        cmbShowBCMoji.SelectedIndex = .ShowBCMoji
                    Case 5
                        optMojiQ(.TextType).Checked = True
                        txtQR.Text = .Text
                        cmbQRCodeFont.SelectedIndex = cmbQRCodeFont.Items.IndexOf(.barcodefont)
                        cmbKaitenQR.SelectedIndex = .Kaiten - 1
                        ' QRSize is stored in dots and found back by value in mvQRSize: 4 gives
                        ' index 3.
                        cmbQRCodeSize.SelectedIndex = Array.IndexOf(mvQRSize, .QRSize)
                        cmbQRErrLevel.SelectedIndex = .QRErrLevel
                    Case 6
                        cmbKaitenGazou.SelectedIndex = .Kaiten - 1
                        ' An image stores its factor index in BaiWIdx, the same field text uses
                        ' for its width factor.
                        cmbGazouBai.SelectedIndex = .BaiWIdx
                End Select
            End With
        End If

        mvChangeEvent = True
    End Sub

    ''' <summary>
    ''' ツールバーのボタン idx (= mvType = 作る項目の種類、0 は選択) を選ぶ。選んだボタンは押したままに見せる。
    ''' </summary>
    Private Sub btnSetControlClick(ByVal idx As Short)
        Dim i As Short

        ' ps文字入力確定 commits any open direct text entry, so it is kept when the tool changes.
        Call ReadData()
        Call ps文字入力確定()

        If idx = 6 Then
            ' 画像は先にファイルを選ぶ (中止なら選択に戻る)
            gvReturnVal = mvGazouPath
            JPEGImport.ShowDialog()
            JPEGImport.Dispose()
            If gvReturnVal = "" Then
                Call btnSetControlClick(0)
                Exit Sub
            End If
            mvGazouPath = gvReturnVal
            gvReturnVal = ""
        End If

        mvType = idx
        For i = 0 To picButtonU.Length - 1
            picButtonD(i).Visible = (i = idx)
            picButtonU(i).Visible = (i <> idx)
        Next

        ' Choosing a create tool clears the selection and shows a cross cursor on the canvas.
        If idx <> 0 Then
            Call ps選択(-1)
            PictureBox1.Cursor = Cursors.Cross
        Else
            PictureBox1.Cursor = Cursors.Default
        End If
        mvCurControl.OverIdx = -1
        ' The panel shows the selected item if there is one, otherwise the defaults for the chosen
        ' tool; after ps選択(-1) above, a create tool always gets its defaults.
        Call SetControlSettei(If(mvCurControl.Index = -1, idx, gvControl(mvCurControl.Index).t), mvCurControl.Index)
        ' Load の最後にも通るので、最初の MouseMove の前にキャンバスができる
        Call Rtn再描画()
    End Sub

    Private Sub picButtonU_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim vNum As Int32
        ' gfStrMid(sender.name, 12, 2) gives the button number, so the number must sit at that
        ' place in each button's Name.
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        ' Pressing only changes the look; the tool is switched on MouseUp.
        picButtonD(vNum).Visible = True
        picButtonU(vNum).Visible = False
    End Sub

    Private Sub picButtonU_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim vNum As Int32
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call btnSetControlClick(vNum)
    End Sub

    Private Sub picButtonD_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' 押したままのボタンは押した見た目のまま
    End Sub

    Private Sub picButtonD_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim vNum As Int32
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call btnSetControlClick(vNum)
    End Sub

    ''' <summary>
    ''' 今の項目を履歴に積む (11 枠、10 を超えたら古いものから捨てる)。やり直しの履歴はなくなる。
    ''' </summary>
    Private Sub SaveControlRireki()
        Dim i As Short
        Dim k As Short

        ' When the slot count has reached 10, slots 1..10 shift down by one, dropping slot 0, and
        ' the new snapshot reuses slot 10; otherwise the count simply rises.
        If gvControlRirekiCnt = 10 Then
            For k = 1 To 10
                i = 0
                ' Each slot is copied up to and including its "<END>" entry, so the marker moves
                ' with it.
                Do
                    gvControlRireki(k - 1, i) = gvControlRireki(k, i)
                    gvObjectOrderRireki(k - 1, i) = gvObjectOrderRireki(k, i)
                    If gvControlRireki(k, i).Meisyo = "<END>" Then Exit Do
                    i += 1
                Loop
            Next
        Else
            gvControlRirekiCnt += 1
        End If

        ' With 3 controls, entries 0..2 of the slot hold copies of them and entry 3 is marked
        ' "<END>".
        For i = 0 To gvControlCnt - 1
            gvControlRireki(gvControlRirekiCnt, i).CopyObject(gvControl(i))
            gvObjectOrderRireki(gvControlRirekiCnt, i) = gvObjectOrder(i)
        Next
        gvControlRireki(gvControlRirekiCnt, gvControlCnt).Meisyo = "<END>"

        mvControlRirekiCntMax = gvControlRirekiCnt
        mv内容変更 = True
        Call ps履歴ボタン()
    End Sub

    Private Sub ps履歴ボタン()
        btnMenuBack.Enabled = (gvControlRirekiCnt > 0)
        btnMenuNext.Enabled = (gvControlRirekiCnt < mvControlRirekiCntMax)
    End Sub

    ''' <summary>
    ''' 履歴の枠 gvControlRirekiCnt の項目に戻す。
    ''' </summary>
    Private Sub ps履歴復元()
        Dim i As Short = 0

        Call ps文字入力確定()
        ' Controls are restored until the slot's "<END>" entry, and their old_ coordinates are
        ' reset so a later drag starts from the restored place.
        Do While gvControlRireki(gvControlRirekiCnt, i).Meisyo <> "<END>"
            gvControl(i).CopyObject(gvControlRireki(gvControlRirekiCnt, i))
            gvControl(i).old_x0 = gvControl(i).x0
            gvControl(i).old_y0 = gvControl(i).y0
            gvControl(i).old_x1 = gvControl(i).x1
            gvControl(i).old_y1 = gvControl(i).y1
            gvObjectOrder(i) = gvObjectOrderRireki(gvControlRirekiCnt, i)
            i += 1
        Loop
        ' gvControlCnt becomes the restored count; entries beyond it stay as they were but are no
        ' longer drawn or hit-tested.
        gvControlCnt = i

        ' 全項目の枠を作り直してから選択を外す
        mvCurControl.Initialize()
        For i = 0 To gvControlCnt - 1
            ' Every index goes into IndexList so SetDrugwaku rebuilds all the restored frames.
            mvCurControl.IndexList(i) = i
        Next
        Call SetDrugwaku()
        Call ps選択(-1)
        mvCurControl.OverIdx = -1

        mv内容変更 = True
        Call ps履歴ボタン()
        Call SetControlSettei(0, -1)
        Call Rtn再描画()
    End Sub

    Private Sub btnMenuBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMenuBack.Click
        ' Undo moves down one slot and restores it; slot 0 is the oldest state still kept.
        If gvControlRirekiCnt <= 0 Then Exit Sub
        gvControlRirekiCnt -= 1
        Call ps履歴復元()
    End Sub

    Private Sub btnMenuNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMenuNext.Click
        ' Redo moves up one slot, no further than the last slot SaveControlRireki wrote.
        If gvControlRirekiCnt >= mvControlRirekiCntMax Then Exit Sub
        gvControlRirekiCnt += 1
        Call ps履歴復元()
    End Sub

    ''' <summary>
    ''' 文字項目 idx を (x, y) に置き、文字の大きさ (w, h)、(x1, y1) と枠を決める。
    ''' flag = -1 は項目の値のまま (パネルで変えた後)、それ以外は新しい項目 (idx = gvControlCnt) をパネルの値と txtNyuryoku の文字で作る。
    ''' </summary>
    Private Sub Set文字情報(ByVal idx As Short, ByVal x As Integer, ByVal y As Integer, ByVal flag As Short)
        Dim sz As SizeF
        Dim i As Short

        If flag <> -1 Then
            ' A new item is always appended by pf項目追加, so the idx passed in is not used in that
            ' case.
            idx = pf項目追加(1)
            With gvControl(idx)
                .FontNameIdx = cmbFont.SelectedIndex
                .FontName = mvFontList(.FontNameIdx).Name
                .FontSyubetsu = mvFontList(.FontNameIdx).Syubetsu
                .PtrFontIndex = mvFontList(.FontNameIdx).PtrFontIndex
                .FontSizeIdx = cmbFontSize.SelectedIndex
                ' FontSize is read from the list for the font's kind: 1 uses mvFontSizeN, 2
                ' mvFontSizeK, anything else mvFontSizePC.
                .FontSize = If(.FontSyubetsu = 1, mvFontSizeN, If(.FontSyubetsu = 2, mvFontSizeK, mvFontSizePC))(.FontSizeIdx)
                .FontBold = chkFontStyle(0).Checked
                .FontUnderLine = chkFontStyle(1).Checked
                .FontItalic = chkFontStyle(2).Checked
                .FontHanten = chkFontStyle(3).Checked
                .BaiWIdx = cmbFontBaiW.SelectedIndex
                .BaiW = mv倍率Val(.BaiWIdx)
                .BaiHIdx = cmbFontBaiH.SelectedIndex
                .BaiH = mv倍率Val(.BaiHIdx)
                .Kaiten = cmbKaitenFont.SelectedIndex + 1
                .Text = txtNyuryoku.Text
                ' TextType becomes the index of the checked optMojiT option.
                For i = 0 To optMojiT.Length - 1
                    If optMojiT(i).Checked Then .TextType = i
                Next
                .Retsusu = mvCSVNoT
                .DateType = mvDateType
                .nissu = gv日付時間Type.nissu
                .nissufugou = gv日付時間Type.nissufugou
                .Mojisu = gfVal(txtMojisu.Text)
                .Orikaesi = chkOrikaesi.Checked
                .Kaigyoryo = cmbKaigyoryo.SelectedIndex
                .Propo = chkPropo.Checked
                .Ketakugiri = chkKetakugiri.Checked
            End With
        End If

        ' Measuring needs a Graphics, which a 1×1 bitmap supplies; with zoom 1 the size comes back
        ' in canvas dots.
        Using bmp As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(bmp)
                sz = ps文字描画(g, gvControl(idx), gvControl(idx).Text, 1, False)
            End Using
        End Using

        With gvControl(idx)
            .x0 = x
            .y0 = y
            .w = sz.Width
            .h = sz.Height
            ' Kaiten 2 or 4 swaps the extents: a 100×30 text turned 90° spans 30 across and 100
            ' down.
            If .Kaiten = 2 Or .Kaiten = 4 Then
                .x1 = .x0 + .h
                .y1 = .y0 + .w
            Else
                .x1 = .x0 + .w
                .y1 = .y0 + .h
            End If
            ' The frame is written here directly, giving the same result SetDrugwaku computes for
            ' text.
            .waku_x0 = .x0
            .waku_y0 = .y0
            .waku_x1 = .x1
            .waku_y1 = .y1
        End With
        ' Only a new item becomes the selection here; after an edit the caller selects it.
        If flag <> -1 Then Call ps選択(idx)
    End Sub

    ''' <summary>
    ''' 新しい項目を末尾 (一番前) に足す。名前は使われていない「項目n」。
    ''' </summary>
    Private Function pf項目追加(ByVal t As Short) As Short
        Dim idx As Short = gvControlCnt
        Dim n As Integer = 0
        Dim i As Short

        ' The slot is replaced by a new ControlType with Kaiten 1 (0°), so nothing from a control
        ' left earlier at that index carries over.
        gvControl(idx) = New ControlType
        gvControl(idx).t = t
        gvControl(idx).Kaiten = 1
        ' n rises until no existing control is named 項目n: with 項目1 and 項目3 in use, the new item is
        ' 項目2.
        Do
            n += 1
            For i = 0 To gvControlCnt - 1
                If gvControl(i).Meisyo = "項目" & n Then Exit For
            Next
        Loop While i < gvControlCnt
        gvControl(idx).Meisyo = "項目" & n
        gvObjectOrder(gvControlCnt) = idx
        gvControlCnt += 1
        Return idx
    End Function

    ''' <summary>
    ''' 選択を idx 一つにする (-1 で選択なし)。
    ''' </summary>
    Private Sub ps選択(ByVal idx As Short)
        mvCurControl.Initialize()
        mvCurControl.Index = idx
        If idx <> -1 Then mvCurControl.IndexList(0) = idx
    End Sub

    ''' <summary>
    ''' 選択中の線の長さ (mm) を Nagasa と txtNagasa に入れる。
    ''' </summary>
    Private Sub Get直線長さ()
        ' mvChangeEvent is saved, turned off while txtNagasa is written and then restored, so
        ' handlers that check it ignore this write.
        Dim ev As Boolean = mvChangeEvent

        With gvControl(mvCurControl.Index)
            ' The length is the endpoint distance in dots times gcPixToMilli: ends (0,0) and
            ' (30,40) give 50 dots.
            .Nagasa = Sqrt((.x1 - .x0) ^ 2 + (.y1 - .y0) ^ 2) * gcPixToMilli
            mvChangeEvent = False
            txtNagasa.Text = gfCommaEdit(.Nagasa, 5, 1, 0, 0)
            mvChangeEvent = ev
        End With
    End Sub

    ''' <summary>
    ''' 点 p と線分 ab の距離 (a = b なら点 a との距離)。
    ''' </summary>
    Private Function Distance_DotAndLine(ByVal p As Vector2D, ByVal a As Vector2D, ByVal b As Vector2D) As Double
        ' t is the projection of p onto ab as a fraction of its length, clamped to 0..1: for
        ' a=(0,0), b=(10,0) and p=(15,3), t is 1 and the distance is √34 ≈ 5.83.
        Dim dx As Double = b.x - a.x
        Dim dy As Double = b.y - a.y
        Dim l2 As Double = dx * dx + dy * dy
        Dim t As Double = 0

        If l2 > 0 Then t = Math.Max(0, Math.Min(1, ((p.x - a.x) * dx + (p.y - a.y) * dy) / l2))
        Return Sqrt((a.x + t * dx - p.x) ^ 2 + (a.y + t * dy - p.y) ^ 2)
    End Function

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown
        Dim xx As Integer
        Dim yy As Integer
        Dim i As Short
        Dim ii As Short
        Dim lZoom As Single = mvZoom(mvZoomIDX) / 100

        ' Focus moves to dummyobject and any open direct text entry is committed before the click
        ' is handled.
        dummyobject.Focus()
        Call ps文字入力確定()

        ' MouseMove と同じ: スクロール分を足し、100% の座標に戻してグリッドに合わせる
        xx = e.X + HScrollBar1.Value
        yy = e.Y + VScrollBar1.Value
        xx = xx / lZoom
        yy = yy / lZoom
        xx = CInt(xx / mcグリッド幅) * mcグリッド幅
        yy = CInt(yy / mcグリッド幅) * mcグリッド幅

        If e.Button = MouseButtons.Right Then
            ' 右クリックはメニューの対象を選ぶだけ
            If mvType = 0 And mvCurControl.OverIdx <> -1 And Array.IndexOf(mvCurControl.IndexList, mvCurControl.OverIdx) = -1 Then
                Call ps選択(mvCurControl.OverIdx)
                Call SetControlSettei(gvControl(mvCurControl.Index).t, mvCurControl.Index)
                Call Rtn再描画()
            End If
            ' Items that act on a selection are enabled only when one exists; Paste needs a copied
            ' control, marked by gvControlCopy.t other than 0.
            ToolStripMenuItem_R_Copy.Enabled = (mvCurControl.Index <> -1)
            ToolStripMenuItem_R_Del.Enabled = (mvCurControl.Index <> -1)
            ToolStripMenuItem_R_Front.Enabled = (mvCurControl.Index <> -1)
            ToolStripMenuItem_R_Back.Enabled = (mvCurControl.Index <> -1)
            ToolStripMenuItem_R_Paste.Enabled = (gvControlCopy.t <> 0)
            Exit Sub
        End If

        Select Case mvType
            Case 0
                ' In select mode the target is whatever the last MouseMove found under the
                ' pointer; a click on empty space clears the selection.
                i = mvCurControl.OverIdx
                If i = -1 Then
                    Call ps選択(-1)
                    Call SetControlSettei(0, -1)
                    Call Rtn再描画()
                    Exit Sub
                End If

                If (Control.ModifierKeys And (Keys.Control Or Keys.Shift)) <> 0 Then
                    ' Ctrl・Shift: 選択に足す・外す
                    ii = Array.IndexOf(mvCurControl.IndexList, i)
                    If ii = -1 Then
                        ' An unselected control fills the first -1 slot; a selected one is removed
                        ' by shifting the entries after it down one and putting -1 in the last
                        ' slot.
                        mvCurControl.IndexList(Array.IndexOf(mvCurControl.IndexList, CShort(-1))) = i
                    Else
                        Array.Copy(mvCurControl.IndexList, ii + 1, mvCurControl.IndexList, ii, 999 - ii)
                        mvCurControl.IndexList(999) = -1
                    End If
                    ' Index becomes the first entry, or -1 when the list is now empty, and the
                    ' panel follows it.
                    mvCurControl.Index = mvCurControl.IndexList(0)
                    Call SetControlSettei(If(mvCurControl.Index = -1, 0, gvControl(mvCurControl.Index).t), mvCurControl.Index)
                    Call Rtn再描画()
                    Exit Sub
                End If

                ' A plain click on a control already in a multiple selection keeps the group so it
                ' is dragged together; a handle hit (Mode 1) always narrows the selection to that
                ' control.
                If Array.IndexOf(mvCurControl.IndexList, i) = -1 Or mvCurControl.Mode = 1 Then Call ps選択(i)
                mvCurControl.Index = i
                ' Every selected control's coordinates go into old_*, so MouseMove can apply the
                ' total offset and MouseUp can tell whether anything moved.
                For ii = 0 To 999
                    If mvCurControl.IndexList(ii) = -1 Then Exit For
                    With gvControl(mvCurControl.IndexList(ii))
                        .old_x0 = .x0
                        .old_y0 = .y0
                        .old_x1 = .x1
                        .old_y1 = .y1
                    End With
                Next

                With gvControl(i)
                    ' A body drag starts from the snapped click point. For a handle the origin is
                    ' the fixed opposite point: grabbing corner 2, (x1,y1), of a rectangle pins
                    ' (x0,y0).
                    If mvCurControl.Mode = 0 Then
                        mvDrugX0 = xx
                        mvDrugY0 = yy
                    ElseIf .t = 2 Then
                        ' 線の端: 反対の端を始点に固定する
                        mvDrugX0 = If(mvCurControl.OverPoint = 0, .x1, .x0)
                        mvDrugY0 = If(mvCurControl.OverPoint = 0, .y1, .y0)
                    Else
                        ' 四隅 (0 = (x0,y0) から時計回り): 対角の隅を固定する
                        mvDrugX0 = If(mvCurControl.OverPoint = 0 Or mvCurControl.OverPoint = 3, .x1, .x0)
                        mvDrugY0 = If(mvCurControl.OverPoint = 0 Or mvCurControl.OverPoint = 1, .y1, .y0)
                    End If
                End With
                mvCurControl.MouseDownF = True
                Call SetControlSettei(gvControl(i).t, i)

                ' 文字のダブルクリック (Timer2 の間に 2 回目) は直接入力で直す
                mvClickCount += 1
                ' The first click starts Timer2 for the system double-click time; a second click
                ' before it ticks opens direct entry only for a text item with TextType 0, and
                ' ends that drag.
                If mvClickCount = 1 Then
                    Timer2.Interval = SystemInformation.DoubleClickTime
                    Timer2.Start()
                ElseIf gvControl(i).t = 1 And gvControl(i).TextType = 0 Then
                    mvCurControl.MouseDownF = False
                    Call ps文字入力開始(i, gvControl(i).x0, gvControl(i).y0, gvControl(i).Text)
                End If
                Call Rtn再描画()

            ' The text tool places nothing yet: it opens direct entry at the click, and ps文字入力確定
            ' creates the item when the entry is committed.
            Case 1
                Call ps文字入力開始(-1, xx, yy, "")

            Case 2, 3, 6
                ' Without a chosen file the image tool ignores the click.
                If mvType = 6 And mvGazouPath = "" Then Exit Sub
                ' Lines, rectangles and images start as a point at the click, with Mode 1, so
                ' MouseMove sizes this one item from the click point.
                i = pf項目追加(mvType)
                With gvControl(i)
                    .x0 = xx
                    .y0 = yy
                    .x1 = xx
                    .y1 = yy
                    Select Case mvType
                        Case 2
                            .WidthIdx = cmbSenhaba.SelectedIndex
                            .Width = mv線幅(.WidthIdx)
                            .Suihei = chkSuihei.Checked
                        Case 3
                            .WidthIdx = cmbSenhaba.SelectedIndex
                            .Width = mv線幅(.WidthIdx)
                            .FillPatternIdx = cmbFillPattern.SelectedIndex
                            .FillPattern = mv塗りつぶし(.FillPatternIdx)
                        Case 6
                            .Kaiten = cmbKaitenGazou.SelectedIndex + 1
                            .GazouPath = mvGazouPath
                            .BaiWIdx = cmbGazouBai.SelectedIndex
                            .BaiW = mv倍率ValG(.BaiWIdx)
                            .BaiH = .BaiW
                            ' The file is read through a stream and copied into a new Bitmap, so
                            ' the stream and the first image can both be closed without losing the
                            ' picture.
                            Using fs As New IO.FileStream(mvGazouPath, IO.FileMode.Open, IO.FileAccess.Read)
                                Using img As Image = Image.FromStream(fs)
                                    .GazouImage = New Bitmap(img)
                                End Using
                            End Using
                            .w = .GazouImage.Width
                            .h = .GazouImage.Height
                    End Select
                End With
                Call ps選択(i)
                mvCurControl.Mode = 1
                mvCurControl.MouseDownF = True
                mvDrugX0 = xx
                mvDrugY0 = yy

            ' Barcodes and QR codes are not sized by dragging; their size comes from the encoded
            ' data through SetDrugwaku.
            Case 4, 5
                i = pf項目追加(mvType)
                With gvControl(i)
                    .x0 = xx
                    .y0 = yy
                    If mvType = 4 Then
                        .TextType = If(optMojiB(1).Checked, 1, 0)
                        .Retsusu = mvCSVNoB
                        .BarCodeText = txtBarCode.Text
                        .h = gfVal(BarCodeH.Text)
                        .barcodefont = cmbBarCodeFont.Text
                        .Kaiten = cmbKaitenBC.SelectedIndex + 1
                        .BarCodeSyuruiValIdx = cmbBarCodeSyurui.SelectedIndex
                        .BarCodeSyuruiVal = mvBarCodeSyuruiVal(.BarCodeSyuruiValIdx)
                        .BarCodeHaba = cmbBarCodeHaba.SelectedIndex
                        .ShowBCMoji = cmbShowBCMoji.SelectedIndex
                    Else
                        .TextType = If(optMojiQ(1).Checked, 1, 0)
                        .Retsusu = mvCSVNoQ
                        .Text = txtQR.Text
                        .barcodefont = cmbQRCodeFont.Text
                        .Kaiten = cmbKaitenQR.SelectedIndex + 1
                        .QRSize = mvQRSize(cmbQRCodeSize.SelectedIndex)
                        .QRErrLevel = cmbQRErrLevel.SelectedIndex
                    End If
                    .old_x0 = .x0
                    .old_y0 = .y0
                End With
                ' 置いたまま引きずれば動く
                Call ps選択(i)
                mvCurControl.Mode = 0
                mvCurControl.MouseDownF = True
                mvDrugX0 = xx
                mvDrugY0 = yy
                ' SetDrugwaku works out the code size and frame before the first redraw.
                Call SetDrugwaku()
                Call Rtn再描画()
        End Select
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseUp
        Dim i As Short = mvCurControl.Index
        Dim ii As Short
        ' henkou starts True under any create tool, so a new item is always recorded in the
        ' history.
        Dim henkou As Boolean = (mvType <> 0)

        ' Only a press that started a drag or creation goes on; the flag is cleared first so later
        ' moves stop dragging.
        If mvCurControl.MouseDownF = False Then Exit Sub
        mvCurControl.MouseDownF = False
        If i = -1 Then Exit Sub

        With gvControl(i)
            ' 大きさのない線・四角・画像は作らない
            If (mvType = 2 And .x0 = .x1 And .y0 = .y1) Or ((mvType = 3 Or mvType = 6) And (.x0 = .x1 Or .y0 = .y1)) Then
                gvControlCnt -= 1
                Call ps選択(-1)
                Call Rtn再描画()
                Exit Sub
            End If
        End With

        ' In select mode the history is saved only when some selected control differs from its
        ' old_* coordinates, so a plain click adds nothing.
        For ii = 0 To 999
            If mvCurControl.IndexList(ii) = -1 Then Exit For
            With gvControl(mvCurControl.IndexList(ii))
                If .x0 <> .old_x0 Or .y0 <> .old_y0 Or .x1 <> .old_x1 Or .y1 <> .old_y1 Then henkou = True
            End With
        Next

        ' Frames are rebuilt for the whole selection before saving, so the snapshot holds current
        ' frames.
        Call SetDrugwaku()
        If gvControl(i).t = 2 Then Call Get直線長さ()
        If henkou Then
            Call SaveControlRireki()
            mv内容変更 = True
        End If

        ' 作ったら選択に戻り、作った項目を選んだままにする
        If mvType <> 0 Then Call btnSetControlClick(0)
        ' The selection is reduced to the primary item i, even after a group was dragged.
        Call ps選択(i)
        Call SetControlSettei(gvControl(i).t, i)
        Call Rtn再描画()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        ' ダブルクリックの待ち時間が過ぎた
        Timer2.Stop()
        mvClickCount = 0
    End Sub

    Private Sub dummyobject_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles dummyobject.Enter
        Call ReadData()
    End Sub

    ''' <summary>
    ''' キャンバスの (x, y) (100% の座標) に txtNyuryoku を出して文字を打たせる。idx = -1 は新しい文字。
    ''' </summary>
    Private Sub ps文字入力開始(ByVal idx As Short, ByVal x As Single, ByVal y As Single, ByVal s As String)
        Dim lZoom As Single = mvZoom(mvZoomIDX) / 100

        mv入力Idx = idx
        mvDrugX0 = x
        mvDrugY0 = y
        ' The box goes at the zoomed point minus the scroll offset, from mvPanelX0/mvPanelY0; at
        ' 200% with no scrolling, x 50 places it 100 to the right of mvPanelX0.
        txtNyuryoku.Left = mvPanelX0 + x * lZoom - HScrollBar1.Value
        txtNyuryoku.Top = mvPanelY0 + y * lZoom - VScrollBar1.Value
        txtNyuryoku.Text = s
        Call setsize_txtNyuryoku(s)
        txtNyuryoku.Visible = True
        txtNyuryoku.BringToFront()
        ' ps文字入力確定 acts only while mvNyuryokuFlag is set.
        mvNyuryokuFlag = True
        txtNyuryoku.Focus()
    End Sub

    ''' <summary>
    ''' 直接入力の文字を項目にする (空なら何もしない)。
    ''' </summary>
    Private Sub ps文字入力確定()
        Dim i As Short = mv入力Idx

        If mvNyuryokuFlag = False Then Exit Sub
        ' The flag is cleared before anything else, so a second call, such as from
        ' txtNyuryoku_Leave, returns at once.
        mvNyuryokuFlag = False
        txtNyuryoku.Visible = False
        If txtNyuryoku.Text = "" Then Exit Sub

        If i = -1 Then
            ' 作ったら (線・四角などと同じく) 選択に戻る
            Call Set文字情報(gvControlCnt, mvDrugX0, mvDrugY0, 0)
            i = mvCurControl.Index
            If mvType <> 0 Then Call btnSetControlClick(0)
        Else
            gvControl(i).Text = txtNyuryoku.Text
            ' An edit keeps the item's position and remeasures it with its stored settings (flag
            ' -1).
            Call Set文字情報(i, CInt(gvControl(i).x0), CInt(gvControl(i).y0), -1)
            Call ps選択(i)
        End If
        ' Each committed entry is one history step.
        Call SaveControlRireki()
        Call SetControlSettei(1, i)
        Call Rtn再描画()
    End Sub

    Private Sub setsize_txtNyuryoku(ByVal s As String)
        ' The extra "W" makes the box one wide character wider than the text.
        Dim sz As Size = TextRenderer.MeasureText(s & "W", txtNyuryoku.Font)

        ' 設計時の大きさより小さくはしない
        txtNyuryoku.Width = Math.Max(130, sz.Width + 10)
        txtNyuryoku.Height = Math.Max(32, sz.Height + 12)
    End Sub

    Private Sub txtNyuryoku_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtNyuryoku.Click
        Call gsSoftKey()
    End Sub

    Private Sub txtNyuryoku_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtNyuryoku.Enter
        mvCurFocus = "txtNyuryoku"
    End Sub

    Private Sub txtNyuryoku_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNyuryoku.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' 取り消し
                mvNyuryokuFlag = False
                txtNyuryoku.Visible = False
                e.Handled = True
            Case Keys.Enter
                ' Ctrl+Enter で確定 (Enter だけなら改行)
                If e.Control Then
                    Call ps文字入力確定()
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtNyuryoku_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtNyuryoku.Leave
        Call ps文字入力確定()
    End Sub

    Private Sub txtNyuryoku_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNyuryoku.TextChanged
        ' 大きさは Timer3 で一度だけ直す
        Timer3.Stop()
        Timer3.Start()
    End Sub

    Private Sub ScrollBar_Scroll(ByVal sender As Object, ByVal e As ScrollEventArgs) Handles HScrollBar1.Scroll, VScrollBar1.Scroll
        ' Direct entry is committed first, since its box was placed for the old scroll position;
        ' Value is set from NewValue so ps表示 copies the new position.
        Call ps文字入力確定()
        sender.Value = e.NewValue
        If mvCanvas IsNot Nothing Then Call ps表示()
    End Sub

    Private Sub cmbZoom_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbZoom.SelectedIndexChanged
        Dim old As Single = mvZoom(mvZoomIDX) / 100
        Dim cx As Single
        Dim cy As Single
        Dim lZoom As Single

        If cmbZoom.SelectedIndex = -1 Then Exit Sub
        ' Before the canvas exists only the index is recorded; Rtn再描画 later builds the canvas at
        ' that zoom.
        If mvCanvas Is Nothing Then
            mvZoomIDX = cmbZoom.SelectedIndex
            Exit Sub
        End If
        Call ps文字入力確定()
        ' 見えている真ん中 (100% の座標) を倍率を変えても真ん中に置く
        cx = (HScrollBar1.Value + PictureBox1.ClientSize.Width / 2) / old
        cy = (VScrollBar1.Value + PictureBox1.ClientSize.Height / 2) / old
        mvZoomIDX = cmbZoom.SelectedIndex
        lZoom = mvZoom(mvZoomIDX) / 100
        ' Rtn再描画 recentres the bars when the canvas size changes, so the values are set after it
        ' and the visible part is copied again.
        Call Rtn再描画()
        HScrollBar1.Value = Math.Max(0, Math.Min(HScrollBar1.Maximum - HScrollBar1.LargeChange + 1, CInt(cx * lZoom - PictureBox1.ClientSize.Width / 2)))
        VScrollBar1.Value = Math.Max(0, Math.Min(VScrollBar1.Maximum - VScrollBar1.LargeChange + 1, CInt(cy * lZoom - PictureBox1.ClientSize.Height / 2)))
        Call ps表示()
    End Sub
#End Region
End Class
