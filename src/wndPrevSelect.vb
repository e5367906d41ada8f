' A dialog that lets the user pick an installed Windows printer and a copy count, then print, open
' a label preview, or cancel, passing the choice back through shared globals. Load builds the
' function-key button array, restores the window position, resets state and fills the printer list
' sorted by name with the saved printer preselected. Print and preview both go through
' CheckPrinter, which derives a port name from the spooler's printer info and tests it through the
' label-printer SDK in CheckPrinter2. Only after CheckPrinter accepts a printer is the label size
' read and the name written to the ini file. Button clicks are routed into the key handler, so
' keys and buttons share one path. mvTyushiFlag tells a print close from any other close, and
' FormClosing uses it with mvOldDeviceName to decide whether the label size must be read again.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Public Class wndPrevSelect
    '印刷プレビュー画面選択

    Dim FunctionKey() As Button

    '--- Const For FuncKey No ---
    Const mc印刷 As Short = 0
    ''' <summary>
    ''' These numbers index gvFuncKeyCode and also equal the digit that ends each _FunctionKey_n
    ''' button name, which FunctionKey_Click depends on to map a click to a key.
    ''' </summary>
    Const mc画面 As Short = 1
    Const mc中止 As Short = 2

    '---Valiable
    Dim mvChangeEvent As Boolean
    ''' <summary>
    ''' Filled by GetPortList with USB device names followed by LAN addresses, with "END" written
    ''' after the last entry; it holds at most 10000 entries.
    ''' </summary>
    Dim PrinterPostList(9999) As String

    Dim mvPortSetFlag As Boolean
    ''' <summary>
    ''' gvDeviceName as it stood when the form opened; print and close compare against it to decide
    ''' whether PrinterChange must be raised.
    ''' </summary>
    Dim mvOldDeviceName As String

    ''' <summary>
    ''' True unless the print or preview key was pressed last; FormClosing reads the label size
    ''' again only while it is True, because the print path has already done so.
    ''' </summary>
    Dim mvTyushiFlag As Boolean

    Private Sub wndPrevSelect_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call gsUpdatePosition(Me)
    End Sub

    Private Sub wndPrevSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = e.KeyCode

        Select Case KeyCode
            ' Print path: the printer must pass CheckPrinter, which also sets gvDeviceName, before
            ' the label size, the copy count and the saved printer name are updated and the form
            ' closes.
            Case gvFuncKeyCode(mc印刷)
                mvTyushiFlag = False
                If CheckPrinter() = False Then
                    Exit Sub
                End If

                'ラベルサイズチェック
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName) '実際に選択されているプリンタのラベルサイズを取得
                System.Windows.Forms.Cursor.Current = Cursors.Default

                gvCSVDataH.Maisu = CShort(gfVal(Maisu.Text))

                Call gsPutIniString("Insatsu", "ListPrinter", gvDeviceName)
                gvReturnVal = "印刷"

                ' A different printer from the one at load means label information held elsewhere
                ' must be refreshed.
                If mvOldDeviceName <> gvDeviceName Then
                    gvLabelInfo.PrinterChange = True
                End If

                Me.Close()

            ' Preview runs the same checks and updates as print but keeps this form open, so the
            ' user can still print or cancel after closing the preview.
            Case gvFuncKeyCode(mc画面)
                mvTyushiFlag = False
                If CheckPrinter() = False Then
                    Exit Sub
                End If

                'ラベルサイズチェック
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName) '実際に選択されているプリンタのラベルサイズを取得
                System.Windows.Forms.Cursor.Current = Cursors.Default

                gvCSVDataH.Maisu = CShort(gfVal(Maisu.Text))
                Call gsPutIniString("Insatsu", "ListPrinter", gvDeviceName)

                LabelInsatsuPrev.ShowDialog()
                LabelInsatsuPrev.Dispose()

            ' Cancel is bound to gvFuncKeyCode(11), not to mc中止; FunctionKey_Click sends the third
            ' button here as well.
            Case gvFuncKeyCode(11)
                mvTyushiFlag = True
                Me.Close()

        End Select

    End Sub

    Private Sub wndPrevSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hMenu As IntPtr

        ' Removing Close from the system menu leaves the function keys and buttons as the way to
        ' leave the form.
        hMenu = GetSystemMenu(Me.Handle, IntPtr.Zero)
        RemoveMenu(hMenu, SC_CLOSE, IntPtr.Zero)

        ' ファンクションキー Object配列生成
        ReDim FunctionKey(2)
        FunctionKey(0) = _FunctionKey_0
        FunctionKey(1) = _FunctionKey_1
        FunctionKey(2) = _FunctionKey_2

        Dim i As Integer = 0
        ' All three buttons share one handler, which tells them apart by the digit at the end of
        ' the control name.
        For i = 0 To FunctionKey.Length - 1
            AddHandler FunctionKey(i).Click, AddressOf FunctionKey_Click
        Next

        Call gsFormPosition(Me, Nothing)

        ' mvOldDeviceName must be taken here, before any CheckPrinter call can overwrite
        ' gvDeviceName.
        Call Init変数内容()

        SetPrinterName()

    End Sub

    Private Sub Init変数内容()

        mvPortSetFlag = False
        mvChangeEvent = False

        ' The text is set while mvChangeEvent is still False, so this change does not run
        ' gsCheckLength in Maisu_TextChanged.
        Maisu.Text = gfCommaEdit(1, 3, 0, 0, 0)

        mvOldDeviceName = gvDeviceName
        gvReturnVal = ""
        ' Starting as True makes any close that does not come from the print key count as a cancel
        ' in FormClosing.
        mvTyushiFlag = True

        gvLabelInfo.PrinterChange = False

    End Sub

    Private Sub GetPortList()
        Dim codetype As Integer = 0
        Dim ifType As Integer = 0
        Dim printer_count As Integer = 0

        Dim lbPortType As Short

        Dim citizen_printer As New com.citizen.sdk.LabelPrint.LabelPrinter()
        Dim label_printer_list() As String
        Dim i As Short = 0

        ' codetype is set to 0 above, so the USB and LAN searches run and their results are
        ' appended in that order, with i as the write position shared by both loops.
        If codetype = 0 Then
            'USB
            ifType = gvifCmbBox(1)
            Dim citizen_printerf_list() As com.citizen.sdk.LabelPrint.CitizenPrinterInfo = citizen_printer.SearchCitizenPrinter(ifType, 10, printer_count)
            If printer_count <> 0 Then
            Else
                For lbPortType = 0 To CShort(citizen_printerf_list.Length) - 1
                    Dim printer As String() = New String(2) {}
                    printer(0) = citizen_printerf_list(lbPortType).deviceName
                    printer(1) = citizen_printerf_list(lbPortType).printerModel

                    PrinterPostList(i) = printer(0)
                    i = CShort(i + 1)
                Next

            End If


            'LAN
            ifType = gvifCmbBox(0)
            Dim citizen_printerl_list() As com.citizen.sdk.LabelPrint.CitizenPrinterInfo = citizen_printer.SearchCitizenPrinter(ifType, 10, printer_count)
            If printer_count <> 0 Then
            Else
                For lbPortType = 0 To CShort(citizen_printerl_list.Length) - 1
                    Dim printer As String() = New String(2) {}
                    printer(0) = citizen_printerl_list(lbPortType).ipAddress
                    printer(1) = citizen_printerl_list(lbPortType).macAddress
                    PrinterPostList(i) = printer(0)
                    i = CShort(i + 1)
                Next

            End If
        Else
            label_printer_list = citizen_printer.SearchLabelPrinter(ifType, 10, printer_count)
            If printer_count <> 0 Then
                gfMsgBoxP("ラベルプリンターが接続されておりません。")
                Exit Sub
            Else
                For lbPortType = 0 To CShort(label_printer_list.Length) - 1
                    Dim printer As String = label_printer_list(lbPortType)
                    ListPrinter.Items.Add(New System.Windows.Forms.ListViewItem(printer))
                Next

            End If
        End If

        ' The "END" marker goes right after the last stored entry, so readers of PrinterPostList
        ' stop there instead of relying on a count.
        PrinterPostList(i) = "END"

    End Sub

    Private Sub SetPrinterName()
        Dim PrinterCount As Short
        Dim cnt As Short
        Dim cnt2 As Short
        Dim j As Short
        Dim PrinterList(9999) As String
        Dim Tmp As String
        Dim IniPrinterName As String

        Tmp = ""
        PrinterCount = 0
        cnt = 0
        cnt2 = 0
        ListPrinter.Items.Clear()

        '印刷可能がPrinter名を取得
        For Each printerName As String In Printing.PrinterSettings.InstalledPrinters
            ' PrinterList holds at most 10000 names, with indexes counted in a Short.
            PrinterList(PrinterCount) = printerName
            PrinterCount = CShort(PrinterCount + 1)
        Next

        cnt = PrinterCount

        ' Exchange sort into ascending string order: for B, A, C, the pass with j = 0 swaps B and
        ' A, giving A, B, C. With zero or one printer the loop bound is below 0 and nothing runs.
        For j = 0 To CShort(cnt - 2)
            For cnt2 = CShort(j + 1) To CShort(cnt - 1)
                If PrinterList(j) > PrinterList(cnt2) Then
                    Tmp = PrinterList(j)
                    PrinterList(j) = PrinterList(cnt2)
                    PrinterList(cnt2) = Tmp
                End If
            Next
        Next

        For j = 0 To CShort(cnt - 1)
            ListPrinter.Items.Add(PrinterList(j))
        Next

        ' The saved name is written only after a successful print or preview check, so it names a
        ' printer that passed CheckPrinter. A saved printer that is no longer installed is not
        ' offered: the first one is selected instead, as in CSVSettei.
        IniPrinterName = gfGetIniString("Insatsu", "ListPrinter")

        If ListPrinter.Items.Count > 0 Then
            If IniPrinterName = "" Then
                ListPrinter.SelectedIndex = 0
            Else

                For j = 0 To CShort(cnt - 1)
                    ' The list holds the sorted names in the order they were added, so j is both
                    ' the sorted index and the list index.
                    If ListPrinter.Items(j) = IniPrinterName Then
                        ListPrinter.SelectedIndex = j
                        Exit For
                    End If
                Next
                If ListPrinter.SelectedIndex < 0 Then ListPrinter.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Function CheckPrinter() As Boolean
        Dim sPortName As String
        Dim nRet As Short
        Dim scrPrinterName As String
        Dim pos As Short

        ' This expects a selected item; SetPrinterName selects one whenever a printer is installed.
        scrPrinterName = ListPrinter.Items(ListPrinter.SelectedIndex)

        Dim pinfo As PRINTER_INFO_2
        pinfo = GetPrinterInfo(scrPrinterName)

        Console.WriteLine("Port:" + pinfo.pPortName)
        Console.WriteLine("Status:" + pinfo.Status.ToString())

        '20190515 ポートチェック失敗の確認用ログ追加
        Dim logtmp As String = ""
        logtmp += "pDriverName:" + pinfo.pDriverName + ","
        logtmp += "pPrinterName:" + pinfo.pPrinterName + ","
        logtmp += "pPortName:" + pinfo.pPortName + ","
        logtmp += "Status:" + pinfo.Status.ToString() + ","
        Call gsWriteLog("wndプレビュー選択_CheckPrinter_pinfo" + vbTab + logtmp)

        sPortName = pinfo.pPortName
        ' A port such as USB001_x is cut at the first underscore to USB001 (pos 6); a port with no
        ' underscore is passed on whole.
        pos = sPortName.IndexOf("_")
        If pos = -1 Then '"_"がない場合は<名>:という形式のため -1だけString側で分岐必要

        Else
            sPortName = gfLeft(sPortName, pos)
        End If

        ' CheckPrinter2 connects and disconnects every time, even when gvCLPrinterCheck is False
        ' and its result is not used.
        nRet = CheckPrinter2(sPortName)

        '20180804 CLラベルプリンタ連携
        If gvCLPrinterCheck Then

            ' Only 0 accepts the printer and copies its name to gvDeviceName; the messages show
            ' 1003 as not connected or powered off, 1004 and 1101 as an unsupported printer, and
            ' any other code is shown with its number.
            Select Case nRet
                Case 0
                    gvDeviceName = scrPrinterName

                    CheckPrinter = True
                Case 1003
                    gfMsgBoxP(("プリンタが未接続または電源が入っておりません。"))
                    CheckPrinter = False
                Case 1004
                    gfMsgBoxP(("選択したプリンタは動作対象外です。"))
                    CheckPrinter = False
                Case 1101
                    gfMsgBoxP(("選択したプリンタは動作対象外です。"))
                    CheckPrinter = False
                Case Else
                    gfMsgBoxP(("プリンタ接続でエラーが発生しました。" & vbCrLf & "エラー番号:" & nRet))
                    CheckPrinter = False
            End Select
        Else
            'CitizenLabelSDK動作確認用
            gvDeviceName = scrPrinterName
            ''OKとみなし Printer選択
            CheckPrinter = True

        End If

    End Function

    Private Function CheckPrinter2(ByVal portname As String) As Short
        Dim nRet As Short
        Dim sts As Integer
        Dim result As Integer
        Dim [type] As Integer

        ' Ports whose first three characters are "USB" use the interface type in gvifCmbBox(1);
        ' every other port uses gvifCmbBox(0).
        If gfLeft(portname, 3) = "USB" Then
            [type] = gvifCmbBox(1)
        Else
            [type] = gvifCmbBox(0)
        End If

        Dim label_design = New com.citizen.sdk.LabelPrint.LabelDesign()
        Dim printer = New com.citizen.sdk.LabelPrint.LabelPrinter()

        '# Initialize
        printer.SetMeasurementUnit(1)
        printer.SetFormatAttribute(1)

        Dim ret As Integer
        ' A non-zero Connect result is returned as it is, after Disconnect, without calling
        ' PrinterCheck.
        ret = printer.Connect([type], portname)

        Call gsWriteLog("wndプレビュー選択_CheckPrinter2_printer.Connect" + vbTab + "Type:" + [type].ToString() + ",portname:" + portname + ",ret:" + ret.ToString())
        If ret <> 0 Then ' エラー
            nRet = CShort(ret)
            printer.Disconnect()
        Else



            ' プリンタ状態を取得して画面に表示
            result = printer.PrinterCheck()
            Call gsWriteLog("wndプレビュー選択_CheckPrinter2_printer.PrinterCheck()" + vbTab + "result:" + result.ToString())
            ' Once PrinterCheck succeeds, the status flags read below only go into msg; the return
            ' value stays 0 whatever they report.
            If result <> 0 Then
                nRet = CShort(result)
            Else
                Dim msg As String = "PrinterCheck() : Success" & vbCrLf
                sts = printer.GetCommandInterpreterInAction()
                msg = msg + " CommandInterpreterInAction -> " + sts.ToString() + vbCrLf
                sts = printer.GetPaperError()
                msg = msg + " PaperError -> " + sts.ToString() + vbCrLf
                sts = printer.GetRibbonEnd()
                msg = msg + " RibbonEnd -> " + sts.ToString() + vbCrLf
                sts = printer.GetBatchProcessing()
                msg = msg + " BatchProcessing -> " + sts.ToString() + vbCrLf
                sts = printer.GetPrinting()
                msg = msg + " Printing -> " + sts.ToString() + vbCrLf
                sts = printer.GetPause()
                msg = msg + " Pause -> " + sts.ToString() + vbCrLf
                sts = printer.GetWaitingForPeeling()
                msg = msg + " WaitingForPeeling -> " + sts.ToString() + vbCrLf
                nRet = 0

            End If


            printer.Disconnect()
        End If
        ' Connect and PrinterCheck results are narrowed to Short here, so codes must fit that
        ' range.
        CheckPrinter2 = CShort(nRet)
    End Function

    Private Sub FunctionKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' For _FunctionKey_0 to _FunctionKey_2 the name is 13 characters plus one digit, so the
        ' text from position 14 is the key number, which is then sent through the same KeyDown
        ' path as a real key.
        Select Case CInt(gfStrMid(sender.name, 14, 2))
            Case mc印刷
                wndPrevSelect_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(gvFuncKeyCode(mc印刷) Or 0, Keys)))
            Case mc画面
                wndPrevSelect_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(gvFuncKeyCode(mc画面) Or 0, Keys)))

            Case mc中止
                wndPrevSelect_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(gvFuncKeyCode(11) Or 0, Keys)))
        End Select

    End Sub

    Private Sub Maisu_TextChanged(sender As Object, e As EventArgs) Handles Maisu.TextChanged
        If mvChangeEvent = True Then
            gsCheckLength(999, 0, Nothing)
        End If
    End Sub

    Private Sub Maisu_MouseClick(sender As Object, e As MouseEventArgs) Handles Maisu.MouseClick
        Maisu.SelectAll()
    End Sub

    Private Sub Maisu_Enter(sender As Object, e As EventArgs) Handles Maisu.Enter
        ' Set on first entry into the field, so only edits made after the user reaches Maisu run
        ' the length check.
        mvChangeEvent = True

        With Maisu
            .BackColor = System.Drawing.ColorTranslator.FromOle(&HC0FFC0)
            .SelectionStart = 0
            .SelectionLength = gfStrLen(.Text)
        End With
    End Sub

    Private Sub Maisu_Click(sender As Object, e As EventArgs) Handles Maisu.Click
        gsSoftKey()
    End Sub

    Private Sub btnProperty_Click(sender As Object, e As EventArgs) Handles btnProperty.Click
        Call ShowProperty()
    End Sub

    Private Sub ShowProperty()
        Dim scrPrinterName As String
        '選択中のプリンタ取得
        If CheckPrinter() = False Then
            Exit Sub
        End If
        scrPrinterName = ListPrinter.Items(ListPrinter.SelectedIndex)

        Dim ret As Integer
        ret = SHInvokePrinterCommand(Me.Handle, 1, scrPrinterName, Nothing, 1)
        ' Raised whatever ret is, so a later cancel reads the label size again in case the
        ' properties changed it.
        gvLabelInfo.PrinterChange = True

    End Sub

    '   プレビュー版印刷、中止、ｸﾘｯｸでは更新をする。
    '　　プレビュー版で更新できない。
    Private Sub wndPrevSelect_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a cancel or other non-print close reaches this; the print path has already read the
        ' label size and set PrinterChange before it closed.
        If mvTyushiFlag = True Then
            If mvOldDeviceName <> gvDeviceName Then
                gvLabelInfo.PrinterChange = True
            End If

            If gvLabelInfo.PrinterChange = True Then

                'ラベルサイズチェック
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Call gsSetラベルサイズ(gvDeviceName) '実際に選択されているプリンタのラベルサイズを取得
                System.Windows.Forms.Cursor.Current = Cursors.Default

            End If
        End If
    End Sub
End Class
