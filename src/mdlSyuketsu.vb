' Builds per-customer attendance work rows for a date range. Each date from dt(0) to dt(1) is
' tagged with a weekday number from 1 (Monday) to 7 (Sunday), and the classes held on any of those
' weekdays are gathered. Each customer in the code range cd(0) to cd(1) then gets one row for
' every date that falls on a weekday of a class they belong to. gf出席者抽出Init must run first with
' the same wk, because gf出席者抽出 only empties the date, weekday and attendee tables, while it
' rebuilds the class table itself. The wk flag switches every work table, view and scratch table
' name to a parallel set ending in DMA.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module mdlSyuketsu
    ''' <summary>
    ''' Creates the date, weekday and attendee work tables for the name set chosen by wk; each
    ''' MakeTable call drops an existing table only through its error handler.
    ''' </summary>
    Public Sub gf出席者抽出Init(ByRef wk As Short)
        Call W_日付LIST_MakeTable(wk)
        Call W_曜日LIST_MakeTable(wk)
        Call W_出席者リスト_MakeTable(wk)
    End Sub

    ''' <summary>
    ''' cd(0) and cd(1) are inclusive text bounds on customer Code, and dt(0) and dt(1) are
    ''' inclusive start and end dates; an empty dt(0) leaves the date table empty, so no attendee
    ''' rows are produced.
    ''' </summary>
    Public Sub gf出席者抽出(ByRef cd() As String, ByRef dt() As String, ByRef wk As Short)
        Dim r As New ADODB.Recordset
        Dim r1 As New ADODB.Recordset
        Dim SQLSTR As String
        Dim w_date As String
        Dim w_youbi As Short
        Dim w_i As Short
        Dim ss As Single
        Dim wtn_date As String
        Dim wtn_youbi As String
        Dim wtn_syuketsu As String
        Dim wtn_class As String
        Dim vw_class_youbi As String
        Dim vw_class_kaiku As String
        Dim vw_kokyaku As String
        Dim vw_kokyaku2 As String
        Dim WORKTBL As String
        ss = VB.Timer()
        'Wkテーブル名定義
        If wk = 0 Then
            wtn_date = "W_日付LIST"
            wtn_youbi = "W_曜日LIST"
            wtn_syuketsu = "W_出席者リスト"
            vw_class_youbi = "V_曜日"
            wtn_class = "W_クラス"
            vw_class_kaiku = "V_会ク"
            vw_kokyaku = "V_顧客"
            vw_kokyaku2 = "V_顧客2"
            WORKTBL = "WORKTBL"
        Else
            wtn_date = "W_日付LISTDMA"
            wtn_youbi = "W_曜日LISTDMA"
            wtn_syuketsu = "W_出席者リストDMA"
            vw_class_youbi = "V_曜日DMA"
            wtn_class = "W_クラスDMA"
            vw_class_kaiku = "V_会クDMA"
            vw_kokyaku = "V_顧客DMA"
            vw_kokyaku2 = "V_顧客2DMA"
            WORKTBL = "WORKTBLDMA"
        End If

        ' The class table is rebuilt on every call instead of being emptied by DELETE like the
        ' three tables below.
        Call W_クラス_MakeTable(wk)

        SQLSTR = "DELETE FROM " & wtn_date
        gvConnectW.Execute(SQLSTR)
        SQLSTR = "DELETE FROM " & wtn_youbi
        gvConnectW.Execute(SQLSTR)
        SQLSTR = "DELETE FROM " & wtn_syuketsu
        gvConnectW.Execute(SQLSTR)

        '日付リストワーク作成
        r.CursorType = CursorTypeEnum.adOpenKeyset
        ' A keyset cursor with optimistic locking lets the AddNew and Update calls below write
        ' rows directly into the date table.
        r.LockType = LockTypeEnum.adLockOptimistic
        r.Open(wtn_date, gvConnectW)

        With r
            w_date = dt(0)
            Do
                If w_date = "" Then Exit Do
                ' Format "w" numbers Sunday 1 through Saturday 7, so subtracting 1 makes Monday 1;
                ' Sunday becomes 0 and is remapped to 7, while Saturday gives 7 - 1 = 6.
                w_youbi = VB6.Format(gfSlashEdit(w_date, 1, Nothing), "w") - 1
                If w_youbi = 0 Then w_youbi = 7
                .AddNew()
                .Fields("日付").Value = w_date
                .Fields("Youbi").Value = w_youbi
                .Update()
                ' The end date is included, and the loop stops once the date text reaches or
                ' passes dt(1). dt(1) should be in the same text form that gfDateAdd returns.
                If w_date >= dt(1) Then Exit Do
                w_date = gfDateAdd("d", 1, w_date)
            Loop
            .Close()
        End With

        'クラス曜日ビュー作成
        SQLSTR = "SELECT Youbi FROM " & wtn_date & " GROUP BY Youbi"
        ' The view holds each distinct weekday number present in the range; a range of three days
        ' yields three rows, and a range of eight or more days yields all seven.
        Call gsCreateView(vw_class_youbi, SQLSTR)

        SQLSTR = "SELECT * FROM " & vw_class_youbi
        r.Open(SQLSTR, gvConnectW)

        'クラス曜日ごとのクラスを出力
        With r
            ' A class flagged for two weekdays in the range is inserted once per weekday, and the
            ' class table has no key to stop this, so the same class can appear more than once
            ' downstream.
            Do Until .EOF
                SQLSTR = "  INSERT INTO " & wtn_class
                SQLSTR = SQLSTR & " SELECT Code"
                SQLSTR = SQLSTR & "   ,   Youbi1"
                SQLSTR = SQLSTR & "   ,   Youbi2"
                SQLSTR = SQLSTR & "   ,   Youbi3"
                SQLSTR = SQLSTR & "   ,   Youbi4"
                SQLSTR = SQLSTR & "   ,   Youbi5"
                SQLSTR = SQLSTR & "   ,   Youbi6"
                SQLSTR = SQLSTR & "   ,   Youbi7"
                SQLSTR = SQLSTR & "   FROM L_クラス"
                SQLSTR = SQLSTR & "  WHERE Youbi" & .Fields("Youbi").Value & " = 1"
                gvConnectW.Execute(SQLSTR)
                .MoveNext()
            Loop
            .Close()
        End With

        '会員ワーク作成
        SQLSTR = "SELECT * FROM " & wtn_class & " INNER JOIN L_会ク"
        SQLSTR = SQLSTR & "     ON  " & wtn_class & ".Code = L_会ク.クCD"
        Call gsCreateView(vw_class_kaiku, SQLSTR)

        '顧客ビュー作成
        SQLSTR = "      SELECT * FROM L_顧客"
        ' Single quotes are doubled so the bounds stay inside their SQL string literals, and
        ' BETWEEN compares Code as text with both ends included.
        SQLSTR = SQLSTR & " WHERE Code BETWEEN '" & Replace(cd(0), "'", "''") & "' AND '" & Replace(cd(1), "'", "''") & "'"
        ' Customers whose Kubun is 2 are left out of every later step.
        SQLSTR = SQLSTR & "   AND NOT Kubun = " & 2
        Call gsCreateView(vw_kokyaku, SQLSTR)

        '顧客クラスビュー作成
        SQLSTR = "      SELECT " & vw_kokyaku & ".Code AS Code"
        SQLSTR = SQLSTR & "   ,   Youbi1"
        SQLSTR = SQLSTR & "   ,   Youbi2"
        SQLSTR = SQLSTR & "   ,   Youbi3"
        SQLSTR = SQLSTR & "   ,   Youbi4"
        SQLSTR = SQLSTR & "   ,   Youbi5"
        SQLSTR = SQLSTR & "   ,   Youbi6"
        SQLSTR = SQLSTR & "   ,   Youbi7"
        SQLSTR = SQLSTR & "  FROM " & vw_kokyaku & " INNER JOIN " & vw_class_kaiku
        ' Each customer row is repeated once for each class row it links to through L_会ク, carrying
        ' that class's seven weekday flags.
        SQLSTR = SQLSTR & "                 ON " & vw_kokyaku & ".Code = " & vw_class_kaiku & ".顧CD"
        Call gsCreateView(vw_kokyaku2, SQLSTR)

        ' On pass w_i = 3, every customer-class row with Youbi3 = 1 is paired with every date
        ' whose Youbi is 3, so a customer with one Wednesday class gets one row per Wednesday in
        ' the range.
        For w_i = 1 To 7
            SQLSTR = " INSERT INTO " & wtn_syuketsu & " SELECT "
            SQLSTR = SQLSTR & "       Code"
            SQLSTR = SQLSTR & "   ,   日付          AS Hizuke"
            SQLSTR = SQLSTR & "   ,   " & w_i & "     AS Youbi"
            SQLSTR = SQLSTR & "   ,   0             AS CheckD"
            SQLSTR = SQLSTR & "  FROM " & vw_kokyaku2 & " ," & wtn_date
            SQLSTR = SQLSTR & " WHERE " & vw_kokyaku2 & ".Youbi" & w_i & " = 1"
            SQLSTR = SQLSTR & "   AND " & wtn_date & ".Youbi       =  " & w_i
            gvConnectW.Execute(SQLSTR)
        Next
        ' Duplicate class rows or two classes on the same weekday give repeated Code, date and
        ' weekday rows; GROUP BY collapses them, and SELECT INTO creates the scratch table to hold
        ' the result.
        SQLSTR = "SELECT Code, Hizuke, Youbi, 0 AS CheckD INTO " & WORKTBL
        SQLSTR = SQLSTR & " FROM " & wtn_syuketsu
        SQLSTR = SQLSTR & " GROUP BY Code, Hizuke, Youbi"
        gvConnectW.Execute(SQLSTR)
        SQLSTR = "DELETE FROM " & wtn_syuketsu
        gvConnectW.Execute(SQLSTR)

        ' The attendee table keeps its ADOX schema and defaults, and it receives back only the
        ' distinct rows.
        SQLSTR = "INSERT INTO " & wtn_syuketsu & " SELECT * FROM " & WORKTBL
        gvConnectW.Execute(SQLSTR)

        ' Dropping the scratch table lets the next call's SELECT INTO create it again.
        SQLSTR = "DROP TABLE " & WORKTBL
        gvConnectW.Execute(SQLSTR)
        r = Nothing
        r1 = Nothing
        ' Prints the elapsed run time in seconds, using the Timer value taken at the start.
        Debug.Print(VB.Timer() - ss)
    End Sub

    ''' <summary>
    ''' The date list is keyed on 日付 alone, which holds because the fill loop adds one day at each
    ''' step and never writes the same date twice.
    ''' </summary>
    Private Sub W_日付LIST_MakeTable(ByRef wk As Short)
        Dim cnt As Short
        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim col As ADOX.Columns
        Dim wtn As String
        Dim keyc As Short

        On Error GoTo ERR_PROC

        If wk = 0 Then
            wtn = "W_日付LIST"
        Else
            wtn = "W_日付LISTDMA"
        End If

        cat = New ADOX.Catalog

        ' The catalog uses gvConnectW for database type 0 and gvConnectWC otherwise, but type 1
        ' then runs gsConvertDB on gvConnectW.
        If gcDatabaseType = 0 Then
            cat.let_ActiveConnection(gvConnectW)
        Else
            cat.let_ActiveConnection(gvConnectWC)
        End If
        tbl = New ADOX.Table
        tbl.Name = wtn
        cat.Tables.Append(tbl)

        col = cat.Tables(wtn).Columns
        col.Append("日付", ADOX.DataTypeEnum.adVarWChar, 8)
        ' keyc counts only the text columns appended so far, so the first loop marks just those as
        ' allowing empty strings, and the second loop gives a default of 0 only to the integer
        ' columns appended after them.
        keyc = col.Count()
        For cnt = 0 To keyc - 1
            cat.Tables(wtn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next cnt
        col.Append("Youbi", ADOX.DataTypeEnum.adInteger)
        For cnt = keyc To col.Count() - 1
            cat.Tables(wtn).Columns(cnt).Properties("Default").Value = 0
        Next

        col = Nothing

        Dim key As ADOX.Key = New ADOX.Key()

        key.Name = wtn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = wtn

        key.Columns.Append("日付")

        ' Keys.Append receives the key object, so the primary key is created under the name set
        ' just above.
        cat.Tables(wtn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)
        If gcDatabaseType = 1 Then
            Call gsConvertDB(gvConnectW, wtn)
        End If
        Exit Sub
ERR_PROC:
        ' On this one error number the table of that name is deleted, and Resume reruns the
        ' failing statement, so a failed Append retries against an empty slot; any other error
        ' shows the table name and error, then End stops the program.
        If Err.Number = -2147217857 Then
            cat.Tables.Delete(wtn)
            Resume
        Else
            MsgBox(wtn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If

    End Sub
    ''' <summary>
    ''' The weekday list is keyed on the pair Code and Youbi, so the same code can appear once for
    ''' each weekday.
    ''' </summary>
    Private Sub W_曜日LIST_MakeTable(ByRef wk As Short)
        Dim cnt As Short
        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim col As ADOX.Columns
        Dim wtn As String
        Dim keyc As Short

        On Error GoTo ERR_PROC

        If wk = 0 Then
            wtn = "W_曜日LIST"
        Else
            wtn = "W_曜日LISTDMA"
        End If

        cat = New ADOX.Catalog

        If gcDatabaseType = 0 Then
            cat.let_ActiveConnection(gvConnectW)
        Else
            cat.let_ActiveConnection(gvConnectWC)
        End If
        tbl = New ADOX.Table
        tbl.Name = wtn
        cat.Tables.Append(tbl)

        col = cat.Tables(wtn).Columns
        col.Append("Code", ADOX.DataTypeEnum.adVarWChar, 6)
        keyc = col.Count()
        For cnt = 0 To keyc - 1
            cat.Tables(wtn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next cnt
        col.Append("Youbi", ADOX.DataTypeEnum.adInteger)
        For cnt = keyc To col.Count() - 1
            cat.Tables(wtn).Columns(cnt).Properties("Default").Value = 0
        Next

        col = Nothing

        Dim key As ADOX.Key = New ADOX.Key()

        key.Name = wtn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = wtn

        key.Columns.Append("Code")
        key.Columns.Append("Youbi")

        cat.Tables(wtn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)
        If gcDatabaseType = 1 Then
            Call gsConvertDB(gvConnectW, wtn)
        End If
        Exit Sub
ERR_PROC:
        If Err.Number = -2147217857 Then
            cat.Tables.Delete(wtn)
            Resume
        Else
            MsgBox(wtn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If

    End Sub

    ''' <summary>
    ''' The attendee table has no key, because the weekday passes in gf出席者抽出 can insert duplicates
    ''' before they are grouped away.
    ''' </summary>
    Private Sub W_出席者リスト_MakeTable(ByRef wk As Short)
        Dim cnt As Short
        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim col As ADOX.Columns
        Dim wtn As String
        Dim keyc As Short

        On Error GoTo ERR_PROC

        If wk = 0 Then
            wtn = "W_出席者リスト"
        Else
            wtn = "W_出席者リストDMA"
        End If

        cat = New ADOX.Catalog

        If gcDatabaseType = 0 Then
            cat.let_ActiveConnection(gvConnectW)
        Else
            cat.let_ActiveConnection(gvConnectWC)
        End If
        tbl = New ADOX.Table
        tbl.Name = wtn
        cat.Tables.Append(tbl)

        col = cat.Tables(wtn).Columns
        col.Append("Code", ADOX.DataTypeEnum.adVarWChar, 6)
        col.Append("Hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
        ' Code and Hizuke come first, so keyc is 2, which limits the empty-string setting to them
        ' and the default of 0 to Youbi and CheckD.
        keyc = col.Count()
        For cnt = 0 To keyc - 1
            cat.Tables(wtn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next cnt
        col.Append("Youbi", ADOX.DataTypeEnum.adInteger)
        col.Append("CheckD", ADOX.DataTypeEnum.adInteger)
        For cnt = keyc To col.Count() - 1
            cat.Tables(wtn).Columns(cnt).Properties("Default").Value = 0
        Next
        col = Nothing
        If gcDatabaseType = 1 Then
            Call gsConvertDB(gvConnectW, wtn)
        End If
        Exit Sub
ERR_PROC:
        If Err.Number = -2147217857 Then
            cat.Tables.Delete(wtn)
            Resume
        Else
            MsgBox(wtn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If

    End Sub
    ''' <summary>
    ''' The class work table holds a 4-character class Code and seven integer flags, Youbi1 to
    ''' Youbi7, defaulting to 0; gf出席者抽出 tests each flag for the value 1.
    ''' </summary>
    Private Sub W_クラス_MakeTable(ByRef wk As Short)
        Dim cnt As Short
        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim col As ADOX.Columns
        Dim wtn As String
        Dim keyc As Short

        On Error GoTo ERR_PROC

        If wk = 0 Then
            wtn = "W_クラス"
        Else
            wtn = "W_クラスDMA"
        End If

        cat = New ADOX.Catalog

        If gcDatabaseType = 0 Then
            cat.let_ActiveConnection(gvConnectW)
        Else
            cat.let_ActiveConnection(gvConnectWC)
        End If
        tbl = New ADOX.Table
        tbl.Name = wtn
        cat.Tables.Append(tbl)

        col = cat.Tables(wtn).Columns
        col.Append("Code", ADOX.DataTypeEnum.adVarWChar, 4)
        keyc = col.Count()
        For cnt = 0 To keyc - 1
            cat.Tables(wtn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next cnt
        col.Append("Youbi1", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi2", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi3", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi4", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi5", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi6", ADOX.DataTypeEnum.adInteger)
        col.Append("Youbi7", ADOX.DataTypeEnum.adInteger)
        ' Every Youbi flag not filled by the INSERT from L_クラス starts at 0.
        For cnt = keyc To col.Count() - 1
            cat.Tables(wtn).Columns(cnt).Properties("Default").Value = 0
        Next
        col = Nothing
        If gcDatabaseType = 1 Then
            Call gsConvertDB(gvConnectW, wtn)
        End If
        Exit Sub
ERR_PROC:
        ' The same drop-and-retry handling applies here, which is what lets gf出席者抽出 call this
        ' routine at the start of every run.
        If Err.Number = -2147217857 Then
            cat.Tables.Delete(wtn)
            Resume
        Else
            MsgBox(wtn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If

    End Sub

End Module
