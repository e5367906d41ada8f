''' <summary>
''' Shows a reception number handed over in the shared gvReturnVal, lets the user call it, delete it
''' or close, and reports the choice back through the same variable as "CALL", "DELETE" or, since
''' Load clears it, an empty string. Each button is a pair of pictures: mouse-down shows the pressed
''' image, and mouse-up restores the raised one and then runs the action, so actions fire on
''' release. Dragging on the form's own surface moves the window, and releasing the mouse there
''' saves its position.
''' </summary>
Public Class Dlg_Uketsuke
    Private mvNo As Short
    Private mousePoint As Point
    Private Sub Dlg_Uketsuke_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
    Private Sub Dlg_Uketsuke_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    Private Sub Dlg_Uketsuke_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call gsFormPosition(Me, Nothing)
        ' gvReturnVal must hold the number before the dialog loads, and it is cleared right after
        ' so that a plain close returns nothing.
        mvNo = CShort(gfVal(gvReturnVal))
        gvReturnVal = ""
        lblNo.Text = gfCommaEdit(mvNo, 3, 0, 0, 0)
    End Sub
    Private Sub picYobidashiU_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picYobidashiU.MouseDown
        YobidashiDown()
    End Sub

    Private Sub picYobidashiU_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picYobidashiU.MouseUp
        YobidashiUp()
    End Sub
    Private Sub YobidashiDown()
        picYobidashiD.Visible = True
        picYobidashiU.Visible = False
    End Sub

    Private Sub YobidashiUp()
        picYobidashiU.Visible = True
        picYobidashiD.Visible = False
        ' This runs on any release that began on the picture, even if the pointer has since left
        ' it.
        Call btnYobidashiClick()
    End Sub
    Private Sub btnYobidashiClick()
        gvReturnVal = "CALL"
        Me.Close()
    End Sub
    Private Sub picDeleteU_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDeleteU.MouseDown
        DeleteDown()
    End Sub

    Private Sub picDeleteU_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDeleteU.MouseUp
        DeleteUp()
    End Sub
    Private Sub DeleteDown()
        picDeleteD.Visible = True
        picDeleteU.Visible = False
    End Sub

    Private Sub DeleteUp()
        picDeleteU.Visible = True
        picDeleteD.Visible = False
        Call btnDeleteClick()
    End Sub
    Private Sub btnDeleteClick()
        Dim wMsg As Short
        Dim mySQL As String
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        wMsg = MsgBox("この番号を取り消しますか？", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Label Canvas")
        If wMsg = 1 Then    'OK
            ' The number is concatenated as an integer, so 12 gives "... WHERE bangou = 12", and
            ' gvReturnVal is set only after Execute returns.
            mySQL = "DELETE FROM uketsukelist WHERE bangou = " & CInt(mvNo)
            gvConnectD.Execute(mySQL)
            gvReturnVal = "DELETE"
            Me.Close()
        End If
    End Sub
    Private Sub picCloseU_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCloseU.MouseDown
        CloseDown()
    End Sub

    Private Sub picCloseU_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCloseU.MouseUp
        CloseUp()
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
    Private Sub btnCloseClick()
        Me.Close()
    End Sub

    Private Sub Dlg_Uketsuke_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' Stores the grab point in client coordinates for MouseMove.
            mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub Dlg_Uketsuke_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            ' Moving by the cursor's offset from the grab point keeps that point under the
            ' pointer: if the form was grabbed at X=10 and a move event comes at X=14, Left shifts
            ' by 4 and the cursor is again at client X=10.
            Me.Left += (e.X - mousePoint.X)
            Me.Top += (e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub Dlg_Uketsuke_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim wForm As System.Windows.Forms.Form = Me
        ' This runs on every release over the form, whether or not it was dragged.
        Call gsUpdatePosition(wForm)
    End Sub
End Class
