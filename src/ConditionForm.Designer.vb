<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionForm
#Region "Windows Form ???m?q???X"
    Inherits System.Windows.Forms.Form

		'?{????b?v?]???Q??汀l???????A???????C
	'???n?ϥά?諸?Τ?k?ק??C???ק?i??|?z?L Windows
	'???????u?????ӽվ?C
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    '? Form ???????????T??
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    '?????? Windows Form ?ҷf?C
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents GaugeBar As System.Windows.Forms.PictureBox
    Public WithEvents Message As System.Windows.Forms.Label
    Public WithEvents imgMsg As System.Windows.Forms.PictureBox
    '?`?N: ?H?U???ܬO Windows Form ?ҷf?һݪ? 
    '???????a?C?z?i?H?ϥ? Windows Form ?ҷ?u?@????????m?ק??C
    '???n?ϥε{???X?s?边？ק?C
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ConditionForm))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.GaugeBar = New System.Windows.Forms.PictureBox()
        Me.Message = New System.Windows.Forms.Label()
        Me.imgMsg = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ConditionForm
        '
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = " "
        Me.ClientSize = New System.Drawing.Size(324, 81)
        Me.Location = New System.Drawing.Point(378, 195)
        Me.ControlBox = False
        Me.Icon = CType(resources.GetObject("ConditionForm.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "ConditionForm"
        '
        'GaugeBar
        '
        Me.GaugeBar.Size = New System.Drawing.Size(225, 20)
        Me.GaugeBar.Location = New System.Drawing.Point(64, 38)
        Me.GaugeBar.TabIndex = 0
        Me.GaugeBar.Dock = System.Windows.Forms.DockStyle.None
        Me.GaugeBar.BackColor = System.Drawing.SystemColors.Control
        Me.GaugeBar.CausesValidation = True
        Me.GaugeBar.Enabled = True
        Me.GaugeBar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GaugeBar.Cursor = System.Windows.Forms.Cursors.Default
        Me.GaugeBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GaugeBar.TabStop = True
        Me.GaugeBar.Visible = True
        Me.GaugeBar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.GaugeBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GaugeBar.Name = "GaugeBar"
        '
        'Message
        '
        Me.Message.Size = New System.Drawing.Size(225, 13)
        Me.Message.Location = New System.Drawing.Point(64, 22)
        Me.Message.TabIndex = 1
        Me.Message.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Message.BackColor = System.Drawing.SystemColors.Control
        Me.Message.Enabled = True
        Me.Message.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Message.Cursor = System.Windows.Forms.Cursors.Default
        Me.Message.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Message.UseMnemonic = True
        Me.Message.Visible = True
        Me.Message.AutoSize = False
        Me.Message.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Message.Name = "Message"
        '
        'imgMsg
        '
        Me.imgMsg.Size = New System.Drawing.Size(32, 32)
        Me.imgMsg.Location = New System.Drawing.Point(16, 24)
        Me.imgMsg.Image = CType(resources.GetObject("imgMsg.Image"), System.Drawing.Image)
        Me.imgMsg.Enabled = True
        Me.imgMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgMsg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Normal
        Me.imgMsg.Visible = True
        Me.imgMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.imgMsg.Name = "imgMsg"
        Me.Controls.Add(GaugeBar)
        Me.Controls.Add(Message)
        Me.Controls.Add(imgMsg)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
