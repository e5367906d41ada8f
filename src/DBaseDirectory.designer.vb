<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DBaseDirectory
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ''変更する場合は Windows フォーム デザイナを使用してください。
    ''コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBaseDirectory))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._FunctionKey_2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me.FileList = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.DriveList = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me.DirList = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
        Me.FileKind = New System.Windows.Forms.ComboBox()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._FunctionKey_0 = New System.Windows.Forms.Button()
        Me._FunctionKey_1 = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        '_FunctionKey_2
        '
        Me._FunctionKey_2.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_2.Enabled = False
        Me._FunctionKey_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_2.Image = CType(resources.GetObject("_FunctionKey_2.Image"), System.Drawing.Image)
        Me._FunctionKey_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_2.Location = New System.Drawing.Point(581, 469)
        Me._FunctionKey_2.Name = "_FunctionKey_2"
        Me._FunctionKey_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_2.Size = New System.Drawing.Size(83, 62)
        Me._FunctionKey_2.TabIndex = 15
        Me._FunctionKey_2.TabStop = False
        Me._FunctionKey_2.Text = "基本データ[F11]"
        Me._FunctionKey_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_2.UseVisualStyleBackColor = False
        Me._FunctionKey_2.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me._Label1_0)
        Me.GroupBox2.Controls.Add(Me._Label1_1)
        Me.GroupBox2.Controls.Add(Me.FileList)
        Me.GroupBox2.Controls.Add(Me.DriveList)
        Me.GroupBox2.Controls.Add(Me._Label1_2)
        Me.GroupBox2.Controls.Add(Me.DirList)
        Me.GroupBox2.Controls.Add(Me.FileKind)
        Me.GroupBox2.Controls.Add(Me._Label1_3)
        Me.GroupBox2.Location = New System.Drawing.Point(4, -1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(562, 548)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_0.ForeColor = System.Drawing.Color.Black
        Me._Label1_0.Location = New System.Drawing.Point(33, 30)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(73, 16)
        Me._Label1_0.TabIndex = 16
        Me._Label1_0.Text = "ﾄﾞﾗｲﾌﾞ(&V):"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_1.ForeColor = System.Drawing.Color.Black
        Me._Label1_1.Location = New System.Drawing.Point(32, 475)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(112, 16)
        Me._Label1_1.TabIndex = 13
        Me._Label1_1.Text = "ﾌｧｲﾙの種類(&T):"
        '
        'FileList
        '
        Me.FileList.BackColor = System.Drawing.SystemColors.Window
        Me.FileList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FileList.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileList.Enabled = False
        Me.FileList.Font = New System.Drawing.Font("MS UI Gothic", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileList.FormattingEnabled = True
        Me.FileList.Location = New System.Drawing.Point(28, 300)
        Me.FileList.Name = "FileList"
        Me.FileList.Pattern = "*.mdb"
        Me.FileList.Size = New System.Drawing.Size(504, 152)
        Me.FileList.TabIndex = 12
        Me.FileList.TabStop = False
        '
        'DriveList
        '
        Me.DriveList.Font = New System.Drawing.Font("MS UI Gothic", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DriveList.FormattingEnabled = True
        Me.DriveList.Location = New System.Drawing.Point(28, 50)
        Me.DriveList.Name = "DriveList"
        Me.DriveList.Size = New System.Drawing.Size(504, 33)
        Me.DriveList.TabIndex = 9
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_2.ForeColor = System.Drawing.Color.Black
        Me._Label1_2.Location = New System.Drawing.Point(33, 280)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(64, 16)
        Me._Label1_2.TabIndex = 14
        Me._Label1_2.Text = "ﾌｧｲﾙ名:"
        '
        'DirList
        '
        Me.DirList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DirList.Font = New System.Drawing.Font("MS UI Gothic", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DirList.FormattingEnabled = True
        Me.DirList.IntegralHeight = False
        Me.DirList.Location = New System.Drawing.Point(28, 119)
        Me.DirList.Name = "DirList"
        Me.DirList.Size = New System.Drawing.Size(504, 144)
        Me.DirList.TabIndex = 11
        '
        'FileKind
        '
        Me.FileKind.BackColor = System.Drawing.SystemColors.Window
        Me.FileKind.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FileKind.Font = New System.Drawing.Font("MS UI Gothic", 18.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FileKind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileKind.Location = New System.Drawing.Point(27, 495)
        Me.FileKind.Name = "FileKind"
        Me.FileKind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FileKind.Size = New System.Drawing.Size(505, 33)
        Me.FileKind.TabIndex = 10
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.Color.Transparent
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._Label1_3.ForeColor = System.Drawing.Color.Black
        Me._Label1_3.Location = New System.Drawing.Point(33, 99)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(70, 16)
        Me._Label1_3.TabIndex = 15
        Me._Label1_3.Text = "ﾌｫﾙﾀﾞ(&F):"
        '
        '_FunctionKey_0
        '
        Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
        Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_0.Location = New System.Drawing.Point(579, 12)
        Me._FunctionKey_0.Name = "_FunctionKey_0"
        Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_0.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_0.TabIndex = 207
        Me._FunctionKey_0.TabStop = False
        Me._FunctionKey_0.Text = "登録 [F1]"
        Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_0.UseVisualStyleBackColor = False
        '
        '_FunctionKey_1
        '
        Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
        Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FunctionKey_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
        Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me._FunctionKey_1.Location = New System.Drawing.Point(579, 63)
        Me._FunctionKey_1.Name = "_FunctionKey_1"
        Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FunctionKey_1.Size = New System.Drawing.Size(100, 45)
        Me._FunctionKey_1.TabIndex = 206
        Me._FunctionKey_1.TabStop = False
        Me._FunctionKey_1.Text = "中止[F12]"
        Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._FunctionKey_1.UseVisualStyleBackColor = False
        '
        'DBaseDirectory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(690, 555)
        Me.Controls.Add(Me._FunctionKey_0)
        Me.Controls.Add(Me._FunctionKey_1)
        Me.Controls.Add(Me._FunctionKey_2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(315, 170)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DBaseDirectory"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "データベースの選択"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _FunctionKey_2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents FileList As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Friend WithEvents DriveList As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Friend WithEvents DirList As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents FileKind As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
    Public WithEvents _FunctionKey_1 As System.Windows.Forms.Button
#End Region
End Class
