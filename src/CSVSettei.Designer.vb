<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVSettei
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVSettei))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PrintHani = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_2 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Message = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Maisu = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ListPrinter = New System.Windows.Forms.ListBox()
        Me.btnProperty = New System.Windows.Forms.Button()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.DataGridviewCtr = New LabelCanvas.DataGridviewEx()
        Me.DataGridviewEx1 = New LabelCanvas.DataGridviewEx()
        Me.optGyoRetsu_0 = New System.Windows.Forms.RadioButton()
        Me.optGyoRetsu_1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.DataGridviewCtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Window
        Me.Label9.Location = New System.Drawing.Point(219, 39)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 23)
        Me.Label9.TabIndex = 217
        Me.Label9.Text = "印 刷 行"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label9.UseCompatibleTextRendering = True
        '
        'PrintHani
        '
        Me.PrintHani.AcceptsReturn = True
        Me.PrintHani.BackColor = System.Drawing.SystemColors.Window
        Me.PrintHani.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrintHani.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PrintHani.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PrintHani.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PrintHani.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PrintHani.Location = New System.Drawing.Point(323, 39)
        Me.PrintHani.MaxLength = 30
        Me.PrintHani.Name = "PrintHani"
        Me.PrintHani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PrintHani.Size = New System.Drawing.Size(201, 23)
        Me.PrintHani.TabIndex = 216
        Me.PrintHani.Text = "1-2,3-100,101,102"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox1.Controls.Add(Me._FunctionKey_2)
        Me.GroupBox1.Controls.Add(Me._FunctionKey_1)
        Me.GroupBox1.Location = New System.Drawing.Point(855, 544)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(397, 123)
        Me.GroupBox1.TabIndex = 224
        Me.GroupBox1.TabStop = False
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(27, 40)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(107, 45)
        Me._FunctionKey_0.TabIndex = 18
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "印刷[F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_2
        '
        Me._FunctionKey_2.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_2.Image = CType(resources.GetObject("_FunctionKey_2.Image"), System.Drawing.Image)
        Me._FunctionKey_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_2.Location = New System.Drawing.Point(146, 40)
        Me._FunctionKey_2.Name = "_FunctionKey_2"
        Me._FunctionKey_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_2.Size = New System.Drawing.Size(107, 45)
        Me._FunctionKey_2.TabIndex = 17
        Me._FunctionKey_2.TabStop = False
        Me._FunctionKey_2.Text = "印刷ﾌﾟﾚﾋﾞｭｰ[F2]"
        Me._FunctionKey_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_2.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(264, 40)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_1.Size = New System.Drawing.Size(107, 45)
        Me._FunctionKey_1.TabIndex = 16
        Me._FunctionKey_1.TabStop = False
        Me._FunctionKey_1.Text = "中止[F12]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(527, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 226
        Me.Label2.Text = "行目"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Message})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 673)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1264, 22)
        Me.StatusStrip1.TabIndex = 227
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Message
        '
        Me.Message.Name = "Message"
        Me.Message.Size = New System.Drawing.Size(0, 17)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Window
        Me.Label3.Location = New System.Drawing.Point(12, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 23)
        Me.Label3.TabIndex = 229
        Me.Label3.Text = "印刷枚数"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.UseCompatibleTextRendering = True
        '
        'Maisu
        '
        Me.Maisu.AcceptsReturn = True
        Me.Maisu.BackColor = System.Drawing.SystemColors.Window
        Me.Maisu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Maisu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Maisu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Maisu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Maisu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Maisu.Location = New System.Drawing.Point(108, 39)
        Me.Maisu.MaxLength = 30
        Me.Maisu.Name = "Maisu"
        Me.Maisu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Maisu.Size = New System.Drawing.Size(31, 23)
        Me.Maisu.TabIndex = 228
        Me.Maisu.Text = "000"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(142, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 230
        Me.Label4.Text = "枚"
        '
        'ListPrinter
        '
        Me.ListPrinter.FormattingEnabled = True
        Me.ListPrinter.ItemHeight = 12
        Me.ListPrinter.Location = New System.Drawing.Point(447, 543)
        Me.ListPrinter.Name = "ListPrinter"
        Me.ListPrinter.Size = New System.Drawing.Size(280, 124)
        Me.ListPrinter.TabIndex = 243
        '
        'btnProperty
        '
        Me.btnProperty.Location = New System.Drawing.Point(733, 573)
        Me.btnProperty.Name = "btnProperty"
        Me.btnProperty.Size = New System.Drawing.Size(85, 71)
        Me.btnProperty.TabIndex = 245
        Me.btnProperty.Text = "プリンタのプロパティ"
        Me.btnProperty.UseVisualStyleBackColor = True
        '
        'LabelEx1
        '
        Me.LabelEx1.BackColor = System.Drawing.Color.White
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(550, 37)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(636, 25)
        Me.LabelEx1.TabIndex = 231
        Me.LabelEx1.Text = "1,2,3,のように行数をカンマで区切って入力するか、1-10,20-30のように行範囲を指定し" & _
    "て下さい。"
        Me.LabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridviewCtr
        '
        Me.DataGridviewCtr.AllowUserToAddRows = False
        Me.DataGridviewCtr.AllowUserToDeleteRows = False
        Me.DataGridviewCtr.AllowUserToResizeColumns = False
        Me.DataGridviewCtr.AllowUserToResizeRows = False
        Me.DataGridviewCtr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewCtr.Location = New System.Drawing.Point(12, 66)
        Me.DataGridviewCtr.Name = "DataGridviewCtr"
        Me.DataGridviewCtr.ReadOnly = True
        Me.DataGridviewCtr.RowHeadersVisible = False
        Me.DataGridviewCtr.RowTemplate.Height = 21
        Me.DataGridviewCtr.Size = New System.Drawing.Size(422, 601)
        Me.DataGridviewCtr.TabIndex = 222
        '
        'DataGridviewEx1
        '
        Me.DataGridviewEx1.AllowUserToAddRows = False
        Me.DataGridviewEx1.AllowUserToDeleteRows = False
        Me.DataGridviewEx1.AllowUserToResizeColumns = False
        Me.DataGridviewEx1.AllowUserToResizeRows = False
        Me.DataGridviewEx1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewEx1.Location = New System.Drawing.Point(448, 66)
        Me.DataGridviewEx1.Name = "DataGridviewEx1"
        Me.DataGridviewEx1.ReadOnly = True
        Me.DataGridviewEx1.RowTemplate.Height = 21
        Me.DataGridviewEx1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        Me.DataGridviewEx1.Size = New System.Drawing.Size(804, 473)
        Me.DataGridviewEx1.TabIndex = 220
        '
        'optGyoRetsu_0
        '
        Me.optGyoRetsu_0.AutoSize = True
        Me.optGyoRetsu_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optGyoRetsu_0.Location = New System.Drawing.Point(24, 12)
        Me.optGyoRetsu_0.Name = "optGyoRetsu_0"
        Me.optGyoRetsu_0.Size = New System.Drawing.Size(91, 17)
        Me.optGyoRetsu_0.TabIndex = 246
        Me.optGyoRetsu_0.TabStop = True
        Me.optGyoRetsu_0.Text = "印刷行（横）"
        Me.optGyoRetsu_0.UseVisualStyleBackColor = True
        '
        'optGyoRetsu_1
        '
        Me.optGyoRetsu_1.AutoSize = True
        Me.optGyoRetsu_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optGyoRetsu_1.Location = New System.Drawing.Point(134, 12)
        Me.optGyoRetsu_1.Name = "optGyoRetsu_1"
        Me.optGyoRetsu_1.Size = New System.Drawing.Size(78, 17)
        Me.optGyoRetsu_1.TabIndex = 247
        Me.optGyoRetsu_1.TabStop = True
        Me.optGyoRetsu_1.Text = "列数（縦）"
        Me.optGyoRetsu_1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optGyoRetsu_1)
        Me.GroupBox2.Controls.Add(Me.optGyoRetsu_0)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(229, 35)
        Me.GroupBox2.TabIndex = 248
        Me.GroupBox2.TabStop = False
        '
        'CSVSettei
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1264, 695)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnProperty)
        Me.Controls.Add(Me.ListPrinter)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Maisu)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridviewCtr)
        Me.Controls.Add(Me.DataGridviewEx1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PrintHani)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVSettei"
        Me.Text = "印刷範囲指定"
        Me.GroupBox1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.DataGridviewCtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents PrintHani As System.Windows.Forms.TextBox
    Friend WithEvents DataGridviewEx1 As LabelCanvas.DataGridviewEx
    Friend WithEvents DataGridviewCtr As LabelCanvas.DataGridviewEx
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Message As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Maisu As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelEx1 As LabelCanvas.labelEx
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_2 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_1 As System.Windows.Forms.Button
    Friend WithEvents ListPrinter As System.Windows.Forms.ListBox
    Friend WithEvents btnProperty As System.Windows.Forms.Button
    Friend WithEvents optGyoRetsu_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optGyoRetsu_1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
