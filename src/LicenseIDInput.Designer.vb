<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseIDInput
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseIDInput))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me._KakuninID_1 = New System.Windows.Forms.TextBox()
		Me._KakuninID_0 = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me._LineNo_3 = New System.Windows.Forms.Label()
		Me.lblID = New System.Windows.Forms.Label()
		Me._LineNo_2 = New System.Windows.Forms.Label()
		Me._pnlInstallID_1 = New System.Windows.Forms.Label()
		Me._pnlInstallID_0 = New System.Windows.Forms.Label()
		Me.Picture1 = New System.Windows.Forms.Panel()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cmdNinsyo = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me._FunctionKey_0 = New System.Windows.Forms.Button()
		Me.GroupBox1.SuspendLayout()
		Me.Picture1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me._KakuninID_1)
		Me.GroupBox1.Controls.Add(Me._KakuninID_0)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me._LineNo_3)
		Me.GroupBox1.Controls.Add(Me.lblID)
		Me.GroupBox1.Controls.Add(Me._LineNo_2)
		Me.GroupBox1.Controls.Add(Me._pnlInstallID_1)
		Me.GroupBox1.Controls.Add(Me._pnlInstallID_0)
		Me.GroupBox1.Controls.Add(Me.Picture1)
		Me.GroupBox1.Controls.Add(Me.cmdNinsyo)
		Me.GroupBox1.Location = New System.Drawing.Point(3, -1)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(585, 357)
		Me.GroupBox1.TabIndex = 4
		Me.GroupBox1.TabStop = False
		'
		'_KakuninID_1
		'
		Me._KakuninID_1.AcceptsReturn = True
		Me._KakuninID_1.BackColor = System.Drawing.SystemColors.Window
		Me._KakuninID_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._KakuninID_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._KakuninID_1.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._KakuninID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._KakuninID_1.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me._KakuninID_1.Location = New System.Drawing.Point(398, 186)
		Me._KakuninID_1.MaxLength = 0
		Me._KakuninID_1.Name = "_KakuninID_1"
		Me._KakuninID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._KakuninID_1.Size = New System.Drawing.Size(170, 55)
		Me._KakuninID_1.TabIndex = 35
		Me._KakuninID_1.Text = "000000"
		'
		'_KakuninID_0
		'
		Me._KakuninID_0.AcceptsReturn = True
		Me._KakuninID_0.BackColor = System.Drawing.SystemColors.Window
		Me._KakuninID_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._KakuninID_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._KakuninID_0.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._KakuninID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._KakuninID_0.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me._KakuninID_0.Location = New System.Drawing.Point(183, 186)
		Me._KakuninID_0.MaxLength = 0
		Me._KakuninID_0.Name = "_KakuninID_0"
		Me._KakuninID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._KakuninID_0.Size = New System.Drawing.Size(170, 55)
		Me._KakuninID_0.TabIndex = 34
		Me._KakuninID_0.Text = "000000"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(209, Byte), Integer))
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(18, 186)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(166, 55)
		Me.Label3.TabIndex = 33
		Me.Label3.Text = "確認ＩＤ"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_LineNo_3
		'
		Me._LineNo_3.BackColor = System.Drawing.SystemColors.Control
		Me._LineNo_3.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._LineNo_3.Location = New System.Drawing.Point(354, 196)
		Me._LineNo_3.Name = "_LineNo_3"
		Me._LineNo_3.Size = New System.Drawing.Size(35, 35)
		Me._LineNo_3.TabIndex = 32
		Me._LineNo_3.Text = "－"
		Me._LineNo_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblID
		'
		Me.lblID.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(209, Byte), Integer))
		Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblID.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblID.ForeColor = System.Drawing.Color.White
		Me.lblID.Location = New System.Drawing.Point(18, 26)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(166, 52)
		Me.lblID.TabIndex = 29
		Me.lblID.Text = "ｾｯﾄｱｯﾌﾟID"
		Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_LineNo_2
		'
		Me._LineNo_2.BackColor = System.Drawing.SystemColors.Control
		Me._LineNo_2.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._LineNo_2.Location = New System.Drawing.Point(354, 35)
		Me._LineNo_2.Name = "_LineNo_2"
		Me._LineNo_2.Size = New System.Drawing.Size(35, 35)
		Me._LineNo_2.TabIndex = 28
		Me._LineNo_2.Text = "－"
		Me._LineNo_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_pnlInstallID_1
		'
		Me._pnlInstallID_1.BackColor = System.Drawing.SystemColors.Window
		Me._pnlInstallID_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pnlInstallID_1.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._pnlInstallID_1.Location = New System.Drawing.Point(398, 26)
		Me._pnlInstallID_1.Name = "_pnlInstallID_1"
		Me._pnlInstallID_1.Size = New System.Drawing.Size(170, 52)
		Me._pnlInstallID_1.TabIndex = 27
		Me._pnlInstallID_1.Text = "000000"
		Me._pnlInstallID_1.UseCompatibleTextRendering = True
		'
		'_pnlInstallID_0
		'
		Me._pnlInstallID_0.BackColor = System.Drawing.SystemColors.Window
		Me._pnlInstallID_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._pnlInstallID_0.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._pnlInstallID_0.Location = New System.Drawing.Point(183, 26)
		Me._pnlInstallID_0.Name = "_pnlInstallID_0"
		Me._pnlInstallID_0.Size = New System.Drawing.Size(170, 52)
		Me._pnlInstallID_0.TabIndex = 25
		Me._pnlInstallID_0.Text = "000000"
		Me._pnlInstallID_0.UseCompatibleTextRendering = True
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Controls.Add(Me.Label2)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(32, 115)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(513, 49)
		Me.Picture1.TabIndex = 16
		Me.Picture1.TabStop = True
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(465, 33)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "確認IDを入力し、登録を押して下さい。"
		Me.Label2.UseCompatibleTextRendering = True
		'
		'cmdNinsyo
		'
		Me.cmdNinsyo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.cmdNinsyo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNinsyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdNinsyo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNinsyo.Location = New System.Drawing.Point(177, 266)
		Me.cmdNinsyo.Name = "cmdNinsyo"
		Me.cmdNinsyo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNinsyo.Size = New System.Drawing.Size(233, 65)
		Me.cmdNinsyo.TabIndex = 15
		Me.cmdNinsyo.Text = "登  録"
		Me.cmdNinsyo.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me._FunctionKey_0)
		Me.GroupBox2.Location = New System.Drawing.Point(2, 355)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(585, 69)
		Me.GroupBox2.TabIndex = 5
		Me.GroupBox2.TabStop = False
		'
		'_FunctionKey_0
		'
		Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
		Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
		Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me._FunctionKey_0.Location = New System.Drawing.Point(242, 12)
		Me._FunctionKey_0.Name = "_FunctionKey_0"
		Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
		Me._FunctionKey_0.TabIndex = 5
		Me._FunctionKey_0.TabStop = False
		Me._FunctionKey_0.Text = "中止[F12]"
		Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._FunctionKey_0.UseVisualStyleBackColor = False
		'
		'LicenseIDInput
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(590, 452)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(315, 170)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "LicenseIDInput"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ライセンス認証"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.Picture1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents _LineNo_2 As System.Windows.Forms.Label
	Friend WithEvents _pnlInstallID_1 As System.Windows.Forms.Label
	Friend WithEvents _pnlInstallID_0 As System.Windows.Forms.Label
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents cmdNinsyo As System.Windows.Forms.Button
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
	Friend WithEvents lblID As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents _LineNo_3 As System.Windows.Forms.Label
    Public WithEvents _KakuninID_1 As System.Windows.Forms.TextBox
    Public WithEvents _KakuninID_0 As System.Windows.Forms.TextBox
End Class
