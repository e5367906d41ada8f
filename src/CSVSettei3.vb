' Shows the first rows and columns of the loaded CSV array gvCSVData in a grid so the user can
' pick one column, and reports the choice through shared globals. Load wires the single
' function-key button and turns on double buffering, and the grid is filled on Shown. The mvMaxX
' and mvMaxY values set while filling bound the column scan done on a cell click. A click may
' first list over-long values in that column through the CSVError dialog, then asks for
' confirmation; on OK the 1-based column goes to gvCSVDataH.retsusu(0) and gvReturnVal becomes
' "OK".
Imports System.Reflection


Public Class CSVSettei3
    ''' <summary>
    ''' Matches the numeric suffix of the button name read in FunctionKey_Click, so _FunctionKey_0
    ''' maps to this cancel case.
    ''' </summary>
    Const mc中止 As Short = 0

    Private mvChangeEvent As Boolean
    Private mvChangeEventR As Boolean                               '2016/03/15
    Private functionkey() As Button

    Private mvCurFocus As String

    Private mvCurIndex As Short

    Private mvDenpyoNo As String

    Private mvFilePath As String


    ''' <summary>
    ''' Each is one less than the matching dimension of gvCSVData; SetData sets them and
    ''' DataGridviewEx1_CellClick reuses mvMaxY to bound its scan.
    ''' </summary>
    Private mvMaxX As Integer
    Private mvMaxY As Integer

    Private Sub SetData()
        Dim WkRow As Integer, WkColumn As Integer, lWkInt As Integer
        Dim wkColor = Color.FromArgb(170, 170, 170)
        Dim wkText As String
        Dim wkTotalCol As Integer
        Dim wkTotalRow As Integer
        Dim i As Integer
        Dim stp As Stopwatch = Stopwatch.StartNew()

        ' The grid stays hidden while rows are added under the progress window and is shown again
        ' at the end.
        DataGridviewEx1.Visible = False

        gsShow状況2("表示中...")

        ' Example: an array sized (6, 11) gives mvMaxX = 5 and mvMaxY = 10, so five columns headed
        ' 1 to 5 are created below.
        mvMaxX = gvCSVData.GetLength(0) - 1 '数字 != 個数
        mvMaxY = gvCSVData.GetLength(1) - 1 '数字 != 個数

        For lWkInt = 0 To mvMaxX - 1
            Dim wkDataGridViewTextBoxColumn As New DataGridViewTextBoxColumn()
            wkDataGridViewTextBoxColumn.Name = "clm" & CStr(lWkInt)
            wkDataGridViewTextBoxColumn.HeaderText = CStr(lWkInt + 1)
            wkDataGridViewTextBoxColumn.Width = 100   '2016/01/12
            wkDataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            DataGridviewEx1.Columns.Add(wkDataGridViewTextBoxColumn)
        Next

        For WkColumn = 0 To mvMaxX - 1
            DataGridviewEx1.Columns(WkColumn).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridviewEx1.Columns(WkColumn).SortMode = DataGridViewColumnSortMode.NotSortable
            '↓2016/03/08
            DataGridviewEx1.Columns(WkColumn).HeaderCell.Style.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)
            '↑2016/03/08
            DataGridviewEx1.Columns(WkColumn).HeaderCell.Style.BackColor = wkColor
        Next
        DataGridviewEx1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)
        '↓2016/03/15
        DataGridviewEx1.RowHeadersWidth = 70
        '↑2016/03/15

        If mvMaxX - 1 > 100 Then            '2016/01/04
            wkTotalCol = 100                ''100列までしか表示しない
        Else
            wkTotalCol = mvMaxX - 1
        End If

        If mvMaxY - 1 > 30 Then
            wkTotalRow = 30                 ''30行までしか表示しない
        Else
            wkTotalRow = mvMaxY - 1
        End If

        ' Both bounds are inclusive: for mvMaxY = 10, wkTotalRow = 9 gives rows 0 to 9. A larger
        ' file stops at 31 rows (0 to 30), and cells stop at column index 100 even though all
        ' mvMaxX columns were created.
        For WkRow = 0 To wkTotalRow        '20030804
            gsUpdate状況2(wkTotalRow, WkRow)
            DataGridviewEx1.Rows.Add()
            i = DataGridviewEx1.Rows.Count - 1
            DataGridviewEx1.Rows(i).HeaderCell.Value = CStr(WkRow + 1)
            DataGridviewEx1.Rows(i).HeaderCell.Style.BackColor = wkColor

            For lWkInt = 0 To wkTotalCol
                wkText = gvCSVData(lWkInt, WkRow)
                DataGridviewEx1.Rows(i).Cells(lWkInt).Value = wkText
                gvCSVData(lWkInt, WkRow) = wkText
            Next lWkInt

            ' Stripes follow the grid row index, so even rows use gvLineColor0 and odd rows use
            ' gvLineColor1.
            If i Mod 2 = 0 Then
                DataGridviewEx1.Rows(i).DefaultCellStyle.BackColor = gvLineColor0
            Else
                DataGridviewEx1.Rows(i).DefaultCellStyle.BackColor = gvLineColor1
            End If
        Next WkRow

        ' The fill time goes only to the console.
        stp.Stop()
        Console.WriteLine(stp.Elapsed)

        gsClose状況2()
        DataGridviewEx1.Visible = True

    End Sub

    Private Sub CSVSettei3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ''フォーム位置設定
        gsFormPosition(Me, Nothing)

        ''コントロール配列設定
        ReDim functionkey(0)
        functionkey(0) = _FunctionKey_0

        Dim i As Integer
        Dim t As Type
        Dim prop As PropertyInfo

        For i = 0 To functionkey.Length - 1
            AddHandler functionkey(i).Click, AddressOf FunctionKey_Click
        Next

        ' DoubleBuffered is not public on DataGridView, so it is set through reflection to cut
        ' flicker while SetData fills the grid.
        t = GetType(DataGridView) '型を取得
        prop = t.GetProperty("DoubleBuffered", BindingFlags.NonPublic Or BindingFlags.Instance) 'プロパティ情報を取得
        prop.SetValue(DataGridviewEx1, True, Nothing) 'ダブルバッファリングを設定

        ' Cleared so that closing the form without picking a column returns no stale "OK".
        gvReturnVal = ""

    End Sub

    Private Sub FunctionKey_Click(sender As Object, e As EventArgs)

        ' Takes two characters from position 14 of the button name, the digits after
        ' "_FunctionKey_". Case 0 simulates pressing gvFuncKeyCode(11), so the button and the
        ' keyboard share one close path.
        Select Case CInt(gfStrMid(CStr(sender.name), 14, 2))

            Case mc中止
                CSVSettei3_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or Keys.None))

        End Select

    End Sub

    Private Sub CSVSettei3_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCodeConst As Short
        Dim ShiftConst As Short
        Dim wkRowCount As Integer

        KeyCodeConst = e.KeyCode
        ShiftConst = e.KeyData \ &H10000         'control, shift, alt

        Select Case KeyCodeConst
            ' This key closes the form without a choice, leaving gvReturnVal empty.
            Case gvFuncKeyCode(11)

                gvReturnVal = ""
                Me.Close()

        End Select

    End Sub

    Private Sub CSVSettei3_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Filling runs on Shown rather than Load, so the form is already on screen while the
        ' progress window runs.
        SetData()

    End Sub

    Private Sub DataGridviewEx1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridviewEx1.CellClick
        Dim wkX As Integer
        Dim wkY As Integer

        wkX = e.ColumnIndex
        wkY = DataGridviewEx1.CurrentCellAddress.Y
        ' A click on a row header gives a negative column index and is ignored.
        If wkX < 0 Then
            Exit Sub
        End If

        ' When controltype(0) is 1, rows 0 through mvMaxY - 1 of the clicked column are checked,
        ' including rows not displayed. Each value longer than mojisu(0) is recorded with its row
        ' number and length.
        If gvCSVDataH.controltype(0) = 1 Then
            Dim Y As Integer, lenX As Integer
            Dim cnt As Integer
            cnt = 0
            For Y = 0 To mvMaxY - 1
                If Y = mvMaxY - 1 Then
                    Debug.Print("")
                End If
                lenX = gfStrLen(gvCSVData(wkX, Y))
                If lenX > gvCSVDataH.mojisu(0) Then
                    gvOverData(cnt).koumoku = gvCSVData(wkX, Y)
                    gvOverData(cnt).meisaino = CShort(Y)
                    gvOverData(cnt).mojisu = CShort(lenX)
                    cnt = cnt + 1
                End If
            Next Y
            If cnt > 0 Then
                ' The "<<END>>" entry after the last hit marks where the list ends. The pick goes
                ' on only if the dialog sets gvReturnVal to "OK", which is cleared before the
                ' confirmation.
                gvOverData(cnt).koumoku = "<<END>>"
                CSVError.ShowDialog()
                CSVError.Dispose()
                If gvReturnVal = "OK" Then
                    gvReturnVal = ""
                Else
                    Exit Sub
                End If
            End If
        End If

        DataGridviewEx1.Columns(wkX).Selected = True

        Dim wkRet As Integer = gfMsgBox("この列でよろしいですか？",
                             vbOKCancel + vbQuestion + vbDefaultButton1,
                             "Label Canvas")
        If wkRet = vbOK Then
            ' The column is stored 1-based, so a click on index 0 saves 1. Cancel keeps the form
            ' open for another pick.
            gvCSVDataH.retsusu(0) = CShort(wkX + 1)         '2016/02/25
            gvReturnVal = "OK"
            Me.Close()
        End If

    End Sub

    Private Sub CSVSettei3_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave

    End Sub
End Class
