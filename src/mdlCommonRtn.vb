' Builds e-mail mailing-list work tables from the customer table L_顧客, driven by the filter flags
' and values in gvDMData. MakeQuery turns the enabled filters into a SELECT and saves it as the
' view named by mvQ宛名. PickupRecord copies that view into the mvW宛名 table, which W_宛名_MakeTable
' must already have created with a matching column order. Set期限 then fills each row's HizukeK
' deadline, and UpdateRecord copies issue flags into the same table. The area filter looks up
' address text by the row numbers that DM_W_顧客_MakeRecord assigns.
Imports Microsoft.VisualBasic.Compatibility

Module mdlCommonRtn

    ''' <summary>
    ''' SelectHani holds one on/off flag per filter, and a filter applies only when its flag is 1.
    ''' MakeQuery reads indexes 0, 1, 2, 4, 6 and 11, and each of those filters uses the value
    ''' fields beside it.
    ''' </summary>
    Public Structure DMType
        <VBFixedArray(17)> Public SelectHani() As Short
        Public Hizuke As String    '送信日付
        Public SendAddress As Short    '送信先
        Public Area As Short   '送信先名簿　地域
        <VBFixedArray(1)> Public Code() As String
        Public AllCount As Short   '送信先名簿　全来院数
        Public OverUnder As Short  '送信先名簿　全来院数　以上/以下
        Public HizukeRS As String
        Public HizukeRE As String  '送信先名簿　初来日
        Public HizukeS As String   '送信先名簿　生年月日
        Public HizukeE As String
        Public HizukeKS As String
        Public HizukeKE As String  '送信先名簿　最終来院日
        Public Sex As Short    '送信先名簿　性別
        <VBFixedArray(1)> Public Old() As Short
        Public Gakunen As Short    '送信先名簿　学年
        Public AllCountS As Short  '送信スケジュール　とおそ     123
        Public OverUnderS As Short '送信スケジュール　とおよそ   以上/以下
        Public PointG As Short '送信スケジュール　ポイント
        Public OverUnderP As Short '送信スケジュール　ポイント  以上/以下
        Public Kurasu As Short '送信スケジュールコース
        Public Raitengo As Short
        Public Kigenmae As Short
        ''' <summary>
        ''' Four flags, one per mail column in PickupRecord, in this order: Mail, MailU2, Mail2 (as
        ''' MailDM) and PMailAddr (as MailPR).
        ''' </summary>
        <VBFixedArray(3)> Public Sousinsaki() As Short

        ''' <summary>配列変数の初期化</summary>
        Public Sub Initialize()
            ' VBFixedArray only records the size, so these arrays stay Nothing until this ReDim
            ' runs. Call Initialize before any index is read; ReDim(17) gives 18 elements, 0 to
            ' 17.
            ReDim SelectHani(17)
            ReDim Code(1)
            ReDim Old(1)
            ReDim Sousinsaki(3)
        End Sub
    End Structure

    Public gvDMData As DMType

    ''' <summary>
    ''' The mv names are shared by the routines below. mvQ宛名 is the view that MakeQuery writes and
    ''' PickupRecord reads, and mvW宛名 is the target table. mvWorkTbl is a scratch table that Set期限
    ''' creates and drops, and mvW顧客 holds area IDs and address text.
    ''' </summary>
    Private mvW宛名 As String
    Private mvW出席者リスト As String
    Private mvW顧客 As String
    Private mvWorkTbl As String
    Private mvWorkTbl2 As String
    Private mvQ宛名 As String


    Public Structure メール設定Type
        Public SendTiming As Short  '送信タイミング 全員/患者/顧客
        Public SendType As Short    '送信タイプ　事前/フォロー
        Public Taisyo As Short      '対象　初診/再診
        Public HizukeM As String    '送信日付
        Public JikanM As String     '送信時間

    End Structure
    Public gvMailInit As メール設定Type 'dmsousin.vs のメール設定に保持する


    Public Function gsCreateDMList(ByVal dn As String) As Short

    End Function

    ''' <summary>
    ''' Each enabled filter appends "condition AND ", and the trailing "AND " is cut off at the end.
    ''' For example, with only the sex filter on and Sex=1, the text ends "Sex = 1 AND ", which
    ''' becomes "Sex = 1 ;".
    ''' </summary>
    Private Sub MakeQuery(ByVal cd() As String)
        Dim sql As String '
        Dim sql2 As String
        Dim rs As ADODB.Recordset
        Dim s As Short
        Dim strFusayoku(1) As Decimal
        Dim strKazokuSBun(1) As Decimal
        Dim strKasokuKBun(1) As Decimal
        Dim cBunsyo As String


        rs = New ADODB.Recordset
        ' The base clause keeps rows with MailHakko '1' and Kubun other than 2. It already ends in
        ' "AND ", so the final trim has something to remove even when no filter is on.
        sql = "SELECT * FROM L_顧客 WHERE MailHakko = '1' AND (NOT Kubun = " & 2 & ") AND "

        ' The Area ID is looked up in mvW顧客, and its address text becomes a prefix match on the
        ' joined trimmed address lines. If no row has that ID, no area condition is added.
        If gvDMData.SelectHani(0) = 1 Then     '地域（割り切らない）   
            sql2 = "       SELECT Jyusyo FROM " & mvW顧客
            sql2 = sql2 & "  WHERE ID = " & CStr(gvDMData.Area)
            rs.Open(sql2, gvConnectW)

            With rs
                If Not .EOF Then sql = sql & " (Trim(Jyusyo1) & Trim(Jyusyo2)) LIKE '" & Replace(.Fields("Jyusyo").Value & "", "'", "''") & "%' AND "
                .Close()
            End With
        End If

        ' Inclusive range compared as text. Single quotes are doubled so a quote in the code
        ' cannot end the literal.
        If gvDMData.SelectHani(1) = 1 Then sql = sql & "(Code BETWEEN '" & Replace(cd(0), "'", "''") & "' AND '" & Replace(cd(1), "'", "''") & "') AND " '番号の範囲指定
        If gvDMData.SelectHani(2) = 1 Then      '合計来院回数
            ' OverUnder 0 means "at least" and any other value means "at most". For example,
            ' AllCount 5 with OverUnder 0 adds "ComeCount >= 5".
            If gvDMData.OverUnder = 0 Then cBunsyo = ">= " Else cBunsyo = "<= "
            sql = sql & " ComeCount " & cBunsyo & gvDMData.AllCount & " AND "
        End If
        If gvDMData.SelectHani(6) = 1 Then
            If gvDMData.Sex = 0 Then
                sql = sql & " Sex = 0 AND "
            Else
                sql = sql & " Sex = 1 AND "
            End If
        End If
        If gvDMData.SelectHani(4) = 1 Then      '生年月日
            Dim S1 As String
            Dim S2 As String

            ' A bound whose value reads as 0 (for example empty) is widened to 0000 or 9999, so
            ' one-sided ranges work. With HizukeS "0401" and HizukeE empty the test is BETWEEN
            ' 0401 AND 9999. Rows with an empty HizukeB are left out.
            S1 = gvDMData.HizukeS : S2 = gvDMData.HizukeE
            If gfVal(S1) = 0 Then S1 = "0000"
            If gfVal(S2) = 0 Then S2 = "9999"
            sql = sql & " Right(HizukeB, 4) BETWEEN  " & S1 & " AND " & S2 & " AND NOT HizukeB = '' AND "
        End If
        If gvDMData.SelectHani(11) = 1 Then     'スケジュールポイント
            ' Uses the same operator rule as the visit count, here chosen by OverUnderP.
            If gvDMData.OverUnderP = 0 Then cBunsyo = ">= " Else cBunsyo = "<= "
            If Trim(gvDMData.PointG) <> "" Then
                sql = sql & " PointG " & cBunsyo & gfVal(gvDMData.PointG) & " AND "
            End If
        End If

        If Right(sql, 4) = "AND " Then
            sql = Left(sql, Len(sql) - 4) & ";"
        Else
            sql = Left(sql, Len(sql) - 6) & ";"
        End If
        rs = Nothing

        ' The finished text is saved as the view mvQ宛名; PickupRecord reads it and DeleteQuery
        ' drops it.
        Call gsCreateView(mvQ宛名, sql)

    End Sub

    ''' <summary>
    ''' A single INSERT…SELECT with no column list, so the fifteen selected expressions must stay in
    ''' exactly the column order that W_宛名_MakeTable creates.
    ''' </summary>
    Private Sub PickupRecord()

        Dim s1 As String

        s1 = "  INSERT INTO " & mvW宛名 & ""

        'Select key
        s1 = s1 & " SELECT Code"
        s1 = s1 & "      , Meisyo"

        ' A mail kind that is not selected is written as '' so the column count never changes. The
        ' table allows zero-length text for these columns.
        If gvDMData.Sousinsaki(0) = 1 Then
            s1 = s1 & "      , Mail"
        Else
            s1 = s1 & "      , '' AS Mail"
        End If
        If gvDMData.Sousinsaki(1) = 1 Then
            s1 = s1 & "      , MailU2"
        Else
            s1 = s1 & "      , '' AS MailU2"
        End If
        If gvDMData.Sousinsaki(2) = 1 Then
            s1 = s1 & "      , Mail2 AS MailDM"
        Else
            s1 = s1 & "      , '' AS MailDM"
        End If
        If gvDMData.Sousinsaki(3) = 1 Then
            s1 = s1 & "      , PMailAddr AS MailPR"
        Else
            s1 = s1 & "      , '' AS MailPR"
        End If

        s1 = s1 & "      , YubinNo"
        s1 = s1 & "      , Jyusyo1"
        s1 = s1 & "      , Jyusyo2"

        s1 = s1 & "      , HizukeB"
        ' HizukeK starts blank for Set期限 to fill. Hakko starts at 1 until UpdateRecord overwrites
        ' it, and Syokaisya and CheckD start at 0.
        s1 = s1 & "      , '' AS HizukeK"

        s1 = s1 & "      , 0 AS Syokaisya"
        s1 = s1 & "      , 1 AS Hakko"

        s1 = s1 & "      , 0 AS CheckD"
        s1 = s1 & "      , '' AS HizukeE"

        s1 = s1 & "   FROM " & mvQ宛名 & ""   '2008/04/20


        gvConnectW.BeginTrans()
        gvConnectW.Execute(s1)
        gvConnectW.CommitTrans()

    End Sub

    Private Sub DeleteRecord(ByVal dt() As String, ByVal dty() As String, ByVal dn As String)    '


    End Sub

    ''' <summary>
    ''' Reads CardHizuke and KigenT from the first row of 導入時処理. If that table is empty, KigenT
    ''' stays 0 and no source date is copied, so every HizukeK is still blank and gets the fixed
    ''' fallback value in the final loop.
    ''' </summary>
    Private Sub Set期限()
        Dim s1 As String

        Dim rs As ADODB.Recordset
        Dim KigenKBun As String     '来院日からの期限区分
        Dim KigenT As Short         '来院日からの期限　月数        例）13→１３月（１１月）

        rs = New ADODB.Recordset
        s1 = "SELECT * FROM 導入時処理"

        rs.Open(s1, gvConnectS, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)

        With rs
            If Not .EOF Then
                KigenKBun = .Fields("CardHizuke").Value
                'm   帳票時に判断。
                KigenT = .Fields("KigenT").Value
            End If
            .Close()
        End With

        If KigenT <> 0 Then

            ' With "R", the source date is each customer's latest Hizuke in L_売伝. Any other value
            ' takes the HizukeK already stored in L_顧客.
            If KigenKBun = "R" Then     '来院日から
                ' MAX is first stored in mvWorkTbl, so the UPDATE joins a plain table rather than
                ' a grouped query.
                s1 = "      SELECT L_売伝.Code AS Code"
                s1 = s1 & "     , MAX(Hizuke) AS M"
                s1 = s1 & "  INTO " & mvWorkTbl & ""
                s1 = s1 & "  FROM L_売伝 INNER JOIN " & mvW宛名 & ""
                s1 = s1 & "         ON L_売伝.Code = " & mvW宛名 & ".Code"
                s1 = s1 & " GROUP BY L_売伝.Code"

                'm   最終来院日
                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()

                s1 = "      UPDATE " & mvW宛名 & " INNER JOIN " & mvWorkTbl & ""
                s1 = s1 & "                          ON " & mvW宛名 & ".Code = " & mvWorkTbl & ".Code"
                s1 = s1 & "   SET " & mvW宛名 & ".HizukeK = M"
                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()

                ' SELECT INTO fails if the target already exists, so the scratch table is dropped
                ' before the next run.
                s1 = "DROP TABLE " & mvWorkTbl
                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()

            Else
                ' This path needs no GROUP BY, since each Code matches one L_顧客 row under the join
                ' used here.
                s1 = "      SELECT L_顧客.Code    AS Code"
                s1 = s1 & "     , L_顧客.HizukeK AS M"
                s1 = s1 & "  INTO " & mvWorkTbl & ""
                s1 = s1 & "  FROM L_顧客 INNER JOIN " & mvW宛名 & ""
                s1 = s1 & "                 ON L_顧客.Code = " & mvW宛名 & ".Code"

                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()

                s1 = "      UPDATE " & mvW宛名 & " INNER JOIN " & mvWorkTbl & ""
                s1 = s1 & "                 ON " & mvW宛名 & ".Code = " & mvWorkTbl & ".Code"
                s1 = s1 & "   SET " & mvW宛名 & ".HizukeK = M"

                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()

                s1 = "DROP TABLE " & mvWorkTbl
                gvConnectW.BeginTrans()
                gvConnectW.Execute(s1)
                gvConnectW.CommitTrans()
            End If
        End If


        s1 = "SELECT * FROM " & mvW宛名
        ' A keyset cursor with optimistic locking lets each row be changed in place and saved with
        ' Update while stepping through.
        rs.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        rs.LockType = ADODB.LockTypeEnum.adLockOptimistic

        rs.Open(s1, gvConnectW)
        With rs
            Do Until .EOF
                ' Rows with no source date get a fixed far value. Every other row is moved forward
                ' by KigenT months, so a KigenT of 13 yields a date 13 months after the visit.
                If Trim(.Fields("HizukeK").Value) = "" Then
                    .Fields("HizukeK").Value = "22000101"
                Else
                    .Fields("HizukeK").Value = gfDateAdd("m", KigenT, .Fields("HizukeK").Value)
                End If
                .Update()
                .MoveNext()
            Loop
            .Close()
        End With
        rs = Nothing

    End Sub

    ''' <summary>
    ''' Only rows whose Code appears in W_DM送信チェック change; the others keep the Hakko of 1 set by
    ''' PickupRecord.
    ''' </summary>
    Private Sub UpdateRecord()  '来院カード発行チェック


        Dim s1 As String

        s1 = "UPDATE " & mvW宛名 & " INNER JOIN W_DM送信チェック ON " & mvW宛名 & ".Code = W_DM送信チェック.Code"
        s1 = s1 & " SET " & mvW宛名 & ".Hakko = W_DM送信チェック.Hakko"
        gvConnectW.BeginTrans()
        gvConnectW.Execute(s1)
        gvConnectW.CommitTrans()

    End Sub

    ''' <summary>
    ''' Counts the L_顧紹 rows whose 顧CD equals cd. COUNT(*) returns one row even when nothing
    ''' matches, giving 0.
    ''' </summary>
    Private Function Read紹介者数(ByVal cd As String) As Short
        Dim rs As ADODB.Recordset
        Dim sql As String

        rs = New ADODB.Recordset

        sql = "SELECT COUNT(*) AS CNT FROM L_顧紹 "
        sql = sql & " WHERE 顧CD = '" & Replace(cd, "'", "''") & "'"

        rs.Open(sql, gvConnectW)
        With rs
            If Not .EOF Then
                Read紹介者数 = .Fields("cnt").Value
            Else
                Read紹介者数 = 0
            End If
            .Close()
        End With
        rs = Nothing

    End Function

    Private Sub DeleteQuery()
        Call gsDropView(mvQ宛名)
    End Sub

    ''' <summary>
    ''' The connection is chosen by gcDatabaseType (gvConnectW when 0, gvConnectWC otherwise), and
    ''' type 1 runs gsConvertDB afterwards.
    ''' </summary>
    Private Sub W_宛名_MakeTable(ByVal tn As String)

        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim cnt As Short
        Dim mst As Short
        Dim i As Short

        Dim key As ADOX.Key

        On Error GoTo W_宛名_MakeTable_Err

        cat = New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = gvConnectW
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        tbl = New ADOX.Table

        tbl.Name = tn
        cat.Tables.Append(tbl)

        With cat.Tables(tn).Columns

            .Append("Code", ADOX.DataTypeEnum.adVarWChar, 6)
            .Append("Meisyo", ADOX.DataTypeEnum.adVarWChar, 60)
            .Append("Mail", ADOX.DataTypeEnum.adVarWChar, 128)

            .Append("MailU2", ADOX.DataTypeEnum.adVarWChar, 128)

            .Append("MailDM", ADOX.DataTypeEnum.adVarWChar, 128)

            .Append("MailPR", ADOX.DataTypeEnum.adVarWChar, 128)

            .Append("YubinNo", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("Jyusyo1", ADOX.DataTypeEnum.adVarWChar, 40)
            .Append("Jyusyo2", ADOX.DataTypeEnum.adVarWChar, 40)


            .Append("HizukeB", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("HizukeK", ADOX.DataTypeEnum.adVarWChar, 8)

            ' cnt captures the eleven text columns added so far, so only they get Allow Zero
            ' Length. The next loop starts from cnt and so touches only the three integer columns,
            ' setting their default to 0.
            cnt = .Count
            For mst = 0 To cnt - 1
                cat.Tables(tn).Columns(mst).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next

            .Append("Syokaisya", ADOX.DataTypeEnum.adInteger)
            .Append("Hakko", ADOX.DataTypeEnum.adInteger)
            .Append("CheckD", ADOX.DataTypeEnum.adInteger)

            For mst = cnt To .Count - 1
                cat.Tables(tn).Columns(mst).Properties("Default").Value = 0
            Next

            ' The count is taken again so the final text column, HizukeE, also accepts ''.
            cnt = .Count
            .Append("HizukeE", ADOX.DataTypeEnum.adVarWChar, 8)
            For mst = cnt To .Count - 1
                cat.Tables(tn).Columns(mst).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next

        End With

        ' The primary key on Code lets each customer code appear only once in the table.
        key = New ADOX.Key
        key.Name = tn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        key.Columns.Append("Code")
        cat.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        If gcDatabaseType = 1 Then      '
            Call gsConvertDB(gvConnectW, tn)
        End If

        Exit Sub

W_宛名_MakeTable_Err:

        ' On this one error number the table is deleted and Resume retries the failing statement,
        ' so an existing table of the same name is replaced. Any other error shows a message and
        ' ends the program.
        If Err.Number = -2147217857 Then

            cat.Tables.Delete(tn)
            Resume
        End If

        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End

    End Sub

    Public Sub WriteLog(ByVal ErrNum As Integer, ByVal ErrDes As String, ByVal ErrForm As String, ByVal sqlstr As String)
        Debug.Print("")

    End Sub

    ''' <summary>
    ''' Builds the area table read by MakeQuery: an integer ID with default 0 and a 40-character
    ''' Jyusyo that accepts ''. It uses the same connection choice and error handling as
    ''' W_宛名_MakeTable.
    ''' </summary>
    Public Sub DM_W_顧客_MakeTable(ByVal tn As String)

        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim cnt As Short
        Dim mst As Short

        On Error GoTo DM_W_顧客_MakeTable_Err

        cat = New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = gvConnectW
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        tbl = New ADOX.Table
        tbl.Name = tn
        cat.Tables.Append(tbl)

        With cat.Tables(tn).Columns
            .Append("ID", ADOX.DataTypeEnum.adInteger)

            For mst = 0 To .Count - 1
                cat.Tables(tn).Columns(mst).Properties("Default").Value = 0
            Next


            cnt = .Count
            .Append("Jyusyo", ADOX.DataTypeEnum.adVarWChar, 40)
            For mst = cnt To .Count - 1     'adVarWChar没,NOT NULLでない時
                cat.Tables(tn).Columns(mst).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next

        End With

        If gcDatabaseType = 1 Then      '
            Call gsConvertDB(gvConnectW, tn)
        End If

        Exit Sub

DM_W_顧客_MakeTable_Err:

        If Err.Number = -2147217857 Then
            cat.Tables.Delete(tn)
            Resume

        End If

        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End

    End Sub

    ''' <summary>
    ''' Inserts one row per distinct non-empty Jyusyo3, numbered from 0 in the order the grouped
    ''' recordset returns them; three distinct values give IDs 0, 1 and 2. The VALUES list relies on
    ''' the column order ID, Jyusyo.
    ''' </summary>
    Public Sub DM_W_顧客_MakeRecord(ByVal tn As String)
        Dim sql As String
        Dim rs As ADODB.Recordset
        Dim teisei As Integer

        rs = New ADODB.Recordset

        sql = " SELECT Jyusyo3 AS Jyusyo"
        sql = sql & "   FROM L_顧客"
        sql = sql & "  WHERE NOT Jyusyo3 = '' "

        sql = sql & "  GROUP BY Jyusyo3 "

        rs.Open(sql, gvConnectW)
        teisei = 0
        With rs
            Do Until .EOF
                sql = " INSERT INTO " & tn & " VALUES (" & CStr(teisei) & ", '" & Replace(.Fields("Jyusyo").Value & "", "'", "''") & "')"
                gvConnectW.Execute(sql)
                teisei = teisei + 1
                .MoveNext()
            Loop
            .Close()
        End With
        rs = Nothing

    End Sub

    ''' <summary>
    ''' Expects dt as yyyymmdd text and returns -1 when the year, month or day part is all zeros.
    ''' The base date is today minus three months minus one day, and the grade comes from base year
    ''' minus birth year.
    ''' </summary>
    Public Function gfGet学年(ByVal dt As String) As Short

        Dim w年 As Short
        Dim b年 As Short
        Dim ba As String '基準日

        If Left(dt, 4) = "0000" Or Mid(dt, 5, 2) = "00" Or Mid(dt, 7, 2) = "00" Then
            gfGet学年 = -1
        Else
            ba = VB6.Format(Today, "yyyymmdd")
            ba = gfDateAdd("m", -3, ba) '基準日=今日-3ヶ月
            ba = gfDateAdd("d", -1, ba) '基準日＝基準日−１
            b年 = gfVal(Left(ba, 4))
            w年 = b年 - gfVal(Left(dt, 4))
            ' Text comparison of month and day adds one year for birthdays up to "0401". For
            ' example, a year difference of 10 with "0315" gives 11, returned as 5, while "0402"
            ' gives 10, returned as 4.
            If Right(dt, 4) <= "0401" Then
                w年 = w年 + 1       '学年=基準年-誕生年+1
            End If
            If w年 < 6 Then
                gfGet学年 = 0           '学年＜６歳ならば、０学年
            ElseIf w年 >= 6 And w年 < 19 Then
                gfGet学年 = w年 - 6     '6<学年<19ならば、学年-6
            Else                        '19<学年ならば、13学年
                gfGet学年 = 13
            End If
        End If

    End Function

    ''' <summary>
    ''' Sets both flags to 1 whatever form is passed in.
    ''' </summary>
    Public Sub gsCheckServer(ByVal f As Form)
        gvServerMode = 1
        mcUnixFlag = 1
    End Sub
End Module
