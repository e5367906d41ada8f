<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVSettei3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVSettei3))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.DataGridviewEx1 = New LabelCanvas.DataGridviewEx()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 599)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1122, 84)
        Me.GroupBox1.TabIndex = 227
        Me.GroupBox1.TabStop = False
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(512, 22)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 12
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "中止[F12]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(12, 21)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(168, 16)
        Me.LabelEx1.TabIndex = 228
        Me.LabelEx1.Text = "列を選択して下さい。"
        '
        'DataGridviewEx1
        '
        Me.DataGridviewEx1.AllowUserToAddRows = False
        Me.DataGridviewEx1.AllowUserToDeleteRows = False
        Me.DataGridviewEx1.AllowUserToResizeColumns = False
        Me.DataGridviewEx1.AllowUserToResizeRows = False
        Me.DataGridviewEx1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewEx1.Location = New System.Drawing.Point(12, 48)
        Me.DataGridviewEx1.Name = "DataGridviewEx1"
        Me.DataGridviewEx1.ReadOnly = True
        Me.DataGridviewEx1.RowTemplate.Height = 21
        Me.DataGridviewEx1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        Me.DataGridviewEx1.Size = New System.Drawing.Size(1122, 545)
        Me.DataGridviewEx1.TabIndex = 225
        '
        'CSVSettei3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1141, 695)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridviewEx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVSettei3"
        Me.Text = "CSV項目設定"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridviewEx1 As LabelCanvas.DataGridviewEx
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Friend WithEvents LabelEx1 As LabelCanvas.labelEx
End Class
