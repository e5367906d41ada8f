''' <summary>
''' Creates database tables through an ADOX catalog, using the Jet OLE DB column properties, and
''' seeds one of them with a starting row. Each MakeTable routine binds a catalog to either the
''' passed connection or gvConnectWC, depending on gcDatabaseType. It then appends an empty table
''' named tn and adds its columns with defaults or zero-length permission. All but 本日受付_MakeTable
''' add a primary key, and each routine finishes by calling gsConvertDB when gcDatabaseType is 1.
''' 導入時処理_MakeRecord must run after 導入時処理_MakeTable has built the same tn, because it writes by
''' those column names. The table builders share one error path: one error code drops the table and
''' retries, and any other shows a message and ends the program.
''' </summary>
Module mdlDataBaseDS
    ''データベースの作成
    Public Sub 導入時処理_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        ' Failures in the body jump to El_Error instead of reaching the caller.
        On Error GoTo El_Error

        ' Cnt walks column positions; fl holds the column count taken before a group is appended,
        ' so the loop after that group touches only its new columns.
        Dim Cnt As Int16
        Dim fl As Int16
        Dim cat As New ADOX.Catalog
        ' A value of 0 builds through the passed connection; any other value uses the shared
        ' gvConnectWC, and only a value of 1 also triggers gsConvertDB at the end.
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If
        Dim tbl As New ADOX.Table
        tbl.Name = tn
        ' The empty table is attached to the catalog first, and columns are then appended through
        ' cat.Tables(tn), not through tbl.
        cat.Tables.Append(tbl)
        Dim key As ADOX.Key
        With cat.Tables(tn).Columns
            .Append("ShimeBi", ADOX.DataTypeEnum.adVarWChar, 2)
            .Append("HizukeNyuryokuU", ADOX.DataTypeEnum.adInteger)
            .Append("ShiyoDenpyoA", ADOX.DataTypeEnum.adInteger)
            .Append("YohakuTop", ADOX.DataTypeEnum.adSingle)
            .Append("YohakuLeft", ADOX.DataTypeEnum.adSingle)
            .Append("配列", ADOX.DataTypeEnum.adInteger)
            .Append("改頁", ADOX.DataTypeEnum.adInteger)
            .Append("行数", ADOX.DataTypeEnum.adInteger)
            .Append("AutoKana", ADOX.DataTypeEnum.adInteger)
            .Append("CountMethod", ADOX.DataTypeEnum.adInteger)
            .Append("IndexS", ADOX.DataTypeEnum.adInteger)
            fl = .Count
            .Append("KigenT", ADOX.DataTypeEnum.adInteger)
            .Append("PointRitsuT", ADOX.DataTypeEnum.adCurrency)
            ' This loop starts at 0, not fl, so all 13 columns appended so far (positions 0 to 12,
            ' ShimeBi through PointRitsuT) get a Default of 0.
            For Cnt = 0 To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Default").Value = 0
            Next
            ' Worked layout: fl becomes 13, the thirteen text columns CardHizuke to TekiyoNo take
            ' positions 13 to 25, and the loop below marks only those as accepting empty strings.
            fl = .Count
            .Append("CardHizuke", ADOX.DataTypeEnum.adVarWChar, 1)
            .Append("Comment1", ADOX.DataTypeEnum.adVarWChar, 64)
            .Append("Comment2", ADOX.DataTypeEnum.adVarWChar, 64)
            .Append("Comment3", ADOX.DataTypeEnum.adVarWChar, 64)
            .Append("Comment4", ADOX.DataTypeEnum.adVarWChar, 64)
            .Append("HizukeTS", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("HizukeTE", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("CheckT", ADOX.DataTypeEnum.adVarWChar, 1)
            .Append("Shimei", ADOX.DataTypeEnum.adVarWChar, 1)
            .Append("Direction", ADOX.DataTypeEnum.adVarWChar, 1)
            .Append("KokyakuNo", ADOX.DataTypeEnum.adVarWChar, 6)
            .Append("StaffNo", ADOX.DataTypeEnum.adVarWChar, 4)
            .Append("TekiyoNo", ADOX.DataTypeEnum.adVarWChar, 4)
            ' These loops address columns by position, so they rely on Columns listing columns in
            ' the order they were appended.
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties _
                 ("Jet OLEDB:Allow Zero Length").Value = True
            Next
            ' SerialNo alone sits at position 26; TimeLimit (27) comes after this loop and gets
            ' neither a default nor zero-length permission, while PointK and RaikoKirikae are set
            ' by name.
            fl = .Count
            .Append("SerialNo", ADOX.DataTypeEnum.adCurrency)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Default").Value = 0
            Next
            .Append("TimeLimit", ADOX.DataTypeEnum.adVarWChar, 1)
            .Append("PointK", ADOX.DataTypeEnum.adCurrency)
            cat.Tables(tn).Columns("PointK").Properties("Default").Value = 0
            .Append("RaikoKirikae", ADOX.DataTypeEnum.adVarWChar, 4)
            cat.Tables(tn).Columns("RaikoKirikae").Properties _
             ("Jet OLEDB:Allow Zero Length").Value = True
            ' The same pattern covers positions 30 to 36 here, then 37 to 39, 40 to 42, 43 to 44
            ' and 45 to 48, for 49 columns in all.
            fl = .Count
            .Append("KirikaeCheck", ADOX.DataTypeEnum.adInteger)
            .Append("CodeZero", ADOX.DataTypeEnum.adInteger)
            .Append("GaijiFlag", ADOX.DataTypeEnum.adInteger)
            .Append("Fuka", ADOX.DataTypeEnum.adInteger)
            .Append("Baikaku", ADOX.DataTypeEnum.adInteger)
            .Append("IModeTime", ADOX.DataTypeEnum.adInteger)
            .Append("IModeAccess", ADOX.DataTypeEnum.adInteger)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Default").Value = 0
            Next
            fl = .Count
            .Append("URL", ADOX.DataTypeEnum.adVarWChar, 128)
            .Append("TMKirikae", ADOX.DataTypeEnum.adVarWChar, 4)
            .Append("HizukeC", ADOX.DataTypeEnum.adVarWChar, 8)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next
            fl = .Count
            .Append("RKInterval", ADOX.DataTypeEnum.adInteger)
            .Append("BackupSu", ADOX.DataTypeEnum.adInteger)
            .Append("MailLateFlag", ADOX.DataTypeEnum.adInteger)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Default").Value = 0
            Next
            fl = .Count
            .Append("MailHizuke", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("MailJikan", ADOX.DataTypeEnum.adVarWChar, 6)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties _
             ("Jet OLEDB:Allow Zero Length").Value = True
            Next
            fl = .Count
            .Append("Ukankaku", ADOX.DataTypeEnum.adInteger)
            .Append("CursorPos", ADOX.DataTypeEnum.adInteger)
            .Append("BarCodeCheck", ADOX.DataTypeEnum.adInteger)
            .Append("keyboardseigyo", ADOX.DataTypeEnum.adInteger)
            For Cnt = fl To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Default").Value = 0
            Next
        End With
        ' The key is named tn & "MainKey" and sits on IndexS; since 導入時処理_MakeRecord always writes
        ' IndexS = 0, only one row written that way can exist.
        key = New ADOX.Key
        key.Name = tn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        key.Columns.Append("IndexS", ADOX.DataTypeEnum.adVarWChar, 0)
        cat.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        ' gsConvertDB runs only after the whole table, key included, exists.
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If
        Exit Sub
El_Error:
        ' For this one error code the table named tn is deleted and Resume re-executes the
        ' statement that raised it; if that statement raises the same code again, the cycle
        ' repeats.
        If Err.Number = &H80040E3F Then
            cat.Tables.Delete(tn)
            Resume
        Else
            ' Any other error shows the table name, message text and number, and then End stops
            ' the whole application at once.
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub
    ''' <summary>
    ''' Builds four text columns, all accepting empty strings, keyed by ClientNo under the fixed
    ''' name ClientNoIDX rather than one derived from tn.
    ''' </summary>
    Public Sub 端末番号_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        On Error GoTo El_Error

        Dim Cnt As Int16
        Dim cat As New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If
        Dim tbl As New ADOX.Table
        tbl.Name = tn
        cat.Tables.Append(tbl)
        Dim key As ADOX.Key
        With cat.Tables(tn).Columns
            .Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 2)
            .Append("UketsukeNo", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("PointNo", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("DMNo", ADOX.DataTypeEnum.adVarWChar, 8)
            ' Starting at 0 covers all four columns, because nothing else was appended before
            ' them.
            For Cnt = 0 To .Count - 1
                cat.Tables(tn).Columns(Cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next
        End With
        key = New ADOX.Key
        key.Name = "ClientNoIDX"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        ' As primary key, each two-character ClientNo can appear in only one row.
        key.Columns.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 0)
        cat.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If
        Exit Sub
El_Error:
        ' Same drop-and-retry or message-and-end handling as in 導入時処理_MakeTable.
        If Err.Number = &H80040E3F Then
            cat.Tables.Delete(tn)
            Resume
        Else
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub

    ''レコードの作成
    Public Sub 導入時処理_MakeRecord(ByRef db As ADODB.Connection, ByRef tn As String)

        ' Seeds the table built by 導入時処理_MakeTable with one row; without an error handler, a
        ' missing table, an unknown field name or a second row with IndexS 0 raises to the caller.
        Dim rst As New ADODB.Recordset

        ' A keyset cursor with optimistic locking makes the recordset updatable, which AddNew and
        ' Update require.
        rst.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        rst.LockType = ADODB.LockTypeEnum.adLockOptimistic
        rst.Open(tn, db)
        With rst
            .AddNew()
            .Fields("ShimeBi").Value = "31"
            .Fields("HizukeNyuryokuU").Value = 1
            .Fields("AutoKana").Value = 1
            .Fields("ShiyoDenpyoA").Value = 1
            ' ADO resolves field names without regard to case, so yohakutop, Kokyakuno, baikaku
            ' and hizukec reach YohakuTop, KokyakuNo, Baikaku and HizukeC.
            .Fields("yohakutop").Value = 0
            .Fields("yohakuleft").Value = 0
            .Fields("配列").Value = 1
            .Fields("行数").Value = CShort(60)
            .Fields("改頁").Value = 1
            .Fields("CountMethod").Value = 0
            ' IndexS is the primary key, so this fixed 0 lets the routine succeed only once per
            ' table.
            .Fields("IndexS").Value = 0
            .Fields("PointRitsuT").Value = 0
            .Fields("CardHizuke").Value = "R"
            .Fields("Comment1").Value = ""
            .Fields("Comment2").Value = ""
            .Fields("Comment3").Value = ""
            .Fields("Comment4").Value = ""
            .Fields("HizukeTS").Value = ""
            .Fields("HizukeTE").Value = ""
            .Fields("CheckT").Value = "0"
            .Fields("Shimei").Value = "K"
            .Fields("Direction").Value = "W"
            .Fields("KigenT").Value = 0
            .Fields("Kokyakuno").Value = "0"
            .Fields("StaffNo").Value = "0"
            .Fields("TekiyoNo").Value = "0"
            .Fields("SerialNo").Value = CShort(1)
            .Fields("TimeLimit").Value = "T"
            .Fields("PointK").Value = 0
            .Fields("RaikoKirikae").Value = "1230"
            .Fields("KirikaeCheck").Value = 0
            .Fields("CodeZero").Value = 1
            .Fields("GaijiFlag").Value = 0
            .Fields("Fuka").Value = 0
            .Fields("baikaku").Value = 0
            .Fields("IModeTime").Value = 0
            .Fields("IModeAccess").Value = 0
            .Fields("URL").Value = ""
            .Fields("TMKirikae").Value = "0000"
            ' The gfDateToStr and gfTimeToStr results must fit the 8- and 6-character widths
            ' declared for HizukeC, MailHizuke and MailJikan.
            .Fields("hizukec").Value = gfDateToStr()
            .Fields("RKInterval").Value = 9999
            .Fields("BackupSu").Value = 3
            .Fields("MailLateFlag").Value = 0
            .Fields("MailHizuke").Value = gfDateToStr()
            .Fields("MailJikan").Value = gfTimeToStr()
            .Fields("Ukankaku").Value = 10
            .Fields("CursorPos").Value = 0
            .Fields("BarCodeCheck").Value = 1
            .Fields("keyboardseigyo").Value = 0
            ' Update writes the row; Close releases the recordset but leaves db open for the
            ' caller.
            .Update()
            .Close()
        End With
    End Sub
    ''' <summary>
    ''' Builds a ClientNo column and a ten-character PasswordC column, both accepting empty strings,
    ''' keyed by ClientNo under tn &amp; "MainKey".
    ''' </summary>
    Public Sub 起動パスワード_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        On Error GoTo El_Error

        Dim Cnt As Int16
        Dim fl As Int16

        Dim cat As New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        Dim tbl As New ADOX.Table
        tbl.Name = tn
        cat.Tables.Append(tbl)
        Dim key As ADOX.Key
        With cat.Tables(tn).Columns
            .Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 2)
            .Append("PasswordC", ADOX.DataTypeEnum.adVarWChar, 10)
            ' Here fl is simply the total, 2, so the loop covers every column.
            fl = .Count
            For Cnt = 0 To fl - 1
                With cat.Tables(tn).Columns(Cnt)
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                End With
            Next
        End With
        key = New ADOX.Key
        key.Name = tn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        key.Columns.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 0)
        cat.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If
        Exit Sub
El_Error:
        ' Same drop-and-retry or message-and-end handling as the other builders.
        If Err.Number = &H80040E3F Then
            cat.Tables.Delete(tn)
            Resume
        Else
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub
    ''' <summary>
    ''' Builds Code, Hizuke and Jikan text columns with no primary key, so rows with repeated values
    ''' are all kept.
    ''' </summary>
    Public Sub 本日受付_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        On Error GoTo El_Error

        Dim Cnt As Int16
        Dim fl As Int16

        Dim cat As New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        Dim tbl As New ADOX.Table
        tbl.Name = tn
        cat.Tables.Append(tbl)

        With cat.Tables(tn).Columns
            .Append("Code", ADOX.DataTypeEnum.adVarWChar, 6)
            .Append("Hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("Jikan", ADOX.DataTypeEnum.adVarWChar, 6)
            fl = .Count
            For Cnt = 0 To fl - 1
                With cat.Tables(tn).Columns(Cnt)
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                End With
            Next
        End With

        ' With no key to add, conversion follows straight after the columns.
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If
        Exit Sub
El_Error:
        If Err.Number = &H80040E3F Then
            cat.Tables.Delete(tn)
            Resume
        Else
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub
    ''' <summary>
    ''' Builds ClientNo, Hizuke and an eight-character Jikan column; the ClientNo key allows one row
    ''' per client number.
    ''' </summary>
    Public Sub 更新_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        On Error GoTo El_Error

        Dim Cnt As Int16
        Dim fl As Int16

        Dim cat As New ADOX.Catalog
        If gcDatabaseType = 0 Then
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        Dim tbl As New ADOX.Table
        tbl.Name = tn
        cat.Tables.Append(tbl)
        Dim key As ADOX.Key
        With cat.Tables(tn).Columns
            .Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 2)
            .Append("Hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("Jikan", ADOX.DataTypeEnum.adVarWChar, 8)
            fl = .Count
            For Cnt = 0 To fl - 1
                With cat.Tables(tn).Columns(Cnt)
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                End With
            Next
        End With
        key = New ADOX.Key
        key.Name = tn & "MainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        ' The key column is ClientNo, the same as in 起動パスワード_MakeTable, and the key takes the
        ' tn-based name.
        key.Columns.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 0)
        cat.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If
        Exit Sub
El_Error:
        If Err.Number = &H80040E3F Then
            cat.Tables.Delete(tn)
            Resume
        Else
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If
    End Sub

End Module
