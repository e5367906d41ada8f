<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndJyokyo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndJyokyo))
        Me.lblJyokyo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblJyokyo
        '
        Me.lblJyokyo.BackColor = System.Drawing.Color.White
        Me.lblJyokyo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJyokyo.Font = New System.Drawing.Font("ＭＳ ゴシック", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJyokyo.Location = New System.Drawing.Point(12, 41)
        Me.lblJyokyo.Name = "lblJyokyo"
        Me.lblJyokyo.Size = New System.Drawing.Size(486, 49)
        Me.lblJyokyo.TabIndex = 0
        Me.lblJyokyo.Text = "Label1"
        Me.lblJyokyo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'wndJyokyo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 135)
        Me.Controls.Add(Me.lblJyokyo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "wndJyokyo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblJyokyo As System.Windows.Forms.Label
End Class
