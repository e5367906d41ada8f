''' <summary>
''' 印刷プレビュー (wndPrevSelect・CSVSettei の「画面」): 印刷と同じ PrintDocument (EditWindow.pf印刷Document) のページ、
''' CSV なら印刷する行ごとのラベルを1枚ずつ見せる。呼び出し元が読むものは何も変えない。
''' </summary>
Public Class LabelInsatsuPrev
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the label images scaled to fit the window, so the whole label is always visible
    ''' whatever the window size.
    ''' </summary>
    Private picLabel As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.Gray}
    Private WithEvents btnMae As New Button With {.Text = "前へ", .Dock = DockStyle.Left, .Width = 100}
    Private WithEvents btnTsugi As New Button With {.Text = "次へ", .Dock = DockStyle.Left, .Width = 100}
    Private WithEvents btnTojiru As New Button With {.Text = "閉じる[F12]", .Dock = DockStyle.Right, .Width = 120}
    Private lblPage As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    ''' <summary>
    ''' Holds one captured image per page that the print document produced. It is filled in Load, so
    ''' SetPage and the buttons rely on Load having run first.
    ''' </summary>
    Private mvPages() As Printing.PreviewPageInfo
    Private mvPage As Integer

    Public Sub New()
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}

        Text = "印刷プレビュー"
        Size = New Size(800, 600)
        StartPosition = FormStartPosition.CenterScreen
        ' KeyPreview lets the form's KeyDown see F12 even when one of the buttons has focus.
        KeyPreview = True
        ' Docking follows the reverse of the add order. The Fill label is added first so it takes
        ' only the space the buttons leave, and 前へ, added last, ends up leftmost.
        pnl.Controls.AddRange(New Control() {lblPage, btnTojiru, btnTsugi, btnMae})
        Controls.AddRange(New Control() {picLabel, pnl})
    End Sub

    Private Sub LabelInsatsuPrev_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim pc As New Printing.PreviewPrintController

        ' 印刷と同じページを画像に描く (部数は印刷のときだけ)
        Using pd As Printing.PrintDocument = EditWindow.pf印刷Document()
            ' With a PreviewPrintController, Print draws each page into an image instead of
            ' sending it to gvDeviceName.
            pd.PrintController = pc
            ' Print raises BeginPrint, which resets the page counter, and then PrintPage until
            ' HasMorePages is False, so there is one page per printed row.
            pd.Print()
        End Using
        mvPages = pc.GetPreviewPageInfo()
        Call SetPage(0)
    End Sub

    Private Sub SetPage(ByVal n As Integer)
        ' Clamps to the first and last page. With 3 pages, 前へ on page 1 asks for -1 and stays at
        ' 0, and 次へ on page 3 asks for 3 and stays at 2.
        mvPage = Math.Max(0, Math.Min(n, mvPages.Length - 1))
        picLabel.Image = mvPages(mvPage).Image
        ' Shown 1-based, e.g. index 1 of 5 pages reads "2 / 5".
        lblPage.Text = (mvPage + 1) & " / " & mvPages.Length
    End Sub

    Private Sub btnMae_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMae.Click
        Call SetPage(mvPage - 1)
    End Sub

    Private Sub btnTsugi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTsugi.Click
        Call SetPage(mvPage + 1)
    End Sub

    Private Sub btnTojiru_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTojiru.Click
        Me.Close()
    End Sub

    Private Sub LabelInsatsuPrev_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' gsSetGlobals fills index 11 with Keys.F12, matching the [F12] on the close button.
        If e.KeyCode = gvFuncKeyCode(11) Then Me.Close()
    End Sub
End Class
