' Declares the fields of a Windows Forms window: controls wired with WithEvents so Handles clauses
' can bind to them, and private state values, bitmaps and fonts that the form's methods share.
' Three handlers each react to a click, either by opening a modal dialog and then disposing it or
' by showing a message box with the application's version. Betsugamen lets another window bring
' this one to the front. Each dialog blocks its handler until it closes, so disposal happens only
' after the user dismisses it.
Imports System.Runtime.InteropServices

Imports CSJLabelLib
Imports ClosedXML.Excel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public plus WithEvents lets other code reach these controls and lets any Handles clause in
    ''' this class subscribe to their events. Assigning a new control to one of these fields moves
    ''' those subscriptions to the new control.
    ''' </summary>
    Public WithEvents cmbQRCodeSize As System.Windows.Forms.ComboBox
    Public WithEvents picQR As System.Windows.Forms.PictureBox
    Public WithEvents picBarCode As System.Windows.Forms.PictureBox
    Public WithEvents txtBarCode As System.Windows.Forms.TextBox
    Public WithEvents cmbSenhaba As System.Windows.Forms.ComboBox
    Public WithEvents chkFontStyle_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkFontStyle_3 As System.Windows.Forms.CheckBox
    Public WithEvents cmbFontSize As System.Windows.Forms.ComboBox
    Public WithEvents chkFontStyle_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkFontStyle_0 As System.Windows.Forms.CheckBox
    Public WithEvents txtMoji As System.Windows.Forms.TextBox
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents lbldummymoji As System.Windows.Forms.Label
    Public WithEvents txtTitle As System.Windows.Forms.TextBox
    Public WithEvents optMojiB_1 As System.Windows.Forms.RadioButton
    Public WithEvents optMojiB_0 As System.Windows.Forms.RadioButton
    Public WithEvents optMojiT_1 As System.Windows.Forms.RadioButton
    Public WithEvents optMojiT_0 As System.Windows.Forms.RadioButton
    Public WithEvents optMojiQ_1 As System.Windows.Forms.RadioButton
    Public WithEvents optMojiQ_0 As System.Windows.Forms.RadioButton
    Public WithEvents cmbKaitenGazou As System.Windows.Forms.ComboBox
    Public WithEvents cmbFontBaiW As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents cmbFontBaiH As System.Windows.Forms.ComboBox
    Public WithEvents cmbShowBCMoji As System.Windows.Forms.ComboBox
    Public WithEvents BarCodeH As System.Windows.Forms.TextBox
    Public WithEvents picMojiLbl2 As PictureBox
    Public WithEvents picMojiLbl1 As PictureBox
    Public WithEvents senMojiB As Panel
    Public WithEvents senMojiR As Panel
    Public WithEvents senMojiL As Panel
    Public WithEvents senLineB As Panel
    Public WithEvents senLineR As Panel
    Public WithEvents senLineL As Panel
    Public WithEvents picLineLbl2 As PictureBox
    Public WithEvents picLineLbl1 As PictureBox
    Public WithEvents senBCB As Panel
    Public WithEvents senBCR As Panel
    Public WithEvents senBCL As Panel
    Public WithEvents picBCLbl2 As PictureBox
    ''' <summary>
    ''' picBCLbl3_ and picBCLbl3 are separate fields, as are picLineLbl3_ and picLineLbl3 below. The
    ''' trailing underscore is part of the name, so an edit must target the intended one.
    ''' </summary>
    Public WithEvents picBCLbl3_ As PictureBox
    Public WithEvents picBCLbl1 As PictureBox
    Public WithEvents senQRB As Panel
    Public WithEvents senQRR As Panel
    Public WithEvents senQRL As Panel
    Public WithEvents picQRLbl1 As PictureBox
    Public WithEvents senGazouR As Panel
    Public WithEvents picGazouLbl2 As PictureBox
    Public WithEvents picGazouLbl1 As PictureBox
    Public WithEvents senGazouB As Panel
    Public WithEvents senGazouL As Panel
    Public WithEvents picBCLbl3 As PictureBox
    Public WithEvents picLineLbl3_ As PictureBox
    Public WithEvents picLineLbl3 As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkPropo As CheckBox
    Friend WithEvents btnYokoCenter As PictureBox
    Friend WithEvents btnYokoRight As PictureBox
    Friend WithEvents btnYokoLeft As PictureBox
    Friend WithEvents btnTateTop As PictureBox
    Friend WithEvents btnTateBottom As PictureBox
    Friend WithEvents btnTateCenter As PictureBox
    Friend WithEvents Timer3 As Timer
    Friend WithEvents Label8 As Label
    Friend WithEvents chkKetakugiri As CheckBox

    Private mvCurFocus As String
    Private mvCurControl As CurControlType

    Private mvPanelX0 As Single
    Private mvPanelY0 As Single

    Private mvDrugX0 As Short
    Private mvDrugY0 As Short

    Private mvMouseMoveX As Short
    Private mvMouseMoveY As Short

    ''' <summary>
    ''' Both mvline and mvMoji are typed PictureBox, because one As clause covers every name in the
    ''' list. Both start as Nothing.
    ''' </summary>
    Private mvline, mvMoji As PictureBox
    Private mvType As Short

    Private Const mcYohaku As Integer = 2
    ''' <summary>
    ''' This array and the three RadioButton arrays below are declared without bounds, so they stay
    ''' Nothing until assigned, and indexing one earlier throws NullReferenceException.
    ''' </summary>
    Private chkFontStyle() As System.Windows.Forms.CheckBox

    Private optMojiT() As System.Windows.Forms.RadioButton
    Private optMojiB() As System.Windows.Forms.RadioButton
    Private optMojiQ() As System.Windows.Forms.RadioButton

    Private mvDefaultFontIdx As Short

    Private mvDenpyoNo As String
    Private mv新規登録 As Boolean
    Private mvFilePath As String

    Private mvCSVNoT As Short 'CSVの列№(1カウント/テキスト)
    Private mvCSVNoB As Short 'CSVの列№(1カウント/バーコード)
    Private mvCSVNoQ As Short 'CSVの列№(1カウント/QRコード)

    Private mvGazouPath As String

    Private mvChangeEvent As Boolean

    Private mvBarCodeFont As Font

    Private mvMemoryFont As Font

    Private mvZoomIDX As Short
    Private mvFormShow As Boolean
    Private mvDateType As Short

    Private picButtonU() As PictureBox
    Private picButtonD() As PictureBox


    Private mvOldFontSyubetsu As Short
    Private mvControlRirekiCntMax As Short
    Private mvDrawFlag As Boolean
    Private mvDrawFlagP As Boolean
    Private mvRetsuSu As Short
    Private mvClickCount As Short
    Private mv内容変更 As Boolean

    Private mv別PCファイル As Boolean

    ''' <summary>
    ''' The three Bitmap fields start as Nothing, and each Bitmap holds GDI+ resources that stay
    ''' allocated until Dispose is called or the object is finalized.
    ''' </summary>
    Private mvCanvas As Bitmap
    Private mvCanvasMV As Bitmap
    Private mvCanvasMH As Bitmap

    Private mvNyuryokuFlag As Boolean

    Private mvGazouSelectDown As Boolean

    Private mvErrMsg As String

    ''' <summary>
    ''' 別画面 (wndZenmen) から、この画面を前面に出す。
    ''' </summary>
    Public Sub Betsugamen()
        ' Activate brings the form forward and focuses it when the application is active. If
        ' another application has focus, Windows flashes the window caption instead of taking
        ' focus.
        Me.Activate()
    End Sub

    Private Sub ToolStripMenuItem_Settei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Settei.Click
        ' ShowDialog blocks until the dialog closes, and a form closed after ShowDialog is hidden
        ' rather than disposed, so Dispose follows at once to release its resources.
        BBaseDirectory2.ShowDialog()
        BBaseDirectory2.Dispose()
    End Sub

    Private Sub ToolStripMenuItem_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Version.Click
        MsgBox(gcApriTitle & vbCrLf & "Version " & My.Application.Info.Version.ToString, MsgBoxStyle.Information, gcApriTitle)
    End Sub

    Private Sub btnMenuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuHelp.Click
        ' This follows the same modal pattern as the settings item: the handler waits until the
        ' help dialog closes, then disposes it.
        wndHelp.ShowDialog()
        wndHelp.Dispose()
    End Sub
End Class
