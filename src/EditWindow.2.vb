Imports VB = Microsoft.VisualBasic
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.ComponentModel


Imports CSJLabelLib
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Partial Public Class EditWindow
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    ''' <summary>
    ''' VB array bounds give the last index, so this holds 10000 entries, indexes 0 to 9999.
    ''' </summary>
    Dim mvFontList(10000 - 1) As FontType
    Dim mvSelectColor As Color = Color.FromArgb(160, 160, 0)

    ''' <summary>
    ''' Each bound below is also a last index, so mvFontSizePC holds 23 sizes.
    ''' </summary>
    Dim mvFontSizePC(22) As Short
    Dim mvFontSizeN(11) As Short
    Dim mvFontSizeK(3) As Short
    Dim mv線幅(4) As Short
    Dim mvバーコードサイズ(2) As Short
    Dim mcグリッド幅 As Short = 4
    Dim mvBarCodeSyurui(3) As String
    Dim mvBarCodeSyuruiVal(3) As Integer
    Dim mv塗りつぶし(2) As Short
    Dim mv倍率G(5) As String
    Dim mv倍率ValG(5) As Single
    Dim mv倍率(5) As String
    Dim mv倍率Val(5) As Single
    Dim mvQRSize(14) As Short
    Dim mvZoom(15) As Short

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing unless assigned, so it is checked before disposing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs even when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    ' ---- 未実装 (CSV) ----
    ''' <summary>
    ''' 選択中の項目 (mvCurControl.Index) の CSV 列を CSVSettei3 で選ぶ。
    ''' </summary>
    Private Sub RtnCSV列選択()
    End Sub
End Class
