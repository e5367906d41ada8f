<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DenpyoWindow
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DenpyoWindow))
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.picButtonU_2 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_2 = New System.Windows.Forms.PictureBox()
        Me.DataGridView1 = New LabelCanvas.DataGridviewEx()
        Me.picButtonU_1 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCalendar = New System.Windows.Forms.Button()
        Me.picButtonU_0 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_0 = New System.Windows.Forms.PictureBox()
        Me.Hizuke = New System.Windows.Forms.DateTimePicker()
        Me.txtDenpyoNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtNarabi_2 = New System.Windows.Forms.RadioButton()
        Me.rbtNarabi_1 = New System.Windows.Forms.RadioButton()
        Me.rbtNarabi_0 = New System.Windows.Forms.RadioButton()
        Me.MainPanel.SuspendLayout()
        CType(Me.picButtonU_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picButtonU_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Controls.Add(Me.picButtonU_2)
        Me.MainPanel.Controls.Add(Me.picButtonD_2)
        Me.MainPanel.Controls.Add(Me.DataGridView1)
        Me.MainPanel.Controls.Add(Me.picButtonU_1)
        Me.MainPanel.Controls.Add(Me.picButtonD_1)
        Me.MainPanel.Controls.Add(Me.GroupBox2)
        Me.MainPanel.Controls.Add(Me.GroupBox1)
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(1063, 747)
        Me.MainPanel.TabIndex = 423
        '
        'picButtonU_2
        '
        Me.picButtonU_2.Image = CType(resources.GetObject("picButtonU_2.Image"), System.Drawing.Image)
        Me.picButtonU_2.Location = New System.Drawing.Point(921, 131)
        Me.picButtonU_2.Name = "picButtonU_2"
        Me.picButtonU_2.Size = New System.Drawing.Size(116, 68)
        Me.picButtonU_2.TabIndex = 429
        Me.picButtonU_2.TabStop = False
        '
        'picButtonD_2
        '
        Me.picButtonD_2.Image = CType(resources.GetObject("picButtonD_2.Image"), System.Drawing.Image)
        Me.picButtonD_2.Location = New System.Drawing.Point(921, 131)
        Me.picButtonD_2.Name = "picButtonD_2"
        Me.picButtonD_2.Size = New System.Drawing.Size(116, 68)
        Me.picButtonD_2.TabIndex = 428
        Me.picButtonD_2.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Location = New System.Drawing.Point(8, 222)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(1048, 520)
        Me.DataGridView1.TabIndex = 427
        '
        'picButtonU_1
        '
        Me.picButtonU_1.Image = CType(resources.GetObject("picButtonU_1.Image"), System.Drawing.Image)
        Me.picButtonU_1.Location = New System.Drawing.Point(921, 29)
        Me.picButtonU_1.Name = "picButtonU_1"
        Me.picButtonU_1.Size = New System.Drawing.Size(116, 68)
        Me.picButtonU_1.TabIndex = 426
        Me.picButtonU_1.TabStop = False
        '
        'picButtonD_1
        '
        Me.picButtonD_1.Image = CType(resources.GetObject("picButtonD_1.Image"), System.Drawing.Image)
        Me.picButtonD_1.Location = New System.Drawing.Point(921, 29)
        Me.picButtonD_1.Name = "picButtonD_1"
        Me.picButtonD_1.Size = New System.Drawing.Size(116, 68)
        Me.picButtonD_1.TabIndex = 425
        Me.picButtonD_1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTitle)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.picButtonU_0)
        Me.GroupBox2.Controls.Add(Me.picButtonD_0)
        Me.GroupBox2.Controls.Add(Me.Hizuke)
        Me.GroupBox2.Controls.Add(Me.txtDenpyoNo)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(886, 213)
        Me.GroupBox2.TabIndex = 424
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "検索項目"
        '
        'txtTitle
        '
        Me.txtTitle.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTitle.Location = New System.Drawing.Point(145, 92)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(335, 39)
        Me.txtTitle.TabIndex = 404
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(31, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 36)
        Me.Label3.TabIndex = 403
        Me.Label3.Text = "タイトル"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCalendar)
        Me.Panel1.Location = New System.Drawing.Point(458, 146)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(156, 41)
        Me.Panel1.TabIndex = 325
        '
        'btnCalendar
        '
        Me.btnCalendar.Location = New System.Drawing.Point(7, 2)
        Me.btnCalendar.Name = "btnCalendar"
        Me.btnCalendar.Size = New System.Drawing.Size(106, 37)
        Me.btnCalendar.TabIndex = 0
        Me.btnCalendar.Text = "ｶﾚﾝﾀﾞｰ"
        Me.btnCalendar.UseVisualStyleBackColor = True
        '
        'picButtonU_0
        '
        Me.picButtonU_0.Image = CType(resources.GetObject("picButtonU_0.Image"), System.Drawing.Image)
        Me.picButtonU_0.Location = New System.Drawing.Point(535, 41)
        Me.picButtonU_0.Name = "picButtonU_0"
        Me.picButtonU_0.Size = New System.Drawing.Size(116, 68)
        Me.picButtonU_0.TabIndex = 402
        Me.picButtonU_0.TabStop = False
        '
        'picButtonD_0
        '
        Me.picButtonD_0.Image = CType(resources.GetObject("picButtonD_0.Image"), System.Drawing.Image)
        Me.picButtonD_0.Location = New System.Drawing.Point(535, 41)
        Me.picButtonD_0.Name = "picButtonD_0"
        Me.picButtonD_0.Size = New System.Drawing.Size(116, 68)
        Me.picButtonD_0.TabIndex = 401
        Me.picButtonD_0.TabStop = False
        '
        'Hizuke
        '
        Me.Hizuke.CalendarFont = New System.Drawing.Font("ＭＳ ゴシック", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hizuke.Checked = False
        Me.Hizuke.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hizuke.Location = New System.Drawing.Point(145, 147)
        Me.Hizuke.Name = "Hizuke"
        Me.Hizuke.ShowCheckBox = True
        Me.Hizuke.Size = New System.Drawing.Size(350, 39)
        Me.Hizuke.TabIndex = 324
        '
        'txtDenpyoNo
        '
        Me.txtDenpyoNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDenpyoNo.Location = New System.Drawing.Point(145, 38)
        Me.txtDenpyoNo.Name = "txtDenpyoNo"
        Me.txtDenpyoNo.Size = New System.Drawing.Size(141, 39)
        Me.txtDenpyoNo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 36)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "登録日付"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(31, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 36)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "管理番号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtNarabi_2)
        Me.GroupBox1.Controls.Add(Me.rbtNarabi_1)
        Me.GroupBox1.Controls.Add(Me.rbtNarabi_0)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(1039, -194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(188, 210)
        Me.GroupBox1.TabIndex = 423
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "並べ替え"
        Me.GroupBox1.Visible = False
        '
        'rbtNarabi_2
        '
        Me.rbtNarabi_2.AutoSize = True
        Me.rbtNarabi_2.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtNarabi_2.Location = New System.Drawing.Point(34, 154)
        Me.rbtNarabi_2.Name = "rbtNarabi_2"
        Me.rbtNarabi_2.Size = New System.Drawing.Size(99, 28)
        Me.rbtNarabi_2.TabIndex = 5
        Me.rbtNarabi_2.Text = "タイトル"
        Me.rbtNarabi_2.UseVisualStyleBackColor = True
        '
        'rbtNarabi_1
        '
        Me.rbtNarabi_1.AutoSize = True
        Me.rbtNarabi_1.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtNarabi_1.Location = New System.Drawing.Point(34, 104)
        Me.rbtNarabi_1.Name = "rbtNarabi_1"
        Me.rbtNarabi_1.Size = New System.Drawing.Size(124, 28)
        Me.rbtNarabi_1.TabIndex = 4
        Me.rbtNarabi_1.Text = "登録日付"
        Me.rbtNarabi_1.UseVisualStyleBackColor = True
        '
        'rbtNarabi_0
        '
        Me.rbtNarabi_0.AutoSize = True
        Me.rbtNarabi_0.Checked = True
        Me.rbtNarabi_0.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtNarabi_0.Location = New System.Drawing.Point(34, 53)
        Me.rbtNarabi_0.Name = "rbtNarabi_0"
        Me.rbtNarabi_0.Size = New System.Drawing.Size(124, 28)
        Me.rbtNarabi_0.TabIndex = 3
        Me.rbtNarabi_0.TabStop = True
        Me.rbtNarabi_0.Text = "管理番号"
        Me.rbtNarabi_0.UseVisualStyleBackColor = True
        '
        'DenpyoWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1065, 752)
        Me.Controls.Add(Me.MainPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DenpyoWindow"
        Me.Text = "ラベル検索"
        Me.MainPanel.ResumeLayout(False)
        CType(Me.picButtonU_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.picButtonU_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainPanel As Panel
    Friend WithEvents DataGridView1 As DataGridviewEx
    Friend WithEvents picButtonU_1 As PictureBox
    Friend WithEvents picButtonD_1 As PictureBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnCalendar As Button
    Friend WithEvents picButtonU_0 As PictureBox
    Friend WithEvents picButtonD_0 As PictureBox
    Friend WithEvents Hizuke As DateTimePicker
    Friend WithEvents txtDenpyoNo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbtNarabi_1 As RadioButton
    Friend WithEvents rbtNarabi_0 As RadioButton
    Friend WithEvents txtTitle As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents rbtNarabi_2 As RadioButton
    Friend WithEvents picButtonU_2 As PictureBox
    Friend WithEvents picButtonD_2 As PictureBox
End Class
