<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVError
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVError))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me.LabelEx2 = New LabelCanvas.labelEx()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.DataGridviewEx1 = New LabelCanvas.DataGridviewEx()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox1.Controls.Add(Me._FunctionKey_1)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 491)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(698, 75)
        Me.GroupBox1.TabIndex = 225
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
        Me._FunctionKey_0.Location = New System.Drawing.Point(229, 18)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 13
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "ＯＫ[F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(368, 18)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_1.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_1.TabIndex = 12
        Me._FunctionKey_1.TabStop = False
        Me._FunctionKey_1.Text = "閉じる[F12]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.Location = New System.Drawing.Point(17, 39)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(192, 20)
        Me.LabelEx2.TabIndex = 227
        Me.LabelEx2.Text = "そのまま印字しますか？"
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(17, 13)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(337, 20)
        Me.LabelEx1.TabIndex = 226
        Me.LabelEx1.Text = "以下の項目が文字数オーバーしています。"
        '
        'DataGridviewEx1
        '
        Me.DataGridviewEx1.AllowUserToAddRows = False
        Me.DataGridviewEx1.AllowUserToDeleteRows = False
        Me.DataGridviewEx1.AllowUserToResizeColumns = False
        Me.DataGridviewEx1.AllowUserToResizeRows = False
        Me.DataGridviewEx1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewEx1.Location = New System.Drawing.Point(21, 68)
        Me.DataGridviewEx1.Name = "DataGridviewEx1"
        Me.DataGridviewEx1.ReadOnly = True
        Me.DataGridviewEx1.RowHeadersVisible = False
        Me.DataGridviewEx1.RowTemplate.Height = 21
        Me.DataGridviewEx1.Size = New System.Drawing.Size(688, 417)
        Me.DataGridviewEx1.TabIndex = 221
        '
        'CSVError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 577)
        Me.Controls.Add(Me.LabelEx2)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridviewEx1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVError"
        Me.Text = "CSVデータ取り込み"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridviewEx1 As DataGridviewEx
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents _FunctionKey_1 As Button
    Friend WithEvents LabelEx1 As labelEx
    Public WithEvents _FunctionKey_0 As Button
    Friend WithEvents LabelEx2 As labelEx
End Class
