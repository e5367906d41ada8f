''' <summary>
''' A dialog for one called number, which it receives from and answers through the shared string
''' gvReturnVal. Load reads the number from gvReturnVal and then clears it, so closing without an
''' action hands back an empty string. Each on-screen button is a pair of pictures, an up image and
''' a down image. Mouse-down shows the down image, and mouse-up restores the up image and runs the
''' action. Marking the number done returns "SUMI" and reissue returns "SAI", while cancelling
''' resets the number's row in uketsukelist before returning "KESI". The form can be dragged with
''' the left button.
''' </summary>
Public Class Dlg_Yobidashi

    ''' <summary>
    ''' The number this dialog acts on, read once at load and used in the WHERE clause of the cancel
    ''' UPDATE.
    ''' </summary>
    Private mvNo As Int16

    '** マウスポイント
    Private mousePoint As Point

    Private Sub Dlg_Yobidashi_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call gsFormPosition(Me, Nothing)

        mvNo = CShort(gfVal(gvReturnVal))
        ' Clearing it here is what makes the close button, which sets nothing, return an empty
        ' string to the caller.
        gvReturnVal = ""

        lblNo.Text = gfCommaEdit(mvNo, 3, 0, 0, 0)

    End Sub

    '==================================================
    '    詳　細：[呼び出し中⇒呼び出し済み]ボタンが、クリックされた時
    '--------------------------------------------------------------------------------------------------
    Private Sub picSyokyoU_MouseDown(sender As Object, e As MouseEventArgs) Handles picSyokyoU.MouseDown
        Call SyokyoDown()
    End Sub

    Private Sub picSyokyoU_MouseUp(sender As Object, e As MouseEventArgs) Handles picSyokyoU.MouseUp
        Call SyokyoUp()
    End Sub

    Private Sub SyokyoDown()

        picSyokyoD.Visible = True
        picSyokyoU.Visible = False

    End Sub

    Private Sub SyokyoUp()

        picSyokyoU.Visible = True
        picSyokyoD.Visible = False

        ' The action fires on mouse-up, after the up image is back.
        Call btnSyokyoClick()

    End Sub

    Private Sub btnSyokyoClick()

        ' The caller reads this code once the dialog has closed.
        gvReturnVal = "SUMI"

        Me.Close()

    End Sub

    ''' <summary>
    ''' [取り消し]ボタンが、クリックされた時
    ''' </summary>
    Private Sub picTorikeshiU_MouseDown(sender As Object, e As MouseEventArgs) Handles picTorikeshiU.MouseDown
        Call TorikeshiDown()
    End Sub

    Private Sub picTorikeshiU_MouseUp(sender As Object, e As MouseEventArgs) Handles picTorikeshiU.MouseUp
        Call TorikeshiUp()
    End Sub

    Private Sub TorikeshiDown()

        picTorikeshiD.Visible = True
        picTorikeshiU.Visible = False

    End Sub

    Private Sub TorikeshiUp()

        picTorikeshiU.Visible = True
        picTorikeshiD.Visible = False

        Call btnTorikeshiClick()

    End Sub


    ''' <summary>
    ''' [取り消し]ボタンが、クリックされた時
    ''' </summary>
    Private Sub btnTorikeshiClick()

        Dim vMSG As Short
        Dim vSQL As String

        ' DefaultButton2 makes Cancel the default, and any answer other than OK leaves the
        ' database untouched.
        vMSG = CShort(MsgBox("この番号の呼び出しを取り消しますか？", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "Label Canvas"))
        If vMSG <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        ' Resets this number's row: kubun goes back to 0, and hizukey and jikany become empty
        ' strings.
        vSQL = "      UPDATE uketsukelist"
        vSQL = vSQL & "   SET kubun   = 0"
        vSQL = vSQL & "     , hizukey = ''"
        vSQL = vSQL & "     , jikany  = ''"
        vSQL = vSQL & " WHERE bangou = " & CInt(mvNo)

        gvConnectD.Execute(vSQL)

        ' This is reached only after the update has run.
        gvReturnVal = "KESI"

        Me.Close()


    End Sub

    Private Sub picCloseU_MouseDown(sender As Object, e As MouseEventArgs) Handles picCloseU.MouseDown
        Call CloseDown()
    End Sub

    Private Sub picCloseU_MouseUp(sender As Object, e As MouseEventArgs) Handles picCloseU.MouseUp
        Call CloseUp()
    End Sub

    Private Sub CloseDown()

        picCloseD.Visible = True
        picCloseU.Visible = False

    End Sub

    Private Sub CloseUp()

        picCloseU.Visible = True
        picCloseD.Visible = False

        Call btnCloseClick()

    End Sub

    ''' <summary>
    ''' [閉じる]ボタンが、クリックされた時
    ''' </summary>
    Private Sub btnCloseClick()

        ' No code is set, so the caller sees the empty string left by Load.
        Me.Close()

    End Sub

    '==================================================
    '    詳　細：[再発行]ボタンが、クリックされた時
    '--------------------------------------------------------------------------------------------------
    Private Sub picRecallU_MouseDown(sender As Object, e As MouseEventArgs) Handles picRecallU.MouseDown
        RecallDown()
    End Sub

    Private Sub picRecallU_MouseUp(sender As Object, e As MouseEventArgs) Handles picRecallU.MouseUp
        RecallUp()
    End Sub

    Private Sub RecallDown()

        picRecallD.Visible = True
        picRecallU.Visible = False

    End Sub

    Private Sub RecallUp()

        picRecallU.Visible = True
        picRecallD.Visible = False

        Call btnRecallClick()

    End Sub

    Private Sub btnRecallClick()

        gvReturnVal = "SAI"

        Me.Close()

    End Sub

    Private Sub Dlg_Yobidashi_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        '** 左クリックのときはフォームの移動可能とする
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Stores the grab point in client coordinates. MouseMove shifts the form by how far
            ' the pointer has drifted from it. For example, a grab at (10,10) with the pointer now
            ' at (15,12) moves the form 5 right and 2 down.
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub Dlg_Yobidashi_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        '** 左クリックのときフォームを移動する
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Me.Left = Me.Left + (e.X - mousePoint.X)
            Me.Top = Me.Top + (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub Dlg_Yobidashi_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        '** マウスボタンを離したとき現在位置を更新する
        Dim frm As Form = Me
        ' This runs on every mouse-up over the form, not only after a drag.
        Call gsUpdatePosition(frm)
    End Sub

End Class
