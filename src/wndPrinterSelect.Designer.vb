<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wndPrinterSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(wndPrinterSelect))
        Me.ListPrinter = New System.Windows.Forms.ListBox()
        Me.btnMenu_0 = New System.Windows.Forms.Button()
        Me.btnMenu_1 = New System.Windows.Forms.Button()
        Me.btnMenu_2 = New System.Windows.Forms.Button()
        Me.btnMenu_3 = New System.Windows.Forms.Button()
        Me.btnMenu_4 = New System.Windows.Forms.Button()
        Me.pnlPrinter = New System.Windows.Forms.Panel()
        Me.pnlStock = New System.Windows.Forms.Panel()
        Me.btnMenu_5 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelEx2 = New LabelCanvas.labelEx()
        Me.lblYoushi = New LabelCanvas.labelEx()
        Me.lblMuki = New LabelCanvas.labelEx()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.pnlPrinter.SuspendLayout()
        Me.pnlStock.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListPrinter
        '
        Me.ListPrinter.FormattingEnabled = True
        Me.ListPrinter.ItemHeight = 12
        Me.ListPrinter.Location = New System.Drawing.Point(3, 23)
        Me.ListPrinter.Name = "ListPrinter"
        Me.ListPrinter.Size = New System.Drawing.Size(287, 316)
        Me.ListPrinter.TabIndex = 0
        '
        'btnMenu_0
        '
        Me.btnMenu_0.Location = New System.Drawing.Point(325, 154)
        Me.btnMenu_0.Name = "btnMenu_0"
        Me.btnMenu_0.Size = New System.Drawing.Size(288, 47)
        Me.btnMenu_0.TabIndex = 2
        Me.btnMenu_0.Text = "プリンタのプロパティ(P)"
        Me.btnMenu_0.UseVisualStyleBackColor = True
        '
        'btnMenu_1
        '
        Me.btnMenu_1.BackColor = System.Drawing.Color.White
        Me.btnMenu_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu_1.Location = New System.Drawing.Point(251, 385)
        Me.btnMenu_1.Name = "btnMenu_1"
        Me.btnMenu_1.Size = New System.Drawing.Size(97, 47)
        Me.btnMenu_1.TabIndex = 3
        Me.btnMenu_1.Text = "＜戻る(B)"
        Me.btnMenu_1.UseVisualStyleBackColor = False
        '
        'btnMenu_2
        '
        Me.btnMenu_2.BackColor = System.Drawing.Color.White
        Me.btnMenu_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu_2.Location = New System.Drawing.Point(354, 385)
        Me.btnMenu_2.Name = "btnMenu_2"
        Me.btnMenu_2.Size = New System.Drawing.Size(97, 47)
        Me.btnMenu_2.TabIndex = 4
        Me.btnMenu_2.Text = "次へ＞(N)"
        Me.btnMenu_2.UseVisualStyleBackColor = False
        '
        'btnMenu_3
        '
        Me.btnMenu_3.BackColor = System.Drawing.Color.White
        Me.btnMenu_3.Enabled = False
        Me.btnMenu_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu_3.Location = New System.Drawing.Point(456, 385)
        Me.btnMenu_3.Name = "btnMenu_3"
        Me.btnMenu_3.Size = New System.Drawing.Size(97, 47)
        Me.btnMenu_3.TabIndex = 5
        Me.btnMenu_3.Text = "終了(E)"
        Me.btnMenu_3.UseVisualStyleBackColor = False
        '
        'btnMenu_4
        '
        Me.btnMenu_4.BackColor = System.Drawing.Color.White
        Me.btnMenu_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMenu_4.Location = New System.Drawing.Point(558, 385)
        Me.btnMenu_4.Name = "btnMenu_4"
        Me.btnMenu_4.Size = New System.Drawing.Size(97, 47)
        Me.btnMenu_4.TabIndex = 6
        Me.btnMenu_4.Text = "キャンセル(E)"
        Me.btnMenu_4.UseVisualStyleBackColor = False
        '
        'pnlPrinter
        '
        Me.pnlPrinter.Controls.Add(Me.ListPrinter)
        Me.pnlPrinter.Controls.Add(Me.LabelEx1)
        Me.pnlPrinter.Controls.Add(Me.btnMenu_0)
        Me.pnlPrinter.Location = New System.Drawing.Point(12, 13)
        Me.pnlPrinter.Name = "pnlPrinter"
        Me.pnlPrinter.Size = New System.Drawing.Size(638, 346)
        Me.pnlPrinter.TabIndex = 7
        '
        'pnlStock
        '
        Me.pnlStock.Controls.Add(Me.LabelEx2)
        Me.pnlStock.Controls.Add(Me.btnMenu_5)
        Me.pnlStock.Controls.Add(Me.lblYoushi)
        Me.pnlStock.Controls.Add(Me.lblMuki)
        Me.pnlStock.Location = New System.Drawing.Point(12, 13)
        Me.pnlStock.Name = "pnlStock"
        Me.pnlStock.Size = New System.Drawing.Size(638, 346)
        Me.pnlStock.TabIndex = 8
        '
        'btnMenu_5
        '
        Me.btnMenu_5.Location = New System.Drawing.Point(71, 273)
        Me.btnMenu_5.Name = "btnMenu_5"
        Me.btnMenu_5.Size = New System.Drawing.Size(173, 47)
        Me.btnMenu_5.TabIndex = 4
        Me.btnMenu_5.Text = "プリンタのプロパティ(P)"
        Me.btnMenu_5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(5, 374)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 5)
        Me.Panel1.TabIndex = 9
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.Location = New System.Drawing.Point(42, 194)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(260, 37)
        Me.LabelEx2.TabIndex = 5
        Me.LabelEx2.Text = "用紙・印刷の向きを変更する場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "プロパティで変更して下さい。"
        Me.LabelEx2.UseCompatibleTextRendering = True
        '
        'lblYoushi
        '
        Me.lblYoushi.AutoSize = True
        Me.lblYoushi.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblYoushi.Location = New System.Drawing.Point(20, 40)
        Me.lblYoushi.Name = "lblYoushi"
        Me.lblYoushi.Size = New System.Drawing.Size(101, 16)
        Me.lblYoushi.TabIndex = 3
        Me.lblYoushi.Text = "選択中の用紙"
        '
        'lblMuki
        '
        Me.lblMuki.AutoSize = True
        Me.lblMuki.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMuki.Location = New System.Drawing.Point(20, 94)
        Me.lblMuki.Name = "lblMuki"
        Me.lblMuki.Size = New System.Drawing.Size(89, 16)
        Me.lblMuki.TabIndex = 2
        Me.lblMuki.Text = "印刷の向き："
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(3, 4)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(52, 16)
        Me.LabelEx1.TabIndex = 1
        Me.LabelEx1.Text = "プリンタ"
        '
        'wndPrinterSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(662, 438)
        Me.Controls.Add(Me.pnlStock)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlPrinter)
        Me.Controls.Add(Me.btnMenu_4)
        Me.Controls.Add(Me.btnMenu_3)
        Me.Controls.Add(Me.btnMenu_2)
        Me.Controls.Add(Me.btnMenu_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "wndPrinterSelect"
        Me.pnlPrinter.ResumeLayout(False)
        Me.pnlPrinter.PerformLayout()
        Me.pnlStock.ResumeLayout(False)
        Me.pnlStock.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListPrinter As ListBox
    Friend WithEvents LabelEx1 As labelEx
    Friend WithEvents btnMenu_0 As Button
    Friend WithEvents btnMenu_1 As Button
    Friend WithEvents btnMenu_2 As Button
    Friend WithEvents btnMenu_3 As Button
    Friend WithEvents btnMenu_4 As Button
    Friend WithEvents pnlPrinter As Panel
    Friend WithEvents pnlStock As Panel
    Friend WithEvents lblYoushi As labelEx
    Friend WithEvents lblMuki As labelEx
    Friend WithEvents btnMenu_5 As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelEx2 As labelEx
End Class
