' Creates, detects and removes the program's four data stores, LBD, LBM, LBS and LBH, either as
' Jet files or as SQL Server databases, depending on gcDatabaseType (0 or 1). FileCheck reports
' which stores exist as a bit mask (1, 2, 4, 8) and, on SQL Server, attaches any file-backed
' database that is not yet registered. DeleteFile uses that mask to remove the stores.
' gfCreateDataBase runs DeleteFile, then creates fresh stores and opens the shared connections
' gvConnectD, gvConnectM, gvConnectS and gvConnectH. MakeDataBase then builds tables through those
' connections, so the connections must be open before it runs.
Option Strict Off
Option Explicit On

Module mdlDataBase

    ''' <summary>
    ''' Returns a bit mask of the stores found: LBD=1, LBM=2, LBS=4, LBH=8. For example, if only LBD
    ''' and LBS exist, the result is 1 Or 4 = 5. With no stores found, myFile keeps its default of
    ''' 0.
    ''' </summary>
    Public Function FileCheck() As Short
        Dim myFile As Short
        Dim myCS As String
        Dim myStr As String
        Dim myDB As New ADODB.Connection
        Dim myRs As New ADODB.Recordset

        ' On SQL Server, a store counts as present if the server already lists it in sysdatabases.
        ' If it is not listed but its .LB file is in gvDataPath, it is attached and then counted.
        ' So this check can change server state as well as read it.
        If gcDatabaseType = 1 Then
            '   SQL SERVER
            myCS = gfGetConnectStringS(gvUserID, gvPasswd)

            myDB.ConnectionString = myCS
            myDB.Open()
            myDB.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            '   LBD
            myStr = "SELECT name FROM sysdatabases WHERE name = 'LBD'"
            myRs.Open(myStr, myDB)
            If Not myRs.EOF Then
                myFile = 1
            Else
                ' The data file is required before attaching. The _log.ldf file is passed only
                ' when it exists, so sp_attach_db gets either one file or two.
                If Dir(gvDataPath & "LBD.LB", vbNormal) <> "" Then
                    If Dir(gvDataPath & "LBD_log.ldf", vbNormal) <> "" Then
                        ' Each single quote in the path is doubled so the path stays a valid T-SQL
                        ' string literal. For example, C:\it's\ becomes C:\it''s\.
                        myDB.Execute("sp_attach_db 'LBD','" & Replace(gvDataPath, "'", "''") & "LBD.LB', '" & Replace(gvDataPath, "'", "''") & "LBD_log.ldf'")
                    Else
                        myDB.Execute("sp_attach_db 'LBD','" & Replace(gvDataPath, "'", "''") & "LBD.LB'")
                    End If
                    myFile = 1
                End If
            End If
            ' The recordset is closed before it is reopened for the next name, because an open ADO
            ' recordset cannot be opened again.
            myRs.Close()

            '   LBM
            myStr = "SELECT name FROM sysdatabases WHERE name = 'LBM'"
            myRs.Open(myStr, myDB)
            If Not myRs.EOF Then
                myFile = myFile Or 2
            Else
                If Dir(gvDataPath & "LBM.LB", vbNormal) <> "" Then
                    If Dir(gvDataPath & "LBM_log.ldf", vbNormal) <> "" Then
                        myDB.Execute("sp_attach_db 'LBM','" & Replace(gvDataPath, "'", "''") & "LBM.LB', '" & Replace(gvDataPath, "'", "''") & "LBM_log.ldf'")
                    Else
                        myDB.Execute("sp_attach_db 'LBM','" & Replace(gvDataPath, "'", "''") & "LBM.LB'")
                    End If
                    myFile = myFile Or 2
                End If
            End If
            myRs.Close()

            '   LBS
            myStr = "SELECT name FROM sysdatabases WHERE name = 'LBS'"
            myRs.Open(myStr, myDB)
            If Not myRs.EOF Then
                myFile = myFile Or 4
            Else
                If Dir(gvDataPath & "LBS.LB", vbNormal) <> "" Then
                    If Dir(gvDataPath & "LBS_log.ldf", vbNormal) <> "" Then
                        myDB.Execute("sp_attach_db 'LBS','" & Replace(gvDataPath, "'", "''") & "LBS.LB', '" & Replace(gvDataPath, "'", "''") & "LBS_log.ldf'")
                    Else
                        myDB.Execute("sp_attach_db 'LBS','" & Replace(gvDataPath, "'", "''") & "LBS.LB'")
                    End If
                    myFile = myFile Or 4
                End If
            End If
            myRs.Close()

            '   LBH
            myStr = "SELECT name FROM sysdatabases WHERE name = 'LBH'"
            myRs.Open(myStr, myDB)
            If Not myRs.EOF Then
                myFile = myFile Or 8
            Else
                If Dir(gvDataPath & "LBH.LB", vbNormal) <> "" Then
                    If Dir(gvDataPath & "LBH_log.ldf", vbNormal) <> "" Then
                        myDB.Execute("sp_attach_db 'LBH','" & Replace(gvDataPath, "'", "''") & "LBH.LB', '" & Replace(gvDataPath, "'", "''") & "LBH_log.ldf'")
                    Else
                        myDB.Execute("sp_attach_db 'LBH','" & Replace(gvDataPath, "'", "''") & "LBH.LB'")
                    End If
                    myFile = myFile Or 8
                End If
            End If
            myRs.Close()

            myDB.Close()

            myDB = Nothing
        Else
            '   ACCESS
            If Dir(gvDataPath & "LBD.LB", vbNormal) <> "" Then myFile = 1
            If Dir(gvDataPath & "LBM.LB", vbNormal) <> "" Then myFile = myFile Or 2
            If Dir(gvDataPath & "LBS.LB", vbNormal) <> "" Then myFile = myFile Or 4
            If Dir(gvDataPath & "LBH.LB", vbNormal) <> "" Then myFile = myFile Or 8
        End If

        FileCheck = myFile
    End Function

    ''' <summary>
    ''' Removes every store that FileCheck reports. Because FileCheck runs first, on SQL Server an
    ''' unregistered but present file is attached and then immediately detached here, so it ends up
    ''' deleted too.
    ''' </summary>
    Private Sub DeleteFile()
        Dim myFile As Short

        '   1 : LBD
        '   2 : LBM
        '   4 : LBS
        '   8 : LBH

        myFile = FileCheck()

        ' Jet stores are single files, so deleting the .LB file is enough here. The SQL Server
        ' branch below also deletes the _log.ldf file.
        If gcDatabaseType = 0 Then
            If (myFile And 1) Then Kill(gvDataPath & "LBD.LB")
            If (myFile And 2) Then Kill(gvDataPath & "LBM.LB")
            If (myFile And 4) Then Kill(gvDataPath & "LBS.LB")
            If (myFile And 8) Then Kill(gvDataPath & "LBH.LB")
        Else
            '   SQL SERVER
            Dim myStr As String
            Dim myCS As String
            Dim myDB As New ADODB.Connection

            myCS = gfGetConnectStringS(gvUserID, gvPasswd)

            myDB.ConnectionString = myCS
            myDB.Open()
            myDB.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            '   LBD
            If (myFile And 1) Then
                ' The detach is wrapped in IF EXISTS, so it runs only when the database is
                ' registered. The database must be detached before its files can be deleted,
                ' because the server keeps attached files in use.
                myStr = "     IF EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = 'LBD')"
                myStr = myStr & "    BEGIN"
                myStr = myStr & "        EXEC sp_detach_db 'LBD'"
                myStr = myStr & "    END"
                myDB.Execute(myStr)

                Kill(gvDataPath & "LBD.LB")
                Kill(gvDataPath & "LBD_log.ldf")
            End If

            '   LBM
            If (myFile And 2) Then
                myStr = "     IF EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = 'LBM')"
                myStr = myStr & "    BEGIN"
                myStr = myStr & "        EXEC sp_detach_db 'LBM'"
                myStr = myStr & "    END"
                myDB.Execute(myStr)

                Kill(gvDataPath & "LBM.LB")
                Kill(gvDataPath & "LBM_log.ldf")
            End If

            '   LBS
            If (myFile And 4) Then
                myStr = "     IF EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = 'LBS')"
                myStr = myStr & "    BEGIN"
                myStr = myStr & "        EXEC sp_detach_db 'LBS'"
                myStr = myStr & "    END"
                myDB.Execute(myStr)

                Kill(gvDataPath & "LBS.LB")
                Kill(gvDataPath & "LBS_log.ldf")
            End If

            '   LBH
            If (myFile And 8) Then
                myStr = "     IF EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = 'LBH')"
                myStr = myStr & "    BEGIN"
                myStr = myStr & "        EXEC sp_detach_db 'LBH'"
                myStr = myStr & "    END"
                myDB.Execute(myStr)

                Kill(gvDataPath & "LBH.LB")
                Kill(gvDataPath & "LBH_log.ldf")
            End If

            myDB.Close()

            myDB = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 (True converted to Short) when the stores were created, and 0 when the user
    ''' cancels the prompt. An idx of 0 asks for confirmation first. Any other value skips the
    ''' prompt and behaves as if OK had been chosen.
    ''' </summary>
    Public Function gfCreateDataBase(ByRef idx As Object) As Short
        Dim myStr As String
        Dim myDB As Short
        Dim myCS As String
        Dim myDatabase As ADOX.Catalog
        Dim myConnect As ADODB.Connection

        ' Under Option Strict Off, idx is an Object and is compared to 0 with late binding.
        If (idx = 0) Then
            myStr = gvDataPath & vbCrLf & vbCrLf
            myStr = myStr & "フォルダにデータベースを作成しても" & vbCrLf
            myStr = myStr & "よろしいですか？" & vbCrLf
            myStr = myStr & "(注意：同名のファイルが存在する場合は" & vbCrLf
            myStr = myStr & "削除されます)"

            myDB = gfMsgBox(myStr, vbQuestion + vbOKCancel, "Label Canvas")
        Else
            myDB = vbOK
        End If

        If (myDB = vbOK) Then
            ' Existing stores are removed first, so the creation steps below do not collide with
            ' files or database names that are already there.
            Call DeleteFile()

            If (gcDatabaseType = 0) Then
                '   ACCESS
                myDatabase = New ADOX.Catalog
                myDatabase = CreateObject("ADOX.Catalog")

                ' Each Jet file is created through the ADOX catalog, then opened on its own shared
                ' connection. Client-side cursors are set on each connection, as everywhere else
                ' in this module.
                myDatabase.Create(gfGetConnectString("LBD.LB"))
                myCS = gfGetConnectString("LBD.LB")
                gvConnectD = New ADODB.Connection
                gvConnectD.Open(myCS)
                gvConnectD.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myDatabase.Create(gfGetConnectString("LBM.LB"))
                myCS = gfGetConnectString("LBM.LB")
                gvConnectM = New ADODB.Connection
                gvConnectM.Open(myCS)
                gvConnectM.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myDatabase.Create(gfGetConnectString("LBS.LB"))
                myCS = gfGetConnectString("LBS.LB")
                gvConnectS = New ADODB.Connection
                gvConnectS.Open(myCS)
                gvConnectS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myDatabase.Create(gfGetConnectString("LBH.LB"))
                myCS = gfGetConnectString("LBH.LB")
                gvConnectH = New ADODB.Connection
                gvConnectH.Open(myCS)
                gvConnectH.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myDatabase = Nothing
            Else
                '   SQL SERVER
                myCS = gfGetConnectStringS(gvUserID, gvPasswd)

                myConnect = New ADODB.Connection
                myConnect.ConnectionString = myCS
                myConnect.Open()
                myConnect.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                ' The database is created with its primary data file in gvDataPath, using the .LB
                ' extension instead of the usual one. This is what lets FileCheck and DeleteFile
                ' find it by the same file name in both modes. It starts at 1MB, grows by 5% each
                ' time, and has no size cap.
                myStr = "    CREATE DATABASE LBD"
                myStr = myStr & "     ON PRIMARY"
                myStr = myStr & "     ("
                myStr = myStr & "         NAME       = LBD"
                myStr = myStr & "     ,   FILENAME   = '" & Replace(gvDataPath, "'", "''") & "LBD.LB'"
                myStr = myStr & "     ,   SIZE       = 1MB"
                myStr = myStr & "     ,   FILEGROWTH = 5%"
                myStr = myStr & "     ,   MAXSIZE    = UNLIMITED"
                myStr = myStr & "     )"
                myConnect.Execute(myStr)

                ' The per-database connection string is built by appending Database=LBD; directly
                ' to the server string. This relies on gfGetConnectStringS returning a string that
                ' can take another key at its end.
                myCS = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBD;"
                gvConnectD = New ADODB.Connection
                gvConnectD.Open(myCS)
                gvConnectD.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myStr = "    CREATE DATABASE LBM"
                myStr = myStr & "     ON PRIMARY"
                myStr = myStr & "     ("
                myStr = myStr & "         NAME       = LBM"
                myStr = myStr & "     ,   FILENAME   = '" & Replace(gvDataPath, "'", "''") & "LBM.LB'"
                myStr = myStr & "     ,   SIZE       = 1MB"
                myStr = myStr & "     ,   FILEGROWTH = 5%"
                myStr = myStr & "     ,   MAXSIZE    = UNLIMITED"
                myStr = myStr & "     )"
                myConnect.Execute(myStr)

                myCS = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBM;"
                gvConnectM = New ADODB.Connection
                gvConnectM.Open(myCS)
                gvConnectM.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myStr = "    CREATE DATABASE LBS"
                myStr = myStr & "     ON PRIMARY"
                myStr = myStr & "     ("
                myStr = myStr & "         NAME       = LBS"
                myStr = myStr & "     ,   FILENAME   = '" & Replace(gvDataPath, "'", "''") & "LBS.LB'"
                myStr = myStr & "     ,   SIZE       = 1MB"
                myStr = myStr & "     ,   FILEGROWTH = 5%"
                myStr = myStr & "     ,   MAXSIZE    = UNLIMITED"
                myStr = myStr & "     )"
                myConnect.Execute(myStr)

                myCS = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBS;"
                gvConnectS = New ADODB.Connection
                gvConnectS.Open(myCS)
                gvConnectS.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myStr = "    CREATE DATABASE LBH"
                myStr = myStr & "     ON PRIMARY"
                myStr = myStr & "     ("
                myStr = myStr & "         NAME       = LBH"
                myStr = myStr & "     ,   FILENAME   = '" & Replace(gvDataPath, "'", "''") & "LBH.LB'"
                myStr = myStr & "     ,   SIZE       = 1MB"
                myStr = myStr & "     ,   FILEGROWTH = 5%"
                myStr = myStr & "     ,   MAXSIZE    = UNLIMITED"
                myStr = myStr & "     )"
                myConnect.Execute(myStr)

                myCS = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBH;"
                gvConnectH = New ADODB.Connection
                gvConnectH.Open(myCS)
                gvConnectH.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                myConnect.Close()
                myConnect = Nothing
            End If

            ' This runs after the four stores are ready. It creates a separate Jet file under
            ' gvSCPath, but only if that file does not exist yet.
            Call gsCreateDatabaseTKB()

            gvBiginActive = False
            DBaseDirectory.Hide()

            ' Must follow the connection setup above, because the table builders receive
            ' gvConnectD, gvConnectM and gvConnectS.
            Call MakeDataBase()

            gfCreateDataBase = True
        End If
    End Function

    ''' <summary>
    ''' Builds every table and its initial rows, while a progress gauge is shown through
    ''' gsDisplayCondition. Each table is placed on a chosen connection, and gsRemoveCondition
    ''' closes the gauge at the end.
    ''' </summary>
    Private Sub MakeDataBase()
        Call gsDisplayCondition("ﾃﾞｰﾀﾍﾞｰｽの作成", "しばらくお待ち下さい...")

        Call labeldatad_MakeTable(gvConnectD, "labeldatad")
        ' The progress values are multiples of 0.05263158 (about 1/19). The gauge moves from 6/19
        ' to 11/19 around the yobidashi table and is set straight to 1 after the final table.
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158)
        Call labeldatam_MakeTable(gvConnectD, "labeldatam")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158)

        Call 導入時処理_MakeTable(gvConnectS, "導入時処理")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 2)
        Call 導入時処理_MakeRecord(gvConnectS, "導入時処理")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 3)
        Call 端末番号_MakeTable(gvConnectS, "端末番号")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 4)

        Call settei_MakeTable(gvConnectM, "settei")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 5)
        Call settei_MakeRecord()
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 6)
        Call yobidashi_MakeTable(gvConnectM, "yobidashi")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 11)
        Call yobidashi_MakeRecord()


        Call バックアップ履歴A_MakeTable(gvConnectM, "バックアップ履歴A")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 12)

        Call バックアップ設定_MakeTable(gvConnectM, "バックアップ設定")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 13)

        Call バックアップチェック_MakeTable(gvConnectM, "バックアップチェック")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 14)

        Call 更新_MakeTable(gvConnectS, "更新")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 15)

        Call 起動パスワード_MakeTable(gvConnectS, "起動パスワード")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 16)
        ' The same builder is used again with a different table name, so this table is created by
        ' the routine that built the previous one.
        Call 起動パスワード_MakeTable(gvConnectS, "削除パスワード")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 17)

        Call バーコードフォント_MakeTable(gvConnectM, "バーコードフォント")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 0.05263158 * 18)
        ' Like the password table above, the QR code table is built by the barcode font builder
        ' under its own name.
        Call バーコードフォント_MakeTable(gvConnectM, "QRコードフォント")
        Call gsUpdateStatus(ConditionForm.GaugeBar, 1)

        Call gsRemoveCondition()

        Dim myStr As String

        myStr = "ﾃﾞｰﾀﾍﾞｰｽの作成が完了しました。" & vbCrLf & vbCrLf
        Call gfMsgBox(myStr, vbOKOnly + vbInformation, "Label Canvas")

    End Sub

    ''' <summary>
    ''' Creates the file LBC under gvSCPath only once: if the file already exists, it returns
    ''' without changing anything. Otherwise it creates a password-protected Jet 4.0 file (Engine
    ''' Type 5), adds the 体験版 table, and inserts one row of three empty strings.
    ''' </summary>
    Public Sub gsCreateDatabaseTKB()
        If System.IO.File.Exists(gvSCPath & "LBC") Then
            Exit Sub
        End If

        Dim myStr As String

        myStr = "Provider=Microsoft.Jet.OLEDB.4.0;"

        '   データソース名（データベースパス） 
        myStr = myStr & "Data Source=" & gvSCPath & "LBC;"

        '   Jetのバージョン 
        myStr = myStr & "Jet OLEDB:Engine Type=5;"

        '   データベースパスワードを指定 
        myStr = myStr & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        ''Create the database 
        Dim cat As ADOX.Catalog
        Dim cnn As ADODB.Connection

        cat = New ADOX.Catalog
        cat = CreateObject("ADOX.Catalog")
        ' The same connection string is used to create the file and then to open it, so the file
        ' exists before cnn.Open runs.
        cat.Create(myStr)

        '   ｵｰﾌﾟﾝ

        cnn = New ADODB.Connection
        cnn.Open(myStr)
        cnn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Call 体験版_MakeTable(cnn, "体験版")

        '   ﾚｺｰﾄﾞ
        myStr = "INSERT INTO 体験版 VALUES ('','','')"
        ' The single seed row is inserted inside a transaction and committed at once.
        cnn.BeginTrans()
        cnn.Execute(myStr)
        cnn.CommitTrans()

        '   ｸﾛｰｽﾞ

        cnn.Close()
        cnn = Nothing
        cat = Nothing

    End Sub

    ''' <summary>
    ''' Appends a table named tn with three text columns of widths 1, 1 and 8. It then allows
    ''' zero-length values in those columns, so the empty-string row inserted by the caller is
    ''' accepted.
    ''' </summary>
    Private Sub 体験版_MakeTable(ByRef db As ADODB.Connection, ByRef tn As String)
        On Error GoTo error_display

        Dim j As Short
        Dim i As Short
        Dim newt As ADOX.Table
        Dim cat As ADOX.Catalog
        Dim col As ADOX.Columns

        cat = New ADOX.Catalog
        ' The catalog is bound to db only when gcDatabaseType is 0. In SQL Server mode it uses
        ' gvConnectWC instead, even though the caller passes a Jet connection.
        If (gcDatabaseType = 0) Then
            '   ACCESS
            cat.ActiveConnection = db
        Else
            cat.ActiveConnection = gvConnectWC
        End If

        newt = New ADOX.Table
        newt.Name = tn
        cat.Tables.Append(newt)

        col = cat.Tables.Item(tn).Columns
        ' j is the column count before the appends. The loop below therefore touches only the
        ' columns added here: with an empty new table, j is 0 and indices 0 to 2 are set.
        j = col.Count
        Call col.Append("Taikenban", ADOX.DataTypeEnum.adVarWChar, 1)
        Call col.Append("TimeLimit", ADOX.DataTypeEnum.adVarWChar, 1)
        Call col.Append("SetupHizuke", ADOX.DataTypeEnum.adVarWChar, 8)

        For i = j To col.Count - 1
            cat.Tables.Item(tn).Columns.Item(i).Properties("Jet OLEDB:Allow Zero Length").Value = True
        Next i

        col = Nothing

        ' In SQL Server mode the table is also passed to gsConvertDB together with db.
        If gcDatabaseType = 1 Then '   SQL SERVER
            Call gsConvertDB(db, tn)
        End If

        Exit Sub

error_display:
        ' For this one error code, the existing table is deleted. Resume then re-runs the
        ' statement that failed, so the append is retried on a clean catalog.
        If Err.Number = -2147217857 Then
            cat.Tables.Delete(tn)
            Resume
        End If

        ' Any other error is shown with the table name and error number. End then stops the whole
        ' program instead of returning to the caller.
        MsgBox(tn & "：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")

        End

    End Sub

    ''' <summary>
    ''' Inserts one row of three empty strings into 体験版 through db, inside a transaction that is
    ''' committed at once.
    ''' </summary>
    Private Sub 体験版_MakeRecord(ByRef db As ADODB.Connection, ByRef tn As String)
        Dim myStr As String

        myStr = "INSERT INTO 体験版 VALUES ('', '', '')"
        db.BeginTrans()
        db.Execute(myStr)
        db.CommitTrans()
    End Sub

End Module
