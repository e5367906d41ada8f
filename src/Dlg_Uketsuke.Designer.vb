<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Dlg_Uketsuke
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dlg_Uketsuke))
        Me.lblNo = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.picYobidashiD = New System.Windows.Forms.PictureBox()
        Me.picYobidashiU = New System.Windows.Forms.PictureBox()
        Me.picDeleteD = New System.Windows.Forms.PictureBox()
        Me.picDeleteU = New System.Windows.Forms.PictureBox()
        Me.picCloseD = New System.Windows.Forms.PictureBox()
        Me.picCloseU = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYobidashiD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYobidashiU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeleteD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeleteU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCloseD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCloseU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNo
        '
        Me.lblNo.BackColor = System.Drawing.Color.White
        Me.lblNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNo.Location = New System.Drawing.Point(94, 58)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(92, 55)
        Me.lblNo.TabIndex = 8
        Me.lblNo.Text = "999"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(50, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(189, 96)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'picYobidashiD
        '
        Me.picYobidashiD.BackColor = System.Drawing.Color.White
        Me.picYobidashiD.Image = CType(resources.GetObject("picYobidashiD.Image"), System.Drawing.Image)
        Me.picYobidashiD.Location = New System.Drawing.Point(50, 162)
        Me.picYobidashiD.Name = "picYobidashiD"
        Me.picYobidashiD.Size = New System.Drawing.Size(187, 67)
        Me.picYobidashiD.TabIndex = 10
        Me.picYobidashiD.TabStop = False
        '
        'picYobidashiU
        '
        Me.picYobidashiU.BackColor = System.Drawing.Color.White
        Me.picYobidashiU.Image = CType(resources.GetObject("picYobidashiU.Image"), System.Drawing.Image)
        Me.picYobidashiU.Location = New System.Drawing.Point(52, 162)
        Me.picYobidashiU.Name = "picYobidashiU"
        Me.picYobidashiU.Size = New System.Drawing.Size(187, 67)
        Me.picYobidashiU.TabIndex = 11
        Me.picYobidashiU.TabStop = False
        '
        'picDeleteD
        '
        Me.picDeleteD.BackColor = System.Drawing.Color.White
        Me.picDeleteD.Image = CType(resources.GetObject("picDeleteD.Image"), System.Drawing.Image)
        Me.picDeleteD.Location = New System.Drawing.Point(50, 237)
        Me.picDeleteD.Name = "picDeleteD"
        Me.picDeleteD.Size = New System.Drawing.Size(187, 67)
        Me.picDeleteD.TabIndex = 12
        Me.picDeleteD.TabStop = False
        '
        'picDeleteU
        '
        Me.picDeleteU.BackColor = System.Drawing.Color.White
        Me.picDeleteU.Image = CType(resources.GetObject("picDeleteU.Image"), System.Drawing.Image)
        Me.picDeleteU.Location = New System.Drawing.Point(50, 237)
        Me.picDeleteU.Name = "picDeleteU"
        Me.picDeleteU.Size = New System.Drawing.Size(187, 67)
        Me.picDeleteU.TabIndex = 13
        Me.picDeleteU.TabStop = False
        '
        'picCloseD
        '
        Me.picCloseD.BackColor = System.Drawing.Color.White
        Me.picCloseD.Image = CType(resources.GetObject("picCloseD.Image"), System.Drawing.Image)
        Me.picCloseD.Location = New System.Drawing.Point(50, 312)
        Me.picCloseD.Name = "picCloseD"
        Me.picCloseD.Size = New System.Drawing.Size(187, 67)
        Me.picCloseD.TabIndex = 14
        Me.picCloseD.TabStop = False
        '
        'picCloseU
        '
        Me.picCloseU.BackColor = System.Drawing.Color.White
        Me.picCloseU.Image = CType(resources.GetObject("picCloseU.Image"), System.Drawing.Image)
        Me.picCloseU.Location = New System.Drawing.Point(50, 312)
        Me.picCloseU.Name = "picCloseU"
        Me.picCloseU.Size = New System.Drawing.Size(187, 67)
        Me.picCloseU.TabIndex = 15
        Me.picCloseU.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox7.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(1, 418)
        Me.PictureBox7.TabIndex = 393
        Me.PictureBox7.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(283, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(1, 418)
        Me.PictureBox2.TabIndex = 394
        Me.PictureBox2.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox10.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(284, 1)
        Me.PictureBox10.TabIndex = 403
        Me.PictureBox10.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(0, 417)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(284, 1)
        Me.PictureBox3.TabIndex = 404
        Me.PictureBox3.TabStop = False
        '
        'Dlg_Uketsuke
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(284, 418)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.picCloseU)
        Me.Controls.Add(Me.picCloseD)
        Me.Controls.Add(Me.picDeleteU)
        Me.Controls.Add(Me.picDeleteD)
        Me.Controls.Add(Me.picYobidashiU)
        Me.Controls.Add(Me.picYobidashiD)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Dlg_Uketsuke"
        Me.Text = "受付中番号"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYobidashiD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYobidashiU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeleteD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeleteU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCloseD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCloseU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNo As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents picYobidashiD As PictureBox
    Friend WithEvents picYobidashiU As PictureBox
    Friend WithEvents picDeleteD As PictureBox
    Friend WithEvents picDeleteU As PictureBox
    Friend WithEvents picCloseD As PictureBox
    Friend WithEvents picCloseU As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
End Class
