''' <summary>
''' Creates two tables through ADOX on the catalog chosen by gcDatabaseType: a header table keyed on
''' denpyono and a detail table keyed on denpyono plus meisaino. Each sub appends the empty table
''' first, then adds columns in groups, and after each group sets one Jet property only on the
''' columns that group added: Allow Zero Length for text and binary columns, Default 0 for numeric
''' ones. A primary key named ClientNoIDX is added last, and when gcDatabaseType is 1 the finished
''' table is passed with db to gsConvertDB. Both subs share one error path: on one error code it
''' drops the table and retries, and on any other it shows a message and ends the program.
''' </summary>
Module mdlDataBaseDP


    ''' <summary>
    ''' Builds the header table named tn; db is used for the catalog only when gcDatabaseType is 0,
    ''' and it is also what gsConvertDB receives.
    ''' </summary>
    Public Sub labeldatad_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)


' Any failure below jumps to tidyup, which either drops the table and retries or stops the whole
' program.
On Error GoTo tidyup


Dim lc As Short, ln As Short
Dim t As ADOX.Table
Dim cat As ADOX.Catalog
Dim col As ADOX.Columns
Dim k As ADOX.Key
Const DBtype As Short = 0                 '入力

    ' テーブルオブジェクトを生成
    cat = New ADOX.Catalog

    ' Type 0 builds the table through the caller's connection; any other value uses the global
    ' gvConnectWC, so db then matters only for gsConvertDB.
    If gcDatabaseType = 0 Then
        cat.let_ActiveConnection(db)
    Else
        cat.let_ActiveConnection(gvConnectWC)
    End If


    ' テーブルオブジェクトにテーブルを定義
    t = New ADOX.Table
    t.Name = tn


    ' テーブルを追加
    cat.Tables.Append(t)


    ' テーブル・カラムオブジェクトにカラムを定義
    col = cat.Tables(tn).Columns

    ' ln records where the next group starts, so the following loop touches only the columns just
    ' appended; on a new table ln is 0 and the loop covers indexes 0 to 3.
    ln = col.Count()
    col.Append("denpyono", ADOX.DataTypeEnum.adVarWChar, 8)
    col.Append("title", ADOX.DataTypeEnum.adVarWChar, 255)
    col.Append("hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
    col.Append("jikan", ADOX.DataTypeEnum.adVarWChar, 6)

    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        ' Lets these text columns store empty strings instead of rejecting them.
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc


    ' ln becomes 4, so after the two currency columns are added the loop sets Default on indexes 4
    ' and 5 only.
    ln = col.Count()
    col.Append("labelwidth", ADOX.DataTypeEnum.adCurrency)  '小数点第3位まで保持
    col.Append("labelheight", ADOX.DataTypeEnum.adCurrency)  '小数点第3位まで保持

    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc
    ln = col.Count()
    col.Append("filepath", ADOX.DataTypeEnum.adVarWChar, 255)
    col.Append("sheetname", ADOX.DataTypeEnum.adVarWChar, 255)
    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc

    ' Each later group repeats the same count, append, loop pattern; a new column must go into a
    ' group whose loop gives it the intended property, because columns outside every loop get
    ' neither property.
    ln = col.Count()
    col.Append("injihani", ADOX.DataTypeEnum.adVarWChar, 255)
    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc
    ln = col.Count()
    col.Append("datafilepath", ADOX.DataTypeEnum.adVarWChar, 255)
    col.Append("hakkenprinter", ADOX.DataTypeEnum.adVarWChar, 255)
    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc
    ln = col.Count()
    col.Append("dataconvert1", ADOX.DataTypeEnum.adInteger)
    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc

    '捨て
    col = Nothing

    ' テーブル・キーオブジェクトを生成
    k = New ADOX.Key
    ' The key can only be added after denpyono exists as a column; on this table it makes each
    ' denpyono unique.
    k.Name = "ClientNoIDX"
    k.Type = ADOX.KeyTypeEnum.adKeyPrimary

    ' プライマリーキー定義
    k.RelatedTable = tn
    k.Columns.Append("denpyono", ADOX.DataTypeEnum.adVarWChar)

    ' キーをテーブルに追加
    cat.Tables(tn).Keys.Append(k, ADOX.KeyTypeEnum.adKeyPrimary)

    ' Conversion runs only after the whole table and its key are in place, and it uses db even
    ' when the catalog was opened on gvConnectWC.
    If gcDatabaseType = 1 Then
        gsConvertDB(db, tn)
    End If

    Exit Sub

tidyup:
    ' For this one error code the table tn is deleted and Resume re-runs the statement that
    ' failed, so a failing cat.Tables.Append(t) is retried after the drop; if the retry raises the
    ' same code again, the cycle repeats.
    If Err.Number = -2147217857 Then
        cat.Tables.Delete(tn)
        Resume
    End If
    ' Any other error shows the table name, message and number, and the End that follows
    ' terminates the whole application instead of returning to the caller.
    MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")

End
End Sub

''' <summary>
''' Builds the detail table named tn with the same connection choice, grouping pattern, error
''' handling and conversion step as labeldatad_MakeTable, but with many more columns.
''' </summary>
Public Sub labeldatam_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)


On Error GoTo tidyup


Dim lc As Short, ln As Short
Dim t As ADOX.Table
Dim cat As ADOX.Catalog
Dim col As ADOX.Columns
Dim k As ADOX.Key

Const DBtype As Short = 1                 '入力

    ' テーブルオブジェクトを生成
    cat = New ADOX.Catalog

    If gcDatabaseType = 0 Then
        cat.let_ActiveConnection(db)
    Else
        cat.let_ActiveConnection(gvConnectWC)
    End If


    ' テーブルオブジェクトにテーブルを定義
    t = New ADOX.Table
    t.Name = tn


    ' テーブルを追加
    cat.Tables.Append(t)


    ' テーブル・カラムオブジェクトにカラムを定義
    col = cat.Tables(tn).Columns

    ln = col.Count()
    col.Append("denpyono", ADOX.DataTypeEnum.adVarWChar, 8)
    col.Append("meisyo", ADOX.DataTypeEnum.adVarWChar, 32)
    col.Append("text", ADOX.DataTypeEnum.adVarWChar, 255)
    col.Append("barcodetext", ADOX.DataTypeEnum.adVarWChar, 255)

    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc

    ' ln is 4 here, so the twenty-two integer columns take indexes 4 to 25 and all receive Default
    ' 0.
    ln = col.Count()
    col.Append("meisaino", ADOX.DataTypeEnum.adInteger)
    col.Append("x0", ADOX.DataTypeEnum.adInteger)
    col.Append("y0", ADOX.DataTypeEnum.adInteger)
    col.Append("x1", ADOX.DataTypeEnum.adInteger)
    col.Append("y1", ADOX.DataTypeEnum.adInteger)
    col.Append("w", ADOX.DataTypeEnum.adInteger)
    col.Append("h", ADOX.DataTypeEnum.adInteger)
    col.Append("waku_x0", ADOX.DataTypeEnum.adInteger)
    col.Append("waku_y0", ADOX.DataTypeEnum.adInteger)
    col.Append("waku_x1", ADOX.DataTypeEnum.adInteger)
    col.Append("waku_y1", ADOX.DataTypeEnum.adInteger)
    col.Append("fontsizeidx", ADOX.DataTypeEnum.adInteger)
    col.Append("fontnameidx", ADOX.DataTypeEnum.adInteger)
    col.Append("controltype", ADOX.DataTypeEnum.adInteger)
    col.Append("widthidx", ADOX.DataTypeEnum.adInteger) '2008
    col.Append("fontbold", ADOX.DataTypeEnum.adInteger)
    col.Append("fontunderline", ADOX.DataTypeEnum.adInteger)
    col.Append("fontitalic", ADOX.DataTypeEnum.adInteger)
    col.Append("fonttorikesi", ADOX.DataTypeEnum.adInteger) '2008
    col.Append("fonthanten", ADOX.DataTypeEnum.adInteger) '2008
    col.Append("barcodesyuruivalidx", ADOX.DataTypeEnum.adInteger)
    col.Append("texttype", ADOX.DataTypeEnum.adInteger)

    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc
    ' ln is now 26, so only gazoupath at index 26 gets Allow Zero Length.
    ln = col.Count()
    col.Append("gazoupath", ADOX.DataTypeEnum.adVarWChar, 255)

    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc

    ln = col.Count()

    col.Append("kaiten", ADOX.DataTypeEnum.adInteger)
    col.Append("fillpatternidx", ADOX.DataTypeEnum.adInteger)
    col.Append("baiwIdx", ADOX.DataTypeEnum.adInteger)
    col.Append("baihIdx", ADOX.DataTypeEnum.adInteger)
    col.Append("showbcmoji", ADOX.DataTypeEnum.adInteger) '以上　外さない事
    col.Append("qrsize", ADOX.DataTypeEnum.adInteger)
    col.Append("mojisu", ADOX.DataTypeEnum.adInteger)

    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc

    ln = col.Count()
    ' The binary image column gets Allow Zero Length like the text columns, not a default value.
    col.Append("gazouimage", ADOX.DataTypeEnum.adLongVarBinary)

    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc

    ln = col.Count()

    col.Append("retsusu", ADOX.DataTypeEnum.adInteger)
    col.Append("datetype", ADOX.DataTypeEnum.adInteger)

    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc
    ln = col.Count()
    col.Append("barcodefont", ADOX.DataTypeEnum.adVarWChar, 30)
    col.Append("fontname", ADOX.DataTypeEnum.adVarWChar, 255)

    'OLEDB:Allow Zero Length プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Jet OLEDB:Allow Zero Length").Value = True
    Next lc

    ln = col.Count()
    col.Append("nagasa", ADOX.DataTypeEnum.adInteger)
    col.Append("suihei", ADOX.DataTypeEnum.adInteger)
    col.Append("objectorder", ADOX.DataTypeEnum.adInteger)
    col.Append("orikaesi", ADOX.DataTypeEnum.adInteger)
    col.Append("kaigyoryo", ADOX.DataTypeEnum.adInteger)    'インデント
    col.Append("propo", ADOX.DataTypeEnum.adInteger)
    col.Append("nissufugou", ADOX.DataTypeEnum.adInteger)
    col.Append("nissu", ADOX.DataTypeEnum.adInteger)
    col.Append("ketakugiri", ADOX.DataTypeEnum.adInteger)
    'デフォルト値プロパテY追加
    For lc = ln To col.Count() - 1
        cat.Tables(tn).Columns(lc).Properties("Default").Value = 0
    Next lc
    '捨て
    col = Nothing

    ' テーブル・キーオブジェクトを生成
    k = New ADOX.Key
    k.Name = "ClientNoIDX"
    k.Type = ADOX.KeyTypeEnum.adKeyPrimary

    ' プライマリーキー定義
    k.RelatedTable = tn
    ' The key spans denpyono and meisaino, so one denpyono may have many rows as long as each
    ' meisaino differs.
    k.Columns.Append("denpyono", ADOX.DataTypeEnum.adVarWChar)
    k.Columns.Append("meisaino", ADOX.DataTypeEnum.adVarWChar)

    ' キーをテーブルに追加
    cat.Tables(tn).Keys.Append(k, ADOX.KeyTypeEnum.adKeyPrimary)

    If gcDatabaseType = 1 Then
        gsConvertDB(db, tn)
    End If

    Exit Sub

tidyup:
    ' Same drop-and-retry as the header table: the existing tn is removed and the failing
    ' statement runs again.
    If Err.Number = -2147217857 Then
        cat.Tables.Delete(tn)
        Resume
    End If
    MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")

    End
End Sub

End Module
