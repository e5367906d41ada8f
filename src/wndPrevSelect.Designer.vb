<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndPrevSelect
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndPrevSelect))
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me._FunctionKey_2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Maisu = New System.Windows.Forms.TextBox()
        Me.ListPrinter = New System.Windows.Forms.ListBox()
        Me.btnProperty = New System.Windows.Forms.Button()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.SuspendLayout()
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(23, 412)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.Size = New System.Drawing.Size(114, 45)
        Me._FunctionKey_0.TabIndex = 5
        Me._FunctionKey_0.Text = "印刷 [F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(152, 412)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.Size = New System.Drawing.Size(114, 45)
        Me._FunctionKey_1.TabIndex = 6
        Me._FunctionKey_1.Text = "印刷プレビュー [F2]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        '_FunctionKey_2
        '
        Me._FunctionKey_2.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_2.Image = CType(resources.GetObject("_FunctionKey_2.Image"), System.Drawing.Image)
        Me._FunctionKey_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_2.Location = New System.Drawing.Point(282, 412)
        Me._FunctionKey_2.Name = "_FunctionKey_2"
        Me._FunctionKey_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_2.Size = New System.Drawing.Size(114, 45)
        Me._FunctionKey_2.TabIndex = 7
        Me._FunctionKey_2.TabStop = False
        Me._FunctionKey_2.Text = "中止[F12]"
        Me._FunctionKey_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(191, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 25)
        Me.Label1.TabIndex = 241
        Me.Label1.Text = "枚"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.Window
        Me.Label2.Location = New System.Drawing.Point(27, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 32)
        Me.Label2.TabIndex = 240
        Me.Label2.Text = "印刷枚数"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.UseCompatibleTextRendering = True
        '
        'Maisu
        '
        Me.Maisu.AcceptsReturn = True
        Me.Maisu.BackColor = System.Drawing.SystemColors.Window
        Me.Maisu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Maisu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Maisu.Font = New System.Drawing.Font("ＭＳ ゴシック", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Maisu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Maisu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Maisu.Location = New System.Drawing.Point(137, 347)
        Me.Maisu.MaxLength = 30
        Me.Maisu.Name = "Maisu"
        Me.Maisu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Maisu.Size = New System.Drawing.Size(50, 32)
        Me.Maisu.TabIndex = 239
        Me.Maisu.Text = "000"
        '
        'ListPrinter
        '
        Me.ListPrinter.FormattingEnabled = True
        Me.ListPrinter.ItemHeight = 12
        Me.ListPrinter.Location = New System.Drawing.Point(10, 27)
        Me.ListPrinter.Name = "ListPrinter"
        Me.ListPrinter.Size = New System.Drawing.Size(402, 220)
        Me.ListPrinter.TabIndex = 242
        '
        'btnProperty
        '
        Me.btnProperty.Location = New System.Drawing.Point(120, 262)
        Me.btnProperty.Name = "btnProperty"
        Me.btnProperty.Size = New System.Drawing.Size(173, 47)
        Me.btnProperty.TabIndex = 244
        Me.btnProperty.Text = "プリンタのプロパティ"
        Me.btnProperty.UseVisualStyleBackColor = True
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(12, 8)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(52, 16)
        Me.LabelEx1.TabIndex = 243
        Me.LabelEx1.Text = "プリンタ"
        '
        'wndPrevSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(421, 479)
        Me.Controls.Add(Me.btnProperty)
        Me.Controls.Add(Me.ListPrinter)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Maisu)
        Me.Controls.Add(Me._FunctionKey_2)
        Me.Controls.Add(Me._FunctionKey_1)
        Me.Controls.Add(Me._FunctionKey_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndPrevSelect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_1 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Maisu As System.Windows.Forms.TextBox
    Friend WithEvents ListPrinter As System.Windows.Forms.ListBox
    Friend WithEvents LabelEx1 As LabelCanvas.labelEx
    Friend WithEvents btnProperty As System.Windows.Forms.Button
End Class
