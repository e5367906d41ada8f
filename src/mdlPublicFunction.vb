' Shared helpers for string width, number and date formatting, small ADO queries, focus movement
' on forms, split file conversion, check digits and local database server control. Widths are
' counted in Shift_JIS bytes through gfStrLen, gfStrLeft, gfStrMid and MidB, and most padded,
' numeric and date text is built by gfCommaEdit, gfVal, gfYYYYMMDD and gfSlashEdit, which the
' other routines call in turn. Database routines use global connections such as gvConnectH,
' gvConnectM, gvConnectS, gvConnectW and gvConnectY and globals such as gvClientNo and gvDataPath,
' all of which must be set before these routines run. gfMoveFocus walks a form through
' gfGetAllControls, MoveControl, GetTabIndex and ControlSetFocus, and gfDetachDB runs DeleteViewF
' and then polls ConnectCheck, which rebuilds the W_接続 work table on every call. gfCnvMltVol and
' gfCnvSglVol share OpenMltFile and the same ten-entry byte offset table, so one undoes the other
' only while both stay in step.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math

Module mdlPublicFunction

    '***************************************************************************
    ' 関数名 : gfAddExclusiveRecord
    ' 機能 : 排他制御用レコードを追加する。
    ' 
    ' 
    ' 返り値 : True  - 該当レコードが存在する
    '          False - 追加した
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   tn  : データベースファイル名
    '           id  : レコードのインデックス
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfAddExclusiveRecord(ByVal tn As String, _
                                         ByVal id As String) As Boolean

        ' 変数定義
        Dim fd As ADODB.Field
        ' Returns True only when a row already exists for this client and index. An empty id skips
        ' the database entirely and leaves the result False, which is the same value reported
        ' after a row has been added.
        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' インデックスが指定されていない場合は処理を行わない
        If id = "" Then
        Else

            ' レコードセットの設定
            ln = "      SELECT * FROM " + tn
            ' tn is placed in the SQL as a bare table name, so it must already be a valid name; id
            ' has each single quote doubled so it stays inside its string literal, and gvClientNo
            ' limits the match to this client's rows.
            ln = ln + " WHERE ClientNo = '" + CStr(gvClientNo) + "'"
            ln = ln + "   AND IndexH   = '" + Replace(id, "'", "''") + "'"
            ' A keyset cursor with optimistic locking is used because the same recordset is
            ' written through AddNew and Update; the default read-only, forward-only cursor would
            ' reject the insert.
            rs.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
            rs.LockType = ADODB.LockTypeEnum.adLockOptimistic
            rs.Open(ln, gvConnectH)

            ' 該当レコードが存在する場合（エラーを返す）
            With rs
                ' EOF straight after Open means no row matches this client and index, so a new row
                ' is written to claim it; any match leaves the table unchanged and reports the
                ' conflict instead.
                If .EOF Then
                    ' Fields(1) is taken by position, so the table must keep the index column
                    ' second; ClientNo is set by name, while the index value goes through this
                    ' positional field.
                    fd = .Fields(1)
                    .AddNew()
                    .Fields("ClientNo").Value = CStr(gvClientNo)
                    fd.Value = id
                    .Update()
                Else
                    gfAddExclusiveRecord = True
                End If

                ' レコードセットクローズ
                .Close()
            End With

            ' インスタンス解放
            rs = Nothing
        End If

    End Function

    '***************************************************************************
    ' 関数名 : gfAddSpace
    ' 機能 : 右側にスペースを付加する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 編集元の文字列
    '           ln  : 文字列の長さ
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfAddSpace(ByVal st As String, _
                               ByVal ln As Int16) As String

        ' 文字列が指定の長さより長い場合は切り捨てる
        If gfStrLen(st) > ln Then
            ' Lengths are Shift_JIS byte counts, so a full-width character counts as two and the
            ' result is ln bytes wide, not ln characters. gfStrLeft never keeps half of a
            ' double-byte character, so a cut can land one byte short and the padding fills the
            ' gap: "あいう" (6 bytes) with ln 5 becomes "あい" (4 bytes) followed by one space.
            st = gfStrLeft(st, ln)
        End If

        ' 指定長さまでスペースを追加し、編集した文字列を返す
        gfAddSpace = st + Space(CShort(ln - gfStrLen(st)))

        Exit Function

    End Function

    ''' <summary>
    ''' Same truncation as gfAddSpace, but the spaces go on the left, which right-aligns the text:
    ''' "12" with ln 5 becomes three spaces followed by "12".
    ''' </summary>
    Public Function gfAddSpace2(ByVal st As String, _
                                ByVal ln As Int16) As String

        ' 文字列が指定の長さより長い場合は切り捨てる
        If gfStrLen(st) > ln Then
            st = gfStrLeft(st, ln)
        End If

        ' 指定長さまでスペースを追加し、編集した文字列を返す
        gfAddSpace2 = Space(CShort(ln - gfStrLen(st))) + st

        Exit Function

    End Function

    ''' <summary>
    ''' Centres the text by putting Int(gap / 2) spaces on each side. An odd gap loses one byte, so
    ''' "AB" with ln 5 has a gap of 3 and becomes one space, "AB" and one space, only 4 bytes wide.
    ''' </summary>
    Public Function gfAddSpace3(ByVal st As String, _
                                ByVal ln As Int16) As String

        ' 文字列が指定の長さより長い場合は切り捨てる
        If gfStrLen(st) > ln Then
            st = gfStrLeft(st, ln)
        End If

        ' 指定長さまでスペースを追加し、編集した文字列を返す
        gfAddSpace3 = Space(Int(CShort(ln - gfStrLen(st)) / 2)) + st + Space(Int(CShort(ln - gfStrLen(st)) / 2))

    End Function


    '***************************************************************************
    ' 関数名 : gfArraySum
    ' 機能 : 配列の合計を算出する。
    ' 
    ' 
    ' 返り値 : 値を返す。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   ar  : 対象配列
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfArraySum(ByVal ar() As Decimal) As Decimal

        ' 変数定義
        Dim id As Int16
        ' The index runs in Int16, so the array bounds must lie within the Int16 range. An empty
        ' array has UBound below LBound, so the loop does not run and the sum stays 0.
        Dim mn As Int16
        Dim mx As Int16

        ' 配列の最小値、最大値を取得する
        mn = LBound(ar)
        mx = UBound(ar)

        ' 配列を加算する
        For id = mn To mx
            ' The function's own return variable is the running total; it starts at zero, so no
            ' separate accumulator is needed.
            gfArraySum = gfArraySum + ar(id)
        Next id

    End Function


    '***************************************************************************
    ' 関数名 : gfBeginCode
    ' 機能 : コードレンジの開始コードを取得する。
    ' 
    ' 
    ' 返り値 : 文字コード
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c1  : 最初コード
    '           c2  : 範囲1コード
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfBeginCode(ByVal c1 As String, _
                                ByVal c2 As String) As String

        ' コードが英数漢字の場合
        gfBeginCode = MinValue(c1, c2)

    End Function


    '***************************************************************************
    ' 関数名 : gfBeginValue
    ' 機能 : コードレンジの開始値を取得する。
    ' 
    ' 
    ' 返り値 : 文字値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c1  : 最初文字
    '           c2  : 範囲1文字
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfBeginValue(ByVal c1 As String, _
                                 ByVal c2 As String) As String

        ' gfBeginCode and gfBeginValue both return the lower range bound through MinValue. ("B",
        ' "A") gives "A"; an empty c2 returns c1 as it is; an empty c1 with a non-empty c2 returns
        ' "", because the empty string compares lowest.
        gfBeginValue = MinValue(c1, c2)

    End Function


    '***************************************************************************
    ' 関数名 : gfCheckConcurrence
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   tn  : 
    '           id  : 
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheckConcurrence(ByVal tn As String, _
                                       ByVal id As String) As Boolean

        ' 初期処理
        Dim cn As Int16
        ' cn counts how many rows carry this id and starts at zero on every call.
        Dim fd As ADODB.Field
        Dim rs As New ADODB.Recordset

        ' An empty id returns False without opening the table.
        If id = "" Then
        Else

            ' データベースのオープン
            rs.Open(tn, gvConnectH, _
                CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockUnspecified)

            ' Every row of table tn is read and its second column, Fields(1), is compared with id,
            ' so the time taken grows with the size of the table.
            With rs
                ' フィールドの設定
                fd = .Fields(1)

                Do Until .EOF
                    If fd.Value = id Then
                        cn = cn + 1
                    End If
                    .MoveNext()
                Loop

                ' Exactly one matching row is the only accepted state. Zero rows, or two or more,
                ' both show the conflict message and return True, so callers treat True as a
                ' reason to stop.
                If cn <> 1 Then
                    MsgBox("他の端末との競合が発生しました！！", MsgBoxStyle.Critical, "Label Canvas")
                    gfCheckConcurrence = True
                End If

                ' データベースのクローズ
                .Close()
            End With

            ' インスタンス解放
            rs = Nothing
        End If

    End Function

    '***************************************************************************
    ' 関数名 : gfCheckDiskSpace
    ' 機能 : ﾃﾞｨｽｸの空き容量をチェックする。
    ' 
    ' 
    ' 返り値 :  True  : ﾌｧｲﾙのコピーが成功した。
    '          False : ﾌｧｲﾙ操作でｴﾗｰが発生した。
    ' 機能説明 : ﾃﾞｨｽｸの空き容量が不足している場合、ﾌｧｲﾙのコピーは失敗する。
    '            空き容量が不足しているとき、コピー先に作成された0ﾊﾞｲトの
    '            ﾌｧｲﾙを削除する。
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   p0  : コピー元のフルパス
    '           p1  : コピー先のフルパス
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheckDiskSpace(ByVal p0 As String, _
                                     ByVal p1 As String) As Boolean

        ' The file is moved by copying p0 to p1 under gvDataPath and only then deleting p0, so p0
        ' is removed only after the copy has finished. Any failure jumps to the handler with the
        ' result still False.
        On Error GoTo ErrorHandler

        ' ファイルのコピー
        FileCopy(gvDataPath & p0, gvDataPath & p1)

        ' ファイルの削除
        Kill(gvDataPath & p0)

        ' 戻り値を設定する
        gfCheckDiskSpace = True
        Exit Function

ErrorHandler:

        ' Error 61 is the runtime's disk-full error. The partly written p1 is deleted and False is
        ' returned, leaving p0 where it was.
        If Err.Number = 61 Then
            MsgBox("ﾃﾞｨｽｸの空き容量が不足しているため " & "'" & _
               p0 & "' の最適化は実行できません！！", MsgBoxStyle.Critical, "Label Canvas")
            Kill(gvDataPath & p1)
        Else
            ' Any other error shows its number and text, and End then stops the whole program
            ' without returning to the caller.
            MsgBox("gfCheckDiskSpace：" & ErrorToString(Err.Number) & _
                   "(" & CStr(Err.Number) & ")")
            End
        End If
    End Function

    '***************************************************************************
    ' 関数名 : gfCheckHizuke
    ' 機能 : 日付の妥当性をチェックする。
    ' 
    ' 
    ' 返り値 : True  : 日付の指定が間違っている
    '          False : 正常
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   yy  : 年の文字列
    '           mm  : 月の文字列
    '           dd  : 日の文字列
    '           sp  : 空白チェックの文字列
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheckHizuke(ByVal yy As String, _
                                  ByVal mm As String, _
                                  ByVal dd As String, _
                                  ByVal sp As Int16) As Boolean

        ' 変数定義
        Dim zs As Boolean
        ' The result has the inverted sense: True means the date is invalid, and by then a message
        ' has already been shown.
        Dim sk As Boolean
        Dim wd As Boolean
        Dim ck As Int16

        ' ﾌﾗｸﾞの初期化
        zs = CBool(yy = "")
        sk = CBool(mm = "")
        wd = CBool(dd = "")

        ' すべての文字列が空の場合
        If sp = 1 And zs And sk And wd Then
        Else
            ' Reached unless sp is 1 and all three parts are empty, which is the only blank date
            ' accepted. With any other sp, or with only some parts blank, a missing part marks the
            ' date invalid.
            If zs Or sk Or wd Then
                ck = -1
            End If

            ' 月の範囲チェック
            If gfVal(mm) < 1 Or gfVal(mm) > 12 Then
                ck = -1
            End If

            ' 日の範囲チェック
            If gfVal(dd) < 1 Or gfVal(dd) > gfVal(gfEndMonth(yy, mm)) Then
                ' The upper day limit comes from gfEndMonth, which gives 29 for February whenever
                ' the year value is divisible by 4. Year "24", month "2", day "30" fails here,
                ' while day "29" passes.
                ck = -1
            End If

            ' The message is shown here for every invalid case, so callers only need the returned
            ' flag.
            If ck <> 0 Then MsgBox("日付の指定が間違っています！！", MsgBoxStyle.Critical, "Label Canvas")
            gfCheckHizuke = ck <> 0
        End If
    End Function


    '***************************************************************************
    ' 関数名 : gfCheck排他制御
    ' 機能 : 排他制御のレコードの存在チェック。
    ' 
    ' 
    ' 返り値 : True : 該当レコードが存在する（更新エラー）
    '          False: 該当レコードが存在しない（更新可能）
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   tn  : データベースファイル名
    '           id  : レコードのインデックス
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheck排他制御(ByVal tn As String, _
                                    ByVal id As String) As Boolean

        ' The table is opened whole and searched with Find on its Index column. id is placed
        ' inside single quotes exactly as given, so it must not contain a quote itself. The result
        ' is True when Find stops on a row, because a failed Find leaves the cursor at EOF.
        Dim rs As New ADODB.Recordset

        ' レコードセットの設定
        rs.Open(tn, gvConnectH, ADODB.CursorTypeEnum.adOpenDynamic)

        With rs
            ' 入力された項目コードに該当するレコードを検索
            .Find("Index = '" + id + "'")

            ' 該当レコードが存在する場合
            gfCheck排他制御 = Not .EOF

            ' オブジェクト閉じる
            .Close()
        End With

        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gfClientCount
    ' 機能 : 店内クライアントの台数をカウントする。
    ' 
    ' 
    ' 返り値 : カウント値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfClientCount() As Int16

        ' Counts the rows of the 端末番号 table on gvConnectS through gfRecordCount and narrows the
        ' Decimal count to Int16.
        gfClientCount = CShort(gfRecordCount(gvConnectS, "端末番号"))

    End Function


    '***************************************************************************
    ' 関数名 : gfCloseCode
    ' 機能 : コードレンジの最終コードを取得する。
    ' 
    ' 
    ' 返り値 : 文字コード
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c1  : 範囲1コード
    '           c2  : 範囲2コード
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCloseCode(ByVal c1 As String, _
                                ByVal c2 As String) As String
        ' コードが英数漢字の場合
        gfCloseCode = MaxValue(c1, c2)

        ' MaxValue returns c2 whenever c2 is empty, so an open upper bound arrives here as "" and
        ' becomes thirteen "Z" characters, which then serve as the end of the code range.
        If gfCloseCode = "" Then
            gfCloseCode = New String("Z", 13)
        Else
            ' 変更禁止
            gfCloseCode = gfCloseCode
        End If
    End Function


    '***************************************************************************
    ' 関数名 : gfCloseValue
    ' 機能 : コードレンジの最終値を取得する。
    ' 
    ' 
    ' 返り値 : 文字値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c1  : 範囲1文字
    '           c2  : 範囲2文字
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCloseValue(ByVal c1 As String, _
                                 ByVal c2 As String) As String
        ' Upper bound for value ranges, following the same MaxValue rule as gfCloseCode. Eight "9"
        ' characters stand in for an open end, so ("5", "") gives "99999999".
        gfCloseValue = MaxValue(c1, c2)

        If gfCloseValue = "" Then gfCloseValue = New String("9", 8)
    End Function

    '***************************************************************************
    ' 関数名 : gfCommaEdit
    ' 機能 : 指定されたフォーマットでカンマ編集する。
    ' 
    ' 
    ' 返り値 : 文字値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   vt  : 数値
    '           ln  : 長さ
    '           dc  : 小数部が存在した場合の小数桁数
    '           co  : カンマ
    '           zr  : ゼロフラグ
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCommaEdit(ByVal vt As Object, _
                                ByVal ln As Int16, _
                                ByVal dc As Int16, _
                                ByVal co As Int16, _
                                ByVal zr As Int16) As String

        ' 変数定義
        Dim st As String
        ' Formats vt into a field ln characters wide. co chooses the style: 0 for plain digits, 1
        ' for thousands separators, 2 for zero padding with no decimal handling. dc adds 0 to 3
        ' fixed decimals for styles 0 and 1, and zr decides how a zero is shown.
        Dim ss As String
        Dim sf As String
        Dim sd As String

        ' 値がNULLの場合
        If IsDBNull(vt) Then
            ' DBNull becomes "0". Everything else goes through gfVal below, so text that is not a
            ' number also ends up as 0 rather than raising an error.
            st = "0"
        Else
            st = CStr(vt)
        End If

        ' 値を数値化する
        st = CStr(gfVal(st))

        ' 各種初期化
        ss = Space(ln)

        ' ss starts as ln spaces so that the RSet below knows the target width.
        Select Case co
            ' カンマがない
            Case 0
                sf = "###0"

                ' カンマがある場合
            Case 1
                sf = "#,##0"
                ' 前ゼロにする
            Case 2
                ' Zero padding counts the bytes of the plain numeric text, so 7 with ln 2 gives
                ' "07". The text must not be longer than ln, because a negative count cannot build
                ' the padding string, and any fraction is kept exactly as CStr produced it.
                ss = New String("0", CShort(ln - gfStrLen(st))) + st
        End Select

        ' 前ゼロにする場合ではない
        If co <> 2 Then
            ' 桁数チェック
            Select Case dc
                ' 小数点なし
                Case 0
                    ' A dc outside 0 to 3 leaves sd unset, which joins as an empty string, so the
                    ' value is formatted with no decimals.
                    sd = ""

                    ' 小数点以下１桁
                Case 1
                    sd = ".0"
                    ' 小数点以下２桁
                Case 2
                    sd = ".00"
                    ' 小数点以下３桁
                Case 3
                    sd = ".000"
            End Select

            ' フィールドの長さ分編集された値をセットする
            ss = RSet(VB6.Format(st, sf + sd), Len(ss))
        End If

        ' 値がゼロであった場合
        If gfVal(st) = 0 Then
            ' Applied after formatting, so it overrides every style. zr 0 keeps the formatted
            ' zero, zr 1 turns the field into ln spaces, and zr 2 returns an empty string, which
            ' changes the width.
            Select Case zr
                'ゼロフラグが設定された場合は、ゼロとして表示。
                Case 0
                    '何もしない。
                    ' スペースを表示
                Case 1
                    ss = Space(ln)
                    ' 何も表示しない
                Case 2
                    ss = ""
            End Select
        End If

        Return ss

    End Function

    '***************************************************************************
    ' 関数名 : gfDateEdit
    ' 機能 : 日付編集処理
    ' 
    ' 
    ' 返り値 : 編集された日付
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 日付
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfDateEdit(ByVal st As String) As String

        ' データがない場合
        If st = "" Then
            Exit Function
        Else
            ' Pads a day, month or year part to two digits through gfCommaEdit style 2, so "5"
            ' becomes "05"; an empty string returns Nothing.
            gfDateEdit = gfCommaEdit(st, 2, 0, 2, 0)
        End If

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfDateToStr
    ' 機能 : 日付を文字列変換する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfDateToStr() As String

        ' 変数定義
        Dim yycd As Int16
        ' Today is turned into text with the current culture's short date format. The code expects
        ' the year to end just before the first slash, two month digits right after it, and two
        ' day digits at the very end.
        Dim yy As String
        Dim mm As String
        Dim dd As String

        ' スラッシュの検索
        yycd = InStr(Today, "/")

        ' 年月日分編集する
        yy = Mid(Today, yycd - 2, 2)
        ' With text shaped YYYY/MM/DD the first slash is at position 5, so the year is taken from
        ' positions 3 and 4, the month from 6 and 7, and the day from the last two characters;
        ' gfYYYYMMDD then restores the four-digit year.
        mm = Mid(Today, yycd + 1, 2)
        dd = Right(Today, 2)

        ' 日付を文字列変換する
        gfDateToStr = gfYYYYMMDD(yy, mm, dd)

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfDynasetRC
    ' 機能 : ディナセットされたレコード数を返す。
    ' 
    ' 
    ' 返り値 : 値を返す。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   　なし
    '   OUTPUT  　なし
    '***************************************************************************
    Public Function gfDynasetRC(ByVal rs As ADODB.Recordset) As Decimal

        ' レコードセットが0件の場合
        With rs
            ' A count of zero returns 0 and leaves the cursor alone. Otherwise MoveLast makes the
            ' provider fetch every row so RecordCount is complete, and MoveFirst then puts the
            ' cursor on the first row, not on the row it was on before the call. The recordset
            ' must therefore allow backward moves.
            If .RecordCount = 0 Then
            Else
                ' レコード数（カーソルが１番下にある場合）
                .MoveLast()
                gfDynasetRC = .RecordCount
                ' カーソルを元に戻す（１番上に戻す）
                .MoveFirst()
            End If
        End With

    End Function


    '***************************************************************************
    ' 関数名 : gfEditToDay
    ' 機能 : 
    ' 
    ' 
    ' 返り値 :  当日の日時を編集する。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   sw  : 編集タイプ
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfEditToDay(ByVal sw As Int16) As String

        Dim yy As String
        Dim mm As String
        Dim dd As String
        Dim cc As Int16

        '現在日付のスラッシュの検索
        cc = InStr(Today, "/")
        '当日の日時を現在日付より取得する。
        yy = Mid(Today, cc - 2, 2)
        mm = Mid(Today, cc + 1, 2)
        dd = Right(Today, 2)

        'スラッシュ編集した日付を返す
        gfEditToDay = gfSlashEdit(gfYYYYMMDD(yy, mm, dd), sw, Nothing)

    End Function


    '***************************************************************************
    ' 関数名 : gfEndMonth
    ' 機能 : 月初から月末までの日数を設定する。
    ' 
    ' 
    ' 返り値 : 文字値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   yy  : 年の文字列
    '           mm  : 月の文字列
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfEndMonth(ByVal yy As String, _
                               ByVal mm As String) As String

        ' 日数の設定
        Select Case gfVal(mm)
            ' A month outside 1 to 12 matches no case, and the function returns Nothing.
            Case 1, 3, 5, 7, 8, 10, 12 : gfEndMonth = "31"
            Case 4, 6, 9, 11 : gfEndMonth = "30"
            Case 2
                ' February has 29 days whenever the year value is divisible by 4. The test is made
                ' on the number as given, so a two-digit "00" also counts as a leap year.
                If gfVal(yy) Mod 4 = 0 Then gfEndMonth = "29" Else gfEndMonth = "28"
        End Select

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfEndMonthN
    ' 機能 : 月初から月末までの日数を設定する。
    ' 
    ' 
    ' 返り値 : 文字値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   n   : 年号区分
    '           yy  : 年の文字列
    '           mm  : 月の文字列
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfEndMonthN(ByVal n As Int16, _
                                ByVal yy As String, _
                                ByVal mm As String) As String

        ' 変数定義
        Dim yy2 As String

        ' 日数の設定
        Select Case gfVal(mm)
            ' Same month lengths as gfEndMonth, except that for February the year is first
            ' converted from the numbering selected by n.
            Case 1, 3, 5, 7, 8, 10, 12 : gfEndMonthN = "31"
            Case 4, 6, 9, 11 : gfEndMonthN = "30"
            Case 2
                ' 年号を西暦に変換する
                Select Case n
                    ' n picks the offset added to yy to reach a four-digit year, so n 3 with yy
                    ' "1" gives 1989. An n outside 0 to 3 leaves yy2 empty, which gfVal reads as 0
                    ' and therefore as a leap year.
                    Case 0 : yy2 = gfVal(yy) + 1867
                    Case 1 : yy2 = gfVal(yy) + 1911
                    Case 2 : yy2 = gfVal(yy) + 1925
                    Case 3 : yy2 = gfVal(yy) + 1988
                End Select
                ' Only the last two digits of the converted year are tested, so a year such as
                ' 2000 is read as "00" and treated as a leap year.
                If gfVal(Right(yy2, 2)) Mod 4 = 0 Then gfEndMonthN = "29" Else gfEndMonthN = "28"
        End Select

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfFileCheck
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : Int16型
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfFileCheck() As Int16

        ' LBDデータベースのチェック
        If Dir(gvDataPath & "LBD" & ".LB") <> "" Then gfFileCheck = 1

        ' LBMデータベースのチェック
        If Dir(gvDataPath & "LBM" & ".LB") <> "" Then gfFileCheck = gfFileCheck Or 2

        ' LBSデータベースのチェック
        If Dir(gvDataPath & "LBS" & ".LB") <> "" Then gfFileCheck = gfFileCheck Or 4

        ' LBHデータベースのチェック
        If Dir(gvDataPath & "LBH" & ".LB") <> "" Then gfFileCheck = gfFileCheck Or 8

    End Function


    '***************************************************************************
    ' 関数名 : gfFormatEdit
    ' 機能 : 数量、重量、金額、単価、漢数の編集を行う。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 文字長さ、０サプレス、０クリア、小数点サプレス 
    ' 備考 : 
    ' vt：数値
    ' et：編集タイプ
    ' od：0:数量　1：原価　2：金額　6：入数　11：1個単価
    ' zs：Boolean False:ゼロ非表示
    '          True :ゼロ表示
    ' ds：Boolean False:小数点以下0の場合、小数点サプレス
    '          True :小数点サプレスしない
    '***************************************************************************
    '   INPUT   vt  : 数値
    '           et  : 
    '           od  : 
    '           zs  : Boolean False:ゼロ非表示
    '                   True :ゼロ表示
    '           ds  : Boolean False:小数点以下0サプレスする
    '                   True :小数点以下0サプレスしない
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfFormatEdit(ByVal vt As Object, _
                                 ByVal et As Int16, _
                                 ByVal od As Int16, _
                                 Optional ByVal zs As Object = Nothing, _
                                 Optional ByVal ds As Object = Nothing _
                                ) As String

        ' 変数定義
        Dim x1 As Decimal
        ' x1 holds the numeric value used by every later test, and st is rebuilt from it so the
        ' format patterns always see plain numeric text.
        Dim st As String

        ' 値がNULLの場合
        If IsDBNull(vt) Then
            st = "0"
        Else
            st = CStr(vt)
        End If

        ' 第3引数が省略された場合TRUE
        If IsNothing(zs) Then
            ' zs and ds default to True when omitted, so both a zero value and the decimals are
            ' shown unless the caller passes False explicitly.
            zs = True
        End If

        ' 第4引数が省略された場合TRUE
        If IsNothing(ds) Then
            ds = True
        End If

        ' 桁数設定
        x1 = CDec(gfVal(st))
        st = CStr(x1)

        ' od fixes the field width: 11 characters for od 0 and 11, 13 for od 1, 14 for od 2 and 6
        ' for od 6. The patterns come from the global arrays gvFormatD and gvFormatP indexed by
        ' et, so et must be a valid index into them. od 3, 4, 5 and any other value return
        ' Nothing.
        Select Case od

            Case 0  '数量
                gfFormatEdit = Space(11)
                gfFormatEdit = RSet(VB6.Format(st, gvFormatD(et)), Len(gfFormatEdit))
            Case 1 '原価
                gfFormatEdit = Space(13)
                gfFormatEdit = RSet(VB6.Format(st, gvFormatP(et)), Len(gfFormatEdit))
            Case 2 '金額
                gfFormatEdit = Space(14)
                gfFormatEdit = RSet(VB6.Format(st, gvFormatP(et)), Len(gfFormatEdit))
            Case 6 '入数
                gfFormatEdit = Space(6)
                ' For od 6, an et of 3 is replaced by 4 before the pattern lookup.
                If et = 3 Then et = 4
                gfFormatEdit = RSet(VB6.Format(st, gvFormatD(et)), Len(gfFormatEdit))
            Case 11     '1個単価
                gfFormatEdit = Space(11)
                gfFormatEdit = RSet(VB6.Format(st, gvFormatD(et)), Len(gfFormatEdit))
            Case 3
            Case 4
            Case 5
        End Select

        ' Decimal suppression applies only when ds is False and the value is whole. Wholeness is
        ' found by comparing x1 with its truncation from gfFractionalSum mode 1.
        If InStr(gfFormatEdit, ".") <> 0 Then
            If Not ds Then
                If x1 = gfFractionalSum(x1, 1) Then
                    Dim len1 As Int16
                    ' len1 first holds the number of characters before the point, then the number
                    ' of characters removed from the right. The same number of spaces is added on
                    ' the left, so the field width does not change. For example, "   12.00" (8
                    ' wide, point at position 6) loses 3 characters and becomes six spaces
                    ' followed by "12".
                    len1 = InStr(gfFormatEdit, ".") - 1  '小数点の位置
                    len1 = Len(gfFormatEdit) - len1
                    gfFormatEdit = Space(len1) + Left(gfFormatEdit, InStr(gfFormatEdit, ".") - 1)
                End If
            End If
        End If

        ' ゼロサプレスがあり、かつ値がゼロであった場合スペースで初期化する
        If Not zs Then
            ' With zs False, a zero value becomes spaces of the same width, so columns stay
            ' aligned.
            If x1 = 0 Then gfFormatEdit = Space(Len(gfFormatEdit))
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfFractionalSum
    ' 機能 : 小数点以下を端数処理する。
    ' 
    ' 
    ' 返り値 : 変換後データ
    ' 機能説明 : 第２引数の fの値によって処理が異なる
    '   1,4:小数点以下１位で切り捨て
    '   2,5:小数点以下１位で四捨五入
    '   3,6:小数点以下１位で切り上げ
    '      :4,5,6の場合、10の位で処理する
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   v   : 変換元データ
    '           f   : 区分
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfFractionalSum(ByVal v As Object, _
                                    ByVal f As Int16) As Decimal

        ' 変数定義
        Dim s As String
        ' f 1 to 3 work on the first decimal digit of v. f 4 to 6 first divide by 10, so the digit
        ' examined is the units digit, and the result is multiplied by 10 again. Only one digit is
        ' read, so f 3 turns 2.1 into 3 but leaves 2.01 at 2.
        Dim x2 As Decimal
        Dim x1 As Int16
        Dim p1 As Int16

        ' 指定小数位以下１桁の値
        If f > 3 Then
            ' The value is handled as text, so the digit to test is read straight from the output
            ' of CStr; this needs the current culture to write "." as the decimal separator.
            s = CStr(CDec(v) / 10)
        Else
            s = CStr(CDec(v))
        End If

        ' 引数が小数点を含まない場合
        p1 = InStr(s, ".")

        ' With no decimal point there is nothing to round, so the original v is returned, even in
        ' tens mode: f 4 with 120 reads "12" and returns 120 unchanged.
        If p1 = 0 Then
            Return CDec(v)
        End If

        ' 指定小数位の整数部
        x2 = CDec(Left(s, p1 - 1))

        ' 指定小数位以下の値
        x1 = CShort(Mid(s, p1 + 1, 1))

        ' 端数区分毎に処理を分ける
        Select Case f
            ' Modes 1 and 4 drop the digit. Because the integer part keeps its minus sign, this
            ' truncates toward zero for negative values too.
            Case 1, 4
                x1 = 0
            Case 2, 5
                ' Modes 2 and 5 round half away from zero: a digit of 5 or more adds Sign(x2), so
                ' 2.5 gives 3 and -2.5 gives -3.
                If x1 <= 4 Then
                    ' 小数点以下１位を切り捨て
                    x1 = 0
                Else
                    ' When the integer part is 0 its sign is lost, so the sign of the whole value
                    ' becomes the result instead: 0.7 rounds to 1 and -0.7 rounds to -1.
                    If x2 = 0 Then
                        x2 = Sign(CDec(s))
                        x1 = 0
                    Else
                        x1 = Sign(x2)
                    End If
                End If
            Case 3, 6
                ' Modes 3 and 6 move away from zero whenever the first decimal digit is not 0,
                ' using the same handling of a zero integer part as rounding does.
                If x1 = 0 Then
                    ' 小数点以下１位を切り捨て
                    x1 = 0
                Else
                    If x2 = 0 Then
                        x2 = Sign(CDec(s))
                        x1 = 0
                    Else
                        x1 = Sign(x2)
                    End If
                End If
        End Select

        If f > 3 Then
            ' Tens-mode example: f 5 with 125 reads "12.5", rounds it to 13 and returns 130.
            Return (x2 + x1) * 10
        Else
            Return x2 + x1
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfGetIniString
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   sn  : セクション名
    '           en  : エントリー名
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetIniString(ByVal sn As String, _
                                   ByVal en As String) As String
        ' Reads one setting from the ControlValue table on gvConnectY by section name and entry
        ' name; both names have their quotes doubled before they go into the SQL.
        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' 動作環境オプションの取得(文字列で取得可能)
        ln = "      SELECT * FROM ControlValue"
        ln = ln + " WHERE SectionName = '" + Replace(sn, "'", "''") + "'"
        ln = ln + "   AND EntoryName  = '" + Replace(en, "'", "''") + "'"
        rs.Open(ln, gvConnectY)

        With rs
            ' Only the first matching row is used. A missing row returns "", so callers can read
            ' settings that have not been stored yet.
            If Not .EOF Then
                gfGetIniString = Trim(.Fields("ControlValue").Value)
            Else
                '今後のシステム更新等でDBに項目が無くても落ちない為の処理
                gfGetIniString = ""
            End If
            .Close()
        End With

        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gfGetIniValue
    ' 機能 : 動作環境オプションの値を取得する。
    ' 
    ' 
    ' 返り値 : 整数値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   sn  : セクション名
    '           en  : エントリー名
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetIniValue(ByVal sn As String, _
                                  ByVal en As String) As Int16

        ' 変数定義
        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' 動作環境オプションの取得
        ln = "      SELECT * FROM ControlValue"
        ln = ln + " WHERE SectionName = '" + Replace(sn, "'", "''") + "'"
        ln = ln + "   AND EntoryName  = '" + Replace(en, "'", "''") + "'"
        rs.Open(ln, gvConnectY)

        With rs
            If Not .EOF Then
                ' The stored text is converted by gfVal and then to Int16, so a non-numeric value
                ' gives 0 and so does a missing row. The number must fit in Int16.
                gfGetIniValue = gfVal(.Fields("ControlValue").Value)
            Else
                '今後のシステム更新等でDBに項目が無くても落ちない為の処理
                gfGetIniValue = 0
            End If
            .Close()
        End With

        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gfInit数量桁数
    ' 機能 : 数量及び重量の桁数を設定する。
    ' 
    ' 
    ' 返り値 : なし
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   et  : 編集タイプ
    '           mv  : 数量及び重量の最大値
    '           dc  : 小数桁数
    '           mz  : 最大整数値(桁数チェック用)
    '   OUTPUT  mv  : 数量及び重量の最大値
    '           dc  : 小数桁数
    '           mz  : 最大整数値(桁数チェック用)
    '***************************************************************************
    Public Sub gfInit数量桁数(ByVal et As Int16, _
                              ByRef mv As Decimal, _
                              ByRef dc As Int16, _
                              Optional ByRef mz As Object = Nothing)


        ' 最大整数値の設定 若干余裕を持たせる(数量)
        Select Case et
            ' Each et from 0 to 7 sets the largest allowed value mv, its number of decimal places
            ' dc, and a wider bound mz for digit-count checks; for example, et 2 gives mv
            ' 9999999.99 and dc 2. Any other et leaves the ByRef arguments as they were, and an
            ' omitted mz receives a value that no caller sees.
            Case 0
                mv = 99999999
                dc = 0
                mz = 9999999999.0
            Case 1
                mv = 99999999.9
                dc = 1
                mz = 999999999.9
            Case 2
                mv = 9999999.99
                dc = 2
                mz = 99999999.99
            Case 3
                mv = 999999.99
                dc = 2
                mz = 99999999.99
            Case 4
                mv = 999999.999
                dc = 3
                mz = 9999999.999
            Case 5
                mv = 99999.999
                dc = 3
                mz = 9999999.999
            Case 6
                mv = 99999.9999
                dc = 4
                mz = 999999.9999
            Case 7
                mv = 9999.9999
                dc = 4
                mz = 999999.9999
        End Select

    End Sub


    '***************************************************************************
    ' 関数名 : gfInit単価桁数
    ' 機能 : 単価の桁数を設定する。
    ' 
    ' 
    ' 返り値 : なし
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   et  : 編集タイプ
    '           mv  : 単価の最大値
    '           dc  : 小数桁数
    '   OUTPUT  mv  : 単価の最大値
    '           dc  : 小数桁数
    '***************************************************************************
    Public Sub gfInit単価桁数(ByVal et As Int16, _
                              ByRef mv As Decimal, _
                              ByRef dc As Int16)

        ' 最大整数値の設定 若干余裕を持たせる(単価)
        Select Case et
            ' Same mv and dc table as gfInit数量桁数, but without the wider digit-count bound.
            Case 0
                mv = 99999999
                dc = 0
            Case 1
                mv = 99999999.9
                dc = 1
            Case 2
                mv = 9999999.99
                dc = 2
            Case 3
                mv = 999999.99
                dc = 2
            Case 4
                mv = 999999.999
                dc = 3
            Case 5
                mv = 99999.999
                dc = 3
            Case 6
                mv = 99999.9999
                dc = 4
            Case 7
                mv = 9999.9999
                dc = 4
        End Select


    End Sub


    '***************************************************************************
    ' 関数名 : gfIsNumber
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 
    '           si  : 
    '           dc  : 
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfIsNumber(ByVal st As String, _
                               ByVal si As Int16, _
                               ByVal dc As Int16) As Boolean

        '   dc > 0 ... 小数点以下の桁数指定
        '          = 0 ... 小数点以下は許さない

        Dim wc As String
        ' Judges text that may still be only partly typed. Only the last character and the number
        ' of decimal points are checked; earlier characters are not inspected. si 1 allows a lone
        ' minus sign, and dc above 0 allows a decimal point.
        Dim wl As Int16
        Dim wn As Int16

        ' 入力文字数を求める
        wl = gfStrLen(st)

        ' 入力文字がない場合
        If wl = 0 Then
            ' Empty text is never a number.
            gfIsNumber = False
            Exit Function
        End If

        ' 小数点の個数をカウントする
        wn = gfStrCount(st, ".")

        ' 文字を一文字切り出す(右端から)
        wc = Mid$(st, wl, 1)

        ' チェックした文字が０〜９の場合
        If wc >= "0" And wc <= "9" Then
            If dc > 0 And wn = 1 Then
                ' With one decimal point, the digits after it must number no more than dc. "1.23"
                ' with dc 2 passes; "1.234" fails because 5 - 2 = 3 is more than 2. Lengths here
                ' are in bytes while InStr counts characters; the two agree for the single-byte
                ' digits this expects.
                If (wl - InStr(st, ".")) <= dc Then
                    gfIsNumber = True       ' 数字
                Else
                    gfIsNumber = False
                End If
            Else
                gfIsNumber = True      ' 数字の場合は正常
            End If

            Exit Function

        End If

        ' チェックした文字が１字の場合（符号及び、小数点）
        If wl = 1 Then
            ' A single character that is not a digit is valid only as "-" when si is 1, or as "."
            ' when dc is above 0.
            If si = 1 And wc = "-" Then
                gfIsNumber = True ' 符号
            ElseIf dc > 0 And wc = "." Then
                gfIsNumber = True ' 小数点
            Else
                gfIsNumber = False
            End If

            Exit Function

        End If

        ' チェックした文字が２字以上（小数点）
        If dc > 0 Then
            ' A longer text ending in a point is valid only when that is its only point: "12."
            ' passes with dc 1, while "1.2." fails.
            If wc = "." And wn = 1 Then
                gfIsNumber = True ' 小数点
            Else
                gfIsNumber = False
            End If

            Exit Function

        End If

        ' Any other last character, such as a trailing "-" after digits, is rejected.
        gfIsNumber = False  ' 非数字（小数点が不正）

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfKyunyuRyoO
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '*****************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '*****************************************************************************
    Public Function gfKyunyuRyoO() As Single

        ' 変数定義
        Dim rs As New ADODB.Recordset

        ' 導入時設定情報のオープン
        rs.Open("導入時処理", gvConnectS)

        ' 導入時設定情報の取得
        With rs
            ' Reads the first row of 導入時処理 on gvConnectS, so the table must hold at least one row.
            gfKyunyuRyoO = .Fields("KyunyuRyoO").Value
            .Close()
        End With

        ' インスタンス解放
        rs = Nothing

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the larger of two bounds, except that an empty e is returned as it is. ("A", "B")
    ''' gives "B", ("B", "A") gives "B", and ("A", "") gives "". The close-range functions rely on
    ''' that empty result to substitute their own upper limit.
    ''' </summary>
    Private Function MaxValue(ByVal s As String, _
                              ByVal e As String) As String

        If s < e Or e = "" Then
            MaxValue = e
        Else
            MaxValue = s
        End If
    End Function

    ''' <summary>
    ''' Returns the smaller of two bounds, and returns s whenever e is empty. ("B", "A") gives "A",
    ''' ("A", "") gives "A", and ("", "C") gives "" because the empty string compares lowest.
    ''' </summary>
    Private Function MinValue(ByVal s As String, _
                              ByVal e As String) As String

        If s < e Or e = "" Then
            MinValue = s
        Else
            MinValue = e
        End If

    End Function

    '***************************************************************************
    ' 関数名 : gfMoveFocus
    ' 機能 : 次のTabIndexの項目にフォーカスを移動させる。
    ' 
    ' 
    ' 返り値 :  
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   kc   : KeyCode
    '           sw   : FocusMove Flag
    '                  True  : Focus を設定する。
    '                  False : 有効なコントロール名を返す。
    '   OUTPUT  st   : 
    '
    '***************************************************************************
    Public Function gfMoveFocus(ByVal kc As Int16, _
                                Optional ByVal sw As Object = Nothing _
                               ) As String

        ' 変数定義
        Dim gt As Int16
        ' Moves focus by key code. 13 (Enter) and 40 (Down arrow) go to the nearest larger
        ' TabIndex and 38 (Up arrow) to the nearest smaller one, among controls accepted by
        ' MoveControl anywhere in the form's tree. When nothing lies in that direction,
        ' GetTabIndex supplies the lowest or highest index, so movement wraps around.
        Dim nt As Int16
        Dim nx As Int16
        Dim fm As Form
        Dim gs() As Control
        Dim st As String
        Dim ctrl As Control
        Dim fg As Boolean

        ' Any error makes the function return an error text instead of a control name, so callers
        ' can only see a failure in the returned string.
        On Error GoTo ErrorHandler
        ' 操作しているフォームオブジェクトを取得する
        fm = Form.ActiveForm

        ' 操作しているコントロールのTabIndexを取得する
        gt = fm.ActiveControl.TabIndex

        ' フォームの全てのコントロール配列を取得する
        gs = gfGetAllControls(fm)

        ' TabIndex values from every nested container are compared together as a single sequence.
        For Each ctrl In gs

            ' 操作するコントロールがTextBox、ComboBox、CheckBox、RadioButtonの場合
            If MoveControl(ctrl) Then
                '   かつ Enabled、TabStop ＝　True　のコントロール（設定されているTabIndex）
                nx = ctrl.TabIndex

                Select Case kc
                    ' Enter・↓キーの処理
                    Case 13, 40
                        ' 現在のTabIndex より、大きい番号を取得する
                        '　（直近の大きい番号）
                        If nx > gt Then
                            ' fg records that a candidate has been found. The first candidate
                            ' seeds nt, and later ones replace it only if they are closer: with a
                            ' current index of 3 and candidates 5, 4 and 7, Enter ends with nt 4.
                            If Not fg Then
                                nt = nx
                                fg = True
                            Else
                                If nx < nt Then
                                    nt = nx
                                End If
                            End If
                        End If
                    Case 38  ' ↑キーの処理
                        ' Mirror image of the Enter case: keeps the largest index below the
                        ' current one, so candidates 1 and 2 below 3 give 2.
                        If nx < gt Then
                            If Not fg Then
                                nt = nx
                                fg = True
                            Else
                                If nx > nt Then
                                    nt = nx
                                End If
                            End If
                        End If
                End Select
            End If
        Next

        ' 移動先が見つからない場合
        If Not fg Then
            ' 先頭または最後のTabIndexを取得する
            nt = GetTabIndex(fm, kc)
        End If

        ' swに値が設定されていない場合はTrueとする
        If IsNothing(sw) Then sw = True

        ' 新しくフォーカスが移動したコントロールの名前を取得する
        st = ControlSetFocus(fm, nt, sw)

        ' 該当コントロールがない場合は何も返さない（未検索）
        gfMoveFocus = st

        Exit Function

ErrorHandler:
        ' The error number and its text become the result, prefixed with the function's name.
        gfMoveFocus = "gfMoveFocus：" & ErrorToString(Err.Number) & _
                     "(" & CStr(Err.Number) & ")"

        Exit Function

    End Function


    ''' <summary>
    ''' Only text boxes, combo boxes, check boxes and radio buttons can receive focus here, and only
    ''' while both Enabled and TabStop are True; anything else returns False.
    ''' </summary>
    Private Function MoveControl(ByVal ct As Windows.Forms.Control) As Boolean

        ' Enabled = True
        ' TabStop = True
        ' でないと通らない

        If TypeOf ct Is TextBox Or TypeOf ct Is ComboBox Or _
           TypeOf ct Is CheckBox Or TypeOf ct Is RadioButton Then
            If ct.Enabled And ct.TabStop Then
                MoveControl = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Chooses the wrap-around target when no control lies in the pressed direction: Enter and Down
    ''' keep the smallest TabIndex, and Up keeps the largest. Only the form's direct child controls
    ''' are scanned, unlike the nested search in gfMoveFocus, and with no qualifying control the
    ''' result is 0.
    ''' </summary>
    Private Function GetTabIndex(ByVal fm As Form, _
                                 ByVal kc As Int16) As Int16

        ' 変数定義
        Dim nx As Int16
        Dim nt As Int16
        Dim fg As Boolean
        Dim ctrl As Control

        For Each ctrl In fm.Controls
            ' 操作するコントロールがTextBox、ComboBox、CheckBox、RadioButtonの場合
            If MoveControl(ctrl) Then
                '   かつ Enabled、TabStop ＝　True　のコントロール（設定されているTabIndex）
                nx = ctrl.TabIndex

                ' 最初の時
                If Not fg Then
                    ' The first qualifying control seeds nt whatever the key, so any other key
                    ' code returns that first control's index.
                    nt = nx
                    fg = True
                Else

                    Select Case kc
                        Case 13, 40
                            If nx < nt Then nt = nx
                        Case 38
                            If nx > nt Then nt = nx
                    End Select
                End If
            End If
        Next

        Return nt
    End Function

    ''' <summary>
    ''' Finds the first qualifying control with TabIndex nt in the full control tree. With sw True
    ''' it focuses that control and leaves the result as Nothing; with sw False it returns the
    ''' control's name without moving focus. If no control matches, Nothing is returned either way.
    ''' </summary>
    Private Function ControlSetFocus(ByVal fm As Form, _
                                     ByVal nt As Int16, _
                                     ByVal sw As Object _
                                    ) As String

        Dim ctrl As Control
        Dim gs() As Control

        ' フォームの全てのコントロール配列を取得する
        gs = gfGetAllControls(fm)

        For Each ctrl In gs

            ' 操作するコントロールがTextBox、ComboBox、CheckBox、RadioButtonの場合
            If MoveControl(ctrl) Then
                If ctrl.TabIndex = nt Then
                    If sw Then
                        ctrl.Focus()
                    Else
                        ControlSetFocus = ctrl.Name
                    End If

                    Exit For

                End If
            End If
        Next

        Return ControlSetFocus
    End Function


    '***************************************************************************
    ' 関数名 : gfNullToStr
    ' 機能 : nullを空文字列に変換する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfNullToStr(ByVal st As Object) As String

        ' DBNull becomes ""; any other value is converted to String by the assignment.
        If IsDBNull(st) Then
            gfNullToStr = ""
        Else
            gfNullToStr = st
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfPercentage
    ' 機能 : 構成比を求める。
    ' 
    ' 
    ' 返り値 : 計算結果
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   v1  : 値１
    '           v2  : 値２
    '   OUTPUT  pt  : 構成比
    '***************************************************************************
    Public Function gfPercentage(ByVal v1 As Object, _
                                 ByVal v2 As Object) As String

        ' 変数定義
        Dim pt As Decimal
        ' Gives v1 as a percentage of v2, formatted 7 characters wide with two decimals. Because
        ' the ratio is taken as an absolute value, the result carries the sign of v1 only.
        Dim sc As Int16

        ' ゼロ除算の場合
        If gfVal(v2) = 0 Then
            ' A zero divisor yields a 7-character placeholder, the same width as a formatted
            ' result, so columns stay aligned.
            gfPercentage = " ***.**"
        Else
            ' 構成比（絶対値）を求める
            pt = Abs(gfVal(v1) / gfVal(v2) * 100)

            ' 符号の取得
            sc = Sign(gfVal(v1))

            ' 構成比が999.99%を超える場合は、***.**を返す
            If pt > 999.99 Then
                gfPercentage = " ***.**"
            Else
                ' For example, v1 -25 and v2 200 give 12.5, the sign of v1 makes it -12.5, and
                ' gfCommaEdit returns " -12.50". A v1 of 0 has sign 0 and shows "   0.00".
                gfPercentage = gfCommaEdit(pt * sc, 7, 2, 0, 0)
            End If
        End If

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfRecordCount
    ' 機能 : レコード数を返す (ADODB).
    ' 
    ' 
    ' 返り値 : 値を返す。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   　なし
    '   OUTPUT  　なし
    '***************************************************************************
    Public Function gfRecordCount(ByVal db As ADODB.Connection, _
                                  ByVal tn As String) As Decimal

        ' Reads every row of tn on connection db. tn is placed in the SQL as it is, so it must be
        ' a plain table name.
        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' データベースをオープンする
        ln = "SELECT * FROM " + tn
        rs.Open(ln, db)

        With rs
            ' A zero RecordCount returns 0. Otherwise MoveLast fetches every row so the count is
            ' complete before it is read.
            If .RecordCount = 0 Then
                ' レコードが存在しない場合
            Else
                ' レコード数を返す
                .MoveLast()
                gfRecordCount = .RecordCount
                .Close()
            End If
        End With

        ' インスタンス解放
        rs = Nothing

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfRecordCountH
    ' 機能 : レコード数を返す.
    ' 
    ' 
    ' 返り値 : 値を返す。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   　なし
    '   OUTPUT  　なし
    '***************************************************************************
    Public Function gfRecordCountH(ByVal db As ADODB.Connection, _
                                   ByVal tn As String, _
                                   ByVal st As Object) As String

        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' データベースをオープンする
        ln = "SELECT * FROM " + tn + " " & st
        ' st is appended after the table name as raw SQL text, such as a WHERE clause, so any
        ' quoting inside it is the caller's job.
        rs.Open(ln, db)

        With rs
            If .RecordCount = 0 Then
                ' Both branches format the count 8 characters wide and add the counter suffix, so
                ' an empty table shows seven spaces, "0" and the suffix.
                gfRecordCountH = gfCommaEdit(.RecordCount, 8, 0, 0, 0) + "件"
                .Close()
            Else
                ' レコードが存在する場合
                .MoveLast()
                gfRecordCountH = gfCommaEdit(.RecordCount, 8, 0, 0, 0) + "件"
                .Close()

                ' インスタンス解放
                rs = Nothing
            End If
        End With

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfRefSphere
    ' 機能 : 指定範囲を表示する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c0  : 
    '           c1  : 
    '           ln  : 
    '           sw  : 
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfRefSphere(ByVal c0 As String, _
                                ByVal c1 As String, _
                                ByVal ln As Int16, _
                                ByVal sw As Int16) As String

        ' Builds the text "[start～end]" for a range. A blank bound is replaced by a two-character
        ' label spread across ln bytes. A filled bound is padded to ln bytes when sw is 0;
        ' otherwise it is date-formatted by gfSlashEdit with sw - 1, so sw 1 to 4 map to date
        ' formats 0 to 3.
        Dim sp As String
        Dim mn As String

        ' 各種初期化
        c0 = Trim(c0)
        c1 = Trim(c1)
        ' sp is (ln - 4) / 3 rounded to whole spaces and mn takes what is left, so sp, a
        ' full-width character, mn, another full-width character and sp again fill exactly ln
        ' bytes. ln 10 gives two spaces each for sp and mn.
        sp = Space((ln - 4) / 3)
        mn = Space(ln - 4 - Len(sp) * 2)

        ' コードが指定されていない場合
        If c0 = "" Then
            c0 = sp + "最" + mn + "初" + sp
        Else

            ' 左詰(sw=0)の場合
            If sw = 0 Then
                c0 = gfAddSpace(c0, ln)
            Else
                ' その他(sw<>0)の場合
                c0 = gfSlashEdit(c0, sw - 1)
            End If
        End If


        ' コードが指定されていない場合
        If c1 = "" Then
            c1 = sp + "最" + mn + "後" + sp
        Else

            ' 左詰(sw=0)の場合
            If sw = 0 Then
                c1 = gfAddSpace(c1, ln)
            Else
                ' その他(sw<>0)の場合
                c1 = gfSlashEdit(c1, sw - 1)
            End If
        End If

        gfRefSphere = "[" + c0 + "～" + c1 + "]"

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfRef月次日付
    ' 機能 : 月次集計用の対象日付を求める。
    ' 
    ' 
    ' 返り値 : 日付
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   dt  : 締め日
    '           cc  : 対象月数（前の月のイメージ）
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfRef月次日付(ByVal dt As String, _
                                  ByVal cc As Object) As String

        ' 変数定義
        Dim cd As Int16
        ' dt is YYYYMMDD and cc is a number of months; a cc of 0 or any non-number returns dt
        ' unchanged. Otherwise the closing day 締日 from the first row of 自店情報 decides whether the
        ' current month counts, and the result is the day after the closing day in the target
        ' month.
        Dim yy As Int16
        Dim mm As Int16
        Dim dd As Int16
        Dim ts As Int16
        Dim rs As New ADODB.Recordset

        ' 対象月数を数値に変換する
        cd = gfVal(cc)

        ' 引数が数値の場合
        If cd Then
            ' 日付を分解する
            yy = gfVal(gfStrLeft(dt, 4))
            mm = gfVal(gfStrMid(dt, 5, 2))
            ' Year, month and day are taken by byte position, so dt must be exactly eight digits.
            ' Later the year is cut to its last two digits, and gfYYYYMMDD rebuilds the century
            ' from them.
            dd = gfVal(gfStrMid(dt, 7, 2))

            ' 自店情報のオープン
            rs.Open("自店情報", gvConnectM)

            ' 締日の取得
            With rs
                ' If the closing day falls on or after the day of dt and is not 31, the current
                ' month is already the first period, so one month fewer is added. Example: day 20,
                ' closing day 15, cc 3, month 11. cd stays 3 and mm becomes 13. The year rises by
                ' 13 \ 12 = 1, the month becomes 13 Mod 12 + 1 = 2, and the day becomes (15 + 1)
                ' Mod 31 = 16.
                ts = gfVal(.Fields("締日"))
                .Close()
            End With

            ' 当月末とする場合には、対象月数を減らす
            If ts >= dd And ts <> 31 Then cd = cd - 1

            ' 当月を１月として計算するので、１月を減らす
            mm = mm + cd - 1

            ' 年度を取得する
            yy = mm \ 12 + yy

            ' 月を取得する
            mm = mm Mod 12 + 1

            ' 日を取得する
            dd = (ts + 1) Mod 31

            ' 日付を設定する
            dt = gfYYYYMMDD(gfStrMid(yy, 3, 2), mm, dd)
        End If

        ' 戻り値を設定する
        gfRef月次日付 = dt

        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gfRef日付計算
    ' 機能 : 日付に指定の間隔を加算する。
    ' 
    ' 
    ' 返り値 : 日付
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   sw  : 間隔の種類
    '           vl  : 加算する値
    '           dt  : 日付
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfRef日付計算(ByVal sw As Int16, _
                                  ByVal vl As Int16, _
                                  ByVal dt As String) As String


        ' dt is YYYYMMDD, and an empty dt returns Nothing. gfSlashEdit format 1 turns it into
        ' YYYY/MM/DD so that CDate can parse it.
        Dim cd As Int16
        Dim yy As String
        Dim mm As String
        Dim dd As String

        ' 日付がない場合
        If dt = "" Then
            Exit Function
        Else
            ' スラッシュ編集を行う
            dt = gfSlashEdit(dt, 1)
        End If

        ' sw 0 to 9 pick the DateAdd interval, from year down to second; any other sw leaves the
        ' date as it was.
        Select Case sw
            Case 0
                dt = DateAdd(DateInterval.Year, vl, CDate(dt))
            Case 1
                dt = DateAdd(DateInterval.Quarter, vl, CDate(dt))
            Case 2
                dt = DateAdd(DateInterval.Month, vl, CDate(dt))
            Case 3
                dt = DateAdd(DateInterval.DayOfYear, vl, CDate(dt))
            Case 4
                dt = DateAdd(DateInterval.Day, vl, CDate(dt))
            Case 5
                dt = DateAdd(DateInterval.Weekday, vl, CDate(dt))
            Case 6
                dt = DateAdd(DateInterval.WeekOfYear, vl, CDate(dt))
            Case 7
                dt = DateAdd(DateInterval.Hour, vl, CDate(dt))
            Case 8
                dt = DateAdd(DateInterval.Minute, vl, CDate(dt))
            Case 9
                dt = DateAdd(DateInterval.Second, vl, CDate(dt))
        End Select

        ' スラッシュの検索
        cd = InStr(dt, "/")

        ' 年月日分編集する
        yy = Mid(dt, cd - 2, 2)
        ' DateAdd's result is stored back as text in the current culture's date format and parsed
        ' by the same slash rule as gfDateToStr. gfYYYYMMDD then derives the century again from
        ' the two-digit year.
        mm = Mid(dt, cd + 1, 2)
        dd = Right(dt, 2)

        gfRef日付計算 = gfYYYYMMDD(yy, mm, dd)

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfRef分類名称
    ' 機能 : 分類の名称を取得する。
    ' 
    ' 
    ' 返り値 : 分類名称
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   s0  : 分類
    '           s1  : 対象
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfRef分類名称(ByVal s0 As String, _
                                  ByVal s1 As String) As String


        ' 変数定義
        Dim rs As New ADODB.Recordset

        ' 導入時設定情報のオープン
        rs.Open("導入時処理", gvConnectS)

        ' 導入時設定情報の取得
        Select Case s1
            ' s1 picks the group and s0 the level, and each pair maps to one of twelve name
            ' columns in the first row of 導入時処理. The strings must match exactly, including the two
            ' spaces in "商  品"; an unmatched pair returns Nothing.
            Case "得意先"
                Select Case s0
                    Case "分類１"
                        gfRef分類名称 = rs.Fields("得分0").Value
                    Case "分類２"
                        gfRef分類名称 = rs.Fields("得分1").Value
                    Case "分類３"
                        gfRef分類名称 = rs.Fields("得分2").Value
                End Select
            Case "仕入先"
                Select Case s0
                    Case "分類１"
                        gfRef分類名称 = rs.Fields("仕分0").Value
                    Case "分類２"
                        gfRef分類名称 = rs.Fields("仕分1").Value
                    Case "分類３"
                        gfRef分類名称 = rs.Fields("仕分2").Value
                End Select
            Case "従業員"
                Select Case s0
                    Case "分類１"
                        gfRef分類名称 = rs.Fields("担分0").Value
                    Case "分類２"
                        gfRef分類名称 = rs.Fields("担分1").Value
                    Case "分類３"
                        gfRef分類名称 = rs.Fields("担分2").Value
                End Select
            Case "商  品"
                Select Case s0
                    Case "分類１"
                        gfRef分類名称 = rs.Fields("商分0").Value
                    Case "分類２"
                        gfRef分類名称 = rs.Fields("商分1").Value
                    Case "分類３"
                        gfRef分類名称 = rs.Fields("商分2").Value
                End Select
        End Select

        ' データベースのクローズ
        rs.Close()
        rs = Nothing

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfSlashEdit
    ' 機能 : スラッシュを編集する。
    ' 
    ' 
    ' 返り値 : 日付（スラッシュ編集後）
    ' 機能説明 : sw=0 :YY/MM/DD    
    '            sw=1 :YYYY/MM/DD    
    '            sw=2 :YY年MM月DD日
    '            sw=3 :YYYY年MM月DD日
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 編集するデータ文字列
    '           sw  : 編集タイプ
    '           op  : True:空の場合スペースを返す
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfSlashEdit(ByVal st As String, _
                                ByVal sw As Int16, _
                                Optional ByVal op As Object = Nothing) As String

        ' 変数定義
        Dim yy As String
        ' st is YYYYMMDD and sw picks the layout. Even sw uses the two-digit year and odd sw the
        ' four-digit year; sw 2 and 3 use kanji separators instead of slashes.
        Dim mm As String
        Dim dd As String
        Dim sy As Int16

        ' 第3引数が省略された場合FALSE
        If IsNothing(op) Then
            op = False
        End If

        ' 年月日に分解する
        sy = sw Mod 2
        ' sy is 0 or 1; the year starts at position 3 - 2 * sy and is 2 + 2 * sy characters long.
        ' For st "12345678", sw 0 gives "34/56/78" and sw 1 gives "1234/56/78". Each part is
        ' padded to its width, so short or empty input still produces fixed-width text with
        ' separators.
        yy = gfAddSpace(Mid(st, 3 - sy * 2, sy * 2 + 2), (sy + 1) * 2)
        mm = gfAddSpace(Mid(st, 5, 2), 2)
        dd = gfAddSpace(Mid(st, 7, 2), 2)

        ' スラッシュ編集を行う
        Select Case sw
            ' An sw outside 0 to 3 matches no case and leaves the result as Nothing, unless the
            ' blank rule below applies.
            Case 0, 1   ' YYYY/MM/DD
                gfSlashEdit = yy + "/" + mm + "/" + dd
            Case 2, 3   ' YYYY年MM月DD日
                gfSlashEdit = yy + "年" + mm + "月" + dd + "日"
        End Select

        ' With op True, an empty st becomes 8 + 2 * sw spaces, which is the byte width of each
        ' layout: 8 for YY/MM/DD, 10 for YYYY/MM/DD, and 12 and 14 for the kanji forms.
        If st = "" And op Then
            gfSlashEdit = Space(8 + sw * 2)
        End If

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfSlashEditYMD
    ' 機能 : スラッシュを編集する。
    ' 
    ' 
    ' 返り値 : 日付
    ' 機能説明 : ３個の分割された日付を一緒にしてスラッシュ編集
    '            する。
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   yy  : 年
    '           mm  : 月
    '           dd  : 日
    '           sw  : スラッシュ編集フラグ
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfSlashEditYMD(ByVal yy As String, _
                                   ByVal mm As String, _
                                   ByVal dd As String, _
                                   ByVal sw As Int16, _
                                   Optional ByVal op As Object = Nothing) As String

        ' 変数定義
        Dim ymd As String

        ' 年月日を結合する
        ymd = gfYYYYMMDD(yy, mm, dd)
        ' The parts go through gfYYYYMMDD first, so two-digit years gain their century. Any empty
        ' part makes the whole date empty, which gfSlashEdit then shows as bare separators, or as
        ' spaces when op is True.
        gfSlashEditYMD = gfSlashEdit(ymd, sw, op)

    End Function

    ''' <summary>
    ''' Counts matches by walking the string one character at a time. ch must be a single character,
    ''' since a longer ch never equals one character. The counter is Int16, so the string must stay
    ''' below 32767 characters.
    ''' </summary>
    Public Function gfStrCount(ByVal st As String, _
                               ByVal ch As String) As Int16

        ' 変数定義
        Dim ct As Int16 = 1

        Do Until Mid(st, ct, 1) = ""
            If Mid(st, ct, 1) = ch Then gfStrCount = gfStrCount + 1
            ct = ct + 1
        Loop

        Exit Function

    End Function


    ''' <summary>
    ''' Byte-based substring in Shift_JIS. iStart is a 1-based byte offset. When iStart is above 1,
    ''' iStart - 1 + iByteSize must not exceed the byte length of the text. Text that is empty or
    ''' only spaces returns "".
    ''' </summary>
    Public Function MidB(ByVal stTarget As String, _
                         ByVal iStart As Integer, _
                         ByVal iByteSize As Integer) _
                         As String

        Dim oEncode As System.Text.Encoding
        Dim abByteArray As Byte()
        Dim iByteCount As Integer

        If Trim(stTarget) = "" Then
            Return ""
        End If

        '日本語
        oEncode = System.Text.Encoding.GetEncoding("Shift_JIS")
        abByteArray = oEncode.GetBytes(stTarget)

        If abByteArray.Length < iByteSize Then
            iByteCount = abByteArray.Length
        Else
            iByteCount = iByteSize
        End If
        ' A cut through a double-byte character decodes its lone half as a substitute character;
        ' gfStrLeft relies on that difference to detect the broken character and drop it.
        MidB = oEncode.GetString(abByteArray, iStart - 1, iByteCount)

        Return MidB
    End Function

    '***************************************************************************
    ' 関数名 : gfStrLeft
    ' 機能 : 指定されたバイト数をカウントしながら、文字列の左部分を返す。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 処理する文字列
    '           ln  : 文字長さ
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfStrLeft(ByVal st As String, _
                              ByVal ln As Int16) As String

        ' Keeps at most ln Shift_JIS bytes without splitting a double-byte character.
        Dim result As String
        Dim left2 As String
        result = MidB(st, 1, ln)

        ' left2 takes the same number of characters from the original text. If the decoded bytes
        ' differ from it, the last character was a broken half and is removed. For "あいう" with ln
        ' 5, the decoded text ends in a substitute character, differs from "あいう", and "あい" is
        ' returned.
        left2 = st.Substring(0, result.Length)

        If result <> left2 Then
            result = result.Substring(0, result.Length - 1)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Tests whether st lies between mn and mx by string comparison. Reversed bounds are swapped
    ''' first, an empty bound leaves that side open, and two empty bounds accept everything: with mn
    ''' "C" and mx "A", st "B" is inside.
    ''' </summary>
    Private Function Sphere(ByVal st As String, _
                            ByVal mn As String, _
                            ByVal mx As String) As Boolean

        ' 変数定義
        Dim bf As String

        ' 開始と終了が逆の場合
        If mx <> "" And mn > mx Then
            bf = mn : mn = mx : mx = bf
        End If

        ' 範囲の指定がない場合（ON）
        If mn = "" And mx = "" Then
            Sphere = True
        Else
            ' 開始の指定がない場合
            If mn = "" Then
                If mx >= st Then
                    Sphere = True
                End If
                ' 終了の指定がない場合
            ElseIf mx = "" Then
                If mn <= st Then
                    Sphere = True
                End If
                ' 開始と終了の指定がある場合
            Else
                If st >= mn And st <= mx Then
                    Sphere = True
                End If
            End If
        End If

    End Function

    '***************************************************************************
    ' 関数名 : gfStrLen
    ' 機能 : 文字列のバイト数を返す。
    ' 
    ' 
    ' 返り値 : 
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfStrLen(ByVal st As String) As Int16

        ' 文字列のShift_JISでの長さを返す
        gfStrLen = CShort(System.Text.Encoding.GetEncoding(932).GetByteCount(st))

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfStrMid
    ' 機能 : 指定されたバイト位置から文字列を切り出す。
    ' 
    ' 
    ' 返り値 : 
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 処理する文字列
    '           ps  : 開始位置
    '           ct  : バイト数
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfStrMid(ByVal st As String, _
                             ByVal ps As Int16, _
                             ByVal ct As Int16) As String

        ' Byte-based substring: ps is a 1-based byte position and ct a byte count, both measured
        ' in Shift_JIS.
        Dim cd As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim bt As Byte() = cd.GetBytes(st)

        ' lg is negative when the requested span runs past the end, and the count is shortened by
        ' that amount. "ABCDE" with ps 4 and ct 5 gives lg -3, so only 2 bytes, "DE", are
        ' returned. ps itself must lie within the text.
        Dim lg As Integer = bt.Length - (ps + ct - 1)
        Dim ng As Integer

        ' 取得文字数が合わない場合
        If lg < 0 Then
            ng = ct + lg
        Else
            ng = ct
        End If

        Return cd.GetString(bt, ps - 1, ng)

    End Function


    '***************************************************************************
    ' 関数名 : gfStrToChar
    ' 機能 : 指定された文字を数値文字に変換する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 文字を16進の数値文字に変換する。 
    '            例）"OK" ⇒　"4F4B"
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 編集する文字
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfStrToChar(ByVal st As String) As String

        ' 変数定義
        Dim cn As Int16

        ' Leading and trailing spaces are dropped first, and an empty result is written as "00".
        ' Each character's Asc value is written in hexadecimal without padding, so characters
        ' below 16 give one digit and double-byte characters give more than two; "A1" becomes
        ' "4131".
        st = Trim(st)

        ' 文字が空の場合
        If st = "" Then gfStrToChar = "00"

        For cn = 1 To Len(st)
            gfStrToChar = gfStrToChar + Hex(Asc(Mid(st, cn, 1)))
        Next cn

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfVal
    ' 機能 : 渡されたデータをdoubleに変換する。
    ' 
    ' 
    ' 返り値 : 値を返す。
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   　なし
    '   OUTPUT  　なし
    '***************************************************************************
    Public Function gfVal(ByVal vl As Object) As Double

        ' Converts any value to Double. A trailing "D" is dropped first, so "12D" gives 12.
        ' Conversion failures raise error 13, which returns 0, so "", "abc" and DBNull all give 0.
        ' Any other error shows a message and ends the program.
        On Error GoTo ErrorHandler

        '   末尾に"D"が存在している場合は除去して変換する
        '   （VB6のVal()関数の動作に合わせる）

        If Right(CType(vl, String), 1) = "D" Then
            vl = Mid(CType(vl, String), 1, Len(vl) - 1)
        End If

        ' The Object is converted to Double on return, reading numeric text with the current
        ' culture.
        Return (vl)

        Exit Function

ErrorHandler:

        If Err.Number = 13 Then
            Return 0
        Else
            MsgBox("gfVal：" & ErrorToString(Err.Number) & _
                   "(" & CStr(Err.Number) & ")")
            End
        End If
    End Function


    '***************************************************************************
    ' 関数名 : gfYYYYMMDD
    ' 機能 : 年月日を西暦４桁の日付文字列に変換する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   yy  : 編集する数値
    '           mm  : 編集する数値
    '           dd  : 編集する数値
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfYYYYMMDD(ByVal yy As String, _
                               ByVal mm As String, _
                               ByVal dd As String) As String

        ' 引数が空の場合
        If yy = "" Or mm = "" Or dd = "" Then
            ' An empty part returns "", so callers can recognise an incomplete date.
            gfYYYYMMDD = ""
            Exit Function
        End If

        ' 編集
        yy = gfCommaEdit(yy, 2, 0, 2, 0)
        ' Each part is zero-padded to two digits. Parts must be at most two digits long, since a
        ' longer part cannot be padded to width 2.
        mm = gfCommaEdit(mm, 2, 0, 2, 0)
        dd = gfCommaEdit(dd, 2, 0, 2, 0)

        ' 年が80未満の場合は2000年代とする
        If gfVal(yy) < 80 Then
            ' The year is already padded by this point, so "5" becomes "2005", "79" becomes "2079"
            ' and "80" becomes "1980".
            yy = "20" + yy
        Else
            yy = "19" + yy
        End If

        gfYYYYMMDD = yy + mm + dd

    End Function

    '***************************************************************************
    ' 関数名 : gfRef年齢
    ' 機能 : 年齢を求める。
    ' 
    ' 
    ' 返り値 : 整数値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '*****************************************************************************
    '   INPUT   yyyy:年の文字列
    '           mm  :月の文字列
    '           dd  :日の文字列
    '   OUTPUT  なし
    '*****************************************************************************
    Public Function gfRef年齢(ByVal yyyy As String, _
                              ByVal mm As String, _
                              ByVal dd As String) As Int16

        ' 変数定義
        Dim yy As Int16
        ' Age in whole years as of today: the year difference, less one when this year's birthday
        ' has not yet been reached. If any part is 0 or not a number, -1 is returned. Example:
        ' birth month 6, day 10, checked on month 6, day 9, gives a month difference of 0 and a
        ' day difference of -1, so one year is subtracted.
        Dim m As Int16
        Dim d As Int16
        Dim sa_yy As Int16
        Dim sa_m As Int16
        Dim sa_d As Int16
        Dim nen As Int16


        ' 今日の年月日を求める
        yy = Year(Today)
        m = Month(Today)
        d = Microsoft.VisualBasic.DateAndTime.Day(Today)

        ' ３つのフィールドすべてに値が入力済の場合
        If gfVal(yyyy) <> 0 And gfVal(mm) <> 0 And gfVal(dd) <> 0 Then
            ' 差の計算を行う
            sa_yy = yy - CShort(yyyy)
            sa_m = m - CShort(mm)
            sa_d = d - CShort(dd)

            ' 月の差が負の場合
            If sa_m < 0 Then
                nen = sa_yy - 1
                ' 月の差がゼロの場合
            ElseIf sa_m = 0 Then
                ' 日の差が負の場合
                If sa_d < 0 Then
                    nen = sa_yy - 1
                Else
                    nen = sa_yy
                End If
            Else
                ' 月の差が正の場合
                nen = sa_yy
            End If

            ' 結果を返す
            gfRef年齢 = nen
        Else
            ' 入力が完了していない場合（-1を返す）
            gfRef年齢 = -1
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfRef年齢N
    ' 機能 : 年齢を求める。
    ' 
    ' 
    ' 返り値 : 整数値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '*****************************************************************************
    '   INPUT   n  : 年号区分
    '           yy : 年の文字列
    '           mm : 月の文字列
    '           dd : 日の文字列
    '   OUTPUT  なし
    '*****************************************************************************
    Public Function gfRef年齢N(ByVal n As Int16, _
                               ByVal yy As String, _
                               ByVal mm As String, _
                               ByVal dd As String) As Int16

        ' 変数定義
        Dim m As Int16
        ' Same age rule as gfRef年齢, but yy is first converted with the same n offsets as
        ' gfEndMonthN. An n outside 0 to 3 leaves yy as given, and it is treated as a four-digit
        ' year.
        Dim d As Int16
        Dim sa_yy As Int16
        Dim sa_m As Int16
        Dim sa_d As Int16
        Dim nen As Int16

        ' ３つのフィールドすべてに値が入力済の場合
        If gfVal(yy) <> 0 And gfVal(mm) <> 0 And gfVal(dd) <> 0 Then

            ' 指定年号を西暦に変換する
            Select Case n
                Case 0
                    yy = gfVal(yy) + 1867
                Case 1
                    yy = gfVal(yy) + 1911
                Case 2
                    yy = gfVal(yy) + 1925
                Case 3
                    yy = gfVal(yy) + 1988
            End Select


            ' 今日の年月日を求める
            Dim yy2 As Int16
            ' yy2 holds today's year so that yy can keep the converted birth year.
            yy2 = Year(Today)
            m = Month(Today)
            d = Microsoft.VisualBasic.DateAndTime.Day(Today)

            ' 差の計算を行う
            sa_yy = yy2 - CShort(yy)
            sa_m = m - CShort(mm)
            sa_d = d - CShort(dd)

            ' 月の差が負の場合
            If sa_m < 0 Then
                nen = sa_yy - 1
                ' 月の差がゼロの場合
            ElseIf sa_m = 0 Then
                ' 日の差が負の場合
                If sa_d < 0 Then
                    nen = sa_yy - 1
                Else
                    nen = sa_yy
                End If
            Else
                ' 月の差が正の場合
                nen = sa_yy
            End If

            ' 結果を返す
            gfRef年齢N = nen
        Else
            ' 入力が完了していない場合（-1を返す）
            gfRef年齢N = -1
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfOpenCash
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfOpenCash() As Boolean

    End Function

    '***************************************************************************
    ' 関数名 : gfDateAdd
    ' 機能 : 日付(YYYYMMDD)に指定の間隔を加算する。
    ' 
    ' 
    ' 返り値 : 日付(YYYYMMDD)
    ' 機能説明 : 
    ' 備考 : 
    '***************************************************************************
    '   INPUT   f   : 間隔の種類
    '           i   : 加算する値
    '           dt  : 日付
    '   OUTPUT  
    '***************************************************************************
    Public Function gfDateAdd(ByVal f As String, _
                              ByVal i As Int16, _
                              ByVal dt As String) As String

        ' dt is YYYYMMDD and f is a DateAdd interval string such as "d" or "m". The date is
        ' rebuilt with slashes so that CDate can read it.
        gfDateAdd = Mid(dt, 1, 4) & "/" & Mid(dt, 5, 2) & "/" & Mid(dt, 7, 2)

        gfDateAdd = DateAdd(f, i, CDate(gfDateAdd))
        ' The result is converted to text in the current culture. An 8-character text is read as
        ' YY/MM/DD and given the "20" century; any other length is read as YYYY/MM/DD, so
        ' positions 1 to 4, 6 to 7 and 9 to 10 are kept.
        If Len(gfDateAdd) = 8 Then
            gfDateAdd = "20" & Mid(gfDateAdd, 1, 2) & Mid(gfDateAdd, 4, 2) & Mid(gfDateAdd, 7, 2)
        Else
            gfDateAdd = Mid(gfDateAdd, 1, 4) & Mid(gfDateAdd, 6, 2) & Mid(gfDateAdd, 9, 2)
        End If

        Exit Function

    End Function
    '***************************************************************************
    ' 関数名 : gfCheckPassFile
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : はい/TRUE
    '          いいえ/FALSE
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheckPassFile() As Boolean

        ' 変数定義
        Dim rv As Integer
        ' Returns True when the check fails, and False only when the first item of the file in the
        ' Windows directory equals gcWinPass. A missing file, or any file number other than 1 from
        ' FreeFile, also returns True.
        Dim gp As New VB6.FixedLengthString(2048)
        Dim pf As String
        Dim wd As String
        Dim pd As String
        Dim ip As String
        Dim cn As Int16
        Dim fn As Int16

        pf = mdlPublicVariant.gcWinPassFile

        ' Windowsフォルダのパスを取得する
        rv = mdlPublicAPI.GetWindowsDirectory(gp.Value, 2048)

        ' The API fills a fixed 2048-character buffer, and the loop below finds the last character
        ' that is not NUL so the padding can be cut off.
        wd = gp.Value

        ' 末尾からNULL文字以外を探す
        For cn = 2048 To 0 Step -1
            If Asc(Mid(wd, cn, 1)) <> 0 Then Exit For
        Next

        ' NULL文字を取り除く
        wd = Mid(wd, 1, cn)

        ' フリーファイル番号の取得
        fn = FreeFile()

        ' 他のファイルが開かれている場合
        If fn <> 1 Then
            ' The file is read below through file number 1 directly, so the check goes on only
            ' when 1 is the free number, meaning no other file is open through the runtime.
            gfCheckPassFile = True
            Exit Function
        End If

        ' ファイルの検索
        ip = Dir(wd + "\" + pf)

        ' ファイルがない場合
        If ip = "" Then
            ' Dir returns "" when the file does not exist in the Windows directory.
            gfCheckPassFile = True
            Exit Function
        End If

        ' ファイルのオープン
        FileOpen(fn, wd + "\" + pf, OpenMode.Input)

        ' パスワードの取得
        ' ファイルの終わりでない場合
        If Not EOF(1) Then Input(1, pd)

        ' ファイルのクローズ
        FileClose()

        ' パスワードが異なる場合
        If pd <> mdlPublicVariant.gcWinPass Then
            ' Input reads only the first comma- or line-delimited item, and FileClose with no
            ' arguments closes every file opened through the runtime before the comparison.
            gfCheckPassFile = True
        Else
            ' パスワードの一致
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Adds one row to 送信状況 with no column list, so the five values must follow the table's column
    ''' order: c with its quotes doubled, today's YYYYMMDD, the time as hhmmss, and the numbers n
    ''' and j.
    ''' </summary>
    Private Sub WriteLog(ByVal c As String, _
                         ByVal n As Int16, _
                         ByVal j As Int16)

        ' 変数定義
        Dim ln As String

        ln = "INSERT INTO 送信状況 VALUES ("
        ln = ln & "       '" & Replace(c, "'", "''") & "'"
        ln = ln & "   ,   '" & gfDateToStr() & "'"
        ln = ln & "   ,   '" & VB6.Format(TimeOfDay, "hhmmss") & "'"
        ln = ln & "   ,    " & n
        ln = ln & "   ,    " & j
        ln = ln & ")"

        gvConnectM.Execute(ln)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Encodes each character as its Asc value in four zero-padded hex digits, so "A" becomes
    ''' "0041"; gfByteToStr reverses this. An empty string returns Nothing.
    ''' </summary>
    Public Function gfStrToByte(ByVal str_Renamed As String) As String

        ' 変数定義
        Dim i As Integer
        Dim tmp As String

        ' 文字長さの分繰り返し処理を行う
        If (Len(str_Renamed) - 1) >= 0 Then
            For i = 0 To (Len(str_Renamed) - 1)
                tmp = tmp & Right("0000" & Hex(Asc(Mid$(str_Renamed, i + 1, 1))), 4)
            Next i
            gfStrToByte = tmp
        End If

    End Function
    Public Function gfByteToStr(ByVal str_Renamed As String) As String

        ' 変数定義
        Dim by() As Byte
        Dim i As Integer
        Dim cn As Integer
        Dim tmp As String

        ' 文字長さの分繰り返し処理を行う
        cn = Len(str_Renamed) / 4 - 1
        If cn >= 0 Then
            ReDim by(cn)
            For i = 0 To cn
                ' Each group of four hex digits is read back as a number and turned into a
                ' character with Chr, so "00410042" becomes "AB". The input length should be a
                ' multiple of 4.
                tmp = tmp + CStr(Chr(Val("&H" + Mid(str_Renamed, i * 4 + 1, 4))))
            Next i
            gfByteToStr = tmp
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfCheck休退会
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   c   : 顧客コード
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheck休退会(ByVal c As String) As Boolean


        ' 変数定義
        Dim rs As New ADODB.Recordset
        Dim ln As String
        Dim cd As String


        ' 休・退会チェック
        cd = c

        ' A row whose Code equals c and whose Kubun is 2 marks the member as suspended or
        ' withdrawn, as the message shown states; c has its quotes doubled.
        ln = "    SELECT * FROM 顧客マスター WHERE Code = '" & Replace(cd, "'", "''") & "'"
        ln = ln & " AND Kubun = " & 2
        rs.Open(ln, gvConnectM)

        With rs
            If Not .EOF Then
                ' True is returned only together with this message; a member with no such row
                ' returns False.
                MsgBox("会員は休・退会しています！！", MsgBoxStyle.Critical, "Label Canvas")
                gfCheck休退会 = True
            End If

            ' データベースのクローズ
            .Close()
        End With


        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gfPOPbeforeSMTP
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfPOPbeforeSMTP() As String

        ' 変数定義
        Dim rs As New ADODB.Recordset
        ' Reads the mail settings from the first row of 自店情報 and asks RcvMail for a STAT on the
        ' POP server. A missing server, user or password returns Nothing without any connection;
        ' otherwise the result is RcvMail's text, or "" when RcvMail returns an array.
        Dim apop As Int16
        Dim pip As String
        Dim pun As String
        Dim ppw As String
        Dim sn As String
        Dim wkI As String
        Dim rm As Object
        Dim id As String
        Dim pc As String
        Dim pa As String
        Dim nm As String
        Dim fp As String
        Dim ck As Int16

        ' 自店情報のオープン
        rs.Open("自店情報", gvConnectM)

        ' When the APOP flag is 1 the password argument is prefixed with "A ", which is how that
        ' choice reaches RcvMail.
        With rs
            ' APOPフラグの取得
            apop = .Fields("APOP").Value
            ' POPサーバーアドレスの取得
            pip = .Fields("POP3").Value
            ' POPユーザーIDの取得
            pun = .Fields("PopID").Value
            ' POPパスワードの取得
            ppw = .Fields("PopPASS").Value
            ' POPサーバーIPアドレスの取得
            sn = .Fields("POPIP").Value
            ' SMTP前POP認証フラグの取得
            ck = .Fields("CheckM").Value
            ' オブジェクトクローズ
            .Close()
        End With

        ' POPサーバまたはユーザーIDやパスワードが未設定の時は
        ' チェックしない
        If pip = "" Or pun = "" Or ppw = "" Then Exit Function

        ' POPサーバーのアドレスを設定する
        id = pip
        ' POPユーザーIDを設定する
        pc = pun
        ' APOPフラグがON(1)の時、先頭にA を付ける
        If apop = 1 Then pa = "A "

        ' POPユーザーパスワードを設定する
        pa = pa + ppw
        ' 作業フォルダの設定
        fp = "c:\"

        ' SMTPサーバー前にPOP認証する場合
        If ck = 1 Then

            ' IPアドレスが設定されていない場合、取得して設定する
            If sn = "" Then
                ' With CheckM set to 1 and no stored address, the server name is resolved once and
                ' saved by an UPDATE with no WHERE clause, so every row of 自店情報 receives it and
                ' later calls use the stored address.
                sn = gfGetIPAddress(id)
                wkI = "UPDATE 自店情報 SET POPIP" + " = '" + Replace(sn, "'", "''") + "'"
                gvConnectM.Execute(wkI)
            End If

            ' 設定されている時
            If sn <> "" Then
                ' A resolved or stored address replaces the server name as the connection target.
                id = sn       ' サーバーのIPアドレスを設定する
            End If
        End If


        ' POPによるメールの受信確認
        nm = "STAT"
        rm = mdlPublicAPI.RcvMail(id, pc, pa, nm, fp)

        ' 戻る値が配列の場合は空文字を返す
        If IsArray(rm) Then
            gfPOPbeforeSMTP = ""
        Else
            gfPOPbeforeSMTP = rm
        End If

        ' インスタンス解放
        rs = Nothing

    End Function


    '***************************************************************************
    ' 関数名 : gf時間編集
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   tm  : 時間(XXXX)
    '   OUTPUT  gf時間編集  : 時間編集(XX:XX)
    '***************************************************************************
    Public Function gf時間編集(ByVal tm As String) As String
        ' tm is HHMM; its first two and last two characters become "HH:MM", so "0930" gives
        ' "09:30". Empty input returns "".
        If tm = "" Then
            gf時間編集 = ""
            Exit Function
        Else
            gf時間編集 = Left(tm, 2) & ":" & Right(tm, 2)
        End If


        Exit Function

    End Function
    '***************************************************************************
    ' 関数名 : gfPrinterLocateC
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 指定座標への移動
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   "x"  : 
    '           "y"  : 
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfPrinterLocateC(Optional ByVal x As Object = Nothing, _
                                     Optional ByVal Y As Object = Nothing) _
                                As String

        ' Builds an escape sequence: ESC, "x", the x coordinate as three digits, ESC, "y" and the
        ' y coordinate. Right keeps only the last three digits, so 5 gives "005" and 1234 gives
        ' "234"; an omitted coordinate gives "000".
        gfPrinterLocateC = ChrW(&H1B) & "x" & Right("000" & x, 3) & ChrW(&H1B)
        gfPrinterLocateC = gfPrinterLocateC & "y" & Right("000" & Y, 3)


    End Function
    '***************************************************************************
    ' 関数名 : gfGetSMTP認証
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetSMTP認証() As String

        '■初期処理
        Dim rs As New ADODB.Recordset
        ' Builds "TAB id:password TAB method" from the SMTP settings in the first row of 自店情報. An
        ' empty ID or password returns Nothing, and an SMTPType outside 0 to 2 also leaves the
        ' result as Nothing.
        Dim mui As String       'MailUserID
        Dim mpa As String       'MailPassWord
        Dim mty As Int16        'MailType:パスワードタイプ        0=USER/PASS　1=CRAM-MD5　2=PLAIN
        Dim lg As String

        '■初期値の取得
        ' 自店情報のオープン
        rs.Open("自店情報", gvConnectM)

        ' SMTP認証用　ID / PASS　読込
        With rs
            mui = .Fields("SMTPID").Value
            mpa = .Fields("SMTPPASS").Value
            mty = .Fields("SMTPType").Value

            .Close()
        End With


        ' idかpaが未設定の時は、取得せずに終了する
        If mui = "" Or mpa = "" Then Exit Function


        ' SMTPサーバが用いる認証方式と、ID/パスワードを設定する
        ' 0=USER／PASS ・ 1=CRAM-MD5 ・ 2=PLAIN

        Select Case mty
                ' USER／PASS （通称:LOGIN）

            Case 0
                lg = ChrW(&H9) & mui & ":" & mpa & ChrW(&H9) & "LOGIN"

                ' CRAM-MD5 （通称:CRAM）
            Case 1
                lg = ChrW(&H9) & mui & ":" & mpa & ChrW(&H9) & "CRAM-MD5"

                ' PLAIN
            Case 2
                lg = ChrW(&H9) & mui & ":" & mpa & ChrW(&H9) & "PLAIN"
        End Select

        gfGetSMTP認証 = lg

        ' インスタンス解放
        rs = Nothing

        Exit Function

    End Function
    '***************************************************************************
    ' 関数名 : gfGetConnectString
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 接続文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   f   : ファイル名
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetConnectString(ByVal f As String) As String
        ' Connection string for a file f under gvDataPath through the Jet OLE DB 4.0 provider,
        ' including the fixed database password these files are opened with.
        Dim lg As String

        lg = "Provider=Microsoft.Jet.OLEDB.4.0;"
        lg = lg & "Data Source=" & gvDataPath & f & ";"
        lg = lg & "Jet OLEDB:Engine Type=5;"
        lg = lg & "Jet OLEDB:Database Password=<DB_PASSWORD>;"

        gfGetConnectString = lg

        Exit Function

    End Function
    '***************************************************************************
    ' 関数名 : gfGetConnectStringS
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 接続文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   ui  : ユーザーID
    '           pw  : パスワード
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetConnectStringS(ByVal ui As String, ByVal pw As String) As String

        ' Connection string for SQLOLEDB at gvServer. ui and pw are inserted as given, so a
        ' semicolon inside either would end its value early.
        Dim lg As String
        Dim si As Boolean

        si = False

        lg = "Provider=SQLOLEDB;"
        lg = lg & "Network Address=" & gvServer & ";"
        lg = lg & "uid=" & ui & ";"
        lg = lg & "pwd=" & pw & ";"


        gfGetConnectStringS = lg

        Exit Function

    End Function
    '***************************************************************************
    ' 関数名 : gfCharToStr
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 16進の数値文字を文字に変換する。
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   st  : 数値文字
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCharToStr(ByVal st As String) As String
        ' 変数定義
        Dim cn As Int16
        ' Reverses gfStrToChar for two-digit codes: each pair of hex digits becomes one character
        ' through Chr, so "4131" gives "A1" and "00" gives "". Codes longer than two digits cannot
        ' be read back here.
        Dim wl As Int16

        st = Trim(st)

        ' 文字数の取得
        wl = Len(st) / 2

        gfCharToStr = ""
        If st = "00" Then gfCharToStr = "" : Exit Function

        For cn = 1 To wl
            gfCharToStr = gfCharToStr + Chr("&H" + Mid(st, cn * 2 - 1, 2))
        Next cn

        Exit Function

    End Function


    ''' <summary>
    ''' Drops every object on gvConnectW whose name begins with "L_", issuing DROP VIEW for each, so
    ''' all such objects are expected to be views.
    ''' </summary>
    Private Sub DeleteViewF()

        Dim rs As New ADODB.Recordset
        Dim ln As String

        ln = "      SELECT name, type FROM sysobjects"
        ln = ln & " WHERE LEFT(name, 2) = 'L_'"
        rs.Open(ln, gvConnectW)

        Do Until rs.EOF
            ln = "DROP VIEW " & rs.Fields("Name").Value
            gvConnectW.Execute(ln)
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

    End Sub


    '***************************************************************************
    ' 関数名 : gfDetachDB
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfDetachDB() As Boolean


        ' Detaches the four databases LBD, LBM, LBS and LBH from the server. It first drops the L_
        ' views and then waits for other hosts to disconnect. It returns False when another host
        ' is using the databases, and ends the program after ten waits.
        Dim cn As New ADODB.Connection
        Dim gc As String
        Dim st As Single
        Dim et As Int16
        Dim rt As Int16

        DeleteViewF()

        '他の端末でDBが接続されていないか確認する
        '最大30秒待ち
        '30秒後またDBが接続されていたらこの処理を異常終了
        Do
            System.Windows.Forms.Application.DoEvents()
            ' ConnectCheck returns -1 when another host is using the databases, 0 when none is
            ' connected, and 1 otherwise; only 1 leads to another wait.
            rt = ConnectCheck()
            If rt = -1 Then
                MsgBox("他のコンピュータのYEBISUを終了してください！！", MsgBoxStyle.Critical, "Label Canvas")
                Return False
            ElseIf rt = 0 Then
                Exit Do
            End If
            ' Timer counts seconds since midnight. This inner loop spins for just over three
            ' seconds while DoEvents keeps the window responsive.
            st = DateAndTime.Timer
            Do
                System.Windows.Forms.Application.DoEvents()
                If (DateAndTime.Timer - st) > 3 Then
                    Exit Do
                End If
            Loop
            et = et + 1
            ' Ten waits of about three seconds make the thirty-second limit; after that the
            ' program ends without detaching.
            If et >= 10 Then
                MsgBox("タイムアウトしました！！", MsgBoxStyle.Critical, "Label Canvas")
                End
            End If
        Loop
        ' A separate connection using the stored server login runs sp_detach_db once for each
        ' database.
        gc = gfGetConnectStringS(mdlPublicVariant.gvUserID, mdlPublicVariant.gvPasswd)

        cn.ConnectionString = gc
        cn.Open()
        cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        cn.Execute("EXEC sp_detach_db 'LBD'")
        cn.Execute("EXEC sp_detach_db 'LBM'")
        cn.Execute("EXEC sp_detach_db 'LBS'")
        cn.Execute("EXEC sp_detach_db 'LBH'")
        cn.Close()
        cn = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Reports who else is using the four databases, after removing this host's own sessions so
    ''' they cannot block the caller. It returns -1 when any other host is connected to them, and
    ''' otherwise 1 or 0 depending on whether any W_接続 row names one of them.
    ''' </summary>
    Private Function ConnectCheck() As Int16

        'このシステムを起動している他の端末がある場合は-1を返す
        Dim rs As New ADODB.Recordset
        Dim ln As String

        ' 接続状態作業テーブルの作成
        W_接続_MakeTable()

        ' 現在の接続状態を反映
        rs.Open("sp_who", gvConnectW, , , ADODB.CommandTypeEnum.adCmdStoredProc)
        ' sp_who lists every server session; the work table was rebuilt just before, so each call
        ' starts from an empty table.
        With rs
            Do Until .EOF
                'デバッグ用
                System.Diagnostics.Debug.Print(.Fields("loginame").Value & " " & .Fields("Dbname").Value)

                ' Label Canvas のデータベースを使用している自端末の接続は、
                ' ログインIDにかかわらず切断する
                If Trim(.Fields("HostName").Value) = gvHostName And (.Fields("Dbname").Value = "LBD" Or _
                                                                     .Fields("Dbname").Value = "LBM" Or _
                                                                     .Fields("Dbname").Value = "LBS" Or _
                                                                     .Fields("Dbname").Value = "LBH") Then
                    ' Any session from this host on one of the four databases is ended with KILL,
                    ' whatever its login, so the program's own connections cannot hold the
                    ' databases open.
                    gvConnectW.Execute("KILL " & .Fields("spid").Value)
                End If

                ' Sessions from other hosts are copied into W_接続, with their values inserted
                ' directly into the SQL text and cmd left empty.
                If Trim(.Fields("HostName").Value) <> gvHostName Then
                    ' 端末名がローカルマシン名と異なるクライアントを登録する
                    ln = "INSERT INTO W_接続 VALUES ("
                    ln = ln & "        " & .Fields("spid").Value
                    ln = ln & "   ,   '" & .Fields("loginame").Value & "'"
                    ln = ln & "   ,   '" & .Fields("HostName").Value & "'"
                    ln = ln & "   ,   '" & .Fields("Dbname").Value & "'"
                    ln = ln & "   ,   ''"
                    ln = ln & ")"
                    gvConnectW.Execute(ln)
                End If

                .MoveNext()
            Loop
            .Close()
        End With

        ' 他機器で Label Canvas のデータベースを使用しているクライアントの台数をカウント
        ln = "      SELECT * FROM W_接続"
        ln = ln & " WHERE NOT hostname = '" & gvHostName & "'"
        ln = ln & "   AND (dbname = 'LBD'"
        ln = ln & "     OR dbname = 'LBM'"
        ln = ln & "     OR dbname = 'LBS'"
        ln = ln & "     OR dbname = 'LBH'"
        ln = ln & "       )"

        rs.Open(ln, gvConnectW)
        With rs
            ' Any other host on the four databases makes the result -1, which the caller treats as
            ' a hard stop.
            If Not .EOF Then
                ConnectCheck = -1
            End If
            .Close()
        End With

        If ConnectCheck = -1 Then
            '起動している場合は-1を返して終了
        Else
            ' このシステムを起動している端末数をカウント
            ln = "      SELECT * FROM W_接続"
            ln = ln & " WHERE dbname = 'LBD'"
            ln = ln & "    OR dbname = 'LBM'"
            ln = ln & "    OR dbname = 'LBS'"
            ln = ln & "    OR dbname = 'LBH'"

            rs.Open(ln, gvConnectW)
            With rs
                ' This query filters by the four database names only, with no host filter: any row
                ' gives 1, and no rows give 0.
                If Not .EOF Then
                    ConnectCheck = 1
                Else
                    ConnectCheck = 0
                End If
                .Close()
            End With

            rs = Nothing
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Drops W_接続 if it exists and creates it again in a single batch, so the table always starts
    ''' empty. Its five columns match the order of the INSERT in ConnectCheck.
    ''' </summary>
    Private Sub W_接続_MakeTable()

        Dim ln As String

        ' テーブルの削除
        ln = " IF EXISTS (SELECT name FROM sysobjects WHERE name = 'W_接続' AND type = 'U ')"
        ln = ln & "     BEGIN"
        ln = ln & "         DROP TABLE W_接続"
        ln = ln & "     END"

        ' テーブルの作成
        ln = ln & " CREATE TABLE W_接続("
        ln = ln & "       spid       integer"
        ln = ln & "   ,   loginame   varchar(128)"
        ln = ln & "   ,   hostname   varchar(128)"
        ln = ln & "   ,   dbname     varchar(128)"
        ln = ln & "   ,   cmd        varchar(16)"
        ln = ln & " )     "
        gvConnectW.Execute(ln)

        Exit Sub

    End Sub


    '***************************************************************************
    ' 関数名 : gfStartServer
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfStartServer() As Boolean

        ' 変数定義
        Dim svr As Object
        ' Starts the local server through the late-bound SQLDMO.SQLServer object, using the host
        ' name and the stored login; True means the server was started.
        Dim ln As String

        ' ベースオブジェクトの作成
        On Error GoTo ErrorHandler
        svr = CreateObject("SQLDMO.SQLServer")
        ' ローカルサーバーシステムの起動
        svr.Start(True, gvHostName, gvUserID, gvPasswd)

        gfStartServer = True
        Exit Function

ErrorHandler:

        ' Error 440 is the runtime's automation error. Here it is treated as success, and the
        ' current login is saved to every row of the システム table; any other error returns False.
        If Err.Number = 440 Then
            ln = "UPDATE システム SET AddUserID = '" & Replace(gvUserID, "'", "''") & "'"
            ln = ln & "            , AddPASSWD = '" & Replace(gvPasswd, "'", "''") & "'"
            gvConnectY.Execute(ln)
            gfStartServer = True
        End If

        Exit Function

    End Function


    '***************************************************************************
    ' 関数名 : gfCheckConnectDB
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCheckConnectDB() As Boolean


        ' 変数定義
        Dim cn As New ADODB.Connection
        ' Loads the stored login into gvUserID and gvPasswd, asks for it through ServerLoginInput
        ' when both are empty, and proves it by opening and closing a connection. Failures are
        ' sorted by error number in the handler.
        Dim gc As String
        Dim rs As New ADODB.Recordset
        Dim ln As String

        On Error GoTo ErrorHandler
        ln = "SELECT * FROM システム"
        rs.Open(ln, gvConnectY)
        With rs
            If Not .EOF Then
                gvUserID = .Fields("ADDUSERID").Value
                gvPasswd = .Fields("ADDPASSWD").Value
            End If
            .Close()
        End With
        rs = Nothing

        If gvUserID = "" And gvPasswd = "" Then
            ' ローカルサーバーログイン入力フォームの表示
            ServerLoginInput.ShowDialog()
            ' ローカルサーバーログイン入力フォームの解放
            ServerLoginInput.Dispose()
        End If

        cn.ConnectionString = gfGetConnectStringS(gvUserID, gvPasswd)
        cn.Open()
        cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cn.Close()
        cn = Nothing

        gfCheckConnectDB = True

        Exit Function

ErrorHandler:

        cn = Nothing
        ' This error number leads to an attempt to start the local server. A successful start is
        ' reported as True without opening the connection again.
        If Err.Number = -2147467259 Then
            If Not gfStartServer() Then
                MsgBox("データベースサーバが見つかりません！！", MsgBoxStyle.Critical, "Label Canvas")
            Else
                gfCheckConnectDB = True
            End If
        Else
            ' This number is reported to the user as a failed server login and returns False; any
            ' other error shows a message and ends the program.
            If Err.Number = -2147217843 Then
                MsgBox("サーバーのログインに失敗しました！！", MsgBoxStyle.Critical, "Label Canvas")
            Else
                MsgBox("error：" & ErrorToString(Err.Number) & _
                  "(" & CStr(Err.Number) & ")")
                End
            End If
        End If

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : PassCheck1
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Private Function PassCheck1() As Boolean

        ' 変数定義
        Dim cn As New ADODB.Connection
        ' Reads the administrative login into gvAddUserID and gvAddPASSWD, prompting for it when
        ' both are empty. It then connects with that login and creates the gvUserID login with
        ' sysadmin membership.
        Dim gc As String
        Dim rs As New ADODB.Recordset
        Dim ln As String


        On Error GoTo ErrorHandler
        ln = "SELECT * FROM システム"
        rs.Open(ln, gvConnectY)
        With rs
            If Not .EOF Then
                gvAddUserID = .Fields("ADDUSERID").Value
                gvAddPASSWD = .Fields("ADDPASSWD").Value
            End If
            .Close()
        End With
        rs = Nothing

        If gvAddUserID = "" And gvAddPASSWD = "" Then
            ' ローカルサーバーログイン入力フォームの表示
            ServerLoginInput.ShowDialog()
            ' ローカルサーバーログイン入力フォームの解放
            ServerLoginInput.Dispose()
            ' gvReturnVal holds "CANCEL" after the dialog has been cancelled, and the program then
            ' stops.
            If gvReturnVal = "CANCEL" Then
                End
                Exit Function
            End If
        End If

        gc = gfGetConnectStringS(gvAddUserID, gvAddPASSWD)

        cn.ConnectionString = gc
        cn.Open()
        cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Both values have their quotes doubled because they sit inside string literals in the
        ' procedure call.
        ln = "sp_addlogin '" & Replace(gvUserID, "'", "''") & "', '" & Replace(gvPasswd, "'", "''") & "';"
        cn.Execute(ln)

        ln = "sp_addsrvrolemember '" & Replace(gvUserID, "'", "''") & "','sysadmin';"
        cn.Execute(ln)

        cn.Close()
        cn = Nothing

        PassCheck1 = True

        Exit Function

ErrorHandler:

        ' A failed administrative login returns False quietly; any other error shows a message and
        ' ends the program.
        If Err.Number = -2147217843 Then
            cn = Nothing
            Exit Function
        Else
            MsgBox("error：" & ErrorToString(Err.Number) & _
               "(" & CStr(Err.Number) & ")")
            End
        End If

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfMakeIpAddressParam
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : IPアドレス値
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   ips : IPアドレス文字列(3桁ずつ)
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfMakeIpAddressParam(ByVal ips As String) As Int32

        ' ips holds four three-digit groups, each from 0 to 255, which are packed into one Int32
        ' with the first group in the highest byte.
        Dim IpSplit(3) As Byte
        gfMakeIpAddressParam = 0

        IpSplit(0) = gfVal(Mid(ips, 1, 3))
        IpSplit(1) = gfVal(Mid(ips, 4, 3))
        IpSplit(2) = gfVal(Mid(ips, 7, 3))
        IpSplit(3) = gfVal(Mid(ips, 10, 3))

        ' The top bit of the first group cannot be added by multiplication, because 128 ×
        ' &H1000000 overflows Int32. It is set as the sign bit instead, and only the lower 7 bits
        ' are multiplied. A first group of 200 sets the sign bit and adds 72 × &H1000000.
        If (IpSplit(0) And &H80) > 0 Then
            gfMakeIpAddressParam = &H80000000
        End If

        ' The lower three groups are shifted into place by multiplying by &H10000, &H100 and 1.
        gfMakeIpAddressParam = gfMakeIpAddressParam + (IpSplit(0) And &H7F) * &H1000000
        gfMakeIpAddressParam = gfMakeIpAddressParam + (IpSplit(1) And &HFF) * &H10000
        gfMakeIpAddressParam = gfMakeIpAddressParam + (IpSplit(2) And &HFF) * &H100
        gfMakeIpAddressParam = gfMakeIpAddressParam + (IpSplit(3) And &HFF)

    End Function


    '***************************************************************************
    ' 関数名 : gfCnvMltVol
    ' 機能 : ファイルを暗号化して分割出力する。
    ' 
    ' 
    ' 返り値 : 分割ファイル数（エラーの場合 -1）
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCnvMltVol(ByVal infnm As String, _
                                ByVal outfnm As String, _
                                ByVal outsize As Int32, _
                                ByVal f As String, _
                                ByVal fc As Int16) As Int16

        ' 変数定義
        Dim pos As Int32
        ' Splits infnm into numbered part files named after outfnm and obscures each byte on the
        ' way. The input is read in blocks of at most 32000 bytes, each byte gets the offset for
        ' its position modulo 10 added with wrap past 255, and blocks go whole into parts of at
        ' most outsize bytes. The result is the number of parts written, or -1 on any failure.
        Dim fnm As String
        Dim rfn As Int32
        Dim wfn As Int32
        Dim fsz As Int32
        Dim cnt As Int32
        Dim get_size As Int32
        Dim fd As Int32
        Dim xl As Int16
        Dim xd2() As Int16 = New Int16(9) {}
        Dim i As Int32
        Dim FirstTime As Boolean = True

        ' 暗号シーケンス
        xd2(0) = 30
        xd2(1) = 25
        xd2(2) = 24
        xd2(3) = 88
        xd2(4) = 53
        xd2(5) = 76
        xd2(6) = 18
        xd2(7) = 37
        xd2(8) = 31
        xd2(9) = 26

        ' エラーの場合の戻り値
        gfCnvMltVol = -1

        '//////////////////////////////////////////////////
        '// 引数チェック
        '//////////////////////////////////////////////////

        ' 分割サイズが 32000 より小さい場合
        If outsize < 32000 Then
            ' An outsize below 32000 is refused because a whole 32000-byte block must fit into one
            ' part.
            MsgBox("分割サイズが 32000 未満です。" & vbLf & _
                   "32000 以上を指定して下さい。", vbExclamation, "CnvMltVol()")
        Else

            '//////////////////////////////////////////////////
            '// 入力ファイルのオープン
            '//////////////////////////////////////////////////
            ' エラーを無視する
            On Error Resume Next
            ' ファイルナンバーの取得
            rfn = FreeFile()
            ' ファイルのオープン
            FileOpen(rfn, infnm, OpenMode.Input, , , 32000)

            ' エラーの確認
            If Err.Number Then

                ' エラーメッセージの表示
                MsgBox("入力ファイルのオープンに失敗しました。" & vbLf & _
                       " for input infnm = " & infnm, vbExclamation, "CnvMltVol()")

            Else
                ' ファイルの閉じ
                FileClose(rfn)
                ' エラーのクリア
                Err.Clear()

                ' ファイルナンバーの取得
                rfn = FreeFile()
                ' ファイルのオープン（バイナリ入力モード）
                FileOpen(rfn, infnm, OpenMode.Binary, , , 32000)

                ' エラーの確認
                If Err.Number Then

                    ' エラーメッセージの表示
                    MsgBox("入力ファイルのオープンに失敗しました。" & vbLf & _
                           "for binary infnm = " & infnm, vbExclamation, "CnvMltVol()")

                Else
                    '//////////////////////////////////////////////////
                    '// 分割出力ファイルのオープン
                    '//////////////////////////////////////////////////
                    ' 拡張子の開始位置を算出
                    pos = InStrRev(outfnm, ".")

                    ' 拡張子がない場合
                    If pos = 0 Then
                        ' Only the part of outfnm before its last dot is used as the base name,
                        ' and parts always get the ".dat" extension; a name with no dot returns
                        ' -1.
                        Exit Function
                    End If

                    ' 拡張子で分ける
                    fnm = Left(outfnm, pos - 1)

                    ' 使用ファイルカウント
                    fd = 1

                    ' 分割出力ファイルのオープン
                    wfn = OpenMltFile(fnm, fd, False)

                    ' 失敗した場合
                    If wfn = 0 Then

                        ' ファイルの閉じ
                        FileClose(rfn)

                    Else

                        '////////////////////////////////////////////////////////////////
                        '// 分割出力ファイル作成
                        '////////////////////////////////////////////////////////////////
                        ' 読込残りサイズの取得
                        fsz = CInt(LOF(rfn))
                        ' 書込めたサイズ(総バイト数)
                        cnt = 0
                        ' 1 byte でもあるなら実行
                        While fsz >= 1

                            ' 今回の読込サイズを初期化
                            get_size = fsz

                            ' 今回の読込みサイズが 32000 より大きい場合
                            If get_size > 32000 Then
                                ' 読込サイズを 32000 に設定
                                get_size = 32000
                            End If

                            Dim x As Int16
                            ' The arrays are sized to this block so that FileGet reads exactly
                            ' get_size bytes and FilePut writes the same number.
                            Dim xd(get_size - 1) As Byte
                            Dim xe(get_size - 1) As Byte

                            ' ファイルの読込み
                            FileGet(rfn, xd)

                            Dim cc As Int16
                            ' First block only: the decimal digits of fc overwrite its first bytes
                            ' with the raw values 0 to 9, so fc 12 puts 1 and 2 in bytes 0 and 1.
                            ' gfCnvSglVol reads the first ten bytes back as the part count,
                            ' skipping bytes equal to 32, so the remaining bytes among the first
                            ' ten must be spaces for the count to come back as fc.
                            If FirstTime Then
                                FirstTime = False
                                cc = Len(Trim(CStr(fc)))
                                'ファイル種類IDを先頭に設定する
                                For x = 1 To cc
                                    xd(x - 1) = CByte(Mid(CStr(fc), x, 1))
                                Next
                            End If

                            ' 暗号化処理
                            For i = 0 To UBound(xd)

                                ' xl is Int16, so the sum can exceed 255 before it is wrapped: a
                                ' byte of 250 with an offset of 10 gives 260, which is stored as
                                ' 4.
                                xl = xd(i) + xd2(i Mod 10)
                                If xl > 255 Then
                                    xl = xl - 256
                                End If

                                xe(i) = xl

                            Next

                            ' 分割ファイル残りサイズをオーバーしている場合
                            If cnt + get_size > outsize Then

                                ' 出力ファイルの閉じる
                                FileClose(wfn)

                                ' 使用ファイルナンバーのインクリメント
                                fd = fd + 1
                                ' 分割ファイルのオープン
                                wfn = OpenMltFile(fnm, fd, False)

                                ' オープンエラーの場合
                                If wfn = 0 Then
                                    ' 入力ファイルの閉じ
                                    FileClose(rfn)
                                    ' Just before this, a block that would take the current part
                                    ' past outsize closes the part, opens the next number and
                                    ' resets cnt. With outsize 100000, three 32000-byte blocks
                                    ' fill a part and the fourth starts the next one. If the next
                                    ' part cannot be opened, the result stays -1.
                                    Exit Function
                                End If

                                ' 書込めたサイズ(総バイト数)の初期化
                                cnt = 0
                            End If

                            ' ファイルへの書込み
                            FilePut(wfn, xe)
                            ' 書込めたサイズ(総バイト数)の計算
                            cnt += get_size
                            ' 読込(残り)サイズの計算
                            fsz -= get_size

                        End While

                        '//////////////////////////////////////////////////
                        '// 分割出力ファイルの閉じ
                        '//////////////////////////////////////////////////
                        FileClose(wfn)

                        '//////////////////////////////////////////////////
                        '// 入力ファイルの閉じ
                        '//////////////////////////////////////////////////
                        FileClose(rfn)

                        ' エラーの無効化
                        On Error GoTo 0

                        '//////////////////////////////////////////////////
                        '// 処理正常終了
                        '//////////////////////////////////////////////////
                        ' 戻り値に処理済ファイル数を設定
                        gfCnvMltVol = fd

                    End If
                End If
            End If
        End If

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : OpenMltFile
    ' 機能 : 分割ファイルをオープンする。
    ' 
    ' 
    ' 返り値 : ファイル番号（エラーの場合 0）
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Private Function OpenMltFile(ByVal outfnm As String, _
                                 ByVal no As Integer, _
                                 ByVal chk As Boolean) As Int32

        ' 変数定義
        Dim fnm As String
        ' Opens part number no of base name outfnm as a binary file and returns its file number,
        ' or 0 on failure. The name gets the number as three digits plus ".dat", so base "data"
        ' with no 7 becomes "data007.dat"; numbers above 999 are refused. In write mode an
        ' existing part is deleted first, because binary mode writes over an existing file without
        ' shortening it.
        Dim fn As Integer

        ' エラーの場合
        OpenMltFile = 0

        ' ファイル作成番号が 999 より大きい場合
        If no > 999 Then
            MsgBox("分割ファイルが 999 を越えました。" & vbLf & _
                   "outfnm = " & outfnm, vbExclamation, "OpenMltFile()")

        Else
            ' 追加する連番を作成する
            fnm = outfnm & Right("000" & LTrim(Str(no)), 3) & ".dat"

            ' エラーを無視する
            On Error Resume Next

            ' チェックのみの場合
            If chk Then

                ' ファイルナンバーの取得
                fn = FreeFile()
                ' In check mode the part is first opened for input, which fails when the file is
                ' missing, whereas binary mode would create it; so only parts that already exist
                ' are opened.
                FileOpen(fn, fnm, OpenMode.Input, , , 32000)

                ' 分割ファイルが存在しない場合
                If Err.Number Then
                    Exit Function
                End If

                FileClose(fn)

            Else

                ' 分割出力ファイルが存在する場合
                If Dir(fnm) <> "" Then
                    ' 出力ファイルの削除
                    Kill(fnm)

                End If
            End If

            ' ファイルナンバーの取得
            fn = FreeFile()
            ' ファイルのオープン
            FileOpen(fn, fnm, OpenMode.Binary, , , 32000)
            ' 出力するファイルがオープンできない場合
            If Err.Number Then
                ' エラーメッセージの表示
                MsgBox("分割ファイルのオープンに失敗しました。" & vbLf & _
                       "fnm = " & fnm, vbExclamation, "OpenMltFile()")

            Else

                ' 外部関数への値戻し
                OpenMltFile = fn

            End If
        End If

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfCnvSglVol
    ' 機能 : 分割ファイルを復号して結合する。
    ' 
    ' 
    ' 返り値 : True
    '          False
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfCnvSglVol(ByVal infnm As String, _
                                ByVal outfnm As String) As Boolean

        ' 変数定義
        Dim x As Int16
        ' Joins the parts named after infnm's base and numbered from 001 into outfnm, subtracting
        ' the same offsets that gfCnvMltVol added. The number of parts comes from the first ten
        ' decoded bytes, and True is returned once the loop ends.
        Dim xl As Int16
        Dim pos As Int32
        Dim fnm As String
        Dim wfn As Int32
        Dim rfn As Int32
        Dim fsz As Int32
        Dim get_size As Int32
        Dim fd As Int32
        Dim xd2() As Int16 = New Int16(9) {}
        Dim mfn As Int16
        Dim FirstTime As Boolean = True

        ' 暗号シーケンス
        xd2(0) = 30
        xd2(1) = 25
        xd2(2) = 24
        xd2(3) = 88
        xd2(4) = 53
        xd2(5) = 76
        xd2(6) = 18
        xd2(7) = 37
        xd2(8) = 31
        xd2(9) = 26


        ' エラーの場合の戻り値
        gfCnvSglVol = False

        '//////////////////////////////////////////////////
        '// 分割入力ファイルのオープン
        '//////////////////////////////////////////////////
        pos = InStrRev(infnm, ".")
        If pos = 0 Then
            Exit Function
        End If

        ' 拡張子で分割
        fnm = Left(infnm, pos - 1)

        ' 分割ファイルのオープン
        mfn = 1000
        fd = 1
        ' Check mode makes OpenMltFile return 0 when part 001 does not exist.
        wfn = OpenMltFile(fnm, fd, True)

        Dim fc As String

        ' オープンエラーの場合
        If wfn = 0 Then
            ' エラーメッセージの表示
            MsgBox("分割ファイルが見つかりません。" & vbLf & _
                   "infnm = " & infnm, vbExclamation, "CnvSglVol()")
        Else

            '//////////////////////////////////////////////////
            '// 出力ファイルのオープン
            '//////////////////////////////////////////////////
            ' エラーを無視する
            On Error Resume Next

            ' ファイルナンバーの取得
            rfn = FreeFile()
            ' ファイルのオープン
            FileOpen(rfn, outfnm, OpenMode.Binary, , , 32000)

            ' エラーの確認
            If Err.Number Then
                ' 入力ファイルの閉じ
                FileClose(wfn)
                ' エラーメッセージの表示
                MsgBox("統合ファイルのオープンに失敗しました。" & vbLf & _
                       "outfnm = " & outfnm, vbExclamation, "CnvSglVol()")
            Else

                '//////////////////////////////////////////////////
                '// 結合処理
                '//////////////////////////////////////////////////
                pos = 0
                ' Each pass copies one whole part in blocks of up to 32000 bytes and then opens
                ' the next number.
                While pos <= mfn - 1
                    ' 読込残りサイズの取得
                    fsz = CInt(LOF(wfn))
                    ' 1 byte でもあるなら実行
                    While fsz >= 1
                        ' 今回の読込サイズを初期化
                        get_size = fsz
                        ' 今回の読込みサイズが 32000 より大きい場合
                        If get_size > 32000 Then
                            ' 読込サイズを 32000 に設定
                            get_size = 32000
                        End If

                        Dim xd8(get_size - 1) As Byte
                        Dim xd9(get_size - 1) As Byte

                        ' ファイルの読込み
                        FileGet(wfn, xd8)

                        ' 復号処理
                        For xl = 0 To UBound(xd8)

                            ' Inverse of the encoding step: the offset for the same position
                            ' modulo 10 is subtracted, and 256 is added when the result is
                            ' negative. Positions restart at 0 in every block, as they did when
                            ' encoding, and this lines up because every part holds whole
                            ' 32000-byte blocks.
                            x = xd8(xl) - xd2(xl Mod 10)

                            If x < 0 Then
                                x += 256
                            End If
                            xd9(xl) = CByte(x)

                        Next


                        If FirstTime Then
                            FirstTime = False
                            '先頭の10バイトから分割ファイル数を取得する
                            For xl = 0 To 9
                                ' The decimal text of each of the first ten decoded bytes is
                                ' joined, skipping bytes equal to 32: bytes 1 and 2 followed by
                                ' eight spaces give "12", so twelve parts are read.
                                fc = fc & IIf(xd9(xl) = 32, "", xd9(xl))
                            Next

                            mfn = CShort(gfVal(fc))
                        End If

                        ' ファイルへの書込み
                        FilePut(rfn, xd9)
                        ' 読込(残り)サイズの計算
                        fsz -= get_size

                    End While

                    ' 入力ファイルの閉じる
                    FileClose(wfn)

                    ' 使用ファイルナンバーのインクリメント
                    fd = fd + 1
                    ' 分割入力ファイルのオープン
                    wfn = OpenMltFile(fnm, fd, True)

                    pos += 1

                End While

                ' ファイルの閉じ
                FileClose(rfn)
                ' The FileClose with no arguments on the next line closes every file opened
                ' through the runtime, including any the caller had open.
                FileClose(wfn)

                ' ファイルのクローズ
                FileClose()

                ' エラーの無効化
                On Error GoTo 0

                '//////////////////////////////////////////////////
                '// 処理正常終了
                '//////////////////////////////////////////////////
                gfCnvSglVol = True

            End If
        End If

        Exit Function

    End Function


    ''' <summary>
    ''' Rounds up to the next whole number. Int floors toward negative infinity, so any remainder
    ''' above zero adds 1: 2.1 gives 3, 2 stays 2, and -2.5 floors to -3 and gives -2.
    ''' </summary>
    Public Function gfIntUp(ByVal v As Decimal) As Decimal

        Dim x As Decimal
        x = v - Int(v)

        If x > 0 Then
            gfIntUp = Int(v) + 1
        Else
            gfIntUp = Int(v)
        End If

    End Function


    '***************************************************************************
    ' 関数名 : gfGetIPAddress
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : IPアドレス
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   nm  : ホスト名
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetIPAddress(ByVal nm As String) As String


        Dim post As String

        Return post

    End Function

    '***************************************************************************
    ' 関数名 : gfTimeToStr
    ' 機能 : 時間を文字列変換する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfTimeToStr() As String

        ' 時間を文字列変換する
        gfTimeToStr = VB6.Format(TimeOfDay, "hhmmss")

        Exit Function

    End Function

    '***************************************************************************
    ' 関数名 : gfTimeToStrMS
    ' 機能 : 時間をミリ秒まで含めて文字列変換する
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfTimeToStrMS() As String

        ' Returns HHmmss followed by hundredths of a second. Bytes 9 to 14 of the 14-character
        ' timestamp are the time, and 123 ms divided by 10 gives 12.3, which is stored as 12 and
        ' appended as "12".
        Dim dt As DateTime = DateTime.Now
        Dim wm As Integer
        Dim wd As String

        wm = dt.Millisecond / 10

        wd = gfStrMid(dt.ToString("yyyyMMddHHmmss"), 9, 6) + gfRight("00" & wm, 2)


        gfTimeToStrMS = wd

        Exit Function

    End Function

    Public Function gfCheck改行(ByVal s As String) As String


        ' Removes only CR LF pairs; a lone CR or LF stays in the text.
        gfCheck改行 = Replace(s, vbCrLf, "")

        Exit Function

    End Function

    Public Function gfGetUnicode(ByVal s As String) As String
        Dim UnicodeByte() As Byte = System.Text.Encoding.Unicode.GetBytes(s)

        Dim UnicodeString As String = System.Text.Encoding.Unicode.GetString(UnicodeByte)
        gfGetUnicode = s

    End Function

    ''' <summary>
    ''' Byte length in Shift_JIS, the same measure as gfStrLen, but returned as Integer so it has no
    ''' Int16 limit.
    ''' </summary>
    Public Function gfLenB(ByVal stTarget As String) As Integer
        '日本語
        Dim oEncode As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
        Return oEncode.GetByteCount(stTarget)

    End Function

    '***************************************************************************
    ' 関数名 : gfRegisterCount2
    ' 機能 : 画面右下の件数表示作成
    ' 
    ' 
    ' 返り値 : 表示内容
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   tn  : 　テーブル名称
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfRegisterCount2(ByVal tn As String) As String
        ' The table name selects the connection, so tn must be one of the listed names; any other
        ' name leaves cn unset and the query cannot run. The count is formatted 8 wide and
        ' followed by the counter suffix.
        Dim rs As New ADODB.Recordset
        Dim cn As ADODB.Connection
        Dim cnt As Decimal

        Select Case tn
            Case "売上伝票"
                cn = gvConnectD
            Case "従業員マスター", "M_PERSON"
                cn = gvConnectM
            Case "ポイント入力"
                cn = gvConnectD
            Case "DM履歴"
                cn = gvConnectD
        End Select

        ' COUNT(*) returns one row, so the EOF test only guards against an empty result.
        rs.Open("SELECT COUNT(*) AS CNT FROM " & tn, cn)
        With rs
            If Not .EOF Then
                cnt = .Fields("cnt").Value
            End If
            .Close()
        End With

        rs = Nothing


        Return gfCommaEdit(cnt, 8, 0, 0, 0) & "件"


    End Function

    ''' <summary>
    ''' Same byte count as gfLenB, taken through code page 932 and returned as text, so "あ" gives
    ''' "2".
    ''' </summary>
    Public Function gfLenBUnicode(ByVal s As String) As String
        Dim oEncode As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Return oEncode.GetByteCount(s)
    End Function

    ''' <summary>
    ''' Counts characters, not bytes. A length longer than the text returns the whole text, and a
    ''' negative length is rejected by Substring.
    ''' </summary>
    Public Function gfRight(ByVal stTarget As String, _
                                   ByVal iLength As Integer) As String
        If iLength > stTarget.Length Then
            Return stTarget
        End If

        Return stTarget.Substring(stTarget.Length - iLength)

    End Function

    ''' <summary>
    ''' Same rule as gfRight, but taken from the left.
    ''' </summary>
    Public Function gfLeft(ByVal stTarget As String, _
                           ByVal iLength As Integer) As String
        If iLength > stTarget.Length Then
            Return stTarget
        End If

        Return stTarget.Substring(0, iLength)

    End Function

    '***************************************************************************
    ' 関数名 : gfGetControlName
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 名称
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetControlName(ByVal s As String) As String

        ' Returns the text between the first and second underscores, so "txt_Name_1" gives "Name",
        ' and a name with no underscore gives "". A name that contains an underscore must contain
        ' a second one, or the length passed to Substring is negative.
        Dim s1 As Integer = s.IndexOf("_")

        If s1 = -1 Then
            Return ""
        Else
            Dim s2 As Integer = s1 + 1
            Dim s3 As Integer = s.IndexOf("_", s2)
            Return s.Substring(s1 + 1, s3 - s1 - 1)
        End If

    End Function
    '***************************************************************************
    ' 関数名 : gfGetAllControls
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 全てのControl
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetAllControls(ByVal top As Control) As Control()
        ' Lists every control under top in depth-first order, with each control followed by all of
        ' its descendants; top itself is not included.
        Dim controlList As New ArrayList
        'topのコントロールを列挙
        For Each ctl As Control In top.Controls
            'リストに追加
            controlList.Add(ctl)
            '再帰的な繰り返し
            controlList.AddRange(gfGetAllControls(ctl))
        Next

        ' ToArray with the Control type produces a typed array that callers can loop over as
        ' Control.
        Return CType(controlList.ToArray(GetType(Control)), Control())
    End Function


    '***************************************************************************
    ' 関数名 : gfGetYoubi
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 曜日情報
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfGetYoubi(ByVal dt As String) As String
        Dim index As Integer

        ' dt is YYYYMMDD. Weekday with Sunday first returns 1 to 7, so gv曜日 is indexed 0 to 6 and
        ' must begin with Sunday's name.
        index = Weekday(CDate(dt.Substring(0, 4) & "/" & dt.Substring(4, 2) & "/" & dt.Substring(6, 2)), FirstDayOfWeek.Sunday)

        Return mdlPublicVariant.gv曜日(index - 1)

    End Function


    '***************************************************************************
    ' 関数名 : gfMsgBoxP
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 押されたボタン
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfMsgBoxP(ByVal s As String) As Int16

        ' Shows s with the critical icon and a fixed title, and returns the value of the pressed
        ' button as Int16.
        Return MsgBox(s, MsgBoxStyle.Critical, "Label Canvas")
    End Function

    '***************************************************************************
    ' 関数名 : gfMsgBox
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 押されたボタン
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfMsgBox(ByVal msg As String, ByVal id As Integer, ByVal Title As String) As Integer
        ' Passes msg, the style flags and the title straight to MsgBox and returns the button
        ' value; gfMsgBoxB below does the same.
        Return MsgBox(msg, id, Title)
    End Function

    '***************************************************************************
    ' 関数名 : gfMsgBoxB
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 押されたボタン
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfMsgBoxB(ByVal msg As String, ByVal id As Integer, ByVal Title As String) As Integer
        Return MsgBox(msg, id, Title)
    End Function

    '***************************************************************************
    ' 関数名 : gfFormat
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfFormat(ByVal s As String, ByVal s2 As String) As String
        '0パディング
        Return Right(s2 & CStr(gfVal(Trim(s))), gfStrLen(s2))
    End Function

    '***************************************************************************
    ' 関数名 : Modules43
    ' 機能 : モジュラス43のチェックデジットを付加する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function Modules43(ByVal v As String) As String
        ' Appends the modulus-43 check character. Each character's 0-based position in the
        ' 43-character table is summed, and the character at position sum modulo 43 is added. "AB"
        ' sums 10 + 11 = 21, position 21 is "L", and the result is "ABL". Characters outside the
        ' table add nothing.
        Dim vs As String = v
        ' Characters are split by Shift_JIS byte, which matches whole characters for the
        ' single-byte table entries.
        Dim dt(gfStrLen(vs) - 1) As String
        Dim i As Int16
        Dim j As Int16
        Dim sum As Integer
        Dim k As Int16
        Dim q As String
        Dim tx As Object

        '文字列をdt()に入れる
        For i = 0 To UBound(dt)
            dt(i) = mdlPublicFunction.gfStrMid(vs, i + 1, 1)
        Next

        tx = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"

        'データを１文字ごと切り出してテーブルと照合
        For i = 0 To UBound(dt)
            For j = 1 To gfStrLen(tx)
                If dt(i) = mdlPublicFunction.gfStrMid(tx, j, 1) Then
                    sum = sum + (j - 1)
                End If
            Next
        Next

        '合計を43で割った余り
        k = sum Mod 43
        q = mdlPublicFunction.gfStrMid(tx, k + 1, 1)

        Modules43 = v & q
    End Function

    '***************************************************************************
    ' 関数名 : Modules16
    ' 機能 : モジュラス16のチェックデジットを付加する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function Modules16(ByVal v As String) As String

        ' v must already carry its start and stop characters. Positions in the 20-character table
        ' are summed, the check character is taken at position 16 minus the sum modulo 16 (0 for a
        ' multiple of 16), and it goes in before the last character: 'A12B' sums 16 + 1 + 2 + 17 = 36,
        ' 36 mod 16 is 4, position 12 is ':', giving 'A12:B'.
        Dim tx As Object
        Dim sum As Integer = 0
        Dim k As Int16
        Dim j As Int16
        Dim dt() As String
        Dim i As Int16
        Dim q As String
        Dim vs As String

        ' Every entry is a single byte in Shift_JIS, which the byte-based gfStrMid lookups need.
        ' Only positions 0 to 15 can be chosen as the check character, so A to D never appear as
        ' one.
        tx = "0123456789-$:/･+ABCD"

        '文字列をdt()に入れる
        vs = v
        ReDim dt(gfStrLen(vs) - 1)
        For i = 0 To UBound(dt)
            dt(i) = gfStrMid(vs, i + 1, 1)
        Next

        '初期化
        sum = 0

        'データを１文字ごと切り出してテーブルと照合
        For i = 0 To UBound(dt)
            For j = 1 To gfStrLen(tx)
                If dt(i) = gfStrMid(tx, j, 1) Then
                    sum = sum + (j - 1)
                End If
            Next
        Next

        '16で割った余りを16から引く
        k = sum Mod 16
        q = gfStrMid(tx, (16 - k) Mod 16 + 1, 1)

        Modules16 = gfLeft(v, gfStrLen(v) - 1) & q & gfRight(v, 1)
    End Function

    '***************************************************************************
    ' 関数名 : Modules10
    ' 機能 : モジュラス10のチェックデジットを付加する。
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function Modules10(ByVal v As String) As String

        ' Digits are weighted 3 and 1 alternately from the right, and the check digit is 10 minus
        ' the last digit of the sum (0 when that digit is 0): '12' gives 2×3 + 1 = 7, check 3, result '123'. v must hold
        ' digits only.
        Dim vs As String
        Dim i As Int16
        Dim sum As Integer = 0
        Dim sum1 As Integer
        Dim sum2 As Integer
        Dim j As Int16 = 0
        Dim q As String

        vs = v
        'データを１文字ずつ切り出す
        For i = gfStrLen(vs) To 1 Step -1
            ' j alternates between 0 and 1, starting at the rightmost digit, so sum1 collects the
            ' digits weighted 3 and sum2 the digits weighted 1.
            If j = 0 Then
                sum1 = sum1 + gfStrMid(vs, i, 1)
                j = 1
            Else
                sum2 = sum2 + gfStrMid(vs, i, 1)
                j = 0
            End If
        Next
        sum1 = sum1 * 3
        sum = sum1 + sum2

        '一の位をとり、10から減じる
        j = gfRight(CStr(sum), 1)
        q = CStr((10 - j) Mod 10)

        '求めたデータをチェックデジットとして付加する
        Modules10 = v & q
    End Function

    '***************************************************************************
    ' 関数名 : gfChangeチェックデジット
    ' 機能 : 
    ' 
    ' 
    ' 返り値 : 文字列
    ' 機能説明 : 
    ' 備考 : 
    '*!%ERROR(*)
    '***************************************************************************
    '   INPUT   なし
    '   OUTPUT  なし
    '***************************************************************************
    Public Function gfChangeチェックデジット(ByVal txt As String, ByVal BarCodeSyurui As Int16) As String

        ' Type 100 adds the modulus-43 character, 108 the modulus-16 character and 103 the
        ' modulus-10 digit; any other type returns txt unchanged.
        Select Case BarCodeSyurui
            Case 100
                Return Modules43(txt)
            Case 108
                Return Modules16(txt)
            Case 103
                Return Modules10(txt)
        End Select

        Return txt

    End Function

    Public Function gfGetLinesOfTextFile(FileName As String) As Integer

        ' Make a new TextReader to read the file.
        Dim sr As System.IO.StreamReader = New System.IO.StreamReader(FileName)

        Dim LinesCount As Integer = 0
        ' Loop through each line of the file, adding
        ' 1 to the counter each time a new line is
        ' encountered. Make sure to check when entering
        ' the While/End While loop that no more characters
        ' remain in the stream by calling Peek and checking
        ' if it is equal to -1.
        While sr.Peek() >= 0
            ' Each ReadLine counts one line. A last line without a line break is still counted,
            ' and an empty file gives 0. Errors while opening or reading are not caught here.
            sr.ReadLine()
            LinesCount += 1
        End While

        ' Release resources associated with
        ' our StreamReader.
        sr.Dispose()
        sr.Close()

        Return LinesCount

    End Function

    Public Function gfExcelOpenCheck(ByVal filename As String) As Boolean
        Dim ret As Boolean
        Dim fs As IO.FileStream

        Try
            ' OpenWrite succeeds only when no other process holds the file in a way that blocks
            ' writing, so True means the file can be written. A missing file is created empty by
            ' OpenWrite and also gives True.
            fs = IO.File.OpenWrite(filename)
            ret = True
        Catch ex As Exception
            ' The failure is logged through gsWriteLog with the file name and the message, and
            ' False is returned.
            ret = False
            Dim em As String = ex.Message.ToString
            gsWriteLog("gfExcelOpenCheck() filename:" & filename & " error:" & em)
            Exit Try
        Finally
            ' fs is set only when OpenWrite succeeded, so it is closed only in that case.
            If ret Then
                fs.Close()
            End If
        End Try

        Return ret

    End Function


    Public Function gfCreate認証コード() As String
        ' The alphabet has 59 characters and leaves out 0, lowercase l and uppercase O. Ten
        ' characters are drawn, each chosen by four random bytes read as an unsigned number modulo
        ' 59.
        Dim index As String = "123456789abcdefghijkmnopqrstuvwxyzABCDEFGHIJKLMNPQRSTUVWXYZ"
        Dim key As String = ""
        Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim buf(3) As Byte

        For i As Int16 = 0 To 9
            ' Each pass sleeps 100 ms, so a call takes about one second.
            Threading.Thread.Sleep(100)
            rng.GetBytes(buf)
            Dim position As Integer = CInt(BitConverter.ToUInt32(buf, 0) Mod CUInt(index.Length))
            key &= index.Substring(position, 1)
        Next

        Return key
    End Function

    ''' <summary>
    ''' Inserts a comma before every third character counted from the right, then removes a comma
    ''' left at the front: "1234567" gives "1,234,567" and "123" gives "123". Any characters are
    ''' grouped, not only digits.
    ''' </summary>
    Public Function gfGet桁区切り(ByVal s As String) As String

        Dim iLen As Int16 = s.Length
        Dim iIdx As Int16
        Dim iCnt As Int16 = 0
        Dim sResult As String = ""
        Dim iKugiri As Int16 = 0
        For iIdx = iLen - 1 To 0 Step -1
            sResult = s.Substring(iIdx, 1) & sResult
            iCnt = iCnt + 1
            If iCnt = 3 Then
                iCnt = 0
                sResult = "," & sResult
            End If
        Next

        If gfLeft(sResult, 1) = "," Then
            sResult = sResult.Substring(1)
        End If
        Return sResult

    End Function

    Public Function gfTimeAdd(ByVal nissu As Int16, ByVal tmn As String) As String

        Dim iHHF As Int16 = gfVal(gfStrMid(tmn, 1, 2))
        Dim iHHE As String = gfStrMid(tmn, 3, 2)
        ' Adds nissu hours, reduced modulo 24, to the HHMM time tmn and wraps the hour into 0 to
        ' 23, leaving the minutes unchanged. "2230" plus 5 gives 27, wrapped to 3 and returned as
        ' "0330"; "0230" minus 5 gives -3, wrapped to 21.
        Dim iWork As Int16 = nissu Mod 24
        iHHF = iHHF + iWork
        If iHHF >= 24 Then
            iHHF = iHHF - 24
        End If
        If iHHF < 0 Then
            iHHF = iHHF + 24
        End If

        ' gfFormat with "00" zero-pads the hour to two digits by keeping the last two characters.
        Return gfFormat(iHHF, "00") & iHHE
    End Function

    ''' <summary>
    ''' Groups each CR LF separated line on its own and joins the lines again, adding CR LF after
    ''' every line including the last, so "1234" becomes "1,234" followed by CR LF.
    ''' </summary>
    Public Function gfGet改行桁区切り(ByVal s As String) As String
        Dim ret As String = ""
        Dim idx As Int16
        Dim sArray() As String = Split(s, vbCrLf)
        For idx = 0 To UBound(sArray)
            ret = ret & gfGet桁区切り(sArray(idx)) & vbCrLf
        Next
        Return ret
    End Function

End Module
