' Lets the user pick a Windows printer in a two-page dialog and reports the outcome through
' gvReturnVal. Load fills ListPrinter with the installed printers in sorted order and shows the
' printer panel. A single click handler, keyed by the number in each button's name, drives the
' pages, and mvMode records which panel is showing. Each action that needs a printer first runs
' CheckPrinter, which copies the selection into the shared gvDeviceName; Set用紙サイズ then reads label
' information for that name, and the finish button saves it to the ini file. GetPortList
' separately queries the Citizen label SDK and records addresses or names in PrinterPostList.
Imports System.Drawing.Printing
Imports com.citizen.sdk.LabelPrint


Public Class wndPrinterSelect

    ''' <summary>
    ''' Button indexes into btnMenu; each must equal the digits after btnMenu_ in the matching
    ''' control's name, because btnMenu_Click parses the index back out of the name.
    ''' </summary>
    Const mcプロ = 0
    Const mc戻る = 1
    Const mc次へ = 2
    Const mc終了 = 3
    Const mc中止 = 4

    Const mcプロ2 = 5

    Dim btnMenu() As Button

    ''' <summary>
    ''' 0 while the printer panel is showing, 1 once 次へ has moved to the paper panel; 戻る and 次へ act
    ''' differently depending on this value.
    ''' </summary>
    Dim mvMode As Short
    ''' <summary>
    ''' Filled by GetPortList with one address or name per found printer, followed by an "END" entry
    ''' just after the last one.
    ''' </summary>
    Dim PrinterPostList(9999) As String

    Const mvPrinterCheckFlag As Boolean = False

    ''' <summary>
    ''' Grey back colour given to a button while it is disabled; Color.White restores the enabled
    ''' look.
    ''' </summary>
    Dim mvMukouCol As Color = Color.FromArgb(208, 208, 208)

    Private Sub wndPrinterSelect_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call gsFormPosition(Me, Nothing)

        ' Six slots, indexes 0 to 5, one for each constant above.
        ReDim btnMenu(5)

        btnMenu(mcプロ) = btnMenu_0
        btnMenu(mc戻る) = btnMenu_1
        btnMenu(mc次へ) = btnMenu_2
        btnMenu(mc終了) = btnMenu_3
        btnMenu(mc中止) = btnMenu_4

        btnMenu(mcプロ2) = btnMenu_5

        For i = 0 To btnMenu.Length - 1

            AddHandler btnMenu(i).Click, AddressOf btnMenu_Click

        Next


        Dim mvPrinter As Boolean = False

        Call SetPrinterName()


        ' Finishing is only offered on the paper panel, so the button starts disabled until 次へ
        ' moves there.
        btnMenu(mc終了).Enabled = False
        btnMenu(mc終了).BackColor = mvMukouCol

        pnlPrinter.Visible = True
        pnlStock.Visible = False


    End Sub
    Private Sub GetPortList()

        Dim err As Integer = 0

        Dim errMsg As String = ""

        Dim method As Integer = 0

        Dim numPrinter As Integer = 0

        Dim sdkFlg As Integer = 0

        Dim useInterfaceFlg As Integer = 0

        Dim sdkFlg1 = gvifCmbBox(1)

        Dim printer As New LabelPrinter

        Dim i As Short = 0

        ListPrinter.Items.Clear()

        ' The interface number taken from gvifCmbBox(1) decides both the search and which field of
        ' each result is kept below.
        useInterfaceFlg = gvifCmbBox(1)

        ' With method fixed at 0, the SearchCitizenPrinter branch is the one taken; the
        ' SearchLabelPrinter branch would fill ListPrinter directly instead.
        If (method = 0) Then

            Dim printerInfo As CitizenPrinterInfo() = printer.SearchCitizenPrinter(useInterfaceFlg, 10, err)

            ' A non-zero err ends the method after the message, without writing the "END" marker.
            If (err <> 0) Then
                gfMsgBoxP("ラベルプリンターが接続されておりません。")
                Exit Sub
            Else
                For i = 0 To printerInfo.Length - 1
                    Dim indoccomValue(2) As String
                    ' Only indoccomValue(0) is stored: the IP address for interface 0, bdAddress
                    ' for 1, and deviceName for 3, 4 and 5; any other number stores Nothing.
                    Select Case (useInterfaceFlg)
                        Case 0
                            indoccomValue(0) = printerInfo(i).ipAddress
                            indoccomValue(1) = printerInfo(i).macAddress
                            Exit Select
                        Case 3
                            indoccomValue(0) = printerInfo(i).deviceName
                            indoccomValue(1) = printerInfo(i).printerModel
                            Exit Select
                        Case 4
                            indoccomValue(0) = printerInfo(i).deviceName
                            Exit Select
                        Case 5
                            indoccomValue(0) = printerInfo(i).deviceName
                            Exit Select
                        Case 1
                            indoccomValue(0) = printerInfo(i).bdAddress
                            indoccomValue(1) = printerInfo(i).deviceName
                            Exit Select
                        Case Else
                    End Select
                    PrinterPostList(i) = indoccomValue(0)
                Next i
            End If
        Else
            Dim printerInfo As String() = printer.SearchLabelPrinter(useInterfaceFlg, 10, err)

            If (err <> 0) Then
                gfMsgBoxP("ラベルプリンターが接続されておりません。")
                Exit Sub
            Else
                For i = 0 To printerInfo.Length - 1
                    Dim indoccomValue As String = printerInfo(i)
                    ListPrinter.Items.Add(New ListViewItem(indoccomValue))
                Next i
            End If
        End If
        ' After For...Next, i is one past the last index, so the marker lands right after the
        ' entries: three printers fill 0 to 2 and "END" goes to 3, while an empty result puts it
        ' at 0.
        PrinterPostList(i) = "END"

    End Sub


    Private Sub SetPrinterName()

        Dim i As Short = 0
        Dim j As Short = 0
        Dim work As Short = 0

        Dim DeviceName(9999) As String

        Dim workName As String = ""

        ListPrinter.Items.Clear()

        ' Collects every installed printer name; the array holds up to 10000 names.
        For Each Name As String In PrinterSettings.InstalledPrinters
            DeviceName(i) = Name
            i = i + 1
        Next

        work = i

        'プリンター名をソート
        For i = 0 To work - 2
            ' Exchange sort: each position i is compared with every later entry and swapped when
            ' it sorts higher, so after pass i the smallest remaining name sits at i. Example: B,
            ' C, A becomes A, C, B after the first pass and A, B, C after the second.
            For j = i + 1 To work - 1
                If DeviceName(i) > DeviceName(j) Then
                    workName = DeviceName(i)
                    DeviceName(i) = DeviceName(j)
                    DeviceName(j) = workName
                End If
            Next j
        Next i

        'プリンターにリストに追加
        For i = 0 To work - 1
            ListPrinter.Items.Add(DeviceName(i))
        Next i

        ' Preselecting the first entry lets CheckPrinter succeed straight away unless the list is
        ' empty.
        If ListPrinter.Items.Count > 0 Then
            ListPrinter.SelectedIndex = 0
        End If

    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs)
        ' The case number is read from the clicked button's name through gfStrMid starting at
        ' character 9, the digits after btnMenu_, so renaming a button changes its routing.
        Select Case CInt(gfStrMid(sender.name, 9, 2))

            Case mcプロ

                If CheckPrinter() = False Then
                    Exit Sub
                End If

                ShowProperty()

            ' Same as mcプロ, but the paper panel text is rebuilt afterwards from the current
            ' gvDeviceName.
            Case mcプロ2

                If CheckPrinter() = False Then
                    Exit Sub
                End If

                ShowProperty()
                Call Set用紙サイズ()

            Case mc戻る

                ' On the printer panel 戻る leaves the dialog with BACK; on the paper panel it
                ' returns to the printer panel and restores the first-page button states.
                If mvMode = 0 Then

                    gvReturnVal = "BACK"
                    Me.Close()

                Else
                    pnlPrinter.Visible = True
                    pnlStock.Visible = False

                    mvMode = 0

                    btnMenu(mc終了).Enabled = False
                    btnMenu(mc終了).BackColor = mvMukouCol

                    btnMenu(mc次へ).Enabled = True
                    btnMenu(mc次へ).BackColor = Color.White
                End If

            Case mc次へ

                If CheckPrinter() = False Then
                    Exit Sub
                End If


                If mvMode = 0 Then

                    mvMode = 1

                    btnMenu(mc終了).Enabled = True
                    btnMenu(mc終了).BackColor = Color.White

                    ' 次へ stays usable on the paper page: it goes on to a preset or own label
                    ' size (NEXT).

                    gvDeviceName = ListPrinter.Items(ListPrinter.SelectedIndex)

                    ' gvDeviceName has to be set before this call, because Set用紙サイズ reads label
                    ' data for that name.
                    Call Set用紙サイズ()

                    pnlPrinter.Visible = False
                    pnlStock.Visible = True


                Else
                    ' Second press of 次へ, from the paper panel, hands NEXT to the caller.
                    mvMode = 1
                    gvReturnVal = "NEXT"
                    Me.Close()
                End If

            Case mc終了

                If CheckPrinter() = False Then
                    Exit Sub
                End If


                ' CheckPrinter has just copied the current selection into gvDeviceName, so the
                ' name saved under section Insatsu, key ListPrinter is the one selected now.
                Call gsPutIniString("Insatsu", "ListPrinter", gvDeviceName)

                gvReturnVal = "OK"
                Me.Close()

            Case mc中止

                ' Closes with END and saves nothing.
                gvReturnVal = "END"
                Me.Close()

        End Select

    End Sub

    Private Sub ShowProperty()

        If CheckPrinter() = False Then
            Exit Sub
        End If


        Dim SHowPrinterProp As Integer
        Dim Printername As String
        Printername = ListPrinter.Items(ListPrinter.SelectedIndex)
        Dim PR As String = Printername
        ' The form handle is passed as owner window and the selected list text as the printer name
        ' for the shell printer command.
        SHowPrinterProp = SHInvokePrinterCommand(Me.Handle, 1, PR, Nothing, 1)

    End Sub

    Private Sub Set用紙サイズ()
        Dim mvShuturyokuLabel As New ArrayList

        ' Loads gvLabelInfo for the printer in gvDeviceName; the fields read below come from that
        ' call.
        Call gsSetラベルサイズ(gvDeviceName)

        Dim mvHeight As Single
        Dim mvWidth As Single

        Dim flg As Boolean

        flg = gvLabelInfo.Landscape
        ' Portrait shows LabelWidthmm first and landscape LabelHeightmm first: a label with width
        ' 50 and height 30 reads (50 ﾐﾘ × 30 ﾐﾘ) in portrait and (30 ﾐﾘ × 50 ﾐﾘ) in landscape.
        If flg = False Then
            lblMuki.Text = "印刷の向き" & "：" & "縦"
            mvHeight = gvLabelInfo.LabelWidthmm
            mvWidth = gvLabelInfo.LabelHeightmm

        Else
            lblMuki.Text = "印刷の向き" & "：" & "横"
            mvHeight = gvLabelInfo.LabelHeightmm
            mvWidth = gvLabelInfo.LabelWidthmm

        End If

        lblYoushi.Text = "選択中の用紙" & "：" & gvLabelInfo.PaperName & " (" & mvHeight & " ﾐﾘ × " & mvWidth & " ﾐﾘ)"

    End Sub

    ''' <summary>
    ''' Returns False after an error box when nothing is selected; otherwise copies the selected
    ''' name into gvDeviceName and returns True, and callers rely on that copy as well as on the
    ''' result.
    ''' </summary>
    Private Function CheckPrinter() As Boolean

        Dim rtn As Boolean
        Dim Selectprinter As String
        Dim ミニPOSプリンタ As Boolean

        If ListPrinter.SelectedIndex = -1 Then

            MsgBox("プリンターを選択して下さい。", MsgBoxStyle.Critical, "Label Canvas")

            CheckPrinter = False

            Exit Function
        End If

        Selectprinter = ListPrinter.Items(ListPrinter.SelectedIndex)

        ミニPOSプリンタ = False

        rtn = True

        gvDeviceName = Selectprinter

        CheckPrinter = rtn

    End Function

End Class
