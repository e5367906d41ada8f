<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PasswordInput))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PASSWORD = New System.Windows.Forms.TextBox()
        Me.OKCommand = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(42, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 23)
        Me.Label3.TabIndex = 331
        Me.Label3.Text = "ﾊﾟｽﾜｰﾄﾞ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PASSWORD
        '
        Me.PASSWORD.AcceptsReturn = True
        Me.PASSWORD.BackColor = System.Drawing.SystemColors.Window
        Me.PASSWORD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PASSWORD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PASSWORD.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PASSWORD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PASSWORD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PASSWORD.Location = New System.Drawing.Point(127, 71)
        Me.PASSWORD.MaxLength = 0
        Me.PASSWORD.Name = "PASSWORD"
        Me.PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PASSWORD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PASSWORD.Size = New System.Drawing.Size(97, 23)
        Me.PASSWORD.TabIndex = 330
        '
        'OKCommand
        '
        Me.OKCommand.BackColor = System.Drawing.SystemColors.Control
        Me.OKCommand.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKCommand.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OKCommand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKCommand.Image = CType(resources.GetObject("OKCommand.Image"), System.Drawing.Image)
        Me.OKCommand.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.OKCommand.Location = New System.Drawing.Point(82, 125)
        Me.OKCommand.Name = "OKCommand"
        Me.OKCommand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKCommand.Size = New System.Drawing.Size(99, 42)
        Me.OKCommand.TabIndex = 329
        Me.OKCommand.Text = "OK"
        Me.OKCommand.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKCommand.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(37, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(208, 23)
        Me.Label1.TabIndex = 328
        Me.Label1.Text = "パスワードを入力してください．"
        '
        'PasswordInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(273, 198)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PASSWORD)
        Me.Controls.Add(Me.OKCommand)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "PasswordInput"
        Me.Text = "パスワード入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents PASSWORD As System.Windows.Forms.TextBox
    Public WithEvents OKCommand As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
End Class
