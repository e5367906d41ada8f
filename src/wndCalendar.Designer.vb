<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndCalendar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndCalendar))
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.CommandButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Font = New System.Drawing.Font("MS UI Gothic", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MonthCalendar1.Location = New System.Drawing.Point(0, 0)
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.ShowToday = false
        Me.MonthCalendar1.TabIndex = 103
        '
        'CommandButton
        '
        Me.CommandButton.BackColor = System.Drawing.SystemColors.Control
        Me.CommandButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CommandButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CommandButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CommandButton.Image = CType(resources.GetObject("CommandButton.Image"),System.Drawing.Image)
        Me.CommandButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CommandButton.Location = New System.Drawing.Point(229, 661)
        Me.CommandButton.Name = "CommandButton"
        Me.CommandButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CommandButton.Size = New System.Drawing.Size(125, 62)
        Me.CommandButton.TabIndex = 106
        Me.CommandButton.Text = "OK"
        Me.CommandButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CommandButton.UseVisualStyleBackColor = false
        '
        'wndCalendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(582, 740)
        Me.Controls.Add(Me.CommandButton)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "wndCalendar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "日付選択"
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Public WithEvents CommandButton As System.Windows.Forms.Button
End Class
