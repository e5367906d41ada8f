''' <summary>
''' Label that sets anti-aliased text rendering before the normal painting.
''' </summary>
Public Class labelEx
    Inherits Label

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias  'アンチエイリアス
        MyBase.OnPaint(e)
    End Sub
End Class
