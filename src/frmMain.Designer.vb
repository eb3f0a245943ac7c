Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.myToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.btnCancel = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWord = New System.Windows.Forms.ToolStripButton()
        Me.btnPowerPoint = New System.Windows.Forms.ToolStripButton()
        Me.btnRegl = New System.Windows.Forms.ToolStripButton()
        Me.btnResetColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.btnChangeForeColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnChangeBackColor = New System.Windows.Forms.ToolStripButton()
        Me.btnDrag = New System.Windows.Forms.ToolStripButton()
        Me.cmboSymbol = New System.Windows.Forms.ComboBox()
        Me.cmboHierarchy = New System.Windows.Forms.ComboBox()
        Me.cmboForm = New System.Windows.Forms.ComboBox()
        Me.scaleBar = New System.Windows.Forms.TrackBar()
        Me.chkAutomaticScale = New System.Windows.Forms.CheckBox()
        Me.chkStab = New System.Windows.Forms.CheckBox()
        Me.txtFactor = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.txtH = New System.Windows.Forms.TextBox()
        Me.txtJ = New System.Windows.Forms.TextBox()
        Me.txtK = New System.Windows.Forms.TextBox()
        Me.txtF = New System.Windows.Forms.TextBox()
        Me.txtE = New System.Windows.Forms.TextBox()
        Me.txtD = New System.Windows.Forms.ComboBox()
        Me.labelTest = New System.Windows.Forms.Label()
        Me.LineStab = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblTxtK = New System.Windows.Forms.Label()
        Me.lblCmboForm = New System.Windows.Forms.Label()
        Me.lblCmboHierarchy = New System.Windows.Forms.Label()
        Me.lblTxtG = New System.Windows.Forms.Label()
        Me.lblTxtH = New System.Windows.Forms.Label()
        Me.lblTxtJ = New System.Windows.Forms.Label()
        Me.lblTxtD = New System.Windows.Forms.Label()
        Me.lblTxtE = New System.Windows.Forms.Label()
        Me.lblTxtF = New System.Windows.Forms.Label()
        Me.btnDate = New System.Windows.Forms.Button()
        Me.myHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.lblCmboType = New System.Windows.Forms.Label()
        Me.cmboType = New System.Windows.Forms.ComboBox()
        Me.rdoRight = New System.Windows.Forms.RadioButton()
        Me.rdoCenter = New System.Windows.Forms.RadioButton()
        Me.rdoLeft = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RectangleBackground = New System.Windows.Forms.PictureBox()
        Me.chkDotted = New System.Windows.Forms.CheckBox()
        Me.pnlScale = New System.Windows.Forms.Panel()
        Me.txtFactor03 = New System.Windows.Forms.TextBox()
        Me.scaleBar03 = New System.Windows.Forms.TrackBar()
        Me.pnlPreviewSettings = New System.Windows.Forms.Panel()
        Me.nmrAddForm03 = New System.Windows.Forms.NumericUpDown()
        Me.lblNmrAddForm03 = New System.Windows.Forms.Label()
        Me.lblHorizontalMove = New System.Windows.Forms.Label()
        Me.lblVerticalTextSpacing = New System.Windows.Forms.Label()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.lblSymbolMargin = New System.Windows.Forms.Label()
        Me.nmrHorizontalMove = New System.Windows.Forms.NumericUpDown()
        Me.nmrVerticalTextSpacing = New System.Windows.Forms.NumericUpDown()
        Me.nmrFontSize = New System.Windows.Forms.NumericUpDown()
        Me.nmrSymbolMargin = New System.Windows.Forms.NumericUpDown()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.pnlAbout = New System.Windows.Forms.Panel()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.CustomMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.tabEditors = New System.Windows.Forms.TabControl()
        Me.tabRegl5200203 = New System.Windows.Forms.TabPage()
        Me.chkLogFo03 = New System.Windows.Forms.CheckBox()
        Me.chkStabFo03 = New System.Windows.Forms.CheckBox()
        Me.lblCmboColorStyleBabs03 = New System.Windows.Forms.Label()
        Me.cmboColorStyleBabs03 = New System.Windows.Forms.ComboBox()
        Me.btnDate03 = New System.Windows.Forms.Button()
        Me.nmrVertikalFreitext03 = New System.Windows.Forms.NumericUpDown()
        Me.lblCmboCondition03 = New System.Windows.Forms.Label()
        Me.cmboCondition03 = New System.Windows.Forms.ComboBox()
        Me.lblCmboColorStyle03 = New System.Windows.Forms.Label()
        Me.cmboColorStyle03 = New System.Windows.Forms.ComboBox()
        Me.lblCmboTypeGroup03 = New System.Windows.Forms.Label()
        Me.cmboStructureGroup03 = New System.Windows.Forms.ComboBox()
        Me.rdoRight03 = New System.Windows.Forms.RadioButton()
        Me.rdoCenter03 = New System.Windows.Forms.RadioButton()
        Me.rdoLeft03 = New System.Windows.Forms.RadioButton()
        Me.chkDotted03 = New System.Windows.Forms.CheckBox()
        Me.chkStab03 = New System.Windows.Forms.CheckBox()
        Me.btnAll03 = New System.Windows.Forms.Button()
        Me.btnSearch03 = New System.Windows.Forms.Button()
        Me.cmboSymbol03 = New System.Windows.Forms.ComboBox()
        Me.txtSearch03 = New System.Windows.Forms.TextBox()
        Me.lblCmboRTedge = New System.Windows.Forms.Label()
        Me.cmboRTedge = New System.Windows.Forms.ComboBox()
        Me.cmboStructure03 = New System.Windows.Forms.ComboBox()
        Me.lblCmboStructure03 = New System.Windows.Forms.Label()
        Me.lblCmboHierarchy03 = New System.Windows.Forms.Label()
        Me.lblCmboForm03 = New System.Windows.Forms.Label()
        Me.cmboHierarchy03 = New System.Windows.Forms.ComboBox()
        Me.cmboForm03 = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShapeLog = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShapeStab = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.tabSymbolEditor = New System.Windows.Forms.TabPage()
        Me.chkTarn = New System.Windows.Forms.CheckBox()
        Me.nmrVertikalFreitext = New System.Windows.Forms.NumericUpDown()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.tabKartuschenEditor = New System.Windows.Forms.TabPage()
        Me.kartTabEditor = New System.Windows.Forms.TabControl()
        Me.kartMilTab = New System.Windows.Forms.TabPage()
        Me.btnDateUebungsDatum = New System.Windows.Forms.Button()
        Me.cmboVertKlassifizierung2 = New System.Windows.Forms.ComboBox()
        Me.cmboVertKlassifizierung1 = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.kartBabsTab = New System.Windows.Forms.TabPage()
        Me.babsTab = New System.Windows.Forms.TabControl()
        Me.babsFuehrungsTab = New System.Windows.Forms.TabPage()
        Me.btnDateKartenfuehrungsphaseBabsFuehrung = New System.Windows.Forms.Button()
        Me.btnDateEreignisphaseBabsFuehrung = New System.Windows.Forms.Button()
        Me.cmboKlassifizierungBabsFuehrung = New System.Windows.Forms.ComboBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.ShapeContainer6 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape12 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape10 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.babsNachrichtenTab = New System.Windows.Forms.TabPage()
        Me.btnDateKartenfuehrungZeitBabsNachrichten = New System.Windows.Forms.Button()
        Me.btnDateEreigniszeitBabsNachrichten = New System.Windows.Forms.Button()
        Me.cmboKlassifizierungBabsNachrichten = New System.Windows.Forms.ComboBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.ShapeContainer7 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape16 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.babsDiverseTab = New System.Windows.Forms.TabPage()
        Me.btnDateEditEreigniszeitBabsDiv = New System.Windows.Forms.Button()
        Me.btnDateAbDatumZeitBabsDiv = New System.Windows.Forms.Button()
        Me.btnDateBisDatumZeitBabsDiv = New System.Windows.Forms.Button()
        Me.cmboKlassifizierungBabsDiv = New System.Windows.Forms.ComboBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtDarstellungsfuehrungBabsDiv = New System.Windows.Forms.TextBox()
        Me.txtGueltigkeitBabsDiv = New System.Windows.Forms.TextBox()
        Me.txtEreigniszeitBabsDiv = New System.Windows.Forms.TextBox()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.tabPersBergUebersicht = New System.Windows.Forms.TabPage()
        Me.txtMT = New SymTaZ.LabelTextBox()
        Me.txtMunderB = New SymTaZ.LabelTextBox()
        Me.txtMB = New SymTaZ.LabelTextBox()
        Me.txtRT = New SymTaZ.LabelTextBox()
        Me.txtRBedge = New SymTaZ.LabelTextBox()
        Me.txtRB = New SymTaZ.LabelTextBox()
        Me.txtRM = New SymTaZ.LabelTextBox()
        Me.txtLBedge = New SymTaZ.LabelTextBox()
        Me.txtLB = New SymTaZ.LabelTextBox()
        Me.txtLM = New SymTaZ.LabelTextBox()
        Me.txtLT = New SymTaZ.LabelTextBox()
        Me.txtLTedge = New SymTaZ.LabelTextBox()
        Me.txtOrtDatum = New SymTaZ.LabelTextBox()
        Me.txtUebungsbezeichnung = New SymTaZ.LabelTextBox()
        Me.txtDokumentBezeichnung = New SymTaZ.LabelTextBox()
        Me.txtBeilageBezeichnung = New SymTaZ.LabelTextBox()
        Me.txtMassstabBezeichnung = New SymTaZ.LabelTextBox()
        Me.txtBlindZeile3 = New SymTaZ.LabelTextBox()
        Me.txtTruppenBezeichnung = New SymTaZ.LabelTextBox()
        Me.txtBlindZeile1 = New SymTaZ.LabelTextBox()
        Me.txtDeckName = New SymTaZ.LabelTextBox()
        Me.txtBlindZeile2 = New SymTaZ.LabelTextBox()
        Me.txtKartuschenUmschreibung = New SymTaZ.LabelTextBox()
        Me.txtUebungsDatum = New SymTaZ.LabelTextBox()
        Me.txtUebungsOrganisation = New SymTaZ.LabelTextBox()
        Me.txtKursBezeichnung = New SymTaZ.LabelTextBox()
        Me.txtKartenfuehrungsphaseBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtEreignisphaseBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtKartenfuehrungBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtKarteBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtFuehrungskarteBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtUebungsnameBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtLagezentrumBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtStabBabsFuehrung = New SymTaZ.LabelTextBox()
        Me.txtEreigniszeitBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtNamenskuerzelBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtKartenfuehrungZeitBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtPhaseBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtKarteBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtNachrichtenkarteBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtUebungsnameBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtLagezentrumBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtStabBabsNachrichten = New SymTaZ.LabelTextBox()
        Me.txtNamenskuerzelBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtBisDatumZeitBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtAbDatumZeitBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtEditEreigniszeitBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtKarteMasstabBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtArtBezeichnungBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtUebungsnameBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtLagezentrumBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtStabBabsDiv = New SymTaZ.LabelTextBox()
        Me.txtPersTote = New SymTaZ.LabelTextBox()
        Me.txtPersEingesperrte = New SymTaZ.LabelTextBox()
        Me.txtPersObdachlose = New SymTaZ.LabelTextBox()
        Me.txtPersVermisste = New SymTaZ.LabelTextBox()
        Me.txtPersVerletzte = New SymTaZ.LabelTextBox()
        Me.myToolStrip.SuspendLayout()
        CType(Me.scaleBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RectangleBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlScale.SuspendLayout()
        CType(Me.scaleBar03, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreviewSettings.SuspendLayout()
        CType(Me.nmrAddForm03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrHorizontalMove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrVerticalTextSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmrSymbolMargin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreview.SuspendLayout()
        Me.pnlAbout.SuspendLayout()
        Me.tabEditors.SuspendLayout()
        Me.tabRegl5200203.SuspendLayout()
        CType(Me.nmrVertikalFreitext03, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSymbolEditor.SuspendLayout()
        CType(Me.nmrVertikalFreitext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabKartuschenEditor.SuspendLayout()
        Me.kartTabEditor.SuspendLayout()
        Me.kartMilTab.SuspendLayout()
        Me.kartBabsTab.SuspendLayout()
        Me.babsTab.SuspendLayout()
        Me.babsFuehrungsTab.SuspendLayout()
        Me.babsNachrichtenTab.SuspendLayout()
        Me.babsDiverseTab.SuspendLayout()
        Me.tabPersBergUebersicht.SuspendLayout()
        Me.SuspendLayout()
        '
        'myToolStrip
        '
        Me.myToolStrip.AutoSize = False
        Me.myToolStrip.CanOverflow = False
        Me.myToolStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.myToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.myToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnImport, Me.btnExport, Me.btnCancel, Me.btnRefresh, Me.btnCopy, Me.btnPrint, Me.ToolStripSeparator2, Me.btnWord, Me.btnPowerPoint, Me.btnRegl, Me.btnResetColor, Me.ToolStripLabel1, Me.btnChangeForeColor, Me.ToolStripLabel2, Me.btnChangeBackColor, Me.btnDrag})
        Me.myToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.myToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.myToolStrip.Name = "myToolStrip"
        Me.myToolStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.myToolStrip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.myToolStrip.Size = New System.Drawing.Size(571, 30)
        Me.myToolStrip.TabIndex = 199
        Me.myToolStrip.TabStop = True
        Me.myToolStrip.Text = "ToolStrip1"
        '
        'btnImport
        '
        Me.btnImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImport.Image = CType(resources.GetObject("btnImport.Image"), System.Drawing.Image)
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(23, 23)
        Me.btnImport.Text = "Open"
        '
        'btnExport
        '
        Me.btnExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExport.Image = My.Resources.Resources.save
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(23, 23)
        Me.btnExport.Text = "Save as"
        '
        'btnCancel
        '
        Me.btnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCancel.Image = My.Resources.Resources.cancel
        Me.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(23, 23)
        Me.btnCancel.Text = "New"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Resources.refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 23)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnCopy
        '
        Me.btnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCopy.Image = My.Resources.Resources.copy
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(23, 23)
        Me.btnCopy.Text = "Copy to clipboard"
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = My.Resources.Resources.print
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(23, 23)
        Me.btnPrint.Text = "Print"
        Me.btnPrint.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'btnWord
        '
        Me.btnWord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWord.Image = My.Resources.Resources.word2010
        Me.btnWord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWord.Name = "btnWord"
        Me.btnWord.Size = New System.Drawing.Size(23, 23)
        Me.btnWord.Text = "Open Word"
        '
        'btnPowerPoint
        '
        Me.btnPowerPoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPowerPoint.Image = My.Resources.Resources.powerpoint2010
        Me.btnPowerPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPowerPoint.Name = "btnPowerPoint"
        Me.btnPowerPoint.Size = New System.Drawing.Size(23, 23)
        Me.btnPowerPoint.Text = "Open PowerPoint"
        '
        'btnRegl
        '
        Me.btnRegl.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRegl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRegl.Image = My.Resources.Resources.regl5200203
        Me.btnRegl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRegl.Name = "btnRegl"
        Me.btnRegl.Size = New System.Drawing.Size(23, 23)
        Me.btnRegl.Text = "ToolStripButton1"
        '
        'btnResetColor
        '
        Me.btnResetColor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnResetColor.AutoToolTip = False
        Me.btnResetColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnResetColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnResetColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnResetColor.Name = "btnResetColor"
        Me.btnResetColor.Size = New System.Drawing.Size(70, 23)
        Me.btnResetColor.Text = "Reset colors"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Arial", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(4, 23)
        Me.ToolStripLabel1.Text = " "
        Me.ToolStripLabel1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnChangeForeColor
        '
        Me.btnChangeForeColor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnChangeForeColor.AutoToolTip = False
        Me.btnChangeForeColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnChangeForeColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnChangeForeColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangeForeColor.Name = "btnChangeForeColor"
        Me.btnChangeForeColor.Size = New System.Drawing.Size(95, 23)
        Me.btnChangeForeColor.Text = "Change fore color"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Arial", 3.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(4, 23)
        Me.ToolStripLabel2.Text = " "
        Me.ToolStripLabel2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'btnChangeBackColor
        '
        Me.btnChangeBackColor.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnChangeBackColor.AutoToolTip = False
        Me.btnChangeBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnChangeBackColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnChangeBackColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnChangeBackColor.Name = "btnChangeBackColor"
        Me.btnChangeBackColor.Size = New System.Drawing.Size(101, 23)
        Me.btnChangeBackColor.Text = "Change back color"
        '
        'btnDrag
        '
        Me.btnDrag.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDrag.Image = My.Resources.Resources.drag
        Me.btnDrag.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDrag.Name = "btnDrag"
        Me.btnDrag.Size = New System.Drawing.Size(23, 23)
        Me.btnDrag.Text = "Drücken und ziehen"
        '
        'cmboSymbol
        '
        Me.cmboSymbol.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboSymbol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboSymbol.DropDownWidth = 365
        Me.cmboSymbol.FormattingEnabled = True
        Me.cmboSymbol.Location = New System.Drawing.Point(202, 151)
        Me.cmboSymbol.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboSymbol.Name = "cmboSymbol"
        Me.cmboSymbol.Size = New System.Drawing.Size(185, 21)
        Me.cmboSymbol.TabIndex = 104
        '
        'cmboHierarchy
        '
        Me.cmboHierarchy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboHierarchy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboHierarchy.FormattingEnabled = True
        Me.cmboHierarchy.Location = New System.Drawing.Point(200, 59)
        Me.cmboHierarchy.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboHierarchy.Name = "cmboHierarchy"
        Me.cmboHierarchy.Size = New System.Drawing.Size(185, 21)
        Me.cmboHierarchy.TabIndex = 120
        '
        'cmboForm
        '
        Me.cmboForm.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboForm.FormattingEnabled = True
        Me.cmboForm.Location = New System.Drawing.Point(200, 18)
        Me.cmboForm.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboForm.Name = "cmboForm"
        Me.cmboForm.Size = New System.Drawing.Size(185, 21)
        Me.cmboForm.TabIndex = 101
        '
        'scaleBar
        '
        Me.scaleBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scaleBar.LargeChange = 100
        Me.scaleBar.Location = New System.Drawing.Point(2, 0)
        Me.scaleBar.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.scaleBar.Maximum = 5000
        Me.scaleBar.Minimum = 100
        Me.scaleBar.Name = "scaleBar"
        Me.scaleBar.Size = New System.Drawing.Size(268, 45)
        Me.scaleBar.SmallChange = 100
        Me.scaleBar.TabIndex = 16
        Me.scaleBar.TickFrequency = 250
        Me.scaleBar.Value = 100
        '
        'chkAutomaticScale
        '
        Me.chkAutomaticScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutomaticScale.Checked = True
        Me.chkAutomaticScale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutomaticScale.Location = New System.Drawing.Point(337, 12)
        Me.chkAutomaticScale.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.chkAutomaticScale.Name = "chkAutomaticScale"
        Me.chkAutomaticScale.Size = New System.Drawing.Size(50, 16)
        Me.chkAutomaticScale.TabIndex = 1002
        Me.chkAutomaticScale.Text = "auto. scale"
        Me.chkAutomaticScale.UseVisualStyleBackColor = True
        '
        'chkStab
        '
        Me.chkStab.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkStab.BackColor = System.Drawing.Color.Transparent
        Me.chkStab.Location = New System.Drawing.Point(8, 254)
        Me.chkStab.Name = "chkStab"
        Me.chkStab.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkStab.Size = New System.Drawing.Size(157, 17)
        Me.chkStab.TabIndex = 115
        Me.chkStab.Text = "Staff"
        Me.chkStab.UseVisualStyleBackColor = False
        '
        'txtFactor
        '
        Me.txtFactor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFactor.Location = New System.Drawing.Point(271, 8)
        Me.txtFactor.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtFactor.Name = "txtFactor"
        Me.txtFactor.Size = New System.Drawing.Size(38, 22)
        Me.txtFactor.TabIndex = 17
        Me.txtFactor.Text = "1.0"
        Me.txtFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(308, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "X"
        '
        'txtG
        '
        Me.txtG.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtG.Location = New System.Drawing.Point(8, 85)
        Me.txtG.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtG.MaxLength = 30
        Me.txtG.Name = "txtG"
        Me.txtG.Size = New System.Drawing.Size(133, 20)
        Me.txtG.TabIndex = 110
        '
        'txtH
        '
        Me.txtH.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtH.Location = New System.Drawing.Point(7, 133)
        Me.txtH.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtH.Name = "txtH"
        Me.txtH.Size = New System.Drawing.Size(158, 20)
        Me.txtH.TabIndex = 112
        '
        'txtJ
        '
        Me.txtJ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtJ.Location = New System.Drawing.Point(7, 180)
        Me.txtJ.Name = "txtJ"
        Me.txtJ.Size = New System.Drawing.Size(158, 20)
        Me.txtJ.TabIndex = 113
        '
        'txtK
        '
        Me.txtK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtK.Location = New System.Drawing.Point(202, 251)
        Me.txtK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtK.Name = "txtK"
        Me.txtK.Size = New System.Drawing.Size(185, 20)
        Me.txtK.TabIndex = 125
        '
        'txtF
        '
        Me.txtF.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtF.Location = New System.Drawing.Point(420, 180)
        Me.txtF.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtF.Name = "txtF"
        Me.txtF.Size = New System.Drawing.Size(147, 20)
        Me.txtF.TabIndex = 132
        '
        'txtE
        '
        Me.txtE.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtE.Location = New System.Drawing.Point(420, 133)
        Me.txtE.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(150, 20)
        Me.txtE.TabIndex = 131
        '
        'txtD
        '
        Me.txtD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtD.FormattingEnabled = True
        Me.txtD.Items.AddRange(New Object() {"", "(+)", "(+/-)", "(-)"})
        Me.txtD.Location = New System.Drawing.Point(420, 84)
        Me.txtD.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtD.MaxDropDownItems = 4
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(148, 21)
        Me.txtD.TabIndex = 130
        '
        'labelTest
        '
        Me.labelTest.AutoSize = True
        Me.labelTest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelTest.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.labelTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelTest.Location = New System.Drawing.Point(5, 41)
        Me.labelTest.Margin = New System.Windows.Forms.Padding(0)
        Me.labelTest.Name = "labelTest"
        Me.labelTest.Size = New System.Drawing.Size(187, 14)
        Me.labelTest.TabIndex = 24
        Me.labelTest.Text = "invisible label: used to calculate text length"
        Me.labelTest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labelTest.Visible = False
        '
        'LineStab
        '
        Me.LineStab.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.LineStab.BorderWidth = 5
        Me.LineStab.Name = "LineStab"
        Me.LineStab.X1 = 175
        Me.LineStab.X2 = 175
        Me.LineStab.Y1 = 190
        Me.LineStab.Y2 = 267
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.Transparent
        Me.RectangleShape1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.RectangleShape1.BorderWidth = 5
        Me.RectangleShape1.FillColor = System.Drawing.SystemColors.ControlLight
        Me.RectangleShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.RectangleShape1.Location = New System.Drawing.Point(175, 83)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(231, 112)
        '
        'lblTxtK
        '
        Me.lblTxtK.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtK.AutoSize = True
        Me.lblTxtK.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtK.Location = New System.Drawing.Point(200, 234)
        Me.lblTxtK.Name = "lblTxtK"
        Me.lblTxtK.Size = New System.Drawing.Size(66, 13)
        Me.lblTxtK.TabIndex = 26
        Me.lblTxtK.Text = "Optional text"
        Me.lblTxtK.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblCmboForm
        '
        Me.lblCmboForm.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboForm.AutoSize = True
        Me.lblCmboForm.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboForm.Location = New System.Drawing.Point(197, 2)
        Me.lblCmboForm.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboForm.Name = "lblCmboForm"
        Me.lblCmboForm.Size = New System.Drawing.Size(103, 13)
        Me.lblCmboForm.TabIndex = 27
        Me.lblCmboForm.Text = "Basic form and color"
        '
        'lblCmboHierarchy
        '
        Me.lblCmboHierarchy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboHierarchy.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboHierarchy.Location = New System.Drawing.Point(197, 43)
        Me.lblCmboHierarchy.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboHierarchy.Name = "lblCmboHierarchy"
        Me.lblCmboHierarchy.Size = New System.Drawing.Size(250, 13)
        Me.lblCmboHierarchy.TabIndex = 28
        Me.lblCmboHierarchy.Text = "Level of command and hierarchical designation"
        Me.lblCmboHierarchy.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtG
        '
        Me.lblTxtG.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtG.AutoSize = True
        Me.lblTxtG.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtG.Location = New System.Drawing.Point(4, 71)
        Me.lblTxtG.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtG.Name = "lblTxtG"
        Me.lblTxtG.Size = New System.Drawing.Size(60, 13)
        Me.lblTxtG.TabIndex = 29
        Me.lblTxtG.Text = "Date / time"
        Me.lblTxtG.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtH
        '
        Me.lblTxtH.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtH.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtH.Location = New System.Drawing.Point(4, 119)
        Me.lblTxtH.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtH.Name = "lblTxtH"
        Me.lblTxtH.Size = New System.Drawing.Size(160, 13)
        Me.lblTxtH.TabIndex = 30
        Me.lblTxtH.Text = "Standardisation / calibre"
        Me.lblTxtH.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtJ
        '
        Me.lblTxtJ.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtJ.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtJ.Location = New System.Drawing.Point(4, 166)
        Me.lblTxtJ.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtJ.Name = "lblTxtJ"
        Me.lblTxtJ.Size = New System.Drawing.Size(161, 13)
        Me.lblTxtJ.TabIndex = 31
        Me.lblTxtJ.Text = "Unit / sub-unit (No.)"
        Me.lblTxtJ.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtD
        '
        Me.lblTxtD.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtD.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtD.Location = New System.Drawing.Point(417, 71)
        Me.lblTxtD.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtD.Name = "lblTxtD"
        Me.lblTxtD.Size = New System.Drawing.Size(150, 13)
        Me.lblTxtD.TabIndex = 32
        Me.lblTxtD.Text = "Reinforcement / reduction"
        Me.lblTxtD.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtE
        '
        Me.lblTxtE.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtE.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtE.Location = New System.Drawing.Point(417, 119)
        Me.lblTxtE.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtE.Name = "lblTxtE"
        Me.lblTxtE.Size = New System.Drawing.Size(150, 13)
        Me.lblTxtE.TabIndex = 33
        Me.lblTxtE.Text = "Optional text (country)"
        Me.lblTxtE.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTxtF
        '
        Me.lblTxtF.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTxtF.BackColor = System.Drawing.Color.Transparent
        Me.lblTxtF.Location = New System.Drawing.Point(417, 166)
        Me.lblTxtF.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTxtF.Name = "lblTxtF"
        Me.lblTxtF.Size = New System.Drawing.Size(150, 13)
        Me.lblTxtF.TabIndex = 34
        Me.lblTxtF.Text = "Superior command"
        Me.lblTxtF.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnDate
        '
        Me.btnDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDate.BackColor = System.Drawing.Color.Transparent
        Me.btnDate.Image = My.Resources.Resources.calendar
        Me.btnDate.Location = New System.Drawing.Point(143, 83)
        Me.btnDate.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDate.Name = "btnDate"
        Me.btnDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDate.Size = New System.Drawing.Size(24, 24)
        Me.btnDate.TabIndex = 111
        Me.btnDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDate.UseVisualStyleBackColor = False
        '
        'lblCmboType
        '
        Me.lblCmboType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboType.AutoSize = True
        Me.lblCmboType.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboType.Location = New System.Drawing.Point(5, 2)
        Me.lblCmboType.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboType.Name = "lblCmboType"
        Me.lblCmboType.Size = New System.Drawing.Size(31, 13)
        Me.lblCmboType.TabIndex = 44
        Me.lblCmboType.Text = "Type"
        '
        'cmboType
        '
        Me.cmboType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboType.FormattingEnabled = True
        Me.cmboType.Location = New System.Drawing.Point(7, 18)
        Me.cmboType.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboType.Name = "cmboType"
        Me.cmboType.Size = New System.Drawing.Size(158, 21)
        Me.cmboType.TabIndex = 100
        '
        'rdoRight
        '
        Me.rdoRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoRight.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoRight.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoRight.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight.Image = My.Resources.Resources.rightAlign
        Me.rdoRight.Location = New System.Drawing.Point(329, 207)
        Me.rdoRight.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoRight.Name = "rdoRight"
        Me.rdoRight.Size = New System.Drawing.Size(19, 19)
        Me.rdoRight.TabIndex = 124
        Me.rdoRight.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoRight.UseVisualStyleBackColor = True
        '
        'rdoCenter
        '
        Me.rdoCenter.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoCenter.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCenter.Checked = True
        Me.rdoCenter.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCenter.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter.Image = My.Resources.Resources.centerAlign
        Me.rdoCenter.Location = New System.Drawing.Point(310, 207)
        Me.rdoCenter.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoCenter.Name = "rdoCenter"
        Me.rdoCenter.Size = New System.Drawing.Size(19, 19)
        Me.rdoCenter.TabIndex = 123
        Me.rdoCenter.TabStop = True
        Me.rdoCenter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoCenter.UseVisualStyleBackColor = True
        '
        'rdoLeft
        '
        Me.rdoLeft.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoLeft.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoLeft.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft.Image = My.Resources.Resources.leftAlign
        Me.rdoLeft.Location = New System.Drawing.Point(291, 207)
        Me.rdoLeft.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoLeft.Name = "rdoLeft"
        Me.rdoLeft.Size = New System.Drawing.Size(19, 19)
        Me.rdoLeft.TabIndex = 122
        Me.rdoLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoLeft.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.N_GSTS
        Me.PictureBox1.Location = New System.Drawing.Point(70, 64)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(86, 69)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 40
        Me.PictureBox1.TabStop = False
        '
        'RectangleBackground
        '
        Me.RectangleBackground.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleBackground.BackColor = System.Drawing.Color.White
        Me.RectangleBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RectangleBackground.Location = New System.Drawing.Point(0, 27)
        Me.RectangleBackground.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.RectangleBackground.Name = "RectangleBackground"
        Me.RectangleBackground.Size = New System.Drawing.Size(460, 225)
        Me.RectangleBackground.TabIndex = 48
        Me.RectangleBackground.TabStop = False
        '
        'chkDotted
        '
        Me.chkDotted.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkDotted.BackColor = System.Drawing.Color.Transparent
        Me.chkDotted.Location = New System.Drawing.Point(7, 233)
        Me.chkDotted.Name = "chkDotted"
        Me.chkDotted.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDotted.Size = New System.Drawing.Size(158, 17)
        Me.chkDotted.TabIndex = 114
        Me.chkDotted.Text = "Dotted"
        Me.chkDotted.UseVisualStyleBackColor = False
        '
        'pnlScale
        '
        Me.pnlScale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlScale.Controls.Add(Me.txtFactor03)
        Me.pnlScale.Controls.Add(Me.scaleBar03)
        Me.pnlScale.Controls.Add(Me.scaleBar)
        Me.pnlScale.Controls.Add(Me.txtFactor)
        Me.pnlScale.Controls.Add(Me.Label1)
        Me.pnlScale.Controls.Add(Me.chkAutomaticScale)
        Me.pnlScale.Location = New System.Drawing.Point(0, 255)
        Me.pnlScale.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlScale.Name = "pnlScale"
        Me.pnlScale.Size = New System.Drawing.Size(407, 45)
        Me.pnlScale.TabIndex = 50
        '
        'txtFactor03
        '
        Me.txtFactor03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFactor03.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFactor03.Location = New System.Drawing.Point(271, 8)
        Me.txtFactor03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtFactor03.Name = "txtFactor03"
        Me.txtFactor03.Size = New System.Drawing.Size(38, 22)
        Me.txtFactor03.TabIndex = 1001
        Me.txtFactor03.Text = "1.0"
        Me.txtFactor03.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'scaleBar03
        '
        Me.scaleBar03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scaleBar03.LargeChange = 100
        Me.scaleBar03.Location = New System.Drawing.Point(2, 0)
        Me.scaleBar03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.scaleBar03.Maximum = 5000
        Me.scaleBar03.Minimum = 100
        Me.scaleBar03.Name = "scaleBar03"
        Me.scaleBar03.Size = New System.Drawing.Size(268, 45)
        Me.scaleBar03.SmallChange = 100
        Me.scaleBar03.TabIndex = 1000
        Me.scaleBar03.TickFrequency = 250
        Me.scaleBar03.Value = 1000
        '
        'pnlPreviewSettings
        '
        Me.pnlPreviewSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreviewSettings.Controls.Add(Me.nmrAddForm03)
        Me.pnlPreviewSettings.Controls.Add(Me.lblNmrAddForm03)
        Me.pnlPreviewSettings.Controls.Add(Me.lblHorizontalMove)
        Me.pnlPreviewSettings.Controls.Add(Me.lblVerticalTextSpacing)
        Me.pnlPreviewSettings.Controls.Add(Me.lblFontSize)
        Me.pnlPreviewSettings.Controls.Add(Me.lblSymbolMargin)
        Me.pnlPreviewSettings.Controls.Add(Me.nmrHorizontalMove)
        Me.pnlPreviewSettings.Controls.Add(Me.nmrVerticalTextSpacing)
        Me.pnlPreviewSettings.Controls.Add(Me.nmrFontSize)
        Me.pnlPreviewSettings.Controls.Add(Me.nmrSymbolMargin)
        Me.pnlPreviewSettings.Location = New System.Drawing.Point(464, 27)
        Me.pnlPreviewSettings.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pnlPreviewSettings.Name = "pnlPreviewSettings"
        Me.pnlPreviewSettings.Size = New System.Drawing.Size(107, 155)
        Me.pnlPreviewSettings.TabIndex = 51
        '
        'nmrAddForm03
        '
        Me.nmrAddForm03.Location = New System.Drawing.Point(0, 14)
        Me.nmrAddForm03.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nmrAddForm03.Name = "nmrAddForm03"
        Me.nmrAddForm03.Size = New System.Drawing.Size(107, 20)
        Me.nmrAddForm03.TabIndex = 88
        '
        'lblNmrAddForm03
        '
        Me.lblNmrAddForm03.BackColor = System.Drawing.SystemColors.Control
        Me.lblNmrAddForm03.Location = New System.Drawing.Point(1, 0)
        Me.lblNmrAddForm03.Name = "lblNmrAddForm03"
        Me.lblNmrAddForm03.Size = New System.Drawing.Size(103, 13)
        Me.lblNmrAddForm03.TabIndex = 89
        Me.lblNmrAddForm03.Text = "more Formation"
        Me.lblNmrAddForm03.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblHorizontalMove
        '
        Me.lblHorizontalMove.AutoSize = True
        Me.lblHorizontalMove.Location = New System.Drawing.Point(-2, 120)
        Me.lblHorizontalMove.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblHorizontalMove.Name = "lblHorizontalMove"
        Me.lblHorizontalMove.Size = New System.Drawing.Size(83, 13)
        Me.lblHorizontalMove.TabIndex = 7
        Me.lblHorizontalMove.Text = "Horizontal move"
        '
        'lblVerticalTextSpacing
        '
        Me.lblVerticalTextSpacing.AutoSize = True
        Me.lblVerticalTextSpacing.Location = New System.Drawing.Point(-2, 79)
        Me.lblVerticalTextSpacing.Name = "lblVerticalTextSpacing"
        Me.lblVerticalTextSpacing.Size = New System.Drawing.Size(102, 13)
        Me.lblVerticalTextSpacing.TabIndex = 6
        Me.lblVerticalTextSpacing.Text = "Vertical text spacing"
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.Location = New System.Drawing.Point(-2, 40)
        Me.lblFontSize.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(49, 13)
        Me.lblFontSize.TabIndex = 5
        Me.lblFontSize.Text = "Font size"
        '
        'lblSymbolMargin
        '
        Me.lblSymbolMargin.AutoSize = True
        Me.lblSymbolMargin.Location = New System.Drawing.Point(-2, 1)
        Me.lblSymbolMargin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSymbolMargin.Name = "lblSymbolMargin"
        Me.lblSymbolMargin.Size = New System.Drawing.Size(75, 13)
        Me.lblSymbolMargin.TabIndex = 4
        Me.lblSymbolMargin.Text = "Symbol margin"
        '
        'nmrHorizontalMove
        '
        Me.nmrHorizontalMove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrHorizontalMove.DecimalPlaces = 1
        Me.nmrHorizontalMove.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nmrHorizontalMove.Location = New System.Drawing.Point(0, 135)
        Me.nmrHorizontalMove.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.nmrHorizontalMove.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nmrHorizontalMove.Name = "nmrHorizontalMove"
        Me.nmrHorizontalMove.Size = New System.Drawing.Size(107, 20)
        Me.nmrHorizontalMove.TabIndex = 203
        '
        'nmrVerticalTextSpacing
        '
        Me.nmrVerticalTextSpacing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrVerticalTextSpacing.DecimalPlaces = 2
        Me.nmrVerticalTextSpacing.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nmrVerticalTextSpacing.Location = New System.Drawing.Point(0, 94)
        Me.nmrVerticalTextSpacing.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.nmrVerticalTextSpacing.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmrVerticalTextSpacing.Minimum = New Decimal(New Integer() {3, 0, 0, 65536})
        Me.nmrVerticalTextSpacing.Name = "nmrVerticalTextSpacing"
        Me.nmrVerticalTextSpacing.Size = New System.Drawing.Size(107, 20)
        Me.nmrVerticalTextSpacing.TabIndex = 202
        Me.nmrVerticalTextSpacing.Value = New Decimal(New Integer() {3, 0, 0, 65536})
        '
        'nmrFontSize
        '
        Me.nmrFontSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrFontSize.Location = New System.Drawing.Point(0, 55)
        Me.nmrFontSize.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.nmrFontSize.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nmrFontSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmrFontSize.Name = "nmrFontSize"
        Me.nmrFontSize.Size = New System.Drawing.Size(107, 20)
        Me.nmrFontSize.TabIndex = 201
        Me.nmrFontSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nmrSymbolMargin
        '
        Me.nmrSymbolMargin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nmrSymbolMargin.Location = New System.Drawing.Point(0, 15)
        Me.nmrSymbolMargin.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.nmrSymbolMargin.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nmrSymbolMargin.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nmrSymbolMargin.Name = "nmrSymbolMargin"
        Me.nmrSymbolMargin.Size = New System.Drawing.Size(107, 20)
        Me.nmrSymbolMargin.TabIndex = 200
        '
        'pnlPreview
        '
        Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreview.Controls.Add(Me.pnlPreviewSettings)
        Me.pnlPreview.Controls.Add(Me.labelTest)
        Me.pnlPreview.Controls.Add(Me.RectangleBackground)
        Me.pnlPreview.Controls.Add(Me.pnlScale)
        Me.pnlPreview.Controls.Add(Me.pnlAbout)
        Me.pnlPreview.Controls.Add(Me.myToolStrip)
        Me.pnlPreview.Location = New System.Drawing.Point(9, 334)
        Me.pnlPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(571, 290)
        Me.pnlPreview.TabIndex = 52
        '
        'pnlAbout
        '
        Me.pnlAbout.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAbout.Controls.Add(Me.lblDescription)
        Me.pnlAbout.Controls.Add(Me.PictureBox1)
        Me.pnlAbout.Location = New System.Drawing.Point(407, 119)
        Me.pnlAbout.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlAbout.Name = "pnlAbout"
        Me.pnlAbout.Size = New System.Drawing.Size(174, 179)
        Me.pnlAbout.TabIndex = 52
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.lblDescription.Location = New System.Drawing.Point(4, 136)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(52, 12)
        Me.lblDescription.TabIndex = 41
        Me.lblDescription.Text = "Description"
        '
        'CustomMenuStrip
        '
        Me.CustomMenuStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CustomMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.CustomMenuStrip.Name = "CustomMenuStrip"
        Me.CustomMenuStrip.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.CustomMenuStrip.Size = New System.Drawing.Size(590, 24)
        Me.CustomMenuStrip.TabIndex = 53
        Me.CustomMenuStrip.Text = "CustomMenuStrip"
        '
        'tabEditors
        '
        Me.tabEditors.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.tabEditors.Controls.Add(Me.tabRegl5200203)
        Me.tabEditors.Controls.Add(Me.tabSymbolEditor)
        Me.tabEditors.Controls.Add(Me.tabKartuschenEditor)
        Me.tabEditors.Controls.Add(Me.tabPersBergUebersicht)
        Me.tabEditors.ItemSize = New System.Drawing.Size(76, 18)
        Me.tabEditors.Location = New System.Drawing.Point(5, 26)
        Me.tabEditors.Margin = New System.Windows.Forms.Padding(2)
        Me.tabEditors.Name = "tabEditors"
        Me.tabEditors.SelectedIndex = 0
        Me.tabEditors.Size = New System.Drawing.Size(579, 308)
        Me.tabEditors.TabIndex = 1
        '
        'tabRegl5200203
        '
        Me.tabRegl5200203.Controls.Add(Me.chkLogFo03)
        Me.tabRegl5200203.Controls.Add(Me.chkStabFo03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboColorStyleBabs03)
        Me.tabRegl5200203.Controls.Add(Me.cmboColorStyleBabs03)
        Me.tabRegl5200203.Controls.Add(Me.btnDate03)
        Me.tabRegl5200203.Controls.Add(Me.nmrVertikalFreitext03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboCondition03)
        Me.tabRegl5200203.Controls.Add(Me.cmboCondition03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboColorStyle03)
        Me.tabRegl5200203.Controls.Add(Me.cmboColorStyle03)
        Me.tabRegl5200203.Controls.Add(Me.txtMT)
        Me.tabRegl5200203.Controls.Add(Me.txtMunderB)
        Me.tabRegl5200203.Controls.Add(Me.txtMB)
        Me.tabRegl5200203.Controls.Add(Me.txtRT)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboTypeGroup03)
        Me.tabRegl5200203.Controls.Add(Me.cmboStructureGroup03)
        Me.tabRegl5200203.Controls.Add(Me.txtRBedge)
        Me.tabRegl5200203.Controls.Add(Me.txtRB)
        Me.tabRegl5200203.Controls.Add(Me.txtRM)
        Me.tabRegl5200203.Controls.Add(Me.rdoRight03)
        Me.tabRegl5200203.Controls.Add(Me.rdoCenter03)
        Me.tabRegl5200203.Controls.Add(Me.rdoLeft03)
        Me.tabRegl5200203.Controls.Add(Me.chkDotted03)
        Me.tabRegl5200203.Controls.Add(Me.chkStab03)
        Me.tabRegl5200203.Controls.Add(Me.btnAll03)
        Me.tabRegl5200203.Controls.Add(Me.btnSearch03)
        Me.tabRegl5200203.Controls.Add(Me.cmboSymbol03)
        Me.tabRegl5200203.Controls.Add(Me.txtSearch03)
        Me.tabRegl5200203.Controls.Add(Me.txtLBedge)
        Me.tabRegl5200203.Controls.Add(Me.txtLB)
        Me.tabRegl5200203.Controls.Add(Me.txtLM)
        Me.tabRegl5200203.Controls.Add(Me.txtLT)
        Me.tabRegl5200203.Controls.Add(Me.txtLTedge)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboRTedge)
        Me.tabRegl5200203.Controls.Add(Me.cmboRTedge)
        Me.tabRegl5200203.Controls.Add(Me.cmboStructure03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboStructure03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboHierarchy03)
        Me.tabRegl5200203.Controls.Add(Me.lblCmboForm03)
        Me.tabRegl5200203.Controls.Add(Me.cmboHierarchy03)
        Me.tabRegl5200203.Controls.Add(Me.cmboForm03)
        Me.tabRegl5200203.Controls.Add(Me.ShapeContainer4)
        Me.tabRegl5200203.Location = New System.Drawing.Point(4, 22)
        Me.tabRegl5200203.Name = "tabRegl5200203"
        Me.tabRegl5200203.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRegl5200203.Size = New System.Drawing.Size(571, 282)
        Me.tabRegl5200203.TabIndex = 2
        Me.tabRegl5200203.Text = "Regl 52.002.03"
        Me.tabRegl5200203.UseVisualStyleBackColor = True
        '
        'chkLogFo03
        '
        Me.chkLogFo03.AutoSize = True
        Me.chkLogFo03.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chkLogFo03.Location = New System.Drawing.Point(194, 182)
        Me.chkLogFo03.Name = "chkLogFo03"
        Me.chkLogFo03.Size = New System.Drawing.Size(111, 17)
        Me.chkLogFo03.TabIndex = 89
        Me.chkLogFo03.Text = "Logistik Formation"
        Me.chkLogFo03.UseVisualStyleBackColor = False
        '
        'chkStabFo03
        '
        Me.chkStabFo03.AutoSize = True
        Me.chkStabFo03.BackColor = System.Drawing.SystemColors.ControlLight
        Me.chkStabFo03.Location = New System.Drawing.Point(193, 110)
        Me.chkStabFo03.Name = "chkStabFo03"
        Me.chkStabFo03.Size = New System.Drawing.Size(97, 17)
        Me.chkStabFo03.TabIndex = 88
        Me.chkStabFo03.Text = "Stab Formation"
        Me.chkStabFo03.UseVisualStyleBackColor = False
        '
        'lblCmboColorStyleBabs03
        '
        Me.lblCmboColorStyleBabs03.Location = New System.Drawing.Point(395, 238)
        Me.lblCmboColorStyleBabs03.Name = "lblCmboColorStyleBabs03"
        Me.lblCmboColorStyleBabs03.Size = New System.Drawing.Size(170, 13)
        Me.lblCmboColorStyleBabs03.TabIndex = 87
        Me.lblCmboColorStyleBabs03.Text = "Colorstyle"
        '
        'cmboColorStyleBabs03
        '
        Me.cmboColorStyleBabs03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmboColorStyleBabs03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboColorStyleBabs03.DropDownWidth = 200
        Me.cmboColorStyleBabs03.FormattingEnabled = True
        Me.cmboColorStyleBabs03.Location = New System.Drawing.Point(398, 254)
        Me.cmboColorStyleBabs03.Name = "cmboColorStyleBabs03"
        Me.cmboColorStyleBabs03.Size = New System.Drawing.Size(167, 21)
        Me.cmboColorStyleBabs03.TabIndex = 46
        '
        'btnDate03
        '
        Me.btnDate03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDate03.BackColor = System.Drawing.Color.Transparent
        Me.btnDate03.Image = My.Resources.Resources.calendar
        Me.btnDate03.Location = New System.Drawing.Point(151, 80)
        Me.btnDate03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDate03.Name = "btnDate03"
        Me.btnDate03.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDate03.Size = New System.Drawing.Size(24, 24)
        Me.btnDate03.TabIndex = 21
        Me.btnDate03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDate03.UseVisualStyleBackColor = False
        '
        'nmrVertikalFreitext03
        '
        Me.nmrVertikalFreitext03.Location = New System.Drawing.Point(229, 207)
        Me.nmrVertikalFreitext03.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nmrVertikalFreitext03.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.nmrVertikalFreitext03.Name = "nmrVertikalFreitext03"
        Me.nmrVertikalFreitext03.Size = New System.Drawing.Size(57, 20)
        Me.nmrVertikalFreitext03.TabIndex = 32
        '
        'lblCmboCondition03
        '
        Me.lblCmboCondition03.Location = New System.Drawing.Point(6, 41)
        Me.lblCmboCondition03.Name = "lblCmboCondition03"
        Me.lblCmboCondition03.Size = New System.Drawing.Size(103, 13)
        Me.lblCmboCondition03.TabIndex = 86
        Me.lblCmboCondition03.Text = "Condition"
        '
        'cmboCondition03
        '
        Me.cmboCondition03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboCondition03.FormattingEnabled = True
        Me.cmboCondition03.Location = New System.Drawing.Point(8, 54)
        Me.cmboCondition03.Name = "cmboCondition03"
        Me.cmboCondition03.Size = New System.Drawing.Size(166, 21)
        Me.cmboCondition03.TabIndex = 19
        '
        'lblCmboColorStyle03
        '
        Me.lblCmboColorStyle03.Location = New System.Drawing.Point(395, 238)
        Me.lblCmboColorStyle03.Name = "lblCmboColorStyle03"
        Me.lblCmboColorStyle03.Size = New System.Drawing.Size(170, 13)
        Me.lblCmboColorStyle03.TabIndex = 84
        Me.lblCmboColorStyle03.Text = "Colorstyle"
        '
        'cmboColorStyle03
        '
        Me.cmboColorStyle03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmboColorStyle03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboColorStyle03.DropDownWidth = 168
        Me.cmboColorStyle03.FormattingEnabled = True
        Me.cmboColorStyle03.Location = New System.Drawing.Point(398, 254)
        Me.cmboColorStyle03.Name = "cmboColorStyle03"
        Me.cmboColorStyle03.Size = New System.Drawing.Size(167, 21)
        Me.cmboColorStyle03.TabIndex = 45
        '
        'lblCmboTypeGroup03
        '
        Me.lblCmboTypeGroup03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboTypeGroup03.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboTypeGroup03.Location = New System.Drawing.Point(191, 3)
        Me.lblCmboTypeGroup03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboTypeGroup03.Name = "lblCmboTypeGroup03"
        Me.lblCmboTypeGroup03.Size = New System.Drawing.Size(150, 13)
        Me.lblCmboTypeGroup03.TabIndex = 76
        Me.lblCmboTypeGroup03.Text = "Topic / Source"
        Me.lblCmboTypeGroup03.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmboStructureGroup03
        '
        Me.cmboStructureGroup03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboStructureGroup03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboStructureGroup03.DropDownWidth = 200
        Me.cmboStructureGroup03.FormattingEnabled = True
        Me.cmboStructureGroup03.Location = New System.Drawing.Point(194, 17)
        Me.cmboStructureGroup03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboStructureGroup03.MaxDropDownItems = 4
        Me.cmboStructureGroup03.Name = "cmboStructureGroup03"
        Me.cmboStructureGroup03.Size = New System.Drawing.Size(185, 21)
        Me.cmboStructureGroup03.TabIndex = 11
        '
        'rdoRight03
        '
        Me.rdoRight03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoRight03.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoRight03.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoRight03.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight03.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight03.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoRight03.Image = My.Resources.Resources.rightAlign
        Me.rdoRight03.Location = New System.Drawing.Point(329, 207)
        Me.rdoRight03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoRight03.Name = "rdoRight03"
        Me.rdoRight03.Size = New System.Drawing.Size(19, 19)
        Me.rdoRight03.TabIndex = 35
        Me.rdoRight03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoRight03.UseVisualStyleBackColor = True
        '
        'rdoCenter03
        '
        Me.rdoCenter03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoCenter03.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoCenter03.Checked = True
        Me.rdoCenter03.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoCenter03.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter03.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter03.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoCenter03.Image = My.Resources.Resources.centerAlign
        Me.rdoCenter03.Location = New System.Drawing.Point(310, 207)
        Me.rdoCenter03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoCenter03.Name = "rdoCenter03"
        Me.rdoCenter03.Size = New System.Drawing.Size(19, 19)
        Me.rdoCenter03.TabIndex = 34
        Me.rdoCenter03.TabStop = True
        Me.rdoCenter03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoCenter03.UseVisualStyleBackColor = True
        '
        'rdoLeft03
        '
        Me.rdoLeft03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rdoLeft03.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoLeft03.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.rdoLeft03.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft03.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft03.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rdoLeft03.Image = My.Resources.Resources.leftAlign
        Me.rdoLeft03.Location = New System.Drawing.Point(291, 207)
        Me.rdoLeft03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.rdoLeft03.Name = "rdoLeft03"
        Me.rdoLeft03.Size = New System.Drawing.Size(19, 19)
        Me.rdoLeft03.TabIndex = 33
        Me.rdoLeft03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.rdoLeft03.UseVisualStyleBackColor = True
        '
        'chkDotted03
        '
        Me.chkDotted03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDotted03.BackColor = System.Drawing.Color.Transparent
        Me.chkDotted03.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDotted03.Location = New System.Drawing.Point(12, 232)
        Me.chkDotted03.Name = "chkDotted03"
        Me.chkDotted03.Size = New System.Drawing.Size(162, 19)
        Me.chkDotted03.TabIndex = 26
        Me.chkDotted03.Text = "Dotted"
        Me.chkDotted03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDotted03.UseVisualStyleBackColor = False
        '
        'chkStab03
        '
        Me.chkStab03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkStab03.BackColor = System.Drawing.Color.Transparent
        Me.chkStab03.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStab03.Location = New System.Drawing.Point(12, 253)
        Me.chkStab03.Name = "chkStab03"
        Me.chkStab03.Size = New System.Drawing.Size(162, 19)
        Me.chkStab03.TabIndex = 27
        Me.chkStab03.Text = "Staff"
        Me.chkStab03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStab03.UseVisualStyleBackColor = False
        '
        'btnAll03
        '
        Me.btnAll03.Enabled = False
        Me.btnAll03.Image = My.Resources.Resources.reset
        Me.btnAll03.Location = New System.Drawing.Point(354, 131)
        Me.btnAll03.Name = "btnAll03"
        Me.btnAll03.Size = New System.Drawing.Size(24, 24)
        Me.btnAll03.TabIndex = 16
        Me.btnAll03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAll03.UseVisualStyleBackColor = True
        '
        'btnSearch03
        '
        Me.btnSearch03.Enabled = False
        Me.btnSearch03.Image = My.Resources.Resources.search
        Me.btnSearch03.Location = New System.Drawing.Point(329, 131)
        Me.btnSearch03.Name = "btnSearch03"
        Me.btnSearch03.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch03.TabIndex = 15
        Me.btnSearch03.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch03.UseVisualStyleBackColor = True
        '
        'cmboSymbol03
        '
        Me.cmboSymbol03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboSymbol03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboSymbol03.DropDownWidth = 365
        Me.cmboSymbol03.FormattingEnabled = True
        Me.cmboSymbol03.Location = New System.Drawing.Point(193, 155)
        Me.cmboSymbol03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboSymbol03.Name = "cmboSymbol03"
        Me.cmboSymbol03.Size = New System.Drawing.Size(185, 21)
        Me.cmboSymbol03.TabIndex = 14
        '
        'txtSearch03
        '
        Me.txtSearch03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSearch03.Location = New System.Drawing.Point(193, 133)
        Me.txtSearch03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtSearch03.MaxLength = 30
        Me.txtSearch03.Name = "txtSearch03"
        Me.txtSearch03.Size = New System.Drawing.Size(136, 20)
        Me.txtSearch03.TabIndex = 13
        '
        'lblCmboRTedge
        '
        Me.lblCmboRTedge.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboRTedge.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboRTedge.Location = New System.Drawing.Point(395, 66)
        Me.lblCmboRTedge.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboRTedge.Name = "lblCmboRTedge"
        Me.lblCmboRTedge.Size = New System.Drawing.Size(150, 13)
        Me.lblCmboRTedge.TabIndex = 50
        Me.lblCmboRTedge.Text = "Reinforced or reduced"
        Me.lblCmboRTedge.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'cmboRTedge
        '
        Me.cmboRTedge.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboRTedge.FormattingEnabled = True
        Me.cmboRTedge.Location = New System.Drawing.Point(398, 81)
        Me.cmboRTedge.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboRTedge.MaxDropDownItems = 4
        Me.cmboRTedge.Name = "cmboRTedge"
        Me.cmboRTedge.Size = New System.Drawing.Size(168, 21)
        Me.cmboRTedge.TabIndex = 40
        '
        'cmboStructure03
        '
        Me.cmboStructure03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboStructure03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboStructure03.FormattingEnabled = True
        Me.cmboStructure03.Location = New System.Drawing.Point(7, 17)
        Me.cmboStructure03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboStructure03.Name = "cmboStructure03"
        Me.cmboStructure03.Size = New System.Drawing.Size(167, 21)
        Me.cmboStructure03.TabIndex = 10
        '
        'lblCmboStructure03
        '
        Me.lblCmboStructure03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboStructure03.AutoSize = True
        Me.lblCmboStructure03.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboStructure03.Location = New System.Drawing.Point(5, 3)
        Me.lblCmboStructure03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboStructure03.Name = "lblCmboStructure03"
        Me.lblCmboStructure03.Size = New System.Drawing.Size(50, 13)
        Me.lblCmboStructure03.TabIndex = 52
        Me.lblCmboStructure03.Text = "Structure"
        '
        'lblCmboHierarchy03
        '
        Me.lblCmboHierarchy03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboHierarchy03.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboHierarchy03.Location = New System.Drawing.Point(191, 41)
        Me.lblCmboHierarchy03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboHierarchy03.Name = "lblCmboHierarchy03"
        Me.lblCmboHierarchy03.Size = New System.Drawing.Size(188, 13)
        Me.lblCmboHierarchy03.TabIndex = 49
        Me.lblCmboHierarchy03.Text = "Hierarchy"
        Me.lblCmboHierarchy03.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblCmboForm03
        '
        Me.lblCmboForm03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCmboForm03.BackColor = System.Drawing.Color.Transparent
        Me.lblCmboForm03.Location = New System.Drawing.Point(395, 3)
        Me.lblCmboForm03.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCmboForm03.Name = "lblCmboForm03"
        Me.lblCmboForm03.Size = New System.Drawing.Size(172, 13)
        Me.lblCmboForm03.TabIndex = 48
        Me.lblCmboForm03.Text = "Basic form"
        '
        'cmboHierarchy03
        '
        Me.cmboHierarchy03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboHierarchy03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboHierarchy03.FormattingEnabled = True
        Me.cmboHierarchy03.Location = New System.Drawing.Point(194, 54)
        Me.cmboHierarchy03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboHierarchy03.Name = "cmboHierarchy03"
        Me.cmboHierarchy03.Size = New System.Drawing.Size(185, 21)
        Me.cmboHierarchy03.TabIndex = 30
        '
        'cmboForm03
        '
        Me.cmboForm03.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmboForm03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmboForm03.DropDownWidth = 180
        Me.cmboForm03.FormattingEnabled = True
        Me.cmboForm03.Location = New System.Drawing.Point(398, 17)
        Me.cmboForm03.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.cmboForm03.Name = "cmboForm03"
        Me.cmboForm03.Size = New System.Drawing.Size(168, 21)
        Me.cmboForm03.TabIndex = 12
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShapeLog, Me.LineShapeStab, Me.LineShape2, Me.RectangleShape2})
        Me.ShapeContainer4.Size = New System.Drawing.Size(565, 276)
        Me.ShapeContainer4.TabIndex = 58
        Me.ShapeContainer4.TabStop = False
        '
        'LineShapeLog
        '
        Me.LineShapeLog.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.LineShapeLog.BorderWidth = 3
        Me.LineShapeLog.Name = "LineShapeLog"
        Me.LineShapeLog.X1 = 176
        Me.LineShapeLog.X2 = 388
        Me.LineShapeLog.Y1 = 175
        Me.LineShapeLog.Y2 = 175
        '
        'LineShapeStab
        '
        Me.LineShapeStab.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.LineShapeStab.BorderWidth = 3
        Me.LineShapeStab.Name = "LineShapeStab"
        Me.LineShapeStab.X1 = 177
        Me.LineShapeStab.X2 = 389
        Me.LineShapeStab.Y1 = 126
        Me.LineShapeStab.Y2 = 126
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.LineShape2.BorderWidth = 3
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 177
        Me.LineShape2.X2 = 177
        Me.LineShape2.Y1 = 191
        Me.LineShape2.Y2 = 281
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BackColor = System.Drawing.Color.Transparent
        Me.RectangleShape2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.RectangleShape2.BorderWidth = 3
        Me.RectangleShape2.FillColor = System.Drawing.SystemColors.ControlLight
        Me.RectangleShape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.RectangleShape2.Location = New System.Drawing.Point(177, 102)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(211, 96)
        '
        'tabSymbolEditor
        '
        Me.tabSymbolEditor.Controls.Add(Me.chkTarn)
        Me.tabSymbolEditor.Controls.Add(Me.nmrVertikalFreitext)
        Me.tabSymbolEditor.Controls.Add(Me.btnAll)
        Me.tabSymbolEditor.Controls.Add(Me.btnSearch)
        Me.tabSymbolEditor.Controls.Add(Me.lblSearch)
        Me.tabSymbolEditor.Controls.Add(Me.txtSearch)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtF)
        Me.tabSymbolEditor.Controls.Add(Me.rdoRight)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtE)
        Me.tabSymbolEditor.Controls.Add(Me.chkDotted)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtD)
        Me.tabSymbolEditor.Controls.Add(Me.txtD)
        Me.tabSymbolEditor.Controls.Add(Me.rdoCenter)
        Me.tabSymbolEditor.Controls.Add(Me.txtE)
        Me.tabSymbolEditor.Controls.Add(Me.cmboType)
        Me.tabSymbolEditor.Controls.Add(Me.txtF)
        Me.tabSymbolEditor.Controls.Add(Me.rdoLeft)
        Me.tabSymbolEditor.Controls.Add(Me.txtG)
        Me.tabSymbolEditor.Controls.Add(Me.txtH)
        Me.tabSymbolEditor.Controls.Add(Me.txtJ)
        Me.tabSymbolEditor.Controls.Add(Me.lblCmboType)
        Me.tabSymbolEditor.Controls.Add(Me.lblCmboHierarchy)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtG)
        Me.tabSymbolEditor.Controls.Add(Me.lblCmboForm)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtK)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtH)
        Me.tabSymbolEditor.Controls.Add(Me.btnDate)
        Me.tabSymbolEditor.Controls.Add(Me.lblTxtJ)
        Me.tabSymbolEditor.Controls.Add(Me.cmboSymbol)
        Me.tabSymbolEditor.Controls.Add(Me.txtK)
        Me.tabSymbolEditor.Controls.Add(Me.cmboHierarchy)
        Me.tabSymbolEditor.Controls.Add(Me.chkStab)
        Me.tabSymbolEditor.Controls.Add(Me.cmboForm)
        Me.tabSymbolEditor.Controls.Add(Me.ShapeContainer2)
        Me.tabSymbolEditor.Location = New System.Drawing.Point(4, 22)
        Me.tabSymbolEditor.Margin = New System.Windows.Forms.Padding(2)
        Me.tabSymbolEditor.Name = "tabSymbolEditor"
        Me.tabSymbolEditor.Padding = New System.Windows.Forms.Padding(2)
        Me.tabSymbolEditor.Size = New System.Drawing.Size(571, 282)
        Me.tabSymbolEditor.TabIndex = 0
        Me.tabSymbolEditor.Text = "Symbol Editor"
        Me.tabSymbolEditor.UseVisualStyleBackColor = True
        '
        'chkTarn
        '
        Me.chkTarn.AutoSize = True
        Me.chkTarn.Location = New System.Drawing.Point(420, 20)
        Me.chkTarn.Name = "chkTarn"
        Me.chkTarn.Size = New System.Drawing.Size(88, 17)
        Me.chkTarn.TabIndex = 102
        Me.chkTarn.Text = "Camouflaged"
        Me.chkTarn.UseVisualStyleBackColor = True
        '
        'nmrVertikalFreitext
        '
        Me.nmrVertikalFreitext.Location = New System.Drawing.Point(229, 207)
        Me.nmrVertikalFreitext.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nmrVertikalFreitext.Minimum = New Decimal(New Integer() {25, 0, 0, -2147483648})
        Me.nmrVertikalFreitext.Name = "nmrVertikalFreitext"
        Me.nmrVertikalFreitext.Size = New System.Drawing.Size(57, 20)
        Me.nmrVertikalFreitext.TabIndex = 121
        '
        'btnAll
        '
        Me.btnAll.Enabled = False
        Me.btnAll.Image = My.Resources.Resources.reset
        Me.btnAll.Location = New System.Drawing.Point(363, 113)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(24, 24)
        Me.btnAll.TabIndex = 106
        Me.btnAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAll.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Enabled = False
        Me.btnSearch.Image = My.Resources.Resources.search
        Me.btnSearch.Location = New System.Drawing.Point(338, 113)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch.TabIndex = 105
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSearch.AutoSize = True
        Me.lblSearch.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblSearch.Location = New System.Drawing.Point(199, 100)
        Me.lblSearch.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(74, 13)
        Me.lblSearch.TabIndex = 52
        Me.lblSearch.Text = "Search / Filter"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtSearch.Location = New System.Drawing.Point(202, 116)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(131, 20)
        Me.txtSearch.TabIndex = 103
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(2, 2)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineStab, Me.RectangleShape1})
        Me.ShapeContainer2.Size = New System.Drawing.Size(567, 278)
        Me.ShapeContainer2.TabIndex = 50
        Me.ShapeContainer2.TabStop = False
        '
        'tabKartuschenEditor
        '
        Me.tabKartuschenEditor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabKartuschenEditor.Controls.Add(Me.kartTabEditor)
        Me.tabKartuschenEditor.Location = New System.Drawing.Point(4, 22)
        Me.tabKartuschenEditor.Margin = New System.Windows.Forms.Padding(2)
        Me.tabKartuschenEditor.Name = "tabKartuschenEditor"
        Me.tabKartuschenEditor.Padding = New System.Windows.Forms.Padding(2)
        Me.tabKartuschenEditor.Size = New System.Drawing.Size(571, 282)
        Me.tabKartuschenEditor.TabIndex = 1
        Me.tabKartuschenEditor.Text = "Kartuschen Editor"
        Me.tabKartuschenEditor.UseVisualStyleBackColor = True
        '
        'kartTabEditor
        '
        Me.kartTabEditor.Controls.Add(Me.kartMilTab)
        Me.kartTabEditor.Controls.Add(Me.kartBabsTab)
        Me.kartTabEditor.Location = New System.Drawing.Point(-1, -1)
        Me.kartTabEditor.Name = "kartTabEditor"
        Me.kartTabEditor.SelectedIndex = 0
        Me.kartTabEditor.Size = New System.Drawing.Size(575, 283)
        Me.kartTabEditor.TabIndex = 300
        '
        'kartMilTab
        '
        Me.kartMilTab.Controls.Add(Me.btnDateUebungsDatum)
        Me.kartMilTab.Controls.Add(Me.cmboVertKlassifizierung2)
        Me.kartMilTab.Controls.Add(Me.cmboVertKlassifizierung1)
        Me.kartMilTab.Controls.Add(Me.txtOrtDatum)
        Me.kartMilTab.Controls.Add(Me.txtUebungsbezeichnung)
        Me.kartMilTab.Controls.Add(Me.txtDokumentBezeichnung)
        Me.kartMilTab.Controls.Add(Me.txtBeilageBezeichnung)
        Me.kartMilTab.Controls.Add(Me.txtMassstabBezeichnung)
        Me.kartMilTab.Controls.Add(Me.txtBlindZeile3)
        Me.kartMilTab.Controls.Add(Me.txtTruppenBezeichnung)
        Me.kartMilTab.Controls.Add(Me.txtBlindZeile1)
        Me.kartMilTab.Controls.Add(Me.txtDeckName)
        Me.kartMilTab.Controls.Add(Me.txtBlindZeile2)
        Me.kartMilTab.Controls.Add(Me.txtKartuschenUmschreibung)
        Me.kartMilTab.Controls.Add(Me.txtUebungsDatum)
        Me.kartMilTab.Controls.Add(Me.txtUebungsOrganisation)
        Me.kartMilTab.Controls.Add(Me.txtKursBezeichnung)
        Me.kartMilTab.Controls.Add(Me.ShapeContainer5)
        Me.kartMilTab.Location = New System.Drawing.Point(4, 22)
        Me.kartMilTab.Name = "kartMilTab"
        Me.kartMilTab.Padding = New System.Windows.Forms.Padding(3)
        Me.kartMilTab.Size = New System.Drawing.Size(567, 257)
        Me.kartMilTab.TabIndex = 0
        Me.kartMilTab.Text = "Verteidigung"
        Me.kartMilTab.UseVisualStyleBackColor = True
        '
        'btnDateUebungsDatum
        '
        Me.btnDateUebungsDatum.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateUebungsDatum.BackColor = System.Drawing.Color.Transparent
        Me.btnDateUebungsDatum.Image = My.Resources.Resources.calendar
        Me.btnDateUebungsDatum.Location = New System.Drawing.Point(190, 1)
        Me.btnDateUebungsDatum.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateUebungsDatum.Name = "btnDateUebungsDatum"
        Me.btnDateUebungsDatum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateUebungsDatum.Size = New System.Drawing.Size(24, 24)
        Me.btnDateUebungsDatum.TabIndex = 325
        Me.btnDateUebungsDatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateUebungsDatum.UseVisualStyleBackColor = False
        '
        'cmboVertKlassifizierung2
        '
        Me.cmboVertKlassifizierung2.FormattingEnabled = True
        Me.cmboVertKlassifizierung2.Location = New System.Drawing.Point(374, 68)
        Me.cmboVertKlassifizierung2.Name = "cmboVertKlassifizierung2"
        Me.cmboVertKlassifizierung2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboVertKlassifizierung2.Size = New System.Drawing.Size(184, 21)
        Me.cmboVertKlassifizierung2.TabIndex = 323
        '
        'cmboVertKlassifizierung1
        '
        Me.cmboVertKlassifizierung1.FormattingEnabled = True
        Me.cmboVertKlassifizierung1.Location = New System.Drawing.Point(374, 2)
        Me.cmboVertKlassifizierung1.Name = "cmboVertKlassifizierung1"
        Me.cmboVertKlassifizierung1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboVertKlassifizierung1.Size = New System.Drawing.Size(184, 21)
        Me.cmboVertKlassifizierung1.TabIndex = 320
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer5.Size = New System.Drawing.Size(561, 251)
        Me.ShapeContainer5.TabIndex = 4
        Me.ShapeContainer5.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = -8
        Me.LineShape1.X2 = 746
        Me.LineShape1.Y1 = 63
        Me.LineShape1.Y2 = 63
        '
        'kartBabsTab
        '
        Me.kartBabsTab.Controls.Add(Me.babsTab)
        Me.kartBabsTab.Location = New System.Drawing.Point(4, 22)
        Me.kartBabsTab.Name = "kartBabsTab"
        Me.kartBabsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.kartBabsTab.Size = New System.Drawing.Size(567, 257)
        Me.kartBabsTab.TabIndex = 1
        Me.kartBabsTab.Text = "BABS"
        Me.kartBabsTab.UseVisualStyleBackColor = True
        '
        'babsTab
        '
        Me.babsTab.Controls.Add(Me.babsFuehrungsTab)
        Me.babsTab.Controls.Add(Me.babsNachrichtenTab)
        Me.babsTab.Controls.Add(Me.babsDiverseTab)
        Me.babsTab.Location = New System.Drawing.Point(0, 0)
        Me.babsTab.Name = "babsTab"
        Me.babsTab.SelectedIndex = 0
        Me.babsTab.Size = New System.Drawing.Size(567, 264)
        Me.babsTab.TabIndex = 400
        '
        'babsFuehrungsTab
        '
        Me.babsFuehrungsTab.Controls.Add(Me.btnDateKartenfuehrungsphaseBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.btnDateEreignisphaseBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.cmboKlassifizierungBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.TextBox9)
        Me.babsFuehrungsTab.Controls.Add(Me.txtKartenfuehrungsphaseBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtEreignisphaseBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtKartenfuehrungBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.TextBox3)
        Me.babsFuehrungsTab.Controls.Add(Me.TextBox4)
        Me.babsFuehrungsTab.Controls.Add(Me.TextBox5)
        Me.babsFuehrungsTab.Controls.Add(Me.txtKarteBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtFuehrungskarteBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtUebungsnameBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtLagezentrumBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.txtStabBabsFuehrung)
        Me.babsFuehrungsTab.Controls.Add(Me.ShapeContainer6)
        Me.babsFuehrungsTab.Location = New System.Drawing.Point(4, 22)
        Me.babsFuehrungsTab.Name = "babsFuehrungsTab"
        Me.babsFuehrungsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.babsFuehrungsTab.Size = New System.Drawing.Size(559, 238)
        Me.babsFuehrungsTab.TabIndex = 1
        Me.babsFuehrungsTab.Text = "Führungskarte"
        Me.babsFuehrungsTab.UseVisualStyleBackColor = True
        '
        'btnDateKartenfuehrungsphaseBabsFuehrung
        '
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.BackColor = System.Drawing.Color.Transparent
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Image = My.Resources.Resources.calendar
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Location = New System.Drawing.Point(451, 188)
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Name = "btnDateKartenfuehrungsphaseBabsFuehrung"
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.Size = New System.Drawing.Size(24, 24)
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.TabIndex = 411
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateKartenfuehrungsphaseBabsFuehrung.UseVisualStyleBackColor = False
        '
        'btnDateEreignisphaseBabsFuehrung
        '
        Me.btnDateEreignisphaseBabsFuehrung.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateEreignisphaseBabsFuehrung.BackColor = System.Drawing.Color.Transparent
        Me.btnDateEreignisphaseBabsFuehrung.Image = My.Resources.Resources.calendar
        Me.btnDateEreignisphaseBabsFuehrung.Location = New System.Drawing.Point(451, 163)
        Me.btnDateEreignisphaseBabsFuehrung.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateEreignisphaseBabsFuehrung.Name = "btnDateEreignisphaseBabsFuehrung"
        Me.btnDateEreignisphaseBabsFuehrung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateEreignisphaseBabsFuehrung.Size = New System.Drawing.Size(24, 24)
        Me.btnDateEreignisphaseBabsFuehrung.TabIndex = 410
        Me.btnDateEreignisphaseBabsFuehrung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateEreignisphaseBabsFuehrung.UseVisualStyleBackColor = False
        '
        'cmboKlassifizierungBabsFuehrung
        '
        Me.cmboKlassifizierungBabsFuehrung.FormattingEnabled = True
        Me.cmboKlassifizierungBabsFuehrung.Location = New System.Drawing.Point(195, 5)
        Me.cmboKlassifizierungBabsFuehrung.Name = "cmboKlassifizierungBabsFuehrung"
        Me.cmboKlassifizierungBabsFuehrung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboKlassifizierungBabsFuehrung.Size = New System.Drawing.Size(184, 21)
        Me.cmboKlassifizierungBabsFuehrung.TabIndex = 401
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox9.Location = New System.Drawing.Point(6, 118)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(140, 14)
        Me.TextBox9.TabIndex = 24
        Me.TextBox9.TabStop = False
        Me.TextBox9.Text = "Führungskarte"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TextBox3.Location = New System.Drawing.Point(6, 217)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(180, 14)
        Me.TextBox3.TabIndex = 20
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = "Kartenführung"
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TextBox4.Location = New System.Drawing.Point(6, 192)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(180, 14)
        Me.TextBox4.TabIndex = 19
        Me.TextBox4.TabStop = False
        Me.TextBox4.Text = "Kartenführungsphase"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(6, 167)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(180, 14)
        Me.TextBox5.TabIndex = 18
        Me.TextBox5.TabStop = False
        Me.TextBox5.Text = "Ereignisphase"
        '
        'ShapeContainer6
        '
        Me.ShapeContainer6.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer6.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer6.Name = "ShapeContainer6"
        Me.ShapeContainer6.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape12, Me.LineShape11, Me.LineShape10, Me.LineShape9})
        Me.ShapeContainer6.Size = New System.Drawing.Size(553, 232)
        Me.ShapeContainer6.TabIndex = 17
        Me.ShapeContainer6.TabStop = False
        '
        'LineShape12
        '
        Me.LineShape12.Name = "LineShape12"
        Me.LineShape12.X1 = -3
        Me.LineShape12.X2 = 558
        Me.LineShape12.Y1 = 184
        Me.LineShape12.Y2 = 184
        '
        'LineShape11
        '
        Me.LineShape11.Name = "LineShape11"
        Me.LineShape11.X1 = 245
        Me.LineShape11.X2 = 245
        Me.LineShape11.Y1 = 160
        Me.LineShape11.Y2 = 233
        '
        'LineShape10
        '
        Me.LineShape10.Name = "LineShape10"
        Me.LineShape10.X1 = -5
        Me.LineShape10.X2 = 556
        Me.LineShape10.Y1 = 159
        Me.LineShape10.Y2 = 159
        '
        'LineShape9
        '
        Me.LineShape9.Name = "LineShape9"
        Me.LineShape9.X1 = -5
        Me.LineShape9.X2 = 556
        Me.LineShape9.Y1 = 209
        Me.LineShape9.Y2 = 209
        '
        'babsNachrichtenTab
        '
        Me.babsNachrichtenTab.Controls.Add(Me.btnDateKartenfuehrungZeitBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.btnDateEreigniszeitBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.cmboKlassifizierungBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.TextBox10)
        Me.babsNachrichtenTab.Controls.Add(Me.TextBox6)
        Me.babsNachrichtenTab.Controls.Add(Me.TextBox7)
        Me.babsNachrichtenTab.Controls.Add(Me.TextBox8)
        Me.babsNachrichtenTab.Controls.Add(Me.ShapeContainer7)
        Me.babsNachrichtenTab.Controls.Add(Me.txtEreigniszeitBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtNamenskuerzelBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtKartenfuehrungZeitBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtPhaseBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtKarteBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtNachrichtenkarteBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtUebungsnameBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtLagezentrumBabsNachrichten)
        Me.babsNachrichtenTab.Controls.Add(Me.txtStabBabsNachrichten)
        Me.babsNachrichtenTab.Location = New System.Drawing.Point(4, 22)
        Me.babsNachrichtenTab.Name = "babsNachrichtenTab"
        Me.babsNachrichtenTab.Padding = New System.Windows.Forms.Padding(3)
        Me.babsNachrichtenTab.Size = New System.Drawing.Size(559, 238)
        Me.babsNachrichtenTab.TabIndex = 2
        Me.babsNachrichtenTab.Text = "Nachrichtenkarte"
        Me.babsNachrichtenTab.UseVisualStyleBackColor = True
        '
        'btnDateKartenfuehrungZeitBabsNachrichten
        '
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateKartenfuehrungZeitBabsNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Image = My.Resources.Resources.calendar
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Location = New System.Drawing.Point(451, 186)
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Name = "btnDateKartenfuehrungZeitBabsNachrichten"
        Me.btnDateKartenfuehrungZeitBabsNachrichten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateKartenfuehrungZeitBabsNachrichten.Size = New System.Drawing.Size(24, 24)
        Me.btnDateKartenfuehrungZeitBabsNachrichten.TabIndex = 431
        Me.btnDateKartenfuehrungZeitBabsNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateKartenfuehrungZeitBabsNachrichten.UseVisualStyleBackColor = False
        '
        'btnDateEreigniszeitBabsNachrichten
        '
        Me.btnDateEreigniszeitBabsNachrichten.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateEreigniszeitBabsNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.btnDateEreigniszeitBabsNachrichten.Image = My.Resources.Resources.calendar
        Me.btnDateEreigniszeitBabsNachrichten.Location = New System.Drawing.Point(451, 140)
        Me.btnDateEreigniszeitBabsNachrichten.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateEreigniszeitBabsNachrichten.Name = "btnDateEreigniszeitBabsNachrichten"
        Me.btnDateEreigniszeitBabsNachrichten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateEreigniszeitBabsNachrichten.Size = New System.Drawing.Size(24, 24)
        Me.btnDateEreigniszeitBabsNachrichten.TabIndex = 430
        Me.btnDateEreigniszeitBabsNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateEreigniszeitBabsNachrichten.UseVisualStyleBackColor = False
        '
        'cmboKlassifizierungBabsNachrichten
        '
        Me.cmboKlassifizierungBabsNachrichten.FormattingEnabled = True
        Me.cmboKlassifizierungBabsNachrichten.Location = New System.Drawing.Point(195, 5)
        Me.cmboKlassifizierungBabsNachrichten.Name = "cmboKlassifizierungBabsNachrichten"
        Me.cmboKlassifizierungBabsNachrichten.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboKlassifizierungBabsNachrichten.Size = New System.Drawing.Size(184, 21)
        Me.cmboKlassifizierungBabsNachrichten.TabIndex = 420
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox10.Location = New System.Drawing.Point(6, 99)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(140, 14)
        Me.TextBox10.TabIndex = 25
        Me.TextBox10.TabStop = False
        Me.TextBox10.Text = "Nachrichtenkarte"
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TextBox6.Location = New System.Drawing.Point(6, 216)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(180, 14)
        Me.TextBox6.TabIndex = 19
        Me.TextBox6.TabStop = False
        Me.TextBox6.Text = "Kartenführung"
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TextBox7.Location = New System.Drawing.Point(6, 171)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Size = New System.Drawing.Size(180, 14)
        Me.TextBox7.TabIndex = 18
        Me.TextBox7.TabStop = False
        Me.TextBox7.Text = "Kartenführungsphase"
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.TextBox8.Location = New System.Drawing.Point(6, 144)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(180, 14)
        Me.TextBox8.TabIndex = 17
        Me.TextBox8.TabStop = False
        Me.TextBox8.Text = "Ereigniszeit"
        '
        'ShapeContainer7
        '
        Me.ShapeContainer7.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer7.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer7.Name = "ShapeContainer7"
        Me.ShapeContainer7.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape16, Me.LineShape15, Me.LineShape14, Me.LineShape13})
        Me.ShapeContainer7.Size = New System.Drawing.Size(553, 232)
        Me.ShapeContainer7.TabIndex = 0
        Me.ShapeContainer7.TabStop = False
        '
        'LineShape16
        '
        Me.LineShape16.Name = "LineShape16"
        Me.LineShape16.X1 = -3
        Me.LineShape16.X2 = 558
        Me.LineShape16.Y1 = 135
        Me.LineShape16.Y2 = 135
        '
        'LineShape15
        '
        Me.LineShape15.Name = "LineShape15"
        Me.LineShape15.X1 = 245
        Me.LineShape15.X2 = 245
        Me.LineShape15.Y1 = 136
        Me.LineShape15.Y2 = 234
        '
        'LineShape14
        '
        Me.LineShape14.Name = "LineShape14"
        Me.LineShape14.X1 = -7
        Me.LineShape14.X2 = 554
        Me.LineShape14.Y1 = 161
        Me.LineShape14.Y2 = 161
        '
        'LineShape13
        '
        Me.LineShape13.Name = "LineShape13"
        Me.LineShape13.X1 = -7
        Me.LineShape13.X2 = 554
        Me.LineShape13.Y1 = 207
        Me.LineShape13.Y2 = 207
        '
        'babsDiverseTab
        '
        Me.babsDiverseTab.Controls.Add(Me.btnDateEditEreigniszeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.btnDateAbDatumZeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.btnDateBisDatumZeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.cmboKlassifizierungBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.TextBox2)
        Me.babsDiverseTab.Controls.Add(Me.TextBox1)
        Me.babsDiverseTab.Controls.Add(Me.txtDarstellungsfuehrungBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtGueltigkeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtEreigniszeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.ShapeContainer3)
        Me.babsDiverseTab.Controls.Add(Me.txtNamenskuerzelBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtBisDatumZeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtAbDatumZeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtEditEreigniszeitBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtKarteMasstabBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtArtBezeichnungBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtUebungsnameBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtLagezentrumBabsDiv)
        Me.babsDiverseTab.Controls.Add(Me.txtStabBabsDiv)
        Me.babsDiverseTab.Location = New System.Drawing.Point(4, 22)
        Me.babsDiverseTab.Name = "babsDiverseTab"
        Me.babsDiverseTab.Padding = New System.Windows.Forms.Padding(3)
        Me.babsDiverseTab.Size = New System.Drawing.Size(559, 238)
        Me.babsDiverseTab.TabIndex = 0
        Me.babsDiverseTab.Text = "Diverse Darstellungen"
        Me.babsDiverseTab.UseVisualStyleBackColor = True
        '
        'btnDateEditEreigniszeitBabsDiv
        '
        Me.btnDateEditEreigniszeitBabsDiv.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateEditEreigniszeitBabsDiv.BackColor = System.Drawing.Color.Transparent
        Me.btnDateEditEreigniszeitBabsDiv.Image = My.Resources.Resources.calendar
        Me.btnDateEditEreigniszeitBabsDiv.Location = New System.Drawing.Point(451, 138)
        Me.btnDateEditEreigniszeitBabsDiv.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateEditEreigniszeitBabsDiv.Name = "btnDateEditEreigniszeitBabsDiv"
        Me.btnDateEditEreigniszeitBabsDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateEditEreigniszeitBabsDiv.Size = New System.Drawing.Size(24, 24)
        Me.btnDateEditEreigniszeitBabsDiv.TabIndex = 452
        Me.btnDateEditEreigniszeitBabsDiv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateEditEreigniszeitBabsDiv.UseVisualStyleBackColor = False
        '
        'btnDateAbDatumZeitBabsDiv
        '
        Me.btnDateAbDatumZeitBabsDiv.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateAbDatumZeitBabsDiv.BackColor = System.Drawing.Color.Transparent
        Me.btnDateAbDatumZeitBabsDiv.Image = My.Resources.Resources.calendar
        Me.btnDateAbDatumZeitBabsDiv.Location = New System.Drawing.Point(506, 163)
        Me.btnDateAbDatumZeitBabsDiv.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateAbDatumZeitBabsDiv.Name = "btnDateAbDatumZeitBabsDiv"
        Me.btnDateAbDatumZeitBabsDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateAbDatumZeitBabsDiv.Size = New System.Drawing.Size(24, 24)
        Me.btnDateAbDatumZeitBabsDiv.TabIndex = 451
        Me.btnDateAbDatumZeitBabsDiv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateAbDatumZeitBabsDiv.UseVisualStyleBackColor = False
        '
        'btnDateBisDatumZeitBabsDiv
        '
        Me.btnDateBisDatumZeitBabsDiv.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnDateBisDatumZeitBabsDiv.BackColor = System.Drawing.Color.Transparent
        Me.btnDateBisDatumZeitBabsDiv.Image = My.Resources.Resources.calendar
        Me.btnDateBisDatumZeitBabsDiv.Location = New System.Drawing.Point(506, 188)
        Me.btnDateBisDatumZeitBabsDiv.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnDateBisDatumZeitBabsDiv.Name = "btnDateBisDatumZeitBabsDiv"
        Me.btnDateBisDatumZeitBabsDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDateBisDatumZeitBabsDiv.Size = New System.Drawing.Size(24, 24)
        Me.btnDateBisDatumZeitBabsDiv.TabIndex = 450
        Me.btnDateBisDatumZeitBabsDiv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDateBisDatumZeitBabsDiv.UseVisualStyleBackColor = False
        '
        'cmboKlassifizierungBabsDiv
        '
        Me.cmboKlassifizierungBabsDiv.FormattingEnabled = True
        Me.cmboKlassifizierungBabsDiv.Location = New System.Drawing.Point(195, 5)
        Me.cmboKlassifizierungBabsDiv.Name = "cmboKlassifizierungBabsDiv"
        Me.cmboKlassifizierungBabsDiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmboKlassifizierungBabsDiv.Size = New System.Drawing.Size(184, 21)
        Me.cmboKlassifizierungBabsDiv.TabIndex = 440
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(265, 192)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(50, 14)
        Me.TextBox2.TabIndex = 17
        Me.TextBox2.TabStop = False
        Me.TextBox2.Text = "bis"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(265, 167)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(50, 14)
        Me.TextBox1.TabIndex = 16
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "ab"
        '
        'txtDarstellungsfuehrungBabsDiv
        '
        Me.txtDarstellungsfuehrungBabsDiv.BackColor = System.Drawing.SystemColors.Window
        Me.txtDarstellungsfuehrungBabsDiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDarstellungsfuehrungBabsDiv.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDarstellungsfuehrungBabsDiv.Location = New System.Drawing.Point(6, 218)
        Me.txtDarstellungsfuehrungBabsDiv.Name = "txtDarstellungsfuehrungBabsDiv"
        Me.txtDarstellungsfuehrungBabsDiv.ReadOnly = True
        Me.txtDarstellungsfuehrungBabsDiv.Size = New System.Drawing.Size(180, 14)
        Me.txtDarstellungsfuehrungBabsDiv.TabIndex = 14
        Me.txtDarstellungsfuehrungBabsDiv.TabStop = False
        Me.txtDarstellungsfuehrungBabsDiv.Text = "Darstellungsführung"
        '
        'txtGueltigkeitBabsDiv
        '
        Me.txtGueltigkeitBabsDiv.BackColor = System.Drawing.SystemColors.Window
        Me.txtGueltigkeitBabsDiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGueltigkeitBabsDiv.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGueltigkeitBabsDiv.Location = New System.Drawing.Point(6, 167)
        Me.txtGueltigkeitBabsDiv.Name = "txtGueltigkeitBabsDiv"
        Me.txtGueltigkeitBabsDiv.ReadOnly = True
        Me.txtGueltigkeitBabsDiv.Size = New System.Drawing.Size(180, 14)
        Me.txtGueltigkeitBabsDiv.TabIndex = 13
        Me.txtGueltigkeitBabsDiv.TabStop = False
        Me.txtGueltigkeitBabsDiv.Text = "Gültigkeit des" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Dispositivs"
        '
        'txtEreigniszeitBabsDiv
        '
        Me.txtEreigniszeitBabsDiv.BackColor = System.Drawing.SystemColors.Window
        Me.txtEreigniszeitBabsDiv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtEreigniszeitBabsDiv.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEreigniszeitBabsDiv.Location = New System.Drawing.Point(6, 142)
        Me.txtEreigniszeitBabsDiv.Name = "txtEreigniszeitBabsDiv"
        Me.txtEreigniszeitBabsDiv.ReadOnly = True
        Me.txtEreigniszeitBabsDiv.Size = New System.Drawing.Size(180, 14)
        Me.txtEreigniszeitBabsDiv.TabIndex = 12
        Me.txtEreigniszeitBabsDiv.TabStop = False
        Me.txtEreigniszeitBabsDiv.Text = "Ereigniszeit"
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape7, Me.LineShape6, Me.LineShape5, Me.LineShape4, Me.LineShape3})
        Me.ShapeContainer3.Size = New System.Drawing.Size(553, 232)
        Me.ShapeContainer3.TabIndex = 11
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape7
        '
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 245
        Me.LineShape7.X2 = 555
        Me.LineShape7.Y1 = 184
        Me.LineShape7.Y2 = 184
        '
        'LineShape6
        '
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = -4
        Me.LineShape6.X2 = 557
        Me.LineShape6.Y1 = 209
        Me.LineShape6.Y2 = 209
        '
        'LineShape5
        '
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = -4
        Me.LineShape5.X2 = 557
        Me.LineShape5.Y1 = 159
        Me.LineShape5.Y2 = 159
        '
        'LineShape4
        '
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 245
        Me.LineShape4.X2 = 245
        Me.LineShape4.Y1 = 134
        Me.LineShape4.Y2 = 236
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 0
        Me.LineShape3.X2 = 561
        Me.LineShape3.Y1 = 134
        Me.LineShape3.Y2 = 134
        '
        'tabPersBergUebersicht
        '
        Me.tabPersBergUebersicht.Controls.Add(Me.txtPersTote)
        Me.tabPersBergUebersicht.Controls.Add(Me.txtPersEingesperrte)
        Me.tabPersBergUebersicht.Controls.Add(Me.txtPersObdachlose)
        Me.tabPersBergUebersicht.Controls.Add(Me.txtPersVermisste)
        Me.tabPersBergUebersicht.Controls.Add(Me.txtPersVerletzte)
        Me.tabPersBergUebersicht.Location = New System.Drawing.Point(4, 22)
        Me.tabPersBergUebersicht.Name = "tabPersBergUebersicht"
        Me.tabPersBergUebersicht.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPersBergUebersicht.Size = New System.Drawing.Size(571, 282)
        Me.tabPersBergUebersicht.TabIndex = 3
        Me.tabPersBergUebersicht.Text = "Personenbergungsübersicht"
        Me.tabPersBergUebersicht.UseVisualStyleBackColor = True
        '
        'txtMT
        '
        Me.txtMT.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMT.Label = "Quantity of euipment"
        Me.txtMT.Location = New System.Drawing.Point(194, 82)
        Me.txtMT.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMT.Name = "txtMT"
        Me.txtMT.Size = New System.Drawing.Size(185, 20)
        Me.txtMT.TabIndex = 31
        '
        'txtMunderB
        '
        Me.txtMunderB.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMunderB.Label = "Operational condition"
        Me.txtMunderB.Location = New System.Drawing.Point(207, 256)
        Me.txtMunderB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMunderB.Name = "txtMunderB"
        Me.txtMunderB.Size = New System.Drawing.Size(158, 20)
        Me.txtMunderB.TabIndex = 37
        '
        'txtMB
        '
        Me.txtMB.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMB.Label = "Mobility indicator"
        Me.txtMB.Location = New System.Drawing.Point(207, 232)
        Me.txtMB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMB.Name = "txtMB"
        Me.txtMB.Size = New System.Drawing.Size(158, 20)
        Me.txtMB.TabIndex = 36
        '
        'txtRT
        '
        Me.txtRT.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRT.Label = "Staff comments"
        Me.txtRT.Location = New System.Drawing.Point(398, 111)
        Me.txtRT.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRT.Name = "txtRT"
        Me.txtRT.Size = New System.Drawing.Size(168, 20)
        Me.txtRT.TabIndex = 41
        '
        'txtRBedge
        '
        Me.txtRBedge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRBedge.Label = "Evaluation rating"
        Me.txtRBedge.Location = New System.Drawing.Point(398, 205)
        Me.txtRBedge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRBedge.Name = "txtRBedge"
        Me.txtRBedge.Size = New System.Drawing.Size(168, 20)
        Me.txtRBedge.TabIndex = 44
        '
        'txtRB
        '
        Me.txtRB.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRB.Label = "Higher formation"
        Me.txtRB.Location = New System.Drawing.Point(398, 175)
        Me.txtRB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRB.Name = "txtRB"
        Me.txtRB.Size = New System.Drawing.Size(168, 20)
        Me.txtRB.TabIndex = 43
        '
        'txtRM
        '
        Me.txtRM.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtRM.Label = "Additional information"
        Me.txtRM.Location = New System.Drawing.Point(398, 143)
        Me.txtRM.Margin = New System.Windows.Forms.Padding(2)
        Me.txtRM.Name = "txtRM"
        Me.txtRM.Size = New System.Drawing.Size(168, 20)
        Me.txtRM.TabIndex = 42
        '
        'txtLBedge
        '
        Me.txtLBedge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLBedge.Label = "Speed"
        Me.txtLBedge.Location = New System.Drawing.Point(7, 205)
        Me.txtLBedge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLBedge.Name = "txtLBedge"
        Me.txtLBedge.Size = New System.Drawing.Size(167, 20)
        Me.txtLBedge.TabIndex = 25
        '
        'txtLB
        '
        Me.txtLB.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLB.Label = "Unique designation"
        Me.txtLB.Location = New System.Drawing.Point(7, 175)
        Me.txtLB.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLB.Name = "txtLB"
        Me.txtLB.Size = New System.Drawing.Size(167, 20)
        Me.txtLB.TabIndex = 24
        '
        'txtLM
        '
        Me.txtLM.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLM.Label = "Type of euipment"
        Me.txtLM.Location = New System.Drawing.Point(7, 143)
        Me.txtLM.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLM.Name = "txtLM"
        Me.txtLM.Size = New System.Drawing.Size(167, 20)
        Me.txtLM.TabIndex = 23
        '
        'txtLT
        '
        Me.txtLT.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLT.Label = "Altitude / Depth / Location"
        Me.txtLT.Location = New System.Drawing.Point(7, 111)
        Me.txtLT.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLT.Name = "txtLT"
        Me.txtLT.Size = New System.Drawing.Size(167, 20)
        Me.txtLT.TabIndex = 22
        '
        'txtLTedge
        '
        Me.txtLTedge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLTedge.Label = "Date / Time group"
        Me.txtLTedge.Location = New System.Drawing.Point(7, 82)
        Me.txtLTedge.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLTedge.Name = "txtLTedge"
        Me.txtLTedge.Size = New System.Drawing.Size(142, 20)
        Me.txtLTedge.TabIndex = 20
        '
        'txtOrtDatum
        '
        Me.txtOrtDatum.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtOrtDatum.Label = "Ort, Datum"
        Me.txtOrtDatum.Location = New System.Drawing.Point(374, 91)
        Me.txtOrtDatum.Margin = New System.Windows.Forms.Padding(2)
        Me.txtOrtDatum.Name = "txtOrtDatum"
        Me.txtOrtDatum.Size = New System.Drawing.Size(184, 20)
        Me.txtOrtDatum.TabIndex = 324
        Me.txtOrtDatum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUebungsbezeichnung
        '
        Me.txtUebungsbezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsbezeichnung.Label = "Übungsbezeichnung"
        Me.txtUebungsbezeichnung.Location = New System.Drawing.Point(374, 24)
        Me.txtUebungsbezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsbezeichnung.Name = "txtUebungsbezeichnung"
        Me.txtUebungsbezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsbezeichnung.TabIndex = 321
        Me.txtUebungsbezeichnung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDokumentBezeichnung
        '
        Me.txtDokumentBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDokumentBezeichnung.Label = "Dokumentbezeichnung"
        Me.txtDokumentBezeichnung.Location = New System.Drawing.Point(374, 45)
        Me.txtDokumentBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDokumentBezeichnung.Name = "txtDokumentBezeichnung"
        Me.txtDokumentBezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtDokumentBezeichnung.TabIndex = 322
        Me.txtDokumentBezeichnung.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBeilageBezeichnung
        '
        Me.txtBeilageBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBeilageBezeichnung.Label = "Beilagebezeichnung"
        Me.txtBeilageBezeichnung.Location = New System.Drawing.Point(5, 185)
        Me.txtBeilageBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBeilageBezeichnung.Name = "txtBeilageBezeichnung"
        Me.txtBeilageBezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtBeilageBezeichnung.TabIndex = 309
        '
        'txtMassstabBezeichnung
        '
        Me.txtMassstabBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMassstabBezeichnung.Label = "Massstabbeizeichnung"
        Me.txtMassstabBezeichnung.Location = New System.Drawing.Point(5, 208)
        Me.txtMassstabBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMassstabBezeichnung.Name = "txtMassstabBezeichnung"
        Me.txtMassstabBezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtMassstabBezeichnung.TabIndex = 310
        '
        'txtBlindZeile3
        '
        Me.txtBlindZeile3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBlindZeile3.Label = "Blindzeile"
        Me.txtBlindZeile3.Location = New System.Drawing.Point(5, 231)
        Me.txtBlindZeile3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBlindZeile3.Name = "txtBlindZeile3"
        Me.txtBlindZeile3.Size = New System.Drawing.Size(152, 20)
        Me.txtBlindZeile3.TabIndex = 311
        '
        'txtTruppenBezeichnung
        '
        Me.txtTruppenBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtTruppenBezeichnung.Label = "Kursbezeichnung"
        Me.txtTruppenBezeichnung.Location = New System.Drawing.Point(5, 69)
        Me.txtTruppenBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTruppenBezeichnung.Name = "txtTruppenBezeichnung"
        Me.txtTruppenBezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtTruppenBezeichnung.TabIndex = 304
        '
        'txtBlindZeile1
        '
        Me.txtBlindZeile1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBlindZeile1.Label = "Blindzeile"
        Me.txtBlindZeile1.Location = New System.Drawing.Point(5, 91)
        Me.txtBlindZeile1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBlindZeile1.Name = "txtBlindZeile1"
        Me.txtBlindZeile1.Size = New System.Drawing.Size(152, 20)
        Me.txtBlindZeile1.TabIndex = 305
        '
        'txtDeckName
        '
        Me.txtDeckName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtDeckName.Label = """DECKNAME"""
        Me.txtDeckName.Location = New System.Drawing.Point(5, 113)
        Me.txtDeckName.Margin = New System.Windows.Forms.Padding(2)
        Me.txtDeckName.Name = "txtDeckName"
        Me.txtDeckName.Size = New System.Drawing.Size(184, 20)
        Me.txtDeckName.TabIndex = 306
        '
        'txtBlindZeile2
        '
        Me.txtBlindZeile2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBlindZeile2.Label = "Blindzeile"
        Me.txtBlindZeile2.Location = New System.Drawing.Point(5, 136)
        Me.txtBlindZeile2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBlindZeile2.Name = "txtBlindZeile2"
        Me.txtBlindZeile2.Size = New System.Drawing.Size(152, 20)
        Me.txtBlindZeile2.TabIndex = 307
        '
        'txtKartuschenUmschreibung
        '
        Me.txtKartuschenUmschreibung.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.txtKartuschenUmschreibung.Label = "Kartuschenumschreibung"
        Me.txtKartuschenUmschreibung.Location = New System.Drawing.Point(5, 159)
        Me.txtKartuschenUmschreibung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKartuschenUmschreibung.Name = "txtKartuschenUmschreibung"
        Me.txtKartuschenUmschreibung.Size = New System.Drawing.Size(184, 22)
        Me.txtKartuschenUmschreibung.TabIndex = 308
        '
        'txtUebungsDatum
        '
        Me.txtUebungsDatum.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsDatum.Label = "Übungsdatum"
        Me.txtUebungsDatum.Location = New System.Drawing.Point(5, 3)
        Me.txtUebungsDatum.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsDatum.Name = "txtUebungsDatum"
        Me.txtUebungsDatum.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsDatum.TabIndex = 301
        '
        'txtUebungsOrganisation
        '
        Me.txtUebungsOrganisation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsOrganisation.Label = "Übungsorganisation"
        Me.txtUebungsOrganisation.Location = New System.Drawing.Point(5, 24)
        Me.txtUebungsOrganisation.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsOrganisation.Name = "txtUebungsOrganisation"
        Me.txtUebungsOrganisation.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsOrganisation.TabIndex = 302
        '
        'txtKursBezeichnung
        '
        Me.txtKursBezeichnung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKursBezeichnung.Label = "Kursbezeichnung"
        Me.txtKursBezeichnung.Location = New System.Drawing.Point(5, 45)
        Me.txtKursBezeichnung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKursBezeichnung.Name = "txtKursBezeichnung"
        Me.txtKursBezeichnung.Size = New System.Drawing.Size(184, 20)
        Me.txtKursBezeichnung.TabIndex = 303
        '
        'txtKartenfuehrungsphaseBabsFuehrung
        '
        Me.txtKartenfuehrungsphaseBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKartenfuehrungsphaseBabsFuehrung.Label = "Datum"
        Me.txtKartenfuehrungsphaseBabsFuehrung.Location = New System.Drawing.Point(265, 190)
        Me.txtKartenfuehrungsphaseBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKartenfuehrungsphaseBabsFuehrung.Name = "txtKartenfuehrungsphaseBabsFuehrung"
        Me.txtKartenfuehrungsphaseBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtKartenfuehrungsphaseBabsFuehrung.TabIndex = 408
        '
        'txtEreignisphaseBabsFuehrung
        '
        Me.txtEreignisphaseBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEreignisphaseBabsFuehrung.Label = "Datum"
        Me.txtEreignisphaseBabsFuehrung.Location = New System.Drawing.Point(265, 165)
        Me.txtEreignisphaseBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEreignisphaseBabsFuehrung.Name = "txtEreignisphaseBabsFuehrung"
        Me.txtEreignisphaseBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtEreignisphaseBabsFuehrung.TabIndex = 407
        '
        'txtKartenfuehrungBabsFuehrung
        '
        Me.txtKartenfuehrungBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKartenfuehrungBabsFuehrung.Label = "Namenskürzel"
        Me.txtKartenfuehrungBabsFuehrung.Location = New System.Drawing.Point(265, 214)
        Me.txtKartenfuehrungBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKartenfuehrungBabsFuehrung.Name = "txtKartenfuehrungBabsFuehrung"
        Me.txtKartenfuehrungBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtKartenfuehrungBabsFuehrung.TabIndex = 409
        '
        'txtKarteBabsFuehrung
        '
        Me.txtKarteBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKarteBabsFuehrung.Label = "Karte / Massstab"
        Me.txtKarteBabsFuehrung.Location = New System.Drawing.Point(5, 137)
        Me.txtKarteBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKarteBabsFuehrung.Name = "txtKarteBabsFuehrung"
        Me.txtKarteBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtKarteBabsFuehrung.TabIndex = 406
        '
        'txtFuehrungskarteBabsFuehrung
        '
        Me.txtFuehrungskarteBabsFuehrung.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFuehrungskarteBabsFuehrung.Label = "Art / Bezeichnung"
        Me.txtFuehrungskarteBabsFuehrung.Location = New System.Drawing.Point(150, 115)
        Me.txtFuehrungskarteBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtFuehrungskarteBabsFuehrung.Name = "txtFuehrungskarteBabsFuehrung"
        Me.txtFuehrungskarteBabsFuehrung.Size = New System.Drawing.Size(184, 21)
        Me.txtFuehrungskarteBabsFuehrung.TabIndex = 405
        '
        'txtUebungsnameBabsFuehrung
        '
        Me.txtUebungsnameBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsnameBabsFuehrung.Label = "Übungsname"
        Me.txtUebungsnameBabsFuehrung.Location = New System.Drawing.Point(5, 82)
        Me.txtUebungsnameBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsnameBabsFuehrung.Name = "txtUebungsnameBabsFuehrung"
        Me.txtUebungsnameBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsnameBabsFuehrung.TabIndex = 404
        '
        'txtLagezentrumBabsFuehrung
        '
        Me.txtLagezentrumBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLagezentrumBabsFuehrung.Label = "Lagezentrum"
        Me.txtLagezentrumBabsFuehrung.Location = New System.Drawing.Point(5, 47)
        Me.txtLagezentrumBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLagezentrumBabsFuehrung.Name = "txtLagezentrumBabsFuehrung"
        Me.txtLagezentrumBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtLagezentrumBabsFuehrung.TabIndex = 403
        '
        'txtStabBabsFuehrung
        '
        Me.txtStabBabsFuehrung.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtStabBabsFuehrung.Label = "Stab / Organ"
        Me.txtStabBabsFuehrung.Location = New System.Drawing.Point(5, 26)
        Me.txtStabBabsFuehrung.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStabBabsFuehrung.Name = "txtStabBabsFuehrung"
        Me.txtStabBabsFuehrung.Size = New System.Drawing.Size(184, 20)
        Me.txtStabBabsFuehrung.TabIndex = 402
        '
        'txtEreigniszeitBabsNachrichten
        '
        Me.txtEreigniszeitBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEreigniszeitBabsNachrichten.Label = "Datum / Zeit"
        Me.txtEreigniszeitBabsNachrichten.Location = New System.Drawing.Point(265, 141)
        Me.txtEreigniszeitBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEreigniszeitBabsNachrichten.Name = "txtEreigniszeitBabsNachrichten"
        Me.txtEreigniszeitBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtEreigniszeitBabsNachrichten.TabIndex = 426
        '
        'txtNamenskuerzelBabsNachrichten
        '
        Me.txtNamenskuerzelBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNamenskuerzelBabsNachrichten.Label = "Namenskürzel"
        Me.txtNamenskuerzelBabsNachrichten.Location = New System.Drawing.Point(265, 213)
        Me.txtNamenskuerzelBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNamenskuerzelBabsNachrichten.Name = "txtNamenskuerzelBabsNachrichten"
        Me.txtNamenskuerzelBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtNamenskuerzelBabsNachrichten.TabIndex = 429
        '
        'txtKartenfuehrungZeitBabsNachrichten
        '
        Me.txtKartenfuehrungZeitBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKartenfuehrungZeitBabsNachrichten.Label = "Datum / Zeit"
        Me.txtKartenfuehrungZeitBabsNachrichten.Location = New System.Drawing.Point(265, 188)
        Me.txtKartenfuehrungZeitBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKartenfuehrungZeitBabsNachrichten.Name = "txtKartenfuehrungZeitBabsNachrichten"
        Me.txtKartenfuehrungZeitBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtKartenfuehrungZeitBabsNachrichten.TabIndex = 428
        '
        'txtPhaseBabsNachrichten
        '
        Me.txtPhaseBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPhaseBabsNachrichten.Label = "Phase"
        Me.txtPhaseBabsNachrichten.Location = New System.Drawing.Point(265, 166)
        Me.txtPhaseBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPhaseBabsNachrichten.Name = "txtPhaseBabsNachrichten"
        Me.txtPhaseBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtPhaseBabsNachrichten.TabIndex = 427
        '
        'txtKarteBabsNachrichten
        '
        Me.txtKarteBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKarteBabsNachrichten.Label = "Karte / Massstab"
        Me.txtKarteBabsNachrichten.Location = New System.Drawing.Point(5, 118)
        Me.txtKarteBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKarteBabsNachrichten.Name = "txtKarteBabsNachrichten"
        Me.txtKarteBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtKarteBabsNachrichten.TabIndex = 425
        '
        'txtNachrichtenkarteBabsNachrichten
        '
        Me.txtNachrichtenkarteBabsNachrichten.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNachrichtenkarteBabsNachrichten.Label = "Art / Bezeichnung"
        Me.txtNachrichtenkarteBabsNachrichten.Location = New System.Drawing.Point(150, 96)
        Me.txtNachrichtenkarteBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNachrichtenkarteBabsNachrichten.Name = "txtNachrichtenkarteBabsNachrichten"
        Me.txtNachrichtenkarteBabsNachrichten.Size = New System.Drawing.Size(184, 21)
        Me.txtNachrichtenkarteBabsNachrichten.TabIndex = 424
        '
        'txtUebungsnameBabsNachrichten
        '
        Me.txtUebungsnameBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsnameBabsNachrichten.Label = "Übungsname"
        Me.txtUebungsnameBabsNachrichten.Location = New System.Drawing.Point(5, 71)
        Me.txtUebungsnameBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsnameBabsNachrichten.Name = "txtUebungsnameBabsNachrichten"
        Me.txtUebungsnameBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsnameBabsNachrichten.TabIndex = 423
        '
        'txtLagezentrumBabsNachrichten
        '
        Me.txtLagezentrumBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLagezentrumBabsNachrichten.Label = "Lagezentrum"
        Me.txtLagezentrumBabsNachrichten.Location = New System.Drawing.Point(5, 47)
        Me.txtLagezentrumBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLagezentrumBabsNachrichten.Name = "txtLagezentrumBabsNachrichten"
        Me.txtLagezentrumBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtLagezentrumBabsNachrichten.TabIndex = 422
        '
        'txtStabBabsNachrichten
        '
        Me.txtStabBabsNachrichten.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtStabBabsNachrichten.Label = "Stab / Organ"
        Me.txtStabBabsNachrichten.Location = New System.Drawing.Point(5, 26)
        Me.txtStabBabsNachrichten.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStabBabsNachrichten.Name = "txtStabBabsNachrichten"
        Me.txtStabBabsNachrichten.Size = New System.Drawing.Size(184, 20)
        Me.txtStabBabsNachrichten.TabIndex = 421
        '
        'txtNamenskuerzelBabsDiv
        '
        Me.txtNamenskuerzelBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNamenskuerzelBabsDiv.Label = "Namenskürzel"
        Me.txtNamenskuerzelBabsDiv.Location = New System.Drawing.Point(265, 215)
        Me.txtNamenskuerzelBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNamenskuerzelBabsDiv.Name = "txtNamenskuerzelBabsDiv"
        Me.txtNamenskuerzelBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtNamenskuerzelBabsDiv.TabIndex = 449
        '
        'txtBisDatumZeitBabsDiv
        '
        Me.txtBisDatumZeitBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtBisDatumZeitBabsDiv.Label = "Datum / Zeit"
        Me.txtBisDatumZeitBabsDiv.Location = New System.Drawing.Point(320, 190)
        Me.txtBisDatumZeitBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBisDatumZeitBabsDiv.Name = "txtBisDatumZeitBabsDiv"
        Me.txtBisDatumZeitBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtBisDatumZeitBabsDiv.TabIndex = 448
        '
        'txtAbDatumZeitBabsDiv
        '
        Me.txtAbDatumZeitBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtAbDatumZeitBabsDiv.Label = "Datum / Zeit"
        Me.txtAbDatumZeitBabsDiv.Location = New System.Drawing.Point(320, 165)
        Me.txtAbDatumZeitBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtAbDatumZeitBabsDiv.Name = "txtAbDatumZeitBabsDiv"
        Me.txtAbDatumZeitBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtAbDatumZeitBabsDiv.TabIndex = 447
        '
        'txtEditEreigniszeitBabsDiv
        '
        Me.txtEditEreigniszeitBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtEditEreigniszeitBabsDiv.Label = "Datum / Zeit"
        Me.txtEditEreigniszeitBabsDiv.Location = New System.Drawing.Point(265, 140)
        Me.txtEditEreigniszeitBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditEreigniszeitBabsDiv.Name = "txtEditEreigniszeitBabsDiv"
        Me.txtEditEreigniszeitBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtEditEreigniszeitBabsDiv.TabIndex = 446
        '
        'txtKarteMasstabBabsDiv
        '
        Me.txtKarteMasstabBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtKarteMasstabBabsDiv.Label = "Karte / Massstab"
        Me.txtKarteMasstabBabsDiv.Location = New System.Drawing.Point(5, 113)
        Me.txtKarteMasstabBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKarteMasstabBabsDiv.Name = "txtKarteMasstabBabsDiv"
        Me.txtKarteMasstabBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtKarteMasstabBabsDiv.TabIndex = 445
        '
        'txtArtBezeichnungBabsDiv
        '
        Me.txtArtBezeichnungBabsDiv.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArtBezeichnungBabsDiv.Label = "Art / Bezeichnung Dispositiv"
        Me.txtArtBezeichnungBabsDiv.Location = New System.Drawing.Point(5, 91)
        Me.txtArtBezeichnungBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtArtBezeichnungBabsDiv.Name = "txtArtBezeichnungBabsDiv"
        Me.txtArtBezeichnungBabsDiv.Size = New System.Drawing.Size(184, 21)
        Me.txtArtBezeichnungBabsDiv.TabIndex = 444
        '
        'txtUebungsnameBabsDiv
        '
        Me.txtUebungsnameBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtUebungsnameBabsDiv.Label = "Übungsname"
        Me.txtUebungsnameBabsDiv.Location = New System.Drawing.Point(5, 66)
        Me.txtUebungsnameBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtUebungsnameBabsDiv.Name = "txtUebungsnameBabsDiv"
        Me.txtUebungsnameBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtUebungsnameBabsDiv.TabIndex = 443
        '
        'txtLagezentrumBabsDiv
        '
        Me.txtLagezentrumBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtLagezentrumBabsDiv.Label = "Lagezentrum"
        Me.txtLagezentrumBabsDiv.Location = New System.Drawing.Point(5, 42)
        Me.txtLagezentrumBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLagezentrumBabsDiv.Name = "txtLagezentrumBabsDiv"
        Me.txtLagezentrumBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtLagezentrumBabsDiv.TabIndex = 442
        '
        'txtStabBabsDiv
        '
        Me.txtStabBabsDiv.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtStabBabsDiv.Label = "Stab / Organ"
        Me.txtStabBabsDiv.Location = New System.Drawing.Point(5, 21)
        Me.txtStabBabsDiv.Margin = New System.Windows.Forms.Padding(2)
        Me.txtStabBabsDiv.Name = "txtStabBabsDiv"
        Me.txtStabBabsDiv.Size = New System.Drawing.Size(184, 20)
        Me.txtStabBabsDiv.TabIndex = 441
        '
        'txtPersTote
        '
        Me.txtPersTote.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPersTote.Label = "Tote"
        Me.txtPersTote.Location = New System.Drawing.Point(203, 101)
        Me.txtPersTote.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPersTote.Name = "txtPersTote"
        Me.txtPersTote.Size = New System.Drawing.Size(184, 20)
        Me.txtPersTote.TabIndex = 504
        '
        'txtPersEingesperrte
        '
        Me.txtPersEingesperrte.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPersEingesperrte.Label = "Eingesperrte / Abgeschnittene"
        Me.txtPersEingesperrte.Location = New System.Drawing.Point(203, 77)
        Me.txtPersEingesperrte.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPersEingesperrte.Name = "txtPersEingesperrte"
        Me.txtPersEingesperrte.Size = New System.Drawing.Size(184, 20)
        Me.txtPersEingesperrte.TabIndex = 503
        '
        'txtPersObdachlose
        '
        Me.txtPersObdachlose.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPersObdachlose.Label = "Obdachlose"
        Me.txtPersObdachlose.Location = New System.Drawing.Point(203, 53)
        Me.txtPersObdachlose.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPersObdachlose.Name = "txtPersObdachlose"
        Me.txtPersObdachlose.Size = New System.Drawing.Size(184, 20)
        Me.txtPersObdachlose.TabIndex = 502
        '
        'txtPersVermisste
        '
        Me.txtPersVermisste.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPersVermisste.Label = "Vermisste"
        Me.txtPersVermisste.Location = New System.Drawing.Point(203, 29)
        Me.txtPersVermisste.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPersVermisste.Name = "txtPersVermisste"
        Me.txtPersVermisste.Size = New System.Drawing.Size(184, 20)
        Me.txtPersVermisste.TabIndex = 501
        '
        'txtPersVerletzte
        '
        Me.txtPersVerletzte.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPersVerletzte.Label = "Verletzte"
        Me.txtPersVerletzte.Location = New System.Drawing.Point(203, 5)
        Me.txtPersVerletzte.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPersVerletzte.Name = "txtPersVerletzte"
        Me.txtPersVerletzte.Size = New System.Drawing.Size(184, 20)
        Me.txtPersVerletzte.TabIndex = 500
        '
        'frmMain
        '
        Me.AccessibleRole = System.Windows.Forms.AccessibleRole.IpAddress
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 628)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.CustomMenuStrip)
        Me.Controls.Add(Me.tabEditors)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.CustomMenuStrip
        Me.MinimumSize = New System.Drawing.Size(606, 666)
        Me.Name = "frmMain"
        Me.myHelpProvider.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SymTaZ"
        Me.myToolStrip.ResumeLayout(False)
        Me.myToolStrip.PerformLayout()
        CType(Me.scaleBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RectangleBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlScale.ResumeLayout(False)
        Me.pnlScale.PerformLayout()
        CType(Me.scaleBar03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreviewSettings.ResumeLayout(False)
        Me.pnlPreviewSettings.PerformLayout()
        CType(Me.nmrAddForm03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrHorizontalMove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrVerticalTextSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmrSymbolMargin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.pnlAbout.ResumeLayout(False)
        Me.pnlAbout.PerformLayout()
        Me.tabEditors.ResumeLayout(False)
        Me.tabRegl5200203.ResumeLayout(False)
        Me.tabRegl5200203.PerformLayout()
        CType(Me.nmrVertikalFreitext03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSymbolEditor.ResumeLayout(False)
        Me.tabSymbolEditor.PerformLayout()
        CType(Me.nmrVertikalFreitext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabKartuschenEditor.ResumeLayout(False)
        Me.kartTabEditor.ResumeLayout(False)
        Me.kartMilTab.ResumeLayout(False)
        Me.kartMilTab.PerformLayout()
        Me.kartBabsTab.ResumeLayout(False)
        Me.babsTab.ResumeLayout(False)
        Me.babsFuehrungsTab.ResumeLayout(False)
        Me.babsFuehrungsTab.PerformLayout()
        Me.babsNachrichtenTab.ResumeLayout(False)
        Me.babsNachrichtenTab.PerformLayout()
        Me.babsDiverseTab.ResumeLayout(False)
        Me.babsDiverseTab.PerformLayout()
        Me.tabPersBergUebersicht.ResumeLayout(False)
        Me.tabPersBergUebersicht.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
