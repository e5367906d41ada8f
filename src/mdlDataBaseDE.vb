' Builds and clears a per-client lock table whose rows pair a two-character ClientNo with a
' 30-character IndexH under a composite primary key. 排他制御_MakeTable picks the builder by
' gcDatabaseType: 0 uses ADOX catalog calls, any other value one T-SQL batch. Both builders
' replace an existing table of that name, so its rows are lost.
Imports ADODB
Module mdlDataBaseDE
    Public Sub InitDBaseEC()
    End Sub
    Private Sub DeleteECRecord(ByRef tn As String)
        Dim sSQL As String
        ' Removes only the current gvClientNo's rows, and runs on gvConnectH rather than a passed
        ' connection.
        sSQL = "      DELETE FROM " & tn
        sSQL = sSQL & " WHERE ClientNo = '" & gvClientNo & "'"
        Call gvConnectH.Execute(sSQL)
    End Sub

    Sub 排他制御_MakeTable(ByRef db As Connection, ByRef tn As String)
        If gcDatabaseType = 0 Then
            Call 排他制御_MakeTableJ(db, tn)
        Else
            Call 排他制御_MakeTableS(db, tn)
        End If
    End Sub


    Private Sub 排他制御_MakeTableJ(ByRef db As Connection, ByRef tn As String)
        On Error GoTo MakeTableError
        Dim Cat As New ADOX.Catalog
        Dim T As ADOX.Table

        If gcDatabaseType = 0 Then
            'Access
            Cat.ActiveConnection = db
        Else
            'SQLServer
            Cat.ActiveConnection = gvConnectWC
        End If

        'Tableの作成
        T = New ADOX.Table
        T.Name = tn

        'テーブルへの項目の追加
        Cat.Tables.Append(T)

        Dim col As ADOX.Columns
        col = Cat.Tables(tn).Columns
        col.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar, 2)
        col.Append("IndexH", ADOX.DataTypeEnum.adVarWChar, 30)
        col = Nothing

        'プライマリキーの設定
        Dim Key As ADOX.Key
        Key = New ADOX.Key
        Key.Name = tn & "MainKey"
        Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
        Key.RelatedTable = tn
        ' Key order is ClientNo then IndexH, as in the SQL Server builder, so a client may hold
        ' many IndexH values but each only once.
        Key.Columns.Append("ClientNo", ADOX.DataTypeEnum.adVarWChar)
        Key.Columns.Append("IndexH", ADOX.DataTypeEnum.adVarWChar)

        Cat.Tables(tn).Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)

        If gcDatabaseType = 1 Then
            'テーブルの形式を変換
            Call gsConvertDB(db, tn)
        End If

        Exit Sub
MakeTableError:
        'テーブルがある場合はDROPする
        If Err.Number = -2147217857 Then
            Call Cat.Tables.Delete(tn)
            Resume    'リトライ
        Else
            MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
            End
        End If

    End Sub
    Private Sub 排他制御_MakeTableS(ByRef db As Connection, ByRef tn As String)
        Dim sSQL As String

        ' Drop and create run as one batch on db, so the table comes back empty.
        sSQL = " IF EXISTS (SELECT name FROM sysobjects WHERE name = '" & tn & "' AND type = 'U ')"
        sSQL = sSQL & "     BEGIN"
        sSQL = sSQL & "         DROP TABLE " & tn
        sSQL = sSQL & "     END"
        sSQL = sSQL & " CREATE TABLE " & tn & "("
        sSQL = sSQL & "       ClientNo     varchar(2) "
        sSQL = sSQL & "   ,   IndexH       varchar(30) "
        sSQL = sSQL & "       CONSTRAINT " & tn & "MainKey PRIMARY KEY (ClientNo, IndexH)"
        sSQL = sSQL & " )     "
        Call db.Execute(sSQL)
    End Sub

End Module
