Partial Class EditWindow
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditWindow))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtQR = New System.Windows.Forms.TextBox()
        Me.cmbQRCodeSize = New System.Windows.Forms.ComboBox()
        Me.picQR = New System.Windows.Forms.PictureBox()
        Me.picBarCode = New System.Windows.Forms.PictureBox()
        Me.cmbQRCodeFont = New System.Windows.Forms.ComboBox()
        Me.cmbKaitenQR = New System.Windows.Forms.ComboBox()
        Me.optMojiQ_1 = New System.Windows.Forms.RadioButton()
        Me.optMojiQ_0 = New System.Windows.Forms.RadioButton()
        Me.cmbBarCodeFont = New System.Windows.Forms.ComboBox()
        Me.cmbKaitenBC = New System.Windows.Forms.ComboBox()
        Me.BarCodeH = New System.Windows.Forms.TextBox()
        Me.cmbShowBCMoji = New System.Windows.Forms.ComboBox()
        Me.optMojiB_1 = New System.Windows.Forms.RadioButton()
        Me.optMojiB_0 = New System.Windows.Forms.RadioButton()
        Me.cmbBarCodeSyurui = New System.Windows.Forms.ComboBox()
        Me.txtBarCode = New System.Windows.Forms.TextBox()
        Me.cmbFillPattern = New System.Windows.Forms.ComboBox()
        Me.cmbSenhaba = New System.Windows.Forms.ComboBox()
        Me.optMojiT_3 = New System.Windows.Forms.RadioButton()
        Me.optMojiT_2 = New System.Windows.Forms.RadioButton()
        Me.txtMojisu = New System.Windows.Forms.TextBox()
        Me.cmbKaitenFont = New System.Windows.Forms.ComboBox()
        Me.cmbFontBaiW = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbFontBaiH = New System.Windows.Forms.ComboBox()
        Me.optMojiT_1 = New System.Windows.Forms.RadioButton()
        Me.optMojiT_0 = New System.Windows.Forms.RadioButton()
        Me.cmbFont = New System.Windows.Forms.ComboBox()
        Me.chkFontStyle_1 = New System.Windows.Forms.CheckBox()
        Me.chkFontStyle_3 = New System.Windows.Forms.CheckBox()
        Me.cmbFontSize = New System.Windows.Forms.ComboBox()
        Me.chkFontStyle_2 = New System.Windows.Forms.CheckBox()
        Me.chkFontStyle_0 = New System.Windows.Forms.CheckBox()
        Me.txtMoji = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_R_Front = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_R_Back = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_R_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_R_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_R_Del = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbldummymoji = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.cmbGazouBai = New System.Windows.Forms.ComboBox()
        Me.cmbKaitenGazou = New System.Windows.Forms.ComboBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SaveN = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Read = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Settei = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Version = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtNyuryoku = New System.Windows.Forms.TextBox()
        Me.picMemoriV = New System.Windows.Forms.PictureBox()
        Me.picMemoriH = New System.Windows.Forms.PictureBox()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.cmbZoom = New System.Windows.Forms.ComboBox()
        Me.btnCSVSelect = New System.Windows.Forms.Button()
        Me.pnlCSV = New System.Windows.Forms.Panel()
        Me.LabelEx3 = New LabelCanvas.labelEx()
        Me.lblCSVFile = New System.Windows.Forms.TextBox()
        Me.pnlZoom = New System.Windows.Forms.Panel()
        Me.lblZoom = New LabelCanvas.labelEx()
        Me.btnPrinterPropaty = New System.Windows.Forms.Button()
        Me.grpFont = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkKetakugiri = New System.Windows.Forms.CheckBox()
        Me.btnKigou = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkPropo = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkOrikaesi = New System.Windows.Forms.CheckBox()
        Me.cmbKaigyoryo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picMojiLbl2_ = New System.Windows.Forms.PictureBox()
        Me.picMojiLbl1_ = New System.Windows.Forms.PictureBox()
        Me.senMojiB = New System.Windows.Forms.Panel()
        Me.senMojiR = New System.Windows.Forms.Panel()
        Me.senMojiL = New System.Windows.Forms.Panel()
        Me.picMojiLbl2 = New System.Windows.Forms.PictureBox()
        Me.picMojiLbl1 = New System.Windows.Forms.PictureBox()
        Me.pnlMojiTop = New System.Windows.Forms.Panel()
        Me.grpSen = New System.Windows.Forms.Panel()
        Me.picLineLbl3_ = New System.Windows.Forms.PictureBox()
        Me.picLineLbl3 = New System.Windows.Forms.PictureBox()
        Me.LabelEx9 = New LabelCanvas.labelEx()
        Me.txtNagasa = New System.Windows.Forms.TextBox()
        Me.chkSuihei = New System.Windows.Forms.CheckBox()
        Me.picLineLbl2_ = New System.Windows.Forms.PictureBox()
        Me.picLineLbl1_ = New System.Windows.Forms.PictureBox()
        Me.picLineLbl2 = New System.Windows.Forms.PictureBox()
        Me.picLineLbl1 = New System.Windows.Forms.PictureBox()
        Me.senLineB = New System.Windows.Forms.Panel()
        Me.senLineR = New System.Windows.Forms.Panel()
        Me.senLineL = New System.Windows.Forms.Panel()
        Me.pnlLineTop = New System.Windows.Forms.Panel()
        Me.grpBarCode = New System.Windows.Forms.Panel()
        Me.LabelEx5 = New LabelCanvas.labelEx()
        Me.cmbBarCodeHaba = New System.Windows.Forms.ComboBox()
        Me.LabelEx4 = New LabelCanvas.labelEx()
        Me.picBCLbl3_ = New System.Windows.Forms.PictureBox()
        Me.picBCLbl3 = New System.Windows.Forms.PictureBox()
        Me.picBCLbl2_ = New System.Windows.Forms.PictureBox()
        Me.picBCLbl1_ = New System.Windows.Forms.PictureBox()
        Me.btnSansyoBC = New System.Windows.Forms.Button()
        Me.senBCB = New System.Windows.Forms.Panel()
        Me.senBCR = New System.Windows.Forms.Panel()
        Me.senBCL = New System.Windows.Forms.Panel()
        Me.picBCLbl2 = New System.Windows.Forms.PictureBox()
        Me.picBCLbl1 = New System.Windows.Forms.PictureBox()
        Me.LabelEx1 = New LabelCanvas.labelEx()
        Me.pnlBCTop = New System.Windows.Forms.Panel()
        Me.grpQRCode = New System.Windows.Forms.Panel()
        Me.LabelEx7 = New LabelCanvas.labelEx()
        Me.LabelEx6 = New LabelCanvas.labelEx()
        Me.cmbQRErrLevel = New System.Windows.Forms.ComboBox()
        Me.picQRLbl1_ = New System.Windows.Forms.PictureBox()
        Me.btnSansyoQR = New System.Windows.Forms.Button()
        Me.senQRB = New System.Windows.Forms.Panel()
        Me.senQRR = New System.Windows.Forms.Panel()
        Me.senQRL = New System.Windows.Forms.Panel()
        Me.picQRLbl1 = New System.Windows.Forms.PictureBox()
        Me.pnlQRTop = New System.Windows.Forms.Panel()
        Me.grpGazou = New System.Windows.Forms.Panel()
        Me.picGazouLbl2_ = New System.Windows.Forms.PictureBox()
        Me.picGazouLbl1_ = New System.Windows.Forms.PictureBox()
        Me.senGazouR = New System.Windows.Forms.Panel()
        Me.picGazouLbl2 = New System.Windows.Forms.PictureBox()
        Me.picGazouLbl1 = New System.Windows.Forms.PictureBox()
        Me.senGazouB = New System.Windows.Forms.Panel()
        Me.senGazouL = New System.Windows.Forms.Panel()
        Me.pnlGazouTop = New System.Windows.Forms.Panel()
        Me.pnlPrinterName = New System.Windows.Forms.Panel()
        Me.lblPrinter = New LabelCanvas.labelEx()
        Me.picButtonU_0 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_0 = New System.Windows.Forms.PictureBox()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.picPrint = New System.Windows.Forms.PictureBox()
        Me.picButtonU_6 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_6 = New System.Windows.Forms.PictureBox()
        Me.picButtonU_5 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_5 = New System.Windows.Forms.PictureBox()
        Me.picButtonU_4 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_4 = New System.Windows.Forms.PictureBox()
        Me.picButtonU_3 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_3 = New System.Windows.Forms.PictureBox()
        Me.picButtonU_2 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_2 = New System.Windows.Forms.PictureBox()
        Me.picButtonU_1 = New System.Windows.Forms.PictureBox()
        Me.picButtonD_1 = New System.Windows.Forms.PictureBox()
        Me.btnMenuBack = New System.Windows.Forms.PictureBox()
        Me.btnMenuNext = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.btnMenuHelp = New System.Windows.Forms.PictureBox()
        Me.pnlGazouTop_ = New System.Windows.Forms.Panel()
        Me.pnlQRTop_ = New System.Windows.Forms.Panel()
        Me.pnlBCTop_ = New System.Windows.Forms.Panel()
        Me.pnlLineTop_ = New System.Windows.Forms.Panel()
        Me.pnlMojiTop_ = New System.Windows.Forms.Panel()
        Me.dummyobject = New System.Windows.Forms.ComboBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.picTatesen = New System.Windows.Forms.PictureBox()
        Me.picYokosen = New System.Windows.Forms.PictureBox()
        Me.btnYokoCenter = New System.Windows.Forms.PictureBox()
        Me.btnYokoRight = New System.Windows.Forms.PictureBox()
        Me.btnYokoLeft = New System.Windows.Forms.PictureBox()
        Me.btnTateTop = New System.Windows.Forms.PictureBox()
        Me.btnTateBottom = New System.Windows.Forms.PictureBox()
        Me.btnTateCenter = New System.Windows.Forms.PictureBox()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelEx8 = New LabelCanvas.labelEx()
        Me.lblFileName = New LabelCanvas.labelEx()
        Me.LabelEx2 = New LabelCanvas.labelEx()
        Me.Hizuke = New LabelCanvas.labelEx()
        Me.lblDenpyoNo = New LabelCanvas.labelEx()
        CType(Me.picQR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBarCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picMemoriV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMemoriH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCSV.SuspendLayout()
        Me.pnlZoom.SuspendLayout()
        Me.grpFont.SuspendLayout()
        CType(Me.picMojiLbl2_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMojiLbl1_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMojiLbl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMojiLbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSen.SuspendLayout()
        CType(Me.picLineLbl3_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineLbl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineLbl2_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineLbl1_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineLbl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineLbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBarCode.SuspendLayout()
        CType(Me.picBCLbl3_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBCLbl3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBCLbl2_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBCLbl1_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBCLbl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBCLbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpQRCode.SuspendLayout()
        CType(Me.picQRLbl1_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQRLbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGazou.SuspendLayout()
        CType(Me.picGazouLbl2_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGazouLbl1_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGazouLbl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGazouLbl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPrinterName.SuspendLayout()
        CType(Me.picButtonU_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel23.SuspendLayout()
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonU_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picButtonD_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMenuBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMenuNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnMenuHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTatesen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picYokosen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnYokoCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnYokoRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnYokoLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTateTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTateBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnTateCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtQR
        '
        Me.txtQR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQR.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtQR.Location = New System.Drawing.Point(104, 27)
        Me.txtQR.Name = "txtQR"
        Me.txtQR.Size = New System.Drawing.Size(209, 19)
        Me.txtQR.TabIndex = 15
        '
        'cmbQRCodeSize
        '
        Me.cmbQRCodeSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQRCodeSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbQRCodeSize.FormattingEnabled = True
        Me.cmbQRCodeSize.Location = New System.Drawing.Point(309, 88)
        Me.cmbQRCodeSize.Name = "cmbQRCodeSize"
        Me.cmbQRCodeSize.Size = New System.Drawing.Size(43, 20)
        Me.cmbQRCodeSize.TabIndex = 13
        Me.cmbQRCodeSize.Visible = False
        '
        'picQR
        '
        Me.picQR.Image = CType(resources.GetObject("picQR.Image"), System.Drawing.Image)
        Me.picQR.Location = New System.Drawing.Point(239, -47)
        Me.picQR.Name = "picQR"
        Me.picQR.Size = New System.Drawing.Size(56, 56)
        Me.picQR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picQR.TabIndex = 60
        Me.picQR.TabStop = False
        Me.picQR.Visible = False
        '
        'picBarCode
        '
        Me.picBarCode.Image = CType(resources.GetObject("picBarCode.Image"), System.Drawing.Image)
        Me.picBarCode.Location = New System.Drawing.Point(416, -34)
        Me.picBarCode.Name = "picBarCode"
        Me.picBarCode.Size = New System.Drawing.Size(101, 58)
        Me.picBarCode.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBarCode.TabIndex = 59
        Me.picBarCode.TabStop = False
        Me.picBarCode.Visible = False
        '
        'cmbQRCodeFont
        '
        Me.cmbQRCodeFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQRCodeFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbQRCodeFont.FormattingEnabled = True
        Me.cmbQRCodeFont.Location = New System.Drawing.Point(104, 55)
        Me.cmbQRCodeFont.Name = "cmbQRCodeFont"
        Me.cmbQRCodeFont.Size = New System.Drawing.Size(158, 20)
        Me.cmbQRCodeFont.TabIndex = 235
        '
        'cmbKaitenQR
        '
        Me.cmbKaitenQR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaitenQR.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKaitenQR.FormattingEnabled = True
        Me.cmbKaitenQR.Location = New System.Drawing.Point(104, 83)
        Me.cmbKaitenQR.Name = "cmbKaitenQR"
        Me.cmbKaitenQR.Size = New System.Drawing.Size(91, 20)
        Me.cmbKaitenQR.TabIndex = 223
        '
        'optMojiQ_1
        '
        Me.optMojiQ_1.AutoSize = True
        Me.optMojiQ_1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiQ_1.Location = New System.Drawing.Point(190, 8)
        Me.optMojiQ_1.Name = "optMojiQ_1"
        Me.optMojiQ_1.Size = New System.Drawing.Size(69, 15)
        Me.optMojiQ_1.TabIndex = 222
        Me.optMojiQ_1.TabStop = True
        Me.optMojiQ_1.Text = "CSVﾌｧｲﾙ"
        Me.optMojiQ_1.UseVisualStyleBackColor = True
        '
        'optMojiQ_0
        '
        Me.optMojiQ_0.AutoSize = True
        Me.optMojiQ_0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiQ_0.Location = New System.Drawing.Point(108, 8)
        Me.optMojiQ_0.Name = "optMojiQ_0"
        Me.optMojiQ_0.Size = New System.Drawing.Size(67, 15)
        Me.optMojiQ_0.TabIndex = 221
        Me.optMojiQ_0.TabStop = True
        Me.optMojiQ_0.Text = "固定文字"
        Me.optMojiQ_0.UseVisualStyleBackColor = True
        '
        'cmbBarCodeFont
        '
        Me.cmbBarCodeFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarCodeFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBarCodeFont.FormattingEnabled = True
        Me.cmbBarCodeFont.Location = New System.Drawing.Point(104, 80)
        Me.cmbBarCodeFont.Name = "cmbBarCodeFont"
        Me.cmbBarCodeFont.Size = New System.Drawing.Size(158, 20)
        Me.cmbBarCodeFont.TabIndex = 233
        '
        'cmbKaitenBC
        '
        Me.cmbKaitenBC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaitenBC.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKaitenBC.FormattingEnabled = True
        Me.cmbKaitenBC.Location = New System.Drawing.Point(105, 120)
        Me.cmbKaitenBC.Name = "cmbKaitenBC"
        Me.cmbKaitenBC.Size = New System.Drawing.Size(91, 20)
        Me.cmbKaitenBC.TabIndex = 230
        '
        'BarCodeH
        '
        Me.BarCodeH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BarCodeH.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BarCodeH.Location = New System.Drawing.Point(105, 55)
        Me.BarCodeH.Name = "BarCodeH"
        Me.BarCodeH.Size = New System.Drawing.Size(25, 19)
        Me.BarCodeH.TabIndex = 223
        '
        'cmbShowBCMoji
        '
        Me.cmbShowBCMoji.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShowBCMoji.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbShowBCMoji.FormattingEnabled = True
        Me.cmbShowBCMoji.Location = New System.Drawing.Point(224, 129)
        Me.cmbShowBCMoji.Name = "cmbShowBCMoji"
        Me.cmbShowBCMoji.Size = New System.Drawing.Size(90, 20)
        Me.cmbShowBCMoji.TabIndex = 221
        Me.cmbShowBCMoji.Visible = False
        '
        'optMojiB_1
        '
        Me.optMojiB_1.AutoSize = True
        Me.optMojiB_1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiB_1.Location = New System.Drawing.Point(198, 11)
        Me.optMojiB_1.Name = "optMojiB_1"
        Me.optMojiB_1.Size = New System.Drawing.Size(69, 15)
        Me.optMojiB_1.TabIndex = 25
        Me.optMojiB_1.TabStop = True
        Me.optMojiB_1.Text = "CSVﾌｧｲﾙ"
        Me.optMojiB_1.UseVisualStyleBackColor = True
        '
        'optMojiB_0
        '
        Me.optMojiB_0.AutoSize = True
        Me.optMojiB_0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiB_0.Location = New System.Drawing.Point(106, 11)
        Me.optMojiB_0.Name = "optMojiB_0"
        Me.optMojiB_0.Size = New System.Drawing.Size(67, 15)
        Me.optMojiB_0.TabIndex = 24
        Me.optMojiB_0.TabStop = True
        Me.optMojiB_0.Text = "固定文字"
        Me.optMojiB_0.UseVisualStyleBackColor = True
        '
        'cmbBarCodeSyurui
        '
        Me.cmbBarCodeSyurui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarCodeSyurui.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBarCodeSyurui.FormattingEnabled = True
        Me.cmbBarCodeSyurui.Location = New System.Drawing.Point(312, 112)
        Me.cmbBarCodeSyurui.Name = "cmbBarCodeSyurui"
        Me.cmbBarCodeSyurui.Size = New System.Drawing.Size(156, 20)
        Me.cmbBarCodeSyurui.TabIndex = 17
        Me.cmbBarCodeSyurui.Visible = False
        '
        'txtBarCode
        '
        Me.txtBarCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarCode.Location = New System.Drawing.Point(105, 31)
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(210, 19)
        Me.txtBarCode.TabIndex = 15
        '
        'cmbFillPattern
        '
        Me.cmbFillPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFillPattern.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFillPattern.FormattingEnabled = True
        Me.cmbFillPattern.Location = New System.Drawing.Point(189, 30)
        Me.cmbFillPattern.Name = "cmbFillPattern"
        Me.cmbFillPattern.Size = New System.Drawing.Size(131, 20)
        Me.cmbFillPattern.TabIndex = 219
        '
        'cmbSenhaba
        '
        Me.cmbSenhaba.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSenhaba.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSenhaba.FormattingEnabled = True
        Me.cmbSenhaba.Location = New System.Drawing.Point(66, 30)
        Me.cmbSenhaba.Name = "cmbSenhaba"
        Me.cmbSenhaba.Size = New System.Drawing.Size(43, 20)
        Me.cmbSenhaba.TabIndex = 13
        '
        'optMojiT_3
        '
        Me.optMojiT_3.AutoSize = True
        Me.optMojiT_3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiT_3.Location = New System.Drawing.Point(279, 63)
        Me.optMojiT_3.Name = "optMojiT_3"
        Me.optMojiT_3.Size = New System.Drawing.Size(45, 15)
        Me.optMojiT_3.TabIndex = 234
        Me.optMojiT_3.TabStop = True
        Me.optMojiT_3.Text = "時間"
        Me.optMojiT_3.UseVisualStyleBackColor = True
        '
        'optMojiT_2
        '
        Me.optMojiT_2.AutoSize = True
        Me.optMojiT_2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiT_2.Location = New System.Drawing.Point(232, 63)
        Me.optMojiT_2.Name = "optMojiT_2"
        Me.optMojiT_2.Size = New System.Drawing.Size(45, 15)
        Me.optMojiT_2.TabIndex = 233
        Me.optMojiT_2.TabStop = True
        Me.optMojiT_2.Text = "日付"
        Me.optMojiT_2.UseVisualStyleBackColor = True
        '
        'txtMojisu
        '
        Me.txtMojisu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMojisu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMojisu.Location = New System.Drawing.Point(95, 33)
        Me.txtMojisu.Name = "txtMojisu"
        Me.txtMojisu.Size = New System.Drawing.Size(26, 19)
        Me.txtMojisu.TabIndex = 231
        '
        'cmbKaitenFont
        '
        Me.cmbKaitenFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaitenFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKaitenFont.FormattingEnabled = True
        Me.cmbKaitenFont.Location = New System.Drawing.Point(95, 156)
        Me.cmbKaitenFont.Name = "cmbKaitenFont"
        Me.cmbKaitenFont.Size = New System.Drawing.Size(113, 20)
        Me.cmbKaitenFont.TabIndex = 228
        '
        'cmbFontBaiW
        '
        Me.cmbFontBaiW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontBaiW.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFontBaiW.FormattingEnabled = True
        Me.cmbFontBaiW.Location = New System.Drawing.Point(95, 131)
        Me.cmbFontBaiW.Name = "cmbFontBaiW"
        Me.cmbFontBaiW.Size = New System.Drawing.Size(59, 20)
        Me.cmbFontBaiW.TabIndex = 226
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Maroon
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.ForeColor = System.Drawing.SystemColors.Window
        Me.Label7.Location = New System.Drawing.Point(306, 127)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 24)
        Me.Label7.TabIndex = 225
        Me.Label7.Text = "縦倍率"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label7.UseCompatibleTextRendering = True
        Me.Label7.Visible = False
        '
        'cmbFontBaiH
        '
        Me.cmbFontBaiH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontBaiH.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFontBaiH.FormattingEnabled = True
        Me.cmbFontBaiH.Location = New System.Drawing.Point(313, 131)
        Me.cmbFontBaiH.Name = "cmbFontBaiH"
        Me.cmbFontBaiH.Size = New System.Drawing.Size(59, 24)
        Me.cmbFontBaiH.TabIndex = 224
        Me.cmbFontBaiH.Visible = False
        '
        'optMojiT_1
        '
        Me.optMojiT_1.AutoSize = True
        Me.optMojiT_1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiT_1.Location = New System.Drawing.Point(160, 63)
        Me.optMojiT_1.Name = "optMojiT_1"
        Me.optMojiT_1.Size = New System.Drawing.Size(69, 15)
        Me.optMojiT_1.TabIndex = 23
        Me.optMojiT_1.TabStop = True
        Me.optMojiT_1.Text = "CSVﾌｧｲﾙ"
        Me.optMojiT_1.UseVisualStyleBackColor = True
        '
        'optMojiT_0
        '
        Me.optMojiT_0.AutoSize = True
        Me.optMojiT_0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMojiT_0.Location = New System.Drawing.Point(92, 63)
        Me.optMojiT_0.Name = "optMojiT_0"
        Me.optMojiT_0.Size = New System.Drawing.Size(67, 15)
        Me.optMojiT_0.TabIndex = 22
        Me.optMojiT_0.TabStop = True
        Me.optMojiT_0.Text = "固定文字"
        Me.optMojiT_0.UseVisualStyleBackColor = True
        '
        'cmbFont
        '
        Me.cmbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFont.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Location = New System.Drawing.Point(95, 5)
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(174, 20)
        Me.cmbFont.TabIndex = 13
        '
        'chkFontStyle_1
        '
        Me.chkFontStyle_1.AutoSize = True
        Me.chkFontStyle_1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkFontStyle_1.Location = New System.Drawing.Point(197, 187)
        Me.chkFontStyle_1.Name = "chkFontStyle_1"
        Me.chkFontStyle_1.Size = New System.Drawing.Size(15, 14)
        Me.chkFontStyle_1.TabIndex = 19
        Me.chkFontStyle_1.UseVisualStyleBackColor = True
        '
        'chkFontStyle_3
        '
        Me.chkFontStyle_3.AutoSize = True
        Me.chkFontStyle_3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkFontStyle_3.Location = New System.Drawing.Point(271, 187)
        Me.chkFontStyle_3.Name = "chkFontStyle_3"
        Me.chkFontStyle_3.Size = New System.Drawing.Size(15, 14)
        Me.chkFontStyle_3.TabIndex = 18
        Me.chkFontStyle_3.UseVisualStyleBackColor = True
        '
        'cmbFontSize
        '
        Me.cmbFontSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontSize.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFontSize.FormattingEnabled = True
        Me.cmbFontSize.Location = New System.Drawing.Point(274, 5)
        Me.cmbFontSize.Name = "cmbFontSize"
        Me.cmbFontSize.Size = New System.Drawing.Size(43, 20)
        Me.cmbFontSize.TabIndex = 11
        '
        'chkFontStyle_2
        '
        Me.chkFontStyle_2.AutoSize = True
        Me.chkFontStyle_2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkFontStyle_2.Location = New System.Drawing.Point(93, 187)
        Me.chkFontStyle_2.Name = "chkFontStyle_2"
        Me.chkFontStyle_2.Size = New System.Drawing.Size(15, 14)
        Me.chkFontStyle_2.TabIndex = 17
        Me.chkFontStyle_2.UseVisualStyleBackColor = True
        '
        'chkFontStyle_0
        '
        Me.chkFontStyle_0.AutoSize = True
        Me.chkFontStyle_0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkFontStyle_0.Location = New System.Drawing.Point(148, 187)
        Me.chkFontStyle_0.Name = "chkFontStyle_0"
        Me.chkFontStyle_0.Size = New System.Drawing.Size(15, 14)
        Me.chkFontStyle_0.TabIndex = 16
        Me.chkFontStyle_0.UseVisualStyleBackColor = True
        '
        'txtMoji
        '
        Me.txtMoji.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoji.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoji.Location = New System.Drawing.Point(95, 81)
        Me.txtMoji.Multiline = True
        Me.txtMoji.Name = "txtMoji"
        Me.txtMoji.Size = New System.Drawing.Size(220, 44)
        Me.txtMoji.TabIndex = 5
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gray
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.PictureBox1.Location = New System.Drawing.Point(25, 157)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(880, 536)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_R_Front, Me.ToolStripMenuItem_R_Back, Me.ToolStripMenuItem_R_Copy, Me.ToolStripMenuItem_R_Paste, Me.ToolStripMenuItem_R_Del})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(144, 114)
        '
        'ToolStripMenuItem_R_Front
        '
        Me.ToolStripMenuItem_R_Front.Name = "ToolStripMenuItem_R_Front"
        Me.ToolStripMenuItem_R_Front.Size = New System.Drawing.Size(143, 22)
        Me.ToolStripMenuItem_R_Front.Text = "最前面に移動"
        '
        'ToolStripMenuItem_R_Back
        '
        Me.ToolStripMenuItem_R_Back.Name = "ToolStripMenuItem_R_Back"
        Me.ToolStripMenuItem_R_Back.Size = New System.Drawing.Size(143, 22)
        Me.ToolStripMenuItem_R_Back.Text = "最背面に移動"
        '
        'ToolStripMenuItem_R_Copy
        '
        Me.ToolStripMenuItem_R_Copy.Name = "ToolStripMenuItem_R_Copy"
        Me.ToolStripMenuItem_R_Copy.Size = New System.Drawing.Size(143, 22)
        Me.ToolStripMenuItem_R_Copy.Text = "コピー"
        '
        'ToolStripMenuItem_R_Paste
        '
        Me.ToolStripMenuItem_R_Paste.Name = "ToolStripMenuItem_R_Paste"
        Me.ToolStripMenuItem_R_Paste.Size = New System.Drawing.Size(143, 22)
        Me.ToolStripMenuItem_R_Paste.Text = "貼り付け"
        '
        'ToolStripMenuItem_R_Del
        '
        Me.ToolStripMenuItem_R_Del.Name = "ToolStripMenuItem_R_Del"
        Me.ToolStripMenuItem_R_Del.Size = New System.Drawing.Size(143, 22)
        Me.ToolStripMenuItem_R_Del.Text = "削除"
        '
        'lbldummymoji
        '
        Me.lbldummymoji.AutoSize = True
        Me.lbldummymoji.BackColor = System.Drawing.Color.Aqua
        Me.lbldummymoji.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbldummymoji.Location = New System.Drawing.Point(534, 1)
        Me.lbldummymoji.Name = "lbldummymoji"
        Me.lbldummymoji.Size = New System.Drawing.Size(135, 15)
        Me.lbldummymoji.TabIndex = 46
        Me.lbldummymoji.Text = "これはテストです"
        Me.lbldummymoji.Visible = False
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTitle.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTitle.Location = New System.Drawing.Point(473, 8)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(308, 19)
        Me.txtTitle.TabIndex = 65
        Me.txtTitle.Visible = False
        '
        'cmbGazouBai
        '
        Me.cmbGazouBai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGazouBai.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbGazouBai.FormattingEnabled = True
        Me.cmbGazouBai.Location = New System.Drawing.Point(248, 5)
        Me.cmbGazouBai.Name = "cmbGazouBai"
        Me.cmbGazouBai.Size = New System.Drawing.Size(72, 20)
        Me.cmbGazouBai.TabIndex = 220
        Me.cmbGazouBai.Visible = False
        '
        'cmbKaitenGazou
        '
        Me.cmbKaitenGazou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaitenGazou.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKaitenGazou.FormattingEnabled = True
        Me.cmbKaitenGazou.Location = New System.Drawing.Point(69, 6)
        Me.cmbKaitenGazou.Name = "cmbKaitenGazou"
        Me.cmbKaitenGazou.Size = New System.Drawing.Size(92, 20)
        Me.cmbKaitenGazou.TabIndex = 13
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFToolStripMenuItem, Me.ToolStripMenuItem_Settei, Me.ToolStripMenuItem_Version})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1264, 24)
        Me.MenuStrip1.TabIndex = 107
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileFToolStripMenuItem
        '
        Me.FileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Save, Me.ToolStripMenuItem_SaveN, Me.ToolStripMenuItem_Delete, Me.ToolStripMenuItem_Read, Me.ToolStripMenuItem_New, Me.ToolStripMenuItem_Clear, Me.ToolStripMenuItem_End})
        Me.FileFToolStripMenuItem.Name = "FileFToolStripMenuItem"
        Me.FileFToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.FileFToolStripMenuItem.Text = "ファイル(&F)"
        '
        'ToolStripMenuItem_Save
        '
        Me.ToolStripMenuItem_Save.Name = "ToolStripMenuItem_Save"
        Me.ToolStripMenuItem_Save.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_Save.Text = "上書き保存"
        '
        'ToolStripMenuItem_SaveN
        '
        Me.ToolStripMenuItem_SaveN.Name = "ToolStripMenuItem_SaveN"
        Me.ToolStripMenuItem_SaveN.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_SaveN.Text = "名前を付けて保存"
        '
        'ToolStripMenuItem_Delete
        '
        Me.ToolStripMenuItem_Delete.Name = "ToolStripMenuItem_Delete"
        Me.ToolStripMenuItem_Delete.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_Delete.Text = "削除"
        '
        'ToolStripMenuItem_Read
        '
        Me.ToolStripMenuItem_Read.Name = "ToolStripMenuItem_Read"
        Me.ToolStripMenuItem_Read.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_Read.Text = "読み込み"
        '
        'ToolStripMenuItem_New
        '
        Me.ToolStripMenuItem_New.Name = "ToolStripMenuItem_New"
        Me.ToolStripMenuItem_New.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_New.Text = "新規作成"
        '
        'ToolStripMenuItem_Clear
        '
        Me.ToolStripMenuItem_Clear.Name = "ToolStripMenuItem_Clear"
        Me.ToolStripMenuItem_Clear.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_Clear.Text = "クリア"
        '
        'ToolStripMenuItem_End
        '
        Me.ToolStripMenuItem_End.Name = "ToolStripMenuItem_End"
        Me.ToolStripMenuItem_End.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem_End.Text = "終了"
        '
        'ToolStripMenuItem_Settei
        '
        Me.ToolStripMenuItem_Settei.Name = "ToolStripMenuItem_Settei"
        Me.ToolStripMenuItem_Settei.Size = New System.Drawing.Size(43, 20)
        Me.ToolStripMenuItem_Settei.Text = "設定"
        '
        'ToolStripMenuItem_Version
        '
        Me.ToolStripMenuItem_Version.Name = "ToolStripMenuItem_Version"
        Me.ToolStripMenuItem_Version.Size = New System.Drawing.Size(85, 20)
        Me.ToolStripMenuItem_Version.Text = "ﾊﾞｰｼﾞｮﾝ情報"
        '
        'txtNyuryoku
        '
        Me.txtNyuryoku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNyuryoku.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNyuryoku.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNyuryoku.Location = New System.Drawing.Point(37, 161)
        Me.txtNyuryoku.Multiline = True
        Me.txtNyuryoku.Name = "txtNyuryoku"
        Me.txtNyuryoku.Size = New System.Drawing.Size(130, 32)
        Me.txtNyuryoku.TabIndex = 66
        '
        'picMemoriV
        '
        Me.picMemoriV.BackColor = System.Drawing.Color.Gray
        Me.picMemoriV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMemoriV.Location = New System.Drawing.Point(5, 157)
        Me.picMemoriV.Name = "picMemoriV"
        Me.picMemoriV.Size = New System.Drawing.Size(20, 536)
        Me.picMemoriV.TabIndex = 51
        Me.picMemoriV.TabStop = False
        '
        'picMemoriH
        '
        Me.picMemoriH.BackColor = System.Drawing.Color.Gray
        Me.picMemoriH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picMemoriH.Location = New System.Drawing.Point(25, 137)
        Me.picMemoriH.Name = "picMemoriH"
        Me.picMemoriH.Size = New System.Drawing.Size(880, 20)
        Me.picMemoriH.TabIndex = 52
        Me.picMemoriH.TabStop = False
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(905, 136)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(20, 557)
        Me.VScrollBar1.TabIndex = 109
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(6, 694)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(899, 20)
        Me.HScrollBar1.TabIndex = 110
        '
        'cmbZoom
        '
        Me.cmbZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZoom.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbZoom.FormattingEnabled = True
        Me.cmbZoom.Location = New System.Drawing.Point(52, 1)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(77, 24)
        Me.cmbZoom.TabIndex = 116
        '
        'btnCSVSelect
        '
        Me.btnCSVSelect.BackColor = System.Drawing.Color.White
        Me.btnCSVSelect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCSVSelect.Location = New System.Drawing.Point(277, 0)
        Me.btnCSVSelect.Name = "btnCSVSelect"
        Me.btnCSVSelect.Size = New System.Drawing.Size(53, 22)
        Me.btnCSVSelect.TabIndex = 118
        Me.btnCSVSelect.Text = "選択"
        Me.btnCSVSelect.UseVisualStyleBackColor = False
        '
        'pnlCSV
        '
        Me.pnlCSV.Controls.Add(Me.LabelEx3)
        Me.pnlCSV.Controls.Add(Me.lblCSVFile)
        Me.pnlCSV.Controls.Add(Me.btnCSVSelect)
        Me.pnlCSV.Location = New System.Drawing.Point(929, 24)
        Me.pnlCSV.Name = "pnlCSV"
        Me.pnlCSV.Size = New System.Drawing.Size(333, 25)
        Me.pnlCSV.TabIndex = 119
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx3.Location = New System.Drawing.Point(0, 5)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(69, 13)
        Me.LabelEx3.TabIndex = 120
        Me.LabelEx3.Text = "CSVファイル"
        '
        'lblCSVFile
        '
        Me.lblCSVFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCSVFile.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCSVFile.Location = New System.Drawing.Point(73, 1)
        Me.lblCSVFile.Name = "lblCSVFile"
        Me.lblCSVFile.Size = New System.Drawing.Size(199, 19)
        Me.lblCSVFile.TabIndex = 119
        '
        'pnlZoom
        '
        Me.pnlZoom.Controls.Add(Me.cmbZoom)
        Me.pnlZoom.Controls.Add(Me.lblZoom)
        Me.pnlZoom.Location = New System.Drawing.Point(741, 693)
        Me.pnlZoom.Name = "pnlZoom"
        Me.pnlZoom.Size = New System.Drawing.Size(135, 26)
        Me.pnlZoom.TabIndex = 120
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZoom.Location = New System.Drawing.Point(6, 7)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(43, 13)
        Me.lblZoom.TabIndex = 117
        Me.lblZoom.Text = "ズーム"
        '
        'btnPrinterPropaty
        '
        Me.btnPrinterPropaty.BackColor = System.Drawing.Color.White
        Me.btnPrinterPropaty.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrinterPropaty.Location = New System.Drawing.Point(279, -1)
        Me.btnPrinterPropaty.Name = "btnPrinterPropaty"
        Me.btnPrinterPropaty.Size = New System.Drawing.Size(53, 22)
        Me.btnPrinterPropaty.TabIndex = 121
        Me.btnPrinterPropaty.Text = "ﾌﾟﾛﾊﾟﾃｨ"
        Me.btnPrinterPropaty.UseVisualStyleBackColor = False
        Me.btnPrinterPropaty.Visible = False
        '
        'grpFont
        '
        Me.grpFont.Controls.Add(Me.Label8)
        Me.grpFont.Controls.Add(Me.chkKetakugiri)
        Me.grpFont.Controls.Add(Me.btnKigou)
        Me.grpFont.Controls.Add(Me.Label6)
        Me.grpFont.Controls.Add(Me.chkPropo)
        Me.grpFont.Controls.Add(Me.Label5)
        Me.grpFont.Controls.Add(Me.chkOrikaesi)
        Me.grpFont.Controls.Add(Me.cmbKaigyoryo)
        Me.grpFont.Controls.Add(Me.Label4)
        Me.grpFont.Controls.Add(Me.Label3)
        Me.grpFont.Controls.Add(Me.Label2)
        Me.grpFont.Controls.Add(Me.Label1)
        Me.grpFont.Controls.Add(Me.chkFontStyle_3)
        Me.grpFont.Controls.Add(Me.chkFontStyle_1)
        Me.grpFont.Controls.Add(Me.picMojiLbl2_)
        Me.grpFont.Controls.Add(Me.picMojiLbl1_)
        Me.grpFont.Controls.Add(Me.senMojiB)
        Me.grpFont.Controls.Add(Me.senMojiR)
        Me.grpFont.Controls.Add(Me.senMojiL)
        Me.grpFont.Controls.Add(Me.picMojiLbl2)
        Me.grpFont.Controls.Add(Me.picMojiLbl1)
        Me.grpFont.Controls.Add(Me.optMojiT_3)
        Me.grpFont.Controls.Add(Me.optMojiT_2)
        Me.grpFont.Controls.Add(Me.txtMoji)
        Me.grpFont.Controls.Add(Me.chkFontStyle_0)
        Me.grpFont.Controls.Add(Me.txtMojisu)
        Me.grpFont.Controls.Add(Me.chkFontStyle_2)
        Me.grpFont.Controls.Add(Me.cmbFontSize)
        Me.grpFont.Controls.Add(Me.cmbKaitenFont)
        Me.grpFont.Controls.Add(Me.cmbFont)
        Me.grpFont.Controls.Add(Me.cmbFontBaiW)
        Me.grpFont.Controls.Add(Me.optMojiT_0)
        Me.grpFont.Controls.Add(Me.Label7)
        Me.grpFont.Controls.Add(Me.optMojiT_1)
        Me.grpFont.Controls.Add(Me.cmbFontBaiH)
        Me.grpFont.Location = New System.Drawing.Point(932, 70)
        Me.grpFont.Name = "grpFont"
        Me.grpFont.Size = New System.Drawing.Size(323, 211)
        Me.grpFont.TabIndex = 126
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(275, 162)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 11)
        Me.Label8.TabIndex = 253
        Me.Label8.Text = "桁区切り"
        '
        'chkKetakugiri
        '
        Me.chkKetakugiri.AutoSize = True
        Me.chkKetakugiri.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKetakugiri.Location = New System.Drawing.Point(259, 160)
        Me.chkKetakugiri.Name = "chkKetakugiri"
        Me.chkKetakugiri.Size = New System.Drawing.Size(15, 14)
        Me.chkKetakugiri.TabIndex = 252
        Me.chkKetakugiri.UseVisualStyleBackColor = True
        '
        'btnKigou
        '
        Me.btnKigou.BackColor = System.Drawing.Color.White
        Me.btnKigou.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnKigou.Location = New System.Drawing.Point(256, 130)
        Me.btnKigou.Name = "btnKigou"
        Me.btnKigou.Size = New System.Drawing.Size(49, 22)
        Me.btnKigou.TabIndex = 251
        Me.btnKigou.Text = "記号"
        Me.btnKigou.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(181, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 11)
        Me.Label6.TabIndex = 250
        Me.Label6.Text = "特殊記号半角"
        '
        'chkPropo
        '
        Me.chkPropo.AutoSize = True
        Me.chkPropo.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPropo.Location = New System.Drawing.Point(165, 135)
        Me.chkPropo.Name = "chkPropo"
        Me.chkPropo.Size = New System.Drawing.Size(15, 14)
        Me.chkPropo.TabIndex = 249
        Me.chkPropo.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(146, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 11)
        Me.Label5.TabIndex = 248
        Me.Label5.Text = "折り返し"
        '
        'chkOrikaesi
        '
        Me.chkOrikaesi.AutoSize = True
        Me.chkOrikaesi.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOrikaesi.Location = New System.Drawing.Point(131, 36)
        Me.chkOrikaesi.Name = "chkOrikaesi"
        Me.chkOrikaesi.Size = New System.Drawing.Size(15, 14)
        Me.chkOrikaesi.TabIndex = 247
        Me.chkOrikaesi.UseVisualStyleBackColor = True
        '
        'cmbKaigyoryo
        '
        Me.cmbKaigyoryo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKaigyoryo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbKaigyoryo.FormattingEnabled = True
        Me.cmbKaigyoryo.Location = New System.Drawing.Point(274, 32)
        Me.cmbKaigyoryo.Name = "cmbKaigyoryo"
        Me.cmbKaigyoryo.Size = New System.Drawing.Size(43, 20)
        Me.cmbKaigyoryo.TabIndex = 246
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(286, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 11)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "白抜き"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(213, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 11)
        Me.Label3.TabIndex = 244
        Me.Label3.Text = "ｱﾝﾀﾞｰﾗｲﾝ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(163, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 11)
        Me.Label2.TabIndex = 243
        Me.Label2.Text = "太字"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(107, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 11)
        Me.Label1.TabIndex = 242
        Me.Label1.Text = "ｲﾀﾘｯｸ"
        '
        'picMojiLbl2_
        '
        Me.picMojiLbl2_.Image = CType(resources.GetObject("picMojiLbl2_.Image"), System.Drawing.Image)
        Me.picMojiLbl2_.Location = New System.Drawing.Point(203, 31)
        Me.picMojiLbl2_.Name = "picMojiLbl2_"
        Me.picMojiLbl2_.Size = New System.Drawing.Size(66, 23)
        Me.picMojiLbl2_.TabIndex = 241
        Me.picMojiLbl2_.TabStop = False
        '
        'picMojiLbl1_
        '
        Me.picMojiLbl1_.Image = CType(resources.GetObject("picMojiLbl1_.Image"), System.Drawing.Image)
        Me.picMojiLbl1_.Location = New System.Drawing.Point(8, 4)
        Me.picMojiLbl1_.Name = "picMojiLbl1_"
        Me.picMojiLbl1_.Size = New System.Drawing.Size(83, 201)
        Me.picMojiLbl1_.TabIndex = 240
        Me.picMojiLbl1_.TabStop = False
        '
        'senMojiB
        '
        Me.senMojiB.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senMojiB.Location = New System.Drawing.Point(0, 210)
        Me.senMojiB.Name = "senMojiB"
        Me.senMojiB.Size = New System.Drawing.Size(323, 1)
        Me.senMojiB.TabIndex = 239
        '
        'senMojiR
        '
        Me.senMojiR.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senMojiR.Location = New System.Drawing.Point(322, 0)
        Me.senMojiR.Name = "senMojiR"
        Me.senMojiR.Size = New System.Drawing.Size(1, 211)
        Me.senMojiR.TabIndex = 238
        '
        'senMojiL
        '
        Me.senMojiL.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senMojiL.Location = New System.Drawing.Point(0, 0)
        Me.senMojiL.Name = "senMojiL"
        Me.senMojiL.Size = New System.Drawing.Size(1, 211)
        Me.senMojiL.TabIndex = 237
        '
        'picMojiLbl2
        '
        Me.picMojiLbl2.Image = CType(resources.GetObject("picMojiLbl2.Image"), System.Drawing.Image)
        Me.picMojiLbl2.Location = New System.Drawing.Point(203, 31)
        Me.picMojiLbl2.Name = "picMojiLbl2"
        Me.picMojiLbl2.Size = New System.Drawing.Size(66, 23)
        Me.picMojiLbl2.TabIndex = 236
        Me.picMojiLbl2.TabStop = False
        '
        'picMojiLbl1
        '
        Me.picMojiLbl1.Image = CType(resources.GetObject("picMojiLbl1.Image"), System.Drawing.Image)
        Me.picMojiLbl1.Location = New System.Drawing.Point(8, 4)
        Me.picMojiLbl1.Name = "picMojiLbl1"
        Me.picMojiLbl1.Size = New System.Drawing.Size(83, 201)
        Me.picMojiLbl1.TabIndex = 235
        Me.picMojiLbl1.TabStop = False
        '
        'pnlMojiTop
        '
        Me.pnlMojiTop.BackgroundImage = CType(resources.GetObject("pnlMojiTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlMojiTop.Location = New System.Drawing.Point(932, 51)
        Me.pnlMojiTop.Name = "pnlMojiTop"
        Me.pnlMojiTop.Size = New System.Drawing.Size(323, 19)
        Me.pnlMojiTop.TabIndex = 127
        '
        'grpSen
        '
        Me.grpSen.Controls.Add(Me.picLineLbl3_)
        Me.grpSen.Controls.Add(Me.picLineLbl3)
        Me.grpSen.Controls.Add(Me.LabelEx9)
        Me.grpSen.Controls.Add(Me.txtNagasa)
        Me.grpSen.Controls.Add(Me.chkSuihei)
        Me.grpSen.Controls.Add(Me.picLineLbl2_)
        Me.grpSen.Controls.Add(Me.picLineLbl1_)
        Me.grpSen.Controls.Add(Me.picLineLbl2)
        Me.grpSen.Controls.Add(Me.picLineLbl1)
        Me.grpSen.Controls.Add(Me.senLineB)
        Me.grpSen.Controls.Add(Me.senLineR)
        Me.grpSen.Controls.Add(Me.senLineL)
        Me.grpSen.Controls.Add(Me.cmbFillPattern)
        Me.grpSen.Controls.Add(Me.cmbSenhaba)
        Me.grpSen.Location = New System.Drawing.Point(932, 304)
        Me.grpSen.Name = "grpSen"
        Me.grpSen.Size = New System.Drawing.Size(323, 55)
        Me.grpSen.TabIndex = 128
        '
        'picLineLbl3_
        '
        Me.picLineLbl3_.Image = CType(resources.GetObject("picLineLbl3_.Image"), System.Drawing.Image)
        Me.picLineLbl3_.Location = New System.Drawing.Point(9, 4)
        Me.picLineLbl3_.Name = "picLineLbl3_"
        Me.picLineLbl3_.Size = New System.Drawing.Size(52, 24)
        Me.picLineLbl3_.TabIndex = 251
        Me.picLineLbl3_.TabStop = False
        '
        'picLineLbl3
        '
        Me.picLineLbl3.Image = CType(resources.GetObject("picLineLbl3.Image"), System.Drawing.Image)
        Me.picLineLbl3.Location = New System.Drawing.Point(9, 4)
        Me.picLineLbl3.Name = "picLineLbl3"
        Me.picLineLbl3.Size = New System.Drawing.Size(52, 24)
        Me.picLineLbl3.TabIndex = 250
        Me.picLineLbl3.TabStop = False
        '
        'LabelEx9
        '
        Me.LabelEx9.AutoSize = True
        Me.LabelEx9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx9.Location = New System.Drawing.Point(108, 9)
        Me.LabelEx9.Name = "LabelEx9"
        Me.LabelEx9.Size = New System.Drawing.Size(23, 12)
        Me.LabelEx9.TabIndex = 249
        Me.LabelEx9.Text = "mm"
        '
        'txtNagasa
        '
        Me.txtNagasa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNagasa.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNagasa.Location = New System.Drawing.Point(66, 6)
        Me.txtNagasa.Name = "txtNagasa"
        Me.txtNagasa.Size = New System.Drawing.Size(38, 19)
        Me.txtNagasa.TabIndex = 247
        '
        'chkSuihei
        '
        Me.chkSuihei.AutoSize = True
        Me.chkSuihei.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSuihei.Location = New System.Drawing.Point(190, 8)
        Me.chkSuihei.Name = "chkSuihei"
        Me.chkSuihei.Size = New System.Drawing.Size(93, 15)
        Me.chkSuihei.TabIndex = 246
        Me.chkSuihei.Text = "水平・垂直のみ"
        Me.chkSuihei.UseVisualStyleBackColor = True
        '
        'picLineLbl2_
        '
        Me.picLineLbl2_.Image = CType(resources.GetObject("picLineLbl2_.Image"), System.Drawing.Image)
        Me.picLineLbl2_.Location = New System.Drawing.Point(117, 28)
        Me.picLineLbl2_.Name = "picLineLbl2_"
        Me.picLineLbl2_.Size = New System.Drawing.Size(68, 24)
        Me.picLineLbl2_.TabIndex = 245
        Me.picLineLbl2_.TabStop = False
        '
        'picLineLbl1_
        '
        Me.picLineLbl1_.Image = CType(resources.GetObject("picLineLbl1_.Image"), System.Drawing.Image)
        Me.picLineLbl1_.Location = New System.Drawing.Point(9, 28)
        Me.picLineLbl1_.Name = "picLineLbl1_"
        Me.picLineLbl1_.Size = New System.Drawing.Size(52, 24)
        Me.picLineLbl1_.TabIndex = 244
        Me.picLineLbl1_.TabStop = False
        '
        'picLineLbl2
        '
        Me.picLineLbl2.Image = CType(resources.GetObject("picLineLbl2.Image"), System.Drawing.Image)
        Me.picLineLbl2.Location = New System.Drawing.Point(117, 28)
        Me.picLineLbl2.Name = "picLineLbl2"
        Me.picLineLbl2.Size = New System.Drawing.Size(68, 24)
        Me.picLineLbl2.TabIndex = 242
        Me.picLineLbl2.TabStop = False
        '
        'picLineLbl1
        '
        Me.picLineLbl1.Image = CType(resources.GetObject("picLineLbl1.Image"), System.Drawing.Image)
        Me.picLineLbl1.Location = New System.Drawing.Point(9, 28)
        Me.picLineLbl1.Name = "picLineLbl1"
        Me.picLineLbl1.Size = New System.Drawing.Size(52, 24)
        Me.picLineLbl1.TabIndex = 241
        Me.picLineLbl1.TabStop = False
        '
        'senLineB
        '
        Me.senLineB.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senLineB.Location = New System.Drawing.Point(0, 54)
        Me.senLineB.Name = "senLineB"
        Me.senLineB.Size = New System.Drawing.Size(323, 1)
        Me.senLineB.TabIndex = 240
        '
        'senLineR
        '
        Me.senLineR.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senLineR.Location = New System.Drawing.Point(322, 0)
        Me.senLineR.Name = "senLineR"
        Me.senLineR.Size = New System.Drawing.Size(1, 54)
        Me.senLineR.TabIndex = 239
        '
        'senLineL
        '
        Me.senLineL.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senLineL.Location = New System.Drawing.Point(0, 0)
        Me.senLineL.Name = "senLineL"
        Me.senLineL.Size = New System.Drawing.Size(1, 55)
        Me.senLineL.TabIndex = 238
        '
        'pnlLineTop
        '
        Me.pnlLineTop.BackgroundImage = CType(resources.GetObject("pnlLineTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlLineTop.Location = New System.Drawing.Point(932, 285)
        Me.pnlLineTop.Name = "pnlLineTop"
        Me.pnlLineTop.Size = New System.Drawing.Size(323, 19)
        Me.pnlLineTop.TabIndex = 129
        '
        'grpBarCode
        '
        Me.grpBarCode.Controls.Add(Me.LabelEx5)
        Me.grpBarCode.Controls.Add(Me.cmbBarCodeHaba)
        Me.grpBarCode.Controls.Add(Me.LabelEx4)
        Me.grpBarCode.Controls.Add(Me.picBCLbl3_)
        Me.grpBarCode.Controls.Add(Me.picBCLbl3)
        Me.grpBarCode.Controls.Add(Me.picBCLbl2_)
        Me.grpBarCode.Controls.Add(Me.picBCLbl1_)
        Me.grpBarCode.Controls.Add(Me.btnSansyoBC)
        Me.grpBarCode.Controls.Add(Me.senBCB)
        Me.grpBarCode.Controls.Add(Me.senBCR)
        Me.grpBarCode.Controls.Add(Me.senBCL)
        Me.grpBarCode.Controls.Add(Me.picBCLbl2)
        Me.grpBarCode.Controls.Add(Me.picBCLbl1)
        Me.grpBarCode.Controls.Add(Me.cmbBarCodeFont)
        Me.grpBarCode.Controls.Add(Me.txtBarCode)
        Me.grpBarCode.Controls.Add(Me.LabelEx1)
        Me.grpBarCode.Controls.Add(Me.cmbBarCodeSyurui)
        Me.grpBarCode.Controls.Add(Me.optMojiB_0)
        Me.grpBarCode.Controls.Add(Me.cmbKaitenBC)
        Me.grpBarCode.Controls.Add(Me.optMojiB_1)
        Me.grpBarCode.Controls.Add(Me.BarCodeH)
        Me.grpBarCode.Controls.Add(Me.cmbShowBCMoji)
        Me.grpBarCode.Location = New System.Drawing.Point(932, 382)
        Me.grpBarCode.Name = "grpBarCode"
        Me.grpBarCode.Size = New System.Drawing.Size(323, 147)
        Me.grpBarCode.TabIndex = 130
        '
        'LabelEx5
        '
        Me.LabelEx5.AutoSize = True
        Me.LabelEx5.BackColor = System.Drawing.Color.Gray
        Me.LabelEx5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx5.Location = New System.Drawing.Point(202, 111)
        Me.LabelEx5.Name = "LabelEx5"
        Me.LabelEx5.Size = New System.Drawing.Size(111, 15)
        Me.LabelEx5.TabIndex = 254
        Me.LabelEx5.Text = "ﾊﾞｰｺｰﾄﾞ下文字"
        Me.LabelEx5.Visible = False
        '
        'cmbBarCodeHaba
        '
        Me.cmbBarCodeHaba.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarCodeHaba.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBarCodeHaba.FormattingEnabled = True
        Me.cmbBarCodeHaba.Location = New System.Drawing.Point(312, 53)
        Me.cmbBarCodeHaba.Name = "cmbBarCodeHaba"
        Me.cmbBarCodeHaba.Size = New System.Drawing.Size(43, 20)
        Me.cmbBarCodeHaba.TabIndex = 253
        Me.cmbBarCodeHaba.Visible = False
        '
        'LabelEx4
        '
        Me.LabelEx4.AutoSize = True
        Me.LabelEx4.BackColor = System.Drawing.Color.Gray
        Me.LabelEx4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx4.Location = New System.Drawing.Point(305, 10)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(71, 15)
        Me.LabelEx4.TabIndex = 252
        Me.LabelEx4.Text = "バーの幅"
        Me.LabelEx4.Visible = False
        '
        'picBCLbl3_
        '
        Me.picBCLbl3_.Image = CType(resources.GetObject("picBCLbl3_.Image"), System.Drawing.Image)
        Me.picBCLbl3_.Location = New System.Drawing.Point(10, 102)
        Me.picBCLbl3_.Name = "picBCLbl3_"
        Me.picBCLbl3_.Size = New System.Drawing.Size(210, 13)
        Me.picBCLbl3_.TabIndex = 243
        Me.picBCLbl3_.TabStop = False
        '
        'picBCLbl3
        '
        Me.picBCLbl3.Image = CType(resources.GetObject("picBCLbl3.Image"), System.Drawing.Image)
        Me.picBCLbl3.Location = New System.Drawing.Point(10, 102)
        Me.picBCLbl3.Name = "picBCLbl3"
        Me.picBCLbl3.Size = New System.Drawing.Size(210, 13)
        Me.picBCLbl3.TabIndex = 251
        Me.picBCLbl3.TabStop = False
        '
        'picBCLbl2_
        '
        Me.picBCLbl2_.Image = CType(resources.GetObject("picBCLbl2_.Image"), System.Drawing.Image)
        Me.picBCLbl2_.Location = New System.Drawing.Point(8, 118)
        Me.picBCLbl2_.Name = "picBCLbl2_"
        Me.picBCLbl2_.Size = New System.Drawing.Size(90, 24)
        Me.picBCLbl2_.TabIndex = 250
        Me.picBCLbl2_.TabStop = False
        '
        'picBCLbl1_
        '
        Me.picBCLbl1_.Image = CType(resources.GetObject("picBCLbl1_.Image"), System.Drawing.Image)
        Me.picBCLbl1_.Location = New System.Drawing.Point(8, 5)
        Me.picBCLbl1_.Name = "picBCLbl1_"
        Me.picBCLbl1_.Size = New System.Drawing.Size(90, 96)
        Me.picBCLbl1_.TabIndex = 249
        Me.picBCLbl1_.TabStop = False
        '
        'btnSansyoBC
        '
        Me.btnSansyoBC.BackColor = System.Drawing.Color.White
        Me.btnSansyoBC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSansyoBC.Location = New System.Drawing.Point(264, 79)
        Me.btnSansyoBC.Name = "btnSansyoBC"
        Me.btnSansyoBC.Size = New System.Drawing.Size(49, 22)
        Me.btnSansyoBC.TabIndex = 248
        Me.btnSansyoBC.Text = "参照"
        Me.btnSansyoBC.UseVisualStyleBackColor = False
        '
        'senBCB
        '
        Me.senBCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senBCB.Location = New System.Drawing.Point(0, 146)
        Me.senBCB.Name = "senBCB"
        Me.senBCB.Size = New System.Drawing.Size(323, 1)
        Me.senBCB.TabIndex = 247
        '
        'senBCR
        '
        Me.senBCR.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senBCR.Location = New System.Drawing.Point(322, 0)
        Me.senBCR.Name = "senBCR"
        Me.senBCR.Size = New System.Drawing.Size(1, 192)
        Me.senBCR.TabIndex = 246
        '
        'senBCL
        '
        Me.senBCL.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senBCL.Location = New System.Drawing.Point(0, 0)
        Me.senBCL.Name = "senBCL"
        Me.senBCL.Size = New System.Drawing.Size(1, 190)
        Me.senBCL.TabIndex = 245
        '
        'picBCLbl2
        '
        Me.picBCLbl2.Image = CType(resources.GetObject("picBCLbl2.Image"), System.Drawing.Image)
        Me.picBCLbl2.Location = New System.Drawing.Point(8, 118)
        Me.picBCLbl2.Name = "picBCLbl2"
        Me.picBCLbl2.Size = New System.Drawing.Size(90, 24)
        Me.picBCLbl2.TabIndex = 244
        Me.picBCLbl2.TabStop = False
        '
        'picBCLbl1
        '
        Me.picBCLbl1.Image = CType(resources.GetObject("picBCLbl1.Image"), System.Drawing.Image)
        Me.picBCLbl1.Location = New System.Drawing.Point(8, 5)
        Me.picBCLbl1.Name = "picBCLbl1"
        Me.picBCLbl1.Size = New System.Drawing.Size(90, 96)
        Me.picBCLbl1.TabIndex = 236
        Me.picBCLbl1.TabStop = False
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx1.Location = New System.Drawing.Point(135, 59)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(23, 12)
        Me.LabelEx1.TabIndex = 232
        Me.LabelEx1.Text = "mm"
        '
        'pnlBCTop
        '
        Me.pnlBCTop.BackgroundImage = CType(resources.GetObject("pnlBCTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlBCTop.Location = New System.Drawing.Point(932, 363)
        Me.pnlBCTop.Name = "pnlBCTop"
        Me.pnlBCTop.Size = New System.Drawing.Size(323, 19)
        Me.pnlBCTop.TabIndex = 131
        '
        'grpQRCode
        '
        Me.grpQRCode.Controls.Add(Me.LabelEx7)
        Me.grpQRCode.Controls.Add(Me.LabelEx6)
        Me.grpQRCode.Controls.Add(Me.cmbQRErrLevel)
        Me.grpQRCode.Controls.Add(Me.picQRLbl1_)
        Me.grpQRCode.Controls.Add(Me.btnSansyoQR)
        Me.grpQRCode.Controls.Add(Me.senQRB)
        Me.grpQRCode.Controls.Add(Me.senQRR)
        Me.grpQRCode.Controls.Add(Me.senQRL)
        Me.grpQRCode.Controls.Add(Me.picQRLbl1)
        Me.grpQRCode.Controls.Add(Me.cmbQRCodeFont)
        Me.grpQRCode.Controls.Add(Me.cmbQRCodeSize)
        Me.grpQRCode.Controls.Add(Me.txtQR)
        Me.grpQRCode.Controls.Add(Me.cmbKaitenQR)
        Me.grpQRCode.Controls.Add(Me.optMojiQ_0)
        Me.grpQRCode.Controls.Add(Me.optMojiQ_1)
        Me.grpQRCode.Location = New System.Drawing.Point(932, 554)
        Me.grpQRCode.Name = "grpQRCode"
        Me.grpQRCode.Size = New System.Drawing.Size(323, 109)
        Me.grpQRCode.TabIndex = 132
        '
        'LabelEx7
        '
        Me.LabelEx7.AutoSize = True
        Me.LabelEx7.BackColor = System.Drawing.Color.Gray
        Me.LabelEx7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx7.Location = New System.Drawing.Point(297, 107)
        Me.LabelEx7.Name = "LabelEx7"
        Me.LabelEx7.Size = New System.Drawing.Size(135, 15)
        Me.LabelEx7.TabIndex = 256
        Me.LabelEx7.Text = "エラー修正レベル"
        Me.LabelEx7.Visible = False
        '
        'LabelEx6
        '
        Me.LabelEx6.AutoSize = True
        Me.LabelEx6.BackColor = System.Drawing.Color.Gray
        Me.LabelEx6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx6.Location = New System.Drawing.Point(273, -6)
        Me.LabelEx6.Name = "LabelEx6"
        Me.LabelEx6.Size = New System.Drawing.Size(55, 15)
        Me.LabelEx6.TabIndex = 255
        Me.LabelEx6.Text = "拡大率"
        Me.LabelEx6.Visible = False
        '
        'cmbQRErrLevel
        '
        Me.cmbQRErrLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQRErrLevel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbQRErrLevel.FormattingEnabled = True
        Me.cmbQRErrLevel.Location = New System.Drawing.Point(306, 0)
        Me.cmbQRErrLevel.Name = "cmbQRErrLevel"
        Me.cmbQRErrLevel.Size = New System.Drawing.Size(158, 20)
        Me.cmbQRErrLevel.TabIndex = 251
        Me.cmbQRErrLevel.Visible = False
        '
        'picQRLbl1_
        '
        Me.picQRLbl1_.Image = CType(resources.GetObject("picQRLbl1_.Image"), System.Drawing.Image)
        Me.picQRLbl1_.Location = New System.Drawing.Point(8, 5)
        Me.picQRLbl1_.Name = "picQRLbl1_"
        Me.picQRLbl1_.Size = New System.Drawing.Size(90, 100)
        Me.picQRLbl1_.TabIndex = 250
        Me.picQRLbl1_.TabStop = False
        '
        'btnSansyoQR
        '
        Me.btnSansyoQR.BackColor = System.Drawing.Color.White
        Me.btnSansyoQR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSansyoQR.Location = New System.Drawing.Point(264, 54)
        Me.btnSansyoQR.Name = "btnSansyoQR"
        Me.btnSansyoQR.Size = New System.Drawing.Size(49, 22)
        Me.btnSansyoQR.TabIndex = 249
        Me.btnSansyoQR.Text = "参照"
        Me.btnSansyoQR.UseVisualStyleBackColor = False
        '
        'senQRB
        '
        Me.senQRB.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senQRB.Location = New System.Drawing.Point(0, 108)
        Me.senQRB.Name = "senQRB"
        Me.senQRB.Size = New System.Drawing.Size(323, 1)
        Me.senQRB.TabIndex = 248
        '
        'senQRR
        '
        Me.senQRR.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senQRR.Location = New System.Drawing.Point(322, 0)
        Me.senQRR.Name = "senQRR"
        Me.senQRR.Size = New System.Drawing.Size(1, 117)
        Me.senQRR.TabIndex = 247
        '
        'senQRL
        '
        Me.senQRL.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senQRL.Location = New System.Drawing.Point(0, 0)
        Me.senQRL.Name = "senQRL"
        Me.senQRL.Size = New System.Drawing.Size(1, 117)
        Me.senQRL.TabIndex = 246
        '
        'picQRLbl1
        '
        Me.picQRLbl1.Image = CType(resources.GetObject("picQRLbl1.Image"), System.Drawing.Image)
        Me.picQRLbl1.Location = New System.Drawing.Point(8, 5)
        Me.picQRLbl1.Name = "picQRLbl1"
        Me.picQRLbl1.Size = New System.Drawing.Size(90, 100)
        Me.picQRLbl1.TabIndex = 237
        Me.picQRLbl1.TabStop = False
        '
        'pnlQRTop
        '
        Me.pnlQRTop.BackgroundImage = CType(resources.GetObject("pnlQRTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlQRTop.Location = New System.Drawing.Point(932, 535)
        Me.pnlQRTop.Name = "pnlQRTop"
        Me.pnlQRTop.Size = New System.Drawing.Size(323, 19)
        Me.pnlQRTop.TabIndex = 133
        '
        'grpGazou
        '
        Me.grpGazou.Controls.Add(Me.picGazouLbl2_)
        Me.grpGazou.Controls.Add(Me.picGazouLbl1_)
        Me.grpGazou.Controls.Add(Me.senGazouR)
        Me.grpGazou.Controls.Add(Me.picGazouLbl2)
        Me.grpGazou.Controls.Add(Me.picGazouLbl1)
        Me.grpGazou.Controls.Add(Me.senGazouB)
        Me.grpGazou.Controls.Add(Me.senGazouL)
        Me.grpGazou.Controls.Add(Me.cmbKaitenGazou)
        Me.grpGazou.Controls.Add(Me.cmbGazouBai)
        Me.grpGazou.Location = New System.Drawing.Point(932, 686)
        Me.grpGazou.Name = "grpGazou"
        Me.grpGazou.Size = New System.Drawing.Size(323, 32)
        Me.grpGazou.TabIndex = 134
        '
        'picGazouLbl2_
        '
        Me.picGazouLbl2_.Image = CType(resources.GetObject("picGazouLbl2_.Image"), System.Drawing.Image)
        Me.picGazouLbl2_.Location = New System.Drawing.Point(172, 4)
        Me.picGazouLbl2_.Name = "picGazouLbl2_"
        Me.picGazouLbl2_.Size = New System.Drawing.Size(71, 24)
        Me.picGazouLbl2_.TabIndex = 250
        Me.picGazouLbl2_.TabStop = False
        Me.picGazouLbl2_.Visible = False
        '
        'picGazouLbl1_
        '
        Me.picGazouLbl1_.Image = CType(resources.GetObject("picGazouLbl1_.Image"), System.Drawing.Image)
        Me.picGazouLbl1_.Location = New System.Drawing.Point(8, 4)
        Me.picGazouLbl1_.Name = "picGazouLbl1_"
        Me.picGazouLbl1_.Size = New System.Drawing.Size(55, 24)
        Me.picGazouLbl1_.TabIndex = 249
        Me.picGazouLbl1_.TabStop = False
        '
        'senGazouR
        '
        Me.senGazouR.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senGazouR.Location = New System.Drawing.Point(322, 0)
        Me.senGazouR.Name = "senGazouR"
        Me.senGazouR.Size = New System.Drawing.Size(1, 34)
        Me.senGazouR.TabIndex = 247
        '
        'picGazouLbl2
        '
        Me.picGazouLbl2.Image = CType(resources.GetObject("picGazouLbl2.Image"), System.Drawing.Image)
        Me.picGazouLbl2.Location = New System.Drawing.Point(172, 4)
        Me.picGazouLbl2.Name = "picGazouLbl2"
        Me.picGazouLbl2.Size = New System.Drawing.Size(71, 24)
        Me.picGazouLbl2.TabIndex = 246
        Me.picGazouLbl2.TabStop = False
        Me.picGazouLbl2.Visible = False
        '
        'picGazouLbl1
        '
        Me.picGazouLbl1.Image = CType(resources.GetObject("picGazouLbl1.Image"), System.Drawing.Image)
        Me.picGazouLbl1.Location = New System.Drawing.Point(8, 4)
        Me.picGazouLbl1.Name = "picGazouLbl1"
        Me.picGazouLbl1.Size = New System.Drawing.Size(55, 24)
        Me.picGazouLbl1.TabIndex = 245
        Me.picGazouLbl1.TabStop = False
        '
        'senGazouB
        '
        Me.senGazouB.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senGazouB.Location = New System.Drawing.Point(0, 31)
        Me.senGazouB.Name = "senGazouB"
        Me.senGazouB.Size = New System.Drawing.Size(323, 1)
        Me.senGazouB.TabIndex = 242
        '
        'senGazouL
        '
        Me.senGazouL.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.senGazouL.Location = New System.Drawing.Point(0, 0)
        Me.senGazouL.Name = "senGazouL"
        Me.senGazouL.Size = New System.Drawing.Size(1, 34)
        Me.senGazouL.TabIndex = 241
        '
        'pnlGazouTop
        '
        Me.pnlGazouTop.BackgroundImage = CType(resources.GetObject("pnlGazouTop.BackgroundImage"), System.Drawing.Image)
        Me.pnlGazouTop.Location = New System.Drawing.Point(932, 668)
        Me.pnlGazouTop.Name = "pnlGazouTop"
        Me.pnlGazouTop.Size = New System.Drawing.Size(323, 19)
        Me.pnlGazouTop.TabIndex = 135
        '
        'pnlPrinterName
        '
        Me.pnlPrinterName.Controls.Add(Me.btnPrinterPropaty)
        Me.pnlPrinterName.Controls.Add(Me.lblPrinter)
        Me.pnlPrinterName.Location = New System.Drawing.Point(926, 0)
        Me.pnlPrinterName.Name = "pnlPrinterName"
        Me.pnlPrinterName.Size = New System.Drawing.Size(335, 23)
        Me.pnlPrinterName.TabIndex = 136
        '
        'lblPrinter
        '
        Me.lblPrinter.AutoSize = True
        Me.lblPrinter.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPrinter.Location = New System.Drawing.Point(4, 5)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(62, 13)
        Me.lblPrinter.TabIndex = 121
        Me.lblPrinter.Text = "プリンター："
        '
        'picButtonU_0
        '
        Me.picButtonU_0.Image = CType(resources.GetObject("picButtonU_0.Image"), System.Drawing.Image)
        Me.picButtonU_0.Location = New System.Drawing.Point(0, 0)
        Me.picButtonU_0.Name = "picButtonU_0"
        Me.picButtonU_0.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_0.TabIndex = 415
        Me.picButtonU_0.TabStop = False
        '
        'picButtonD_0
        '
        Me.picButtonD_0.Image = CType(resources.GetObject("picButtonD_0.Image"), System.Drawing.Image)
        Me.picButtonD_0.Location = New System.Drawing.Point(0, 0)
        Me.picButtonD_0.Name = "picButtonD_0"
        Me.picButtonD_0.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_0.TabIndex = 414
        Me.picButtonD_0.TabStop = False
        '
        'Panel23
        '
        Me.Panel23.Controls.Add(Me.picPrint)
        Me.Panel23.Controls.Add(Me.picButtonU_6)
        Me.Panel23.Controls.Add(Me.picButtonD_6)
        Me.Panel23.Controls.Add(Me.picButtonU_5)
        Me.Panel23.Controls.Add(Me.picButtonD_5)
        Me.Panel23.Controls.Add(Me.picButtonU_4)
        Me.Panel23.Controls.Add(Me.picButtonD_4)
        Me.Panel23.Controls.Add(Me.picButtonU_3)
        Me.Panel23.Controls.Add(Me.picButtonD_3)
        Me.Panel23.Controls.Add(Me.picButtonU_2)
        Me.Panel23.Controls.Add(Me.picButtonD_2)
        Me.Panel23.Controls.Add(Me.picButtonU_1)
        Me.Panel23.Controls.Add(Me.picButtonD_1)
        Me.Panel23.Controls.Add(Me.picButtonU_0)
        Me.Panel23.Controls.Add(Me.picButtonD_0)
        Me.Panel23.Location = New System.Drawing.Point(3, 81)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(929, 51)
        Me.Panel23.TabIndex = 416
        '
        'picPrint
        '
        Me.picPrint.Image = CType(resources.GetObject("picPrint.Image"), System.Drawing.Image)
        Me.picPrint.Location = New System.Drawing.Point(784, 0)
        Me.picPrint.Name = "picPrint"
        Me.picPrint.Size = New System.Drawing.Size(143, 50)
        Me.picPrint.TabIndex = 428
        Me.picPrint.TabStop = False
        '
        'picButtonU_6
        '
        Me.picButtonU_6.Image = CType(resources.GetObject("picButtonU_6.Image"), System.Drawing.Image)
        Me.picButtonU_6.Location = New System.Drawing.Point(672, 0)
        Me.picButtonU_6.Name = "picButtonU_6"
        Me.picButtonU_6.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_6.TabIndex = 427
        Me.picButtonU_6.TabStop = False
        '
        'picButtonD_6
        '
        Me.picButtonD_6.Image = CType(resources.GetObject("picButtonD_6.Image"), System.Drawing.Image)
        Me.picButtonD_6.Location = New System.Drawing.Point(672, 0)
        Me.picButtonD_6.Name = "picButtonD_6"
        Me.picButtonD_6.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_6.TabIndex = 426
        Me.picButtonD_6.TabStop = False
        '
        'picButtonU_5
        '
        Me.picButtonU_5.Image = CType(resources.GetObject("picButtonU_5.Image"), System.Drawing.Image)
        Me.picButtonU_5.Location = New System.Drawing.Point(560, 0)
        Me.picButtonU_5.Name = "picButtonU_5"
        Me.picButtonU_5.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_5.TabIndex = 425
        Me.picButtonU_5.TabStop = False
        '
        'picButtonD_5
        '
        Me.picButtonD_5.Image = CType(resources.GetObject("picButtonD_5.Image"), System.Drawing.Image)
        Me.picButtonD_5.Location = New System.Drawing.Point(560, 0)
        Me.picButtonD_5.Name = "picButtonD_5"
        Me.picButtonD_5.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_5.TabIndex = 424
        Me.picButtonD_5.TabStop = False
        '
        'picButtonU_4
        '
        Me.picButtonU_4.Image = CType(resources.GetObject("picButtonU_4.Image"), System.Drawing.Image)
        Me.picButtonU_4.Location = New System.Drawing.Point(448, 0)
        Me.picButtonU_4.Name = "picButtonU_4"
        Me.picButtonU_4.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_4.TabIndex = 423
        Me.picButtonU_4.TabStop = False
        '
        'picButtonD_4
        '
        Me.picButtonD_4.Image = CType(resources.GetObject("picButtonD_4.Image"), System.Drawing.Image)
        Me.picButtonD_4.Location = New System.Drawing.Point(448, 0)
        Me.picButtonD_4.Name = "picButtonD_4"
        Me.picButtonD_4.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_4.TabIndex = 422
        Me.picButtonD_4.TabStop = False
        '
        'picButtonU_3
        '
        Me.picButtonU_3.Image = CType(resources.GetObject("picButtonU_3.Image"), System.Drawing.Image)
        Me.picButtonU_3.Location = New System.Drawing.Point(336, 0)
        Me.picButtonU_3.Name = "picButtonU_3"
        Me.picButtonU_3.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_3.TabIndex = 421
        Me.picButtonU_3.TabStop = False
        '
        'picButtonD_3
        '
        Me.picButtonD_3.Image = CType(resources.GetObject("picButtonD_3.Image"), System.Drawing.Image)
        Me.picButtonD_3.Location = New System.Drawing.Point(336, 0)
        Me.picButtonD_3.Name = "picButtonD_3"
        Me.picButtonD_3.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_3.TabIndex = 420
        Me.picButtonD_3.TabStop = False
        '
        'picButtonU_2
        '
        Me.picButtonU_2.Image = CType(resources.GetObject("picButtonU_2.Image"), System.Drawing.Image)
        Me.picButtonU_2.Location = New System.Drawing.Point(224, 0)
        Me.picButtonU_2.Name = "picButtonU_2"
        Me.picButtonU_2.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_2.TabIndex = 419
        Me.picButtonU_2.TabStop = False
        '
        'picButtonD_2
        '
        Me.picButtonD_2.Image = CType(resources.GetObject("picButtonD_2.Image"), System.Drawing.Image)
        Me.picButtonD_2.Location = New System.Drawing.Point(224, 0)
        Me.picButtonD_2.Name = "picButtonD_2"
        Me.picButtonD_2.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_2.TabIndex = 418
        Me.picButtonD_2.TabStop = False
        '
        'picButtonU_1
        '
        Me.picButtonU_1.Image = CType(resources.GetObject("picButtonU_1.Image"), System.Drawing.Image)
        Me.picButtonU_1.Location = New System.Drawing.Point(112, 0)
        Me.picButtonU_1.Name = "picButtonU_1"
        Me.picButtonU_1.Size = New System.Drawing.Size(106, 47)
        Me.picButtonU_1.TabIndex = 417
        Me.picButtonU_1.TabStop = False
        '
        'picButtonD_1
        '
        Me.picButtonD_1.Image = CType(resources.GetObject("picButtonD_1.Image"), System.Drawing.Image)
        Me.picButtonD_1.Location = New System.Drawing.Point(112, 0)
        Me.picButtonD_1.Name = "picButtonD_1"
        Me.picButtonD_1.Size = New System.Drawing.Size(106, 47)
        Me.picButtonD_1.TabIndex = 416
        Me.picButtonD_1.TabStop = False
        '
        'btnMenuBack
        '
        Me.btnMenuBack.Image = CType(resources.GetObject("btnMenuBack.Image"), System.Drawing.Image)
        Me.btnMenuBack.Location = New System.Drawing.Point(843, 26)
        Me.btnMenuBack.Name = "btnMenuBack"
        Me.btnMenuBack.Size = New System.Drawing.Size(23, 23)
        Me.btnMenuBack.TabIndex = 429
        Me.btnMenuBack.TabStop = False
        '
        'btnMenuNext
        '
        Me.btnMenuNext.Image = CType(resources.GetObject("btnMenuNext.Image"), System.Drawing.Image)
        Me.btnMenuNext.Location = New System.Drawing.Point(870, 26)
        Me.btnMenuNext.Name = "btnMenuNext"
        Me.btnMenuNext.Size = New System.Drawing.Size(23, 23)
        Me.btnMenuNext.TabIndex = 430
        Me.btnMenuNext.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(864, -9)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox15.TabIndex = 431
        Me.PictureBox15.TabStop = False
        Me.PictureBox15.Visible = False
        '
        'btnMenuHelp
        '
        Me.btnMenuHelp.Image = CType(resources.GetObject("btnMenuHelp.Image"), System.Drawing.Image)
        Me.btnMenuHelp.Location = New System.Drawing.Point(899, 26)
        Me.btnMenuHelp.Name = "btnMenuHelp"
        Me.btnMenuHelp.Size = New System.Drawing.Size(23, 23)
        Me.btnMenuHelp.TabIndex = 432
        Me.btnMenuHelp.TabStop = False
        '
        'pnlGazouTop_
        '
        Me.pnlGazouTop_.BackgroundImage = CType(resources.GetObject("pnlGazouTop_.BackgroundImage"), System.Drawing.Image)
        Me.pnlGazouTop_.Location = New System.Drawing.Point(932, 668)
        Me.pnlGazouTop_.Name = "pnlGazouTop_"
        Me.pnlGazouTop_.Size = New System.Drawing.Size(323, 19)
        Me.pnlGazouTop_.TabIndex = 438
        '
        'pnlQRTop_
        '
        Me.pnlQRTop_.BackgroundImage = CType(resources.GetObject("pnlQRTop_.BackgroundImage"), System.Drawing.Image)
        Me.pnlQRTop_.Location = New System.Drawing.Point(932, 535)
        Me.pnlQRTop_.Name = "pnlQRTop_"
        Me.pnlQRTop_.Size = New System.Drawing.Size(323, 19)
        Me.pnlQRTop_.TabIndex = 437
        '
        'pnlBCTop_
        '
        Me.pnlBCTop_.BackgroundImage = CType(resources.GetObject("pnlBCTop_.BackgroundImage"), System.Drawing.Image)
        Me.pnlBCTop_.Location = New System.Drawing.Point(932, 363)
        Me.pnlBCTop_.Name = "pnlBCTop_"
        Me.pnlBCTop_.Size = New System.Drawing.Size(323, 19)
        Me.pnlBCTop_.TabIndex = 436
        '
        'pnlLineTop_
        '
        Me.pnlLineTop_.BackgroundImage = CType(resources.GetObject("pnlLineTop_.BackgroundImage"), System.Drawing.Image)
        Me.pnlLineTop_.Location = New System.Drawing.Point(932, 285)
        Me.pnlLineTop_.Name = "pnlLineTop_"
        Me.pnlLineTop_.Size = New System.Drawing.Size(323, 19)
        Me.pnlLineTop_.TabIndex = 435
        '
        'pnlMojiTop_
        '
        Me.pnlMojiTop_.BackgroundImage = CType(resources.GetObject("pnlMojiTop_.BackgroundImage"), System.Drawing.Image)
        Me.pnlMojiTop_.Location = New System.Drawing.Point(932, 51)
        Me.pnlMojiTop_.Name = "pnlMojiTop_"
        Me.pnlMojiTop_.Size = New System.Drawing.Size(323, 19)
        Me.pnlMojiTop_.TabIndex = 434
        '
        'dummyobject
        '
        Me.dummyobject.FormattingEnabled = True
        Me.dummyobject.Location = New System.Drawing.Point(12830, 36)
        Me.dummyobject.Name = "dummyobject"
        Me.dummyobject.Size = New System.Drawing.Size(35, 20)
        Me.dummyobject.TabIndex = 439
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Gray
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(5, 137)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.TabIndex = 441
        Me.PictureBox2.TabStop = False
        '
        'picTatesen
        '
        Me.picTatesen.BackColor = System.Drawing.Color.Gray
        Me.picTatesen.Location = New System.Drawing.Point(23, 138)
        Me.picTatesen.Name = "picTatesen"
        Me.picTatesen.Size = New System.Drawing.Size(3, 554)
        Me.picTatesen.TabIndex = 442
        Me.picTatesen.TabStop = False
        '
        'picYokosen
        '
        Me.picYokosen.BackColor = System.Drawing.Color.Gray
        Me.picYokosen.Location = New System.Drawing.Point(6, 155)
        Me.picYokosen.Name = "picYokosen"
        Me.picYokosen.Size = New System.Drawing.Size(898, 3)
        Me.picYokosen.TabIndex = 443
        Me.picYokosen.TabStop = False
        '
        'btnYokoCenter
        '
        Me.btnYokoCenter.Image = CType(resources.GetObject("btnYokoCenter.Image"), System.Drawing.Image)
        Me.btnYokoCenter.Location = New System.Drawing.Point(792, 26)
        Me.btnYokoCenter.Name = "btnYokoCenter"
        Me.btnYokoCenter.Size = New System.Drawing.Size(23, 23)
        Me.btnYokoCenter.TabIndex = 446
        Me.btnYokoCenter.TabStop = False
        '
        'btnYokoRight
        '
        Me.btnYokoRight.Image = CType(resources.GetObject("btnYokoRight.Image"), System.Drawing.Image)
        Me.btnYokoRight.Location = New System.Drawing.Point(817, 26)
        Me.btnYokoRight.Name = "btnYokoRight"
        Me.btnYokoRight.Size = New System.Drawing.Size(23, 23)
        Me.btnYokoRight.TabIndex = 447
        Me.btnYokoRight.TabStop = False
        '
        'btnYokoLeft
        '
        Me.btnYokoLeft.Image = CType(resources.GetObject("btnYokoLeft.Image"), System.Drawing.Image)
        Me.btnYokoLeft.Location = New System.Drawing.Point(766, 26)
        Me.btnYokoLeft.Name = "btnYokoLeft"
        Me.btnYokoLeft.Size = New System.Drawing.Size(23, 23)
        Me.btnYokoLeft.TabIndex = 448
        Me.btnYokoLeft.TabStop = False
        '
        'btnTateTop
        '
        Me.btnTateTop.Image = CType(resources.GetObject("btnTateTop.Image"), System.Drawing.Image)
        Me.btnTateTop.Location = New System.Drawing.Point(766, 52)
        Me.btnTateTop.Name = "btnTateTop"
        Me.btnTateTop.Size = New System.Drawing.Size(23, 23)
        Me.btnTateTop.TabIndex = 451
        Me.btnTateTop.TabStop = False
        '
        'btnTateBottom
        '
        Me.btnTateBottom.Image = CType(resources.GetObject("btnTateBottom.Image"), System.Drawing.Image)
        Me.btnTateBottom.Location = New System.Drawing.Point(817, 52)
        Me.btnTateBottom.Name = "btnTateBottom"
        Me.btnTateBottom.Size = New System.Drawing.Size(23, 23)
        Me.btnTateBottom.TabIndex = 450
        Me.btnTateBottom.TabStop = False
        '
        'btnTateCenter
        '
        Me.btnTateCenter.Image = CType(resources.GetObject("btnTateCenter.Image"), System.Drawing.Image)
        Me.btnTateCenter.Location = New System.Drawing.Point(792, 53)
        Me.btnTateCenter.Name = "btnTateCenter"
        Me.btnTateCenter.Size = New System.Drawing.Size(23, 23)
        Me.btnTateCenter.TabIndex = 449
        Me.btnTateCenter.TabStop = False
        '
        'LabelEx8
        '
        Me.LabelEx8.AutoSize = True
        Me.LabelEx8.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx8.Location = New System.Drawing.Point(193, 31)
        Me.LabelEx8.Name = "LabelEx8"
        Me.LabelEx8.Size = New System.Drawing.Size(103, 15)
        Me.LabelEx8.TabIndex = 445
        Me.LabelEx8.Text = "ファイル名："
        '
        'lblFileName
        '
        Me.lblFileName.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFileName.Location = New System.Drawing.Point(293, 31)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(453, 19)
        Me.lblFileName.TabIndex = 444
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelEx2.Location = New System.Drawing.Point(395, 10)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(71, 15)
        Me.LabelEx2.TabIndex = 124
        Me.LabelEx2.Text = "タイトル"
        Me.LabelEx2.Visible = False
        '
        'Hizuke
        '
        Me.Hizuke.AutoSize = True
        Me.Hizuke.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Hizuke.Location = New System.Drawing.Point(10, 31)
        Me.Hizuke.Name = "Hizuke"
        Me.Hizuke.Size = New System.Drawing.Size(183, 15)
        Me.Hizuke.TabIndex = 123
        Me.Hizuke.Text = "入力日：2019/00/00(月)"
        '
        'lblDenpyoNo
        '
        Me.lblDenpyoNo.AutoSize = True
        Me.lblDenpyoNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDenpyoNo.Location = New System.Drawing.Point(10, 13)
        Me.lblDenpyoNo.Name = "lblDenpyoNo"
        Me.lblDenpyoNo.Size = New System.Drawing.Size(151, 15)
        Me.lblDenpyoNo.TabIndex = 122
        Me.lblDenpyoNo.Text = "管理番号：00000000"
        Me.lblDenpyoNo.Visible = False
        '
        'EditWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1264, 729)
        Me.Controls.Add(Me.btnTateTop)
        Me.Controls.Add(Me.btnTateBottom)
        Me.Controls.Add(Me.btnTateCenter)
        Me.Controls.Add(Me.btnYokoLeft)
        Me.Controls.Add(Me.btnYokoRight)
        Me.Controls.Add(Me.btnYokoCenter)
        Me.Controls.Add(Me.LabelEx8)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.picYokosen)
        Me.Controls.Add(Me.picTatesen)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.txtNyuryoku)
        Me.Controls.Add(Me.picMemoriV)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.dummyobject)
        Me.Controls.Add(Me.picMemoriH)
        Me.Controls.Add(Me.pnlGazouTop_)
        Me.Controls.Add(Me.pnlQRTop_)
        Me.Controls.Add(Me.pnlBCTop_)
        Me.Controls.Add(Me.pnlLineTop_)
        Me.Controls.Add(Me.pnlMojiTop_)
        Me.Controls.Add(Me.btnMenuHelp)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.btnMenuNext)
        Me.Controls.Add(Me.btnMenuBack)
        Me.Controls.Add(Me.Panel23)
        Me.Controls.Add(Me.pnlPrinterName)
        Me.Controls.Add(Me.pnlGazouTop)
        Me.Controls.Add(Me.grpGazou)
        Me.Controls.Add(Me.pnlQRTop)
        Me.Controls.Add(Me.grpQRCode)
        Me.Controls.Add(Me.pnlBCTop)
        Me.Controls.Add(Me.grpBarCode)
        Me.Controls.Add(Me.pnlLineTop)
        Me.Controls.Add(Me.grpSen)
        Me.Controls.Add(Me.pnlMojiTop)
        Me.Controls.Add(Me.grpFont)
        Me.Controls.Add(Me.LabelEx2)
        Me.Controls.Add(Me.Hizuke)
        Me.Controls.Add(Me.lblDenpyoNo)
        Me.Controls.Add(Me.pnlZoom)
        Me.Controls.Add(Me.pnlCSV)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.picQR)
        Me.Controls.Add(Me.picBarCode)
        Me.Controls.Add(Me.lbldummymoji)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(1280, 726)
        Me.Name = "EditWindow"
        Me.Text = "Label Canvas"
        CType(Me.picQR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBarCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picMemoriV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMemoriH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCSV.ResumeLayout(False)
        Me.pnlCSV.PerformLayout()
        Me.pnlZoom.ResumeLayout(False)
        Me.pnlZoom.PerformLayout()
        Me.grpFont.ResumeLayout(False)
        Me.grpFont.PerformLayout()
        CType(Me.picMojiLbl2_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMojiLbl1_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMojiLbl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMojiLbl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSen.ResumeLayout(False)
        Me.grpSen.PerformLayout()
        CType(Me.picLineLbl3_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineLbl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineLbl2_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineLbl1_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineLbl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineLbl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBarCode.ResumeLayout(False)
        Me.grpBarCode.PerformLayout()
        CType(Me.picBCLbl3_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBCLbl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBCLbl2_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBCLbl1_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBCLbl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBCLbl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpQRCode.ResumeLayout(False)
        Me.grpQRCode.PerformLayout()
        CType(Me.picQRLbl1_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQRLbl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGazou.ResumeLayout(False)
        CType(Me.picGazouLbl2_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGazouLbl1_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGazouLbl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGazouLbl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPrinterName.ResumeLayout(False)
        Me.pnlPrinterName.PerformLayout()
        CType(Me.picButtonU_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel23.ResumeLayout(False)
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonU_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picButtonD_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMenuBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMenuNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnMenuHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTatesen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picYokosen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnYokoCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnYokoRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnYokoLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTateTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTateBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnTateCenter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
