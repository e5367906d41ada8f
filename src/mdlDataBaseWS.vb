' Opens the LBY.LB database in gvWorkPath on gvConnectY, builds it with empty tables when it
' cannot be opened, and then brings an older file up to the current schema. gsOpenDataBaseSY runs
' a fixed sequence: compact a file whose engine type reads 4, create the W_修正 queue table, drop
' any leftover WORKTBL, then run the checks. CheckDatabase2 to 7 each inspect one column and, when
' it is missing or still in its old form, call an UpdateDatabase routine that alters the table and
' queues its name through SetTable, while CheckDatabase8 rebuilds FormPosition by itself when a
' column type is outdated. RemakeTable then recreates every queued table from its MakeTable
' definition, carrying rows over through WORKTBL, and the queue is dropped. Many routines branch
' on gcDatabaseType, using ADOX catalog edits when it is 0 and SQL statements otherwise.
Option Strict Off
Option Explicit On

Imports ADOX
Imports ADODB
Module mdlDataBaseWS
	
	''' <summary>
	''' Entry point for the system database; on a normal return gvConnectY is open with a client
	''' cursor location and every upgrade step has run. Any error other than the handled
	''' &amp;H80004005 case shows a message box and ends the program.
	''' </summary>
	Public Sub gsOpenDataBaseSY()
		Dim u As String
		Dim objectAccess As Object
		
		On Error GoTo Error_Renamed
		
		gsSetHourGlassCursor()
		
		' A new Connection object is made on every call, so whatever gvConnectY held before is
		' replaced rather than reused.
		gvConnectY = New ADODB.Connection

		'Access .LBY
		u = "Provider=Microsoft.Jet.OLEDB.4.0;"
		u = u & "Data Source=" & gvWorkPath & "LBY.LB;"
		u = u & "Jet OLEDB:Engine Type=5;"
		u = u & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
		
		gvConnectY.Open(u)
		' Recordsets opened on this connection inherit the client cursor location; RemakeTable
		' depends on that to get a real RecordCount after MoveLast.
		gvConnectY.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' チェック
        CheckOldDatabase()

        ' 旧テーブルバックアップ
        W_修正_MakeTable()

        ' ワークテーブル削除
        DeleteWorkTable()

        ' チェック
        CheckDatabase2()
        ' Runs after CheckDatabase2 because UpdateDatabase3 copies from CardCom2, a column that
        ' UpdateDatabase2 adds to files lacking Daisu.
        CheckDatabase3()
        CheckDatabase4()
        CheckDatabase5()
        CheckDatabase6()
        CheckDatabase7()
        ' Runs after CheckDatabase4, since it reads FormPosition.TopPosition, which
        ' UpdateDatabase4 produces by renaming Top in files that still have it.
        CheckDatabase8()

        ' コネクションチェック
        gsNullCheck(gvConnectY)

        ' 旧テーブルに基づいてテーブル再作成
        RemakeTable()

        ' 修正テーブル削除
        Dim s As String
        ' RemakeTable has consumed the queue by now; dropping W_修正 leaves only the application
        ' tables, and W_修正_MakeTable creates it again on the next call.
        s = "DROP TABLE W_修正"
        gvConnectY.Execute(s)

        ' The cursor is restored only on this success path; the error handler either resumes into
        ' the sequence above or ends the program.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		Exit Sub
		
' Error &H80004005 from any step above lands here, not only from the first Open. Only while the
' connection is still closed is the file created, the empty tables built, and the connection closed
' again, because Resume re-runs the failing statement. When the file was missing, that statement is
' the Open call, which then must find the connection closed.
Error_Renamed: 
		Select Case Err.Number
			
			Case &H80004005
				If gvConnectY.State <> ADODB.ObjectStateEnum.adStateClosed Then
					Call MsgBox("gsOpenDBaseSY：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
					End
				End If
				'Access指定ＤＢがない場合
				' 空のLBYを作成
				objectAccess = CreateObject("ADOX.Catalog")
				
				'Access .LBY
				u = "Provider=Microsoft.Jet.OLEDB.4.0;"
				u = u & "Data Source=" & gvWorkPath & "LBY.LB;"
				u = u & "Jet OLEDB:Engine Type=5;"
				u = u & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
				
				' ADOX.Catalog.Create builds a new, empty database file from the same connection
				' string the failed Open used.
				objectAccess.Create(u)
				
				gvConnectY.Open(u)

				' 新テーブルの生成
				システム_MakeTable(gvConnectY, "システム")
				システム_MakeRecord()
				FormPosition_MakeTable(gvConnectY, "FormPosition")
				ControlValue_MakeTable(gvConnectY, "ControlValue")
				' The connection is closed so that Resume re-runs the Open at the top, which sets
				' the cursor location and walks the whole check sequence; because these tables
				' come from the same MakeTable routines the rebuild uses, each check finds its
				' column already in current form and nothing is queued.
				gvConnectY.Close()
				
				Resume 
				
			Case Else
                ' Any other error number is fatal: the message shows its text and number and End
                ' stops the program.
                Call MsgBox("gsOpenDBaseSY：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
                End
				
		End Select
		
	End Sub

    ''' <summary>
    ''' Drops WORKTBL when a catalog scan finds it, so that RemakeTable2, whose SELECT INTO creates
    ''' WORKTBL, does not meet a table of that name left behind by an earlier run.
    ''' </summary>
    Private Sub DeleteWorkTable()
        Dim cnt As Short
        Dim tbl As Catalog
        Dim s As String
        Dim ifChk As Boolean

        tbl = New Catalog
        tbl.let_ActiveConnection(gvConnectY)

        ifChk = False
        ' テーブルの存在チェック
        For cnt = 0 To tbl.Tables.Count - 1
            ' The comparison is exact and binary, as no Option Compare is set, so only a table
            ' named exactly WORKTBL matches; the loop keeps scanning after a hit.
            If tbl.Tables(cnt).Name = "WORKTBL" Then
                ifChk = True
            End If
        Next

        tbl = Nothing

        If ifChk = True Then
            s = "DROP TABLE WORKTBL"
            gvConnectY.Execute(s)
        End If

    End Sub

    ''' <summary>
    ''' Acts only for gcDatabaseType 0: when the open file's Jet OLEDB:Engine Type property reads 4,
    ''' the file is closed, compacted into a copy through connection strings that request Engine
    ''' Type 5, swapped in and reopened. The result is True only in that case and stays False
    ''' otherwise.
    ''' </summary>
    Private Function CheckOldDatabase() As Boolean
        If gcDatabaseType = 0 Then
            If gvConnectY.Properties.Item("Jet OLEDB:Engine Type").Value = 4 Then
                CloseDatabase()
                CompactDatabase()
                OpenDataBase()

                CheckOldDatabase = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Releases the global connection so the file is not held open during compaction; gvConnectY
    ''' stays Nothing until OpenDataBase runs.
    ''' </summary>
    Private Sub CloseDatabase()
        gvConnectY.Close()
        gvConnectY = Nothing
    End Sub

    ''' <summary>
    ''' Reconnects after compaction and repeats the client cursor setting, since the new Connection
    ''' object does not carry over the one applied in gsOpenDataBaseSY.
    ''' </summary>
    Private Sub OpenDataBase()
        Dim u As String

        gvConnectY = New ADODB.Connection
        u = GetConnectString("LBY.LB")

        gvConnectY.Open(u)
        gvConnectY.CursorLocation = ADODB.CursorLocationEnum.adUseClient

    End Sub
    ''' <summary>
    ''' JRO writes the compacted copy to $LBY.LB beside the original; the original is then deleted
    ''' and the copy renamed into its place. The connection must be closed first, and the
    ''' destination name must not already exist for the compaction to succeed.
    ''' </summary>
    Private Sub CompactDatabase()
        Dim je As New JRO.JetEngine
        je.CompactDatabase(GetConnectString("LBY.LB"), GetConnectString("$LBY.LB"))

        Kill(gvWorkPath & "LBY.LB")
        Rename(gvWorkPath & "$LBY.LB", gvWorkPath & "LBY.LB")

    End Sub
    ''' <summary>
    ''' Builds the Jet connection string for a file name relative to gvWorkPath; for example f =
    ''' "$LBY.LB" yields Data Source set to gvWorkPath followed directly by $LBY.LB, so gvWorkPath
    ''' has to end with a path separator already.
    ''' </summary>
    Private Function GetConnectString(ByRef f As String) As String
        Dim u As String

        u = "Provider=Microsoft.Jet.OLEDB.4.0;"
        u = u & "Data Source=" & gvWorkPath & f & ";"
        u = u & "Jet OLEDB:Engine Type=5;"
        u = u & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        GetConnectString = u
    End Function
    ''' <summary>
    ''' Upgrade gate keyed on the システム column Daisu: a table without it has not yet had
    ''' UpdateDatabase2 applied.
    ''' </summary>
    Private Sub CheckDatabase2()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("システム", gvConnectY)

        With rs
            ff = False
            ' Only the Fields collection of the default recordset is read, so the check works the
            ' same on a table with no rows.
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "Daisu" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = False Then

            UpdateDatabase2()

        End If

    End Sub
    ''' <summary>
    ''' Gate keyed on CardCom1: its absence means the old CardCom and CardCom2 pair has not yet been
    ''' converted by UpdateDatabase3.
    ''' </summary>
    Private Sub CheckDatabase3()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("システム", gvConnectY)

        With rs
            ff = False
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "CardCom1" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = False Then

            UpdateDatabase3()

        End If

    End Sub

    ''' <summary>
    ''' Inverted gate: UpdateDatabase4 runs while the old column Top is still present in
    ''' FormPosition, because its job is to rename that column away.
    ''' </summary>
    Private Sub CheckDatabase4()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("FormPosition", gvConnectY)

        With rs
            ff = False
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "Top" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = True Then

            UpdateDatabase4()

        End If

    End Sub
    ''' <summary>
    ''' Gate keyed on IPAddress, the single column UpdateDatabase5 adds.
    ''' </summary>
    Private Sub CheckDatabase5()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("システム", gvConnectY)

        With rs
            ff = False
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "IPAddress" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = False Then

            UpdateDatabase5()

        End If

    End Sub
    ''' <summary>
    ''' Gate keyed on AddUSERID, which UpdateDatabase6 adds together with AddPASSWD.
    ''' </summary>
    Private Sub CheckDatabase6()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("システム", gvConnectY)

        With rs
            ff = False
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "AddUSERID" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = False Then

            UpdateDatabase6()

        End If

    End Sub

    ''' <summary>
    ''' Gate keyed on CardIP1, which UpdateDatabase7 adds along with six other card columns.
    ''' </summary>
    Private Sub CheckDatabase7()
        Dim rs As ADODB.Recordset
        Dim f_cnt As Short
        Dim s As String
        Dim ff As Boolean
        Dim cnt As Short
        Dim max As Short

        rs = New ADODB.Recordset
        rs.Open("システム", gvConnectY)

        With rs
            ff = False
            max = .Fields.Count
            For cnt = 0 To max - 1
                ' ファイルの存在チェック
                If .Fields(cnt).Name = "CardIP1" Then
                    ff = True
                End If
            Next
            .Close()
        End With

        rs = Nothing

        If ff = False Then

            UpdateDatabase7()

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other checks this tests a column's type, not its presence: when
    ''' FormPosition.TopPosition is adSmallInt, the table is rebuilt so the column becomes the
    ''' adInteger that FormPosition_MakeTable defines, after which the test is false on every later
    ''' start.
    ''' </summary>
    Private Sub CheckDatabase8()
        Dim rs As ADODB.Recordset
        Dim s As String
        Dim ff As Boolean

        rs = New ADODB.Recordset
        ff = False

        rs.Open("FormPosition", gvConnectY)
        With rs
            If .Fields("TopPosition").Type = ADODB.DataTypeEnum.adSmallInt Then
                ff = True
            End If
            .Close()
        End With
        rs = Nothing

        If ff = True Then
            'テーブル作成・消去
            s = "SELECT * INTO W_FormPosition FROM FormPosition"

            gvConnectY.BeginTrans()
            gvConnectY.Execute(s)
            gvConnectY.CommitTrans()

            s = "DROP TABLE FormPosition"
            gvConnectY.BeginTrans()
            gvConnectY.Execute(s)
            gvConnectY.CommitTrans()

            ' FormPosition_MakeTable creates TopPosition and LeftPosition as adInteger with
            ' default 0, which is what makes the adSmallInt test fail on the next run.
            FormPosition_MakeTable(gvConnectY, "FormPosition")

            s = "INSERT INTO FormPosition SELECT * FROM W_FormPosition"
            gvConnectY.BeginTrans()
            gvConnectY.Execute(s)
            gvConnectY.CommitTrans()


            s = "DROP TABLE W_FormPosition"
            gvConnectY.BeginTrans()
            gvConnectY.Execute(s)
            gvConnectY.CommitTrans()
        End If

    End Sub

    ''' <summary>
    ''' Adds IPAddress to システム, blanks it on every existing row and queues システム for rebuilding.
    ''' </summary>
    Private Sub UpdateDatabase5()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim fields As Columns
        Dim field As Column
        Dim cnt1 As Short
        Dim cnt2 As Short

        objectAccess = New Catalog

        If gcDatabaseType = 0 Then
            'Access
            gvConnectY.BeginTrans()

            objectAccess.let_ActiveConnection(gvConnectY)


            fields = objectAccess.Tables("システム").Columns

            ' FieldNo holds the column count before the append, so the loop below touches only the
            ' added column; with 40 existing columns it runs for index 40 alone.
            FieldNo = fields.Count '最初に入っていたフィールド数

            'フィールドを追加する
            fields.Append("IPAddress", ADOX.DataTypeEnum.adVarWChar, 64)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                ' New text columns must accept zero-length strings, otherwise Jet rejects the ''
                ' that the UPDATE below writes into them.
                objectAccess.Tables("システム").Columns(cnt1).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()


            gvConnectY.CommitTrans()

        Else
            'SQLSERVER

            s = "ALTER TABLE システム ADD IPAddress varchar(64) DEFAULT ''"
            gvConnectY.Execute(s)

        End If

        ' Existing rows get Null in a newly added column; this UPDATE replaces it with '' on every
        ' row, after either the ADOX or the SQL path.
        s = "    UPDATE システム"
        s = s & " SET IPAddress = ''"

        gvConnectY.Execute(s)

        objectAccess = Nothing

        ' Queues システム so RemakeTable later recreates it from システム_MakeTable and copies its rows
        ' back; queuing the same table several times costs nothing because RemakeTable takes
        ' distinct names.
        SetTable("システム")

    End Sub
    ''' <summary>
    ''' Same pattern as UpdateDatabase5 for the AddUSERID and AddPASSWD pair, 128 characters each.
    ''' </summary>
    Private Sub UpdateDatabase6()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim fields As Columns
        Dim field As Column
        Dim cnt1 As Short
        Dim cnt2 As Short

        objectAccess = New Catalog

        If gcDatabaseType = 0 Then
            'Access
            gvConnectY.BeginTrans()

            objectAccess.let_ActiveConnection(gvConnectY)


            fields = objectAccess.Tables("システム").Columns

            FieldNo = fields.Count '最初に入っていたフィールド数

            'フィールドを追加する
            fields.Append("AddUSERID", ADOX.DataTypeEnum.adVarWChar, 128)
            fields.Append("AddPASSWD", ADOX.DataTypeEnum.adVarWChar, 128)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                objectAccess.Tables("システム").Columns(cnt1).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()


            gvConnectY.CommitTrans()

        Else
            'SQLSERVER

            s = "ALTER TABLE システム ADD AddUSERID varchar(128) DEFAULT ''"
            ' Both columns are added by one ALTER TABLE statement with a comma-separated list.
            s = s & "                       , AddPASSWD varchar(128) DEFAULT ''"
            gvConnectY.Execute(s)

        End If

        s = "    UPDATE システム"
        s = s & " SET AddUSERID = ''"
        s = s & "   , AddPASSWD = ''"

        gvConnectY.Execute(s)

        objectAccess = Nothing

        SetTable("システム")

    End Sub

    ''' <summary>
    ''' Same pattern for three card IP columns, CardConnect2, CardConnect3, SerialNo3 and CardCom3.
    ''' </summary>
    Private Sub UpdateDatabase7()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim fields As Columns
        Dim field As Column
        Dim cnt1 As Short
        Dim cnt2 As Short

        objectAccess = New Catalog

        If gcDatabaseType = 0 Then
            'Access
            gvConnectY.BeginTrans()

            objectAccess.let_ActiveConnection(gvConnectY)


            fields = objectAccess.Tables("システム").Columns

            FieldNo = fields.Count '最初に入っていたフィールド数

            'フィールドを追加する
            fields.Append("CardIP1", ADOX.DataTypeEnum.adVarWChar, 64)
            fields.Append("CardIP2", ADOX.DataTypeEnum.adVarWChar, 64)
            fields.Append("CardIP3", ADOX.DataTypeEnum.adVarWChar, 64)
            fields.Append("CardConnect2", ADOX.DataTypeEnum.adVarWChar, 1)
            fields.Append("CardConnect3", ADOX.DataTypeEnum.adVarWChar, 1)
            fields.Append("SerialNo3", ADOX.DataTypeEnum.adVarWChar, 8)
            fields.Append("CardCom3", ADOX.DataTypeEnum.adVarWChar, 8)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                objectAccess.Tables("システム").Columns(cnt1).Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()


            gvConnectY.CommitTrans()

        Else
            'SQLSERVER

            s = "ALTER TABLE システム ADD CardIP1      varchar(64) DEFAULT ''"
            s = s & "                 , CardIP2      varchar(64) DEFAULT ''"
            s = s & "                 , CardIP3      varchar(64) DEFAULT ''"
            s = s & "                 , CardConnect2 varchar(1)  DEFAULT ''"
            s = s & "                 , CardConnect3 varchar(1)  DEFAULT ''"
            s = s & "                 , CardCom3     varchar(8)  DEFAULT ''"
            s = s & "                 , SerialNo3    varchar(8)  DEFAULT ''"
            gvConnectY.Execute(s)

        End If

        s = "    UPDATE システム"
        s = s & " SET CardIP1      = ''"
        s = s & "   , CardIP2      = ''"
        s = s & "   , CardIP3      = ''"
        ' Unlike the other new columns, CardConnect2 and CardConnect3 start as 'S' and CardCom3 as
        ' '0', the values システム_MakeRecord gives a new row.
        s = s & "   , CardConnect2 = 'S'"
        s = s & "   , CardConnect3 = 'S'"
        s = s & "   , CardCom3     = '0'"
        s = s & "   , SerialNo3    = ''"

        gvConnectY.Execute(s)

        objectAccess = Nothing

        SetTable("システム")

    End Sub

    ''' <summary>
    ''' Adds the integer columns Daisu and CardCom2 with default 0, sets both to 0 on every row and
    ''' queues システム; the CardCom2 added here is turned into a text column by UpdateDatabase3 when
    ''' CardCom1 is absent.
    ''' </summary>
    Private Sub UpdateDatabase2()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim fields As Columns
        Dim field As Column
        Dim cnt1 As Short

        objectAccess = New Catalog

        If gcDatabaseType = 0 Then
            'Access

            gvConnectY.BeginTrans()

            'Field を定義する
            objectAccess.let_ActiveConnection(gvConnectY)

            fields = objectAccess.Tables("システム").Columns

            FieldNo = fields.Count '最初に入っていたフィールド数

            'フィールドを追加する
            fields.Append("Daisu", ADOX.DataTypeEnum.adInteger)
            fields.Append("CardCom2", ADOX.DataTypeEnum.adInteger)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                field = objectAccess.Tables("システム").Columns(cnt1)
                ' The Default applies to rows inserted later; existing rows are set to 0 by the
                ' UPDATE at the end.
                field.Properties("Default").Value = 0
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()

            gvConnectY.CommitTrans()

        Else
            'SQLSERVER

            s = "ALTER TABLE システム ADD Daisu    integer DEFAULT 0"
            gvConnectY.Execute(s)
            s = "ALTER TABLE システム ADD CardCom2 integer DEFAULT 0"
            gvConnectY.Execute(s)

        End If

        s = "    UPDATE システム"
        s = s & " SET Daisu    = 0"
        s = s & "   , CardCom2 = 0"

        gvConnectY.Execute(s)

        objectAccess = Nothing
        SetTable("システム")

    End Sub

    ''' <summary>
    ''' Replaces the columns CardCom and CardCom2 by text columns CardCom1 and CardCom2 while
    ''' keeping their values. Because the new CardCom2 has the same name as one being dropped, the
    ''' values are first parked in CardCom1dummy and CardCom2dummy, the old columns are deleted, the
    ''' new ones added, and the final UPDATE copies the parked values across.
    ''' </summary>
    Private Sub UpdateDatabase3()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim fields As Columns
        Dim field As Column
        Dim cnt1 As Short
        Dim rs As Recordset

        objectAccess = New Catalog
        rs = New Recordset

        If gcDatabaseType = 0 Then
            'Access
            gvConnectY.BeginTrans()

            'Field を定義する
            objectAccess.let_ActiveConnection(gvConnectY)

            fields = objectAccess.Tables("システム").Columns

            FieldNo = fields.Count '最初に入っていたフィールド数

            'フィールドを追加する
            fields.Append("CardCom1dummy", ADOX.DataTypeEnum.adVarWChar, 8)
            fields.Append("CardCom2dummy", ADOX.DataTypeEnum.adVarWChar, 8)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                field = objectAccess.Tables("システム").Columns(cnt1)
                field.Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()

            gvConnectY.CommitTrans()

            ' 値をCopy
            s = "UPDATE システム SET CardCom1dummy = CardCom, CardCom2dummy = CardCom2"
            ' The copy runs between the two transactions, after the dummy columns are committed
            ' and before the original columns are deleted.
            gvConnectY.Execute(s)

            gvConnectY.BeginTrans()

            'Field を定義する
            objectAccess.let_ActiveConnection(gvConnectY)

            fields = objectAccess.Tables("システム").Columns

            fields.Delete("CardCom")
            fields.Delete("CardCom2")

            ' FieldNo is read again after the two deletes so the loop covers exactly the five new
            ' columns: 30 columns plus 2 dummies makes 32, two deletes bring it back to 30, and
            ' the appends land at indexes 30 to 34.
            FieldNo = fields.Count

            fields.Append("CardCom1", ADOX.DataTypeEnum.adVarWChar, 8)
            fields.Append("CardCom2", ADOX.DataTypeEnum.adVarWChar, 8)
            fields.Append("CardConnect1", ADOX.DataTypeEnum.adVarWChar, 1)
            fields.Append("SerialNo1", ADOX.DataTypeEnum.adVarWChar, 8)
            fields.Append("SerialNo2", ADOX.DataTypeEnum.adVarWChar, 8)

            ' 追加フィールドのプロパティ設定
            For cnt1 = FieldNo To fields.Count - 1
                field = objectAccess.Tables("システム").Columns(cnt1)
                field.Properties("Jet OLEDB:Allow Zero Length").Value = True
            Next cnt1

            ' オブジェクトの解放
            fields = Nothing

            objectAccess.Tables.Refresh()

            gvConnectY.CommitTrans()

        Else
            'SQLSERVER
            s = "ALTER TABLE システム ADD CardCom1dummy varchar(8) DEFAULT ''"
            s = s & "                 , CardCom2dummy varchar(8) DEFAULT ''"
            gvConnectY.Execute(s)

            ' 値をCopy
            s = "UPDATE システム SET CardCom1dummy = CardCom, CardCom2dummy = CardCom2"
            gvConnectY.Execute(s)

            s = "ALTER TABLE システム DROP CardCom"
            s = s & "                  , CardCom2"
            gvConnectY.Execute(s)

            s = "ALTER TABLE システム ADD CardCom1     varchar(8) DEFAULT ''"
            s = s & "                 , CardCom2     varchar(8) DEFAULT ''"
            s = s & "                 , CardConnect1 varchar(8) DEFAULT ''"
            s = s & "                 , SerialNo1    varchar(8) DEFAULT ''"
            s = s & "                 , SerialNo2    varchar(8) DEFAULT ''"
            gvConnectY.Execute(s)

        End If

        ' The dummy columns remain after this update; they vanish when RemakeTable rebuilds システム,
        ' because that copy selects only columns that システム_MakeTable defines.
        s = "    UPDATE システム"
        s = s & " SET CardCom1     = CardCom1dummy"
        s = s & "   , CardCom2     = CardCom2dummy"
        s = s & "   , CardConnect1 = 'S'"
        s = s & "   , SerialNo1    = ''"
        s = s & "   , SerialNo2    = ''"

        gvConnectY.Execute(s)

        ' A keyset cursor with optimistic locking lets the fields below be written; only the row
        ' the recordset sits on after Open, the first one, gets HizukeE and Today filled when they
        ' are Null.
        rs.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        rs.LockType = ADODB.LockTypeEnum.adLockOptimistic

        rs.Open("システム", gvConnectY)

        With rs
            If IsDBNull(.Fields("HizukeE").Value) Then .Fields("HizukeE").Value = ""
            If IsDBNull(.Fields("Today").Value) Then .Fields("Today").Value = 0
            .Update()

            .Close()
        End With

        rs = Nothing

        objectAccess = Nothing

        SetTable("システム")

    End Sub
    ''' <summary>
    ''' Renames FormPosition's Top and Left to TopPosition and LeftPosition, by assigning
    ''' Column.Name through ADOX when gcDatabaseType is 0 or with sp_rename otherwise, then queues
    ''' FormPosition.
    ''' </summary>
    Private Sub UpdateDatabase4()
        Dim objectAccess As Catalog
        Dim FieldNo As Short
        Dim s As String
        Dim cnt1 As Short

        objectAccess = New Catalog

        If gcDatabaseType = 0 Then
            'Access
            gvConnectY.BeginTrans()

            'Field を定義する
            objectAccess.let_ActiveConnection(gvConnectY)

            For cnt1 = 0 To objectAccess.Tables("FormPosition").Columns.Count - 1
                If objectAccess.Tables("FormPosition").Columns(cnt1).Name = "Top" Then
                    objectAccess.Tables("FormPosition").Columns(cnt1).Name = "TopPosition"
                End If
                If objectAccess.Tables("FormPosition").Columns(cnt1).Name = "Left" Then
                    objectAccess.Tables("FormPosition").Columns(cnt1).Name = "LeftPosition"
                End If
            Next cnt1

            objectAccess.Tables.Refresh()

            gvConnectY.CommitTrans()

        Else
            'SQLSERVER

            s = "EXEC sp_rename 'FormPosition.[Top]', 'TopPosition', 'COLUMN'"
            ' The old column names are written in brackets inside the sp_rename argument.
            gvConnectY.Execute(s)
            s = "EXEC sp_rename 'FormPosition.[Left]', 'LeftPosition', 'COLUMN'"
            gvConnectY.Execute(s)

        End If

        objectAccess = Nothing
        SetTable("FormPosition")

    End Sub

    ''' <summary>
    ''' Creates table tn on db with the current システム layout and primary key システムMainKey on ClientNo.
    ''' Columns go in as groups; max records the count before each group and the loop after it sets
    ''' Default 0 for integer groups or Allow Zero Length for text groups on just the new columns.
    ''' On &amp;H80040E3F the handler deletes tn and Resume retries the failing statement;
    ''' RemakeTable2 calls this while tn still exists, which is how the old table is replaced once
    ''' its rows sit in WORKTBL. Any other error ends the program.
    ''' </summary>
    Public Sub システム_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        'テーブル作成・消去

        Dim cnt As Short
        Dim max As Short
        Dim catableObject As Table
        Dim org As Catalog
        Dim col As Columns
        Dim key As Key

        On Error GoTo Error_Renamed

        org = New Catalog
        org.let_ActiveConnection(db)

        catableObject = New Table
        catableObject.Name = tn
        'テーブルの追加
        org.Tables.Append(catableObject)

        ' The collection belongs to the table already appended to the catalog, so each Append here
        ' changes the stored table directly.
        col = org.Tables(tn).Columns
        col.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 2)

        col.Append("DefaultDataPath", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("DataPath", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("TextPath", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("PicPath", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("JipPath", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathS", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathG", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathK", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathS2", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathG2", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("BackPathK2", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("UseBackPath2", ADOX.DataTypeEnum.adInteger)

        col.Append("BackupPath", ADOX.DataTypeEnum.adVarWChar, 128)

        col.Append("発行", ADOX.DataTypeEnum.adInteger)
        ' 発行 gets its Default by name rather than through a group loop; UseBackPath2 and UsePass
        ' are given no default.
        org.Tables(tn).Columns("発行").Properties("Default").Value = 0
        col.Append("HizukeE", ADOX.DataTypeEnum.adVarWChar, 8)
        org.Tables(tn).Columns("HizukeE").Properties("Jet OLEDB:Allow Zero Length").Value = True
        col.Append("UsePass", ADOX.DataTypeEnum.adBoolean)
        col.Append("Password", ADOX.DataTypeEnum.adVarWChar, 10)
        org.Tables(tn).Columns("Password").Properties("Jet OLEDB:Allow Zero Length").Value = True
        col.Append("PointPassword", ADOX.DataTypeEnum.adVarWChar, 10)
        org.Tables(tn).Columns("PointPassword").Properties("Jet OLEDB:Allow Zero Length").Value = True

        'フィールドの追加
        max = col.Count
        ' Nineteen columns precede Daisu, so max is 19 and the loop sets Default 0 on index 19
        ' only.
        col.Append("Daisu", ADOX.DataTypeEnum.adInteger)
        'デフォルトの設定
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Default").Value = 0
        Next

        max = col.Count
        col.Append("CardConnect1", ADOX.DataTypeEnum.adVarWChar, 1)
        col.Append("CardConnect2", ADOX.DataTypeEnum.adVarWChar, 1)
        col.Append("CardConnect3", ADOX.DataTypeEnum.adVarWChar, 1)

        col.Append("CardCom1", ADOX.DataTypeEnum.adVarWChar, 8)
        col.Append("CardCom2", ADOX.DataTypeEnum.adVarWChar, 8)
        col.Append("CardCom3", ADOX.DataTypeEnum.adVarWChar, 8)

        col.Append("SerialNo1", ADOX.DataTypeEnum.adVarWChar, 8)
        col.Append("SerialNo2", ADOX.DataTypeEnum.adVarWChar, 8)
        col.Append("SerialNo3", ADOX.DataTypeEnum.adVarWChar, 8)

        col.Append("CardIP1", ADOX.DataTypeEnum.adVarWChar, 64)
        col.Append("CardIP2", ADOX.DataTypeEnum.adVarWChar, 64)
        col.Append("CardIP3", ADOX.DataTypeEnum.adVarWChar, 64)

        col.Append("IPAddress", ADOX.DataTypeEnum.adVarWChar, 128)

        col.Append("AddUSERID", ADOX.DataTypeEnum.adVarWChar, 128)
        col.Append("AddPASSWD", ADOX.DataTypeEnum.adVarWChar, 128)

        ' Here max is 20, so Allow Zero Length goes on indexes 20 to 34, the fifteen card, IP and
        ' account text columns.
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        max = col.Count
        col.Append("PasoriUse", ADOX.DataTypeEnum.adInteger)
        col.Append("LanFeliCaUse1", ADOX.DataTypeEnum.adInteger)
        col.Append("LanFeliCaUse2", ADOX.DataTypeEnum.adInteger)
        col.Append("LanFeliCaUse3", ADOX.DataTypeEnum.adInteger)

        col.Append("Port1", ADOX.DataTypeEnum.adInteger)
        col.Append("Port2", ADOX.DataTypeEnum.adInteger)
        col.Append("Port3", ADOX.DataTypeEnum.adInteger)

        col.Append("Tourokuyou", ADOX.DataTypeEnum.adInteger)
        col.Append("EnabledP", ADOX.DataTypeEnum.adInteger)
        col.Append("EnabledL1", ADOX.DataTypeEnum.adInteger)
        col.Append("EnabledL2", ADOX.DataTypeEnum.adInteger)
        col.Append("EnabledL3", ADOX.DataTypeEnum.adInteger)
        col.Append("UketsukePrev", ADOX.DataTypeEnum.adInteger)

        ' max is 35 at this point; Default 0 goes on the thirteen integer columns at indexes 35 to
        ' 47.
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Default").Value = 0
        Next

        max = col.Count
        col.Append("BackupPath2", ADOX.DataTypeEnum.adVarWChar, 128)
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        ' 2007/08/21 -->
        max = col.Count
        col.Append("hakkenprinter", ADOX.DataTypeEnum.adVarWChar, 255)
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next
        ' <--
        ' 2008/09/12 -->
        max = col.Count
        col.Append("setsuzokuc", ADOX.DataTypeEnum.adInteger)
        col.Append("comcash", ADOX.DataTypeEnum.adInteger)
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Default").Value = 0
        Next
        ' <--

        ' 2014/04/30 -->

        max = col.Count
        col.Append("csvdir", ADOX.DataTypeEnum.adVarWChar, 255)
        col.Append("mvedir", ADOX.DataTypeEnum.adVarWChar, 255)
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        ' <-

        col = Nothing

        ' キーの作成
        key = New Key
        key.Name = "システムMainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        ' A size of 0 is passed for the key column; the key only names the existing ClientNo
        ' column, making it unique per row.
        key.Columns.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 0)

        org.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        Exit Sub

Error_Renamed: 
        If Err.Number = &H80040E3F Then
            org.Tables.Delete(tn)
            Resume 
        End If

        Call MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End

    End Sub
    ''' <summary>
    ''' Inserts the single default row into システム: ClientNo "0", paths copied from the gv path
    ''' globals, and every flag, port and count set to 0 or an empty string. Within this module it
    ''' is called only after a new file is created; the rebuild path copies existing rows instead.
    ''' </summary>
    Private Sub システム_MakeRecord()
        Dim rs As Recordset
        rs = New Recordset

        rs.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        rs.LockType = ADODB.LockTypeEnum.adLockOptimistic

        rs.Open("システム", gvConnectY)
        With rs
            'レコードセット追加
            .AddNew()

            'クライアントNo
            .Fields("ClientNo").Value = "0"

            'プログラムパス
            'デフォルトディレクトリ
            .Fields("DefaultDataPath").Value = gvDataPath
            'データパス
            .Fields("DataPath").Value = gvDataPath
            'テキストパス
            .Fields("TextPath").Value = gvTextPath
            'プログラムパス
            .Fields("PicPath").Value = gvProgPath
            'JIPユーザマスタースタートアップパス
            .Fields("JipPath").Value = gvJipPath

            'バックアップパス１
            .Fields("BackPathS").Value = gvBackPathS
            'バックアップパス２
            .Fields("BackPathG").Value = gvBackPathG
            'バックアップパス３
            .Fields("BackPathK").Value = gvBackPathK

            'バックアップパス１
            .Fields("BackPathS2").Value = gvBackPathS2
            'バックアップパス２
            .Fields("BackPathG2").Value = gvBackPathG2
            'バックアップパス３
            .Fields("BackPathK2").Value = gvBackPathK2

            'バックアップパス２，３を使用する
            .Fields("UseBackPath2").Value = System.Windows.Forms.CheckState.Unchecked

            ' BackupPath and BackupPath2 both start at gvProgPath.
            .Fields("BackupPath").Value = gvProgPath

            '発行済み
            .Fields("発行").Value = 0

            'パスワード
            .Fields("Usepass").Value = False
            .Fields("Password").Value = ""
            .Fields("PointPassword").Value = ""

            '日付付き妊娠経過
            .Fields("HizukeE").Value = ""

            'ｶｰﾄﾞ処理
            .Fields("Daisu").Value = 0
            ' Card connection modes start as "S" and COM settings as "0", the same values
            ' UpdateDatabase7 writes into upgraded rows.
            .Fields("cardconnect1").Value = "S"
            .Fields("cardconnect2").Value = "S"
            .Fields("cardconnect3").Value = "S"
            .Fields("CardCom1").Value = "0"
            .Fields("CardCom2").Value = "0"
            .Fields("CardCom3").Value = "0"
            .Fields("SerialNo1").Value = ""
            .Fields("SerialNo2").Value = ""
            .Fields("SerialNo3").Value = ""
            .Fields("CardIP1").Value = ""
            .Fields("CardIP2").Value = ""
            .Fields("CardIP3").Value = ""

            .Fields("IPADDRESS").Value = ""

            .Fields("ADDUSERID").Value = ""
            .Fields("ADDPASSWD").Value = ""

            'その他
            .Fields("PasoriUse").Value = 0
            .Fields("LanFeliCaUse1").Value = 0
            .Fields("LanFeliCaUse2").Value = 0
            .Fields("LanFeliCaUse3").Value = 0
            .Fields("Port1").Value = 0
            .Fields("Port2").Value = 0
            .Fields("Port3").Value = 0
            .Fields("Tourokuyou").Value = 0
            .Fields("EnabledP").Value = 0
            .Fields("EnabledL1").Value = 0
            .Fields("EnabledL2").Value = 0
            .Fields("EnabledL3").Value = 0
            .Fields("UketsukePrev").Value = 0

            .Fields("BackupPath2").Value = gvProgPath

            ' 2007/08/21 -->
            .Fields("hakkenprinter").Value = ""
            ' <--

            ' 2008/09/092 -->
            .Fields("setsuzokuc").Value = 0
            .Fields("comcash").Value = 0
            ' <--

            ' 2014/04/30 -->
            .Fields("csvdir").Value = gvProgPath & "\CSV\"
            ' gvProgPath is joined with a subfolder between backslashes; gvProgPath "C:\App" gives
            ' "C:\App\CSV\" and "C:\App\MVE\".
            .Fields("mvedir").Value = gvProgPath & "\MVE\"
            ' <--
            .Update()

            .Close()
        End With

        rs = Nothing

    End Sub
    ''' <summary>
    ''' Creates table tn with a FormName text key of up to 40 characters and TopPosition and
    ''' LeftPosition as adInteger with default 0, using the same delete-and-retry handler on
    ''' &amp;H80040E3F as システム_MakeTable.
    ''' </summary>
    Public Sub FormPosition_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        'テーブル作成・消去

        Dim cnt As Short
        Dim max As Short
        Dim catableObject As Table
        Dim org As Catalog
        Dim col As Columns
        Dim key As Key

        On Error GoTo Error_Renamed

        org = New Catalog
        org.let_ActiveConnection(db)

        catableObject = New Table
        catableObject.Name = tn
        'テーブルの追加
        org.Tables.Append(catableObject)

        col = org.Tables(tn).Columns

        col.Append("FormName", ADOX.DataTypeEnum.adVarWChar, 40)
        ' The collection holds only FormName at this point, so the loop sets Allow Zero Length on
        ' that column alone.
        For cnt = 0 To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        max = col.Count
        col.Append("TopPosition", ADOX.DataTypeEnum.adInteger)
        col.Append("LeftPosition", ADOX.DataTypeEnum.adInteger)
        'デフォルトの設定
        For cnt = max To col.Count - 1
            org.Tables(tn).Columns(cnt).Properties("Default").Value = 0
        Next

        col = Nothing

        ' キーの作成
        key = New Key
        key.Name = "FormPositionMainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        key.Columns.Append("FormName", ADOX.DataTypeEnum.adVarWChar, 0)

        org.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        Exit Sub

Error_Renamed: 
        If Err.Number = &H80040E3F Then
            org.Tables.Delete(tn)
            Resume 
        End If

        Call MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End

    End Sub
    ''' <summary>
    ''' Creates table tn with SectionName and EntoryName of 40 characters each and ControlValue as
    ''' long text. The primary key spans SectionName and EntoryName together, so each pair holds one
    ''' value; errors are handled as in the other MakeTable routines.
    ''' </summary>
    Public Sub ControlValue_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)

        Dim cnt As Short
        Dim max As Short
        Dim catableObject As Table
        Dim org As Catalog
        Dim col As Columns
        Dim key As Key

        On Error GoTo Error_Renamed

        org = New Catalog
        org.let_ActiveConnection(db)

        catableObject = New Table
        catableObject.Name = tn
        'テーブルの追加
        org.Tables.Append(catableObject)

        col = org.Tables(tn).Columns

        col.Append("SectionName", ADOX.DataTypeEnum.adVarWChar, 40)
        col.Append("EntoryName", ADOX.DataTypeEnum.adVarWChar, 40)
        col.Append("ControlValue", ADOX.DataTypeEnum.adLongVarWChar)
        max = col.Count
        For cnt = 0 To max - 1
            org.Tables(tn).Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        col = Nothing

        ' キーの作成
        key = New Key
        key.Name = "ControlValueMainKey"
        key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        key.RelatedTable = tn
        key.Columns.Append("SectionName", ADOX.DataTypeEnum.adVarWChar, 0)
        key.Columns.Append("EntoryName", ADOX.DataTypeEnum.adVarWChar, 0)

        org.Tables(tn).Keys.Append(key, ADOX.KeyTypeEnum.adKeyPrimary)

        Exit Sub

Error_Renamed: 
        If Err.Number = &H80040E3F Then
            org.Tables.Delete(tn)
            Resume 
        End If

        Call MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End
    End Sub

    ''' <summary>
    ''' Queues tn for RemakeTable by inserting it into W_修正; single quotes are doubled, so a'b
    ''' becomes 'a''b' in the SQL. W_修正 has no key, so repeated calls add repeated rows.
    ''' </summary>
    Private Sub SetTable(ByRef tn As String)
        Dim s As String

        s = "INSERT INTO W_修正 VALUES ('" & Replace(tn, "'", "''") & "')"
        gvConnectY.Execute(s)

    End Sub
    ''' <summary>
    ''' Rebuilds each queued table once. DISTINCT collapses repeats into W_修正2, so UpdateDatabase5
    ''' and UpdateDatabase6 both queuing システム lead to one rebuild. The progress window appears only
    ''' when something is queued, and W_修正2 is dropped either way.
    ''' </summary>
    Private Sub RemakeTable()
        Dim rs As Recordset
        Dim s As String
        Dim i As Short
        Dim max As Short

        rs = New Recordset

        s = "SELECT DISTINCT TableName INTO W_修正2 FROM W_修正"
        gvConnectY.Execute(s)

        s = "SELECT * FROM W_修正2"
        rs.Open(s, gvConnectY)

        With rs
            If .EOF = False Then
                gsDisplayCondition("システムデータベースチェック", "チェック中...")

                ' MoveLast and MoveFirst let the client cursor report RecordCount, so max is the
                ' number of distinct tables.
                .MoveLast()
                max = .RecordCount
                .MoveFirst()

                Do Until .EOF = True
                    RemakeTable2(.Fields("TableName").Value)

                    ' i starts at 0 and grows after each update, so with max 2 the gauge receives
                    ' 0 and then 0.5; the / operator yields a fractional value.
                    gsUpdateStatus(ConditionForm.GaugeBar, i / max) '表示を更新する
                    i = i + 1

                    .MoveNext()

                Loop

                gsRemoveCondition()

            End If
            .Close()
        End With

        s = "DROP TABLE W_修正2"
        gvConnectY.Execute(s)

        rs = Nothing

    End Sub
    ''' <summary>
    ''' Saves table tn into WORKTBL, recreates tn through its MakeTable routine, copies back only
    ''' the columns the new definition has, matched by name, and drops WORKTBL. Each column of the
    ''' new definition must therefore exist in the saved copy, which the UpdateDatabase steps ensure
    ''' before queuing; columns the new definition lacks, such as CardCom1dummy, are left behind.
    ''' </summary>
    Private Sub RemakeTable2(ByRef tn As String)
        Dim rs As Recordset
        Dim s As String
        Dim fc As Short
        Dim fi As Short
        Dim fn As String
        Dim db As ADODB.Connection

        rs = New Recordset

        Select Case tn
            Case "システム"
                'バックアップ作成
                s = "SELECT * INTO WORKTBL FROM " & tn
                gvConnectY.Execute(s)
                システム_MakeTable(gvConnectY, "システム")
                db = gvConnectY
            Case "FormPosition"
                'バックアップ作成
                s = "SELECT * INTO WORKTBL FROM " & tn
                gvConnectY.Execute(s)
                FormPosition_MakeTable(gvConnectY, "FormPosition")
                db = gvConnectY
            Case "ControlValue"
                'バックアップ作成
                s = "SELECT * INTO WORKTBL FROM " & tn
                gvConnectY.Execute(s)
                ControlValue_MakeTable(gvConnectY, "ControlValue")
                db = gvConnectY
        End Select

        rs.Open(tn, db)
        fn = ""

        fc = rs.Fields.Count
        For fi = 0 To fc - 1
            ' The list comes from the recreated table; FormPosition gives
            ' FormName,TopPosition,LeftPosition and so INSERT INTO FormPosition SELECT
            ' FormName,TopPosition,LeftPosition FROM WORKTBL.
            fn = fn & rs.Fields(fi).Name
            If fi < fc - 1 Then fn = fn & ","
        Next

        rs = Nothing

        s = "  INSERT INTO " & tn & " "
        s = s & " SELECT " & fn & " FROM WORKTBL"
        db.Execute(s)

        s = "DROP TABLE WORKTBL"
        db.Execute(s)

    End Sub
    ''' <summary>
    ''' Decides where the server connection settings come from by reading IPADDRESS from the first
    ''' システム row. When it is blank the ServerInput dialog runs; CANCEL in gvReturnVal sets gvApriEnd
    ''' and returns, otherwise gsWriteCnnFile is called with gvServer and the client number plus
    ''' one. When it is filled, gsReadCnnFile is called with gvServer and gvClientNo.
    ''' </summary>
    Public Sub CheckConnectServer()
        Dim rs As Recordset
        Dim d As String
        Dim s As String
        rs = New Recordset

        s = "SELECT * FROM システム"

        rs.Open(s, gvConnectY)
        With rs
            If .EOF = False Then
                d = .Fields("IPADDRESS").Value
            End If
            .Close()
        End With

        If d = "" Then
            'サーバー名が無ければサーバーセッティング
            'サーバーセッティングフォーム表示
            ServerInput.ShowDialog()
            ServerInput.Dispose()
            If gvReturnVal = "CANCEL" Then
                gvApriEnd = True
                Exit Sub
            End If

            gvReturnVal = ""
            ' CShort turns gvClientNo into a number before the addition, so "3" is passed as 4.
            gsWriteCnnFile(gvServer, CShort(gvClientNo) + 1)
        Else
            gsReadCnnFile(gvServer, gvClientNo)
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Creates the W_修正 queue with one TableName text column of up to 128 characters. When creation
    ''' fails with &amp;H80040E3F, the table of that name is deleted and the create retried. It has
    ''' to exist before any UpdateDatabase routine calls SetTable.
    ''' </summary>
    Private Sub W_修正_MakeTable()

        'テーブル作成・消去

        Dim cnt As Short
        Dim max As Short
        Dim catableObject As Table
        Dim catalogObject As Catalog
        Dim col As Columns
        Dim column As Column

        On Error GoTo Error_Renamed

        catalogObject = New Catalog
        catalogObject.let_ActiveConnection(gvConnectY)
        ''62.12.17

        catableObject = New Table
        catableObject.Name = "W_修正"
        'テーブルの追加
        catalogObject.Tables().Append(catableObject)

        col = catalogObject.Tables("W_修正").Columns

        col.Append("TableName", ADOX.DataTypeEnum.adVarWChar, 128)
        For cnt = 0 To col.Count - 1
            catalogObject.Tables("W_修正").Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        col = Nothing


        Exit Sub

Error_Renamed: 
        If Err.Number = &H80040E3F Then
            catalogObject.Tables.Delete("W_修正")
            Resume 
        End If

        Call MsgBox("W_修正：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End

    End Sub
	
    ''' <summary>
    ''' Creates 郵便番号辞書 with ChikuNo, YubinNo and Jyusyo text columns and an index over ChikuNo and
    ''' YubinNo. For gcDatabaseType 0 the catalog works on db, otherwise on gvConnectWC, and
    ''' gsConvertDB is called with db when the type is 1; the same delete-and-retry handler applies
    ''' on &amp;H80040E3F.
    ''' </summary>
    Public Sub 郵便番号辞書_MakeTable(ByRef db As ADODB.Connection)
        'テーブル作成・消去

        Dim cnt As Short
        Dim max As Short
        Dim catableObject As Table
        Dim org As Catalog
        Dim col As Columns
        Dim column As Column
        Dim idx As Index

        On Error GoTo Error_Renamed

        org = New Catalog
        If gcDatabaseType = 0 Then
            'Access
            org.let_ActiveConnection(db)
        Else
            'SQLSERVER
            org.let_ActiveConnection(gvConnectWC)
        End If

        catableObject = New Table
        catableObject.Name = "郵便番号辞書"
        'テーブルの追加
        org.Tables.Append(catableObject)

        col = org.Tables("郵便番号辞書").Columns
        col.Append("ChikuNo", ADOX.DataTypeEnum.adVarWChar, 2)
        col.Append("YubinNo", ADOX.DataTypeEnum.adVarWChar, 10)
        col.Append("Jyusyo", ADOX.DataTypeEnum.adVarWChar, 40)

        For cnt = 0 To col.Count - 1
            org.Tables("郵便番号辞書").Columns(cnt).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next

        col = Nothing

        'Idx定義
        idx = New ADOX.Index
        idx.Name = "郵便番号辞書ChikuNoIDX"
        idx.Columns.Append("ChikuNo", ADOX.DataTypeEnum.adVarWChar, 0)
        idx.Columns.Append("YubinNo", ADOX.DataTypeEnum.adVarWChar, 0)
        org.Tables("郵便番号辞書").Indexes.Append(idx) 'キー設定

        If gcDatabaseType = 1 Then
            gsConvertDB(db, "郵便番号辞書")
        End If
        ''62.12.17

        Exit Sub

Error_Renamed: 
        If Err.Number = &H80040E3F Then
            org.Tables.Delete("郵便番号辞書")
            Resume 
        End If

        Call MsgBox("郵便番号辞書：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End
    End Sub
	
End Module
