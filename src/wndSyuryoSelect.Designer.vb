<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndSyuryoSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndSyuryoSelect))
        Me.btnHozon = New System.Windows.Forms.Button()
        Me.btnSyuryo = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnHozon
        '
        Me.btnHozon.BackColor = System.Drawing.SystemColors.Control
        Me.btnHozon.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnHozon.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnHozon.Location = New System.Drawing.Point(36, 86)
        Me.btnHozon.Name = "btnHozon"
        Me.btnHozon.Size = New System.Drawing.Size(113, 26)
        Me.btnHozon.TabIndex = 109
        Me.btnHozon.Text = "保　存"
        Me.btnHozon.UseVisualStyleBackColor = False
        '
        'btnSyuryo
        '
        Me.btnSyuryo.BackColor = System.Drawing.SystemColors.Control
        Me.btnSyuryo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSyuryo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSyuryo.Location = New System.Drawing.Point(170, 86)
        Me.btnSyuryo.Name = "btnSyuryo"
        Me.btnSyuryo.Size = New System.Drawing.Size(113, 26)
        Me.btnSyuryo.TabIndex = 110
        Me.btnSyuryo.Text = "保存しない"
        Me.btnSyuryo.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(306, 86)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(113, 26)
        Me.btnCancel.TabIndex = 111
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel5.Location = New System.Drawing.Point(24, 22)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(35, 36)
        Me.Panel5.TabIndex = 112
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(66, 10)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(376, 62)
        Me.lblMsg.TabIndex = 113
        Me.lblMsg.Text = "『新しいファイル.mve』の変更内容を保存しますか？"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'wndSyuryoSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(455, 126)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSyuryo)
        Me.Controls.Add(Me.btnHozon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndSyuryoSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Label Canvas"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnHozon As Button
    Friend WithEvents btnSyuryo As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents lblMsg As Label
End Class
