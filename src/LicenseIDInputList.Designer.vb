Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseIDInputList
#Region "Windows フォーム デザイナで必要です。"
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
#End Region
#Disable Warning BC42108, BC42109, BC42110, BC42111, BC42112, BC42105, BC42106,  BC42107
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents raID As System.Windows.Forms.Label
    Public WithEvents cmdNinsyo As System.Windows.Forms.Button
    Friend WithEvents SetupID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseIDInputList))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SetupID = New System.Windows.Forms.TextBox()
        Me.cmdNinsyo = New System.Windows.Forms.Button()
        Me.raID = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox2.Location = New System.Drawing.Point(-16, 298)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 69)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(204, 17)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 5
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "中止[F12]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.SetupID)
        Me.GroupBox1.Controls.Add(Me.cmdNinsyo)
        Me.GroupBox1.Controls.Add(Me.raID)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(485, 289)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(431, 42)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "ﾗｲｾﾝｽ認証IDを入力し、登録を押して下さい。"
        Me.Label1.UseCompatibleTextRendering = True
        '
        'SetupID
        '
        Me.SetupID.Font = New System.Drawing.Font("ＭＳ 明朝", 36.0!)
        Me.SetupID.Location = New System.Drawing.Point(211, 109)
        Me.SetupID.Name = "SetupID"
        Me.SetupID.Size = New System.Drawing.Size(252, 55)
        Me.SetupID.TabIndex = 33
        '
        'cmdNinsyo
        '
        Me.cmdNinsyo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdNinsyo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNinsyo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNinsyo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNinsyo.Location = New System.Drawing.Point(119, 196)
        Me.cmdNinsyo.Name = "cmdNinsyo"
        Me.cmdNinsyo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNinsyo.Size = New System.Drawing.Size(233, 65)
        Me.cmdNinsyo.TabIndex = 32
        Me.cmdNinsyo.Text = "登  録"
        Me.cmdNinsyo.UseVisualStyleBackColor = False
        '
        'raID
        '
        Me.raID.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.raID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.raID.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.raID.ForeColor = System.Drawing.Color.White
        Me.raID.Location = New System.Drawing.Point(13, 109)
        Me.raID.Name = "raID"
        Me.raID.Size = New System.Drawing.Size(199, 55)
        Me.raID.TabIndex = 31
        Me.raID.Text = "ﾗｲｾﾝｽ認証ID"
        Me.raID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LicenseIDInputList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 373)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "LicenseIDInputList"
        Me.Text = "ライセンス認証"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
