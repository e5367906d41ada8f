<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dlg_Yobidashi
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dlg_Yobidashi))
        Me.lblNo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picCloseU = New System.Windows.Forms.PictureBox()
        Me.picCloseD = New System.Windows.Forms.PictureBox()
        Me.picSyokyoU = New System.Windows.Forms.PictureBox()
        Me.picSyokyoD = New System.Windows.Forms.PictureBox()
        Me.picTorikeshiU = New System.Windows.Forms.PictureBox()
        Me.picTorikeshiD = New System.Windows.Forms.PictureBox()
        Me.picRecallU = New System.Windows.Forms.PictureBox()
        Me.picRecallD = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCloseU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCloseD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSyokyoU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSyokyoD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTorikeshiU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTorikeshiD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecallU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRecallD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNo
        '
        Me.lblNo.BackColor = System.Drawing.Color.White
        Me.lblNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNo.Location = New System.Drawing.Point(94, 58)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(92, 55)
        Me.lblNo.TabIndex = 4
        Me.lblNo.Text = "100"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(50, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(189, 96)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'picCloseU
        '
        Me.picCloseU.BackColor = System.Drawing.Color.White
        Me.picCloseU.Image = CType(resources.GetObject("picCloseU.Image"), System.Drawing.Image)
        Me.picCloseU.Location = New System.Drawing.Point(50, 363)
        Me.picCloseU.Name = "picCloseU"
        Me.picCloseU.Size = New System.Drawing.Size(187, 67)
        Me.picCloseU.TabIndex = 17
        Me.picCloseU.TabStop = False
        '
        'picCloseD
        '
        Me.picCloseD.BackColor = System.Drawing.Color.White
        Me.picCloseD.Image = CType(resources.GetObject("picCloseD.Image"), System.Drawing.Image)
        Me.picCloseD.Location = New System.Drawing.Point(50, 363)
        Me.picCloseD.Name = "picCloseD"
        Me.picCloseD.Size = New System.Drawing.Size(187, 67)
        Me.picCloseD.TabIndex = 16
        Me.picCloseD.TabStop = False
        '
        'picSyokyoU
        '
        Me.picSyokyoU.BackColor = System.Drawing.Color.White
        Me.picSyokyoU.Image = CType(resources.GetObject("picSyokyoU.Image"), System.Drawing.Image)
        Me.picSyokyoU.Location = New System.Drawing.Point(50, 162)
        Me.picSyokyoU.Name = "picSyokyoU"
        Me.picSyokyoU.Size = New System.Drawing.Size(187, 67)
        Me.picSyokyoU.TabIndex = 19
        Me.picSyokyoU.TabStop = False
        '
        'picSyokyoD
        '
        Me.picSyokyoD.BackColor = System.Drawing.Color.White
        Me.picSyokyoD.Image = CType(resources.GetObject("picSyokyoD.Image"), System.Drawing.Image)
        Me.picSyokyoD.Location = New System.Drawing.Point(50, 162)
        Me.picSyokyoD.Name = "picSyokyoD"
        Me.picSyokyoD.Size = New System.Drawing.Size(187, 67)
        Me.picSyokyoD.TabIndex = 18
        Me.picSyokyoD.TabStop = False
        '
        'picTorikeshiU
        '
        Me.picTorikeshiU.BackColor = System.Drawing.Color.White
        Me.picTorikeshiU.Image = CType(resources.GetObject("picTorikeshiU.Image"), System.Drawing.Image)
        Me.picTorikeshiU.Location = New System.Drawing.Point(50, 229)
        Me.picTorikeshiU.Name = "picTorikeshiU"
        Me.picTorikeshiU.Size = New System.Drawing.Size(187, 67)
        Me.picTorikeshiU.TabIndex = 21
        Me.picTorikeshiU.TabStop = False
        '
        'picTorikeshiD
        '
        Me.picTorikeshiD.BackColor = System.Drawing.Color.White
        Me.picTorikeshiD.Image = CType(resources.GetObject("picTorikeshiD.Image"), System.Drawing.Image)
        Me.picTorikeshiD.Location = New System.Drawing.Point(50, 229)
        Me.picTorikeshiD.Name = "picTorikeshiD"
        Me.picTorikeshiD.Size = New System.Drawing.Size(187, 67)
        Me.picTorikeshiD.TabIndex = 20
        Me.picTorikeshiD.TabStop = False
        '
        'picRecallU
        '
        Me.picRecallU.BackColor = System.Drawing.Color.White
        Me.picRecallU.Image = CType(resources.GetObject("picRecallU.Image"), System.Drawing.Image)
        Me.picRecallU.Location = New System.Drawing.Point(50, 296)
        Me.picRecallU.Name = "picRecallU"
        Me.picRecallU.Size = New System.Drawing.Size(187, 67)
        Me.picRecallU.TabIndex = 23
        Me.picRecallU.TabStop = False
        '
        'picRecallD
        '
        Me.picRecallD.BackColor = System.Drawing.Color.White
        Me.picRecallD.Image = CType(resources.GetObject("picRecallD.Image"), System.Drawing.Image)
        Me.picRecallD.Location = New System.Drawing.Point(50, 296)
        Me.picRecallD.Name = "picRecallD"
        Me.picRecallD.Size = New System.Drawing.Size(187, 67)
        Me.picRecallD.TabIndex = 22
        Me.picRecallD.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox10.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(284, 1)
        Me.PictureBox10.TabIndex = 405
        Me.PictureBox10.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(1, 474)
        Me.PictureBox7.TabIndex = 404
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(0, 473)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(284, 1)
        Me.PictureBox3.TabIndex = 407
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(283, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 474)
        Me.PictureBox2.TabIndex = 406
        Me.PictureBox2.TabStop = False
        '
        'Dlg_Yobidashi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(284, 474)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.picRecallU)
        Me.Controls.Add(Me.picRecallD)
        Me.Controls.Add(Me.picTorikeshiU)
        Me.Controls.Add(Me.picTorikeshiD)
        Me.Controls.Add(Me.picSyokyoU)
        Me.Controls.Add(Me.picSyokyoD)
        Me.Controls.Add(Me.picCloseU)
        Me.Controls.Add(Me.picCloseD)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Dlg_Yobidashi"
        Me.Text = "呼び出し済み"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCloseU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCloseD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSyokyoU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSyokyoD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTorikeshiU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTorikeshiD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecallU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRecallD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNo As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents picCloseU As PictureBox
    Friend WithEvents picCloseD As PictureBox
    Friend WithEvents picSyokyoU As PictureBox
    Friend WithEvents picSyokyoD As PictureBox
    Friend WithEvents picTorikeshiU As PictureBox
    Friend WithEvents picTorikeshiD As PictureBox
    Friend WithEvents picRecallU As PictureBox
    Friend WithEvents picRecallD As PictureBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
End Class
