''' <summary>
''' Starts the program: gsSetGlobals fills paths, function keys, fonts and the four preset label
''' sizes, then Main runs a fixed chain of database, licence, connection, file, time-limit and
''' password steps before MainWindow. After steps that can stop startup, Main checks gvApriEnd or a
''' return value and uses End, so the window never opens. The defaults from gsSetGlobals are
''' read-only starting values; for example, gsReadMVEDirPath replaces gvMVEDirPath when the システム
''' table has a row.
''' </summary>
Module mdlMain

    ''' <summary>
    ''' 起動処理。グローバル変数を設定し、セキュリティ・データベース・使用期限・パスワードの各確認の後、
    ''' MainWindow を実行する。
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Application.EnableVisualStyles()
        Call gsSetGlobals(My.Application.Info.DirectoryPath)

        Call gsGetSecurity()

        Call gsOpenDataBaseSY()
        Call gsReadDataPath()
        Call gsReadBackPath()
        Call gsReadMVEDirPath()
        Call gsCheckLic()
        ' End stops the process at once, so nothing after this line runs.
        If gvApriEnd Then End

        If gcDatabaseType = 1 Then
            Call CheckConnectServer()
            If gvApriEnd Then End
            If gfCheckConnectDB() = False Then End
        End If

        Call gsMakeFileWork()
        ' Only a result of exactly 15 skips the DBaseDirectory dialog and opens the database
        ' directly. gvBiginActive stays True only while that dialog is shown during startup.
        If gfFileCheck() <> 15 Then
            gvBiginActive = True
            DBaseDirectory.ShowDialog()
            DBaseDirectory.Dispose()
            If gvApriEnd Then End
            gvBiginActive = False
        Else
            Call gsOpenDataBase()
        End If

        If gc体験版 <> 0 Then Call gsCheckTimeLimit()
        If gvTimeLimitflag <> 0 Then Call gsCheckTimeLimit2()

        ' A True result from the password step ends the program before the backup settings are
        ' checked.
        If gfExectionPassWord() = True Then End
        Call gsCheckBackUp設定()

        ' Application.Run blocks until MainWindow closes, which ends Main.
        Application.Run(MainWindow)
    End Sub

    ''' <summary>
    ''' 読まれるだけで設定されていないグローバル変数の既定値。progPath はプログラムのフォルダ (末尾の区切りなし)。
    ''' </summary>
    Public Sub gsSetGlobals(ByVal progPath As String)
        Dim i As Short

        gvProgPath = progPath
        ' progPath has no trailing separator, so every derived path appends "\" itself and ends
        ' with one.
        gvSCPath = gvProgPath & "\"
        gvWorkPath = gvProgPath & "\" & gcWorkDir & "\"
        gvDataPath = gvProgPath & "\" & gcDataDir & "\"
        gvTextPath = gvProgPath & "\" & gcTextDir & "\"
        gvBackPathS = gvDataPath
        gvBackPathG = gvDataPath
        gvBackPathK = gvDataPath
        gvBackPathS2 = gvDataPath
        gvBackPathG2 = gvDataPath
        gvBackPathK2 = gvDataPath
        gvMVEDirPath = gvProgPath & "\MVE\"
        ' CreateDirectory does nothing for a folder that already exists. The MVE folder made here
        ' is the default, before gsReadMVEDirPath may point elsewhere.
        IO.Directory.CreateDirectory(gvWorkPath)
        IO.Directory.CreateDirectory(gvDataPath)
        IO.Directory.CreateDirectory(gvMVEDirPath)

        ' Index 0 to 11 maps to F1 to F12, e.g. index 11 gives Keys.F12 and "[F12]".
        For i = 0 To 11
            gvFuncKeyCode(i) = Keys.F1 + i
            gvFuncKeyDisp(i) = "[F" & (i + 1) & "]"
        Next

        gvNormalFont = New Font("MS UI Gothic", 9)
        gvLineColor0 = Color.White
        gvLineColor1 = Color.FromArgb(230, 240, 255)
        gvifCmbBox(0) = JAVA_POS_POSPRINTER_PORT_WLAN
        gvifCmbBox(1) = JAVA_POS_POSPRINTER_PORT_NETWORK
        gvifCmbBox(2) = JAVA_POS_POSPRINTER_PORT_BLUETOOTH
        gvifCmbBox(3) = JAVA_POS_POSPRINTER_PORT_USB
        gvifCmbBox(4) = JAVA_POS_POSPRINTER_PORT_SERIAL
        gvHostName = Environment.MachineName
        gv曜日 = {"日", "月", "火", "水", "木", "金", "土"}

        Call gsSetLabelInfoSelect(0, 108, 51)
        Call gsSetLabelInfoSelect(1, 92, 60)
        Call gsSetLabelInfoSelect(2, 285, 26)
        Call gsSetLabelInfoSelect(3, 295, 46)
    End Sub

    Private Sub gsSetLabelInfoSelect(ByVal i As Short, ByVal w As Single, ByVal h As Single)
        gvLabelInfoSelect(i).LabelWidthmm = w
        gvLabelInfoSelect(i).LabelHeightmm = h
        ' Pixel sizes are mm × 8 and device sizes mm × 4. For example, preset 0 at 108 × 51 mm
        ' gives 864 × 408 pix and 432 × 204 dev.
        gvLabelInfoSelect(i).LabelWidthpix = w * 8
        gvLabelInfoSelect(i).LabelHeightpix = h * 8
        gvLabelInfoSelect(i).LabelWidthdev = w * 4
        gvLabelInfoSelect(i).LabelHeightdev = h * 4
    End Sub

    ''' <summary>
    ''' .mve ファイルのフォルダ (システム.mvedir)。
    ''' </summary>
    Public Sub gsReadMVEDirPath()
        Dim rs As New ADODB.Recordset
        rs.Open("システム", gvConnectY, ADODB.CursorTypeEnum.adOpenUnspecified, ADODB.LockTypeEnum.adLockUnspecified)
        ' Only the first row is read. Appending "" turns a DBNull field into an empty string, and
        ' with no rows the default from gsSetGlobals stays.
        If rs.EOF = False Then gvMVEDirPath = rs.Fields("mvedir").Value & ""
        rs.Close()
    End Sub
End Module
