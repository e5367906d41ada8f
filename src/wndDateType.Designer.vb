<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndDateType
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
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndDateType))
        Me.btnType_0 = New System.Windows.Forms.Button()
        Me.btnType_1 = New System.Windows.Forms.Button()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.LabelEx2 = New LabelCanvas.labelEx()
        Me.LabelEx3 = New LabelCanvas.labelEx()
        Me.nissufugou = New System.Windows.Forms.ComboBox()
        Me.nissu = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnType_0
        '
        Me.btnType_0.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnType_0.Location = New System.Drawing.Point(28, 62)
        Me.btnType_0.Name = "btnType_0"
        Me.btnType_0.Size = New System.Drawing.Size(306, 48)
        Me.btnType_0.TabIndex = 0
        Me.btnType_0.Text = "YYYY/MM/DD　HH:MM、1:YYYY年MM月DD日 HH時MM分"
        Me.btnType_0.UseVisualStyleBackColor = True
        '
        'btnType_1
        '
        Me.btnType_1.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnType_1.Location = New System.Drawing.Point(28, 127)
        Me.btnType_1.Name = "btnType_1"
        Me.btnType_1.Size = New System.Drawing.Size(306, 48)
        Me.btnType_1.TabIndex = 1
        Me.btnType_1.Text = "YYYY/MM/DD　HH:MM、1:YYYY年MM月DD日 HH時MM分"
        Me.btnType_1.UseVisualStyleBackColor = True
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(129, 281)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 205
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "中止[F12]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(82, 26)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(209, 16)
        Me.LabelEx1.TabIndex = 206
        Me.LabelEx1.Text = "日付の形式を選択してください。"
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.Location = New System.Drawing.Point(54, 201)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(252, 16)
        Me.LabelEx2.TabIndex = 207
        Me.LabelEx2.Text = "現在から前後何日を入力してください。"
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx3.Location = New System.Drawing.Point(215, 242)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(23, 16)
        Me.LabelEx3.TabIndex = 208
        Me.LabelEx3.Text = "日"
        '
        'nissufugou
        '
        Me.nissufugou.BackColor = System.Drawing.SystemColors.Window
        Me.nissufugou.Cursor = System.Windows.Forms.Cursors.Default
        Me.nissufugou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nissufugou.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nissufugou.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nissufugou.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.nissufugou.Location = New System.Drawing.Point(133, 237)
        Me.nissufugou.Name = "nissufugou"
        Me.nissufugou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nissufugou.Size = New System.Drawing.Size(42, 24)
        Me.nissufugou.TabIndex = 209
        '
        'nissu
        '
        Me.nissu.AcceptsReturn = True
        Me.nissu.BackColor = System.Drawing.SystemColors.Window
        Me.nissu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nissu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.nissu.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nissu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nissu.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.nissu.Location = New System.Drawing.Point(178, 238)
        Me.nissu.MaxLength = 30
        Me.nissu.Name = "nissu"
        Me.nissu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nissu.Size = New System.Drawing.Size(34, 23)
        Me.nissu.TabIndex = 210
        Me.nissu.Text = "100"
        '
        'wndDateType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 349)
        Me.Controls.Add(Me.nissu)
        Me.Controls.Add(Me.nissufugou)
        Me.Controls.Add(Me.LabelEx3)
        Me.Controls.Add(Me.LabelEx2)
        Me.Controls.Add(Me.LabelEx1)
        Me.Controls.Add(Me._FunctionKey_0)
        Me.Controls.Add(Me.btnType_1)
        Me.Controls.Add(Me.btnType_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndDateType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnType_0 As System.Windows.Forms.Button
    Friend WithEvents btnType_1 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Friend WithEvents LabelEx1 As LabelCanvas.labelEx
    Friend WithEvents LabelEx2 As LabelCanvas.labelEx
    Friend WithEvents LabelEx3 As LabelCanvas.labelEx
    Public WithEvents nissufugou As System.Windows.Forms.ComboBox
    Public WithEvents nissu As System.Windows.Forms.TextBox
End Class
