' Shared procedures for a Windows Forms program built on ADO, ADOX and JRO. Four data connections
' (D, M, S, H) are opened either as Jet files or as server databases, with gcDatabaseType choosing
' the path; gsGetSecurity is where gcDatabaseType is loaded, and the open, close, compact, convert
' and view routines all branch on it. gsOpenDataBase opens the connections, then runs a fixed
' chain of schema upgrades and rebuilds tables named in the W_修正 work table. Settings live in the
' first row of システム and in ControlValue over gvConnectY, and form positions live in FormPosition.
' Other helpers drive a progress dialog, trial and licence checks, backup reminders and drawing
' calls that share the last y position in gvBeforeY.
Option Strict Off
Option Explicit On

Imports System
Imports ADOX
Imports ADODB
Imports JRO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module mdlPublicSub

    ''' <summary>
    ''' ANSI Win32 INI reader: the section/key value, or lpDefault, is copied into lpReturnedString,
    ''' which the caller must pre-fill to at least nSize characters; the return value is the number
    ''' of characters copied.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "KERNEL32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' ANSI Win32 INI writer; a nonzero return means the value was written.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "KERNEL32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByRef lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' The single SoundPlayer in use; gsPlaySound replaces it and StopSound stops and disposes it,
    ''' so this module plays at most one sound at a time.
    ''' </summary>
    Private player As System.Media.SoundPlayer = Nothing


    ''' <summary>
    ''' Validates the focused text box after input: gfIsNumber checks the text against the sign flag
    ''' and dc, and its absolute value is compared with mv; if either check fails, the last
    ''' character is removed. Example: mv = 999 and the text becomes "1000", so Abs(1000) &gt; 999
    ''' and the text is cut back to "100".
    ''' </summary>
    Public Sub gsCheckLength(ByRef mv As Decimal, ByRef dc As Short, Optional ByVal si As Object = Nothing)

        Dim fIsNumber As Boolean
        Dim fShousuten As Boolean
        Dim TBox As Control


        ' Only a focused TextBox is checked; any other focused control leaves the routine at once.
        If TypeOf VB6.GetActiveControl Is System.Windows.Forms.TextBox = False Then Exit Sub

        ' An omitted si counts as True, and the value is then normalised to 1 or 0 before it goes
        ' to gfIsNumber.
        If IsNothing(si) = True Then si = True
        If CBool(si) = True Then
            si = 1
        Else
            si = 0
        End If

        TBox = VB6.GetActiveControl

        ' dc is passed on to gfIsNumber together with the normalised si flag.
        fIsNumber = gfIsNumber(TBox.Text, si, dc)

        fShousuten = System.Math.Abs(gfVal(TBox.Text)) > CDbl(mv)

        ' Each failing call removes exactly one trailing character, whichever of the two checks
        ' failed.
        If (fIsNumber = False) Or (fShousuten = True) Then
            TBox.Text = gfStrLeft(TBox.Text, gfStrLen(TBox.Text) - 1)
            ' The caret is moved to the new end of the text so that typing continues after the
            ' last character.
            CType(VB6.GetActiveControl, System.Windows.Forms.TextBox).SelectionStart = System.Convert.ToInt32(gfStrLen(TBox.Text))
        End If

        TBox = Nothing

    End Sub


    ''' <summary>
    ''' Closes the four data connections only when gvBiginActive is False, but always clears the
    ''' globals, so the next open call builds new Connection objects.
    ''' </summary>
    Public Sub gsCloseDataBase()

        If gvBiginActive = False Then

            gvConnectD.Close()
            gvConnectM.Close()
            gvConnectS.Close()
            gvConnectH.Close()

        End If

        ' Clearing runs in both branches; when gvBiginActive is True the connections are released
        ' without an explicit Close.
        gvConnectD = Nothing
        gvConnectM = Nothing
        gvConnectS = Nothing
        gvConnectH = Nothing

    End Sub


    ''' <summary>
    ''' Compaction applies only to the file-based database type 0; with any other type this does
    ''' nothing. CheckOldDatabase closes all four connections before it calls this.
    ''' </summary>
    Public Sub gsCompactDataBaseBK()
        '---------------------------------------
        ' データベースを圧縮して上書保存する
        ' 圧縮対象は以下の４つのデータベース
        '---------------------------------------

        If gcDatabaseType = 0 Then
            ' ExecCompactDataBaseBK does the actual work for the four files.
            Call ExecCompactDataBaseBK()
        End If

    End Sub

    ''' <summary>
    ''' For each of LBD, LBM, LBS and LBH in gvDataPath, the file is compacted into a copy whose
    ''' name starts with $, the original is deleted and the copy is renamed into its place. Any
    ''' error jumps to ErrHundler and silently ends the routine, so files after the failing one are
    ''' not compacted.
    ''' </summary>
    Private Sub ExecCompactDataBaseBK()

        ' The JRO engine reads the source and writes the compacted target through the connection
        ' strings that gfGetConnectString builds from the file names.
        Dim jetEng As New JRO.JetEngine

        On Error GoTo ErrHundler

        'LBD.LB
        jetEng.CompactDatabase(gfGetConnectString("LBD.LB"), _
                            gfGetConnectString("$LBD.LB"))
        ' The original is deleted before the rename because VB Rename fails when the target name
        ' already exists.
        Kill(gvDataPath & "LBD.LB")
        Rename(gvDataPath & "$LBD.LB", gvDataPath & "LBD.LB")

        'LBM.LB
        jetEng.CompactDatabase(gfGetConnectString("LBM.LB"), _
                            gfGetConnectString("$LBM.LB"))
        ' Same compact, delete and rename sequence for the second file.
        Kill(gvDataPath & "LBM.LB")
        Rename(gvDataPath & "$LBM.LB", gvDataPath & "LBM.LB")

        'LBS.LB
        jetEng.CompactDatabase(gfGetConnectString("LBS.LB"), _
                            gfGetConnectString("$LBS.LB"))
        ' Same sequence for the third file.
        Kill(gvDataPath & "LBS.LB")
        Rename(gvDataPath & "$LBS.LB", gvDataPath & "LBS.LB")

        'LBH.LB
        jetEng.CompactDatabase(gfGetConnectString("LBH.LB"), _
                            gfGetConnectString("$LBH.LB"))
        ' Same sequence for the last file; the error label follows directly, so a successful run
        ' and a failed run both end here.
        Kill(gvDataPath & "LBH.LB")
        Rename(gvDataPath & "$LBH.LB", gvDataPath & "LBH.LB")


ErrHundler:

    End Sub


    Public Sub gsCRLF()

    End Sub


    Public Sub gsCRLF12()

    End Sub


    Public Sub gsCRLF24()

    End Sub


    ''' <summary>
    ''' Removes the row of table tn that belongs to this client (gvClientNo) and key id in the H
    ''' database. The row is looked up with a SELECT first, so the DELETE runs only when a matching
    ''' row exists. Single quotes in id are doubled; tn is inserted as written and must be an
    ''' existing table name.
    ''' </summary>
    Public Sub gsDelete排他制御(ByRef tn As String, ByRef id As String)

        Dim Rs As New Recordset
        Dim kSql As String

        kSql = "      SELECT * FROM " & tn
        kSql = kSql & " WHERE ClientNo = '" & CStr(gvClientNo) & "'"
        kSql = kSql & "   AND IndexH   = '" & Replace(id, "'", "''") & "'"

        ' Existence probe only; the recordset is closed again without reading any field.
        Rs.Open(kSql, gvConnectH, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockUnspecified)

        With Rs
            If .EOF = False Then

                kSql = "      DELETE FROM " & tn
                kSql = kSql & " WHERE ClientNo = '" & CStr(gvClientNo) & "'"
                kSql = kSql & "   AND IndexH   = '" & Replace(id, "'", "''") & "'"
                gvConnectH.Execute(kSql)

            End If
            .Close()
        End With

        Rs = Nothing

    End Sub


    ''' <summary>
    ''' Shows ConditionForm without blocking, with caption cp and message st, draws the gauge at 0
    ''' and sets the hourglass cursor; gsRemoveCondition is the matching call that closes it.
    ''' </summary>
    Public Sub gsDisplayCondition(ByRef cp As String, ByRef st As String)

        Call gsSetHourGlassCursor()
        With ConditionForm
            .Show()
            .Text = cp
            .Message.Text = st
            ' The border-case flag True makes the gauge read 0% rather than the 1% that
            ' gsUpdateStatus shows for zero by default.
            Call gsUpdateStatus(.GaugeBar, 0, True)
            ' Refresh paints the form immediately, before the caller's work starts and without
            ' waiting for the message loop.
            .Refresh()
        End With

    End Sub


    ''' <summary>
    ''' Sets gvPrintMode to 2 before showing cf as a modal dialog, then disposes it once the dialog
    ''' closes.
    ''' </summary>
    Private Sub ShowPrev(ByVal cf As System.Windows.Forms.Form)

        gvPrintMode = 2
        cf.ShowDialog()
        cf.Dispose()

    End Sub


    ''' <summary>
    ''' Returns True only when a password is stored for this client and the text entered in
    ''' PasswordInput2 differs from it; otherwise the result stays unset, which reads as False. The
    ''' dialog hands its input back through gvReturnVal.
    ''' </summary>
    Public Function gfExectionPassWord(Optional ByVal sw As Object = Nothing) As Object

        Dim p As String
        Dim strKey As String
        Dim rstData As New Recordset
        Dim strSql As String
        Dim PasswordC As String

        ' An omitted sw becomes False.
        If IsNothing(sw) = True Then sw = False

        ' The table name doubles as the kind of password: the delete password is used when
        ' gvRefItmVal3 is "売上ポイント", and the startup password in every other case.
        If gvRefItmVal3 = "売上ポイント" Then
            strKey = "削除パスワード"
        Else
            strKey = "起動パスワード"
        End If

        '会員マスター頭出し
        strSql = "SELECT * FROM " & strKey & " WHERE ClientNo = '" & CStr(gvClientNo) & "'"

        ' CheckPassWord seeds one row per ClientNo in both password tables, so at most one row is
        ' expected here.
        rstData.Open(strSql, gvConnectS, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rstData

            If .EOF = False Then

                PasswordC = .Fields("PasswordC").Value

            End If

            .Close()

        End With

        rstData = Nothing

        ' When no row exists PasswordC stays Nothing, and in VB a Nothing string equals "", so a
        ' missing row and an empty password both skip the prompt.
        If PasswordC = "" Then Exit Function

        With PasswordInput2
            .ShowDialog()
            .Dispose()
        End With

        p = gvReturnVal
        ' The comparison is an exact string match on the entered text.
        If p <> PasswordC Then
            MsgBox("パスワードが間違っています！！")
            gfExectionPassWord = True
        End If

        ' The shared return value is cleared so a later dialog cannot see this input.
        gvReturnVal = ""

    End Function

    ''' <summary>
    ''' Places form fm. When op is True, or when FormPosition has no row for the form name, the form
    ''' is centred horizontally and placed one third of the way down the desktop; otherwise the twip
    ''' coordinates saved by gsUpdatePosition are restored.
    ''' </summary>
    Public Sub gsFormPosition(ByVal fm As System.Windows.Forms.Form, Optional ByVal op As Object = Nothing)

        Dim Rs As New Recordset
        Dim kSql As String
        Dim hwnd, flg As Integer
        Dim rc As RECT
        Dim wnd As RECT

        ' An omitted op means the stored position is used.
        If IsNothing(op) = True Then op = False

        If CBool(op) = True Then

            '新しい画面の中央位置を計算
            hwnd = GetDesktopWindow
            ' Both rectangles are in screen pixels: rc is the whole desktop and wnd is the form's
            ' current window.
            flg = GetWindowRect(hwnd, rc)
            flg = GetWindowRect(fm.Handle.ToInt32, wnd)

            ' Multiplying by TwipsPerPixel and converting back cancels out, so the result is in
            ' pixels. Example: desktop 1920x1080 and window 800x600 give Left = (1920-800)/2 = 560
            ' and Top = (1080-600)/3 = 160.
            fm.Left = VB6.TwipsToPixelsX(((rc.Right - (wnd.Right - wnd.Left)) / 2) * VB6.TwipsPerPixelX)
            fm.Top = VB6.TwipsToPixelsY(((rc.Bottom - (wnd.Bottom - wnd.Top)) / 3) * VB6.TwipsPerPixelY)

            Exit Sub

        End If


        ' Rows are keyed by the form's Name; the stored values are twips and are converted to
        ' pixels before they are applied.
        kSql = "SELECT * FROM FormPosition WHERE FormName = '" & fm.Name & "'"

        Rs.Open(kSql, gvConnectY, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockUnspecified)

        With Rs
            If .EOF = False Then
                fm.Left = VB6.TwipsToPixelsX(.Fields("LeftPosition").Value)
                fm.Top = VB6.TwipsToPixelsY(.Fields("TopPosition").Value)
            Else
                '新しい画面の中央位置を計算
                hwnd = GetDesktopWindow
                flg = GetWindowRect(hwnd, rc)
                flg = GetWindowRect(fm.Handle.ToInt32, wnd)

                fm.Left = VB6.TwipsToPixelsX(((rc.Right - (wnd.Right - wnd.Left)) / 2) * VB6.TwipsPerPixelX)
                fm.Top = VB6.TwipsToPixelsY(((rc.Bottom - (wnd.Bottom - wnd.Top)) / 3) * VB6.TwipsPerPixelY)
            End If
            .Close()
        End With

        Rs = Nothing

    End Sub

    ''' <summary>
    ''' Same placement as gsFormPosition, except that every form whose name starts with "uketsuke"
    ''' reads the single row stored under "uketsuke", so all those forms share one saved position.
    ''' </summary>
    Public Sub gsFormPositionU(ByVal fm As System.Windows.Forms.Form, Optional ByVal op As Object = Nothing)

        Dim Rs As New Recordset
        Dim kSql As String
        Dim hwnd, flg As Integer
        Dim rc As RECT
        Dim wnd As RECT
        Dim fname As String

        If IsNothing(op) = True Then op = False

        If CBool(op) = True Then

            '新しい画面の中央位置を計算
            hwnd = GetDesktopWindow
            flg = GetWindowRect(hwnd, rc)
            flg = GetWindowRect(fm.Handle.ToInt32, wnd)

            fm.Left = VB6.TwipsToPixelsX(((rc.Right - (wnd.Right - wnd.Left)) / 2) * VB6.TwipsPerPixelX)
            fm.Top = VB6.TwipsToPixelsY(((rc.Bottom - (wnd.Bottom - wnd.Top)) / 3) * VB6.TwipsPerPixelY)

            Exit Sub

        End If

        fname = fm.Name
        ' Substring(0, 8) needs a name of at least eight characters; a shorter name throws
        ' ArgumentOutOfRangeException. Example: "uketsuke2" is looked up as "uketsuke".
        If fname.Substring(0, 8) = "uketsuke" Then fname = "uketsuke"

        kSql = "SELECT * FROM FormPosition WHERE FormName = '" & fname & "'"

        Rs.Open(kSql, gvConnectY, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockUnspecified)

        With Rs
            If .EOF = False Then
                fm.Left = VB6.TwipsToPixelsX(.Fields("LeftPosition").Value)
                fm.Top = VB6.TwipsToPixelsY(.Fields("TopPosition").Value)
            Else
                '新しい画面の中央位置を計算
                hwnd = GetDesktopWindow
                flg = GetWindowRect(hwnd, rc)
                flg = GetWindowRect(fm.Handle.ToInt32, wnd)

                fm.Left = VB6.TwipsToPixelsX(((rc.Right - (wnd.Right - wnd.Left)) / 2) * VB6.TwipsPerPixelX)
                fm.Top = VB6.TwipsToPixelsY(((rc.Bottom - (wnd.Bottom - wnd.Top)) / 3) * VB6.TwipsPerPixelY)
            End If
            .Close()
        End With

        Rs = Nothing

    End Sub


    Public Sub gsInitPrinter()

    End Sub


    Public Sub gsMilliPrint(ByVal str_Renamed As String, ByVal ln As Double)


    End Sub


    ''' <summary>
    ''' Creates and opens the four data connections with no cursor change and no schema checks;
    ''' CheckOldDatabase calls it to reopen after compaction, and gsOpenDataBase repeats the same
    ''' steps before its upgrades.
    ''' </summary>
    Public Sub OpenDataBase()

        Dim db_D As String
        Dim db_M As String
        Dim db_S As String
        Dim db_H As String


        ' New objects replace whatever the globals held; gsCloseDataBase is the routine that
        ' closes the previous ones.
        gvConnectD = New ADODB.Connection
        gvConnectM = New ADODB.Connection
        gvConnectS = New ADODB.Connection
        gvConnectH = New ADODB.Connection


        If gcDatabaseType = 0 Then
            ' File type: each connection string is built from the data file name.
            db_D = gfGetConnectString("LBD.LB")
            db_M = gfGetConnectString("LBM.LB")
            db_S = gfGetConnectString("LBS.LB")
            db_H = gfGetConnectString("LBH.LB")
        Else

            ' Server type: all four use the same credentials and differ only in the Database=
            ' catalog name.
            db_D = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBD;"
            db_M = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBM;"
            db_S = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBS;"
            db_H = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBH;"

        End If

        'LBD.LB 処理
        With gvConnectD
            .Open(db_D)
            ' Client-side cursors apply to every recordset opened later on this connection; the
            ' command timeout of 300 seconds covers long upgrade statements.
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBM.LB 処理
        With gvConnectM
            ' Same settings for the M connection.
            .Open(db_M)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBS.LB 処理
        With gvConnectS
            ' Same settings for the S connection.
            .Open(db_S)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBH.LB 処理
        With gvConnectH
            ' Same settings for the H connection.
            .Open(db_H)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

    End Sub


    ''' <summary>
    ''' Startup entry: opens the four connections, then runs the upgrade chain in a fixed order:
    ''' old-engine compaction, creation of the W_修正 work table, gsCreateDatabaseTKB, column checks,
    ''' the ControlValue rebuild, RemakeTable and password seeding. RemakeTable reads W_修正, so it
    ''' has to run after W_修正_MakeTable and after the upgrade steps before it.
    ''' </summary>
    Public Sub gsOpenDataBase()

        Dim db_D As String
        Dim db_M As String
        Dim db_S As String
        Dim db_H As String


        ' The hourglass stays on through the whole chain and is reset at the end.
        Call gsSetHourGlassCursor()

        gvConnectD = New ADODB.Connection
        gvConnectM = New ADODB.Connection
        gvConnectS = New ADODB.Connection
        gvConnectH = New ADODB.Connection

        If gcDatabaseType = 0 Then
            db_D = gfGetConnectString("LBD.LB")
            db_M = gfGetConnectString("LBM.LB")
            db_S = gfGetConnectString("LBS.LB")
            db_H = gfGetConnectString("LBH.LB")
        Else
            db_D = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBD;"
            db_M = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBM;"
            db_S = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBS;"
            db_H = gfGetConnectStringS(gvUserID, gvPasswd) & "Database=LBH;"
        End If

        'LBD.LB 処理
        With gvConnectD
            .Open(db_D)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBM.LB 処理
        With gvConnectM
            .Open(db_M)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBS.LB 処理
        With gvConnectS
            .Open(db_S)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        'LBH.LB 処理
        With gvConnectH
            .Open(db_H)
            .CursorLocation = CursorLocationEnum.adUseClient
            .CommandTimeout = 300
        End With

        '旧式データベースのコンパクト処理
        Dim CompactFlag As Boolean
        ' CheckOldDatabase may close, compact and reopen all four connections, so it runs before
        ' any step that uses them.
        CompactFlag = CheckOldDatabase()

        '修正テーブル作成
        Call W_修正_MakeTable()

        'データベース更新対応
        Call gsCreateDatabaseTKB()

        'データベース差分チェック
        Call CheckDatabaseY1()

        ' Adds settei.kigou on the M database when it is missing.
        Call CheckDatabase1()
        ' Adds labeldatad.dataconvert1 on the D database when it is missing.
        Call CheckDatabase2()

        'テスト（Version2.2 ControlValue）
        Call CheckDataBaseY2()

        ' Rebuilds every table listed in W_修正 and shows the progress dialog while doing so.
        Call RemakeTable()

        'パスワードチェック
        Call CheckPassWord()


        If CompactFlag = True Then

            '圧縮完了

        End If


        ' Cursor is restored only when every step succeeded, since an exception from any step
        ' leaves this routine before this line.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ' データベース更新対応	::
    Private Sub CheckDatabaseY1()

        Dim kSql As String
        Dim i As Short
        Dim intCount As Short
        Dim Exist_flag As Boolean
        Dim cat As New Catalog

        ' The catalog reads the schema through the already open gvConnectY.
        cat.let_ActiveConnection(gvConnectY)

        intCount = cat.Tables("システム").Columns.Count

        For i = 0 To intCount - 1
            If cat.Tables("システム").Columns(i).Name = "mvedir" Then
                Exist_flag = True
                Exit For
            End If
        Next

        cat = Nothing

        '列追加
        If Exist_flag = False Then
            Call UpdateDatabaseY1()
        End If

    End Sub

    ''' <summary>
    ''' For the file type, appends mvedir as a 255-character Unicode text column that allows
    ''' zero-length strings. For both types it then sets mvedir and csvdir on every システム row to
    ''' subfolders of gvProgPath.
    ''' </summary>
    Private Sub UpdateDatabaseY1()

        Dim cat As New Catalog
        Dim cnt As Short
        Dim kSql As String
        Dim col As ADOX.Column
        Dim j As Short

        If gcDatabaseType = 0 Then

            gvConnectY.BeginTrans()

            cat.let_ActiveConnection(gvConnectY)

            With cat.Tables("システム").Columns
                cnt = .Count
                .Append("mvedir", ADOX.DataTypeEnum.adVarWChar, 255)

                ' The loop starts at the column count from before the append, so it reaches only
                ' the newly added column.
                For j = cnt To .Count - 1
                    col = cat.Tables("システム").Columns(j)
                    col.Properties("Jet OLEDB:Allow Zero Length").Value = True
                Next
            End With

            ' The catalog is refreshed before commit so the new column is visible to later catalog
            ' reads.
            cat.Tables.Refresh()

            gvConnectY.CommitTrans()

        Else

        End If

        ' No WHERE clause, so every row is updated. Example: gvProgPath "D:\prog" gives mvedir
        ' "D:\prog\MVE\" and csvdir "D:\prog\CSV\".
        kSql = "    UPDATE システム"
        kSql = kSql & " SET mvedir = '" & gvProgPath & "\MVE\'"
        kSql = kSql & "   , csvdir = '" & gvProgPath & "\CSV\'"
        gvConnectY.Execute(kSql)

        cat = Nothing

    End Sub

    ' データベース更新対応	::
    Private Sub CheckDataBaseY2()

        Dim kSql As String
        Dim i As Short
        Dim intCount As Short
        Dim Exist_flag As Boolean
        Dim cat As New Catalog

        cat.let_ActiveConnection(gvConnectY)

        intCount = cat.Tables("ControlValue").Columns.Count

        ' DefinedSize is the column's declared length as reported by ADOX.
        If cat.Tables("ControlValue").Columns("ControlValue").DefinedSize = 64 _
         Or cat.Tables("ControlValue").Columns("ControlValue").DefinedSize = 255 Then
            Exist_flag = True
        End If

        cat = Nothing

        If Exist_flag = True Then
            Call UpdateDatabaseY2()
        End If

    End Sub

    ''' <summary>
    ''' Copies ControlValue into a work table, drops it, recreates it with ControlValue_MakeTable,
    ''' copies the rows back and drops the work table. Each step commits on its own, so a failure
    ''' partway leaves the rows only in the work table.
    ''' </summary>
    Private Sub UpdateDatabaseY2()

        Dim sSql As String

        sSql = "SELECT * INTO W20230911 FROM ControlValue"
        gvConnectY.BeginTrans()
        gvConnectY.Execute(sSql)
        gvConnectY.CommitTrans()

        sSql = "DROP TABLE ControlValue"
        gvConnectY.BeginTrans()
        gvConnectY.Execute(sSql)
        gvConnectY.CommitTrans()

        ' The copy-back uses SELECT *, so the new table needs the same columns in the same order
        ' as the saved copy.
        ControlValue_MakeTable(gvConnectY, "ControlValue")

        sSql = "INSERT INTO ControlValue SELECT * FROM W20230911"
        gvConnectY.BeginTrans()
        gvConnectY.Execute(sSql)
        gvConnectY.CommitTrans()

        sSql = "DROP TABLE W20230911"
        gvConnectY.BeginTrans()
        gvConnectY.Execute(sSql)
        gvConnectY.CommitTrans()

    End Sub


    ' データベース更新対応	::
    Private Sub CheckDatabase1()

        Dim kSql As String
        Dim i As Short
        Dim intCount As Short
        Dim Exist_flag As Boolean
        Dim cat As New Catalog

        cat.let_ActiveConnection(gvConnectM)

        intCount = cat.Tables("settei").Columns.Count

        For i = 0 To intCount - 1
            If cat.Tables("settei").Columns(i).Name = "kigou" Then
                Exist_flag = True
                Exit For
            End If
        Next

        cat = Nothing

        '列追加
        If Exist_flag = False Then
            Call UpdateDatabase1()
        End If

    End Sub


    ''' <summary>
    ''' For the file type, appends kigou as a long Unicode text column that allows zero-length
    ''' strings; for both types every settei row is then filled with a fixed string of punctuation
    ''' characters.
    ''' </summary>
    Private Sub UpdateDatabase1()

        Dim cat As New Catalog
        Dim cnt As Short
        Dim kSql As String
        Dim col As ADOX.Column
        Dim j As Short

        If gcDatabaseType = 0 Then

            gvConnectM.BeginTrans()

            cat.let_ActiveConnection(gvConnectM)

            With cat.Tables("settei").Columns
                cnt = .Count
                .Append("kigou", ADOX.DataTypeEnum.adLongVarWChar)
                ' Starts at the old column count, so only the appended column is changed.
                For j = cnt To .Count - 1
                    cat.Tables("settei").Columns(j).Properties("Jet OLEDB:Allow Zero Length").Value = True
                Next
            End With

            cat.Tables.Refresh()

            gvConnectM.CommitTrans()

        Else

        End If

        ' Runs on every call, so every existing settei row is overwritten, not just rows where
        ' kigou is empty.
        kSql = "    UPDATE settei"
        kSql = kSql & " SET kigou = '（）【】・、。．：'"
        gvConnectM.Execute(kSql)

        cat = Nothing

    End Sub


    ' データベース更新対応	::
    Private Sub CheckDatabase2()

        Dim kSql As String
        Dim i As Short
        Dim intCount As Short
        Dim Exist_flag As Boolean
        Dim cat As New Catalog

        cat.let_ActiveConnection(gvConnectD)

        intCount = cat.Tables("labeldatad").Columns.Count

        For i = 0 To intCount - 1
            If cat.Tables("labeldatad").Columns(i).Name = "dataconvert1" Then
                Exist_flag = True
                Exit For
            End If
        Next

        cat = Nothing

        '列追加
        If Exist_flag = False Then
            Call UpdateDatabase2()
        End If

    End Sub

    ''' <summary>
    ''' For the file type, appends dataconvert1 as an integer column with default 0, then sets every
    ''' existing labeldatad row to 1. Rows present at the upgrade end up with 1, and rows inserted
    ''' later without the column get 0.
    ''' </summary>
    Private Sub UpdateDatabase2()

        Dim cat As New Catalog
        Dim cnt As Short
        Dim kSql As String
        Dim col As ADOX.Column
        Dim j As Short

        If gcDatabaseType = 0 Then

            gvConnectD.BeginTrans()

            cat.let_ActiveConnection(gvConnectD)

            With cat.Tables("labeldatad").Columns
                cnt = .Count
                .Append("dataconvert1", ADOX.DataTypeEnum.adInteger)
                For j = cnt To .Count - 1
                    ' Default is a provider property of the ADOX column; it applies to inserts
                    ' that omit the column.
                    cat.Tables("labeldatad").Columns(j).Properties("Default").Value = 0
                Next
            End With

            cat.Tables.Refresh()

            gvConnectD.CommitTrans()

        Else

        End If

        kSql = "    UPDATE labeldatad"
        kSql = kSql & " SET dataconvert1 = 1"
        gvConnectD.Execute(kSql)

        cat = Nothing

    End Sub


    ''' <summary>
    ''' Fills the data with test rows: deletes all customers, slips and classes, then writes 40001
    ''' members, 40001 sales slips that use random member codes, and six class rows per member.
    ''' </summary>
    Private Sub CreateTestData()

        Dim rsData As New Recordset
        Dim strSql As String
        Dim strCode(2) As String
        Dim i, n As Integer
        Dim muris(60000) As String
        Dim mmeisyos(60000) As String
        Dim mkanas(60000) As String
        Dim Hizuke, mcode, timeK As String
        Dim time As Integer

        '会員マスター削除
        strSql = "DELETE FROM 顧客マスター"
        gvConnectM.Execute(strSql)

        '会員マスター作成
        rsData.CursorType = CursorTypeEnum.adOpenKeyset
        rsData.LockType = LockTypeEnum.adLockOptimistic
        rsData.Open("顧客マスター", gvConnectM)

        With rsData

            ' The loop runs 0 to 40000 inclusive, giving 40001 members with codes 0000000000 to
            ' 0000040000.
            For i = 0 To 40000

                System.Windows.Forms.Application.DoEvents()

                mcode = VB6.Format(i, "0000000000")

                .AddNew()

                .Fields("Code").Value = mcode
                .Fields("Meisyo").Value = "会員" & CStr(i)
                .Fields("Kana").Value = "ｶｲｲﾝ" & CStr(i)
                .Fields("YubinNo").Value = ""
                .Fields("Jyusyo1").Value = ""
                .Fields("Jyusyo2").Value = ""
                .Fields("TelNo").Value = ""
                .Fields("TelNo2").Value = ""
                .Fields("HizukeB").Value = ""
                .Fields("How").Value = "0"
                .Fields("HizukeF").Value = ""
                .Fields("HizukeE").Value = ""
                .Fields("memo1").Value = ""
                .Fields("Memo2").Value = ""
                .Fields("紹CD").Value = ""
                .Fields("Mail").Value = ""
                .Fields("Sex").Value = 0
                .Fields("Kubun").Value = 0
                .Fields("Job").Value = 0
                .Fields("Why").Value = 0
                ' Visit count and points are random, from Rnd over a fixed range.
                .Fields("comecount").Value = Int(Rnd(1) * 100)
                .Fields("Cycle").Value = 0
                .Fields("MeisyoNyuryoku").Value = 1
                .Fields("Jyusyo3").Value = ""
                .Fields("HizukeK").Value = ""
                .Fields("NameMode").Value = "K"
                .Fields("MailHakko").Value = 0
                .Fields("memo22").Value = ""
                .Fields("Gakkomei").Value = ""
                .Fields("Mail2").Value = ""
                .Fields("PointG").Value = Int(Rnd(1) * 50000)
                .Fields("RaikoCycle").Value = 0
                .Fields("Nengo").Value = 4
                .Fields("KoushinCheck").Value = 0
                .Fields("USERID").Value = ""
                .Fields("PASSWD").Value = ""
                .Fields("Mail3").Value = ""
                .Update()

            Next

            .Close()
        End With


        ' The lookup arrays hold 60001 slots but only indexes 0 to 40000 are filled, matching the
        ' member codes written above.
        For i = 0 To 40000
            muris(i) = VB6.Format(i, "0000000000")
            mmeisyos(i) = "会員" & CStr(i)
            mkanas(i) = "ｶｲｲﾝ" & CStr(i)
        Next

        Dim tantocode As Short

        ' n is the day offset added to the fixed start date of the slips.
        i = 0
        n = 0

        '売上伝票削除
        strSql = "DELETE FROM 売上伝票"
        gvConnectD.Execute(strSql)

        '売上伝票作成
        rsData.CursorType = CursorTypeEnum.adOpenKeyset
        rsData.LockType = LockTypeEnum.adLockOptimistic
        rsData.Open("売上伝票", gvConnectD)

        With rsData

            For i = 0 To 40000

                System.Windows.Forms.Application.DoEvents()

                mcode = VB6.Format(i, "00000000")

                .AddNew()

                .Fields("DenpyoNo").Value = mcode

                ' n rises before the date is built, so slips 0 to 498 get the start date, slip 499
                ' begins the next day, and each later day gets 500 slips.
                If i Mod 500 = 499 Then
                    n = n + 1
                End If

                ' The Mid positions assume CStr produced a yyyy/MM/dd form: characters 1-4, 6-7
                ' and 9-10 are joined into an eight-digit yyyyMMdd value.
                Hizuke = CStr(DateAdd(DateInterval.Day, n, CDate("2007/06/01")))
                .Fields("Hizuke").Value = Mid(Hizuke, 1, 4) & Mid(Hizuke, 6, 2) & Mid(Hizuke, 9, 2)
                ' Rnd is below 1, so Rnd * 40000 is below 40000; assigning it to an Integer
                ' rounds, giving 0 to 40000, all filled slots.
                time = Rnd(1) * 40000

                .Fields("Code").Value = muris(time)
                .Fields("Meisyo").Value = mmeisyos(time)
                .Fields("PointR").Value = 0
                .Fields("PointK").Value = Int(Rnd(1) * 1000)
                .Fields("Bikou").Value = ""

                timeK = VB6.Format(Int(Rnd(1) * 24), "00") & VB6.Format(Int(Rnd(1) * 60), "00")

                ' tantocode alternates 0 and 1, so even slips carry the time in JikanT and odd
                ' slips in JikanK.
                If tantocode = 0 Then
                    .Fields("JikanT").Value = timeK
                    .Fields("JikanK").Value = ""
                Else
                    .Fields("JikanT").Value = ""
                    .Fields("JikanK").Value = timeK
                End If

                .Fields("KoushinCheck").Value = 0

                tantocode = tantocode + 1
                If tantocode = 2 Then tantocode = 0


                .Update()
                .MoveNext()


            Next

            .Close()
        End With

        '会員クラス削除
        strSql = "DELETE FROM 会員クラス"
        gvConnectM.Execute(strSql)

        Dim mmeisyo As String

        '会員クラス作成
        For i = 0 To 5

            mmeisyo = gfCommaEdit(0, 4, 0, 2, 2)

            strSql = "  INSERT INTO 会員クラス"
            strSql = strSql & " SELECT Code          AS 顧CD"
            strSql = strSql & "      , '" & mmeisyo & "' AS クCD"
            strSql = strSql & "      ,  " & CStr(i) & "    AS MeisaiNo"
            strSql = strSql & "   FROM 顧客マスター"

            gvConnectM.Execute(strSql)

        Next


        rsData = Nothing

    End Sub


    ''' <summary>
    ''' Seeds this client's password rows in the S database from システム on gvConnectY: the password of
    ''' a row with UsePass not zero goes into 起動パスワード, and PointPassword goes into 削除パスワード. A row is
    ''' inserted only when the client has none, so passwords already stored are never overwritten.
    ''' </summary>
    Private Sub CheckPassWord()

        Dim Rs As New Recordset
        Dim SystemPass As String
        Dim strSql As String


        'システムパスワード取得
        strSql = "SELECT * FROM システム WHERE UsePass <> 0"
        ' When no row has UsePass set, SystemPass stays Nothing and is concatenated as an empty
        ' string, which gfExectionPassWord treats as no password.
        Rs.Open(strSql, gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                SystemPass = .Fields("Password").Value

            End If
            .Close()
        End With

        '起動パスワードテーブルに同一の物が無ければ、書き込む
        strSql = "SELECT * FROM 起動パスワード WHERE ClientNo = '" & CStr(gvClientNo) & "'"
        Rs.Open(strSql, gvConnectS, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = True Then
                ' The VALUES list relies on the table's column order: client number first,
                ' password second.
                strSql = "INSERT INTO 起動パスワード VALUES ('" & CStr(gvClientNo) & "', '" & Replace(SystemPass, "'", "''") & "')"
                gvConnectS.Execute(strSql)
            End If
            .Close()
        End With


        'ポイントパスワード取得
        strSql = "SELECT * FROM システム "
        ' Reads the first システム row without any filter.
        Rs.Open(strSql, gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                SystemPass = .Fields("PointPassword").Value

            End If
            .Close()
        End With

        '削除パスワードテーブルに同一の物が無ければ、書き込む
        strSql = "SELECT * FROM 削除パスワード WHERE ClientNo = '" & CStr(gvClientNo) & "'"
        Rs.Open(strSql, gvConnectS, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = True Then
                strSql = "INSERT INTO 削除パスワード VALUES ('" & CStr(gvClientNo) & "', '" & Replace(SystemPass, "'", "''") & "')"
                gvConnectS.Execute(strSql)
            End If
            .Close()
        End With

        Rs = Nothing


    End Sub


    ''' <summary>
    ''' Returns True only when the file type is in use and the D connection reports Jet engine type
    ''' 4; then all four connections are closed, all four files are compacted and the connections
    ''' are reopened. Only the D file's engine type is checked, but all four files are compacted.
    ''' </summary>
    Private Function CheckOldDatabase() As Boolean

        If gcDatabaseType <> 0 Then Exit Function
        If gvConnectD.Properties("Jet OLEDB:Engine Type").Value <> 4 Then Exit Function

        ' Connections are closed before compaction because compaction works on the files
        ' themselves.
        Call gsCloseDataBase()

        '旧式データベースのコンパクト処理
        Call gsCompactDataBaseBK()
        Call OpenDataBase()

        CheckOldDatabase = True

    End Function


    ''' <summary>
    ''' Reads the highest Code from 顧客マスター and 従業員マスター and raises the Kokyakuno and StaffNo counters
    ''' in 導入時処理 to at least those values. Example: counter 120 and highest code "0000000150" gives
    ''' 150.
    ''' </summary>
    Private Sub Checkマスター番号()

        Dim Rs As New Recordset
        Dim strSql As String
        Dim K As Integer
        Dim S As Integer


        ' Codes are text, so the descending sort is by string; it matches numeric order only while
        ' all codes are zero-padded to the same width.
        strSql = "SELECT * FROM 顧客マスター ORDER BY Code DESC"
        Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                K = gfVal(.Fields("Code"))
            End If
            .Close()
        End With

        strSql = "SELECT * FROM 従業員マスター ORDER BY Code DESC"
        Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                S = gfVal(.Fields("Code"))
            End If
            .Close()
        End With

        ' A keyset, optimistic recordset on the bare table name makes the first row editable; the
        ' table is treated as having one row.
        Rs.CursorType = CursorTypeEnum.adOpenKeyset
        Rs.LockType = LockTypeEnum.adLockOptimistic
        Rs.Open("導入時処理", gvConnectS)

        With Rs
            ' The counters are only raised, never lowered.
            If gfVal(.Fields("Kokyakuno")) < K Then
                .Fields("Kokyakuno").Value = K
            End If
            If gfVal(.Fields("StaffNo")) < S Then
                .Fields("StaffNo").Value = S
            End If
            .Update()
            .Close()
        End With

        Rs = Nothing

    End Sub


    ''' <summary>
    ''' Walks every table in db's catalog, except those whose names start with MSys, and for each
    ''' column other than Index, LineNo and Password runs an UPDATE that writes an empty string
    ''' where the value is null. One statement is sent per table and column.
    ''' </summary>
    Public Sub gsNullCheck(ByRef db As Connection)

        Dim intTBcnt As Short
        Dim intCOcnt As Short
        Dim cat As Catalog
        Dim i, j As Short
        Dim TBname, COname, strSql As String


        cat = New ADOX.Catalog
        cat.ActiveConnection = db

        With cat

            intTBcnt = .Tables.Count

            For i = 0 To intTBcnt - 1

                TBname = .Tables(i).Name
                ' Jet system tables carry the MSys prefix and are skipped.
                If Left(TBname, 4) = "MSys" Then Continue For

                intCOcnt = .Tables(i).Columns.Count

                For j = 0 To intCOcnt - 1

                    COname = .Tables(i).Columns(j).Name
                    If COname <> "Index" And COname <> "LineNo" And COname <> "Password" Then

                        ' The file type uses Jet's ISNULL() function in the WHERE clause; the
                        ' other type uses the "= NULL" form.
                        If gcDatabaseType = 0 Then
                            strSql = "UPDATE " & TBname & " SET " & COname & " = '' WHERE ISNULL(" & COname & ")"
                        Else
                            strSql = "UPDATE " & TBname & " SET " & COname & " = '' WHERE " & COname & " = NULL"
                        End If

                        db.Execute(strSql)

                    End If

                Next

            Next

        End With

        cat = Nothing

    End Sub


    Public Sub gsPagePrint(ByRef pc As Short, ByRef cc As Short, Optional ByRef PT As Object = Nothing)


    End Sub


    Public Sub gsPrinterLine(ByVal ln As Short, ByVal ls As Short)


    End Sub


    Public Sub gsPrinterLocate(Optional ByVal x As Object = Nothing, Optional ByVal Y As Object = Nothing)


    End Sub


    ''' <summary>
    ''' Stores a setting in ControlValue as a delete followed by an insert, keyed by section and
    ''' entry name, in the manner of an INI write. Single quotes in all three values are doubled.
    ''' </summary>
    Public Sub gsPutIniString(ByVal sn As String, ByVal en As String, ByVal ev As String)

        Dim kSql As String
        Dim len_Renamed As Short


        len_Renamed = ev.Length

        kSql = "      DELETE FROM ControlValue"
        kSql = kSql & " WHERE SectionName = '" & Replace(sn, "'", "''") & "'"
        kSql = kSql & "   AND EntoryName  = '" & Replace(en, "'", "''") & "'"

        ' A failed delete is shown and logged but does not stop the insert below.
        Try
            gvConnectY.Execute(kSql)

        Catch ex As Exception

            Dim ms As String
            ms = ex.Message.ToString
            MsgBox(ms, MsgBoxStyle.Critical, "Label Canvas")
            gsWriteLog("gsPutIniString() SQL:" & kSql & " error:" & ms)

        End Try


        ' The VALUES list relies on the column order section, entry, value; a failed insert is
        ' also shown and logged without being raised.
        kSql = "INSERT INTO ControlValue VALUES ("
        kSql = kSql & "       '" & Replace(sn, "'", "''") & "'"
        kSql = kSql & "   ,   '" & Replace(en, "'", "''") & "'"
        kSql = kSql & "   ,   '" & Replace(ev, "'", "''") & "'"
        kSql = kSql & ")"
        Try
            gvConnectY.Execute(kSql)
        Catch ex As Exception

            Dim ms As String
            ms = ex.Message.ToString
            MsgBox(ms, MsgBoxStyle.Critical, "Label Canvas")
            gsWriteLog("gsPutIniString() SQL:" & kSql & " error:" & ms)

        End Try

    End Sub


    ''' <summary>
    ''' Loads ClientNo, DataPath and TextPath from the first システム row into the globals;
    ''' gsWriteDataPath and gsWriteTextPath write the two paths back.
    ''' </summary>
    Public Sub gsReadDataPath()

        Dim rsControl As New Recordset

        rsControl.Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rsControl

            ' ClientNo goes through gfVal before it is assigned to gvClientNo.
            gvClientNo = gfVal(.Fields("ClientNo").Value)
            gvDataPath = .Fields("DataPath").Value
            gvTextPath = .Fields("TextPath").Value

            .Close()

        End With

        rsControl = Nothing

    End Sub


    ''' <summary>
    ''' Draws the gauge as full (the border-case flag keeps 100 from being shown as 99), closes
    ''' ConditionForm and restores the default cursor.
    ''' </summary>
    Public Sub gsRemoveCondition()

        Call gsUpdateStatus(ConditionForm.GaugeBar, 1, True)
        ConditionForm.Close()
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Focus helper for text boxes: sets a fixed OLE background colour, converts the text through
    ''' gfVal when sw is True, and selects all of the text. A non-TextBox control is left alone, and
    ''' any runtime error is swallowed by the empty handler.
    ''' </summary>
    Public Sub gsSelectCondition(ByVal fm As System.Windows.Forms.Form, Optional ByVal sw As Object = Nothing)


        On Error GoTo ErrHandler

        Dim TBox As Object

        TBox = fm.ActiveControl

        If TypeOf TBox Is System.Windows.Forms.TextBox = False Then

            Exit Sub

        End If

        If IsNothing(sw) = True Then sw = False

        With TBox
            ' TBox is an Object, so these members are late bound, which Option Strict Off allows.
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFC0)

            If CBool(sw) = True Then
                ' The text is replaced by CStr of the gfVal result.
                .Text = CStr(gfVal(.Text))
            End If
        End With

        With CType(TBox, System.Windows.Forms.TextBox)
            .SelectAll()
        End With

        TBox = Nothing
        Exit Sub

ErrHandler:

    End Sub


    ''' <summary>
    ''' Clears elements 0 to 2 through the default indexer of the control named Hizuke, late bound;
    ''' that control must expose such an indexer, or a runtime error follows.
    ''' </summary>
    Public Sub gsSetBlankDay(ByRef fm As System.Windows.Forms.Form)

        CObj(fm.Controls("Hizuke"))(0) = ""
        CObj(fm.Controls("Hizuke"))(1) = ""
        CObj(fm.Controls("Hizuke"))(2) = ""

    End Sub


    Public Sub gsTitlePrint(ByVal tn As String, ByVal cc As Short, Optional ByVal fs As Object = Nothing)


    End Sub


    ''' <summary>
    ''' Saves fm's position in twips to FormPosition, deleting any old row for the form name before
    ''' inserting the new one. A minimized form is skipped so its minimized coordinates do not
    ''' replace the last normal position.
    ''' </summary>
    Public Sub gsUpdatePosition(ByRef fm As System.Windows.Forms.Form)
        Dim kSql As String

        If fm.WindowState = FormWindowState.Minimized Then Exit Sub

        Dim fnm As String
        fnm = fm.Name

        kSql = "DELETE FROM FormPosition WHERE FormName = '" & fnm & "'"
        gvConnectY.Execute(kSql)

        ' The VALUES list puts Top before Left, so it depends on the table's column order
        ' matching; gsFormPosition reads the columns by name.
        kSql = "INSERT INTO FormPosition VALUES ('" & fnm & "', " & VB6.PixelsToTwipsY(fm.Top) & ", " & VB6.PixelsToTwipsX(fm.Left) & ")"
        gvConnectY.Execute(kSql)

    End Sub

    ''' <summary>
    ''' Same save as gsUpdatePosition, with every form name that starts with "uketsuke" stored under
    ''' "uketsuke", matching gsFormPositionU.
    ''' </summary>
    Public Sub gsUpdatePositionU(ByRef fm As System.Windows.Forms.Form)
        Dim kSql As String

        If fm.WindowState = FormWindowState.Minimized Then Exit Sub

        Dim fnm As String
        fnm = fm.Name

        ' Names shorter than eight characters throw here, as in gsFormPositionU.
        If fnm.Substring(0, 8) = "uketsuke" Then fnm = "uketsuke"

        kSql = "DELETE FROM FormPosition WHERE FormName = '" & fnm & "'"
        gvConnectY.Execute(kSql)

        kSql = "INSERT INTO FormPosition VALUES ('" & fnm & "', " & VB6.PixelsToTwipsY(fm.Top) & ", " & VB6.PixelsToTwipsX(fm.Left) & ")"
        gvConnectY.Execute(kSql)

    End Sub


    ''' <summary>
    ''' Draws a progress bar into a new bitmap and assigns it to pic.Image: a blue fill for the
    ''' fraction sngPercent, which is expected in the range 0 to 1, and the rounded percentage in a
    ''' white box at the centre.
    ''' </summary>
    Public Sub gsUpdateStatus(ByRef pic As System.Windows.Forms.PictureBox, ByVal sngPercent As Single, Optional ByVal fBorderCase As Object = Nothing)

        If IsNothing(fBorderCase) = True Then fBorderCase = False

        pic.ForeColor = System.Drawing.ColorTranslator.FromOle(&H800000)
        pic.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)

        ' 文字列の作成
        Dim strText As String
        Dim intX As Short
        Dim intY As Short
        Dim intStrWidth As Short
        Dim intStrHeight As Short
        Dim objPercent As Object

        ' 表示文字列の作成
        objPercent = Int(100 * sngPercent + 0.5)
        Select Case objPercent
            Case 0
                If CBool(Not fBorderCase) Then objPercent = 1
            Case 100
                If CBool(Not fBorderCase) Then objPercent = 99
        End Select
        strText = VB6.Format(objPercent) & "%"

        ' 文字列の幅(X座標方向の描画数)を求める
        Dim grText As System.Drawing.Graphics = pic.CreateGraphics
        ' The measured float sizes are rounded into Short values.
        intStrWidth = grText.MeasureString(strText, pic.Font).Width
        intStrHeight = grText.MeasureString(strText, pic.Font).Height

        ' 文字の開始座標(左上)
        intX = pic.Width / 2 - intStrWidth / 2
        intY = pic.Height / 2 - intStrHeight / 2

        ' ゲージバーとテキストをシェイプの描画
        Dim bmCanvas As New System.Drawing.Bitmap(pic.Width, pic.Height)
        Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmCanvas)

        If sngPercent > 0 Then
            Dim sngWidth As Integer
            ' Fill width is pic.Width times the fraction, rounded to an Integer. Example: 200 *
            ' 0.25 = 50 pixels of blue.
            sngWidth = pic.Width * sngPercent
            gr.FillRectangle(Brushes.Blue, 0, 0, sngWidth, pic.Height)
        Else
            gr.FillRectangle(Brushes.White, 0, 0, pic.Width, pic.Height)
        End If

        ' The white box sits one pixel above the centre line, at the same spot as the text.
        gr.FillRectangle(Brushes.White, intX, intY - 1, intStrWidth, intStrHeight)
        gr.DrawString(strText, gvNormalFont, Brushes.Black, intX, intY - 1)

        gr.Dispose()
        pic.Image = bmCanvas

        ' ConditionForm is always refreshed, whichever form the picture box belongs to.
        ConditionForm.Refresh()

    End Sub


    ''' <summary>
    ''' Writes gvDataPath into the DataPath field of the first システム row.
    ''' </summary>
    Public Sub gsWriteDataPath()

        Dim rsControl As New Recordset

        With rsControl
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic
            .Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            .Fields("DataPath").Value = gvDataPath
            .Update()
            .Close()

        End With

        rsControl = Nothing

    End Sub


    ''' <summary>
    ''' gvBackMode chooses which one of the four primary backup paths is written (S, G, K or B); any
    ''' other mode writes none of them. The four secondary paths are written in every case.
    ''' </summary>
    Public Sub gsWriteBackPath()

        Dim rsControl As New Recordset

        With rsControl
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic
            .Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            Select Case gvBackMode
                Case "S"
                    .Fields("BackPathS").Value = gvBackPathS
                Case "G"
                    .Fields("BackPathG").Value = gvBackPathG
                Case "K"
                    .Fields("BackPathK").Value = gvBackPathK
                Case "B"
                    .Fields("BackupPath").Value = gvBackupPath
            End Select

            .Fields("BackPathS2").Value = gvBackPathS2
            .Fields("BackPathG2").Value = gvBackPathG2
            .Fields("BackPathK2").Value = gvBackPathK2
            .Fields("BackupPath2").Value = gvBackupPath2

            .Update()
            .Close()

        End With

        rsControl = Nothing

    End Sub


    ''' <summary>
    ''' Loads all eight backup path fields from the first システム row into the globals that
    ''' gsWriteBackPath writes back.
    ''' </summary>
    Public Sub gsReadBackPath()

        Dim rsControl As New Recordset

        rsControl.Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rsControl

            gvBackPathS = .Fields("BackPathS").Value
            gvBackPathG = .Fields("BackPathG").Value
            gvBackPathK = .Fields("BackPathK").Value
            gvBackPathS2 = .Fields("BackPathS2").Value
            gvBackPathG2 = .Fields("BackPathG2").Value
            gvBackPathK2 = .Fields("BackPathK2").Value
            gvBackupPath = .Fields("BackupPath").Value
            gvBackupPath2 = .Fields("BackupPath2").Value

            .Close()

        End With

        rsControl = Nothing

    End Sub

    ''' <summary>
    ''' Writes gvTextPath into the TextPath field of the first システム row.
    ''' </summary>
    Public Sub gsWriteTextPath()

        Dim rsControl As New Recordset

        With rsControl
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic
            .Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            .Fields("TextPath").Value = gvTextPath
            .Update()
            .Close()

        End With

        rsControl = Nothing

    End Sub

    ''' <summary>
    ''' Trial-period state machine kept in the 体験版 table of a separate database under gvSCPath.
    ''' TimeLimit "0" means the trial is running; more than 30 days after SetupHizuke it becomes
    ''' "1". The extension password then moves it to "2", dated today, and a wrong entry ends the
    ''' program. More than 30 days after the extension it becomes "3", which ends the program at
    ''' every start.
    ''' </summary>
    Public Sub gsCheckTimeLimit()

        Dim Rs As New Recordset
        Dim ck As Boolean
        Dim kigen, setupHizuke, enchoHizuke As String
        Dim idate As String
        Dim newDB As String
        Dim cnn As Connection
        Dim kSql As String

        ' Dates are compared as strings here, which orders them correctly as long as gfDateToStr
        ' and gfDateAdd use the same fixed-width, year-first format.
        idate = gfDateToStr()

        newDB = "Provider=Microsoft.Jet.OLEDB.4.0;"
        newDB = newDB & "Data Source=" & gvSCPath & "LBC;"
        newDB = newDB & "Jet OLEDB:Engine Type=5;"
        newDB = newDB & "Jet OLEDB:Database Password=<DB_PASSWORD>;"

        cnn = New Connection
        cnn.Open(newDB)
        cnn.CursorLocation = CursorLocationEnum.adUseClient

        kSql = "SELECT * FROM 体験版"
        Rs.Open(kSql, cnn, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)


        With Rs

            If .EOF = False Then
                kigen = .Fields("TimeLimit").Value
                setupHizuke = .Fields("SetupHizuke").Value
                enchoHizuke = .Fields("EnchoHizuke").Value
            End If

            .Close()

        End With

        If kigen = "0" Then

            ' Example: on day 31 after setup, today is past SetupHizuke + 30 days, so the state is
            ' written as "1" and handled just below in the same run.
            If idate > gfDateAdd("d", 30, setupHizuke) Then
                cnn.Execute("UPDATE 体験版 SET TimeLimit = '1'")
                kigen = "1"
            End If

        End If

        If kigen = "1" Then

            MsgBox("使用期限が過ぎています。", MsgBoxStyle.Critical, "Label Canvas")

            With PasswordInput
                .ShowDialog()
                .Dispose()
            End With


            ' The entered text is compared with a fixed extension password.
            If gvReturnVal = "<TRIAL_EXTENSION_PASSWORD>" Then
                kSql = "    UPDATE 体験版"
                kSql = kSql & " SET TimeLimit   = '2'"
                kSql = kSql & "   , EnchoHizuke = '" & idate & "'"
                cnn.Execute(kSql)

                ' The state just written is carried forward in memory, so the "2" check below sees
                ' today's extension date and cannot expire on this same run.
                enchoHizuke = idate
                kigen = "2"

            Else
                Dim msg As String
                msg = "パスワードが違います。" & vbCrLf & "Label Canvasを終了します。"
                MsgBox(msg, MsgBoxStyle.Critical, "Label Canvas")
                End

            End If


        End If

        If kigen = "2" Then

            ' Second 30-day window, counted from the extension date.
            If idate > gfDateAdd("d", 30, enchoHizuke) Then
                cnn.Execute("UPDATE 体験版 SET TimeLimit = '3'")
                kigen = "3"
            End If

        End If

        ' "3" is final: the message is shown and the program ends at every start from then on.
        If kigen = "3" Then
            MsgBox("使用期限が過ぎています。" & vbCrLf & "Label Canvasを終了します。", MsgBoxStyle.Critical, "Label Canvas")
            End
        End If

        cnn.Close()
        cnn = Nothing
        Rs = Nothing

    End Sub

    ''' <summary>
    ''' Licence expiry check: once 導入時処理.TimeLimit is "F" the program ends at every start. Otherwise
    ''' today is compared with gcTimeLimit from gsGetSecurity, and the first day past it writes "F",
    ''' so turning the clock back later does not lift the block.
    ''' </summary>
    Public Sub gsCheckTimeLimit2()

        Dim Rs As New Recordset
        Dim strSql As String

        strSql = "SELECT * FROM 導入時処理"
        Rs.Open(strSql, gvConnectS, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        Dim K As Boolean

        With Rs
            If .EOF = False Then

                If .Fields("TimeLimit").Value = "F" Then

                    K = True

                Else

                    ' String comparison; it relies on both dates having the same year-first
                    ' format.
                    If gfDateToStr() > gcTimeLimit Then

                        gvConnectS.Execute("UPDATE 導入時処理 SET TimeLimit = 'F'")

                        K = True

                    End If

                End If

            End If

            .Close()

        End With


        If K = True Then

            MsgBox("　　　使用期限が過ぎています！！", MsgBoxStyle.Critical, "Label Canvas")
            End

        End If

        Rs = Nothing

    End Sub


    Public Sub gsSetPrintTarget()


    End Sub


    Public Sub gsNewPage()

    End Sub

    Private Sub BackupPreview()

    End Sub

    ''' <summary>
    ''' Draws a line on obj.Graphics, late bound on any object with a Graphics property, using
    ''' gvPenB1 when bl is 0.
    ''' </summary>
    Public Sub gsLinePrint(ByVal obj As Object, ByVal x1 As Single, ByVal y1 As Single, ByVal X2 As Single, ByVal y2 As Single, ByVal bl As Short)

        Dim mpen As System.Drawing.Pen

        If bl = 0 Then
            mpen = gvPenB1
        End If

        obj.Graphics.DrawLine(mpen, x1, y1, X2, y2)

    End Sub

    ''' <summary>
    ''' Same as gsLinePrint, with pen gvPenD1.
    ''' </summary>
    Public Sub gsLinePrintD(ByVal obj As Object, ByVal x1 As Single, ByVal y1 As Single, ByVal X2 As Single, ByVal y2 As Single, ByVal bl As Short)

        Dim mpen As System.Drawing.Pen

        If bl = 0 Then
            mpen = gvPenD1
        End If

        obj.Graphics.DrawLine(mpen, x1, y1, X2, y2)

    End Sub

    ''' <summary>
    ''' Draws a rectangle from corner (x1, y1) to corner (X2, y2) with gvPenB1 when bl is 0.
    ''' Example: (10, 20) to (110, 70) gives a 100 by 50 box.
    ''' </summary>
    Public Sub gsBoxPrint(ByVal obj As Object, ByVal x1 As Single, ByVal y1 As Single, ByVal X2 As Single, ByVal y2 As Single, ByVal bl As Short)

        Dim mpen As System.Drawing.Pen

        If bl = 0 Then
            mpen = gvPenB1
        End If

        obj.Graphics.DrawRectangle(mpen, x1, y1, X2 - x1, y2 - y1)

    End Sub

    ''' <summary>
    ''' Writes the binary value of field strFieldName to file strFileName in chunks and, when
    ''' boolOpen is True, opens the file with the shell's "open" verb.
    ''' </summary>
    Public Sub gsReadBinaryFromDb(ByVal strFileName As String, ByVal strTableName As String, _
        ByVal strFieldName As ADODB.Field, Optional ByVal strKeyField As String = "", _
        Optional ByVal strKeyValue As Object = Nothing, Optional ByVal boolOpen As Boolean = False)


        Dim strSQL As String
        Dim ADOField As Field
        Dim FileNum As Integer
        Dim numBlocks As Integer
        Dim totalSize As Integer
        Dim offset As Integer
        Dim bytes() As Byte
        Dim rc As Integer

        ' Key values are accepted only as Short, Integer or String; any other type leaves the
        ' routine before the file is created.
        If strKeyField <> "" And IsNothing(strKeyValue) = False Then
            '指定されたキーから値を得る
            Select Case VarType(strKeyValue)
                Case VariantType.Short, VariantType.Integer
                    strSQL = strKeyField & "=" & Trim(CStr(strKeyValue))
                Case VariantType.String
                    strSQL = strKeyField & "='" & strKeyValue & "'"
                Case Else
                    Exit Sub
            End Select
            strSQL = "SELECT " & strFieldName.Value & " FROM " & strTableName & " WHERE " & strSQL
        Else
            strSQL = strTableName
        End If

        'レコードセットを開く
        ADOField = strFieldName

        FileNum = FreeFile()
        ' FreeFile picks an unused file number; the file is opened for binary writing.
        FileOpen(FileNum, strFileName, OpenMode.Binary, OpenAccess.Write)

        totalSize = ADOField.ActualSize
        ' The remainder is written first and full 16384-byte blocks follow. Example: ActualSize
        ' 40000 gives 7232 bytes first, then two blocks of 16384, for 40000 in total.
        numBlocks = totalSize \ (16384)
        offset = totalSize Mod (16384)

        ReDim bytes(offset)
        '残りのデータを書き込む
        bytes = ADOField.GetChunk(offset)
        FilePut(FileNum, bytes)
        rc = rc + offset

        ' rc counts the bytes written; the loop ends once it reaches totalSize.
        While rc < totalSize
            bytes = ADOField.GetChunk(16384)
            FilePut(FileNum, bytes)
            rc = rc + 16384
        End While

        'ファイルを閉じる
        FileClose(FileNum)

        ' The 1 passed as the last argument is the show-window mode for the opened file.
        If boolOpen = True Then ShellExecute(0, "open", strFileName, Nothing, Nothing, 1)

    End Sub

    ''' <summary>
    ''' Opens GLB.LB under gvSCPath and loads the IDGUARD list into gcSerial and the first TBL_USER
    ''' row into licence and configuration globals, gcDatabaseType among them. An empty ProductID,
    ''' or any runtime error at all, shows a message and ends the program.
    ''' </summary>
    Public Sub gsGetSecurity()

        On Error GoTo SecurityError

        Dim i As Short
        Dim strSql As String
        Dim Rs As New Recordset
        Dim cnn As Connection
        Dim ms As String
        Dim cnt As Short
        Dim newDB As String

        newDB = gvSCPath & "GLB.LB"

        ms = "Provider=Microsoft.Jet.OLEDB.4.0;"
        ms = ms & "Data Source=" & newDB & ";"
        ms = ms & "Jet OLEDB:Engine Type=5;"
        ms = ms & "Jet OLEDB:Database Password=<DB_PASSWORD>;"

        cnn = New Connection

        With cnn
            .Open(ms)
            .CursorLocation = CursorLocationEnum.adUseClient
        End With

        If cnn.Properties("Jet OLEDB:Engine Type").Value = 4 Then

            With cnn
                .Open(ms)
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

        End If

        strSql = "SELECT * FROM TBL_IDGUARD"
        Rs.Open(strSql, cnn, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                ' Moving to the last row and back makes RecordCount dependable, so gcSerial is
                ' sized to exactly the number of rows.
                .MoveLast()
                cnt = .RecordCount
                .MoveFirst()


                ReDim gcSerial(cnt - 1)

                While Not (.EOF)
                    gcSerial(i) = .Fields("IDGUARD").Value
                    i = i + 1
                    .MoveNext()
                End While

            Else
                ' An empty table still leaves a one-element gcSerial.
                ReDim gcSerial(0)

            End If

            .Close()
        End With

        strSql = "SELECT * FROM TBL_USER"
        Rs.Open(strSql, cnn, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                gc体験版 = .Fields("taikenban").Value
                IDGuardflag = .Fields("IDGuardflag").Value
                Passwordflag = .Fields("rpass").Value
                gvTimeLimitflag = .Fields("kigen").Value
                gcTimeLimit = .Fields("TimeLimit").Value
                WinPassflag = .Fields("WinPassF").Value
                gcWinPass = .Fields("WinPass").Value
                gcカード番号 = .Fields("CardNo").Value
                gcカードID = .Fields("IDGUARDID").Value
                gcWinPassFile = .Fields("WinFile").Value
                gvIMode = .Fields("IMode").Value
                gvURL = .Fields("URL").Value
                gcCardType = .Fields("CardF").Value
                gcMaxRewrite = .Fields("MaxRewrite").Value
                ' ReDim with upper bound gcMaxRewrite gives gcMaxRewrite + 1 slots, indexed 0 to
                ' gcMaxRewrite.
                ReDim gvCardCom(gcMaxRewrite)
                ReDim gvCardConnect(gcMaxRewrite)
                gcDatabaseType = .Fields("DatabaseType").Value

                gcライセンス認証 = .Fields("LicenseCheck").Value
                gcLicStatus = .Fields("LicStatus").Value
                gcHardwareID = .Fields("HardwareID").Value
                gcProductID = .Fields("ProductID").Value
                If .Fields("ProductID").Value = "" Then
                    MsgBox("ライセンスキー登録が行われておりません。" & vbCrLf & vbCrLf & _
                           "『Label Canvas』 を終了します...", _
                           MsgBoxStyle.Critical, "Label Canvas")
                    End
                End If

                ' CardKiki is read only when the column exists; otherwise the device code defaults
                ' to "T".
                If CheckAR100(cnn) = True Then
                    gcCardKiki = .Fields("CardKiki").Value
                Else
                    gcCardKiki = "T"
                End If
                ' The read command byte depends only on whether the device code is "A".
                If gcCardKiki = "A" Then
                    gvReadCommand = &H72
                Else
                    gvReadCommand = &H22
                End If

                ' SupportType is read only when the column exists; otherwise it defaults to 1.
                If CheckSupportType(cnn) = True Then
                    gvSupportType = .Fields("SupportType").Value
                Else
                    gvSupportType = 1
                End If

            End If
            .Close()
        End With

        Rs = Nothing
        cnn.Close()
        cnn = Nothing

        Exit Sub

' Reached on any runtime error in the routine, including a missing file or a missing column; the
' program ends after the message.
SecurityError:

        MsgBox("セットアップＣＤより、" & vbCrLf & "再セットアップを行ってください。" & vbCrLf & vbCrLf & "『Label Canvas』 を終了します...", MsgBoxStyle.Critical, "Label Canvas")
        End

    End Sub

    ''' <summary>
    ''' Returns True when TBL_USER in db has a column named LicenseCheck, found by a linear scan of
    ''' the ADOX column names.
    ''' </summary>
    Private Function Check認証用(ByRef db As Connection) As Boolean

        Dim cat As New ADOX.Catalog
        Dim i, j As Short
        Dim k As Boolean

        cat.let_ActiveConnection(db)

        j = cat.Tables("TBL_USER").Columns.Count

        For i = 0 To j - 1
            If cat.Tables("TBL_USER").Columns(i).Name = "LicenseCheck" Then
                k = True
                Exit For
            End If
        Next

        Check認証用 = k
        cat = Nothing

    End Function


    ''' <summary>
    ''' Same column scan for CardKiki; gsGetSecurity uses it before reading that field.
    ''' </summary>
    Private Function CheckAR100(ByRef db As Connection) As Boolean

        Dim cat As New ADOX.Catalog
        Dim i, j As Short
        Dim k As Boolean

        cat.let_ActiveConnection(db)

        j = cat.Tables("TBL_USER").Columns.Count

        For i = 0 To j - 1
            If cat.Tables("TBL_USER").Columns(i).Name = "CardKiki" Then
                k = True
                Exit For
            End If
        Next

        CheckAR100 = k
        cat = Nothing

    End Function


    ''' <summary>
    ''' Same column scan for SupportType; gsGetSecurity uses it before reading that field.
    ''' </summary>
    Private Function CheckSupportType(ByRef db As Connection) As Boolean

        Dim cat As New ADOX.Catalog
        Dim i, j As Short
        Dim k As Boolean

        cat.let_ActiveConnection(db)

        j = cat.Tables("TBL_USER").Columns.Count

        For i = 0 To j - 1
            If cat.Tables("TBL_USER").Columns(i).Name = "SupportType" Then
                k = True
                Exit For
            End If
        Next

        CheckSupportType = k
        cat = Nothing

    End Function


    ''' <summary>
    ''' Takes a lock shared between processes by creating a file named lockfile in the program
    ''' directory. It retries until CreateLockFile succeeds, with no timeout, and pumps messages
    ''' while waiting about a second between tries; gsLockEnd releases the lock.
    ''' </summary>
    Public Sub gsLockStart()

        Dim start_time As Integer
        Do
            System.Windows.Forms.Application.DoEvents()
            If CreateLockFile() = True Then Exit Sub
            ' Timer is seconds since midnight and CInt rounds it, so the wait lasts between about
            ' 0.5 and 1.5 seconds. Example: 100.4 rounds to 100 and the wait ends after 101, about
            ' 0.6 seconds later.
            start_time = CInt(Microsoft.VisualBasic.DateAndTime.Timer)
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop Until Microsoft.VisualBasic.DateAndTime.Timer - start_time > 1
        Loop

    End Sub

    ''' <summary>
    ''' Returns True only when FreeFile gives file number 1 and no lockfile exists; it then writes
    ''' one character and closes the file. Any error returns False.
    ''' </summary>
    Private Function CreateLockFile() As Boolean

        On Error GoTo CreateError

        Dim fn As Short

        fn = FreeFile()

        ' The Print and FileClose below use number 1 or no number at all, so they match only when
        ' file number 1 is the one just chosen.
        If fn <> 1 Then
            Exit Function
        End If

        If Dir(My.Application.Info.DirectoryPath & "\lockfile") <> "" Then
            Exit Function
        End If

        FileOpen(fn, My.Application.Info.DirectoryPath & "\lockfile", OpenMode.Output)
        Print(1, "a")
        ' FileClose with no argument closes every file opened with FileOpen.
        FileClose()

        CreateLockFile = True
        Exit Function

CreateError:

    End Function


    ''' <summary>
    ''' Releases the gsLockStart lock by deleting lockfile when it exists.
    ''' </summary>
    Public Sub gsLockEnd()

        If Dir(My.Application.Info.DirectoryPath & "\lockfile") <> "" Then
            Kill(My.Application.Info.DirectoryPath & "\lockfile")
        End If

    End Sub


    ''' <summary>
    ''' Copies table tn from the work database into cnn: the file type goes through a Jet linked
    ''' table, and the server type through generated CREATE TABLE and CREATE INDEX statements.
    ''' </summary>
    Public Sub gsConvertDB(ByRef cnn As Connection, ByRef tn As String)

        If gcDatabaseType = 0 Then
            gsConvertDBJ(cnn, tn)
        Else
            gsConvertDBS(cnn, tn)
        End If

    End Sub


    ''' <summary>
    ''' Creates a link L_tn to table tn of LBWC.LB in gvWorkPath, copies it into a new local table
    ''' tn with SELECT INTO, then deletes the link.
    ''' </summary>
    Private Sub gsConvertDBJ(ByRef cnn As Connection, ByRef tn As String)

        On Error GoTo ErrHandler

        Dim lb As String
        Dim strSql As String
        Dim cat1 As New ADOX.Catalog
        Dim tb1 As New ADOX.Table


        cat1.let_ActiveConnection(cnn)

        With tb1
            .Name = "L_" & tn
            .ParentCatalog = cat1
            ' These provider properties turn the new ADOX table into a link to the remote table
            ' instead of a local table.
            .Properties("Jet OLEDB:Create Link").Value = True
            .Properties("Jet OLEDB:Link Datasource").Value = gvWorkPath & "LBWC.LB"
            .Properties("Jet OLEDB:Remote Table Name").Value = tn
            .Properties("Jet OLEDB:Link Provider String").Value = ";pwd=<DB_PASSWORD>"
        End With

        cat1.Tables.Append(tb1)

        ' SELECT INTO creates tn, so tn must not already exist in cnn.
        strSql = "SELECT * INTO " & tn & " FROM L_" & tn
        cnn.Execute(strSql)

        cat1.Tables.Delete("L_" & tn)

        cat1 = Nothing
        tb1 = Nothing


        Exit Sub


ErrHandler:

        ' On error -2147217900 the handler drops tn and Resume runs the failing statement again;
        ' any other error shows its number and ends the program.
        If Err.Number = -2147217900 Then
            cnn.Execute("DROP TABLE " & tn)
            Resume
        End If

        MsgBox("gsMakeLinkTableMD：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End

    End Sub


    ''' <summary>
    ''' Recreates table tn on the server connection cnn from the layout of the same table on
    ''' gvConnectWC. Column types, defaults and the first key come from the recordset fields and the
    ''' ADOX catalog; non-primary indexes are created afterwards.
    ''' </summary>
    Private Sub gsConvertDBS(ByRef cnn As Connection, ByRef tn As String)

        Dim cat As New ADOX.Catalog
        Dim tb As ADOX.Table
        Dim strSql As String
        Dim i, j As Short
        Dim DBtype As String
        Dim z As Object
        Dim flag As Short
        Dim rs As New Recordset

        ' sysobjects.type is a two-character field, so the user-table code is compared with a
        ' trailing space.
        strSql = " IF EXISTS (SELECT name FROM sysobjects WHERE name = '" & tn & "' AND type = 'U ')"
        strSql = strSql & "     BEGIN"
        strSql = strSql & "         DROP TABLE " & tn
        strSql = strSql & "     END"
        cnn.Execute(strSql)

        cat.let_ActiveConnection(gvConnectWC)

        strSql = "SELECT * FROM " & tn
        rs.Open(strSql, gvConnectWC)
        j = rs.Fields.Count

        strSql = "CREATE TABLE " & tn & " ("

        For i = 0 To j - 1

            strSql = strSql & rs.Fields(i).Name & " "
            ' The ADOX Default property of each column becomes the DEFAULT clause through
            ' GetDefault.
            z = cat.Tables(tn).Columns(rs.Fields(i).Name).Properties("Default").Value

            Select Case rs.Fields(i).Type
                Case ADODB.DataTypeEnum.adSmallInt
                    DBtype = "smallint " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adInteger
                    DBtype = "integer  " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adSingle
                    DBtype = "float    " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adDouble
                    DBtype = "real     " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adCurrency
                    DBtype = "money    " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adBoolean
                    DBtype = "bit      " & GetDefault(0, z)
                Case ADODB.DataTypeEnum.adVarChar, ADODB.DataTypeEnum.adVarWChar
                    ' Text columns keep their defined length and get a quoted default. Example: a
                    ' 50-character field with default abc gives "varchar(50) DEFAULT 'abc'".
                    DBtype = "varchar(" & rs.Fields(i).DefinedSize & ") " & GetDefault(1, z)
                Case ADODB.DataTypeEnum.adLongVarWChar
                    DBtype = "text " & GetDefault(1, z)
            End Select

            strSql = strSql & DBtype
            If i <> j - 1 Then strSql = strSql & ","
        Next

        cat = New ADOX.Catalog
        cat.let_ActiveConnection(gvConnectWC)

        'テーブルのプライマリーキー設定を取得する
        tb = cat.Tables(tn)

        ' Only the first key is emitted; its name becomes the constraint name, and PRIMARY KEY is
        ' added when the first index is the primary one.
        If tb.Keys.Count >= 1 Then
            strSql = strSql & " CONSTRAINT " & tb.Keys(0).Name
            If tb.Indexes(0).PrimaryKey Then
                strSql = strSql & " PRIMARY KEY ("
            End If

            j = tb.Keys(0).Columns.Count

            For i = 0 To j - 1
                strSql = strSql & tb.Indexes(0).Columns(i).Name
                If i <> j - 1 Then strSql = strSql & ","
            Next

            strSql = strSql & ")"
        End If

        ' Closes the column list opened by CREATE TABLE.
        strSql = strSql & ")"

        cnn.Execute(strSql)

        'インデックス(IndexAからZまで)を設定する
        j = tb.Indexes.Count

        For i = 0 To j - 1

            ' Primary indexes are already covered by the constraint, so only the other indexes are
            ' created here.
            If tb.Indexes(i).PrimaryKey = False Then
                strSql = "   CREATE INDEX " & tb.Indexes(i).Name
                strSql = strSql & " ON " & tn & " ("

                For flag = 0 To tb.Indexes(i).Columns.Count - 1
                    strSql = strSql & tb.Indexes(i).Columns(flag).Name & ","
                Next


                ' Removes the comma left after the last index column.
                If Right(strSql, 1) = "," Then
                    strSql = Left(strSql, Len(strSql) - 1)
                End If

                strSql = strSql & ")"
                cnn.Execute(strSql)
            End If

        Next


        rs.Close()
        rs = Nothing
        tb = Nothing
        cat = Nothing

    End Sub


    ''' <summary>
    ''' Builds the DEFAULT clause: an empty default gives nothing, f = 0 gives a bare value
    ''' (Example: 0 gives "DEFAULT 0"), and any other f puts the value in quotes.
    ''' </summary>
    Private Function GetDefault(ByRef f As Short, ByRef v As Object) As String

        If v = "" Then
            GetDefault = ""
        Else

            If f = 0 Then
                GetDefault = "DEFAULT " & v
            Else
                GetDefault = "DEFAULT '" & v & "'"
            End If

        End If

    End Function


    ''' <summary>
    ''' Creates view tn from SQL on gvConnectW; the file type uses ADOX inside a transaction, and
    ''' the server type drops and recreates the view with T-SQL.
    ''' </summary>
    Public Sub gsCreateView(ByRef tn As String, ByRef SQL As String)

        If gcDatabaseType = 0 Then
            gvConnectW.BeginTrans()
            Call gsCreateViewJ(tn, SQL)
            gvConnectW.CommitTrans()
        Else
            Call gsCreateViewS(tn, SQL)
        End If


    End Sub


    ''' <summary>
    ''' Appends the view through ADOX. On error the handler deletes any view of that name and Resume
    ''' runs the Append again; an error raised by that Delete inside the handler goes to the caller.
    ''' </summary>
    Public Sub gsCreateViewJ(ByRef tn As String, ByRef SQL As String)

        On Error GoTo ErrHandler
        Dim cat As New Catalog
        Dim cmd As New Command

        cat.ActiveConnection = gvConnectW
        cmd.CommandText = SQL
        cat.Views.Append(tn, cmd)

        cmd = Nothing
        cat = Nothing
        Exit Sub

ErrHandler:
        cat.Views.Delete(tn)
        Resume

    End Sub


    ''' <summary>
    ''' Drops the view when sysobjects lists it (type code padded to two characters), then creates
    ''' it from SQL.
    ''' </summary>
    Public Sub gsCreateViewS(ByRef tn As String, ByRef SQL As String)

        Dim strSql As String

        strSql = "     IF EXISTS (SELECT name FROM sysobjects WHERE name = '" & tn & "' AND type='V ')"
        strSql = strSql & "   BEGIN"
        strSql = strSql & "       DROP VIEW " & tn
        strSql = strSql & "   END"
        gvConnectW.Execute(strSql)

        strSql = "       CREATE VIEW " & tn
        strSql = strSql & " AS"
        strSql = strSql & " " & SQL
        gvConnectW.Execute(strSql)

    End Sub


    ''' <summary>
    ''' Drops view n. For the file type an ADOX delete runs in a transaction; for the server type
    ''' the view is dropped only if it exists. Error 3265 shows a message, and any other error is
    ''' ignored.
    ''' </summary>
    Public Sub gsDropView(ByRef n As String)

        On Error GoTo ErrHandler
        Dim cat As New Catalog
        Dim strSql As String

        If gcDatabaseType = 0 Then

            gvConnectW.BeginTrans()
            cat.ActiveConnection = gvConnectW
            cat.Views.Delete(n)
            cat = Nothing
            gvConnectW.CommitTrans()

        Else

            strSql = "     IF EXISTS (SELECT name FROM sysobjects WHERE name = '" & n & "' AND type='V ')"
            strSql = strSql & "   BEGIN"
            strSql = strSql & "       DROP VIEW " & n
            strSql = strSql & "   END"
            gvConnectW.Execute(strSql)

        End If

        Exit Sub

ErrHandler:
        If Err.Number = 3265 Then
            MsgBox("Viewの削除に失敗しました")
        End If

    End Sub

    ''' <summary>
    ''' Adds tn to W_修正 for RemakeTable to rebuild; duplicate names are allowed because RemakeTable
    ''' removes them.
    ''' </summary>
    Private Sub SetTable(ByRef tn As String)

        Dim strSQL As String

        strSQL = "INSERT INTO W_修正 VALUES ('" & tn & "')"
        gvConnectW.Execute(strSQL)

    End Sub


    ''' <summary>
    ''' Rebuilds each distinct table named in W_修正 through RemakeTable2 while showing the progress
    ''' dialog, then drops the distinct copy W_修正2.
    ''' </summary>
    Private Sub RemakeTable()

        Dim rs As New ADODB.Recordset
        Dim strSql As String
        Dim cnt, i As Short

        'テーブル名重複削除
        strSql = "SELECT DISTINCT TableName INTO W_修正2 FROM W_修正"
        ' SELECT INTO needs W_修正2 to be absent; it is dropped at the end of every run that gets
        ' this far.
        gvConnectW.Execute(strSql)

        'テーブルへの書込み
        strSql = "SELECT * FROM W_修正2"
        rs.Open(strSql, gvConnectW)
        With rs
            If .EOF = False Then

                gsDisplayCondition("データベースコンバート", "コンバート中...")

                ' Moving to the last row and back gives a dependable RecordCount for the progress
                ' fraction.
                .MoveLast()
                cnt = .RecordCount
                .MoveFirst()
                Do Until .EOF

                    Call RemakeTable2(.Fields("TableName").Value)

                    ' The fraction is taken before the increment. Example: with 4 tables the gauge
                    ' shows 0 (drawn as 1%), 0.25, 0.5 and 0.75, and gsRemoveCondition then draws
                    ' 100%.
                    Call gsUpdateStatus(ConditionForm.GaugeBar, i / cnt)

                    i = i + 1
                    .MoveNext()

                Loop

                Call gsRemoveCondition()

            End If
            .Close()
        End With

        strSql = "DROP TABLE W_修正2"
        gvConnectW.Execute(strSql)

        rs = Nothing

    End Sub


    ''' <summary>
    ''' For table names ending in 排他, copies the rows of tn into WORKTBL on the H database,
    ''' recreates tn with 排他制御_MakeTable, copies the rows back by column name and drops WORKTBL.
    ''' </summary>
    Private Sub RemakeTable2(ByRef tn As String)

        Dim strSql As String
        Dim rs As New Recordset
        Dim i, cnt As Short
        Dim flds As String
        Dim cnnW As Connection

        If Right(tn, 2) = "排他" Then

            strSql = "SELECT * INTO WORKTBL FROM " & tn
            gvConnectH.Execute(strSql)

            排他制御_MakeTable(gvConnectH, tn)

            cnnW = gvConnectH

        End If

        ' Opening the recreated table reads its column list, which is the new layout.
        rs.Open(tn, cnnW)

        cnt = rs.Fields.Count

        ' Builds a comma-separated list of the new columns. Example: a, b, c gives "a,b,c"; every
        ' one of them must also exist in WORKTBL.
        For i = 0 To cnt - 1
            flds = flds & rs.Fields(i).Name
            If i < cnt - 1 Then flds = flds & ","
        Next

        rs = Nothing

        strSql = "  INSERT INTO " & tn & " "
        strSql = strSql & " SELECT " & flds & " FROM WORKTBL"
        cnnW.Execute(strSql)

        strSql = "DROP TABLE WORKTBL"
        cnnW.Execute(strSql)

    End Sub


    ''' <summary>
    ''' Stores the server address sv and client number cn in the first システム row.
    ''' </summary>
    Public Sub gsWriteCnnFile(ByRef sv As String, ByRef cn As Short)

        Dim rsControl As New Recordset

        With rsControl
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic
            .Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            .Fields("IPADDRESS").Value = sv
            .Fields("ClientNo").Value = cn

            .Update()
            .Close()

        End With

        rsControl = Nothing

    End Sub


    ''' <summary>
    ''' Reads the server address and client number from the first システム row into the ByRef arguments.
    ''' </summary>
    Public Sub gsReadCnnFile(ByRef sv As String, ByRef cn As Short)

        Dim rsControl As New Recordset

        rsControl.Open("システム", gvConnectY, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rsControl

            sv = .Fields("IPADDRESS").Value
            cn = .Fields("ClientNo").Value

            .Close()

        End With

        rsControl = Nothing

    End Sub

    ''' <summary>
    ''' Connects to the server with gvUserID and gvPasswd and attaches LBD, LBM, LBS and LBH from
    ''' gvDataPath, each with its _log.ldf file; the names match the Database= catalogs used by
    ''' OpenDataBase.
    ''' </summary>
    Public Sub gsAttachDB()

        Dim cnn As New ADODB.Connection
        Dim db As String

        db = gfGetConnectStringS(gvUserID, gvPasswd)
        cnn.ConnectionString = db
        cnn.Open()
        cnn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        cnn.Execute("sp_attach_db 'LBD','" & gvDataPath & "LBD.LB', '" & gvDataPath & "LBD_log.ldf'")
        cnn.Execute("sp_attach_db 'LBM','" & gvDataPath & "LBM.LB', '" & gvDataPath & "LBM_log.ldf'")
        cnn.Execute("sp_attach_db 'LBS','" & gvDataPath & "LBS.LB', '" & gvDataPath & "LBS_log.ldf'")
        cnn.Execute("sp_attach_db 'LBH','" & gvDataPath & "LBH.LB', '" & gvDataPath & "LBH_log.ldf'")

        cnn.Close()
        cnn = Nothing

    End Sub


    ''' <summary>
    ''' Creates the work table W_修正 with a single TableName column of 128 Unicode characters. For
    ''' the server type it is built in gvConnectWC's catalog and copied to gvConnectW with
    ''' gsConvertDB. The transaction is begun on gvConnectW in both cases.
    ''' </summary>
    Private Sub W_修正_MakeTable()

        On Error GoTo CreateError

        Dim cnt As Short
        Dim i As Short
        Dim col As ADOX.Column
        Dim cat As New ADOX.Catalog
        Dim tbl As New ADOX.Table

        With gvConnectW

            If gcDatabaseType = 0 Then
                cat.let_ActiveConnection(gvConnectW)
            Else
                cat.let_ActiveConnection(gvConnectWC)
            End If

            tbl.Name = "W_修正"
            .BeginTrans()
            cat.Tables.Append(tbl)

            With cat.Tables("W_修正").Columns

                ' Only this column exists, so the loop below covers just TableName.
                .Append("TableName", ADOX.DataTypeEnum.adVarWChar, 128)
                cnt = .Count

                For i = 0 To cnt - 1
                    col = cat.Tables("W_修正").Columns(i)
                    col.Properties("Jet OLEDB:Allow Zero Length").Value = True
                Next

            End With

            If gcDatabaseType = 1 Then
                gsConvertDB(gvConnectW, "W_修正")
            End If

            .CommitTrans()

        End With

        Exit Sub

CreateError:

        ' On error -2147217857 the table is deleted and Resume runs the Append again; any other
        ' error shows its number and ends the program.
        If Err.Number = -2147217857 Then
            cat.Tables.Delete("W_修正")
            Resume
        End If

        MsgBox("W_修正：" & ErrorToString(Err.Number) & "(" & CStr(Err.Number) & ")")
        End

    End Sub

    ''' <summary>
    ''' Shows the backup dialog when the schedule in バックアップ設定 says it is due, and records today in
    ''' バックアップ履歴A. KubunB chooses the mode: 1 once a day, 2 on ticked weekdays, 3 once per monthly
    ''' period starting on day HizukeA, 4 every HizukeI days. Without a settings row nothing
    ''' happens.
    ''' </summary>
    Public Sub gsBackupRtn()

        Dim Rs As New Recordset
        Dim strSql As String
        Dim Hizuke As String
        Dim NowHizuke As String
        Dim NextHizuke As String
        Dim LastHizuke As String
        Dim workyear As Short
        Dim worktuki As Short
        Dim Flag As Boolean
        Dim Youbi(6) As Short
        Dim WeekK As Short
        Dim iii As Short
        Dim JoudanB As Short
        Dim KaishiI As Short
        Dim IraiH As Short

        '履歴テーブル最終日付取得
        '設定テーブル値取得
        '日付取得（現在日付）
        ' if Kubun=１の時、日付チェック（現在日付 > 発生日付）
        ' Kubun=２の時、曜日チェック（発生曜日 = 現在曜日）
        ' Kubun=３の時、日付＆月チェック（発生日付 >@Now日付 AND @Now月 <> 処理済月  <- 前月の範囲を含める場合
        ' Kubun=４の時、日数チェック（指定日数 > @指定間隔)

        strSql = "SELECT * FROM バックアップ設定"
        Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                Flag = True
                JoudanB = .Fields("KubunB").Value
                For iii = 0 To 6
                    Youbi(iii) = .Fields("Youbi" & CStr(iii)).Value
                Next
                KaishiI = .Fields("HizukeA").Value
                IraiH = .Fields("HizukeI").Value
            End If
            .Close()
        End With
        Rs = Nothing

        If Flag = False Then Exit Sub

        LastHizuke = GetLastDate()      ' 処理済の最終日付
        NowHizuke = gfDateToStr()       ' 現在日付

        ' Today's date is left in gvRefItmVal0 before any dialog opens.
        gvRefItmVal0 = NowHizuke

        Select Case JoudanB
            Case 1
                ' LastHizuke is Nothing when there is no history, which differs from today, so the
                ' first run prompts.
                If LastHizuke <> NowHizuke Then
                    BackupWindow.ShowDialog()
                    BackupWindow.Dispose()
                    Call SetLastDate(NowHizuke)
                End If
            Case 2
                ' Format "w" gives 1 for Sunday to 7 for Saturday; Sunday is moved to 8, then 2 is
                ' subtracted, so Monday is 0, Saturday 5 and Sunday 6 in Youbi.
                WeekK = CShort(VB6.Format(Today, "w"))
                If WeekK = 1 Then WeekK = 8
                WeekK = WeekK - 2
                If Youbi(WeekK) = 1 Then
                    If LastHizuke <> NowHizuke Then
                        BackupWindow.ShowDialog()
                        BackupWindow.Dispose()
                        Call SetLastDate(NowHizuke)
                    End If
                End If
            Case 3
                ' Period bounds. Example with HizukeA = 10: on day 15 the period runs from this
                ' month's 10th to next month's 10th; on day 5 it runs from last month's 10th to
                ' this month's 10th.
                If KaishiI <= gfVal(Right(NowHizuke, 2)) Then    ' 現在日付 >= 開始日付
                    Hizuke = Left(NowHizuke, 6) & VB6.Format(KaishiI, "00")
                    workyear = CShort(Left(NowHizuke, 4))
                    worktuki = CShort(Mid(NowHizuke, 5, 2))
                    worktuki = worktuki + 1
                    ' Month 12 plus one rolls over to month 1 of the next year.
                    If worktuki = 13 Then
                        worktuki = 1
                        workyear = workyear + 1
                    End If
                    NextHizuke = CStr(workyear) & VB6.Format(worktuki, "00") & VB6.Format(KaishiI, "00")
                Else
                    workyear = CShort(Left(NowHizuke, 4))
                    worktuki = CShort(Mid(NowHizuke, 5, 2))
                    worktuki = worktuki - 1
                    ' Month 1 minus one rolls back to month 12 of the previous year.
                    If worktuki = 0 Then
                        worktuki = 12
                        workyear = workyear - 1
                    End If
                    Hizuke = CStr(workyear) & VB6.Format(worktuki, "00") & VB6.Format(KaishiI, "00")
                    NextHizuke = Left(NowHizuke, 6) & VB6.Format(KaishiI, "00")
                End If

                ' Any history inside the period means the backup is already done for it.
                If Check履歴(Hizuke, NextHizuke) = False Then
                    BackupWindow.ShowDialog()
                    BackupWindow.Dispose()
                    Call SetLastDate(NowHizuke)
                End If
            Case 4
                ' With no history NextHizuke is empty, which sorts below any date, so the first
                ' run always prompts. Example: HizukeI = 7 and a last backup on day D prompts
                ' again from D+7.
                If LastHizuke = "" Then
                    NextHizuke = ""
                Else
                    NextHizuke = gfDateAdd("d", IraiH, LastHizuke)      ' 次回実施予定日
                End If
                If NextHizuke <= NowHizuke Then
                    BackupWindow.ShowDialog()
                    BackupWindow.Dispose()
                    Call SetLastDate(NowHizuke)
                End If
        End Select


    End Sub


    ''' <summary>
    ''' True when バックアップ履歴A has a date in the half-open range from dts up to but not including dte,
    ''' compared as strings.
    ''' </summary>
    Private Function Check履歴(ByRef dts As String, ByRef dte As String) As Boolean

        Dim kSql As String
        Dim Rs As New Recordset

        kSql = "      SELECT *"
        kSql = kSql & "  FROM バックアップ履歴A"
        kSql = kSql & " WHERE Hizuke >= '" & dts & "'"
        kSql = kSql & "   AND Hizuke <  '" & dte & "'"

        Rs.Open(kSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With Rs
            If .EOF = False Then
                Check履歴 = True
            End If

            .Close()

        End With

        Rs = Nothing

    End Function


    ''' <summary>
    ''' Latest history date by descending string sort, or Nothing when there is no history.
    ''' </summary>
    Private Function GetLastDate() As String

        Dim kSql As String
        Dim Rs As New Recordset

        kSql = "SELECT * FROM バックアップ履歴A ORDER BY Hizuke DESC"
        Rs.Open(kSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)
        With Rs
            If .EOF = False Then
                GetLastDate = .Fields("Hizuke").Value
            End If
            .Close()
        End With
        Rs = Nothing

    End Function


    ''' <summary>
    ''' Appends date dt and the current time as six digits to the history, in its own transaction.
    ''' </summary>
    Private Sub SetLastDate(ByRef dt As String)


        Dim strSql As String

        strSql = "INSERT INTO バックアップ履歴A VALUES ('" & dt & "', '" & VB6.Format(TimeOfDay, "hhmmss") & "')"
        gvConnectM.BeginTrans()
        gvConnectM.Execute(strSql)
        gvConnectM.CommitTrans()


    End Sub


    ''' <summary>
    ''' When no automatic backup is set up (no settings row, or KubunB 0), shows a reminder at most
    ''' once every seven days. The last date in バックアップチェック is checked, and today is recorded after
    ''' the message. Example: a last reminder on day D is repeated from D+7.
    ''' </summary>
    Public Sub gsCheckBackUp設定()

        Dim Rs As New Recordset
        Dim strSql As String
        Dim fFlag As Boolean
        Dim workHizuke As String
        Dim workTime As String
        Dim msg As String

        strSql = "SELECT * FROM バックアップ設定"
        Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With Rs
            If .EOF = False Then
                If .Fields("KubunB").Value = 0 Then
                    fFlag = True
                End If
            Else
                fFlag = True
            End If
            .Close()
        End With

        If fFlag = True Then
            fFlag = False

            workHizuke = gfDateToStr()
            workTime = gfTimeToStr()

            strSql = "SELECT * FROM バックアップチェック ORDER BY Hizuke DESC"
            Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            With Rs
                If .EOF = False Then
                    ' Example: a last check on day D shows the message again from D+7, since D+7
                    ' compares equal.
                    If workHizuke >= gfDateAdd("d", 7, .Fields("Hizuke").Value) Then
                        fFlag = True
                    End If
                Else
                    fFlag = True
                End If
                .Close()
            End With

            If fFlag = True Then

                msg = "自動データバックアップの設定がされておりません。" & vbCrLf & vbCrLf
                msg = msg & "念のため、「バックアップ先設定」から自動データバックアップ設定を行うことをお勧めいたします。" & vbCrLf
                msg = msg & "設定方法につきましては、ソフトマニュアルをご覧頂くか、"
                msg = msg & "弊社サポートまでお問い合せ下さい。" & vbCrLf & vbCrLf
                MsgBox(msg, MsgBoxStyle.Exclamation, "Label Canvas")

                strSql = "      SELECT * FROM バックアップチェック"
                strSql = strSql & " WHERE Hizuke = '" & workHizuke & "'"

                Rs.Open(strSql, gvConnectM, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

                With Rs

                    ' The date is recorded only once, even if the reminder is shown again later
                    ' the same day.
                    If .EOF = True Then

                        strSql = "INSERT INTO バックアップチェック VALUES ("
                        strSql = strSql & "       '" & workHizuke & "'"
                        strSql = strSql & "   ,   '" & workTime & "'"
                        strSql = strSql & ")"
                        gvConnectM.Execute(strSql)

                    End If

                    .Close()

                End With


            End If

        End If

        Rs = Nothing

    End Sub


    ''' <summary>
    ''' Draws s in gvNormalFont on obj.Graphics. A y of -1 reuses the last y stored in gvBeforeY, so
    ''' text continues on the same line; any other y is drawn and then stored.
    ''' </summary>
    Public Sub gsDrawString(ByVal obj As Object, ByVal s As String, ByVal x As Single, ByVal y As Single)


        Dim wy As Single

        If y = -1 Then
            wy = gvBeforeY
        Else
            wy = y
        End If

        obj.Graphics.DrawString(s, gvNormalFont, Brushes.Black, x, wy)

        If y <> -1 Then gvBeforeY = y

    End Sub


    ''' <summary>
    ''' Same as gsDrawString with gvLabelFont; the four variants share gvBeforeY, so they can be
    ''' mixed on one line.
    ''' </summary>
    Public Sub gsDrawStringA(ByVal obj As Object, ByVal s As String, ByVal x As Single, ByVal y As Single)


        Dim wy As Single

        If y = -1 Then
            wy = gvBeforeY
        Else
            wy = y
        End If

        obj.Graphics.DrawString(s, gvLabelFont, Brushes.Black, x, wy)

        If y <> -1 Then gvBeforeY = y

    End Sub


    ''' <summary>
    ''' Same as gsDrawString with gvLabelFont2.
    ''' </summary>
    Public Sub gsDrawStringA2(ByVal obj As Object, ByVal s As String, ByVal x As Single, ByVal y As Single)


        Dim wy As Single

        If y = -1 Then
            wy = gvBeforeY
        Else
            wy = y
        End If

        obj.Graphics.DrawString(s, gvLabelFont2, Brushes.Black, x, wy)

        If y <> -1 Then gvBeforeY = y

    End Sub


    ''' <summary>
    ''' Same as gsDrawString with the caller's font f.
    ''' </summary>
    Public Sub gsDrawStringF(ByVal obj As Object, ByVal f As Font, ByVal s As String, ByVal x As Single, ByVal y As Single)

        Dim wy As Single

        If y = -1 Then
            wy = gvBeforeY
        Else
            wy = y
        End If

        obj.Graphics.DrawString(s, f, Brushes.Black, x, wy)

        If y <> -1 Then gvBeforeY = y

    End Sub

    ''' <summary>
    ''' Stops and disposes any current player, then plays waveFile; SoundPlayer.Play returns at once
    ''' and plays in the background.
    ''' </summary>
    Public Sub gsPlaySound(ByVal waveFile As String)

        If Not player Is Nothing Then
            StopSound()
        End If

        ' 音楽ファイルにつなげる
        player = New System.Media.SoundPlayer(waveFile)

        ' 非同期再生
        player.Play()

    End Sub

    ''' <summary>
    ''' Stops and disposes the current player and clears the field, so the next call starts from
    ''' nothing.
    ''' </summary>
    Private Sub StopSound()

        If Not player Is Nothing Then
            player.Stop()
            player.Dispose()
            player = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Stamps the 更新 row of this client with the current date and time; it only updates, so a
    ''' client without a row is left unchanged.
    ''' </summary>
    Public Sub gsUpdate更新()

        Dim strSql As String

        strSql = "      UPDATE 更新"
        strSql = strSql & "   SET Hizuke   = '" & gfDateToStr() & "'"
        strSql = strSql & "     , Jikan    = '" & gfTimeToStrMS() & "'"
        strSql = strSql & " WHERE ClientNo = '" & CStr(gvClientNo) & "'"

        gvConnectS.Execute(strSql)

    End Sub

    ''' <summary>
    ''' Starts the touch keyboard program from its fixed Windows path when gvKeyBoard制御 is 1.
    ''' </summary>
    Public Sub gsSoftKey()

        If gvKeyBoard制御 = 1 Then
            System.Diagnostics.Process.Start("C:\Program Files\Common Files\microsoft shared\ink\TabTip.exe")
        End If

    End Sub


    ''' <summary>
    ''' The message is handed over through gvJyokyoMSG, set before the window is shown, and Refresh
    ''' paints it at once.
    ''' </summary>
    Public Sub gsShow状況(ByVal s As String)

        gvJyokyoMSG = s
        wndJyokyo.Show()
        wndJyokyo.Refresh()
    End Sub
    ''' <summary>
    ''' Same as gsShow状況, for the second status window.
    ''' </summary>
    Public Sub gsShow状況2(ByVal s As String)

        gvJyokyoMSG = s
        wndJyokyo2.Show()
        wndJyokyo2.Refresh()
    End Sub

    ''' <summary>
    ''' Disposes the status window opened by gsShow状況.
    ''' </summary>
    Public Sub gsClose状況()

        wndJyokyo.Dispose()

    End Sub

    ''' <summary>
    ''' Disposes the second status window opened by gsShow状況2.
    ''' </summary>
    Public Sub gsClose状況2()

        wndJyokyo2.Dispose()

    End Sub


    ''' <summary>
    ''' Maximum is set before Value, because a Value above the current Maximum throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub gsUpdate状況2(ByVal max As Integer, ByVal v As Integer)

        wndJyokyo2.ProgressBar1.Maximum = max
        wndJyokyo2.ProgressBar1.Value = v

    End Sub
    ''' <summary>
    ''' Resets reception numbers once per day unless bangoureset is 1. On the first call for a new
    ''' date it records the date, clears both reception lists, resets the six yobidashi rows from
    ''' kaishino, removes older dates and stamps 更新. kaishino needs at least six elements, indexes 0
    ''' to 5.
    ''' </summary>
    Public Sub gsReset受付番号(ByVal bangoureset As Short, ByVal kaishino() As Short)

        Dim rsControl As New ADODB.Recordset
        Dim kSql As String
        Dim sHizuke As String
        Dim i As Short

        If bangoureset = 1 Then Exit Sub

        sHizuke = gfDateToStr()

        kSql = "      SELECT * FROM uketsukeno"
        kSql = kSql & " WHERE hizuke = '" & sHizuke & "'"

        rsControl.Open(kSql, gvConnectD, CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

        With rsControl

            ' A date row already present for today means the reset has already run, so nothing is
            ' changed.
            If .EOF = True Then

                kSql = "INSERT INTO uketsukeno VALUES ('" & sHizuke & "')"
                gvConnectD.BeginTrans()
                gvConnectD.Execute(kSql)
                gvConnectD.CommitTrans()

                kSql = "DELETE FROM uketsukelist"
                gvConnectD.BeginTrans()
                gvConnectD.Execute(kSql)
                gvConnectD.CommitTrans()
                kSql = "DELETE FROM uketsukelistd"
                gvConnectD.BeginTrans()
                gvConnectD.Execute(kSql)
                gvConnectD.CommitTrans()

                For i = 0 To 5
                    kSql = "      UPDATE yobidashi"
                    kSql = kSql & "   SET nowcall   = 0"
                    ' Example: kaishino(0) = 101 sets shinsatsu 1 to nowcall 0 and saisyuno 100.
                    kSql = kSql & "     , saisyuno  = " & kaishino(i) - 1
                    kSql = kSql & " WHERE shinsatsu = " & i + 1
                    gvConnectM.BeginTrans()
                    gvConnectM.Execute(kSql)
                    gvConnectM.CommitTrans()

                Next

                ' Only today's row is kept, so tomorrow's first call finds no row and resets
                ' again.
                kSql = "      DELETE FROM uketsukeno"
                kSql = kSql & " WHERE hizuke < '" & sHizuke & "'"
                gvConnectD.BeginTrans()
                gvConnectD.Execute(kSql)
                gvConnectD.CommitTrans()

                Call gsUpdate更新()

            End If

            .Close()

        End With

        rsControl = Nothing

    End Sub

    ''' <summary>
    ''' Works out the label size for printer dn and the pixel sizes derived from it, then shifts
    ''' every control so it keeps its position relative to the label centre.
    ''' </summary>
    Public Sub gsSetラベルサイズ(ByVal dn As String)

        Dim w, h, workh As Single

        Dim pd As New System.Drawing.Printing.PrintDocument()
        pd.PrinterSettings.PrinterName = dn

        gvLabelInfo.Landscape = pd.PrinterSettings.DefaultPageSettings.Landscape
        gvLabelInfo.PaperName = pd.PrinterSettings.DefaultPageSettings.PaperSize.PaperName

        Dim i As Short

        'C:\tmp\LBC32.exe
        ' /P "A-1"
        Dim curDir As String = System.IO.Directory.GetCurrentDirectory()

        ' 実行するプログラム等の設定
        Dim psi As New System.Diagnostics.ProcessStartInfo()
        Dim fileName As String
        ' The helper program is chosen by the OS bitness and run from the current directory.
        If Environment.Is64BitOperatingSystem Then
            ' 64bit OS
            fileName = "lbc64.exe"
        Else
            ' 32bit OS
            fileName = "lbc32.exe"
        End If

        psi.FileName = curDir + "\" + fileName
        ' Example: paper name A-1 gives the arguments "/P" "A-1".
        psi.Arguments = """/P"" """ + gvLabelInfo.PaperName + """"
        ' ウィンドウを表示しないようにする
        psi.CreateNoWindow = True
        ' シェル機能を使用しない
        psi.UseShellExecute = False
        ' 標準出力を取得する
        psi.RedirectStandardOutput = True

        ' アプリケーションの起動
        Dim proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)

        ' 標準出力の内容を取得
        Dim resut As String = proc.StandardOutput.ReadToEnd()
        ' Every CR and LF is removed so that only the comma-separated values are left.
        resut = resut.Replace(vbCr + vbCrLf, "")
        resut = resut.Replace(vbCr, "")
        resut = resut.Replace(vbCrLf, "")
        resut = resut.Replace(vbLf, "")

        proc.Close()
        proc.Dispose()

        Dim s() As String
        s = Split(resut, ",")
        ' Both parts must be numeric; otherwise w and h stay 0 and the printer fallback below is
        ' used.
        If UBound(s) >= 1 AndAlso IsNumeric(s(0)) AndAlso IsNumeric(s(1)) Then
            w = s(0)
            h = s(1)
        End If
        If resut = "" Or (w = 0 And h = 0) Then
            ' PaperSize is in hundredths of an inch. Example: 400 is 4 inches, which is 101.6 mm.
            w = pd.PrinterSettings.DefaultPageSettings.PaperSize.Width / 100 * 25.4F   '用紙幅を取得
            h = pd.PrinterSettings.DefaultPageSettings.PaperSize.Height / 100 * 25.4F  '用紙高さを取得
        End If
        w = gfFractionalSum(w, 2)
        h = gfFractionalSum(h, 2)

        ' In landscape the width and height are swapped.
        If pd.PrinterSettings.DefaultPageSettings.Landscape = True Then

            workh = w
            w = h
            h = workh

        End If

        gvLabelInfo.LabelWidthmm = w
        gvLabelInfo.LabelHeightmm = h

        ' 8 pixels per mm, twice that for the B sizes and 4 per mm for the dev sizes. Example: 50
        ' mm gives 400, 800 and 200, and a centre of 200.
        gvLabelInfo.LabelWidthpix = w * 8
        gvLabelInfo.LabelHeightpix = h * 8
        gvLabelInfo.LabelWidthpixB = gvLabelInfo.LabelWidthpix * 2
        gvLabelInfo.LabelHeightpixB = gvLabelInfo.LabelHeightpix * 2


        Dim sx, sy As Single

        ' sx keeps the old vertical centre and sy the old horizontal one, so sx becomes the y
        ' shift and sy the x shift.
        sx = gvLabelInfo.LabelpixT
        sy = gvLabelInfo.LabelpixL

        gvLabelInfo.LabelpixT = gvLabelInfo.LabelHeightpix / 2
        gvLabelInfo.LabelpixL = gvLabelInfo.LabelWidthpix / 2

        gvLabelInfo.LabelWidthdev = w * 4
        gvLabelInfo.LabelHeightdev = h * 4

        sx = gvLabelInfo.LabelpixT - sx
        sy = gvLabelInfo.LabelpixL - sy

        ' Example: a width going from 40 to 50 mm moves the centre from 160 to 200, so sy = 40 is
        ' added to every x coordinate.
        If sx <> 0 Or sy <> 0 Then
            For i = 0 To gvControlCnt - 1
                gvControl(i).x0 = gvControl(i).x0 + sy
                gvControl(i).x1 = gvControl(i).x1 + sy
                gvControl(i).y0 = gvControl(i).y0 + sx
                gvControl(i).y1 = gvControl(i).y1 + sx
                gvControl(i).old_x0 = gvControl(i).old_x0 + sy
                gvControl(i).old_x1 = gvControl(i).old_x1 + sy
                gvControl(i).old_y0 = gvControl(i).old_y0 + sx
                gvControl(i).old_y1 = gvControl(i).old_y1 + sx
                gvControl(i).waku_x0 = gvControl(i).waku_x0 + sy
                gvControl(i).waku_x1 = gvControl(i).waku_x1 + sy
                gvControl(i).waku_y0 = gvControl(i).waku_y0 + sx
                gvControl(i).waku_y1 = gvControl(i).waku_y1 + sx
            Next
        End If

    End Sub


    ''' <summary>
    ''' Runs SQL against the trial database under gvSCPath on a connection of its own, inside one
    ''' transaction; the connection is opened and closed on each call.
    ''' </summary>
    Public Sub gsUpdate体験版(ByVal SQL As String)

        Dim cnn As Connection
        Dim newDB As String

        newDB = "Provider=Microsoft.Jet.OLEDB.4.0;"
        newDB = newDB & "Data Source=" & gvSCPath & "LBC;"
        newDB = newDB & "Jet OLEDB:Engine Type=5;"
        newDB = newDB & "Jet OLEDB:Database Password=<DB_PASSWORD>;"

        cnn = New Connection
        cnn.Open(newDB)
        cnn.CursorLocation = CursorLocationEnum.adUseClient

        cnn.BeginTrans()
        cnn.Execute(SQL)
        cnn.CommitTrans()

        cnn.Close()
        cnn = Nothing

    End Sub

    ''' <summary>
    ''' Appends a line "date TAB time TAB message" to a file in a logs folder under the current
    ''' directory, creating the folder when needed. The file is named from the first six characters
    ''' of the date string; any error is ignored.
    ''' </summary>
    Public Sub gsWriteLog(ByVal n As String)

        On Error GoTo ErrHundler

        Dim nbr As Integer
        Dim tmpPath As String
        Dim logFile As String
        Dim d As String
        Dim t As String
        Dim nwDirPth As String


        nwDirPth = System.IO.Directory.GetCurrentDirectory()
        tmpPath = nwDirPth & "\logs"

        d = gfDateToStr()
        t = gfTimeToStr()

        nbr = FreeFile
        ' When FreeFile returns anything other than 1, End stops the whole program.
        If nbr <> 1 Then End

        If System.IO.Directory.Exists(tmpPath) = False Then System.IO.Directory.CreateDirectory(tmpPath)

        logFile = tmpPath & "\" & gfLeft(d, 6) & ".log"

        ' Print adds no line break of its own, so a CRLF is appended when the message lacks one.
        If gfRight(n, 2) <> vbCrLf Then n = n & vbCrLf

        FileOpen(nbr, logFile, OpenMode.Append, OpenAccess.Default)
        Print(1, d & vbTab & t & vbTab & n)
        FileClose()

ErrHundler:

    End Sub


End Module
