''' <summary>
''' Runs the application from an invisible host window. CreateParams gives it fixed style bits and
''' zero width and height, and Load moves it to Top 10000. Once it is Shown, a 10 ms one-shot timer
''' opens EditWindow, so the editor appears only after this window exists. Change発券画面 shows
''' EditWindow again, and EndRtn closes this host window.
''' </summary>
Public Class MainWindow
    'hWnd を隠すためのプロパティ
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        <System.Security.Permissions.SecurityPermission( _
            System.Security.Permissions.SecurityAction.Demand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ExStyle = &H80
            cp.Style = &H90090000
            cp.Height = 0
            cp.Width = 0
            Return cp
        End Get
    End Property
    Private Sub MainWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As New ADODB.Recordset
        Dim ret As Short = 0

        Me.Top = 10000

        cn = Nothing

    End Sub
    Private Sub MainWindow_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Timer1.Interval = 10
        Timer1.Start()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()

        EditWindow.Show()

    End Sub

    Public Sub Change発券画面()
        EditWindow.Show()
    End Sub
    Public Sub EndRtn()
        Close()
    End Sub

End Class
