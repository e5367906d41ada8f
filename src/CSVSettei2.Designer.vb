<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVSettei2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVSettei2))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSheet = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me.DataGridviewEx1 = New LabelCanvas.DataGridviewEx()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Window
        Me.Label1.Location = New System.Drawing.Point(17, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 28)
        Me.Label1.TabIndex = 225
        Me.Label1.Text = "シート名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.UseCompatibleTextRendering = True
        '
        'cmbSheet
        '
        Me.cmbSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSheet.Font = New System.Drawing.Font("ＭＳ ゴシック", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSheet.Location = New System.Drawing.Point(120, 27)
        Me.cmbSheet.Name = "cmbSheet"
        Me.cmbSheet.Size = New System.Drawing.Size(229, 28)
        Me.cmbSheet.TabIndex = 223
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox1.Controls.Add(Me._FunctionKey_1)
        Me.GroupBox1.Location = New System.Drawing.Point(863, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(271, 72)
        Me.GroupBox1.TabIndex = 226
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
        Me._FunctionKey_0.Location = New System.Drawing.Point(30, 17)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 15
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "ＯＫ[F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(139, 16)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_1.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_1.TabIndex = 14
        Me._FunctionKey_1.TabStop = False
        Me._FunctionKey_1.Text = "中止[F12]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        'DataGridviewEx1
        '
        Me.DataGridviewEx1.AllowUserToAddRows = False
        Me.DataGridviewEx1.AllowUserToDeleteRows = False
        Me.DataGridviewEx1.AllowUserToResizeColumns = False
        Me.DataGridviewEx1.AllowUserToResizeRows = False
        Me.DataGridviewEx1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridviewEx1.Location = New System.Drawing.Point(12, 94)
        Me.DataGridviewEx1.Name = "DataGridviewEx1"
        Me.DataGridviewEx1.ReadOnly = True
        Me.DataGridviewEx1.RowTemplate.Height = 21
        Me.DataGridviewEx1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        Me.DataGridviewEx1.Size = New System.Drawing.Size(1122, 591)
        Me.DataGridviewEx1.TabIndex = 224
        '
        'CSVSettei2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1146, 695)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DataGridviewEx1)
        Me.Controls.Add(Me.cmbSheet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVSettei2"
        Me.Text = "CSVファイル選択"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridviewEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridviewEx1 As DataGridviewEx
    Public WithEvents cmbSheet As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents _FunctionKey_0 As Button
    Public WithEvents _FunctionKey_1 As Button
End Class
