' Searches the labeldatad records by title text, an optional date and part of a management number,
' and lists them in a grid whose first row is drawn as a clickable header. Clicking that header
' row or a sort radio button sets mvNarabi (column) and mvJyunjyo (direction), then reruns
' SetData. SetData rebuilds both the grid and the parallel arrays mvDenpyoNo and mvFilePath.
' Choosing a data row, or picking an .mve file with the load button, writes the result into gv伝票
' and closes the form. Picture-box pairs act as the search, cancel and load buttons, and function
' keys reach the same btnClick dispatcher.
Imports CSJLabelLib
Imports JRO
Public Class DenpyoWindow
    ''' Ver1.6.1　タイトル検索を追加のため
    Private Sub SetMaxLength()
        txtDenpyoNo.MaxLength = 8   '管理番号
    End Sub

    ''' <summary>
    ''' Key codes come from the shared gvFuncKeyCode table: entry 9 triggers search and entry 11
    ''' cancel. The on-screen function buttons build a KeyEventArgs so they take this same path.
    ''' </summary>
    Private Sub DenpyoWindow_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ''' <summary>
        ''' フォーム用キー制御処理
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>


        Dim iKey As Short            'キーコード
        Dim iFlg As Short            'シフト,コントロール,ＡＬＴ キーの状態

        iKey = e.KeyCode
        ' Modifier flags sit in the upper word of KeyData, so integer division by &H10000 shifts
        ' them down: Shift gives 1, Control 2, Alt 4 and Shift+Control 3.
        iFlg = e.KeyData \ &H10000
        ' An unset search slot falls back to F10, so search always has a key.
        If gvFuncKeyCode(9) = 0 Then gvFuncKeyCode(9) = System.Windows.Forms.Keys.F10
        Select Case iKey
            ' This case is tested first, so a key matching entry 0 is swallowed even if a later
            ' entry holds the same code.
            Case gvFuncKeyCode(0)
                'ファンクションキーの変更に関して追加開始 0809
                Exit Sub
            Case gvFuncKeyCode(9)
                Call btnClick(0)    '検索            
            ' The number is cleared before closing, so the caller reads no selection after a
            ' cancel.
            Case gvFuncKeyCode(11)
                gv伝票.DenpyoNo = ""
                Call btnClick(1)    '中止            
        End Select
    End Sub
    ''' <summary>
    ''' These control arrays are filled in Load. Each element's index equals the digit at the end of
    ''' its control name, which the event handlers parse back out.
    ''' </summary>
    Dim rbtnarabi() As System.Windows.Forms.RadioButton
    Dim functionkey() As System.Windows.Forms.Button
    ''' <summary>
    ''' Sort column for SetData: 0 is the management number, 1 the registration date and 2 the
    ''' title.
    ''' </summary>
    Dim mvNarabi As Short
    ''' <summary>
    ''' These indexes are shared by the picture-button arrays, mvFunctionFlag and btnClick.
    ''' </summary>
    Const mc検索 As Short = 0
    Const mc中止 As Short = 1
    Const mc読込 As Short = 2

    Dim picButtonU() As PictureBox
    Dim picButtonD() As PictureBox
    Const mcMaxButtons As Short = 3
    ''' <summary>
    ''' Per-button enable flags. All start True in Load, and picButtonDown and btnClick do nothing
    ''' for a button whose flag is False.
    ''' </summary>
    Dim mvFunctionFlag(mcMaxButtons - 1) As Boolean
    ''' <summary>
    ''' Stays False until txtDenpyoNo first gets focus, so TextChanged skips the length check for
    ''' any change made before that.
    ''' </summary>
    Private mvChangeEvent As Boolean          '一定以上入力できないようにするための制御変数
    ''' <summary>
    ''' Parallel to the grid's data rows: element i belongs to grid row i+1, because grid row 0 is
    ''' the drawn header.
    ''' </summary>
    Dim mvFilePath() As String
    Dim mvDenpyoNo() As String
    ''' <summary>
    ''' Background colour of the header row that SetData draws as grid row 0.
    ''' </summary>
    Private mvHeaderColor As Color = Color.FromArgb(208, 208, 208) '0D0D0DH

    ''' <summary>
    ''' The grid's DoubleBuffered property is not public, so it is set through reflection to reduce
    ''' flicker when SetData rebuilds many rows.
    ''' </summary>
    Private Sub DenpyoWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Index As Integer
        Dim dgvt As Type = GetType(DataGridView)
        Dim pi As System.Reflection.PropertyInfo = dgvt.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        ReDim picButtonU(mcMaxButtons - 1)
        ReDim picButtonD(mcMaxButtons - 1)
        ReDim rbtnarabi(mcMaxButtons - 1)
        rbtnarabi(0) = rbtNarabi_0
        rbtnarabi(1) = rbtNarabi_1
        rbtnarabi(2) = rbtNarabi_2
        picButtonU(0) = picButtonU_0
        picButtonU(1) = picButtonU_1
        picButtonU(2) = picButtonU_2

        picButtonD(0) = picButtonD_0
        picButtonD(1) = picButtonD_1
        picButtonD(2) = picButtonD_2

        For Index = 0 To rbtnarabi.Length - 1
            AddHandler rbtnarabi(Index).CheckedChanged, AddressOf rbtNarabi_CheckedChanged
        Next
        ' Both pictures of a pair get MouseDown and MouseUp because their visibility swaps during
        ' a click. The picture that took the press receives the release, and both route to the
        ' same index.
        For Index = 0 To picButtonD.Length - 1
            AddHandler picButtonD(Index).MouseUp, AddressOf picButtonD_MouseUp
        Next

        For Index = 0 To picButtonD.Length - 1
            AddHandler picButtonD(Index).MouseDown, AddressOf picButtonD_MouseDown
        Next
        For Index = 0 To picButtonU.Length - 1
            AddHandler picButtonU(Index).MouseUp, AddressOf picButtonU_MouseUp
        Next

        For Index = 0 To picButtonU.Length - 1
            AddHandler picButtonU(Index).MouseDown, AddressOf picButtonU_MouseDown
        Next
        ''制御変数設定
        For Index = 0 To mcMaxButtons - 1
            mvFunctionFlag(Index) = True
        Next
        pi.SetValue(DataGridView1, True, Nothing)
        ' Get日付 slices this exact layout by character position, so the two must stay in step.
        Hizuke.Format = DateTimePickerFormat.Custom
        Hizuke.CustomFormat = "yyyy年MM月dd日"

        ' Resets the sort state and clears gv伝票 before the grid is built; the first search runs
        ' later, from Shown.
        Init変数内容()
        Call SetMaxLength() 'Ver1.6.1

        ' Three text columns, 160 + 180 + 680 = 1020 pixels in all, inside a 1048-pixel grid.
        With DataGridView1
            'データを挿入する前に列の内容・列数は必ずクリアする
            .Rows.Clear()
            .Columns.Clear()
            Dim cln1 As New DataGridViewTextBoxColumn()
            cln1.Name = "clmdn"
            cln1.HeaderText = "管理番号"
            cln1.Width = 160
            .Columns.Add(cln1)

            Dim cln2 As New DataGridViewTextBoxColumn()
            cln2.Name = "clmdt"
            cln2.HeaderText = "登録日付"
            cln2.Width = 180
            .Columns.Add(cln2)

            Dim cln3 As New DataGridViewTextBoxColumn()
            cln3.Name = "clmtm"
            cln3.HeaderText = "タイトル"
            cln3.Width = 680
            .Columns.Add(cln3)

            .Width = 1048
        End With
        For i As Integer = 0 To 2
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridView1.Columns(i).HeaderCell.Style.Font = New Drawing.Font("ＭＳ ゴシック", 14, FontStyle.Regular)    '列ヘッダーフォントの指定
            DataGridView1.Columns(i).DefaultCellStyle.Font = New Drawing.Font("ＭＳ ゴシック", 18, FontStyle.Regular)    'その他データの設定
        Next
        For i As Integer = 0 To 2
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub
    ''' <summary>
    ''' mvJyunjyo 0 means ascending. gv伝票 is cleared so that closing without a choice returns empty
    ''' fields.
    ''' </summary>
    Private Sub Init変数内容()
        mvNarabi = 0
        mvChangeEvent = False
        gv伝票.DenpyoNo = ""
        gv伝票.FileName = ""
        mvJyunjyo = 0
    End Sub

    ''' <summary>
    ''' In yyyy年MM月dd日, 年 sits at index 4 and 月 at index 7, so substrings (0,4), (5,2) and (8,2)
    ''' give yyyyMMdd, the form compared against the hizuke column.
    ''' </summary>
    Function Get日付() As String
        Dim vDate As String

        vDate = Hizuke.Text
        Get日付 = vDate.Substring(0, 4) & vDate.Substring(5, 2) & vDate.Substring(8, 2)

    End Function

    ''' <summary>
    ''' Sort direction: 0 is ascending with ▲ in the header row, 1 is descending with ▼. CellClick
    ''' flips it.
    ''' </summary>
    Dim mvJyunjyo As Short
    ''' <summary>
    ''' Each call rebuilds everything: header row, query, grid rows and the number and path arrays,
    ''' so the arrays match the rows on screen.
    ''' </summary>
    Private Sub SetData()
        ''' <summary>
        ''' テーブルセットデータの表示（TUZUKIデータ）（ADO対応）
        ''' </summary>
        ''' <remarks></remarks>
        Dim rs As ADODB.Recordset                 'ﾚｺｰﾄﾞｾｯﾄ定義
        Dim strSQL As String                      'SQLステートメント
        Dim vTitle As String                      'タイトル
        Dim vDate As String                       '日付
        Dim vId As String                         'ID
        Dim rec As Integer = Nothing
        Dim vHead(2) As String                   'ヘッダー
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        vHead(0) = "管理番号"
        vHead(1) = "登録日付"
        vHead(2) = "タイトル"
        Dim str矢印 As String
        If mvJyunjyo = 0 Then
            str矢印 = "▲"
        Else
            str矢印 = "▼"
        End If
        ' Only the sorted column gets the arrow; for example, mvNarabi 1 with mvJyunjyo 1 shows
        ' 登録日付▼.
        Select Case mvNarabi
            Case 0
                vHead(0) = vHead(0) & str矢印
            Case 1
                vHead(1) = vHead(1) & str矢印
            Case 2
                vHead(2) = vHead(2) & str矢印
        End Select
        ' Runs before every search and recreates the W_検索 work table.
        W_検索_MakeTable()
        If Trim(txtDenpyoNo.Text) <> "" Then
            ' The typed number is reformatted by gfCommaEdit before it becomes the LIKE pattern
            ' below.
            txtDenpyoNo.Text = gfCommaEdit(Trim(txtDenpyoNo.Text), 8, 0, 2, 0)
        End If

        DataGridView1.Rows.Clear()
        'ヘッダー追加
        DataGridView1.Rows.Add(vHead(0), vHead(1), vHead(2))
        DataGridView1.Rows(0).Height = 40
        DataGridView1.Rows(0).DefaultCellStyle.BackColor = mvHeaderColor

        vDate = Get日付()
        strSQL = "      SELECT * FROM labeldatad"
        ' This base condition keeps only non-blank numbers, so each optional filter can simply be
        ' appended with AND.
        strSQL = strSQL & " WHERE denpyono <> ''"
        If Trim(txtTitle.Text) <> "" Then
            ' Substring match on the title; single quotes are doubled so they stay inside the SQL
            ' literal.
            strSQL = strSQL & "  AND title LIKE '%" & Replace(Trim(txtTitle.Text), "'", "''") & "%'"
        End If
        ' The date filter applies only while the picker's check box is ticked; unticked, every
        ' date matches.
        If Hizuke.Checked = True Then
            If vDate <> "" Then
                strSQL = strSQL & " AND hizuke = '" & vDate & "'"
            End If
        End If
        If txtDenpyoNo.Text <> "" Then
            strSQL = strSQL & " AND denpyono LIKE '%" & Replace(txtDenpyoNo.Text, "'", "''") & "%'"
        End If

        ' Later keys break ties; for example, mvNarabi 2 descending yields ORDER BY title DESC,
        ' hizuke DESC, denpyono DESC.
        Select Case mvNarabi
            Case 0
                If mvJyunjyo = 0 Then
                    strSQL = strSQL & " ORDER BY denpyono"
                Else
                    strSQL = strSQL & " ORDER BY denpyono DESC"
                End If
            Case 1
                If mvJyunjyo = 0 Then
                    strSQL = strSQL & " ORDER BY hizuke, denpyono"
                Else
                    strSQL = strSQL & " ORDER BY hizuke DESC, denpyono DESC"
                End If
            Case 2
                If mvJyunjyo = 0 Then
                    strSQL = strSQL & " ORDER BY title, hizuke, denpyono"
                Else
                    strSQL = strSQL & " ORDER BY title DESC, hizuke DESC, denpyono DESC"
                End If
        End Select

        rs = New ADODB.Recordset

        rs.Open(strSQL, gvConnectD, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)

        With rs
            If Not .EOF Then
                ' Moving to the end first lets RecordCount give the total, so both arrays are
                ' sized once before the rows are read from the start.
                .MoveLast()
                ReDim mvFilePath(.RecordCount - 1)
                ReDim mvDenpyoNo(.RecordCount - 1)
                .MoveFirst()
                Do While Not .EOF
                    vId = .Fields("denpyono").Value               'ID
                    vDate = gfSlashEdit(.Fields("hizuke").Value, 1, Nothing)   '登録日付
                    vTitle = .Fields("title").Value               'タイトル
                    DataGridView1.Rows.Add(vId, vDate, vTitle)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Height = 40
                    ' rec starts at 0 and advances with each added row, keeping array element rec
                    ' aligned with grid row rec+1.
                    mvFilePath(rec) = .Fields("datafilepath").Value
                    mvDenpyoNo(rec) = vId
                    rec = rec + 1
                    .MoveNext()
                Loop
            Else
                ' With no matches, the arrays still hold one empty element and only the header row
                ' stays in the grid.
                ReDim mvFilePath(0)
                ReDim mvDenpyoNo(0)
                mvFilePath(0) = ""
                mvDenpyoNo(0) = ""
                Call gfMsgBox("表示する件数がありません。", MsgBoxStyle.Critical, "Label Canvas")
            End If
            .Close()                                   'クローズ
        End With
        ' Clearing the current cell keeps any row from looking selected until the user clicks.
        DataGridView1.CurrentCell = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        rs = Nothing
    End Sub
    Private Sub rbtNarabi_CheckedChanged(sender As Object, e As EventArgs)
        ' 並べ替えラジオボタン制御 
        Dim vNum As Integer
        ' In names like rbtNarabi_2, the digit after the underscore is at position 11 and gives
        ' the sort column. The current direction is kept.
        vNum = CInt(gfStrMid(sender.name, 11, 2))
        mvNarabi = vNum

        Call SetData()
    End Sub

    Private Sub SelectUser()
        ' 選択データの印刷 
        Dim R As Short

        ' Row 0 is the header and -1 means no current cell, so both return without a choice. Row R
        ' maps to array element R-1; for example, row 3 reads element 2.
        R = DataGridView1.CurrentCellAddress.Y
        If R < 1 Then Exit Sub
        gv伝票.DenpyoNo = mvDenpyoNo(R - 1)
        gv伝票.FileName = mvFilePath(R - 1)
        Me.Close()

    End Sub
    Private Sub _FunctionKey_Click(sender As Object, e As EventArgs)
        ' ファンクションキータッチ時の動作 
        Dim vNum As Int32
        ' The button number is read from position 14 of the name. Search and cancel are replayed
        ' as their configured function keys, so they share DenpyoWindow_KeyDown.
        vNum = CInt(gfStrMid(sender.name, 14, 2))
        Select Case vNum
            Case mc検索      '検索
                Call DenpyoWindow_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(9)))
            Case mc中止
                Call DenpyoWindow_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11)))
        End Select

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub txtDenpyoNo_MouseClick(sender As Object, e As MouseEventArgs)
        ' txtDenpyonoのマウスクリックイベント設定
        '全選択
        txtDenpyoNo.SelectAll()
    End Sub

    Private Sub Hizuke_Enter(sender As Object, e As EventArgs)
        ' 日付設定 
        If Hizuke.Checked = True Then
            btnCalendar.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Shows the pressed image in place of the raised one. A disabled button stays raised, but its
    ''' release still reaches picButtonUp, where btnClick repeats the flag check.
    ''' </summary>
    Private Sub picButtonDown(ByVal Index As Integer)
        ' ボタン押された時の動作 
        ' シングルクリック時のみ通す 
        If (mvFunctionFlag(Index) = False) Then Exit Sub
        picButtonD(Index).Visible = True
        picButtonU(Index).Visible = False
    End Sub
    ''' <summary>
    ''' The action fires on release, after the raised image is restored.
    ''' </summary>
    Private Sub picButtonUp(ByVal Index As Integer)
        '  ボタン放された時の動作 
        picButtonU(Index).Visible = True
        picButtonD(Index).Visible = False
        btnClick(Index)
    End Sub
    Private Sub picButtonD_MouseUp(sender As Object, e As MouseEventArgs)
        Dim vNum As Int32
        ' Names such as picButtonD_1 carry the button index at position 12, the same for both
        ' picture sets.
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call picButtonUp(vNum)
    End Sub

    Private Sub picButtonD_MouseDown(sender As Object, e As MouseEventArgs)
        Dim vNum As Int32
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call picButtonDown(vNum)

    End Sub
    Private Sub picButtonU_MouseUp(sender As Object, e As MouseEventArgs)
        Dim vNum As Int32
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call picButtonUp(vNum)
    End Sub

    Private Sub picButtonU_MouseDown(sender As Object, e As MouseEventArgs)
        Dim vNum As Int32
        vNum = CInt(gfStrMid(sender.name, 12, 2))
        Call picButtonDown(vNum)
    End Sub
    ''' <summary>
    ''' Each action rechecks its flag, so the keyboard and mouse paths honour the same enable state.
    ''' </summary>
    Private Sub btnClick(ByVal Index As Integer)
        Select Case Index
            Case mc検索
                If mvFunctionFlag(mc検索) = False Then Exit Sub
                Call SetData()
            Case mc中止
                If mvFunctionFlag(mc中止) = False Then Exit Sub
                Me.Close()
            Case mc読込
                If mvFunctionFlag(mc読込) = False Then Exit Sub
                Call btnMVESelect()
        End Select
    End Sub

    ''' <summary>
    ''' Loading on Shown rather than Load lets the wait cursor and any no-results message appear
    ''' over the visible form.
    ''' </summary>
    Private Sub DenpyoWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call SetData()
    End Sub

    Private Sub btnCalendar_Click(sender As Object, e As EventArgs) Handles btnCalendar.Click
        Dim vConvDate As String
        Dim vSetDATE As String
        Dim vTime As DateTime
        Dim vyear As String
        Dim vmonth As String
        Dim vday As String

        ' The calendar returns its choice through gvReturnVal, read here as yyyyMMdd text. It is
        ' cleared after reading so an old value is not reused.
        wndCalendar.ShowDialog()
        wndCalendar.Dispose()

        vSetDATE = CStr(gvReturnVal)
        gvReturnVal = ""

        vyear = vSetDATE.Substring(0, 4)           '年を切り出す。
        vmonth = vSetDATE.Substring(4, 2)          '月を切り出す
        vday = vSetDATE.Substring(6, 2)            '日を切り出す
        ' The text is rebuilt as yyyy/MM/dd 00:00:00, so DateTime.Parse gives midnight of that day
        ' for the picker.
        vConvDate = vyear & "/" & vmonth & "/" & vday & " " & "00:00:00"

        vTime = DateTime.Parse(vConvDate)
        Hizuke.Value = vTime
    End Sub


    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim C As Integer
        Dim R As Integer

        C = DataGridView1.CurrentCellAddress.X
        R = DataGridView1.CurrentCellAddress.Y

        ' Grid row 0 acts as the header. Clicking the column already sorted flips the direction (1
        ' - 0 = 1, 1 - 1 = 0); clicking another column sorts it ascending.
        If R = 0 Then
            Select Case C
                Case 0
                    If mvNarabi = 0 Then
                        mvJyunjyo = 1 - mvJyunjyo
                    Else
                        mvJyunjyo = 0
                    End If
                    mvNarabi = 0
                    Call SetData()

                Case 1
                    If mvNarabi = 1 Then
                        mvJyunjyo = 1 - mvJyunjyo
                    Else
                        mvJyunjyo = 0
                    End If
                    mvNarabi = 1
                    Call SetData()

                Case 2
                    If mvNarabi = 2 Then
                        mvJyunjyo = 1 - mvJyunjyo
                    Else
                        mvJyunjyo = 0
                    End If
                    mvNarabi = 2
                    Call SetData()
            End Select
        Else
            ' Any other row returns that row's record and closes the form.
            SelectUser()
        End If
        DataGridView1.CurrentCell = Nothing
    End Sub

    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Dim R As Integer
        R = DataGridView1.CurrentCellAddress.Y
        ' Highlights the whole row of the current cell rather than a single cell.
        DataGridView1.Rows(R).Selected = True
    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        ' Enter opens the current row just as a click does.
        If e.KeyCode = Keys.Enter Then
            SelectUser()
        End If
    End Sub

    Private Sub txtDenpyoNo_TextChanged(sender As Object, e As EventArgs) Handles txtDenpyoNo.TextChanged
        ' txtDenpyoNo文字数制限イベント設定
        Dim NumText As Decimal = 99999999   '最大入力桁数の設定
        Dim OnFU As Short                     'OnFURIKETUの判断 0:ため 1:余
        If mvChangeEvent = True Then
            Call gsCheckLength(NumText, OnFU, Nothing)   '桁数チェック確認    
        End If

    End Sub

    Private Sub txtTitle_Enter(sender As Object, e As EventArgs) Handles txtTitle.Enter
        '入力欄背景色変更イベント設定
        With txtTitle
            ' Selecting the whole title lets typing replace it, and the IME switches to hiragana
            ' input.
            .BackColor = ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(txtTitle.Text)
            .ImeMode = ImeMode.Hiragana
        End With
    End Sub
    Private Sub txtTitle_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTitle.KeyPress
        Dim str As Int32
        Dim Add As Int32
        'パラメータstrは現在のキー入力
        'Addは ,半角カナまたは'「 .. 」の一文字の計算を行うための変数
        '半角が使用されている場合次が、半角だと判断しなおかつ半角カナの場合には値が「-1」になるので
        '-1の場合は１にかえている
        Add = 0
        str = Asc(e.KeyChar)
        ' Backspace bypasses the length limit, so the text can always be shortened.
        If str = 8 Then GoTo B

        ' This one negative code is passed on as 32.
        If str = -32448 Then str = 32

        ' A negative code counts one extra byte, the second byte of a double-byte character.
        If str < 0 Then
            Add = 1
        End If
        '今OKのチェックをしているが、余の場合桁数があわない．
        If System.Text.Encoding.GetEncoding(932).GetByteCount(txtTitle.Text) - txtTitle.SelectionLength + Add >= 255 Then
            str = 0
        End If

B:
        ' A code of 0 marks the key as rejected, and Handled stops it from reaching the box.
        e.KeyChar = Chr(str)
        If str = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTitle_Leave(sender As Object, e As EventArgs) Handles txtTitle.Leave
        ' txtTitleのフォーカスアウトイベント設定
        txtTitle.BackColor = ColorTranslator.FromOle(&HFFFFFF)
    End Sub

    Private Sub txtDenpyoNo_Enter(sender As Object, e As EventArgs) Handles txtDenpyoNo.Enter
        ' txtDenpyoNoのフォーカスインイベント設定 
        '全選択

        Call gsSelectCondition(Me, Nothing)

        '一定以上入力できないようにするための制御変数
        mvChangeEvent = True
    End Sub
    Private Sub txtDenpyoNo_Leave(sender As Object, e As EventArgs) Handles txtDenpyoNo.Leave
        ' txtDenpyoNoのフォーカスアウトイベント設定 

        '入力欄背景色戻し
        txtDenpyoNo.BackColor = ColorTranslator.FromOle(&HFFFFFF)
    End Sub

    ''' <summary>
    ''' Builds the W_検索 work table through an ADOX catalog on the connection chosen by
    ''' gcDatabaseType. The table has a 6-character text key 顧CD, two integer columns and a primary
    ''' key on 顧CD.
    ''' </summary>
    Private Sub W_検索_MakeTable()
        On Error GoTo ErrorHandler

        Dim cat As New ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim col As ADOX.Columns

        Dim Index As Int16
        Dim pdx As Int16

        Dim idx As ADOX.Key
        If gcDatabaseType = 0 Then
            cat.let_ActiveConnection(gvConnectW)
        Else
            cat.let_ActiveConnection(gvConnectWC)

        End If
        tbl = New ADOX.Table()          'テーブルを作成する
        tbl.Name = "W_検索"
        cat.Tables.Append(tbl)

        col = cat.Tables("W_検索").Columns


        col.Append("顧CD", ADOX.DataTypeEnum.adVarWChar, 6)
        ' pdx keeps the count after the text column. The first loop therefore lets only the text
        ' column hold empty strings, and the second gives only the integer columns a default of 0.
        pdx = col.Count
        For Index = 0 To pdx - 1
            cat.Tables("W_検索").Columns(Index).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next Index

        col.Append("PointR", ADOX.DataTypeEnum.adInteger)
        col.Append("PointK", ADOX.DataTypeEnum.adInteger)

        For Index = pdx To col.Count - 1
            cat.Tables("W_検索").Columns(Index).Properties("Default").Value = 0
        Next Index

        col = Nothing
        idx = New ADOX.Key()
        idx.Name = "W_検索MainKey"
        idx.Type = ADOX.KeyTypeEnum.adKeyPrimary
        idx.RelatedTable = "W_検索"
        idx.Columns.Append("顧CD")
        cat.Tables("W_検索").Keys.Append(idx, ADOX.KeyTypeEnum.adKeyPrimary, System.Reflection.Missing.Value)

        ' For database type 1, the new table is also passed to gsConvertDB on gvConnectW.
        If gcDatabaseType = 1 Then
            Call gsConvertDB(gvConnectW, "W_検索")
        End If
        Exit Sub
ErrorHandler:
        ' On this error number the table is deleted and Resume reruns the failing statement, so
        ' W_検索 is rebuilt from scratch.
        If Err.Number = &H80040E3F Then
            Call cat.Tables.Delete("W_検索")
            Resume
        End If
        ' Any other error shows its text and number, then End stops the whole application.
        MsgBox("W_検索：" & ErrorToString(Err.Number) & "(" & Err.Number & ")", MsgBoxStyle.OkOnly)
        End
    End Sub

    ''' <summary>
    ''' Lets the user pick a label file instead of a grid row. The dialog opens in gvMVEDirPath,
    ''' filters to .mve by default and accepts only an existing file.
    ''' </summary>
    Private Sub btnMVESelect()
        '見出し読込み
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        Dim vGoalID As String
        Dim rs As New ADODB.Recordset
        Dim vHeadCnt As Int32          '見出し数

        Dim strFlie As String
        Dim pathstart As String     'フォルダを自動的に設定する
        Dim Path As String

        Dim strSQL As String

        'フォルダを選択するダイアログを表示する
        strSQL = "SELECT * FROM システム"

        rs.Open(strSQL, gvConnectY, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)

        With rs
            If Not .EOF Then
                pathstart = .Fields("csvdir").Value
            End If
        End With
        rs.Close()
        rs = Nothing

        ofd.FileName = ""
        ofd.InitialDirectory = gvMVEDirPath
        ofd.Filter = "ラベルデータファイル(*.mve)|*.mve|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "開くファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True

        If ofd.ShowDialog() = DialogResult.OK Then
            Console.WriteLine(ofd.FileName)
            strFlie = ofd.FileName
            ofd = Nothing
            ' A chosen file returns an empty number with the file path, which is how this result
            ' differs from a grid selection. Cancelling the dialog leaves the form open.
            gv伝票.DenpyoNo = ""
            gv伝票.FileName = strFlie
            Me.Close()
        End If
    End Sub

End Class
