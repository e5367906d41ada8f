<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndSeihinTaiken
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(wndSeihinTaiken))
        Me.btnTaiken = New System.Windows.Forms.Button()
        Me.btnSeihin = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnTaiken
        '
        Me.btnTaiken.BackColor = System.Drawing.SystemColors.Control
        Me.btnTaiken.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTaiken.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnTaiken.Location = New System.Drawing.Point(322, 68)
        Me.btnTaiken.Name = "btnTaiken"
        Me.btnTaiken.Size = New System.Drawing.Size(217, 95)
        Me.btnTaiken.TabIndex = 115
        Me.btnTaiken.Text = "体験版"
        Me.btnTaiken.UseVisualStyleBackColor = False
        '
        'btnSeihin
        '
        Me.btnSeihin.BackColor = System.Drawing.SystemColors.Control
        Me.btnSeihin.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSeihin.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSeihin.Location = New System.Drawing.Point(72, 68)
        Me.btnSeihin.Name = "btnSeihin"
        Me.btnSeihin.Size = New System.Drawing.Size(217, 95)
        Me.btnSeihin.TabIndex = 114
        Me.btnSeihin.Text = "製品版"
        Me.btnSeihin.UseVisualStyleBackColor = False
        '
        'wndSeihinTaiken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(615, 237)
        Me.Controls.Add(Me.btnTaiken)
        Me.Controls.Add(Me.btnSeihin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndSeihinTaiken"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTaiken As Button
    Friend WithEvents btnSeihin As Button
End Class
