<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BBaseDirectory2
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Windows フォーム デザイナでのフォームの操作をサポートするために必要な処理です。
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
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents FunctionKey As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents chkYoubi As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents optType As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BBaseDirectory2))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.FunctionKey = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.chkYoubi = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(components)
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me._optType_0 = New System.Windows.Forms.RadioButton
		Me.HizukeA = New System.Windows.Forms.TextBox
		Me.HizukeI = New System.Windows.Forms.TextBox
		Me._optType_4 = New System.Windows.Forms.RadioButton
		Me._chkYoubi_6 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_5 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_4 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_3 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_2 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_1 = New System.Windows.Forms.CheckBox
		Me._chkYoubi_0 = New System.Windows.Forms.CheckBox
		Me._optType_3 = New System.Windows.Forms.RadioButton
		Me._optType_2 = New System.Windows.Forms.RadioButton
		Me._optType_1 = New System.Windows.Forms.RadioButton
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.FileList = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.DriveList = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me._Label1_2 = New System.Windows.Forms.Label
		Me.DirList = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.FileKind = New System.Windows.Forms.ComboBox
		Me._Label1_3 = New System.Windows.Forms.Label
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.chkAddBK = New System.Windows.Forms.CheckBox
		Me.FileList2 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.DriveList2 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
		Me._Label1_7 = New System.Windows.Forms.Label
		Me._Label1_6 = New System.Windows.Forms.Label
		Me.DirList2 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
		Me.FileKind2 = New System.Windows.Forms.ComboBox
		Me._Label1_5 = New System.Windows.Forms.Label
		Me._Label1_4 = New System.Windows.Forms.Label
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me._FunctionKey_1 = New System.Windows.Forms.Button
		Me._FunctionKey_0 = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		CType(Me.FunctionKey, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkYoubi, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me._optType_0)
		Me.GroupBox1.Controls.Add(Me.HizukeA)
		Me.GroupBox1.Controls.Add(Me.HizukeI)
		Me.GroupBox1.Controls.Add(Me._optType_4)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_6)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_5)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_4)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_3)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_2)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_1)
		Me.GroupBox1.Controls.Add(Me._chkYoubi_0)
		Me.GroupBox1.Controls.Add(Me._optType_3)
		Me.GroupBox1.Controls.Add(Me._optType_2)
		Me.GroupBox1.Controls.Add(Me._optType_1)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Location = New System.Drawing.Point(3, 335)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(532, 227)
		Me.GroupBox1.TabIndex = 25
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "GroupBox1"
		'
		'_optType_0
		'
		Me._optType_0.BackColor = System.Drawing.SystemColors.Control
		Me._optType_0.Checked = True
		Me._optType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optType_0.Location = New System.Drawing.Point(12, 21)
		Me._optType_0.Name = "_optType_0"
		Me._optType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType_0.Size = New System.Drawing.Size(121, 25)
		Me._optType_0.TabIndex = 56
		Me._optType_0.TabStop = True
		Me._optType_0.Text = "バックアップなし"
		Me._optType_0.UseVisualStyleBackColor = False
		'
		'HizukeA
		'
		Me.HizukeA.AcceptsReturn = True
		Me.HizukeA.BackColor = System.Drawing.SystemColors.Window
		Me.HizukeA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.HizukeA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HizukeA.Enabled = False
		Me.HizukeA.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.HizukeA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HizukeA.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.HizukeA.Location = New System.Drawing.Point(92, 125)
		Me.HizukeA.MaxLength = 0
		Me.HizukeA.Name = "HizukeA"
		Me.HizukeA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HizukeA.Size = New System.Drawing.Size(24, 23)
		Me.HizukeA.TabIndex = 54
		'
		'HizukeI
		'
		Me.HizukeI.AcceptsReturn = True
		Me.HizukeI.BackColor = System.Drawing.SystemColors.Window
		Me.HizukeI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.HizukeI.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.HizukeI.Enabled = False
		Me.HizukeI.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.HizukeI.ForeColor = System.Drawing.SystemColors.WindowText
		Me.HizukeI.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.HizukeI.Location = New System.Drawing.Point(92, 165)
		Me.HizukeI.MaxLength = 0
		Me.HizukeI.Name = "HizukeI"
		Me.HizukeI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HizukeI.Size = New System.Drawing.Size(24, 23)
		Me.HizukeI.TabIndex = 52
		'
		'_optType_4
		'
		Me._optType_4.BackColor = System.Drawing.SystemColors.Control
		Me._optType_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optType_4.Location = New System.Drawing.Point(12, 165)
		Me._optType_4.Name = "_optType_4"
		Me._optType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType_4.Size = New System.Drawing.Size(65, 30)
		Me._optType_4.TabIndex = 51
		Me._optType_4.TabStop = True
		Me._optType_4.Text = "日数毎"
		Me._optType_4.UseVisualStyleBackColor = False
		'
		'_chkYoubi_6
		'
		Me._chkYoubi_6.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_6.Enabled = False
		Me._chkYoubi_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_6.Location = New System.Drawing.Point(388, 93)
		Me._chkYoubi_6.Name = "_chkYoubi_6"
		Me._chkYoubi_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_6.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_6.TabIndex = 50
		Me._chkYoubi_6.Text = "日"
		Me._chkYoubi_6.UseVisualStyleBackColor = False
		'
		'_chkYoubi_5
		'
		Me._chkYoubi_5.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_5.Enabled = False
		Me._chkYoubi_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_5.Location = New System.Drawing.Point(340, 93)
		Me._chkYoubi_5.Name = "_chkYoubi_5"
		Me._chkYoubi_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_5.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_5.TabIndex = 49
		Me._chkYoubi_5.Text = "土"
		Me._chkYoubi_5.UseVisualStyleBackColor = False
		'
		'_chkYoubi_4
		'
		Me._chkYoubi_4.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_4.Enabled = False
		Me._chkYoubi_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_4.Location = New System.Drawing.Point(292, 93)
		Me._chkYoubi_4.Name = "_chkYoubi_4"
		Me._chkYoubi_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_4.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_4.TabIndex = 48
		Me._chkYoubi_4.Text = "金"
		Me._chkYoubi_4.UseVisualStyleBackColor = False
		'
		'_chkYoubi_3
		'
		Me._chkYoubi_3.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_3.Enabled = False
		Me._chkYoubi_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_3.Location = New System.Drawing.Point(244, 93)
		Me._chkYoubi_3.Name = "_chkYoubi_3"
		Me._chkYoubi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_3.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_3.TabIndex = 47
		Me._chkYoubi_3.Text = "木"
		Me._chkYoubi_3.UseVisualStyleBackColor = False
		'
		'_chkYoubi_2
		'
		Me._chkYoubi_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_2.Enabled = False
		Me._chkYoubi_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_2.Location = New System.Drawing.Point(196, 93)
		Me._chkYoubi_2.Name = "_chkYoubi_2"
		Me._chkYoubi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_2.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_2.TabIndex = 46
		Me._chkYoubi_2.Text = "水"
		Me._chkYoubi_2.UseVisualStyleBackColor = False
		'
		'_chkYoubi_1
		'
		Me._chkYoubi_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_1.Enabled = False
		Me._chkYoubi_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_1.Location = New System.Drawing.Point(148, 93)
		Me._chkYoubi_1.Name = "_chkYoubi_1"
		Me._chkYoubi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_1.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_1.TabIndex = 45
		Me._chkYoubi_1.Text = "火"
		Me._chkYoubi_1.UseVisualStyleBackColor = False
		'
		'_chkYoubi_0
		'
		Me._chkYoubi_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkYoubi_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkYoubi_0.Enabled = False
		Me._chkYoubi_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkYoubi_0.Location = New System.Drawing.Point(100, 93)
		Me._chkYoubi_0.Name = "_chkYoubi_0"
		Me._chkYoubi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkYoubi_0.Size = New System.Drawing.Size(33, 17)
		Me._chkYoubi_0.TabIndex = 44
		Me._chkYoubi_0.Text = "月"
		Me._chkYoubi_0.UseVisualStyleBackColor = False
		'
		'_optType_3
		'
		Me._optType_3.BackColor = System.Drawing.SystemColors.Control
		Me._optType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optType_3.Location = New System.Drawing.Point(12, 125)
		Me._optType_3.Name = "_optType_3"
		Me._optType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType_3.Size = New System.Drawing.Size(57, 30)
		Me._optType_3.TabIndex = 43
		Me._optType_3.TabStop = True
		Me._optType_3.Text = "毎月"
		Me._optType_3.UseVisualStyleBackColor = False
		'
		'_optType_2
		'
		Me._optType_2.BackColor = System.Drawing.SystemColors.Control
		Me._optType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optType_2.Location = New System.Drawing.Point(12, 93)
		Me._optType_2.Name = "_optType_2"
		Me._optType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType_2.Size = New System.Drawing.Size(57, 17)
		Me._optType_2.TabIndex = 42
		Me._optType_2.TabStop = True
		Me._optType_2.Text = "毎週"
		Me._optType_2.UseVisualStyleBackColor = False
		'
		'_optType_1
		'
		Me._optType_1.BackColor = System.Drawing.SystemColors.Control
		Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optType_1.Location = New System.Drawing.Point(12, 53)
		Me._optType_1.Name = "_optType_1"
		Me._optType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optType_1.Size = New System.Drawing.Size(57, 30)
		Me._optType_1.TabIndex = 41
		Me._optType_1.TabStop = True
		Me._optType_1.Text = "毎日"
		Me._optType_1.UseVisualStyleBackColor = False
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(124, 133)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(33, 17)
		Me.Label5.TabIndex = 55
		Me.Label5.Text = "日"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(124, 173)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(33, 17)
		Me.Label4.TabIndex = 53
		Me.Label4.Text = "日毎"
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
		Me.GroupBox2.Location = New System.Drawing.Point(9, 12)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(253, 317)
		Me.GroupBox2.TabIndex = 26
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "標準バックアップフォルダ"
		'
		'_Label1_0
		'
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.Color.Transparent
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.ForeColor = System.Drawing.Color.Black
		Me._Label1_0.Location = New System.Drawing.Point(15, 27)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(56, 12)
		Me._Label1_0.TabIndex = 21
		Me._Label1_0.Text = "ﾄﾞﾗｲﾌﾞ(&V):"
		'
		'_Label1_1
		'
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.Color.Transparent
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.ForeColor = System.Drawing.Color.Black
		Me._Label1_1.Location = New System.Drawing.Point(15, 268)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(84, 12)
		Me._Label1_1.TabIndex = 18
		Me._Label1_1.Text = "ﾌｧｲﾙの種類(&T):"
		'
		'FileList
		'
		Me.FileList.BackColor = System.Drawing.SystemColors.Window
		Me.FileList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.FileList.Cursor = System.Windows.Forms.Cursors.Default
		Me.FileList.Enabled = False
		Me.FileList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FileList.FormattingEnabled = True
		Me.FileList.Location = New System.Drawing.Point(15, 187)
		Me.FileList.Name = "FileList"
		Me.FileList.Pattern = "*.mdb"
		Me.FileList.Size = New System.Drawing.Size(214, 74)
		Me.FileList.TabIndex = 16
		Me.FileList.TabStop = False
		'
		'DriveList
		'
		Me.DriveList.FormattingEnabled = True
		Me.DriveList.Location = New System.Drawing.Point(18, 41)
		Me.DriveList.Name = "DriveList"
		Me.DriveList.Size = New System.Drawing.Size(216, 20)
		Me.DriveList.TabIndex = 14
		'
		'_Label1_2
		'
		Me._Label1_2.AutoSize = True
		Me._Label1_2.BackColor = System.Drawing.Color.Transparent
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.ForeColor = System.Drawing.Color.Black
		Me._Label1_2.Location = New System.Drawing.Point(15, 173)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(47, 12)
		Me._Label1_2.TabIndex = 19
		Me._Label1_2.Text = "ﾌｧｲﾙ名:"
		'
		'DirList
		'
		Me.DirList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.DirList.FormattingEnabled = True
		Me.DirList.IntegralHeight = False
		Me.DirList.Location = New System.Drawing.Point(18, 83)
		Me.DirList.Name = "DirList"
		Me.DirList.Size = New System.Drawing.Size(213, 76)
		Me.DirList.TabIndex = 15
		'
		'FileKind
		'
		Me.FileKind.BackColor = System.Drawing.SystemColors.Window
		Me.FileKind.Cursor = System.Windows.Forms.Cursors.Default
		Me.FileKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FileKind.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FileKind.Location = New System.Drawing.Point(15, 283)
		Me.FileKind.Name = "FileKind"
		Me.FileKind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FileKind.Size = New System.Drawing.Size(215, 20)
		Me.FileKind.TabIndex = 17
		'
		'_Label1_3
		'
		Me._Label1_3.AutoSize = True
		Me._Label1_3.BackColor = System.Drawing.Color.Transparent
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.ForeColor = System.Drawing.Color.Black
		Me._Label1_3.Location = New System.Drawing.Point(15, 68)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(52, 12)
		Me._Label1_3.TabIndex = 20
		Me._Label1_3.Text = "ﾌｫﾙﾀﾞ(&F):"
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.chkAddBK)
		Me.GroupBox3.Controls.Add(Me.FileList2)
		Me.GroupBox3.Controls.Add(Me.DriveList2)
		Me.GroupBox3.Controls.Add(Me._Label1_7)
		Me.GroupBox3.Controls.Add(Me._Label1_6)
		Me.GroupBox3.Controls.Add(Me.DirList2)
		Me.GroupBox3.Controls.Add(Me.FileKind2)
		Me.GroupBox3.Controls.Add(Me._Label1_5)
		Me.GroupBox3.Controls.Add(Me._Label1_4)
		Me.GroupBox3.Location = New System.Drawing.Point(266, 12)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(267, 317)
		Me.GroupBox3.TabIndex = 27
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "　　　　　　　　　"
		'
		'chkAddBK
		'
		Me.chkAddBK.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddBK.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddBK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddBK.Location = New System.Drawing.Point(8, -1)
		Me.chkAddBK.Name = "chkAddBK"
		Me.chkAddBK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddBK.Size = New System.Drawing.Size(205, 17)
		Me.chkAddBK.TabIndex = 21
		Me.chkAddBK.Text = "追加バックアップフォルダを指定する"
		Me.chkAddBK.UseVisualStyleBackColor = False
		'
		'FileList2
		'
		Me.FileList2.BackColor = System.Drawing.SystemColors.Window
		Me.FileList2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.FileList2.Cursor = System.Windows.Forms.Cursors.Default
		Me.FileList2.Enabled = False
		Me.FileList2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FileList2.FormattingEnabled = True
		Me.FileList2.Location = New System.Drawing.Point(20, 186)
		Me.FileList2.Name = "FileList2"
		Me.FileList2.Pattern = "*.mdb"
		Me.FileList2.Size = New System.Drawing.Size(214, 74)
		Me.FileList2.TabIndex = 23
		Me.FileList2.TabStop = False
		'
		'DriveList2
		'
		Me.DriveList2.FormattingEnabled = True
		Me.DriveList2.Location = New System.Drawing.Point(20, 40)
		Me.DriveList2.Name = "DriveList2"
		Me.DriveList2.Size = New System.Drawing.Size(216, 20)
		Me.DriveList2.TabIndex = 20
		'
		'_Label1_7
		'
		Me._Label1_7.AutoSize = True
		Me._Label1_7.BackColor = System.Drawing.Color.Transparent
		Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_7.ForeColor = System.Drawing.Color.Black
		Me._Label1_7.Location = New System.Drawing.Point(20, 267)
		Me._Label1_7.Name = "_Label1_7"
		Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_7.Size = New System.Drawing.Size(84, 12)
		Me._Label1_7.TabIndex = 28
		Me._Label1_7.Text = "ﾌｧｲﾙの種類(&T):"
		'
		'_Label1_6
		'
		Me._Label1_6.AutoSize = True
		Me._Label1_6.BackColor = System.Drawing.Color.Transparent
		Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_6.ForeColor = System.Drawing.Color.Black
		Me._Label1_6.Location = New System.Drawing.Point(20, 172)
		Me._Label1_6.Name = "_Label1_6"
		Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_6.Size = New System.Drawing.Size(47, 12)
		Me._Label1_6.TabIndex = 27
		Me._Label1_6.Text = "ﾌｧｲﾙ名:"
		'
		'DirList2
		'
		Me.DirList2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.DirList2.FormattingEnabled = True
		Me.DirList2.IntegralHeight = False
		Me.DirList2.Location = New System.Drawing.Point(23, 82)
		Me.DirList2.Name = "DirList2"
		Me.DirList2.Size = New System.Drawing.Size(213, 76)
		Me.DirList2.TabIndex = 22
		'
		'FileKind2
		'
		Me.FileKind2.BackColor = System.Drawing.SystemColors.Window
		Me.FileKind2.Cursor = System.Windows.Forms.Cursors.Default
		Me.FileKind2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FileKind2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FileKind2.Location = New System.Drawing.Point(20, 282)
		Me.FileKind2.Name = "FileKind2"
		Me.FileKind2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FileKind2.Size = New System.Drawing.Size(215, 20)
		Me.FileKind2.TabIndex = 24
		'
		'_Label1_5
		'
		Me._Label1_5.AutoSize = True
		Me._Label1_5.BackColor = System.Drawing.Color.Transparent
		Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_5.ForeColor = System.Drawing.Color.Black
		Me._Label1_5.Location = New System.Drawing.Point(20, 67)
		Me._Label1_5.Name = "_Label1_5"
		Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_5.Size = New System.Drawing.Size(52, 12)
		Me._Label1_5.TabIndex = 26
		Me._Label1_5.Text = "ﾌｫﾙﾀﾞ(&F):"
		'
		'_Label1_4
		'
		Me._Label1_4.AutoSize = True
		Me._Label1_4.BackColor = System.Drawing.Color.Transparent
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.ForeColor = System.Drawing.Color.Black
		Me._Label1_4.Location = New System.Drawing.Point(20, 22)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(56, 12)
		Me._Label1_4.TabIndex = 25
		Me._Label1_4.Text = "ﾄﾞﾗｲﾌﾞ(&V):"
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me._FunctionKey_1)
		Me.GroupBox4.Controls.Add(Me._FunctionKey_0)
		Me.GroupBox4.Controls.Add(Me.Label3)
		Me.GroupBox4.Controls.Add(Me.Label2)
		Me.GroupBox4.Location = New System.Drawing.Point(541, 12)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(152, 550)
		Me.GroupBox4.TabIndex = 28
		Me.GroupBox4.TabStop = False
		'
		'_FunctionKey_1
		'
		Me._FunctionKey_1.BackColor = System.Drawing.SystemColors.Control
		Me._FunctionKey_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FunctionKey_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FunctionKey_1.Image = CType(resources.GetObject("_FunctionKey_1.Image"), System.Drawing.Image)
		Me._FunctionKey_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me._FunctionKey_1.Location = New System.Drawing.Point(58, 65)
		Me._FunctionKey_1.Name = "_FunctionKey_1"
		Me._FunctionKey_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FunctionKey_1.Size = New System.Drawing.Size(74, 40)
		Me._FunctionKey_1.TabIndex = 25
		Me._FunctionKey_1.TabStop = False
		Me._FunctionKey_1.Text = "中止"
		Me._FunctionKey_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._FunctionKey_1.UseVisualStyleBackColor = False
		'
		'_FunctionKey_0
		'
		Me._FunctionKey_0.BackColor = System.Drawing.SystemColors.Control
		Me._FunctionKey_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FunctionKey_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._FunctionKey_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FunctionKey_0.Image = CType(resources.GetObject("_FunctionKey_0.Image"), System.Drawing.Image)
		Me._FunctionKey_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me._FunctionKey_0.Location = New System.Drawing.Point(58, 25)
		Me._FunctionKey_0.Name = "_FunctionKey_0"
		Me._FunctionKey_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FunctionKey_0.Size = New System.Drawing.Size(74, 40)
		Me._FunctionKey_0.TabIndex = 24
		Me._FunctionKey_0.TabStop = False
		Me._FunctionKey_0.Text = "登録"
		Me._FunctionKey_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._FunctionKey_0.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 78)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(38, 25)
		Me.Label3.TabIndex = 27
		Me.Label3.Text = "[F12]"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(18, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(39, 25)
		Me.Label2.TabIndex = 26
		Me.Label2.Text = "[F1]"
		'
		'BBaseDirectory2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(703, 583)
		Me.Controls.Add(Me.GroupBox4)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(183, 270)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "BBaseDirectory2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "バックアップフォルダの選択"
		CType(Me.FunctionKey, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chkYoubi, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents _optType_0 As System.Windows.Forms.RadioButton
	Public WithEvents HizukeA As System.Windows.Forms.TextBox
	Public WithEvents HizukeI As System.Windows.Forms.TextBox
	Public WithEvents _optType_4 As System.Windows.Forms.RadioButton
	Public WithEvents _chkYoubi_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkYoubi_0 As System.Windows.Forms.CheckBox
	Public WithEvents _optType_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optType_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optType_1 As System.Windows.Forms.RadioButton
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents FileList As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Friend WithEvents DriveList As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Friend WithEvents DirList As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents FileKind As System.Windows.Forms.ComboBox
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Public WithEvents chkAddBK As System.Windows.Forms.CheckBox
	Public WithEvents FileList2 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Friend WithEvents DriveList2 As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents _Label1_7 As System.Windows.Forms.Label
	Public WithEvents _Label1_6 As System.Windows.Forms.Label
	Friend WithEvents DirList2 As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents FileKind2 As System.Windows.Forms.ComboBox
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Public WithEvents _FunctionKey_1 As System.Windows.Forms.Button
	Public WithEvents _FunctionKey_0 As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
#End Region 
End Class
