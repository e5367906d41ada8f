''' <summary>
''' Creates and opens the work databases that the module-level connections gvConnectW and
''' gvConnectWC point at. gsMakeFileWork has two paths. When gcDatabaseType is 0, it creates a new
''' Jet file under gvWorkPath with ADOX and opens it. Otherwise it makes sure a SQL Server database
''' named LBW plus gvClientNo exists and has no user tables, then opens it. Both public routines
''' show the hourglass cursor while they work, and on an error they do not handle, they show a
''' message box and end the program. The private helpers compact a Jet file in gvProgPath, build its
''' connection string, and drop the server work database.
''' </summary>
Friend Module mdlDataBaseWW

    '★20070205　ADD　START -------------------------------------------
    Public Sub gsMakeFileWork()
        On Error GoTo CreateT_Err
        Dim myCatalog As Object
        Dim strSrv As String
        Dim strWork As String
        Dim cnnSvr As ADODB.Connection
        Dim rcdSvr As New ADODB.Recordset

        Call gsSetHourGlassCursor()

        'ｺﾈｸｼｮﾝのｵﾌﾞｼﾞｪｸﾄを作成-------------------------------------------------------------------------------------------------------------------------
        gvConnectW = New ADODB.Connection

        'ｿﾌﾄｳｪｱｷｰの場合-----------------------------------------------------------------------------------------------------------------------------------
        If (gcDatabaseType = 0) Then
            'DBファイルを作成-----------------------------------------------------------------------------------------------------------------------------------
            myCatalog = CreateObject("ADOX.Catalog")
            ' Engine Type 5 selects the Jet 4.0 file format. The same string is later passed to
            ' gvConnectW.Open, so the file created here is the one that gets opened.
            strWork = "Provider=Microsoft.Jet.OLEDB.4.0;"
            strWork = strWork & "Data Source=" & gvWorkPath & "LBW.LB;"
            strWork = strWork & "Jet OLEDB:Engine Type=5;"
            strWork = strWork & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            myCatalog.Create(strWork)
        Else
            ' This first server connection names no database, so it can query
            ' master.dbo.sysdatabases and issue CREATE DATABASE before the work database exists.
            strWork = gfGetConnectStringS(gvUserID, gvPasswd)
            cnnSvr = New ADODB.Connection
            cnnSvr.ConnectionString = strWork
            cnnSvr.Open()
            cnnSvr.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            'サーバーのデータベースの存在チェック----------------------------------------------------------------------------------------------------------------
            strSrv = "      SELECT name"
            strSrv = strSrv & "  FROM master.dbo.sysdatabases"
            ' The name is LBW followed by gvClientNo; for example, client 01 gives LBW01. The same
            ' name is rebuilt for the table list, the DROP statements, CREATE DATABASE and the
            ' final connection string, so all of them must stay in step.
            strSrv = strSrv & " WHERE name = '" & "LBW" & gvClientNo & "'"
            rcdSvr.Open(strSrv, cnnSvr)
            If (rcdSvr.EOF = False) Then
                rcdSvr.Close()

                '★20070205 ADD STRAT ----------------------------------------------------------------------------------------------------------------------------
                strSrv = "      SELECT name"
                strSrv = strSrv & "  FROM " & "LBW" & gvClientNo & "..sysobjects"
                ' In sysobjects, type 'U' marks user tables. The column is a padded two-character
                ' value, which is why the literal has a trailing space.
                strSrv = strSrv & " WHERE type = 'U '"
                rcdSvr.Open(strSrv, cnnSvr)
                ' Each user table is dropped while its sysobjects rows are being walked. The
                ' client-side cursor set on cnnSvr has already fetched those rows, so the drops do
                ' not disturb the loop.
                While (rcdSvr.EOF = False)
                    strSrv = "DROP TABLE " & "LBW" & gvClientNo & ".." & rcdSvr.Fields("Name").Value
                    cnnSvr.Execute(strSrv)
                    rcdSvr.MoveNext()
                End While
                rcdSvr.Close()
                '★20070205 ADD END ------------------------------------------------------------------------------------------------------------------------------
            Else
                rcdSvr.Close()

                'データベースを作成---------------------------------------------------------------------------------------------------------------------------------
                strSrv = " CREATE DATABASE LBW" & gvClientNo
                cnnSvr.Execute(strSrv)
            End If
            ' The bootstrap connection is closed, and the rebuilt string gets Database= so that
            ' gvConnectW opens directly on the work database.
            cnnSvr.Close()
            cnnSvr = Nothing
            strWork = gfGetConnectStringS(gvUserID, gvPasswd)
            strWork = strWork & "Database=" & "LBW" & gvClientNo & ";"
        End If

        'ｺﾈｸｼｮﾝ先を指定------------------------------------------------------------------------------------------------------------------------------------
        gvConnectW.CommandTimeout = 300

        ' Opens either the Jet string built for LBW.LB or the server string that ends in
        ' Database=LBW plus gvClientNo.
        gvConnectW.Open(strWork)

        'ｶｰｿﾙタイプを指定----------------------------------------------------------------------------------------------------------------------------------
        gvConnectW.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        'ジップファイルのコネクト文字列-------------------------------------------------------------------------------------------------------------------------
        If (gcDatabaseType = 0) Then    'ｿﾌﾄｳｪｱｷｰの場合
            strWork = "Provider=Microsoft.Jet.OLEDB.4.0;"
            strWork = strWork & "Data Source=" & gvJipPath & ";"
            strWork = strWork & "Jet OLEDB:Engine Type=5;"
            strWork = strWork & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        Else
            strWork = gfGetConnectStringS(gvUserID, gvPasswd)
            strWork = strWork & "Database=jip_DB;"
        End If

        Cursor.Current = Cursors.Default

        Exit Sub

        '*** エラー処理 ***
CreateT_Err:
        ' For this code the work file is deleted, and Resume re-runs the statement that raised the
        ' error, so the Create is tried again.
        If (Err.Number = &H80040E17) Then
            Kill(gvWorkPath & "LBW.LB")      ' ファイルを削除します。
            Resume
        End If

        ' For this error code the work file and its log file are deleted when present, and the
        ' error is then reported below.
        If (Err.Number = &H80040E14) Then
            ' Dir returns an empty string when the file is absent, so each Kill only runs on a
            ' file that exists.
            If (Dir(gvWorkPath & "LBW.LB") <> "") Then Kill(gvWorkPath & "LBW.LB") ' ファイルを削除します。
            If (Dir(gvWorkPath & "LBW_log.ldf") <> "") Then Kill(gvWorkPath & "LBW_log.ldf") ' ファイルを削除します。
        End If

        ' End stops the whole application after the message, so callers never regain control after
        ' a failure here.
        MsgBox("gsMakeFileWork：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")") ' エラーメッセージを表示します。
        End ' プログラムを終了します。
    End Sub

    ''' <summary>
    ''' Compacts jip_DB.YBS in gvProgPath into $jip_DB.YBS, then deletes the original and renames
    ''' the copy into its place. The original is removed only after CompactDatabase has returned.
    ''' </summary>
    Private Sub CompactDatabaseJ()
        Dim je As JRO.JetEngine

        je = New JRO.JetEngineClass
        je.CompactDatabase(GetConnectStringJ("jip_DB.YBS"), GetConnectStringJ("$jip_DB.YBS"))

        Kill(gvProgPath & "\jip_DB.YBS")
        Rename(gvProgPath & "\$jip_DB.YBS", gvProgPath & "\jip_DB.YBS")
    End Sub

    '----------------------------------------------------------------------------
    '　機能：コネクト文字列を作成
    '　引数：==
    '　戻値：==
    '----------------------------------------------------------------------------
    Private Function GetConnectStringJ(ByRef f As String) As String
        Dim strF As String

        ' Builds a Jet connection string for file f inside gvProgPath; for example, f =
        ' "$jip_DB.YBS" gives Data Source=<gvProgPath>\$jip_DB.YBS. The parameter is ByRef but is
        ' never changed.
        strF = "Provider=Microsoft.Jet.OLEDB.4.0;"
        strF = strF + "Data Source=" & gvProgPath & "\" + f & ";"
        strF = strF + "Jet OLEDB:Engine Type=5;"
        strF = strF + "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"

        GetConnectStringJ = strF
    End Function

    '----------------------------------------------------------------------------
    '　機能：SQL_SERVER、サーバーのデータベースを削除
    '　引数：==
    '　戻値：==
    '----------------------------------------------------------------------------
    Private Sub DropWorkDB(ByRef cnn As ADODB.Connection)
        Dim strF As String

        On Error GoTo CreateT_Err

        ' The IF EXISTS guard makes the batch do nothing when LBW plus gvClientNo is absent, so it
        ' can run whether or not the work database was created.
        strF = "       IF EXISTS (SELECT name FROM master.dbo.sysdatabases WHERE name = '" & "LBW" & gvClientNo & "')"
        strF = strF + "    BEGIN"
        strF = strF + "        DROP DATABASE " & "LBW" & gvClientNo
        strF = strF + "    END"

        cnn.Execute(strF)

        Exit Sub

        '*** エラー処理 ***
CreateT_Err:
        If (Err.Number = &H80040E17) Then
            Kill(gvWorkPath & "LBW.LB")      ' ファイルを削除します。
            Resume
        End If

        ' Unlike gsMakeFileWork, this code deletes both files without a Dir check and then resumes
        ' the failing statement. Any other error reaches the message, which still carries the
        ' gsMakeFileWork label.
        If (Err.Number = &H80040E14) Then
            Kill(gvWorkPath & "LBW.LB")      ' ファイルを削除します。
            Kill(gvWorkPath & "LBW_log.ldf") ' ファイルを削除します。
            Resume
        End If

        MsgBox("gsMakeFileWork：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")") ' エラーメッセージを表示します。
        End ' プログラムを終了します。
    End Sub

    ''' <summary>
    ''' Always creates a Jet file named LBWC.LB, whatever gcDatabaseType is, and opens gvConnectWC
    ''' on the same string used to create it.
    ''' </summary>
    Public Sub gsMakeFileWorkC()

        Dim myCatalog As Object
        Dim strWork As String

        On Error GoTo CreateT_Err

        Call gsSetHourGlassCursor()

        'ｺﾈｸｼｮﾝのｵﾌﾞｼﾞｪｸﾄを作成------------------------------------------------------------
        gvConnectWC = New ADODB.Connection

        'DBファイルを作成
        myCatalog = CreateObject("ADOX.Catalog")
        strWork = "Provider=Microsoft.Jet.OLEDB.4.0;"
        strWork = strWork & "Data Source=" & gvWorkPath & "LBWC.LB;"
        strWork = strWork & "Jet OLEDB:Engine Type=5;"
        strWork = strWork & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        myCatalog.Create(strWork)


        'ｺﾈｸｼｮﾝ先を指定
        gvConnectWC.Open(strWork)

        'ｶｰｿﾙタイプを指定
        gvConnectWC.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Cursor.Current = Cursors.Default

        Exit Sub

CreateT_Err:
        ' For this code LBWC.LB is deleted and the Create is retried through Resume. Any other
        ' error is shown and ends the program.
        If (Err.Number = &H80040E17) Then
            Kill(gvWorkPath & "LBWC.LB")      ' ファイルを削除します。
            Resume
        End If

        MsgBox("gsMakeFileWork：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")") ' エラーメッセージを表示します。
        End ' プログラムを終了します。

    End Sub

End Module
