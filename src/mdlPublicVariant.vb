''' <summary>
''' Keeps the program-wide state in public module fields, which any code in the project can read or
''' write without qualification and with no locking, so their correctness depends on callers
''' agreeing on when each is set. Arrays declared with a bound start filled with default elements,
''' while those declared with empty parentheses stay Nothing until a caller ReDims them. The
''' structures describe records such as a placed element with geometry, font, barcode and image
''' settings, label dimensions, and CSV column metadata. Two of them carry copy or initialize
''' routines that must run before their data is used. Win32 declarations give access to INI files
''' and to a window's owner handle, and an enum lists result codes for port communication.
''' </summary>
Module mdlPublicVariant
    ''' <summary>
    ''' When GWW_HWNDPARENT is passed as nIndex, the call targets the owner handle slot of hwnd; the
    ''' return value is the previous value stored at that index, or zero on failure.
    ''' </summary>
    Public Declare Function SetWindowWord Lib "user32" (ByVal hwnd As Integer, ByVal nIndex As Integer, ByVal wNewWord As Integer) As Integer
    ''' <summary>
    ''' Negative indices address system-defined window data rather than the application's extra
    ''' window bytes, which start at zero.
    ''' </summary>
    Public Const GWW_HWNDPARENT As Short = -8
    ''' <summary>
    ''' Bound 3 gives four LabelInfoType slots, indices 0 to 3, each starting with zero sizes, False
    ''' flags and a Nothing PaperName.
    ''' </summary>
    Public gvLabelInfoSelect(3) As LabelInfoType
    ''' <summary>
    ''' The arrays inside this structure are Nothing until gvCSVDataH.Initialize is called, so
    ''' indexing them first throws NullReferenceException.
    ''' </summary>
    Public gvCSVDataH As CSVDataHType

    ''' <summary>
    ''' Indices 0 to 999 give 1000 records; gvObjectOrder and the second dimension of both
    ''' two-dimensional arrays below use the same range, so one index fits all of them.
    ''' </summary>
    Public gvControl(999) As ControlType
    ''' <summary>
    ''' First dimension 0 to 10 gives 11 rows of the 1000-entry table; storing an element copies the
    ''' structure, but its string and Bitmap fields still point to the same objects.
    ''' </summary>
    Public gvControlRireki(10, 999) As ControlType
    Public gvObjectOrderRireki(10, 999) As Short
    Public gvObjectOrder(999) As Short
    Public gvControlCopy As ControlType
    ''' <summary>
    ''' Declared Single, so using it as an array index needs a conversion to an integer type, and
    ''' that conversion rounds to the nearest even number at .5, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public gvControlCnt As Single
    Public gvDeviceName As String

    ''' <summary>
    ''' When used as the first index of gvControlRireki or gvObjectOrderRireki it must stay within 0
    ''' to 10.
    ''' </summary>
    Public gvControlRirekiCnt As Short

    Public gv日付時間Type As HizukeJikanType   '関数「gv日付時間関連」のデータStruct

    ''' <summary>
    ''' Empty parentheses leave this array Nothing; a caller must ReDim it, using ReDim Preserve to
    ''' keep contents, before reading Length or any element.
    ''' </summary>
    Public gv印刷行数() As Short


    ''' <summary>
    ''' 100 KoushinST entries, indices 0 to 99, each holding three Nothing strings until assigned.
    ''' </summary>
    Public gvKoushinList(99) As KoushinST

    Public gv伝票 As DenpyoType
    Public gvOverData() As OverDataType

    Public gv体験版 As StrcTaiken


    Public gvLabelInfo As LabelInfoType

    Public MsgBoxData As MsgBoxDataType

    ''' <summary>
    ''' Both this array and gvFuncKeyDisp have twelve entries, 0 to 11, so a loop bounded by one can
    ''' index the other.
    ''' </summary>
    Public gvFuncKeyCode(11) As Short
    Public gvFuncKeyDisp(11) As String
    '設定用共通データ
    Public gv名称入力(1) As String
    ''' <summary>
    ''' The lists here are sized by upper bound, so gv単価区分(6) holds seven strings at indices 0 to 6
    ''' and gv大阪地区住所(67) holds 68; loops over them must run to UBound inclusive.
    ''' </summary>
    Public gv在庫管理(1) As String
    Public gv取引税区(2) As String
    Public gv商品税区(1) As String
    Public gv単価区分(6) As String
    Public gv計算区分(2) As String
    Public gv税額端数(5) As String
    Public gv金額端数(5) As String
    Public gv合計金額端数(5) As String

    Public gv売上区分(11) As String
    Public gv仕入区分(4) As String
    Public gv入金区分(7) As String
    Public gv支払区分(7) As String
    Public gv移動区分(2) As String
    Public gv生産区分(2) As String
    Public gv商品区分(2) As String
    Public gv分類区分(3) As String
    Public gv利用区分(4) As String
    Public gv技術区分(7) As String
    Public gv請求単位(2) As String
    Public gv曜日(6) As String
    Public gv営業時間H(23) As String
    Public gv営業時間M(11) As String
    Public gv営業時間単位(5) As String
    Public gv大阪地区住所(67) As String
    Public gv性別(1) As String
    Public gv顧客区分(2) As String
    Public gv職業(5) As String
    Public gv来店動機(9) As String
    Public gv交通手段(7) As String

    Public gvGraphTani(4) As Decimal
    Public gvFormatD(7) As String
    Public gvFormatP(7) As String
    Public gvComport(9) As Integer
    Public gvComport名(9) As String
    Public gv技術Color(7) As Integer

    ''' <summary>
    ''' 1001 entries, indices 0 to 1000, one more than gvControl.
    ''' </summary>
    Public gvPrevDC(1000) As Integer


    Public gv学年(13) As String
    Public gv送信状況(10) As String
    Public gv年号(4) As String

    Public gvSMJE(300) As String
    Public gv呼出音(2) As String
    Public gv消え方(2) As String
    Public gv済み枠数(1) As String
    ''' <summary>
    ''' The explicit initializer 0 matches the Short default and is applied before the module is
    ''' first used.
    ''' </summary>
    Public gv枠数切替 As Short = 0
    Public gv番号表示中 As Short = 0

    Public gvifCmbBox(5) As Integer

    ''' <summary>
    ''' These four arrays hold twelve, twelve, four and twelve entries; gv改行量 is Single, so unlike
    ''' the three Short arrays it keeps fractional values.
    ''' </summary>
    Public gv内蔵フォント(11) As Short
    Public gv内蔵フォントサイズ(11) As Short
    Public gv漢字フォントサイズ(3) As Short
    Public gv改行量(11) As Single

    Public Baika As Decimal
    Public Tanka As Decimal
    Public TextG As Decimal
    Public gvProgPath As String        '実行形式ファイルのパス
    Public gvDataPath As String        '設定ファイルのパス
    Public gvWorkPath As String
    Public gvTextPath As String        'テキストファイルリターンのパス
    Public gvSCPath As String          '出力帳票規格読込パス
    Public gvBackPathS As String        '地方公共団体ラベル読込パス
    Public gvBackPathG As String        '業務支援ラベル読込パス
    Public gvBackPathK As String
    Public gvBackMode As String
    Public gvWindowsPath As String
    Public gvBackPathS2 As String        '地方公共団体ラベル読込パス
    Public gvBackPathG2 As String        '業務支援ラベル読込パス
    Public gvBackPathK2 As String
    Public gvBackupPath As String     'バックアップパス
    Public gvBackupPath2 As String     'バックアップパス
    Public gvJipPath As String
    Public gvPicturePath As String
    Public gvClientNo As Short        'クライアント番号(0なら単独または複数時サーバー番号)
    Public gvBiginActive As Boolean
    Public gvDBaseMente As Boolean   'DB メンテナンス中
    Public gvWindowMode As Short     '画面モード。period,tuki,daiを0,1,2で表す。

    Public gvDenpyoName As String      '伝票名称
    Public gvRefItmVal0 As String      '参照したアイテムの値0
    Public gvRefItmVal1 As String      '参照したアイテムの値1
    Public gvRefItmVal2 As String      '参照したアイテムの値2
    Public gvRefItmVal3 As String      '参照したアイテムの値3
    Public gvRefItmVal4 As String      '参照したアイテムの値4
    ''' <summary>
    ''' Declared Object, so it can hold any value, including Nothing or a boxed number; readers must
    ''' test or cast its type before use.
    ''' </summary>
    Public gvReturnVal As Object

    ''' <summary>
    ''' Seven separate connection references, all Nothing until assigned; a caller must create and
    ''' Open one before running commands on it, and each open connection keeps its own session until
    ''' closed.
    ''' </summary>
    Public gvConnectD As ADODB.Connection
    Public gvConnectM As ADODB.Connection
    Public gvConnectS As ADODB.Connection
    Public gvConnectH As ADODB.Connection
    Public gvConnectY As ADODB.Connection
    Public gvConnectW As ADODB.Connection
    Public gvConnectWC As ADODB.Connection

    Public gvTodayChange As Decimal   '当日認識変更の有無(0:無 1:有)

    Public gv用紙設定 As Short
    Public gvGaijiFlag As Short

    Public gvCharSizeX As Short '文字の標準幅設定
    Public gvCharSizeY As Short '文字の標準高さ設定
    Public gvKCurrentX As Single '現在のカーソルの位置を記録する。小数点あり
    Public gvKCurrentY As Single '現在のカーソルの位置を記録する。小数点あり

    Public gvTopMargin As Single
    Public gvLftMargin As Single
    Public gvOutputType As Short      '出力先指定
    Public gvApriEnd As Boolean
    Public gvVCcheck As Boolean

    Public gvCardCom() As String
    Public numSmartLock As Short
    Public idcount As Integer
    Public gvComCash As Short
    Public gvCardConnect() As String          'カード読込機設定
    Public gvScrollMove As Short      '移動数（印刷制御）
    Public gvScrollFlag As Boolean   '燐力紙移動の有無
    Public gvTotalTime As Single
    Public gv領収書発行 As Boolean

    Public gvHbmTempDefault As Integer 'オリジナル背景のBm取得用
    Public gvPrevCount As Short             '印刷ボタンの押下を制限

    Public gvPrintMode As Short     '印刷仕様指定   '定数モジュールから変数に変更
    Public gvReturnValP As Short    'プロパティのむき先
    ''' <summary>
    ''' Holds a reference to a form, not a copy; after that form is closed and disposed, the
    ''' reference still points to the disposed object.
    ''' </summary>
    Public gvForm As Form
    Public gvテンキー As Short

    Public gcSerial() As String
    Public gc体験版 As Short
    Public IDGuardflag As Short
    Public Passwordflag As Short   'システム管理者、ユーザの設定の有無

    Public gvTimeLimitflag As Short
    Public gcTimeLimit As String
    Public WinPassflag As Short
    Public gcWinPass As String
    Public gcカード番号 As String
    Public gcWinPassFile As String
    Public gcカードID As String
    Public gcVersionP As String   '1.00 形式
    Public gvIMode As Short  '一番最初のフレームを設定
    Public gcMaxRewrite As Short
    Public gcDatabaseType As Short
    Public gcCardKiki As String '書き込み機器      
    Public gcライセンス認証 As Short
    Public gcLicStatus As Short
    Public gcHardwareID As String
    Public gcProductID As String
    Public gv検索順 As Short  'フォルダ内検索

    Public gvBtnFlag As Boolean

    Public gvURL As String
    Public gcCardType As String

    Public gvSupportType As Short
    Public gvServer As String
    Public gvUserID As String
    Public gvPasswd As String
    Public gvAddUserID As String
    Public gvAddPASSWD As String
    Public gvHostName As String

    Public gvCardReadForm As Form
    Public gvCardError As Integer

    Public gvDenpyoNoList() As String
    Public gvAutoBackUpB As Short
    Public gvAutoBackUpA As Short
    Public gv郵便バーコード As Boolean
    Public gvReadCommand As Integer
    Public gv受付間隔 As Short
    Public gvServerMode As String
    Public mcUnixFlag As Short
    Public gvActiveForm As String

    Public gvPrinterName As String
    ''' <summary>
    ''' Pens and Fonts wrap GDI+ handles; replacing one of these references without calling Dispose
    ''' on the old object leaves its handle open until the finalizer runs.
    ''' </summary>
    Public gvPenB1 As System.Drawing.Pen
    Public gvPenD1 As System.Drawing.Pen
    Public gvTitleFont As Font
    Public gvNormalFont As Font
    Public gvLabelFont As Font
    Public gvLabelFont2 As Font
    Public gvBeforeY As Single
    Public gvVoice As String
    Public gvPID2 As String
    Public gvUpdateGamen As Boolean
    Public gvImgPath As String
    Public gvMsgBoxMsg As String
    Public gvJyokyoMSG As String

    ''' <summary>
    ''' Color is a structure whose default is Color.Empty, with zero alpha, so drawing with these
    ''' before assignment paints nothing visible.
    ''' </summary>
    Public gvLineColor1 As System.Drawing.Color
    Public gvLineColor0 As System.Drawing.Color

    Public gvCheckDigit As Boolean '郵便バーコード外部入力パーサー
    ''' <summary>
    ''' Two-dimensional and unsized; ReDim Preserve can change only the last dimension, so growing
    ''' the first dimension needs a fresh ReDim that discards contents.
    ''' </summary>
    Public gvCSVData(,) As String
    Public gvKeyBoard制御 As Integer
    Public gvMVEDirPath As String
    Public gvEndType As Short
    Public gvCLPrinterCheck As Boolean '標準プリンタ設定印刷要不要



    ''' <summary>
    ''' ANSI entry point: the caller passes a String already padded to nSize characters, for example
    ''' Space(256) with nSize 256; the function writes into it and returns the count copied without
    ''' the terminating null, so a return of 5 means Left(buffer, 5) is the value, and lpDefault is
    ''' copied when the key is missing.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "KERNEL32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' lpString is marshaled as an ANSI BSTR and the call returns nonzero on success; under the
    ''' Win32 contract, Nothing for lpString deletes the key and Nothing for lpKeyName deletes the
    ''' whole section.
    ''' </summary>
    Public Declare Function WritePrivateProfileString Lib "KERNEL32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.AnsiBStr)> ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Structure StrcTaiken
        Public Taikenban As String
        Public TimeLimit As String
        Public SetupHizuke As String
    End Structure

    Public Structure HizukeJikanType
        Public ret As Short
        Public nissu As Short
        Public nissufugou As Short
    End Structure

    ''' <summary>
    ''' Same field names as Vector but Integer instead of Double, so moving a Vector value into one
    ''' of these loses its fractional part through rounding.
    ''' </summary>
    Public Structure tagPOINT
        Public x As Integer
        Public Y As Integer
        Public z As Integer
    End Structure

    Public Structure KoushinST
        Public ClientNo As String
        Public Hizuke As String
        Public Jikan As String
    End Structure

    Public Structure MsgBoxDataType
        Public msg As String
        Public id As Integer
        Public Title As String
        Public Result As Integer
        Public Size As Short
    End Structure

    Public Structure OverDataType
        Public koumoku As String
        Public meisaino As Short
        Public mojisu As Short
    End Structure

    ''' <summary>
    ''' No access modifier, so this structure is Friend: visible throughout the assembly but not to
    ''' other assemblies, unlike the Public structures around it.
    ''' </summary>
    Structure Vector
        Public x As Double
        Public Y As Double
        Public z As Double
    End Structure

    Public Structure DenpyoType
        Public DenpyoNo As String
        Public FileName As String
    End Structure

    ''' <summary>
    ''' Value type: plain assignment of one LabelInfoType to another copies every field, including
    ''' the four that Copy leaves alone.
    ''' </summary>
    Public Structure LabelInfoType
        Public LabelWidthmm As Single
        Public LabelHeightmm As Single
        Public LabelWidthpix As Single
        Public LabelHeightpix As Single
        Public LabelWidthpixB As Single
        Public LabelHeightpixB As Single
        Public LabelpixL As Single
        Public LabelpixT As Single
        Public LabelWidthdev As Single
        Public LabelHeightdev As Single
        Public LabelYohakuL As Single
        Public LabelYohakuT As Single
        Public Landscape As Boolean
        Public PaperName As String
        Public PrinterChange As Boolean

        ''' <summary>
        ''' Copies every field except LabelWidthpixB, LabelHeightpixB, LabelpixL and LabelpixT,
        ''' which keep the target's previous values; being a structure method, it changes the
        ''' caller's data only when invoked on a variable or array element, not on a value returned
        ''' by a property or function.
        ''' </summary>
        Public Sub Copy(ByVal moto As LabelInfoType)
            Me.LabelWidthmm = moto.LabelWidthmm
            Me.LabelHeightmm = moto.LabelHeightmm
            Me.LabelWidthpix = moto.LabelWidthpix
            Me.LabelHeightpix = moto.LabelHeightpix
            Me.LabelWidthdev = moto.LabelWidthdev
            Me.LabelHeightdev = moto.LabelHeightdev
            Me.LabelYohakuL = moto.LabelYohakuL
            Me.LabelYohakuT = moto.LabelYohakuT
            Me.Landscape = moto.Landscape
            Me.PaperName = moto.PaperName '		2018/09/25	追加	^^^^
            Me.PrinterChange = moto.PrinterChange '		2018/11/26	追加	^^^^
        End Sub

    End Structure

    ''' <summary>
    ''' Assigning one CSVDataHType to another copies the array references, so both copies share the
    ''' same six arrays until one of them calls Initialize.
    ''' </summary>
    Public Structure CSVDataHType
        Public FilePath As String

        Public injihani As String 'CSVの１行目に印刷対象レコードが存在するか   '追加	2016/03/04 ^^^^
        Public sheetname As String 'エクセルの場合のシート番号
        Public koumokusu As Short
        Public PictureHeight As Short
        Public Maisu As Short '2016/03/20 追加　^^^^
        Public KoushinNitiji As String '2016/03/20 追加　^^^^
        ''' <summary>
        ''' VBFixedArray affects only the Visual Basic file routines such as FileGet and FilePut; in
        ''' memory these arrays are Nothing until Initialize sizes them.
        ''' </summary>
        <VBFixedArray(1)> Public meisyo() As String '2016/05/18 999に対応　^^^^
        <VBFixedArray(1)> Public koumoku() As String
        <VBFixedArray(1)> Public retsusu() As Short
        <VBFixedArray(1)> Public mojisu() As Short
        <VBFixedArray(1)> Public controltype() As Short
        <VBFixedArray(1)> Public orikaesi() As Short '2018/05/22	追加	^^^^
        ''' <summary>
        ''' Allocates six new 1000-entry arrays, indices 0 to 999, discarding any previous contents;
        ''' the loop is what turns the string slots from Nothing into empty strings, since ReDim
        ''' leaves them Nothing.
        ''' </summary>
        Public Sub Initialize()
            ReDim meisyo(999)
            ReDim koumoku(999)
            ReDim retsusu(999)
            ReDim mojisu(999)
            ReDim controltype(999)
            ReDim orikaesi(999)
            Dim i As Short
            ' i is Short, whose range reaches 32767, so the bound 999 fits; sizes past that range
            ' would overflow the counter.
            For i = 0 To 999
                meisyo(i) = ""
                koumoku(i) = ""
                retsusu(i) = 0
                mojisu(i) = 0
                controltype(i) = 0
                orikaesi(i) = 0 '2018/05/22	追加	^^^^
            Next i
        End Sub
    End Structure

    ''' <summary>
    ''' Value type with one Bitmap field and several strings; copying the structure copies the
    ''' reference in GazouImage, so two entries can share one Bitmap.
    ''' </summary>
    Public Structure ControlType
        Public Meisyo As String
        Public x0 As Single
        Public y0 As Single
        Public x1 As Single
        Public y1 As Single
        ''' <summary>
        ''' The old_ coordinates are the only fields CopyObject does not copy, so they keep the
        ''' target's previous values after a copy.
        ''' </summary>
        Public old_x0 As Single
        Public old_y0 As Single
        Public old_x1 As Single
        Public old_y1 As Single
        Public w As Single
        Public h As Single
        Public waku_x0 As Single
        Public waku_y0 As Single
        Public waku_x1 As Single
        Public waku_y1 As Single

        Public FontSizeIdx As Integer
        Public FontSize As Integer
        Public FontNameIdx As Short
        Public FontName As String
        Public Text As String
        Public BarCodeText As String

        Public t As Short
        Public WidthIdx As Short
        Public Width As Short

        Public FontBold As Boolean
        Public FontUnderLine As Boolean
        Public FontItalic As Boolean
        Public FontTorikesi As Boolean
        Public FontHanten As Boolean


        Public BarCodeSyuruiValIdx As Short
        Public BarCodeSyuruiVal As Short

        Public TextType As Short
        Public GazouPath As String
        Public GazouImage As Bitmap
        Public Kaiten As Short
        Public FillPatternIdx As Short
        Public FillPattern As Short

        Public BaiWIdx As Short
        Public BaiHIdx As Short
        Public BaiW As Single
        Public BaiH As Single

        Public ShowBCMoji As Short
        Public QRSize As Short
        Public Mojisu As Short        '固定長データ用長さ
        Public Retsusu As Short          '固定長データ用行数
        Public DateType As Short
        Public barcodefont As String

        Public QRErrLevel As Short
        Public BarCodeHaba As Short
        Public FontSyubetsu As Short
        Public PtrFontIndex As Short
        Public Nagasa As Single '罫線の長さ
        Public Suihei As Boolean
        '2014/06/25	追加開始	^^^^
        Public Orikaesi As Boolean
        Public Kaigyoryo As Short
        Public Propo As Boolean
        Public nissufugou As Short
        Public nissu As Short
        Public Ketakugiri As Boolean
        '2014/06/25	追加終了	^^^^
        Public Sub CopyObject(ByVal moto As ControlType)

            ' Copies field by field rather than assigning the whole structure, so the target keeps
            ' its own old_x0, old_y0, old_x1 and old_y1; any field added to ControlType also needs
            ' a line here or copies will not carry it.
            Me.Meisyo = moto.Meisyo
            Me.x0 = moto.x0
            Me.y0 = moto.y0
            Me.x1 = moto.x1
            Me.y1 = moto.y1
            Me.w = moto.w
            Me.h = moto.h
            Me.waku_x0 = moto.waku_x0
            Me.waku_y0 = moto.waku_y0
            Me.waku_x1 = moto.waku_x1
            Me.waku_y1 = moto.waku_y1

            Me.FontSizeIdx = moto.FontSizeIdx
            Me.FontSize = moto.FontSize
            Me.FontNameIdx = moto.FontNameIdx
            Me.FontName = moto.FontName
            Me.Text = moto.Text
            Me.BarCodeText = moto.BarCodeText

            Me.t = moto.t
            Me.WidthIdx = moto.WidthIdx
            Me.Width = moto.Width

            Me.FontBold = moto.FontBold
            Me.FontUnderLine = moto.FontUnderLine
            Me.FontItalic = moto.FontItalic
            Me.FontTorikesi = moto.FontTorikesi
            Me.FontHanten = moto.FontHanten

            Me.BarCodeSyuruiValIdx = moto.BarCodeSyuruiValIdx
            Me.BarCodeSyuruiVal = moto.BarCodeSyuruiVal

            Me.TextType = moto.TextType
            Me.GazouPath = moto.GazouPath
            ' Copies the Bitmap reference, not the image; disposing the image through either
            ' structure invalidates it for both.
            Me.GazouImage = moto.GazouImage
            Me.Kaiten = moto.Kaiten
            Me.FillPatternIdx = moto.FillPatternIdx
            Me.FillPattern = moto.FillPattern

            Me.BaiWIdx = moto.BaiWIdx
            Me.BaiHIdx = moto.BaiHIdx
            Me.BaiW = moto.BaiW
            Me.BaiH = moto.BaiH

            Me.ShowBCMoji = moto.ShowBCMoji
            Me.QRSize = moto.QRSize
            Me.Mojisu = moto.Mojisu
            Me.Retsusu = moto.Retsusu        '固定長データ用行数
            Me.DateType = moto.DateType
            Me.barcodefont = moto.barcodefont

            Me.QRErrLevel = moto.QRErrLevel
            Me.BarCodeHaba = moto.BarCodeHaba
            Me.FontSyubetsu = moto.FontSyubetsu
            Me.PtrFontIndex = moto.PtrFontIndex
            Me.Nagasa = moto.Nagasa '罫線の長さ
            Me.Suihei = moto.Suihei
            '2014/06/25	追加開始	^^^^
            Me.Orikaesi = moto.Orikaesi
            Me.Kaigyoryo = moto.Kaigyoryo
            Me.Propo = moto.Propo
            Me.nissufugou = moto.nissufugou
            Me.nissu = moto.nissu
            Me.Ketakugiri = moto.Ketakugiri
            '2014/06/25	追加終了	^^^^
        End Sub

    End Structure

    '*********************************************************************
    '*                                                                   *
    '*      PCI-CSJLBC02-NET用コード定数                                 *
    '*                                                                   *
    '*********************************************************************
    Public Enum CommunicationResult As Integer
        ''' <summary>
        ''' Only Success has an explicit value; the rest follow in order, so ErrorUnknown is 1,
        ''' ErrorOpenPort 2, and so on up to ErrorReadPort at 6.
        ''' </summary>
        Success = 0
        ErrorUnknown
        ErrorOpenPort
        ErrorBeginCheckedBlock
        ErrorEndCheckedBlock
        ErrorWritePort
        ErrorReadPort

    End Enum

End Module
