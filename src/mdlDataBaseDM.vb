' Creates the schema of several Jet tables through ADOX and seeds some of them with starting rows.
' Each MakeTable routine binds a new Catalog to either the caller's connection or gvConnectWC,
' depending on gcDatabaseType. It appends an empty table named tn and adds columns in groups,
' setting Default 0 on integer groups and Allow Zero Length on text groups. Every MakeTable
' routine except バックアップ設定_MakeTable then defines a primary key. The MakeRecord routines insert
' through gvConnectM with positional INSERT statements, so their value order must match the column
' order built here. One specific error code makes a MakeTable routine drop tn and retry, and any
' other error ends the program.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module mdlDataBaseDM
	'   テーブルＳＥＴＴＥＩ関連
	'============================================================
	'
	' 関数名:  settei_MakeTable
	' 機能:    設定データを保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub settei_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        ' Every failure in this routine goes to ErrTrap, which either deletes tn and retries or
        ' ends the whole program; nothing is returned to the caller.
        On Error GoTo ErrTrap

        Dim i As Short
        Dim X As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iDex As ADOX.Key

        oDBSakusei = New ADOX.Catalog
        ' A gcDatabaseType of 0 builds the table in the caller's db, and any other value builds it
        ' through gvConnectWC. Only the value 1 later passes db to gsConvertDB.
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If
        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        ' The table is appended empty and then looked up again by tn, so the columns, properties
        ' and key below go onto the catalog's table of that name.
        oDBSakusei.Tables.Append(tTable)

        ' X is set to .Count before each group of appends so that the loop after the group touches
        ' only the columns just added. For example, after the three integers Count is 3, so
        ' yobidasibunsyo is column 3 and its loop runs from i = 3 to 3.
        With oDBSakusei.Tables(tn).Columns
            X = .Count
            '   フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            .Append("monitorno", ADOX.DataTypeEnum.adInteger, 0)        '１  (   0)
            .Append("matijikan", ADOX.DataTypeEnum.adInteger, 0)        '２  (   8)
            .Append("yobidasion", ADOX.DataTypeEnum.adInteger, 0)       '３  (  12)
            ' This first loop starts at 0 rather than X; on the freshly appended table that covers
            ' exactly the three integer columns, indices 0 to 2.
            For i = 0 To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i

            X = .Count
            ' Text groups get Allow Zero Length so that an INSERT may store '' in them;
            ' settei_MakeRecord relies on this for its string values.
            .Append("yobidasibunsyo", ADOX.DataTypeEnum.adVarWChar, 100) '４  (  16)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

            X = .Count
            .Append("kiekata", ADOX.DataTypeEnum.adInteger, 0)          '５  (  18)
            .Append("deljikan", ADOX.DataTypeEnum.adInteger, 0)         '6  (  22)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i

            X = .Count
            .Append("commentu1", ADOX.DataTypeEnum.adVarWChar, 34)      '7  (  22)
            .Append("commentu2", ADOX.DataTypeEnum.adVarWChar, 34)      '8  (  24)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

            X = .Count
            .Append("selectcmt", ADOX.DataTypeEnum.adInteger, 0)        '9  (  36)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i

            X = .Count
            .Append("nolabel", ADOX.DataTypeEnum.adVarWChar, 12)        '10  (  24)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

            X = .Count
            .Append("wakusu", ADOX.DataTypeEnum.adInteger, 0)        '11  (  24)
            .Append("soundstart", ADOX.DataTypeEnum.adInteger, 0)        '12  (  24)
            .Append("nowcall", ADOX.DataTypeEnum.adInteger, 0)        '13  (  24)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i


            ' kigou becomes column 13, so the table ends with fourteen columns in the order
            ' settei_MakeRecord supplies its fourteen values.
            X = .Count
            .Append("kigou", ADOX.DataTypeEnum.adLongVarWChar, 0)  'コメント内に使用する記号
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

        End With

        '   主キーの定義
        iDex = New ADOX.Key
        iDex.Name = "ClientNoIDX"
        iDex.Type = ADOX.KeyTypeEnum.adKeyPrimary
        iDex.RelatedTable = tn
        ' The key has the single column monitorno, so every settei row needs a distinct monitorno;
        ' settei_MakeRecord uses 0.
        iDex.Columns.Append("monitorno", ADOX.DataTypeEnum.adVarWChar, 0)
        oDBSakusei.Tables(tn).Keys.Append(iDex)

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' For this one error code the handler deletes tn and Resume re-runs the statement that
        ' raised the error. Any other code shows tn with the error text and number, then End stops
        ' the program.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

    ''' <summary>
    ''' Inserts the single starting row of settei through gvConnectM, not through the db given to
    ''' settei_MakeTable, so that connection must already reach a table named settei.
    ''' </summary>
    Public Sub settei_MakeRecord()
        On Error GoTo ErrTrap

        Dim strSQL As String

        ' No column list is given, so the fourteen values are matched by position to the columns
        ' in the order settei_MakeTable appends them. Adding or moving a column there needs the
        ' same change here.
        strSQL = "INSERT INTO settei VALUES ("
        ' This first value fills the key column monitorno, so a second call hits a duplicate key,
        ' reaches ErrTrap and ends the program.
        strSQL = strSQL & "       0"
        strSQL = strSQL & "   ,   6"
        strSQL = strSQL & "   ,   1"
        strSQL = strSQL & "   ,   'ばんごうふだ＊ばんのかた　おはいりください'"
        strSQL = strSQL & "   ,   1"
        strSQL = strSQL & "   ,   0"
        strSQL = strSQL & "   ,   '   ただいま'"
        strSQL = strSQL & "   ,   '                をお呼びしています'"
        strSQL = strSQL & "   ,   0"
        strSQL = strSQL & "   ,   '呼出済番号'"
        strSQL = strSQL & "   ,   1"
        strSQL = strSQL & "   ,   0"
        strSQL = strSQL & "   ,   0"
        ' The last value fills the long text column kigou.
        strSQL = strSQL & "   ,   '（）【】・、。．：'"
        strSQL = strSQL & ")"
        gvConnectM.Execute(strSQL)

        Exit Sub

' Errors are not retried here: the message is shown and End stops the program.
ErrTrap:
        MsgBox("settei_MakeRecord:" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

    ''' <summary>
    ''' Seeds hakkenkisettei, a table not built in this module, with one row of sixteen positional
    ''' values through gvConnectM.
    ''' </summary>
    Public Sub hakkenkisettei_MakeRecord()
        On Error GoTo ErrTrap

        Dim strSQL As String

        ' Without a column list, the sixteen values must match that table's column count and order
        ' exactly, or Execute raises an error and ErrTrap ends the program.
        strSQL = "INSERT INTO hakkenkisettei VALUES ("
        strSQL = strSQL & "       1"        'バーコードﾀｲﾌﾟ
        strSQL = strSQL & "   ,   0"        '印刷形式
        strSQL = strSQL & "   ,   0"        '序番のみの印刷
        strSQL = strSQL & "   ,   0"        'キャッシュタイプ
        strSQL = strSQL & "   ,   1"        '低速用ポート
        strSQL = strSQL & "   ,   0"        '企業ロゴ印刷
        strSQL = strSQL & "   ,   0"        '発券機番号
        strSQL = strSQL & "   ,   0"        '地区番号
        strSQL = strSQL & "   ,   'ばんごうふだ＊ばんのかた　おはいりください'"
        strSQL = strSQL & "   ,   '受 付 票'"
        ' These three '' values can only be stored in text columns that accept zero-length
        ' strings.
        strSQL = strSQL & "   ,   ''"
        strSQL = strSQL & "   ,   ''"
        strSQL = strSQL & "   ,   ''"
        strSQL = strSQL & "   ,   '発券ボタンを押してください'"
        strSQL = strSQL & "   ,   '順番にお呼びしますので、番号札を持ってお待ちください。'"
        strSQL = strSQL & "   ,   6"        '設定数
        strSQL = strSQL & ")"
        gvConnectM.Execute(strSQL)

        Exit Sub

ErrTrap:
        MsgBox("settei_MakeRecord:" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

	'   テーブルバックアップ履歴Ａ関連
	'============================================================
	'
	' 関数名:  バックアップ履歴A_MakeTable
	' 機能:    バックアップ履歴を保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub バックアップ履歴A_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        ' Errors follow the same drop-and-retry or end-program handling as settei_MakeTable.
        On Error GoTo ErrTrap

        Dim i As Short
        Dim X As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iDex As ADOX.Key

        oDBSakusei = New ADOX.Catalog
        ' The connection choice is the same as in settei_MakeTable: db when gcDatabaseType is 0,
        ' otherwise gvConnectWC.
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If

        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        oDBSakusei.Tables.Append(tTable)

        With oDBSakusei.Tables(tn).Columns
            '  フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            .Append("Hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
            ' Hizuke holds at most 8 characters and Jikan at most 6.
            .Append("Jikan", ADOX.DataTypeEnum.adVarWChar, 6)

            ' Here X is the full count, 2, so the loop marks both text columns as accepting ''.
            X = .Count
            For i = 0 To X - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i
        End With

        '   主キーの定義　（キー情報領域）
        iDex = New ADOX.Key
        ' インデックスオブジェクトの生成
        iDex.Name = tn & "MainKey"
        ' インデックス名の設定
        iDex.Type = ADOX.KeyTypeEnum.adKeyPrimary
        ' インデックスを主キーに指定
        iDex.RelatedTable = tn
        ' インデックスに関連付けるテーブル名を指定
        iDex.Columns.Append("Hizuke", ADOX.DataTypeEnum.adVarWChar)
        iDex.Columns.Append("Jikan", ADOX.DataTypeEnum.adVarWChar)
        oDBSakusei.Tables(tn).Keys.Append(iDex)
        ' 生成したインデックスをコレクションに追加

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）

        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' Deleting tn and resuming lets the failing statement run again against a fresh catalog
        ' state; other codes end the program.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

	'   テーブルバックアップ設定関連
	'============================================================
	'
	' 関数名:  バックアップ設定_MakeTable
	' 機能:    バックアップ設定を保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub バックアップ設定_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        On Error GoTo ErrTrap

        Dim i As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iColumn As ADOX.Column

        ' Builds a table of integer columns only, with no key, under the same connection rules as
        ' the other MakeTable routines.
        oDBSakusei = New ADOX.Catalog
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If
        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        oDBSakusei.Tables.Append(tTable)

        ' No primary key is defined for this table, so the database accepts duplicate rows.
        With oDBSakusei.Tables(tn).Columns
            '  フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            .Append("KubunB", ADOX.DataTypeEnum.adInteger, 0)
            ' Ten integer columns result, KubunB through Youbi6 at indices 0 to 9.
            .Append("HizukeA", ADOX.DataTypeEnum.adInteger, 0)
            .Append("HizukeI", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi0", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi1", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi2", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi3", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi4", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi5", ADOX.DataTypeEnum.adInteger, 0)
            .Append("Youbi6", ADOX.DataTypeEnum.adInteger, 0)

            ' The loop can start at 0 because every column here is an integer that should default
            ' to 0; iColumn holds each column in turn.
            For i = 0 To .Count - 1
                iColumn = oDBSakusei.Tables(tn).Columns.Item(i)
                iColumn.Properties("Default").Value = 0
            Next i

        End With

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' The same single error code triggers delete-and-retry; anything else shows a message and
        ' ends the program.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

	'   テーブルバックアップチェック関連
	'============================================================
	'
	' 関数名:  バックアップチェック_MakeTable
	' 機能:    バックアップチェックを保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub バックアップチェック_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        ' Builds the same two-column layout and composite key as バックアップ履歴A_MakeTable, only under a
        ' different tn, so a change to one layout does not carry over to the other.
        On Error GoTo ErrTrap

        Dim i As Short
        Dim X As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iDex As ADOX.Key

        oDBSakusei = New ADOX.Catalog
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If

        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        oDBSakusei.Tables.Append(tTable)

        With oDBSakusei.Tables(tn).Columns
            '  フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            .Append("Hizuke", ADOX.DataTypeEnum.adVarWChar, 8)
            .Append("Jikan", ADOX.DataTypeEnum.adVarWChar, 6)

            ' X is 2 here, so both Hizuke and Jikan accept ''.
            X = .Count
            For i = 0 To X - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i
        End With

        '   主キーの定義　（キー情報領域）
        iDex = New ADOX.Key
        ' インデックスオブジェクトの生成
        iDex.Name = tn & "MainKey"
        ' インデックス名の設定
        iDex.Type = ADOX.KeyTypeEnum.adKeyPrimary
        ' インデックスを主キーに指定
        iDex.RelatedTable = tn
        ' インデックスに関連付けるテーブル名を指定
        iDex.Columns.Append("Hizuke", ADOX.DataTypeEnum.adVarWChar)
        iDex.Columns.Append("Jikan", ADOX.DataTypeEnum.adVarWChar)
        oDBSakusei.Tables(tn).Keys.Append(iDex)
        ' 生成したインデックスをコレクションに追加

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）

        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' This is the same handling as the other MakeTable routines: one code drops tn and
        ' retries, and the rest end the program.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

	'   テーブルYOBIDASI関連
	'============================================================
	'
	' 関数名:  yobidashi_MakeTable
	' 機能:    呼出データを保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub yobidashi_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        On Error GoTo ErrTrap

        Dim i As Short
        Dim X As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iDex As ADOX.Key

        oDBSakusei = New ADOX.Catalog
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If
        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        oDBSakusei.Tables.Append(tTable)

        With oDBSakusei.Tables(tn).Columns
            '   フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            X = .Count
            .Append("shinsatsu", ADOX.DataTypeEnum.adInteger, 0)        '１  (   0)
            .Append("nowcall", ADOX.DataTypeEnum.adInteger, 0)        '１  (   0)
            .Append("matininzu", ADOX.DataTypeEnum.adInteger, 0)        '２  (   8)
            .Append("matijikan", ADOX.DataTypeEnum.adInteger, 0)        '３  (  12)
            .Append("saisyuno", ADOX.DataTypeEnum.adInteger, 0)        '４  (  16)
            .Append("hakkenmaisu", ADOX.DataTypeEnum.adInteger, 0)        '４  (  16)
            .Append("kaishino", ADOX.DataTypeEnum.adInteger, 0)        '５  (  20)
            ' Starting at 0 covers all seven integer columns, indices 0 to 6, since the table had
            ' no columns before them.
            For i = 0 To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i


            ' meisyo becomes column 7 and hakkensyurui column 8, giving nine columns in all, which
            ' matches the nine values yobidashi_MakeRecord inserts.
            X = .Count
            .Append("meisyo", ADOX.DataTypeEnum.adVarWChar, 12)         '６  (  24)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

            X = .Count
            .Append("hakkensyurui", ADOX.DataTypeEnum.adInteger, 0)        '１０  (  24)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i

        End With

        '   主キーの定義
        iDex = New ADOX.Key
        iDex.Name = "ClientNoIDX"
        iDex.Type = ADOX.KeyTypeEnum.adKeyPrimary
        iDex.RelatedTable = tn
        ' The key is on shinsatsu alone; yobidashi_MakeRecord gives it 1 to 6, one row per value.
        iDex.Columns.Append("shinsatsu", ADOX.DataTypeEnum.adVarWChar, 0)
        oDBSakusei.Tables(tn).Keys.Append(iDex)

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' Only this error code leads to deleting tn and resuming; other codes show the table name
        ' and end the program.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

    ''' <summary>
    ''' This routine has no error trap, so a failed INSERT, such as a duplicate shinsatsu on a
    ''' second call, raises the error to the caller instead of ending the program.
    ''' </summary>
    Public Sub yobidashi_MakeRecord()

        Dim i As Short
        Dim strSQL As String

        ' Each pass inserts one row whose first column, shinsatsu, is the loop counter; for
        ' example, i = 3 gives a row starting with 3.
        For i = 1 To 6
            ' The values are positional again, nine of them in yobidashi_MakeTable's column order,
            ' and the table name is fixed as yobidashi regardless of the tn used to create it.
            strSQL = "INSERT INTO yobidashi VALUES ("
            strSQL = strSQL & "        " & CStr(i)
            strSQL = strSQL & "   ,   0"
            strSQL = strSQL & "   ,   0"
            strSQL = strSQL & "   ,   6"
            strSQL = strSQL & "   ,   0"
            strSQL = strSQL & "   ,   40"
            strSQL = strSQL & "   ,   1"
            ' meisyo is inserted as '', which works because yobidashi_MakeTable set Allow Zero
            ' Length on it.
            strSQL = strSQL & "   ,  ''"
            strSQL = strSQL & "   ,   0"
            strSQL = strSQL & ")"
            gvConnectM.Execute(strSQL)
        Next i
    End Sub

	'   テーブルバーコードフォント関連
	'============================================================
	'
	' 関数名:  バーコードフォント_MakeTable
	' 機能:    バーコードフォントを保存するテーブルを作成する
	'
	'
	' 引数:    db(Connectionオブジェクト)
	'            テーブル作成先のデータベース
	'          tn(String)
	'            テーブル名称
	'
	' 戻り値:  なし
	'
	'
	'============================================================
    Public Sub バーコードフォント_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        On Error GoTo ErrTrap

        Dim i As Short
        Dim X As Short
        Dim tTable As ADOX.Table
        Dim oDBSakusei As ADOX.Catalog
        Dim iDex As ADOX.Key

        ' The connection choice is the same as above: db for gcDatabaseType 0, gvConnectWC
        ' otherwise, with gsConvertDB run only for 1.
        oDBSakusei = New ADOX.Catalog
        If gcDatabaseType = 0 Then    'ＭＳ　ＡＣＣＥＳＳ使用チェック
            oDBSakusei.let_ActiveConnection(db)
        Else
            oDBSakusei.let_ActiveConnection(gvConnectWC)
        End If
        tTable = New ADOX.Table

        '   テーブル名称設定、テーブル定義実施
        tTable.Name = tn
        oDBSakusei.Tables.Append(tTable)

        With oDBSakusei.Tables(tn).Columns
            '   フィールド定義情報領域
            '       カラム("フィールドの名前", データタイプ, 長さ)
            '       Ｓｔｒｉｎｇ　：　adVarWChar
            '       Ｉｎｔｅｇｅｒ　：　adInteger
            '       Ｂｏｏｌｅａｎ　：　adBoolean
            '       Ｂｙｔｅｓ　：　adLongVarWChar、Support Max Length="0"
            X = .Count
            ' meisyo is column 0, holds up to 30 characters and accepts ''; meisaino follows as
            ' column 1.
            .Append("meisyo", ADOX.DataTypeEnum.adVarWChar, 30)
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next i

            X = .Count
            .Append("meisaino", ADOX.DataTypeEnum.adInteger, 0)        '１  (   0)
            ' This loop starts at X, so it sets Default 0 on meisaino only and not on the text
            ' column meisyo.
            For i = X To .Count - 1
                oDBSakusei.Tables(tn).Columns(i).Properties("Default").Value = 0
            Next i

        End With

        '   主キーの定義
        iDex = New ADOX.Key
        iDex.Name = "ClientNoIDX"
        iDex.Type = ADOX.KeyTypeEnum.adKeyPrimary
        iDex.RelatedTable = tn
        ' meisaino is the primary key, so every row needs a distinct meisaino.
        iDex.Columns.Append("meisaino", ADOX.DataTypeEnum.adVarWChar, 0)
        oDBSakusei.Tables(tn).Keys.Append(iDex)

        '   加工：データ変換（ｃｓｖ⇒Ｍbd）
        If gcDatabaseType = 1 Then
            gsConvertDB(db, tn)
        End If

        Exit Sub

        '   エラートラップ
ErrTrap:
        ' On this code the table is dropped and the failing statement is retried; any other error
        ' ends the program after the message.
        If Err.Number = -2147217857 Then
            oDBSakusei.Tables.Delete(tn)
            Resume
        End If
        '   予期せぬエラーの場合
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

End Module
