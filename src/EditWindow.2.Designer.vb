Partial Class EditWindow
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtQR As System.Windows.Forms.TextBox
    Friend WithEvents cmbFont As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBarCodeSyurui As System.Windows.Forms.ComboBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Read As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbFillPattern As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGazouBai As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripMenuItem_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Clear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents picMemoriV As System.Windows.Forms.PictureBox
    Friend WithEvents picMemoriH As System.Windows.Forms.PictureBox
    Friend WithEvents cmbKaitenFont As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKaitenBC As System.Windows.Forms.ComboBox
    Friend WithEvents cmbKaitenQR As System.Windows.Forms.ComboBox
End Class
