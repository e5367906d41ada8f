' Collects the shared constants the rest of the program compares against: file and folder names
' built from a few base strings, field length limits, print-layout units, button and slip
' classification codes, colours, IME modes and message texts. Every member except gcFocusColor is
' a compile-time constant, so nothing here holds state or needs calling in any order. The single
' function returns a fixed value. Several groups reuse the same number for different meanings, so
' a code value only has meaning together with the screen or field that stores it.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Members of a Module are shared and visible project-wide without the module name, so changing any
''' value here changes every comparison that uses it.
''' </summary>
Module mdlPublicConst
    'データファイル名関連
    Public Const gcExtName As String = ".LB"  '拡張子
    ''' <summary>
    ''' These are bare folder names with no drive or separator, so they must be joined onto a base
    ''' directory before use.
    ''' </summary>
    Public Const gcDataDir As String = "LB_DB"
    Public Const gcWorkDir As String = "LB_SD"  '一時フォルダ
    Public Const gcTextDir As String = "LB_TXT"
    ''' <summary>
    ''' These are base names without an extension. Each data file name and log file name below is
    ''' derived from one of them, so changing a base renames both of its files.
    ''' </summary>
    Public Const gcPDName As String = "LBD" '商品マスタファイル名
    Public Const gcMDName As String = "LBM" '商品マスタファイル名
    Public Const gcSDName As String = "LBS" '伝票データファイル名
    Public Const gcECName As String = "LBH" 'ｴｺ移行ファイル名
    Public Const gcSYName As String = "LBY" '共通マスタファイル名
    Public Const gcWKName As String = "LBW" '商品作業ファイル名

    ''' <summary>
    ''' Log names append "_log.ldf" to the base, e.g. gcPDName "LBD" gives "LBD_log.ldf". Go by the
    ''' base each line concatenates rather than by its trailing label.
    ''' </summary>
    Public Const gcPDLogFile As String = gcPDName & "_log.ldf"  '顧客マスタファイル名
    Public Const gcMDLogFile As String = gcMDName & "_log.ldf"  '商品マスタファイル名
    Public Const gcSDLogFile As String = gcSDName & "_log.ldf"  '商品マスタファイル名
    Public Const gcECLogFile As String = gcECName & "_log.ldf"  '商品マスタファイル名
    ''' <summary>
    ''' Data file names append gcExtName, so gcPDFile resolves to "LBD.LB" and gcWKFile to "LBW.LB".
    ''' </summary>
    Public Const gcPDFile As String = gcPDName & gcExtName '顧客マスタファイル名
    Public Const gcMDFile As String = gcMDName & gcExtName '商品マスタファイル名
    Public Const gcSDFile As String = gcSDName & gcExtName '伝票データファイル名
    Public Const gcECFile As String = gcECName & gcExtName 'ｴｺ移行ファイル名
    Public Const gcSYFile As String = gcSYName & gcExtName '共通マスタファイル名
    Public Const gcWKFile As String = gcWKName & gcExtName '商品作業ファイル名

    Public Const gcSYLogFile As String = gcSYName & "_log.ldf"  '商品マスタファイル名
    Public Const gcWKLogFile As String = gcWKName & "_log.ldf"  '商品作業ファイル名
    Public Const gcPNName As String = "jip_DB"
    ''' <summary>
    ''' Unlike the names above, this uses its own ".YBS" extension rather than gcExtName, giving
    ''' "jip_DB.YBS".
    ''' </summary>
    Public Const gcPNFile As String = gcPNName & ".YBS"
    Public Const gcPNLogFile As String = gcPNName & "_log.ldf"

    Public Const gcCnnfile As String = "CnnServer.dat"
    ''' <summary>
    ''' Resolves to "GLB.LB". gcTKFile on the next line carries no extension at all.
    ''' </summary>
    Public Const gcSCFile As String = "GLB" & gcExtName '初期画面管理ファイル
    Public Const gcTKFile As String = "LBC"


    '取引先名区分
    Public Const gc得意先 As Short = 0
    Public Const gc請求先 As Short = 1

    ''' <summary>
    ''' Product selection codes run from 0 to 7 with no gaps. gc全顧客 below reuses 0.
    ''' </summary>
    Public Const gc全商品 As Short = 0
    Public Const gc在庫商品 As Short = 1
    Public Const gc完成品 As Short = 2
    Public Const gc商品完成 As Short = 3
    Public Const gc通常商品 As Short = 4
    Public Const gc商品SET As Short = 5
    Public Const gcSET商品 As Short = 6
    Public Const gc回数券 As Short = 7

    Public Const gc全顧客 As Short = 0

    '一覧の行数
    Public Const gcMaxLineCount As Short = 99

    '得意先マスタ用　
    Public Const gc得CDLEN As Short = 6
    Public Const gc得名LEN As Short = 60
    Public Const gc得カナLEN As Short = 100
    Public Const gc部屋LEN As Short = 100

    '仕入先マスタ用　
    Public Const gc仕CDLEN As Short = 10
    Public Const gc仕名LEN As Short = 40

    '担当者マスタ用　
    Public Const gc担CDLEN As Short = 4
    Public Const gc担名LEN As Short = 20

    '納品先マスタ用　
    Public Const gc納CDLEN As Short = 10
    Public Const gc納名LEN As Short = 40

    '技内容マスタ用　
    Public Const gc技CDLEN As Short = 13
    Public Const gc技名LEN As Short = 40

    '商品マスタ用　
    Public Const gc商CDLEN As Short = 13
    Public Const gc商名LEN As Short = 40
    '摘要マスタ用　
    Public Const gc摘CDLEN As Short = 4
    Public Const gc摘名LEN As Short = 20
    '分類マスタ用　
    Public Const gc分CDLEN As Short = 4
    Public Const gc分名LEN As Short = 20

    '共通　
    Public Const gc仮名LEN As Short = 20
    Public Const gcYubinNoLEN As Short = 8
    Public Const gc住所LEN As Short = 40
    Public Const gcTELLEN As Short = 15
    Public Const gcFAXLEN As Short = 15
    Public Const gc商区名LEN As Short = 12

    '営業所マスタ
    Public Const gcクCDLEN As Short = 4
    Public Const gcク名LEN As Short = 40

    'パスワードマスタ
    Public Const gcIDLEN As Short = 6
    Public Const gcPASSLEN As Short = 6
    Public Const gc得区CDLEN As Short = 2

    '残高試算表
    Public Const gcメ名LEN As Short = 60

    '全顧客得用
    Public Const gc規格LEN As Short = 60

    '部門マスタ用
    Public Const gc部門CDLEN As Short = 4
    Public Const gc窓名LEN As Short = 12

    Public Const gc題名LEN As Short = 255

    Public Const gcフ名LEN As Short = 30

    '用紙頒布関連
    Public Const gcTwipPerInch As Short = 1440
    ''' <summary>
    ''' Derived from gcTwipPerInch / 25.4 = 56.69…, rounded to one decimal place, so 100 mm converts
    ''' to 5670 twips rather than about 5669.
    ''' </summary>
    Public Const gcTwipPerMilli As Double = 56.7 'TWIP/MILLI
    ''' <summary>
    ''' At 1440 twips per inch this pitch is 240/1440 = 1/6 inch. gcCountPerPage lines of it span 60
    ''' × 240 = 14400 twips, exactly 10 inches.
    ''' </summary>
    Public Const gcCRPitch As Short = 240

    Public Const gcBoldLine As Short = 10
    Public Const gcNomalLine As Short = 0

    '１頁の最大行数
    Public Const gcCountPerPage As Short = 60

    ''' <summary>
    ''' Declared Double because 10.5 is fractional. With Option Strict Off, assigning it to a Short
    ''' silently rounds to even and gives 10, so keep the target Single or Double.
    ''' </summary>
    Public Const gcNomalPoint As Double = 10.5
    Public Const gcNomalPointL As Short = 9
    Public Const gcTitlePoint As Short = 18

    '入力時　登録／実行　ボタン文字
    Public Const YR_1 As Short = 1
    ''' <summary>
    ''' YR_G is the only negative code in this group (-2). The other button-text codes are small
    ''' positives.
    ''' </summary>
    Public Const YR_G As Short = -2
    Public Const YR_L As Short = 2

    '入力時　挿入／削除増行　文字
    Public Const YH6_3 As Short = 1
    Public Const YH7_3 As Short = 2
    Public Const YX_3 As Short = 3
    '入力時　入力一覧印刷文字
    Public Const YH5_L As Short = 4

    '方書文字列並び
    Public Const MT_8C As Short = 1
    '人事名の並び
    Public Const CL_11 As Short = 2
    '受注誌コメントを発注書へ表示
    Public Const A_ORDER As Short = 3
    '定価誌を請求書へ表示
    Public Const A_PST As Short = 4
    '伝票ヘッダー定価誌を請求書へ表示
    Public Const A_PSTW As Short = 5

    'ライセンス数
    Public Const gcLengthD As Short = 11

    'ライセンス数
    Public Const gcLengthP As Short = 13

    'ライセンス数
    Public Const gcLengthT As Short = 14

    'ライセンス数
    Public Const gcLengthPT As Short = 6

    ''' <summary>
    ''' Device codes 0 to 2 share their D, P and T suffixes with gcLengthD, gcLengthP and gcLengthT
    ''' (11, 13 and 14).
    ''' </summary>
    Public Const gcDeviceD As Short = 0
    Public Const gcDeviceP As Short = 1
    Public Const gcDeviceT As Short = 2

    'ライセンス数
    Public Const gcULengthD As Short = 12

    'ユーザー数
    Public Const gcULengthN As Short = 5

    ''' <summary>
    ''' Button codes overlap. gc登録, gc実行 and gc印刷 are all 0; gc一覧, gc発行 and gc順位 are all 1; gc次取 and
    ''' gc画面 are 5; gc次頁 and gc棚卸 are 7. A comparison against one of them also matches the others
    ''' with the same value.
    ''' </summary>
    Public Const gc登録 As Short = 0
    Public Const gc実行 As Short = 0

    Public Const gc印刷 As Short = 0
    Public Const gc一覧 As Short = 1

    Public Const gc発行 As Short = 1
    Public Const gc順位 As Short = 1

    Public Const gc挿入 As Short = 2
    Public Const gc削除 As Short = 3

    Public Const gc前取 As Short = 4
    Public Const gc次取 As Short = 5

    Public Const gc画面 As Short = 5

    Public Const gc前頁 As Short = 6
    Public Const gc次頁 As Short = 7

    Public Const gc棚卸 As Short = 7
    Public Const gc番検 As Short = 8
    Public Const gc日検 As Short = 9

    Public Const gc情報 As Short = 10

    ''' <summary>
    ''' gcCancel further down is defined from this value, so changing it moves both.
    ''' </summary>
    Public Const gc中止 As Short = 11

    '伝票区分
    '//売上伝票区分
    Public Const gc売上 As Short = 0
    ''' <summary>
    ''' Sales and purchase slips share 0. gc良返 to gc摘要 continue the same numbering from 1 to 5.
    ''' </summary>
    Public Const gc仕入 As Short = 0

    Public Const gc良返 As Short = 1
    Public Const gc不返 As Short = 2
    Public Const gc商値 As Short = 3
    Public Const gc伝値 As Short = 4
    Public Const gc摘要 As Short = 5

    '//受領伝票区分
    Public Const gc売商品 As Short = 0
    ''' <summary>
    ''' Receipt line codes run from 0 to 9 without gaps.
    ''' </summary>
    Public Const gc売セット As Short = 1
    Public Const gc売プリ As Short = 2
    Public Const gc売値引 As Short = 3
    Public Const gc売別値 As Short = 4
    Public Const gc売商値 As Short = 5
    Public Const gc売良返 As Short = 6
    Public Const gc売不返 As Short = 7
    Public Const gc売回購 As Short = 8
    Public Const gc売回使 As Short = 9

    '//売上伝票種別
    Public Const gc売現金 As Short = 0
    Public Const gc売カード As Short = 1
    Public Const gc売掛売 As Short = 2
    Public Const gc売前受 As Short = 3

    '技区分
    Public Const gc技クリームバス As Short = 0
    Public Const gc技フェイシャル As Short = 1
    Public Const gc技ボディ As Short = 2
    Public Const gc技フット As Short = 3
    Public Const gc技スリミング As Short = 4
    Public Const gc技ドーム As Short = 5
    Public Const gc技超音波 As Short = 6
    Public Const gc技その他 As Short = 7
    '購入品区分
    Public Const gc技連番 As Short = 0
    Public Const gc技手入力 As Short = 1

    '商品区分
    Public Const gc商連番 As Short = 0
    Public Const gc商手入力 As Short = 1

    '支払区分
    Public Const gc振込 As Short = 0
    Public Const gc手数料 As Short = 1
    Public Const gc現金 As Short = 2
    Public Const gc小切手 As Short = 3
    Public Const gc手形 As Short = 4
    Public Const gc相殺 As Short = 5
    Public Const gc値引 As Short = 6
    Public Const gcその他 As Short = 7

    '在庫区分
    Public Const gc入庫 As Short = 0
    Public Const gc出庫 As Short = 1
    Public Const gc移動 As Short = 2

    '生産区分
    Public Const gc生産 As Short = 0
    Public Const gc解体 As Short = 1
    Public Const gc廃棄 As Short = 2

    '期間区分
    Public Const gc得分 As Short = 0
    ''' <summary>
    ''' gc得分 and gc仕分 share 0, so a test for one also matches the other. No member of this group
    ''' takes 1.
    ''' </summary>
    Public Const gc仕分 As Short = 0
    Public Const gc担分 As Short = 2
    Public Const gc商分 As Short = 3
    Public Const gc技分 As Short = 4

    '日付区分
    Public Const gc締日 As Short = 0
    Public Const gc毎週 As Short = 1
    Public Const gc随時 As Short = 2

    ''' <summary>
    ''' Sunday is 0 through Saturday 6, the same numbering as .NET DayOfWeek. VB's Weekday function
    ''' returns 1 for Sunday by default, so its result is one higher than these values.
    ''' </summary>
    Public Const gc日曜 As Short = 0
    Public Const gc月曜 As Short = 1
    Public Const gc火曜 As Short = 2
    Public Const gc水曜 As Short = 3
    Public Const gc木曜 As Short = 4
    Public Const gc金曜 As Short = 5
    Public Const gc土曜 As Short = 6

    '連番関連
    Public Const gc税額連番 As Short = 100
    Public Const gc合計連番 As Short = 101
    Public Const gc現場売合計連番 As Short = 102
    Public Const gc現場入合計連番 As Short = 103

    ''' <summary>
    ''' gcBackColor and gcGREEN hold the same value, 12648384, but they are separate constants, so
    ''' changing one leaves the other as it was.
    ''' </summary>
    Public Const gcBackColor As Integer = 12648384
    Public Const gcWHITE As Integer = 16777215
    Public Const gcGREEN As Integer = 12648384
    ''' <summary>
    ''' Values with the high bit set, like this one and gcBLACK, are VB6-style system-colour
    ''' references rather than RGB values. Stored as Integer, they are negative numbers.
    ''' </summary>
    Public Const gcGRAY As Integer = &H8000000F
    ''' <summary>
    ''' RGB values here are laid out as &amp;HBBGGRR, which is why gcRED is &amp;HFF and gcCLEARBLUE
    ''' is &amp;HFF0000.
    ''' </summary>
    Public Const gcPINK As Integer = &HC0C0FF
    Public Const gcLIGHTPINK As Integer = &HE0E0FF
    Public Const gcBLUE As Integer = &H800000
    Public Const gcLIGHTBLUE As Integer = &HFFFFC0
    Public Const gcCLEARBLUE As Integer = &HFF0000
    Public Const gcBLACK As Integer = &H80000012
    Public Const gcYELLOW As Integer = &HC0FFFF
    Public Const gcORANGE As Integer = &H80C0FF
    Public Const gcLIGHTORANGE As Integer = &HCDEBFF
    Public Const gcRED As Integer = &HFF
    Public Const gcLIGHTGRAY As Integer = &HD0D0D0

    '地区定数
    Public Const gc地区三重 As String = "24" '1044
    ''' <summary>
    ''' These are kept as two-character strings, so compare them against text such as "24", not the
    ''' number 24.
    ''' </summary>
    Public Const gc地区滋賀 As String = "25" '1045
    Public Const gc地区京都 As String = "26" '1046
    Public Const gc地区大阪 As String = "27" '1047
    Public Const gc地区兵庫 As String = "28" '1048
    Public Const gc地区奈良 As String = "29" '1049
    Public Const gc地区和歌山 As String = "30" '1050

    'IMEモード判定定数
    Public Const gcDBC_KEYSPACE As Short = (&H8140S)
    ''' <summary>
    ''' IME mode codes run from 0 to 8 without gaps. The keyspace constant above puts the S suffix
    ''' on a hex literal over &amp;H7FFF, so its Short value is the signed bit pattern, -32448.
    ''' </summary>
    Public Const IME_NOTHING As Short = (0)
    Public Const IME_ON As Short = (1)
    Public Const IME_OFF As Short = (2)
    Public Const IME_DISENABLED As Short = (3)
    Public Const IME_DBC_HIRAKANA As Short = (4)
    Public Const IME_DBC_KATAKANA As Short = (5)
    Public Const IME_SBC_KATAKANA As Short = (6)
    Public Const IME_DBC_ENGLISH As Short = (7)
    Public Const IME_SBC_ENGLISH As Short = (8)

    ''' <summary>
    ''' Paper selection codes run from 0 to 6, with gcポ桁 taking 6 in the same sequence.
    ''' </summary>
    Public Const gc用紙A3横 As Short = 0
    Public Const gc用紙A4縦 As Short = 1
    Public Const gc用紙A4横 As Short = 2
    Public Const gc用紙ドット As Short = 3
    Public Const gc用紙ハガキ縦 As Short = 4
    Public Const gc用紙ハガキ横 As Short = 5
    Public Const gcポ桁 As Short = 6

    '出勤・欠勤
    Public Const gcSyohinKubun As Short = 5

    Public Const gc出勤 As Short = 0
    Public Const gc欠勤 As Short = 1

    'CSVデータファイル設定
    Public Const gcCSVData As String = "gisdata.dat"

    'クラス数
    Public Const gcクラス数 As Short = 30

    '登録クラス数
    Public Const gc登録クラス数 As Short = 6

    'テキスト登録文字数
    Public Const gc摘要数 As Short = 300

    'COMPATHキー
    Public Const gcSerialNo As Short = 1

    '来店ポイント・来校ポイント設定数
    Public Const gc来校ポイント数 As Short = 10

    '検索区分
    Public Const gc休退会 As Short = 2

    '検索区分
    Public Const gc番号検索 As Short = 0
    Public Const gc日付検索 As Short = 1
    Public Const gc取引先番号検索 As Short = 2
    Public Const gc取引先仮名検索 As Short = 3
    Public Const gc電話番号検索 As Short = 4
    Public Const gc携帯電話番号検索 As Short = 5

    'ＤＭ関連
    '地区指定
    Public Const gcDM地区指定 As Short = 0
    '会員番号範囲
    Public Const gcDM顧客範囲 As Short = 1
    '来店回数
    Public Const gcDM来店回数 As Short = 2
    '来店日
    Public Const gcDM来店日 As Short = 3
    '誕生月
    Public Const gcDM誕生月 As Short = 4
    '初回来店
    Public Const gcDM初回来店 As Short = 5
    '性別
    Public Const gcDM性別 As Short = 6
    '年齢範囲
    Public Const gcDM年齢指定 As Short = 7
    '紹介者範囲
    Public Const gcDM紹介者指定 As Short = 8
    '現在ポイント数
    Public Const gcDM現在ポイント As Short = 11
    '現在クラス
    Public Const gcDMクラス As Short = 12
    '学年指定
    Public Const gcDM学年指定 As Short = 13
    '欠席者
    Public Const gcDM欠席者 As Short = 14
    '最終来店後日数
    Public Const gcDM最終来店後日数 As Short = 15
    '有効期限前日数
    Public Const gcDM有効期限前日数 As Short = 16
    '来月誕生日
    Public Const gcDM来月誕生日 As Short = 17


    'クイックランチャ起動方法
    Public Const gc本体用 As Short = 0
    Public Const gc通信用 As Short = 1

    'DM送信種類
    '即時
    Public Const gcDM即時 As Short = 0
    '毎日
    Public Const gcDM毎日 As Short = 1
    '毎月
    Public Const gcDM毎月 As Short = 2
    '予約
    Public Const gcDM予約 As Short = 3

    'DM送信状況
    Public Const gcDM未送信 As Short = 0
    ''' <summary>
    ''' Send-status codes run from 0 to 4. gcDM送信対象無し (4) is a separate outcome from gcDM送信失敗 (3).
    ''' </summary>
    Public Const gcDM送信中 As Short = 1
    Public Const gcDM送信成功 As Short = 2
    Public Const gcDM送信失敗 As Short = 3
    Public Const gcDM送信対象無し As Short = 4

    '一括送信
    Public Const gcDMBCC As Short = 0
    Public Const gcDM個別送信 As Short = 1

    '個人認証用
    Public Const gc受付ファイル As String = "uk"

    'LANを通じたリアルタイムのデータ送信し続ける間隔
    Public Const gcICInterval As Short = 300
    Public Const gcMaxLanTerm As Short = 3

    ''コメント数
    Public Const gcコメント数 As Short = 5

    '消え方
    Public Const gc消え方_無し As Short = 0
    Public Const gc消え方_古い As Short = 1
    Public Const gc消え方_時間後 As Short = 2

    'データタイプ
    Public Const gcTypeNo As Integer = 0    '数字入力関連
    Public Const gcTypeText As Integer = 1  '文字列関連
    Public Const gcTypeLine As Integer = 2  '直線
    Public Const gcTypeSikaku As Integer = 3    '四角形
    Public Const gcTypeBarCode As Integer = 4   'バーコード
    Public Const gcTypeQR As Integer = 5 'QRコード
    Public Const gcTypeGazou As Integer = 6
    Public Const gcTypeAnyText As Integer = 7
    '登録制限
    Public Const gcMemorySize As Integer = 20

    '変換系
    Public Const gcMilliToPrt As Single = 11.764706! 'mmからprtに変換
    Public Const gcMilliToPrtG As Single = 3.9473684! 'mmからprtに変換
    ''' <summary>
    ''' gcPixToMilli and gcMilliToPix are reciprocals, since 0.125 × 8 = 1. Converting one way and
    ''' back returns the starting value, up to Single rounding.
    ''' </summary>
    Public Const gcPixToMilli As Single = 0.125! 'pixelからmmに変換
    Public Const gcMilliToPix As Single = 8.0! 'mmからPixelに変換
    Public Const gcFontSizeHozei As Single = 2.1
    Public Const gcBCHeightD As Single = 2.857143! 'mm 8/2.8
    ''' <summary>
    ''' Dividing gcTwipPerInch by this gives the 56.69 that gcTwipPerMilli rounds to 56.7.
    ''' </summary>
    Public Const gcInchToMilli As Single = 25.4

    'メールテンプレート
    Public Const gc登録使用中MSG As String = "登録用FeliCa端末は自動受付で使用されています。" & vbCrLf & "登録用FeliCa端末の自動受付を停止しますか？"
    ''' <summary>
    ''' Each message puts vbCrLf between its two sentences, so a dialog shows them on separate
    ''' lines.
    ''' </summary>
    Public Const gcIDerrmsg1 As String = "IDを認証できませんでした。" & vbCrLf & "USBﾎﾟｰﾄにID　Keyをセットしてください。"
    Public Const gcIDerrmsg2 As String = "システムの認証が解除されました。" & vbCrLf & "ID Keyを確認してください。"
    Public Const gcIDerrmsg3 As String = "IDを認証出来ませんでした｡" & vbCrLf & "プログラムを終了いたします｡"
    Public Const secTitle As String = "Security System"

    'メール時間
    Public Const gcメール時間 As Short = 60

    'ライセンスPC登録URL
    Public Const gcLicenseUrl As String = "http://license.example/license/"

    '画像置き場所
    Public Const gc自社サーバー As Short = 0
    Public Const gcロリポップ As Short = 1

    Public Const gcTimeOut As Short = 120

    Public Const gcServerSoft As Short = 0

    Public Const gc延長パスワード As String = "EXTENSION_PASSWORD_PLACEHOLDER"
    Public Const gc窓口数 As Short = 6
    Public Const gc体験版日数 As Short = 30
    ''' <summary>
    ''' Unlike everything else here, this is a mutable Public field, not a Const. Any code may
    ''' reassign it, and every later reader sees the new colour.
    ''' </summary>
    Public gcFocusColor As Color = Color.Khaki

    'DBaseDirectory
    Public Const gcPRODUCT_NAME As String = gcApriTitle
    ''' <summary>
    ''' Through gc実行 and gc中止, gcExecute resolves to 0 and gcCancel to 11. gcExecute therefore also
    ''' equals gc登録 and gc印刷.
    ''' </summary>
    Public Const gcExecute As Short = gc実行
    Public Const gcCancel As Short = gc中止
    Public Const gcBaseData As Short = 10
    Public Const gcNotDefault As Short = 0
    Public Const gcDefault As Short = 1

    'ラベル項目の種類
    Public Enum LABEL_TEXTTYPE
        LABEL_CSV = 1
    End Enum
    Public Enum LABEL_OBJTYPE
        ''' <summary>
        ''' Tied to gcTypeBarCode, so LABEL_BARCODE equals 4 and stays in step if that type code
        ''' changes.
        ''' </summary>
        LABEL_BARCODE = gcTypeBarCode
    End Enum

    'ラベルプリンタのインターフェース種別 (gvifCmbBox の値; 各 Case が読む CitizenPrinterInfo の項目の順)
    Public Const JAVA_POS_POSPRINTER_PORT_WLAN As Integer = 0
    ''' <summary>
    ''' Interface codes are declared out of numeric order: WLAN 0, SERIAL 1, NETWORK 3, BLUETOOTH 4
    ''' and USB 5. No constant here takes 2.
    ''' </summary>
    Public Const JAVA_POS_POSPRINTER_PORT_NETWORK As Integer = 3
    Public Const JAVA_POS_POSPRINTER_PORT_BLUETOOTH As Integer = 4
    Public Const JAVA_POS_POSPRINTER_PORT_USB As Integer = 5
    Public Const JAVA_POS_POSPRINTER_PORT_SERIAL As Integer = 1

    ''' <summary>
    ''' 検索するインターフェースの gvifCmbBox の添字 (0 LAN, 1 USB)。
    ''' </summary>
    Public Function getCMBINTERFACE() As Short
        Return 1
    End Function
End Module
