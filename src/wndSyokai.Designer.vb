<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndSyokai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndSyokai))
        Me.btnNewLabel = New System.Windows.Forms.Button()
        Me.btnOldLabel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnNewLabel
        '
        Me.btnNewLabel.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNewLabel.Location = New System.Drawing.Point(51, 47)
        Me.btnNewLabel.Name = "btnNewLabel"
        Me.btnNewLabel.Size = New System.Drawing.Size(429, 74)
        Me.btnNewLabel.TabIndex = 0
        Me.btnNewLabel.Text = "新規作成"
        Me.btnNewLabel.UseVisualStyleBackColor = True
        '
        'btnOldLabel
        '
        Me.btnOldLabel.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOldLabel.Location = New System.Drawing.Point(51, 152)
        Me.btnOldLabel.Name = "btnOldLabel"
        Me.btnOldLabel.Size = New System.Drawing.Size(429, 74)
        Me.btnOldLabel.TabIndex = 1
        Me.btnOldLabel.Text = "登録済みラベルを選択"
        Me.btnOldLabel.UseVisualStyleBackColor = True
        '
        'wndSyokai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(546, 279)
        Me.Controls.Add(Me.btnOldLabel)
        Me.Controls.Add(Me.btnNewLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndSyokai"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNewLabel As Button
    Friend WithEvents btnOldLabel As Button
End Class
