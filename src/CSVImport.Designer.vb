<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CSVImport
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CSVImport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FileKind = New System.Windows.Forms.ComboBox()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.DriveList = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DirList = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
        Me.FileList = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FileKind
        '
        Me.FileKind.BackColor = System.Drawing.SystemColors.Window
        Me.FileKind.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FileKind.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileKind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileKind.Location = New System.Drawing.Point(21, 554)
        Me.FileKind.Name = "FileKind"
        Me.FileKind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FileKind.Size = New System.Drawing.Size(512, 41)
        Me.FileKind.TabIndex = 3
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.Color.Transparent
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_3.ForeColor = System.Drawing.Color.Black
        Me._Label1_3.Location = New System.Drawing.Point(24, 101)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(70, 16)
        Me._Label1_3.TabIndex = 12
        Me._Label1_3.Text = "ﾌｫﾙﾀﾞ(&F):"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_2.ForeColor = System.Drawing.Color.Black
        Me._Label1_2.Location = New System.Drawing.Point(25, 362)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(64, 16)
        Me._Label1_2.TabIndex = 11
        Me._Label1_2.Text = "ﾌｧｲﾙ名:"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_1.ForeColor = System.Drawing.Color.Black
        Me._Label1_1.Location = New System.Drawing.Point(25, 533)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(112, 16)
        Me._Label1_1.TabIndex = 10
        Me._Label1_1.Text = "ﾌｧｲﾙの種類(&T):"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_0.ForeColor = System.Drawing.Color.Black
        Me._Label1_0.Location = New System.Drawing.Point(23, 27)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(73, 16)
        Me._Label1_0.TabIndex = 9
        Me._Label1_0.Text = "ﾄﾞﾗｲﾌﾞ(&V):"
        '
        'DriveList
        '
        Me.DriveList.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DriveList.FormattingEnabled = True
        Me.DriveList.Location = New System.Drawing.Point(23, 48)
        Me.DriveList.Name = "DriveList"
        Me.DriveList.Size = New System.Drawing.Size(510, 40)
        Me.DriveList.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FileKind)
        Me.GroupBox2.Controls.Add(Me._Label1_3)
        Me.GroupBox2.Controls.Add(Me._Label1_2)
        Me.GroupBox2.Controls.Add(Me._Label1_1)
        Me.GroupBox2.Controls.Add(Me._Label1_0)
        Me.GroupBox2.Controls.Add(Me.DriveList)
        Me.GroupBox2.Controls.Add(Me.DirList)
        Me.GroupBox2.Controls.Add(Me.FileList)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(566, 610)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'DirList
        '
        Me.DirList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DirList.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DirList.FormattingEnabled = True
        Me.DirList.IntegralHeight = False
        Me.DirList.Location = New System.Drawing.Point(23, 122)
        Me.DirList.Name = "DirList"
        Me.DirList.Size = New System.Drawing.Size(510, 225)
        Me.DirList.TabIndex = 1
        '
        'FileList
        '
        Me.FileList.BackColor = System.Drawing.SystemColors.Window
        Me.FileList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileList.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileList.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileList.FormattingEnabled = True
        Me.FileList.Location = New System.Drawing.Point(22, 383)
        Me.FileList.Name = "FileList"
        Me.FileList.Pattern = "*.mdb"
        Me.FileList.Size = New System.Drawing.Size(511, 134)
        Me.FileList.TabIndex = 2
        Me.FileList.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._FunctionKey_0)
        Me.GroupBox1.Controls.Add(Me._FunctionKey_1)
        Me.GroupBox1.Location = New System.Drawing.Point(590, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 610)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(11, 27)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(126, 62)
        Me._FunctionKey_0.TabIndex = 18
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "登録[F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(11, 93)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_1.Size = New System.Drawing.Size(126, 62)
        Me._FunctionKey_1.TabIndex = 17
        Me._FunctionKey_1.TabStop = False
        Me._FunctionKey_1.Text = "中止[F12]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        'CSVImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 618)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CSVImport"
        Me.Text = "CSVファイル選択"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FileKind As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Friend WithEvents DriveList As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DirList As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents FileList As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_1 As System.Windows.Forms.Button
End Class
