' Creates link objects in the working database reached through gvConnectW, so that short L_ names
' resolve to tables held in two separate data stores. Each public entry point checks
' gcDatabaseType. A value of 0 takes the Jet path, which appends an ADOX linked table pointing at
' a file under gvDataPath. Any other value takes the server path, which drops and recreates a view
' over the AMM or AMD database. Both paths first resolve the remote table name through the
' matching GetTableName function, and gvConnectW must already be open before any call.
Imports ADOX

Module mdlDataBaseL
#Region "MDB用リンクテーブル作成"
    Public Sub gsMakeLinkTableMD(ByRef ct As String)
        Dim vcCat As New ADOX.Catalog, vcTBL As ADOX.Table
        Dim vcN As Short, vcS As String
        ' Only 0 selects the Jet link; every other value, such as 1, selects the view-based path.
        If gcDatabaseType = 0 Then
            Call MakeLinkTableMDJ(ct)
        Else
            Call MakeLinkTableMDS(ct)
        End If
    End Sub

    Private Function GetTableNameM(ByRef ct As String) As String
        ' Maps a link name to its remote table name by exact string match. An unmatched name shows
        ' a message and End stops the program, so callers never receive an unassigned result.
        Select Case ct
            Case "L_M_PERSON"
                GetTableNameM = "M_PERSON"
            Case "L_仕入"
                GetTableNameM = "仕入先マスター"
            Case "L_担当"
                GetTableNameM = "従業員マスター"
            Case "L_商品"
                GetTableNameM = "商品マスター"
            Case "L_技術"
                GetTableNameM = "技術マスター"
            Case "L_商推"
                GetTableNameM = "商品推移"
            Case "L_技推"
                GetTableNameM = "技術推移"
            Case "L_倉庫"
                GetTableNameM = "倉庫マスター"
            Case "L_倉在"
                GetTableNameM = "倉庫在庫"
            Case "L_仕単"
                GetTableNameM = "仕入先単価"
            Case "L_単履"
                GetTableNameM = "単価履歴"
            Case "L_更履"
                GetTableNameM = "更新履歴"
            Case "L_税推"
                GetTableNameM = "税額推移"
                '2018/07/25 Add Start
            Case "L_摘要"
                GetTableNameM = "摘要マスター"
            Case "L_来履"
                GetTableNameM = "来店履歴"
            Case "L_成績"
                GetTableNameM = "成績履歴"
            Case "L_選択"
                GetTableNameM = "カルテ選択肢"
            Case "L_技区"
                GetTableNameM = "技術区分マスター"
            Case "L_回数"
                GetTableNameM = "回数券マスター"
            Case "L_顧紹"
                GetTableNameM = "顧客紹介"
            Case "L_会ク"
                GetTableNameM = "会員クラス"
            Case "L_クラス"
                GetTableNameM = "クラスマスター"
                '2018/07/25 Add End
                '2018/08/26 Add Start
            Case "L_送信状況"
                GetTableNameM = "送信状況"
                '2018/08/26 Add End
                '2018/09/22 Add Start
            Case "L_ポ履"
                GetTableNameM = "ポイント履歴"
                '2018/09/22 Add End
            Case Else
                MsgBox(ct & "：ﾘﾝｸﾃｰﾌﾞﾙ名に誤り！？")
                End
        End Select
    End Function

    Private Sub MakeLinkTableMDJ(ByRef ct As String)
        'Access用リンクテーブル作成
        On Error GoTo Pass0
        Dim vcCat As New ADOX.Catalog, vcTBL As ADOX.Table, sTBLName As String
        ' Binding the catalog to the working connection makes the link get created in that
        ' database rather than in the remote file.
        vcCat.ActiveConnection = gvConnectW
        vcTBL = New ADOX.Table

        With vcTBL
            ' Resolving the name first means a bad name ends the program before anything is
            ' appended.
            sTBLName = GetTableNameM(ct)
            ' The local object takes the L_ name while Remote Table Name carries the real one;
            ' e.g. L_仕入 links to 仕入先マスター inside LBM.LB.
            .Name = ct
            ' ParentCatalog has to be set before the provider-specific Jet entries in Properties
            ' can be written.
            .ParentCatalog = vcCat
            .Properties("Jet OLEDB:Create Link").Value = True
            ' gvDataPath is concatenated directly, so it must already end with a path separator.
            .Properties("Jet OLEDB:Link Datasource").Value = gvDataPath & "LBM.LB"
            .Properties("Jet OLEDB:Remote Table Name").Value = sTBLName
            .Properties("Jet OLEDB:Link Provider String").Value = ";pwd=YOUR_DB_PASSWORD"
        End With

        ' Append writes the link into the working database; any failure here or above jumps to
        ' Pass0.
        vcCat.Tables.Append(vcTBL)
        vcTBL = Nothing
        vcCat = Nothing
        Exit Sub
Pass0:
        ' Errors with this one code resume at the statement after the failing one, so the routine
        ' still finishes. Any other error is reported with its text and number, and the program
        ' ends.
        If Err.Number = -2147217857 Then Resume Next
        MsgBox("gsMakeLinkTableMD：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

    Private Sub MakeLinkTableMDS(ByRef ct As String)
        Dim sSQL As String

        Dim vcTableName As String

        vcTableName = GetTableNameM(ct)

        'テーブルが存在する場合は結合を削除
        sSQL = "       IF EXISTS (SELECT TABLE_NAME FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME = '" & ct & "')"
        sSQL = sSQL & "    BEGIN"
        sSQL = sSQL & "        DROP VIEW " & ct
        sSQL = sSQL & "    END "
        ' The existence test runs on the server, so a first call with no view yet does not fail on
        ' DROP, and a repeat call replaces the old view.
        gvConnectW.Execute(sSQL)

        ' The view takes the L_ name, so code querying L_ names works the same under either
        ' database type.
        sSQL = "       CREATE VIEW " & ct
        sSQL = sSQL & " AS"
        ' The empty schema part in AMM.. lets the server use the default schema; e.g. L_商品 becomes
        ' SELECT * FROM AMM..商品マスター.
        sSQL = sSQL & "     SELECT * FROM AMM.." & vcTableName
        gvConnectW.Execute(sSQL)

    End Sub
#End Region
#Region "ﾊﾟｰｿﾅﾙ用リンクテーブル作成"
    ''' <summary>
    ''' Same dispatch as gsMakeLinkTableMD, but for the names handled by GetTableNameP.
    ''' </summary>
    Public Sub gsMakeLinkTablePD(ByRef ct As String)
        '2012/06/24 Change Start
        If gcDatabaseType = 0 Then
            Call MakeLinkTablePDJ(ct)
        Else
            Call MakeLinkTablePDS(ct)
        End If
        '2012/06/24 Change End
    End Sub

    Private Function GetTableNameP(ByRef ct As String) As String
        ' Same contract as GetTableNameM with its own name set; a name from the other map is not
        ' recognised here and ends the program.
        Select Case ct
            Case "L_売伝"
                GetTableNameP = "売上伝票"
            Case "L_売明"
                GetTableNameP = "売上明細"
'2010/07/31 Change Start
            Case "L_売詳"
                GetTableNameP = "売上詳細"
            Case "L_仕伝"
                GetTableNameP = "仕入伝票"
            Case "L_仕明"
                GetTableNameP = "仕入明細"
            Case "L_支伝"
                GetTableNameP = "支払伝票"
            Case "L_支明"
                GetTableNameP = "支払明細"
            Case "L_在伝"
                GetTableNameP = "在庫伝票"
            Case "L_在明"
                GetTableNameP = "在庫明細"
            Case "L_支予"
                GetTableNameP = "支払予定"
            Case "L_履伝"
                GetTableNameP = "履歴伝票"
            Case "L_履明"
                GetTableNameP = "履歴明細"
            Case "L_予伝"
                GetTableNameP = "予約伝票"

            Case "L_シ伝"
                GetTableNameP = "シフト伝票"

            Case "L_勤務"
                GetTableNameP = "勤務時間"
            Case "L_顧残"
                GetTableNameP = "顧客残高"
            Case "L_ポ入"
                GetTableNameP = "ポイント入力"
            Case "L_ポ明"
                GetTableNameP = "ポイント入力明細"
'2010/07/31 Change End

            Case "L_DM履歴"
                GetTableNameP = "DM履歴"
'2016/08/24 Add Start
            Case "L_DM送信チェック"
                GetTableNameP = "DM送信チェック"
            Case "L_送信顧客リスト"
                GetTableNameP = "送信顧客リスト"
            Case "L_特送"
                GetTableNameP = "特別送信履歴"
'2016/08/24 Add End


            Case Else
                MsgBox(ct & "：ﾘﾝｸﾃｰﾌﾞﾙ名に誤り！？")
                End
        End Select
    End Function

    '2012/06/24 Add Start
    Private Sub MakeLinkTablePDJ(ByRef ct As String)
        On Error GoTo Pass0
        Dim vcCat As New ADOX.Catalog, vcTBL As ADOX.Table, sTBLName As String
        vcCat.ActiveConnection = gvConnectW
        vcTBL = New ADOX.Table

        With vcTBL
            sTBLName = GetTableNameP(ct)
            .Name = ct
            .ParentCatalog = vcCat
            .Properties("Jet OLEDB:Create Link").Value = True
            ' Points at LBD.LB instead of LBM.LB; otherwise the steps match MakeLinkTableMDJ.
            .Properties("Jet OLEDB:Link Datasource").Value = gvDataPath & "LBD.LB"
            .Properties("Jet OLEDB:Remote Table Name").Value = sTBLName
            .Properties("Jet OLEDB:Link Provider String").Value = ";pwd=YOUR_DB_PASSWORD"
        End With

        vcCat.Tables.Append(vcTBL)
        vcTBL = Nothing
        vcCat = Nothing
        Exit Sub
Pass0:
        ' Same handling as in MakeLinkTableMDJ: this single code resumes, and anything else is
        ' reported before the program ends.
        If Err.Number = -2147217857 Then Resume Next
        MsgBox("gsMakeLinkTablePD：" & ErrorToString(Err.Number) & "(" & Err.Number & ")")
        End
    End Sub

    ''' <summary>
    ''' Declared Public, unlike its MDS counterpart, so it can be called directly without the
    ''' gcDatabaseType check.
    ''' </summary>
    Public Sub MakeLinkTablePDS(ByRef ct As String)

        Dim vcCat As New ADOX.Catalog, vcTBL As ADOX.Table, sTBLName As String, sSQL As String

        sTBLName = GetTableNameP(ct)

        '上行のテーブルが存在する場合は結合を削除
        sSQL = "       IF EXISTS (SELECT TABLE_NAME FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME = '" & ct & "')"
        sSQL = sSQL & "    BEGIN"
        sSQL = sSQL & "        DROP VIEW " & ct
        sSQL = sSQL & "    END "
        ' Drops any existing view of this name so the CREATE below cannot collide with it.
        gvConnectW.Execute(sSQL)

        sSQL = "       CREATE VIEW " & ct
        sSQL = sSQL & " AS"
        sSQL = sSQL & "     SELECT * FROM AMD.." & sTBLName
        ' Creates the view over the AMD database, where the names from GetTableNameP live.
        gvConnectW.Execute(sSQL)

    End Sub
    '2012/06/24 Add End
#End Region

End Module
