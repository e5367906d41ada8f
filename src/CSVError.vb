' Shows the entries of the shared gvOverData array in a grid, one row per entry with its row
' number, item and half-width character count, and records the user's answer in gvReturnVal. Load
' wires the two buttons and removes the window's close command. Shown then builds the columns and
' fills the rows. Button clicks are turned into key events, so clicks and function keys share one
' path that sets gvReturnVal and closes.
Imports System.Reflection

Public Class CSVError
  Private Const mcOK As Short = 0
  Private Const mc中止 As Short = 1
  Private functionkey() As System.Windows.Forms.Button


  '/***CSVError_Load***
  'フォームの初期設定
  Private Sub CSVError_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    '***Xボタン無効化***
    Dim hSysMenu As IntPtr
    hSysMenu = GetSystemMenu(Me.Handle, CType(0, IntPtr))
    ' Removing SC_CLOSE disables the X button, so the dialog closes only through F1 or F12, which
    ' set gvReturnVal.
    RemoveMenu(hSysMenu, CType(SC_CLOSE, IntPtr), CType(0L, IntPtr))

    'フォームの位置を設定
    gsFormPosition(Me, Nothing)

    '画面の操作ボタンを定義
    ReDim functionkey(1)
    ' The array index matches the digit at the end of each button's name, which FunctionKey_Click
    ' reads to tell OK from cancel.
    functionkey(0) = _FunctionKey_0
    functionkey(1) = _FunctionKey_1


    Dim i As Integer
    For i = 0 To functionkey.Length - 1
      AddHandler functionkey(i).Click, New EventHandler(AddressOf FunctionKey_Click)
    Next

    Dim gridType As Type = GetType(DataGridView)
    ' DoubleBuffered is not public on DataGridView, so it can only be set through reflection;
    ' turning it on reduces flicker while the grid redraws.
    Dim pi As PropertyInfo = gridType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
    pi.SetValue(DataGridviewEx1, True, Nothing)
  End Sub

  '/***FunctionKey_Click***
  'フォームの操作ボタンのクリックイベント
  Private Sub FunctionKey_Click(ByVal sender As Object, ByVal e As EventArgs)

    ' A click is passed on as the matching function key, so the result is set only in
    ' CSVError_KeyDown.
    Select Case CInt(gfStrMid(sender.name, 14, 2))
      Case mcOK
        CSVError_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(0) Or 0))
      Case mc中止
        CSVError_KeyDown(Me, New KeyEventArgs(gvFuncKeyCode(11) Or 0))
    End Select

  End Sub

  Private Sub CSVError_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    Dim KeyCode As Short
    Dim Shift As Short

    'キーコードの上位、下位2Byte取得
    KeyCode = e.KeyCode
    Shift = e.KeyData \ &H10000

    Select Case KeyCode
      Case gvFuncKeyCode(0)
        gvReturnVal = "OK"
        Me.Close()
      Case gvFuncKeyCode(11)
        ' An empty string tells the caller the dialog was cancelled rather than confirmed.
        gvReturnVal = ""
        Me.Close()
    End Select
  End Sub

  Private Sub CSVError_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
    Dim i As Short
    DataGridviewEx1.Rows.Clear()

    Dim myclm1 As New DataGridViewTextBoxColumn() With {
        .Name = "clm1",
        .HeaderText = "行数",
        .Width = 70
            }
    DataGridviewEx1.Columns.Add(myclm1)

    Dim myclm2 As New DataGridViewTextBoxColumn() With {
        .Name = "clm2",
        .HeaderText = "項目",
        .Width = 400
            }
    DataGridviewEx1.Columns.Add(myclm2)

    Dim myclm3 As New DataGridViewTextBoxColumn() With {
        .Name = "clm3",
        .HeaderText = "文字数(半角)",
        .Width = 150
            }
    DataGridviewEx1.Columns.Add(myclm3)

    For i = 0 To 2
      DataGridviewEx1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
      DataGridviewEx1.Columns(i).HeaderCell.Style.Font = New Font("ＭＳ ゴシック", 12, FontStyle.Regular)
      DataGridviewEx1.Columns(i).HeaderCell.Style.BackColor = Color.FromArgb(43, 74, 209)
      DataGridviewEx1.Columns(i).HeaderCell.Style.ForeColor = Color.FromArgb(255, 255, 255)
    Next

    DataGridviewEx1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 14, FontStyle.Regular)

    For i = 0 To UBound(gvOverData)
      ' "<<END>>" marks the end of the valid entries, so entries after it are never shown.
      If gvOverData(i).koumoku = "<<END>>" Then
        Exit Sub
      End If

      ' meisaino is shown plus one, so a stored 0 appears as row 1.
      DataGridviewEx1.Rows.Add(gvOverData(i).meisaino + 1, gvOverData(i).koumoku, gvOverData(i).mojisu)
      ' Each pass adds exactly one row, so index i is the row just added.
      DataGridviewEx1.Rows.Item(i).Height = 30
    Next i

  End Sub
End Class
