''' <summary>
''' Form that unlocks the product when the text typed into txtNyuryoku exactly matches one of twenty
''' fixed product codes. The OK button and the Enter key run the same check. A match sets the shared
''' gvReturnVal to "OK" and closes the form, and a miss shows an error and keeps the form open. Load
''' clears gvReturnVal first, so closing with Cancel leaves it empty, which the caller can tell
''' apart from "OK".
''' </summary>
Public Class wndKidouNinsyo

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Call Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Call ClickOKButton()
    End Sub

    Private Sub wnd起動認証_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts empty, and only a successful check writes "OK".
        gvReturnVal = ""
    End Sub

    Private Sub wndKidouNinsyo_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyAscii As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000 'shift =1,ctrl =2,alt =4

        Select Case KeyAscii
            ' Enter is handled exactly like clicking OK.
            Case Keys.Enter
                '[ENT]処理
                Call ClickOKButton()
        End Select

    End Sub

    Private Sub ClickOKButton()

        If Check認証コード(gvReturnVal) = True Then
            gvReturnVal = "OK"
            Call Me.Close() ' 画面を閉じる
        Else
            MsgBox("製品版コードが違います。", vbCritical, "Label Canvas")
        End If

    End Sub

    Private Function Check認証コード(cd As String) As Boolean

        ' Stays False unless some entry matches.
        Check認証コード = False

        Dim aryコード(19) As String
        Dim lngCnt As Short

        aryコード(0) = "PRODUCT_CODE_00"
        aryコード(1) = "PRODUCT_CODE_01"
        aryコード(2) = "PRODUCT_CODE_02"
        aryコード(3) = "PRODUCT_CODE_03"
        aryコード(4) = "PRODUCT_CODE_04"
        aryコード(5) = "PRODUCT_CODE_05"
        aryコード(6) = "PRODUCT_CODE_06"
        aryコード(7) = "PRODUCT_CODE_07"
        aryコード(8) = "PRODUCT_CODE_08"
        aryコード(9) = "PRODUCT_CODE_09"
        aryコード(10) = "PRODUCT_CODE_10"
        aryコード(11) = "PRODUCT_CODE_11"
        aryコード(12) = "PRODUCT_CODE_12"
        aryコード(13) = "PRODUCT_CODE_13"
        aryコード(14) = "PRODUCT_CODE_14"
        aryコード(15) = "PRODUCT_CODE_15"
        aryコード(16) = "PRODUCT_CODE_16"
        aryコード(17) = "PRODUCT_CODE_17"
        aryコード(18) = "PRODUCT_CODE_18"
        aryコード(19) = "PRODUCT_CODE_19"

        For lngCnt = 0 To UBound(aryコード)

            ' The text box contents are compared by plain string equality with every entry, and
            ' once the result is True it stays True for the rest of the loop.
            If txtNyuryoku.Text = aryコード(lngCnt) Then Check認証コード = True

        Next lngCnt

    End Function

    Private Sub txtNyuryoku_Click(sender As Object, e As EventArgs) Handles txtNyuryoku.Click
        Call gsSoftKey()
    End Sub
End Class
