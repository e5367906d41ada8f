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
        ''' IndexList is Nothing until this runs. ReDim 999 gives 1000 slots, and each is set to -1,
        ''' which marks it as empty.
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

    Private Sub btnTateCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTateCenter.Click
        Dim i As Short
        Dim yMid As Integer = 0
        Dim center_count As Short = 0
        Dim y_temp As Integer = 0

        '中心位置を取得
        i = 0
        ' IndexList is read from slot 0 up to the first -1, so the selection must be packed at the
        ' front; entries after a -1 are never seen.
        Do
            Dim idx As Short = mvCurControl.IndexList(i)
            If Not (idx = -1) Then
                ' Types 1, 4, 5 and 6 take their bottom from y1 or from Kaiten. Every other type
                ' uses y1 for type 3 and y0 + h for the rest.
                If gvControl(idx).t = 1 Or gvControl(idx).t = 4 Or gvControl(idx).t = 5 Or gvControl(idx).t = 6 Then
                    If gvControl(idx).t = 6 Then
                        '直線
                        y_temp = gvControl(idx).y1
                    Else
                        '四角・楕円
                        Select Case gvControl(idx).Kaiten
                            ' Kaiten 1 and 3 measure the extent with h, and 2 and 4 with w. Type 4
                            ' scales h by 8 here, and this must stay identical in both passes or
                            ' the items will not meet.
                            Case 1
                                If gvControl(idx).t = 4 Then
                                    'QRの場合は大きさが２倍の誤差を加味する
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
                        'だ円
                        y_temp = gvControl(idx).y0 + gvControl(idx).h
                    End If
                End If
                ' The midpoint (y0 + y_temp) / 2 is a Double, and with Option Strict Off each
                ' addition rounds yMid back to an Integer, with halves going to the even number.
                ' For example, y0 = 10 and y_temp = 31 give 20.5, which adds 20 to a yMid of 0.
                yMid += (gvControl(idx).y0 + y_temp) / 2
                center_count += 1
            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i
        ' yMid becomes the average midpoint, again rounded to an Integer. For example, midpoints
        ' 20 and 41 give 30.5, which rounds to 30.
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
                        'だ円
                        y_temp = gvControl(idx).y0 + gvControl(idx).h
                    End If
                End If
                ' dh moves y0 and y1 by the same amount, so each item keeps its height and only
                ' its midpoint lands on yMid.
                Dim dh As Integer = yMid - (gvControl(idx).y0 + y_temp) / 2
                gvControl(idx).y0 += dh
                gvControl(idx).y1 += dh

                ' The old_ coordinates are set to the moved position before the history save
                ' below.
                gvControl(idx).old_y0 = gvControl(idx).y0
                gvControl(idx).old_y1 = gvControl(idx).y1

            Else
                Exit Do
            End If
            i += 1
        Loop While 999 >= i

        ' These run once, after every selected item has moved, so the whole alignment is saved as
        ' one history entry and then redrawn.
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub btnTateBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTateBottom.Click
        Dim i As Short
        ' Starting far below any expected coordinate means the first item's bottom always replaces
        ' it; a y_temp at or below -99999 would never be taken.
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
                        'だ円
                        y_temp = gvControl(idx).y0 + gvControl(idx).h
                    End If
                End If
                ' yMid keeps the largest bottom value across the selection.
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
                        'だ円
                        y_temp = gvControl(idx).y0 + gvControl(idx).h
                    End If
                End If
                ' dy is how far this item's bottom is from the lowest bottom. For example, a
                ' bottom of 80 and a target of 120 give dy = -40, so y0 and y1 each grow by 40.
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

        ' Frame, history and redraw follow the same order as in the centre alignment, after all
        ' items have moved.
        Call SetDrugwaku()
        Call SaveControlRireki()
        Call Rtn再描画()
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Stopping first means each start of the timer gives exactly one resize, using the text as
        ' it is at the moment of the tick.
        Timer3.Stop()
        Call setsize_txtNyuryoku(txtNyuryoku.Text)
    End Sub

    Private Sub chkKetakugiri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKetakugiri.CheckedChanged
        ' An Index of -1 means no current item, so the handler returns before indexing gvControl.
        If mvCurControl.Index = -1 Then Exit Sub
        If gvControl(mvCurControl.Index).t = 1 Then '固定文字
            mv内容変更 = True
            ' The item's current x0 and y0 are passed, rounded by CInt, so the text is rebuilt in
            ' place with the new digit grouping.
            Call Set文字情報(mvCurControl.Index, CInt(gvControl(mvCurControl.Index).x0), CInt(gvControl(mvCurControl.Index).y0), -1)
            ' Saving happens after Set文字情報, so the history holds the updated text.
            Call SaveControlRireki()
            Call Rtn再描画()
        End If
    End Sub

    ' ---- 未実装 (プロパティ) ----
    Private Sub optMojiT_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub optMojiB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub optMojiQ_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub chkFontStyle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub
End Class
