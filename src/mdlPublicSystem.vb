' Provides shared helpers for numbering, closing-date arithmetic and data backups. Slip numbers
' come from the terminal table row matching gvClientNo, and master codes come from the first row
' of 導入時処理. Each gf getter only reads the next value, and the matching gs writer stores it inside
' a transaction on gvConnectS. The date functions work on eight-character year-month-day text and
' six-character year-month text. The two backup functions pick a folder from gvBackMode, close the
' database, copy the four .LB data files into a new subfolder and reopen it, and gfDataBackup2
' ends by calling gfDataBackup.
Option Strict Off
Option Explicit On

Imports ADODB

Module mdlPublicSystem
    '**************************************************【機能】
    'ディレクトリ名を自動的に生成する
    '**************************************************
    Private Function GetDirName(st As String) As String
        Dim sn As Int16, dn As String, mx As String

        For sn = 1 To 999
            mx = gfCommaEdit(sn, 3, 0, 2, 0)

            dn = Dir(st & "." & mx, vbDirectory)
            If dn = "" Then
                GetDirName = st & "." & mx
                Exit For
            End If
        Next

    End Function

    Public Function gfDemoCheck() As Boolean
        Dim nk As String, chk As Boolean

        gfDemoCheck = chk
    End Function

    ''' <summary>
    ''' Reads this terminal's current slip counter and returns the next value without storing it;
    ''' gsPut伝票番号 writes the number back. The column is chosen by the calling form's name. A missing
    ''' terminal row or an unlisted form ends the program.
    ''' </summary>
    Public Function gfGet伝票番号(ByRef fm As Form) As String
        Dim rs As Recordset
        Dim no As Decimal

        '************************************************************
        '        端末№マスターヨリ伝票番号セット
        '************************************************************
        rs = New Recordset
        rs.Open("SELECT * FROM 端末番号 WHERE ClientNo = '" & gvClientNo & "'", gvConnectS)
        With rs
            If .EOF Then
                MsgBox("端末の登録がされていません！！")
                End
            Else
                Select Case fm.Name
                    Case "UriageDenpyo", "UketsukeNyuryoku"
                        no = .Fields("UketsukeNo").Value
                    Case "PointNyuryoku"
                        no = .Fields("PointNo").Value
                    Case "AtenaInjiHani"
                        no = .Fields("DMNo").Value
                    Case Else
                        MsgBox("gfGet伝票番号：" & fm.Name & " は Select Case に追加しないといけないでちゅネ...  By 鉄人")
                        End
                End Select
                .Close()
            End If
        End With

        '        「gvClientNo - 1」は各端末で余分に足されている分
        no = no - ((gvClientNo - 1) * 1000000)
        ' Example: terminal 3 with stored 2000041 gives local 41 and returns 2000042. A stored
        ' 2999999 gives local 999999, which wraps to 0, so the function returns 2000001.
        If no = 999999 Then no = 0
        no = no + ((gvClientNo - 1) * 1000000) + 1

        gfGet伝票番号 = gfCommaEdit(no, 8, 0, 2, 0)
        rs = Nothing
    End Function

    ''' <summary>
    ''' Returns the next code for a master as gfCommaEdit text with beam digits. The stored counter
    ''' is read from the first row of 導入時処理, and its column is chosen by form name; an unlisted form
    ''' ends the program. Nothing is written here; gsPut顧客番号 stores the chosen number.
    ''' </summary>
    Public Function gfGet顧客番号(ByRef fm As Form, ByRef sw As Int16, ByRef beam As Int16) As String
        '**************************************************
        'データベース         LBS
        '****************************************
        Dim rs As Recordset, w As String, no As Decimal
        Dim sn As Int16, i As Int16
        Dim s As String

        rs = New Recordset
        rs.Open("導入時処理", gvConnectS)
        With rs
            Select Case fm.Name
                Case "KokyakuMaster", "UriageDenpyo", "UketsukeNyuryoku"
                    no = .Fields("Kokyakuno").Value
                    s = "顧客マスター"
                Case "StaffMaster"
                    no = .Fields("StaffNo").Value
                    s = "従業員マスター"
                Case Else
                    MsgBox("gfGet顧客番号：" & fm.Name & " は Select Case に追加しないといけないでちゅネ...  By 鉄人")
                    End
            End Select
            .Close()
        End With

        ' With sw 0, or with sw 2 from StaffMaster, the next number is the counter plus 1. It
        ' restarts at 1 once the counter holds beam nines, so with beam 4 a counter of 9999 gives
        ' 1. Any other sw searches for the lowest unused code instead.
        If sw = 0 Or (fm.Name = "StaffMaster" And sw = 2) Then
            If no = CDec(New String("9"c, beam)) Then no = 0
            no += 1
        Else
            '************************************************************
            '        顧客マスターヨリ顧客№セット
            '************************************************************
            w = "SELECT Code FROM " & s & " ORDER BY Code"
            rs.Open(w, gvConnectM)
            With rs
                sn = no
                ' Codes are read in ascending order and compared with 1, 2, 3 and so on as
                ' formatted text; the first missing or different one becomes the number. Example
                ' with beam 4, counter 4 and codes 0001, 0002, 0004: i reaches 3, which differs
                ' from 0004, so 3 is returned. If every number up to the counter matches, the For
                ' loop leaves i at the counter plus 1.
                For i = 1 To sn
                    If .EOF Then .Close() : Exit For
                    ' Stored codes must have the same text form that gfCommaEdit returns for beam,
                    ' or the match stops at that position.
                    If .Fields("Code").Value <> gfCommaEdit(i, beam, 0, 2, 0) Then .Close() : Exit For
                    .MoveNext()
                Next
                ' The recordset is still open only when the loop ran to its end or never ran at
                ' all. With a counter of 0, the loop never runs, and i stays 1.
                If .State = ObjectStateEnum.adStateOpen Then .Close()
            End With
            no = i
        End If

        gfGet顧客番号 = gfCommaEdit(no, beam, 0, 2, 0)
        rs = Nothing
    End Function

    '**************************************************
    '        締め日付参照
    '**************************************************
    Public Function gfRef締日日付(ByVal dt As String, ByRef cc As Object, ByRef rs As Recordset) As String
        Dim vl As Int16, yy As Int16, mm As Int16, chk As Int16, dd As String
        Dim shim As Int16, dat As Int16

        vl = gfVal(cc)
        If vl = 0 Then GoTo Exit_gfRef締日日付
        yy = gfVal(gfStrMid(dt, 3, 2))   '年
        mm = gfVal(gfStrMid(dt, 5, 2))   '月
        dd = gfStrMid(dt, 7, 2)          '日
        With rs
            ' Closing days are tested in the order 1, 2, 3, and the first one on or after dt's day
            ' is chosen. A day past all three falls into the next month's first closing, ShimeBi1.
            Select Case gfVal(dd)
                Case Is <= gfVal(.Fields("ShimeBi1"))
                    shim = gfVal(.Fields("ShimeBi1"))
                Case Is <= gfVal(.Fields("ShimeBi2"))
                    shim = gfVal(.Fields("ShimeBi2"))
                Case Is <= gfVal(.Fields("ShimeBi3"))
                    shim = gfVal(.Fields("ShimeBi3"))
                Case Else
                    shim = gfVal(.Fields("ShimeBi1"))
            End Select
        End With
        If shim >= gfVal(dd) Then
            '                                 月末であれば締日は 31 になる
            If shim <> 31 Then vl -= 1
        End If
        ' mm is shifted to a 0-based month so that integer division and Mod 12 carry into the
        ' two-digit year. Example: dt 20240310 with ShimeBi1 20 and vl 1 picks closing 20, and vl
        ' drops to 0. mm becomes 2, the year stays 24 and the month returns to 3, so the result is
        ' the 21st of March. A December date past all closings with vl 1 keeps mm at 12, which
        ' moves to month 1 of the next year.
        mm = mm + vl - 1
        yy = (yy + (mm \ 12)) Mod 100
        mm = (mm Mod 12) + 1

        '        締日の翌日以降の最初の日付を決める
        dat = shim + 1
        ' A month-end closing of 31 gives day 1, and because the full offset was kept the date
        ' lands on the first of the next month. Example: the 15th of March with vl 1 and closing
        ' day 31 gives the 1st of April. A day past the month's end, such as the 31st of April,
        ' becomes the 1st of the next month.
        If dat > 31 Then dat = 1
        ' Month lengths are taken for year 2000 + yy, so leap years follow that century.
        If dat > Date.DaysInMonth(2000 + yy, mm) Then mm += 1 : dat = 1

        dt = gfYYYYMMDD(yy, mm, dat)

Exit_gfRef締日日付:
        gfRef締日日付 = dt
    End Function

    '**************************************************
    '        年月計算参照
    '**************************************************
    Public Function gfRef年月計算(ByVal dt As String, ByVal vl As Int16) As String
        Dim vy As String, vm As String, vd As String, n As Int16

        dt &= "01"                                       ' 0=19yymm00 1=19yymm01
        dt = gfSlashEdit(dt, 1, Nothing)                 ' 0=19yy/mm/00 1=19yy/mm/01
        dt = DateAdd(DateInterval.Month, vl, CDate(dt))  ' 年月減算
        ' Assigning the Date back to the String dt converts it with the current culture. The
        ' parsing therefore relies on a form with the year digits just before the first slash and
        ' the month just after it. Example: 202411 with vl 3 becomes 2024/11/01 and then
        ' 2025/02/01; the slash is at 5, which yields year 25 and month 02.
        n = InStr(dt, "/")
        vy = Mid(dt, n - 2, 2)
        vm = Mid(dt, n + 1, 2)

        vd = Right(dt, 2)
        ' Only the first six characters of the gfYYYYMMDD result are kept, so the day is dropped.
        gfRef年月計算 = gfStrLeft(gfYYYYMMDD(vy, vm, vd), 6)
    End Function

    '*************************************************************************
    ' 処理概要 : データバックアップ処理
    ' 機能説明 : データのバックアップを取る
    ' 返  り  値 : 
    ' 補      足 : 
    ' 抜出条件 : 
    ' 備      考 : 
    '*************************************************************************
    Public Function gfDataBackup(ByRef dn As String) As Boolean
        Dim fn As String, dirs(5) As String
        Dim sn As Int16, i As String, w As String
        Dim m As Int16, cl As Boolean

        On Error GoTo ERROR_gfDataBackup

        gfDataBackup = False

        Call gsReadDataPath()                'データパス読込

        '        各ケース内でデータパスを配列(0)にセット, バックアップファイル名をfnにセット
        Select Case gvBackMode
            Case "S"
                dirs(0) = gvBackPathS
                fn = "AM支払.BAK"
            Case "G"
                dirs(0) = gvBackPathG
                fn = "AM月間.BAK"
            Case "K"
                dirs(0) = gvBackPathK
                fn = "AM期末.BAK"
        End Select
        ' dirs(1) drops the trailing backslash, and dirs(2) cuts as many characters as fn plus one
        ' from dirs(1) and appends \fn. The two are equal only when the configured path already
        ' ends in the fn folder. Example: D:\BK\ gives dirs(1) D:\BK, which differs, so backups go
        ' under D:\BK\ plus fn.
        dirs(1) = gfStrLeft(dirs(0), gfStrLen(dirs(0)) - 1)
        sn = gfStrLen(fn)
        dirs(2) = gfStrLeft(dirs(1), gfStrLen(dirs(1)) - sn - 1) & "\" & fn
        ' w always holds the path being worked on, so the error message names it.
        w = dirs(2)
        i = Dir(dirs(2), vbDirectory)
        If StrConv(dirs(2), VbStrConv.Uppercase) = StrConv(dirs(1), VbStrConv.Uppercase) Then
            '------------------------------------> バックアップパスが支払ディレクトリを指定している場合
            '                                        データベースファイルへ単純にコピー
            If i = "" Then m = 1 Else m = 0
            dirs(4) = dirs(0)
        Else
            '------------------------------------> バックアップパスが完全にバックアップファイル名を指定している場合
            '                                        データベースファイルへもう少し涼しく（？）コピー
            dirs(3) = dirs(1) & "\" & fn
            w = dirs(3)
            i = Dir(dirs(3), vbDirectory)
            If i = "" Then m = 3 Else m = 2
            dirs(4) = dirs(3) & "\"
        End If

        ' MkDir creates only the last level here. A missing parent raises an error, which goes to
        ' the handler.
        Select Case m
            Case 0, 2
            Case 1
                w = dirs(1)
                MkDir(dirs(1))
            Case 3
                w = dirs(3)
                MkDir(dirs(3))
        End Select

        w = dirs(4)
        i = Dir(dirs(4) & dn, vbDirectory)
        If i = "" Then
            dirs(5) = dirs(4) & dn
        Else
            dirs(5) = GetDirName(dirs(4) & dn)
        End If

        ' The data files are closed before they are copied and reopened afterwards. An error jumps
        ' to the handler, which reopens them.
        Call gsCloseDataBase()                                                                  'データベースのクローズ
        ' cl is True only between the close and the reopen. An error before the close leaves it
        ' False, so the handler does not reopen a database that was never closed.
        cl = True
        w = dirs(5)
        MkDir(dirs(5))
        FileCopy(gvDataPath & "LBD.LB", dirs(5) & "\" & "LBD.LB")
        FileCopy(gvDataPath & "LBM.LB", dirs(5) & "\" & "LBM.LB")
        FileCopy(gvDataPath & "LBS.LB", dirs(5) & "\" & "LBS.LB")
        FileCopy(gvDataPath & "LBH.LB", dirs(5) & "\" & "LBH.LB")
        cl = False
        Call gsOpenDataBase()                                                                   'データベースのオープン
        gfDataBackup = True

        On Error GoTo 0
        Exit Function

ERROR_gfDataBackup:
        ' The result stays False here, because it was set to False at the start.
        MsgBox(ErrorToString(Err.Number) & "(" & Err.Number & ")" & vbCr & w, MsgBoxStyle.Critical, "Label Canvas")
        If cl Then Call gsOpenDataBase()
        Cursor.Current = Cursors.Default
    End Function

    '*************************************************************************
    ' 処理概要 : データバックアップ処理 2005.07.14  サーバーのHDDクラッシュが多い時は'AM_BAK'を消してください 
    ' 機能説明 : データのバックアップを取る
    ' 返  り  値 : 
    ' 補      足 : 
    ' 抜出条件 : 
    ' 備      考 : 
    '*************************************************************************
    Public Function gfDataBackup2(ByRef dn As String) As Boolean
        Dim fn As String, dirs(5) As String
        Dim sn As Int16, i As String, w As String
        Dim m As Int16, k As String, pn As Int16, cl As Boolean

        On Error GoTo ERROR_gfDataBackup2

        gfDataBackup2 = False

        Call gsReadDataPath()                'データパス読込

        '        各ケース内でデータパスを配列(0)にセット, バックアップファイル名をfnにセット
        Select Case gvBackMode

            Case "S"

                '---------------------  ' 2005.07.14
                If InStr(gvBackPathS2, "AM_BAK") = 0 Then
                    gvBackPathS2 = gvBackPathS2 & "AM_BAK\"
                End If

                dirs(0) = gvBackPathS2
                fn = "AM支払.BAK"

            Case "G"

                If InStr(gvBackPathG2, "AM_BAK") = 0 Then
                    gvBackPathG2 = gvBackPathG2 & "AM_BAK\"
                End If

                dirs(0) = gvBackPathG2
                fn = "AM月間.BAK"

            Case "K"

                If InStr(gvBackPathK2, "AM_BAK") = 0 Then
                    gvBackPathK2 = gvBackPathK2 & "AM_BAK\"
                End If

                dirs(0) = gvBackPathK2
                fn = "AM期末.BAK"

            Case Else

        End Select

        dirs(1) = gfStrLeft(dirs(0), gfStrLen(dirs(0)) - 1)
        sn = gfStrLen(fn)
        dirs(2) = gfStrLeft(dirs(1), gfStrLen(dirs(1)) - sn - 1) & "\" & fn
        w = dirs(2)
        i = Dir(dirs(2), vbDirectory)

        ' When AM_BAK\ has just been appended, dirs(1) ends in AM_BAK, so this comparison fails
        ' and the fn folder goes under AM_BAK.
        If StrConv(dirs(2), VbStrConv.Uppercase) = StrConv(dirs(1), VbStrConv.Uppercase) Then
            '------------------------------------> バックアップパスが支払ディレクトリを指定している場合
            '                                        データベースファイルへ単純にコピー
            If i = "" Then m = 1 Else m = 0
            dirs(4) = dirs(0)
        Else
            '------------------------------------> バックアップパスが完全にバックアップファイル名を指定している場合
            '                                        データベースファイルへもう少し涼しく（？）コピー
            dirs(3) = dirs(1) & "\" & fn
            w = dirs(3)
            i = Dir(dirs(3), vbDirectory)
            If i = "" Then m = 3 Else m = 2
            dirs(4) = dirs(3) & "\"
        End If

        '--------------------- ' 2005.07.14
        k = dirs(4) & vbCr & "にﾊﾞｯｸｱｯﾌﾟが作成されます。" & vbCr & _
            "[ｷｬﾝｾﾙ]を選択すると更新処理は行われません。"


        ' DefaultButton2 makes Cancel the default. Cancel returns False with nothing created or
        ' copied.
        If MsgBox(k, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Label Canvas") = MsgBoxResult.Cancel Then
            Exit Function
        End If

        Select Case m
            Case 0, 2
            Case 1 ' 2005.07.14
                pn = 0
                ' Every missing level of dirs(4) is created. Each backslash in turn marks a
                ' prefix, which is tested without that backslash and created if absent. Outer
                ' folders come first, so parents exist before children.
                Do
                    pn = InStr(pn + 1, dirs(4), "\")
                    If pn = 0 Then Exit Do
                    i = Dir(Left(dirs(4), pn - 1), vbDirectory)
                    If i = "" Then
                        MkDir(Left(dirs(4), pn))
                    End If
                Loop

                Exit Select

            Case 3 ' 2005.07.14
                pn = 0
                ' Same level-by-level creation as in case 1.
                Do
                    pn = InStr(pn + 1, dirs(4), "\")
                    If pn = 0 Then Exit Do
                    i = Dir(Left(dirs(4), pn - 1), vbDirectory)
                    If i = "" Then
                        MkDir(Left(dirs(4), pn))
                    End If
                Loop

        End Select

        w = dirs(4)
        i = Dir(dirs(4) & dn, vbDirectory)
        If i = "" Then
            dirs(5) = dirs(4) & dn
        Else
            dirs(5) = GetDirName(dirs(4) & dn)
        End If

        Call gsCloseDataBase()                                                                  'データベースのクローズ
        cl = True

        w = dirs(5)
        MkDir(dirs(5))
        ' gsCompactDataBaseBK runs while cl is True, so a failure there also reopens the database.
        Call gsCompactDataBaseBK()                                               ' 2005.07.14
        FileCopy(gvDataPath & "LBD.LB", dirs(5) & "\" & "LBD.LB")
        FileCopy(gvDataPath & "LBM.LB", dirs(5) & "\" & "LBM.LB")
        FileCopy(gvDataPath & "LBS.LB", dirs(5) & "\" & "LBS.LB")
        FileCopy(gvDataPath & "LBH.LB", dirs(5) & "\" & "LBH.LB")
        cl = False
        Call gsOpenDataBase()                                                                   'データベースのオープン

        ' Runs after the reopen. gfDataBackup closes and reopens the database itself, and its
        ' return value is not checked.
        Call gfDataBackup(dn)                                                                   ' 2005.07.14

        gfDataBackup2 = True

        On Error GoTo 0
        Exit Function

ERROR_gfDataBackup2:
        MsgBox(ErrorToString(Err.Number) & "(" & Err.Number & ")" & vbCr & w, MsgBoxStyle.Critical, "Label Canvas")
        If cl Then Call gsOpenDataBase()
        Cursor.Current = Cursors.Default
    End Function

    Public Sub gsFuncPosition(ByRef fm As Form)
    End Sub

    '*************************************************************************
    ' 処理概要 : 伝票番号の書き込み
    ' 機能説明 : 伝票番号を書き込む
    ' 返  り  値 : 
    ' 補      足 : 
    ' 抜出条件 : 
    ' 備      考 : 
    '*************************************************************************
    Public Sub gsPut伝票番号(ByRef fm As Form, ByRef n As String)
        '************************************************************
        '        変数定義
        '************************************************************
        Dim rs As Recordset

        rs = New Recordset

        gvConnectS.BeginTrans()
        rs.CursorType = CursorTypeEnum.adOpenKeyset 'ｶｰｿﾙタイプ設定
        rs.LockType = LockTypeEnum.adLockOptimistic '排他タイプ設定

        '************************************************************
        '        端末№マスターに伝票番号を書き込み
        '************************************************************
        rs.Open("SELECT * FROM 端末番号 WHERE ClientNo = '" & gvClientNo & "'", gvConnectS)
        With rs
            If .EOF Then
                MsgBox("端末の登録がされていません！！")
                End
            Else
                Select Case fm.Name
                    Case "UriageDenpyo", "UketsukeNyuryoku"
                        .Fields("UketsukeNo").Value = n
                    Case "ShiireDenpyo"
                        .Fields("ShiireNo").Value = n
                    Case "ShiharaiDenpyo"
                        .Fields("ShiharaiNo").Value = n
                    Case "YoyakuDenpyo"
                        .Fields("YoyakuNo").Value = n
                    Case "SeisanDenpyo"
                        .Fields("生産").Value = n
                    Case "StaffShiftNyuryoku"
                        .Fields("シフト").Value = n
                    Case "PointNyuryoku"
                        .Fields("PointNo").Value = n
                    Case "AtenaInjiHani"
                        .Fields("DMNo").Value = n
                    Case Else
                        MsgBox("gsPut伝票番号：" & fm.Name & " は Select Case に追加しないといけないでちゅネ...  By 鉄人")
                        End
                End Select
                ' If Update fails, the pending edit is cancelled, the recordset is closed and the
                ' transaction is rolled back before the error is rethrown to the caller. The
                ' stored counter therefore keeps its old value.
                Try
                    .Update()
                Catch
                    If .EditMode <> EditModeEnum.adEditNone Then .CancelUpdate()
                    .Close()
                    gvConnectS.RollbackTrans()
                    Throw
                End Try
                .Close()
            End If
        End With

        gvConnectS.CommitTrans()

        rs = Nothing
    End Sub

    '*************************************************************************
    ' 処理概要 : 顧客番号の書き込み
    ' 機能説明 : 顧客番号を書き込む
    ' 返  り  値 : 
    ' 補      足 : 
    ' 抜出条件 : 
    ' 備      考 : 
    '*************************************************************************
    Public Sub gsPut顧客番号(ByRef fm As Form, ByRef sw As Int16, ByRef n As String)
        '******************************************************************
        '      変数定義
        '******************************************************************
        Dim rs As Recordset, w As String

        rs = New Recordset

        gvConnectS.BeginTrans()
        rs.CursorType = CursorTypeEnum.adOpenKeyset 'ｶｰｿﾙタイプ設定
        rs.LockType = LockTypeEnum.adLockOptimistic '排他タイプ設定

        '******************************************************************
        '      導入時処理に NewCode を書き込み
        '******************************************************************
        rs.Open("導入時処理", gvConnectS)
        With rs
            Select Case fm.Name
                Case "KokyakuMaster", "UriageDenpyo"
                    ' And binds tighter than Or, so sw 0 always overwrites. sw 1, and sw 2 for
                    ' StaffMaster, write only when n is not below the stored counter. Example:
                    ' with stored 120 and n 0105, sw 1 keeps 120 and sw 0 sets 105. A gap number
                    ' below the counter from gfGet顧客番号 is therefore not stored under sw 1.
                    If sw = 0 Or sw = 1 And CDec(n) >= .Fields("Kokyakuno").Value Then
                        .Fields("Kokyakuno").Value = CDec(n)
                    End If
                Case "StaffMaster"
                    If sw = 0 Or sw = 1 And CDec(n) >= .Fields("StaffNo").Value _
                              Or sw = 2 And CDec(n) >= .Fields("StaffNo").Value Then
                        .Fields("StaffNo").Value = CDec(n)
                    End If
                Case "ShiiresakiMaster"
                    If sw = 0 Or sw = 1 And CDec(n) >= .Fields("ShiiresakiNo").Value Then
                        .Fields("ShiiresakiNo").Value = CDec(n)
                    End If
                Case "SyohinMaster", "SetSyohinMaster"
                    If sw = 0 Or sw = 1 And CDec(n) >= .Fields("SyohinNo").Value Then
                        .Fields("SyohinNo").Value = CDec(n)
                    End If
                Case "TekiyoMaster"
                    If sw = 0 Or sw = 1 And CDec(n) >= .Fields("TekiyoNo").Value Then
                        .Fields("TekiyoNo").Value = CDec(n)
                    End If
                Case Else
                    MsgBox("gsPut顧客番号：" & fm.Name & " は Select Case に追加しないといけないでちゅネ...  By 鉄人")
                    End
            End Select
            ' Update runs even when no field was changed.
            Try
                .Update()
            Catch
                If .EditMode <> EditModeEnum.adEditNone Then .CancelUpdate()
                .Close()
                gvConnectS.RollbackTrans()
                Throw
            End Try
            .Close()
        End With

        gvConnectS.CommitTrans()

        rs = Nothing
    End Sub
End Module
