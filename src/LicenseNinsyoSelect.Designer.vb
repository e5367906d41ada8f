<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseNinsyoSelect
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components Is Nothing = False Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseNinsyoSelect))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Picture1 = New System.Windows.Forms.Panel()
		Me.lblMSG = New System.Windows.Forms.Label()
		Me._cmdNinsyo_1 = New System.Windows.Forms.Button()
		Me._cmdNinsyo_0 = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me._FunctionKey_0 = New System.Windows.Forms.Button()
		Me.GroupBox1.SuspendLayout()
		Me.Picture1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Picture1)
		Me.GroupBox1.Controls.Add(Me._cmdNinsyo_1)
		Me.GroupBox1.Controls.Add(Me._cmdNinsyo_0)
		Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(577, 197)
		Me.GroupBox1.TabIndex = 3
		Me.GroupBox1.TabStop = False
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Picture1.Controls.Add(Me.lblMSG)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(18, 25)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(521, 49)
		Me.Picture1.TabIndex = 9
		Me.Picture1.TabStop = True
		'
		'lblMSG
		'
		Me.lblMSG.BackColor = System.Drawing.Color.Transparent
		Me.lblMSG.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMSG.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblMSG.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMSG.Location = New System.Drawing.Point(8, 8)
		Me.lblMSG.Name = "lblMSG"
		Me.lblMSG.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMSG.Size = New System.Drawing.Size(497, 25)
		Me.lblMSG.TabIndex = 7
		Me.lblMSG.Text = "ライセンス登録解除の方法を選択して下さい。"
		'
		'_cmdNinsyo_1
		'
		Me._cmdNinsyo_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._cmdNinsyo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdNinsyo_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._cmdNinsyo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdNinsyo_1.Location = New System.Drawing.Point(301, 97)
		Me._cmdNinsyo_1.Name = "_cmdNinsyo_1"
		Me._cmdNinsyo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdNinsyo_1.Size = New System.Drawing.Size(221, 73)
		Me._cmdNinsyo_1.TabIndex = 8
		Me._cmdNinsyo_1.Text = "電話認証"
		Me._cmdNinsyo_1.UseVisualStyleBackColor = False
		'
		'_cmdNinsyo_0
		'
		Me._cmdNinsyo_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._cmdNinsyo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdNinsyo_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._cmdNinsyo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdNinsyo_0.Location = New System.Drawing.Point(37, 97)
		Me._cmdNinsyo_0.Name = "_cmdNinsyo_0"
		Me._cmdNinsyo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdNinsyo_0.Size = New System.Drawing.Size(221, 73)
		Me._cmdNinsyo_0.TabIndex = 7
		Me._cmdNinsyo_0.Text = "インターネット認証"
		Me._cmdNinsyo_0.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me._FunctionKey_0)
		Me.GroupBox2.Location = New System.Drawing.Point(3, 202)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(577, 69)
		Me.GroupBox2.TabIndex = 4
		Me.GroupBox2.TabStop = False
		'
		'_FunctionKey_0
		'
		Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
		Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
		Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me._FunctionKey_0.Location = New System.Drawing.Point(227, 18)
		Me._FunctionKey_0.Name = "_FunctionKey_0"
		Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
		Me._FunctionKey_0.TabIndex = 6
		Me._FunctionKey_0.TabStop = False
		Me._FunctionKey_0.Text = "中止[F12]"
		Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._FunctionKey_0.UseVisualStyleBackColor = False
		'
		'LicenseNinsyoSelect
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(583, 305)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(315, 170)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "LicenseNinsyoSelect"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "ライセンス認証"
		Me.GroupBox1.ResumeLayout(False)
		Me.Picture1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As GroupBox
	Public WithEvents Picture1 As Panel
	Public WithEvents lblMSG As Label
	Public WithEvents _cmdNinsyo_1 As Button
	Public WithEvents _cmdNinsyo_0 As Button
	Friend WithEvents HelpProvider1 As HelpProvider
	Friend WithEvents GroupBox2 As GroupBox
	Public WithEvents _FunctionKey_0 As Button
#End Region
End Class
