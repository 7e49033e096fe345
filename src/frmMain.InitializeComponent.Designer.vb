Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        StatusBar1 = New System.Windows.Forms.StatusStrip()
        StatusBarPanelText = New System.Windows.Forms.ToolStripStatusLabel()
        StatusBarPanelProgress = New System.Windows.Forms.ToolStripProgressBar()
        OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        PrintDialog = New System.Windows.Forms.PrintDialog()
        PageSetupDialog = New System.Windows.Forms.PageSetupDialog()
        PrintDocument = New System.Drawing.Printing.PrintDocument()
        ImageList = New System.Windows.Forms.ImageList(components)
        HelpProvider = New System.Windows.Forms.HelpProvider()
        txtProjName = New System.Windows.Forms.TextBox()
        txtProjDesc1 = New System.Windows.Forms.TextBox()
        txtProjDesc2 = New System.Windows.Forms.TextBox()
        txtProjDesc4 = New System.Windows.Forms.TextBox()
        txtProjDesc3 = New System.Windows.Forms.TextBox()
        btnInsertSegment = New System.Windows.Forms.Button()
        btnDeleteSegment = New System.Windows.Forms.Button()
        txtProjComments = New System.Windows.Forms.TextBox()
        txtDSRMile = New System.Windows.Forms.TextBox()
        chkLimitAlpha = New System.Windows.Forms.CheckBox()
        txtSubst1Name = New System.Windows.Forms.TextBox()
        chkSOD = New System.Windows.Forms.CheckBox()
        chkPR = New System.Windows.Forms.CheckBox()
        chkNH3 = New System.Windows.Forms.CheckBox()
        chkSubst1 = New System.Windows.Forms.CheckBox()
        chkChloride = New System.Windows.Forms.CheckBox()
        chkCBOD2 = New System.Windows.Forms.CheckBox()
        GroupBox16 = New System.Windows.Forms.GroupBox()
        Label4 = New System.Windows.Forms.Label()
        txtMinDO = New System.Windows.Forms.TextBox()
        optStdNone = New System.Windows.Forms.RadioButton()
        optStdFixed = New System.Windows.Forms.RadioButton()
        optStdUser = New System.Windows.Forms.RadioButton()
        optStdNatural = New System.Windows.Forms.RadioButton()
        lblPctNat = New System.Windows.Forms.Label()
        txtPctNat = New System.Windows.Forms.TextBox()
        optStdCoastal = New System.Windows.Forms.RadioButton()
        GroupBox15 = New System.Windows.Forms.GroupBox()
        optDOASCE = New System.Windows.Forms.RadioButton()
        optDOAPHA = New System.Windows.Forms.RadioButton()
        GroupBox13 = New System.Windows.Forms.GroupBox()
        optDOChloride = New System.Windows.Forms.RadioButton()
        optDOSalinity = New System.Windows.Forms.RadioButton()
        grpSalConv = New System.Windows.Forms.GroupBox()
        lblA = New System.Windows.Forms.Label()
        txtB = New System.Windows.Forms.TextBox()
        optSalCustom = New System.Windows.Forms.RadioButton()
        optSalAPHA = New System.Windows.Forms.RadioButton()
        txtA = New System.Windows.Forms.TextBox()
        lblB = New System.Windows.Forms.Label()
        grpNH3Crit = New System.Windows.Forms.GroupBox()
        lblCCC = New System.Windows.Forms.Label()
        lblCMC = New System.Windows.Forms.Label()
        txtCCC = New System.Windows.Forms.TextBox()
        optNH3EPA = New System.Windows.Forms.RadioButton()
        txtCMC = New System.Windows.Forms.TextBox()
        optNH3Custom = New System.Windows.Forms.RadioButton()
        txtLandUseDesc = New System.Windows.Forms.TextBox()
        btnReset = New System.Windows.Forms.Button()
        txtErrorDesc = New System.Windows.Forms.TextBox()
        lstIntegrity = New System.Windows.Forms.CheckedListBox()
        cboBranch = New System.Windows.Forms.ComboBox()
        TabBranch = New System.Windows.Forms.TabControl()
        tpBrGeneral = New System.Windows.Forms.TabPage()
        TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Panel6 = New System.Windows.Forms.Panel()
        btnAddBranch = New System.Windows.Forms.Button()
        btnDeleteBranch = New System.Windows.Forms.Button()
        fgGeneral = New MyFlexGrid()
        tpUSBoundary = New System.Windows.Forms.TabPage()
        TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        fgDSBoundary = New MyFlexGrid()
        lblDownstream = New System.Windows.Forms.Label()
        pnlUpstream = New System.Windows.Forms.Panel()
        cboBoundaryCat = New System.Windows.Forms.ComboBox()
        lblUpstream = New System.Windows.Forms.Label()
        fgUSBoundary = New MyFlexGrid()
        tpSegments = New System.Windows.Forms.TabPage()
        TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Panel7 = New System.Windows.Forms.Panel()
        Label8 = New System.Windows.Forms.Label()
        cboSegmentCat = New System.Windows.Forms.ComboBox()
        fgSegments = New MyFlexGrid()
        tpSections = New System.Windows.Forms.TabPage()
        TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        fgSections = New MyFlexGrid()
        tpTribs = New System.Windows.Forms.TabPage()
        TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Panel8 = New System.Windows.Forms.Panel()
        Label22 = New System.Windows.Forms.Label()
        cboTribCat = New System.Windows.Forms.ComboBox()
        fgTribs = New MyFlexGrid()
        tpCalibration = New System.Windows.Forms.TabPage()
        TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        fgCalibration = New MyFlexGrid()
        Label5 = New System.Windows.Forms.Label()
        tpDischarges = New System.Windows.Forms.TabPage()
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Panel1 = New System.Windows.Forms.Panel()
        btnAddWTF = New System.Windows.Forms.Button()
        btnDeleteWTF = New System.Windows.Forms.Button()
        fgWTFs = New MyFlexGrid()
        Label3 = New System.Windows.Forms.Label()
        fgWTFSegments = New MyFlexGrid()
        Panel2 = New System.Windows.Forms.Panel()
        picWTFBad = New System.Windows.Forms.PictureBox()
        picWTFGood = New System.Windows.Forms.PictureBox()
        lblSumWTF = New System.Windows.Forms.Label()
        tpO2Injection = New System.Windows.Forms.TabPage()
        TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Panel3 = New System.Windows.Forms.Panel()
        btnAddO2 = New System.Windows.Forms.Button()
        btnDeleteO2 = New System.Windows.Forms.Button()
        Panel4 = New System.Windows.Forms.Panel()
        picO2Bad = New System.Windows.Forms.PictureBox()
        lblSumO2 = New System.Windows.Forms.Label()
        picO2Good = New System.Windows.Forms.PictureBox()
        fgO2Segments = New MyFlexGrid()
        fgO2 = New MyFlexGrid()
        Label6 = New System.Windows.Forms.Label()
        tpStandards = New System.Windows.Forms.TabPage()
        TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Panel5 = New System.Windows.Forms.Panel()
        lblNotes = New System.Windows.Forms.Label()
        txtNotes = New System.Windows.Forms.TextBox()
        lblDOStandardsMethod = New System.Windows.Forms.Label()
        fgStandards = New MyFlexGrid()
        btnImportStd = New System.Windows.Forms.Button()
        chkSegmentNumbers = New System.Windows.Forms.CheckBox()
        chkLegend = New System.Windows.Forms.CheckBox()
        cboProfileCat = New System.Windows.Forms.ComboBox()
        cboBranchProfile = New System.Windows.Forms.ComboBox()
        chkSegmentName = New System.Windows.Forms.CheckBox()
        btnCheck = New System.Windows.Forms.Button()
        vsNetwork = New System.Windows.Forms.VScrollBar()
        tbNetwork = New System.Windows.Forms.ToolStrip()
        tbBtnAddBranch = New System.Windows.Forms.ToolStripButton()
        tbBtnDeleteBranch = New System.Windows.Forms.ToolStripButton()
        tbBtnAppendSegments = New System.Windows.Forms.ToolStripButton()
        tbBtnSep5 = New System.Windows.Forms.ToolStripSeparator()
        tbBtnInsertSegment = New System.Windows.Forms.ToolStripButton()
        tbBtnDeleteSegment = New System.Windows.Forms.ToolStripButton()
        tbBtnSep6 = New System.Windows.Forms.ToolStripSeparator()
        tbBtnCopyNetwork = New System.Windows.Forms.ToolStripButton()
        cboSegmentProp = New System.Windows.Forms.ComboBox()
        lvFileList = New System.Windows.Forms.ListView()
        ContextMenuOtherFiles = New System.Windows.Forms.ContextMenuStrip(components)
        mnuOtherOpen = New System.Windows.Forms.ToolStripMenuItem()
        mnuSep16 = New System.Windows.Forms.ToolStripSeparator()
        mnuOtherAdd = New System.Windows.Forms.ToolStripMenuItem()
        mnuOtherRemove = New System.Windows.Forms.ToolStripMenuItem()
        ilLargeIcons = New System.Windows.Forms.ImageList(components)
        ilSmallIcons = New System.Windows.Forms.ImageList(components)
        Label10 = New System.Windows.Forms.Label()
        tbProjectFiles = New System.Windows.Forms.ToolStrip()
        tbBtnProjAdd = New System.Windows.Forms.ToolStripButton()
        tbBtnProjRemove = New System.Windows.Forms.ToolStripButton()
        tbBtnProjSep1 = New System.Windows.Forms.ToolStripSeparator()
        tbBtnProjOpen = New System.Windows.Forms.ToolStripButton()
        tbBtnProjSep2 = New System.Windows.Forms.ToolStripSeparator()
        tbBtnProjLgIcons = New System.Windows.Forms.ToolStripButton()
        tbBtnProjSmIcons = New System.Windows.Forms.ToolStripButton()
        tbBtnProjList = New System.Windows.Forms.ToolStripButton()
        TabMain = New System.Windows.Forms.TabControl()
        tpGeneral = New System.Windows.Forms.TabPage()
        TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Panel10 = New System.Windows.Forms.Panel()
        Label28 = New System.Windows.Forms.Label()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        ProgressBar = New System.Windows.Forms.ProgressBar()
        chtGrid = New C1.Win.Chart.FlexChart()
        ContextMenuCht = New System.Windows.Forms.ContextMenuStrip(components)
        mnuReturn = New System.Windows.Forms.ToolStripMenuItem()
        mnuSep17 = New System.Windows.Forms.ToolStripSeparator()
        mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        tpModelSettings = New System.Windows.Forms.TabPage()
        TabModel = New System.Windows.Forms.TabControl()
        tpRunParameters = New System.Windows.Forms.TabPage()
        pnlParameters = New System.Windows.Forms.Panel()
        Label21 = New System.Windows.Forms.Label()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        lblSubst1Name = New System.Windows.Forms.Label()
        tpLandUse = New System.Windows.Forms.TabPage()
        TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        fgLandUse = New MyFlexGrid()
        Panel9 = New System.Windows.Forms.Panel()
        txtRainfallIntensity = New System.Windows.Forms.TextBox()
        Label9 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        tpThetas = New System.Windows.Forms.TabPage()
        TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        fgKinetics = New MyFlexGrid()
        tpScaleFactors = New System.Windows.Forms.TabPage()
        TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        fgScaleFactors = New MyFlexGrid()
        lblScaleFactorWarning = New System.Windows.Forms.Label()
        btnResetAll = New System.Windows.Forms.Button()
        tpErrors = New System.Windows.Forms.TabPage()
        TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        GroupBox3 = New System.Windows.Forms.GroupBox()
        fgBounds = New MyFlexGrid()
        frameOther = New System.Windows.Forms.GroupBox()
        tpBranch = New System.Windows.Forms.TabPage()
        Label7 = New System.Windows.Forms.Label()
        tpNetwork = New System.Windows.Forms.TabPage()
        PanelLeft = New System.Windows.Forms.Panel()
        picNetwork = New System.Windows.Forms.PictureBox()
        ContextMenuNetwork = New System.Windows.Forms.ContextMenuStrip(components)
        mnuNetworkAddBranch = New System.Windows.Forms.ToolStripMenuItem()
        mnuNetworkDeleteBranch = New System.Windows.Forms.ToolStripMenuItem()
        mnuNetworkAppendSegments = New System.Windows.Forms.ToolStripMenuItem()
        mnuSep14 = New System.Windows.Forms.ToolStripSeparator()
        mnuNetworkInsertSegment = New System.Windows.Forms.ToolStripMenuItem()
        mnuNetworkDeleteSegment = New System.Windows.Forms.ToolStripMenuItem()
        mnuSep15 = New System.Windows.Forms.ToolStripSeparator()
        mnuNetworkCopy = New System.Windows.Forms.ToolStripMenuItem()
        mnuNetworkPrint = New System.Windows.Forms.ToolStripMenuItem()
        picGreen = New System.Windows.Forms.PictureBox()
        picRed = New System.Windows.Forms.PictureBox()
        Splitter1 = New System.Windows.Forms.Splitter()
        PanelRight = New System.Windows.Forms.Panel()
        fgSegmentProp = New MyFlexGrid()
        tpProfile = New System.Windows.Forms.TabPage()
        TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Label26 = New System.Windows.Forms.Label()
        Label29 = New System.Windows.Forms.Label()
        pnlProfile = New System.Windows.Forms.Panel()
        chtProfile = New C1.Win.Chart.FlexChart()
        tpProject = New System.Windows.Forms.TabPage()
        ImageList32 = New System.Windows.Forms.ImageList(components)
        ToolbarMain = New System.Windows.Forms.ToolStrip()
        tsBtnNew = New System.Windows.Forms.ToolStripButton()
        tsBtnOpen = New System.Windows.Forms.ToolStripButton()
        tsBtnOpenLast = New System.Windows.Forms.ToolStripButton()
        tsBtnSave = New System.Windows.Forms.ToolStripButton()
        tsBtnClose = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        tsBtnExcel = New System.Windows.Forms.ToolStripButton()
        tsBtnPreview = New System.Windows.Forms.ToolStripButton()
        tsBtnPrint = New System.Windows.Forms.ToolStripButton()
        tsBtnMult = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        tsBtnRun = New System.Windows.Forms.ToolStripButton()
        tsBtnPartition = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        tsBtnCalc = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        tsBtnHelp = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        cboVersion = New System.Windows.Forms.ToolStripComboBox()
        lblVersion = New System.Windows.Forms.ToolStripLabel()
        ToolTip = New System.Windows.Forms.ToolTip(components)
        ErrorProvider = New System.Windows.Forms.ErrorProvider(components)
        pnlWatermark = New System.Windows.Forms.Panel()
        PictureBox1 = New System.Windows.Forms.PictureBox()
        MenuMain = New System.Windows.Forms.MenuStrip()
        msFile = New System.Windows.Forms.ToolStripMenuItem()
        msFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        msFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        msFileSave = New System.Windows.Forms.ToolStripMenuItem()
        msFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        msFileClose = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        msFileText = New System.Windows.Forms.ToolStripMenuItem()
        msFileExcel = New System.Windows.Forms.ToolStripMenuItem()
        msFileSetup = New System.Windows.Forms.ToolStripMenuItem()
        msFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        msFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        msFileMru = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        msFileExit = New System.Windows.Forms.ToolStripMenuItem()
        msVersion = New System.Windows.Forms.ToolStripMenuItem()
        msVersionNew = New System.Windows.Forms.ToolStripMenuItem()
        msVersionRemove = New System.Windows.Forms.ToolStripMenuItem()
        msVersionOrder = New System.Windows.Forms.ToolStripMenuItem()
        msVersionCompare = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        msVersionAdd = New System.Windows.Forms.ToolStripMenuItem()
        msVersionSave = New System.Windows.Forms.ToolStripMenuItem()
        msModel = New System.Windows.Forms.ToolStripMenuItem()
        msModelBuild = New System.Windows.Forms.ToolStripMenuItem()
        msModelJoin = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        msModelRun = New System.Windows.Forms.ToolStripMenuItem()
        msModelPartition = New System.Windows.Forms.ToolStripMenuItem()
        msReports = New System.Windows.Forms.ToolStripMenuItem()
        msReportsGeneral = New System.Windows.Forms.ToolStripMenuItem()
        msReportsBranch = New System.Windows.Forms.ToolStripMenuItem()
        msReportsGeometry = New System.Windows.Forms.ToolStripMenuItem()
        msReportsWaterQuality = New System.Windows.Forms.ToolStripMenuItem()
        msReportsDecay = New System.Windows.Forms.ToolStripMenuItem()
        msReportsMarshFlows = New System.Windows.Forms.ToolStripMenuItem()
        msReportsMarshLoads = New System.Windows.Forms.ToolStripMenuItem()
        msReportsWTFs = New System.Windows.Forms.ToolStripMenuItem()
        msReportsO2Inj = New System.Windows.Forms.ToolStripMenuItem()
        msReportsAll = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        msReportsMultiple = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        msReportsOptions = New System.Windows.Forms.ToolStripMenuItem()
        msTools = New System.Windows.Forms.ToolStripMenuItem()
        msToolsCalculator = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        msToolsInterpolate = New System.Windows.Forms.ToolStripMenuItem()
        msToolsResTime = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        msToolsHAR03 = New System.Windows.Forms.ToolStripMenuItem()
        msHelp = New System.Windows.Forms.ToolStripMenuItem()
        msHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        msHelpIntroduction = New System.Windows.Forms.ToolStripMenuItem()
        msHelpProcedures = New System.Windows.Forms.ToolStripMenuItem()
        msHelpBrunswick = New System.Windows.Forms.ToolStripMenuItem()
        msHelpO2Dynamics = New System.Windows.Forms.ToolStripMenuItem()
        msHelpEPA1999 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        msHelpTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        msHelpVersionHistory = New System.Windows.Forms.ToolStripMenuItem()
        msHelpConfigure = New System.Windows.Forms.ToolStripMenuItem()
        msHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        msHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        StatusBar1.SuspendLayout()
        GroupBox16.SuspendLayout()
        GroupBox15.SuspendLayout()
        GroupBox13.SuspendLayout()
        grpSalConv.SuspendLayout()
        grpNH3Crit.SuspendLayout()
        TabBranch.SuspendLayout()
        tpBrGeneral.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        Panel6.SuspendLayout()
        CType(fgGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        tpUSBoundary.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        CType(fgDSBoundary, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlUpstream.SuspendLayout()
        CType(fgUSBoundary, System.ComponentModel.ISupportInitialize).BeginInit()
        tpSegments.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        Panel7.SuspendLayout()
        CType(fgSegments, System.ComponentModel.ISupportInitialize).BeginInit()
        tpSections.SuspendLayout()
        TableLayoutPanel8.SuspendLayout()
        CType(fgSections, System.ComponentModel.ISupportInitialize).BeginInit()
        tpTribs.SuspendLayout()
        TableLayoutPanel7.SuspendLayout()
        Panel8.SuspendLayout()
        CType(fgTribs, System.ComponentModel.ISupportInitialize).BeginInit()
        tpCalibration.SuspendLayout()
        TableLayoutPanel9.SuspendLayout()
        CType(fgCalibration, System.ComponentModel.ISupportInitialize).BeginInit()
        tpDischarges.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        Panel1.SuspendLayout()
        CType(fgWTFs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(fgWTFSegments, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel2.SuspendLayout()
        CType(picWTFBad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picWTFGood, System.ComponentModel.ISupportInitialize).BeginInit()
        tpO2Injection.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        Panel3.SuspendLayout()
        Panel4.SuspendLayout()
        CType(picO2Bad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picO2Good, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(fgO2Segments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(fgO2, System.ComponentModel.ISupportInitialize).BeginInit()
        tpStandards.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        Panel5.SuspendLayout()
        CType(fgStandards, System.ComponentModel.ISupportInitialize).BeginInit()
        tbNetwork.SuspendLayout()
        ContextMenuOtherFiles.SuspendLayout()
        tbProjectFiles.SuspendLayout()
        TabMain.SuspendLayout()
        tpGeneral.SuspendLayout()
        TableLayoutPanel14.SuspendLayout()
        Panel10.SuspendLayout()
        GroupBox1.SuspendLayout()
        CType(chtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuCht.SuspendLayout()
        tpModelSettings.SuspendLayout()
        TabModel.SuspendLayout()
        tpRunParameters.SuspendLayout()
        pnlParameters.SuspendLayout()
        GroupBox2.SuspendLayout()
        tpLandUse.SuspendLayout()
        TableLayoutPanel10.SuspendLayout()
        CType(fgLandUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel9.SuspendLayout()
        tpThetas.SuspendLayout()
        TableLayoutPanel11.SuspendLayout()
        CType(fgKinetics, System.ComponentModel.ISupportInitialize).BeginInit()
        tpScaleFactors.SuspendLayout()
        TableLayoutPanel12.SuspendLayout()
        CType(fgScaleFactors, System.ComponentModel.ISupportInitialize).BeginInit()
        tpErrors.SuspendLayout()
        TableLayoutPanel13.SuspendLayout()
        GroupBox3.SuspendLayout()
        CType(fgBounds, System.ComponentModel.ISupportInitialize).BeginInit()
        frameOther.SuspendLayout()
        tpBranch.SuspendLayout()
        tpNetwork.SuspendLayout()
        PanelLeft.SuspendLayout()
        CType(picNetwork, System.ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuNetwork.SuspendLayout()
        CType(picGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(picRed, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelRight.SuspendLayout()
        CType(fgSegmentProp, System.ComponentModel.ISupportInitialize).BeginInit()
        tpProfile.SuspendLayout()
        TableLayoutPanel15.SuspendLayout()
        pnlProfile.SuspendLayout()
        CType(chtProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        tpProject.SuspendLayout()
        ToolbarMain.SuspendLayout()
        CType(ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlWatermark.SuspendLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        MenuMain.SuspendLayout()
        SuspendLayout()
        '
        'StatusBar1
        '
        HelpProvider.SetHelpString(StatusBar1, "The status bar displays the project name and number of branches and Segments in" &
        " the current model.")
        StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {StatusBarPanelText, StatusBarPanelProgress})
        StatusBar1.Location = New System.Drawing.Point(0, 628)
        StatusBar1.Name = "StatusBar1"
        HelpProvider.SetShowHelp(StatusBar1, True)
        StatusBar1.Size = New System.Drawing.Size(836, 22)
        StatusBar1.SizingGrip = False
        StatusBar1.TabIndex = 4
        StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanelText
        '
        StatusBarPanelText.Name = "StatusBarPanelText"
        StatusBarPanelText.Size = New System.Drawing.Size(821, 17)
        StatusBarPanelText.Spring = True
        StatusBarPanelText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBarPanelProgress
        '
        StatusBarPanelProgress.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        StatusBarPanelProgress.Name = "StatusBarPanelProgress"
        StatusBarPanelProgress.Size = New System.Drawing.Size(100, 16)
        StatusBarPanelProgress.Visible = False
        '
        'ImageList
        '
        ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ImageList.TransparentColor = System.Drawing.Color.Silver
        ImageList.Images.SetKeyName(0, "")
        ImageList.Images.SetKeyName(1, "")
        ImageList.Images.SetKeyName(2, "")
        ImageList.Images.SetKeyName(3, "")
        ImageList.Images.SetKeyName(4, "")
        ImageList.Images.SetKeyName(5, "")
        ImageList.Images.SetKeyName(6, "")
        ImageList.Images.SetKeyName(7, "")
        ImageList.Images.SetKeyName(8, "")
        ImageList.Images.SetKeyName(9, "")
        ImageList.Images.SetKeyName(10, "")
        ImageList.Images.SetKeyName(11, "")
        ImageList.Images.SetKeyName(12, "")
        ImageList.Images.SetKeyName(13, "")
        ImageList.Images.SetKeyName(14, "")
        ImageList.Images.SetKeyName(15, "")
        ImageList.Images.SetKeyName(16, "")
        ImageList.Images.SetKeyName(17, "")
        ImageList.Images.SetKeyName(18, "")
        ImageList.Images.SetKeyName(19, "")
        ImageList.Images.SetKeyName(20, "")
        ImageList.Images.SetKeyName(21, "")
        ImageList.Images.SetKeyName(22, "")
        ImageList.Images.SetKeyName(23, "")
        '
        'txtProjName
        '
        txtProjName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjName, "Enter a descriptive name for this model.")
        txtProjName.Location = New System.Drawing.Point(115, 30)
        txtProjName.Name = "txtProjName"
        HelpProvider.SetShowHelp(txtProjName, True)
        txtProjName.Size = New System.Drawing.Size(688, 23)
        txtProjName.TabIndex = 1
        txtProjName.Text = "txtProjName"
        '
        'txtProjDesc1
        '
        txtProjDesc1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjDesc1, resources.GetString("txtProjDesc1.HelpString"))
        txtProjDesc1.Location = New System.Drawing.Point(115, 69)
        txtProjDesc1.Name = "txtProjDesc1"
        HelpProvider.SetShowHelp(txtProjDesc1, True)
        txtProjDesc1.Size = New System.Drawing.Size(688, 23)
        txtProjDesc1.TabIndex = 3
        txtProjDesc1.Text = "txtProjDesc1"
        '
        'txtProjDesc2
        '
        txtProjDesc2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjDesc2, resources.GetString("txtProjDesc2.HelpString"))
        txtProjDesc2.Location = New System.Drawing.Point(115, 98)
        txtProjDesc2.Name = "txtProjDesc2"
        HelpProvider.SetShowHelp(txtProjDesc2, True)
        txtProjDesc2.Size = New System.Drawing.Size(688, 23)
        txtProjDesc2.TabIndex = 4
        txtProjDesc2.Text = "txtProjDesc2"
        '
        'txtProjDesc4
        '
        txtProjDesc4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjDesc4, resources.GetString("txtProjDesc4.HelpString"))
        txtProjDesc4.Location = New System.Drawing.Point(115, 158)
        txtProjDesc4.Name = "txtProjDesc4"
        HelpProvider.SetShowHelp(txtProjDesc4, True)
        txtProjDesc4.Size = New System.Drawing.Size(688, 23)
        txtProjDesc4.TabIndex = 6
        txtProjDesc4.Text = "txtProjDesc4"
        '
        'txtProjDesc3
        '
        txtProjDesc3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjDesc3, resources.GetString("txtProjDesc3.HelpString"))
        txtProjDesc3.Location = New System.Drawing.Point(115, 128)
        txtProjDesc3.Name = "txtProjDesc3"
        HelpProvider.SetShowHelp(txtProjDesc3, True)
        txtProjDesc3.Size = New System.Drawing.Size(688, 23)
        txtProjDesc3.TabIndex = 5
        txtProjDesc3.Text = "txtProjDesc3"
        '
        'btnInsertSegment
        '
        HelpProvider.SetHelpString(btnInsertSegment, resources.GetString("btnInsertSegment.HelpString"))
        btnInsertSegment.Location = New System.Drawing.Point(4, 4)
        btnInsertSegment.Name = "btnInsertSegment"
        HelpProvider.SetShowHelp(btnInsertSegment, True)
        btnInsertSegment.Size = New System.Drawing.Size(134, 29)
        btnInsertSegment.TabIndex = 0
        btnInsertSegment.Text = "&Insert Segment..."
        '
        'btnDeleteSegment
        '
        HelpProvider.SetHelpString(btnDeleteSegment, "Delete the currently selected Segment in the grid below.\n\nYou can also use the '" &
        "Network Diagram' tab to graphically delete Segments.")
        btnDeleteSegment.Location = New System.Drawing.Point(145, 4)
        btnDeleteSegment.Name = "btnDeleteSegment"
        HelpProvider.SetShowHelp(btnDeleteSegment, True)
        btnDeleteSegment.Size = New System.Drawing.Size(135, 29)
        btnDeleteSegment.TabIndex = 1
        btnDeleteSegment.Text = "&Delete Segment..."
        '
        'txtProjComments
        '
        txtProjComments.AcceptsReturn = True
        txtProjComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(txtProjComments, "Enter additional comments pertaining to this model. You may enter as many lines as" &
        " you want.")
        txtProjComments.Location = New System.Drawing.Point(115, 4)
        txtProjComments.Multiline = True
        txtProjComments.Name = "txtProjComments"
        HelpProvider.SetShowHelp(txtProjComments, True)
        txtProjComments.Size = New System.Drawing.Size(688, 320)
        txtProjComments.TabIndex = 1
        txtProjComments.Text = "txtProjName"
        '
        'txtDSRMile
        '
        HelpProvider.SetHelpString(txtDSRMile, resources.GetString("txtDSRMile.HelpString"))
        txtDSRMile.Location = New System.Drawing.Point(557, 423)
        txtDSRMile.Name = "txtDSRMile"
        HelpProvider.SetShowHelp(txtDSRMile, True)
        txtDSRMile.Size = New System.Drawing.Size(77, 23)
        txtDSRMile.TabIndex = 7
        txtDSRMile.Text = "TextBox12"
        '
        'chkLimitAlpha
        '
        chkLimitAlpha.AutoSize = True
        HelpProvider.SetHelpString(chkLimitAlpha, resources.GetString("chkLimitAlpha.HelpString"))
        chkLimitAlpha.Location = New System.Drawing.Point(7, 228)
        chkLimitAlpha.Name = "chkLimitAlpha"
        HelpProvider.SetShowHelp(chkLimitAlpha, True)
        chkLimitAlpha.Size = New System.Drawing.Size(295, 19)
        chkLimitAlpha.TabIndex = 8
        chkLimitAlpha.Text = "Place &Limits on Finite Difference Alpha Coefficients"
        chkLimitAlpha.UseVisualStyleBackColor = True
        '
        'txtSubst1Name
        '
        HelpProvider.SetHelpString(txtSubst1Name, "Enter a short descriptive name for this substance.")
        txtSubst1Name.Location = New System.Drawing.Point(107, 193)
        txtSubst1Name.Name = "txtSubst1Name"
        HelpProvider.SetShowHelp(txtSubst1Name, True)
        txtSubst1Name.Size = New System.Drawing.Size(221, 23)
        txtSubst1Name.TabIndex = 7
        txtSubst1Name.Text = "TextBox3"
        '
        'chkSOD
        '
        chkSOD.AutoSize = True
        HelpProvider.SetHelpString(chkSOD, resources.GetString("chkSOD.HelpString"))
        chkSOD.Location = New System.Drawing.Point(7, 52)
        chkSOD.Name = "chkSOD"
        HelpProvider.SetShowHelp(chkSOD, True)
        chkSOD.Size = New System.Drawing.Size(210, 19)
        chkSOD.TabIndex = 1
        chkSOD.Text = "Include Sediment &Oxygen Demand"
        '
        'chkPR
        '
        chkPR.AutoSize = True
        HelpProvider.SetHelpString(chkPR, "Is algae photosynthesis/respiration being modeled?\n\nIf checked, be sure to enter a" &
        "ppropriate stream kinetic rates for Net P/R (by Branch) and Theta and Scale fact" &
        "ors (by project).")
        chkPR.Location = New System.Drawing.Point(7, 80)
        chkPR.Name = "chkPR"
        HelpProvider.SetShowHelp(chkPR, True)
        chkPR.Size = New System.Drawing.Size(234, 19)
        chkPR.TabIndex = 2
        chkPR.Text = "Include &Net Photosynthesis/Respiration"
        '
        'chkNH3
        '
        chkNH3.AutoSize = True
        HelpProvider.SetHelpString(chkNH3, "Is ammonia toxicity being modeled?\n\nIf checked, be sure to enter appropriate stre" &
        "am kinetic rates for NH3 (by Branch) and Theta and Scale factors (by project).")
        chkNH3.Location = New System.Drawing.Point(7, 108)
        chkNH3.Name = "chkNH3"
        HelpProvider.SetShowHelp(chkNH3, True)
        chkNH3.Size = New System.Drawing.Size(222, 19)
        chkNH3.TabIndex = 3
        chkNH3.Text = "Include Ammonia Decay and To&xicity"
        '
        'chkSubst1
        '
        chkSubst1.AutoSize = True
        HelpProvider.SetHelpString(chkSubst1, resources.GetString("chkSubst1.HelpString"))
        chkSubst1.Location = New System.Drawing.Point(7, 165)
        chkSubst1.Name = "chkSubst1"
        HelpProvider.SetShowHelp(chkSubst1, True)
        chkSubst1.Size = New System.Drawing.Size(174, 19)
        chkSubst1.TabIndex = 5
        chkSubst1.Text = "Include Ar&bitrary Substance:"
        '
        'chkChloride
        '
        chkChloride.AutoSize = True
        HelpProvider.SetHelpString(chkChloride, "Is ammonia toxicity being modeled?\n\nIf checked, be sure to enter appropriate stre" &
        "am kinetic rates for NH3 (by Branch) and Theta and Scale factors (by project).")
        chkChloride.Location = New System.Drawing.Point(7, 137)
        chkChloride.Name = "chkChloride"
        HelpProvider.SetShowHelp(chkChloride, True)
        chkChloride.Size = New System.Drawing.Size(113, 19)
        chkChloride.TabIndex = 4
        chkChloride.Text = "Include &Chloride"
        '
        'chkCBOD2
        '
        chkCBOD2.AutoSize = True
        HelpProvider.SetHelpString(chkCBOD2, resources.GetString("chkCBOD2.HelpString"))
        chkCBOD2.Location = New System.Drawing.Point(7, 23)
        chkCBOD2.Name = "chkCBOD2"
        HelpProvider.SetShowHelp(chkCBOD2, True)
        chkCBOD2.Size = New System.Drawing.Size(106, 19)
        chkCBOD2.TabIndex = 0
        chkCBOD2.Text = "Include CBOD&2"
        '
        'GroupBox16
        '
        GroupBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox16.Controls.Add(Label4)
        GroupBox16.Controls.Add(txtMinDO)
        GroupBox16.Controls.Add(optStdNone)
        GroupBox16.Controls.Add(optStdFixed)
        GroupBox16.Controls.Add(optStdUser)
        GroupBox16.Controls.Add(optStdNatural)
        GroupBox16.Controls.Add(lblPctNat)
        GroupBox16.Controls.Add(txtPctNat)
        GroupBox16.Controls.Add(optStdCoastal)
        HelpProvider.SetHelpString(GroupBox16, "There are three options available for the selection of DO Standards.")
        GroupBox16.Location = New System.Drawing.Point(48, 281)
        GroupBox16.Name = "GroupBox16"
        HelpProvider.SetShowHelp(GroupBox16, True)
        GroupBox16.Size = New System.Drawing.Size(336, 167)
        GroupBox16.TabIndex = 4
        GroupBox16.TabStop = False
        GroupBox16.Text = "DO Standards"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(230, 49)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(36, 15)
        Label4.TabIndex = 3
        Label4.Text = "mg/L"
        '
        'txtMinDO
        '
        txtMinDO.Enabled = False
        HelpProvider.SetHelpString(txtMinDO, "If the 'Fixed Minimum' option is selected, enter the value here.")
        txtMinDO.Location = New System.Drawing.Point(192, 47)
        txtMinDO.Name = "txtMinDO"
        HelpProvider.SetShowHelp(txtMinDO, True)
        txtMinDO.Size = New System.Drawing.Size(38, 23)
        txtMinDO.TabIndex = 2
        txtMinDO.Text = "txtMinDO"
        '
        'optStdNone
        '
        optStdNone.AutoSize = True
        optStdNone.Checked = True
        HelpProvider.SetHelpString(optStdNone, "No DO Standard is applied.")
        optStdNone.Location = New System.Drawing.Point(19, 20)
        optStdNone.Name = "optStdNone"
        HelpProvider.SetShowHelp(optStdNone, True)
        optStdNone.Size = New System.Drawing.Size(111, 19)
        optStdNone.TabIndex = 0
        optStdNone.TabStop = True
        optStdNone.Text = "No &DO Standard"
        '
        'optStdFixed
        '
        optStdFixed.AutoSize = True
        HelpProvider.SetHelpString(optStdFixed, "The specified DO concentration is assumed to be effective for all Segments and b" &
        "ranches.")
        optStdFixed.Location = New System.Drawing.Point(19, 49)
        optStdFixed.Name = "optStdFixed"
        HelpProvider.SetShowHelp(optStdFixed, True)
        optStdFixed.Size = New System.Drawing.Size(112, 19)
        optStdFixed.TabIndex = 1
        optStdFixed.Text = "&Fixed Minimum:"
        '
        'optStdUser
        '
        optStdUser.AutoSize = True
        HelpProvider.SetHelpString(optStdUser, "DO standards vary by Segment. You can save DO standards in a separate .STD file a" &
        "nd edit them using the Branch Information tab.")
        optStdUser.Location = New System.Drawing.Point(19, 79)
        optStdUser.Name = "optStdUser"
        HelpProvider.SetShowHelp(optStdUser, True)
        optStdUser.Size = New System.Drawing.Size(159, 19)
        optStdUser.TabIndex = 4
        optStdUser.Text = "User-defined by Se&gment"
        '
        'optStdNatural
        '
        optStdNatural.AutoSize = True
        HelpProvider.SetHelpString(optStdNatural, "DO standards vary by Segment. You can save DO standards in a separate .STD file a" &
        "nd edit them using the Branch Information tab.")
        optStdNatural.Location = New System.Drawing.Point(19, 108)
        optStdNatural.Name = "optStdNatural"
        HelpProvider.SetShowHelp(optStdNatural, True)
        optStdNatural.Size = New System.Drawing.Size(134, 19)
        optStdNatural.TabIndex = 5
        optStdNatural.Text = "Nat&ural DO Standard"
        '
        'lblPctNat
        '
        lblPctNat.AutoSize = True
        lblPctNat.Location = New System.Drawing.Point(236, 110)
        lblPctNat.Name = "lblPctNat"
        lblPctNat.Size = New System.Drawing.Size(93, 15)
        lblPctNat.TabIndex = 7
        lblPctNat.Text = "% of Natural DO"
        '
        'txtPctNat
        '
        txtPctNat.Enabled = False
        HelpProvider.SetHelpString(txtPctNat, "If the 'Fixed Minimum' option is selected, enter the value here.")
        txtPctNat.Location = New System.Drawing.Point(192, 106)
        txtPctNat.Name = "txtPctNat"
        HelpProvider.SetShowHelp(txtPctNat, True)
        txtPctNat.Size = New System.Drawing.Size(38, 23)
        txtPctNat.TabIndex = 6
        txtPctNat.Text = "txtPctNat"
        '
        'optStdCoastal
        '
        optStdCoastal.AutoSize = True
        HelpProvider.SetHelpString(optStdCoastal, "DO standards vary by Segment. You can save DO standards in a separate .STD file a" &
        "nd edit them using the Branch Information tab.")
        optStdCoastal.Location = New System.Drawing.Point(19, 138)
        optStdCoastal.Name = "optStdCoastal"
        HelpProvider.SetShowHelp(optStdCoastal, True)
        optStdCoastal.Size = New System.Drawing.Size(169, 19)
        optStdCoastal.TabIndex = 8
        optStdCoastal.Text = "Coasta&l Permitting Strategy"
        '
        'GroupBox15
        '
        GroupBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox15.Controls.Add(optDOASCE)
        GroupBox15.Controls.Add(optDOAPHA)
        HelpProvider.SetHelpString(GroupBox15, "There are two equations available to compute DO Saturation, and you can also choo" &
        "se whether or not to apply an elevation correction.")
        GroupBox15.Location = New System.Drawing.Point(394, 10)
        GroupBox15.Name = "GroupBox15"
        HelpProvider.SetShowHelp(GroupBox15, True)
        GroupBox15.Size = New System.Drawing.Size(249, 79)
        GroupBox15.TabIndex = 1
        GroupBox15.TabStop = False
        GroupBox15.Text = "DO Saturation Equation"
        '
        'optDOASCE
        '
        optDOASCE.AutoSize = True
        HelpProvider.SetHelpString(optDOASCE, "When selected, DO saturation is computed using the traditional ASCE equation: \n" &
        "\nSat = 14.652 - 0.41022 * t + 0.007991 * t ^ 2.0 - 0.000077774 * t ^ 3.0\n\twhere t " &
        "is in degrees Celsius.")
        optDOASCE.Location = New System.Drawing.Point(19, 23)
        optDOASCE.Name = "optDOASCE"
        HelpProvider.SetShowHelp(optDOASCE, True)
        optDOASCE.Size = New System.Drawing.Size(111, 19)
        optDOASCE.TabIndex = 0
        optDOASCE.Text = "&Traditional ASCE"
        '
        'optDOAPHA
        '
        optDOAPHA.AutoSize = True
        HelpProvider.SetHelpString(optDOAPHA, resources.GetString("optDOAPHA.HelpString"))
        optDOAPHA.Location = New System.Drawing.Point(19, 49)
        optDOAPHA.Name = "optDOAPHA"
        HelpProvider.SetShowHelp(optDOAPHA, True)
        optDOAPHA.Size = New System.Drawing.Size(157, 19)
        optDOAPHA.TabIndex = 1
        optDOAPHA.Text = "A&PHA Standard Methods"
        '
        'GroupBox13
        '
        GroupBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox13.Controls.Add(optDOChloride)
        GroupBox13.Controls.Add(optDOSalinity)
        HelpProvider.SetHelpString(GroupBox13, "There are two equations available to compute DO Saturation, and you can also choo" &
        "se whether or not to apply an elevation correction.")
        GroupBox13.Location = New System.Drawing.Point(394, 101)
        GroupBox13.Name = "GroupBox13"
        HelpProvider.SetShowHelp(GroupBox13, True)
        GroupBox13.Size = New System.Drawing.Size(249, 79)
        GroupBox13.TabIndex = 2
        GroupBox13.TabStop = False
        GroupBox13.Text = "DO Saturation Based On"
        '
        'optDOChloride
        '
        optDOChloride.AutoSize = True
        optDOChloride.Enabled = False
        HelpProvider.SetHelpString(optDOChloride, "When selected, DO saturation is computed based on segment chloride concentrations." &
        "")
        optDOChloride.Location = New System.Drawing.Point(19, 23)
        optDOChloride.Name = "optDOChloride"
        HelpProvider.SetShowHelp(optDOChloride, True)
        optDOChloride.Size = New System.Drawing.Size(130, 19)
        optDOChloride.TabIndex = 0
        optDOChloride.Text = "Computed C&hloride"
        '
        'optDOSalinity
        '
        optDOSalinity.AutoSize = True
        HelpProvider.SetHelpString(optDOSalinity, "When selected, DO saturation is computed based on current salinity values.")
        optDOSalinity.Location = New System.Drawing.Point(19, 49)
        optDOSalinity.Name = "optDOSalinity"
        HelpProvider.SetShowHelp(optDOSalinity, True)
        optDOSalinity.Size = New System.Drawing.Size(123, 19)
        optDOSalinity.TabIndex = 1
        optDOSalinity.Text = "Computed &Salinity"
        '
        'grpSalConv
        '
        grpSalConv.Controls.Add(lblA)
        grpSalConv.Controls.Add(txtB)
        grpSalConv.Controls.Add(optSalCustom)
        grpSalConv.Controls.Add(optSalAPHA)
        grpSalConv.Controls.Add(txtA)
        grpSalConv.Controls.Add(lblB)
        HelpProvider.SetHelpString(grpSalConv, "There are two equations available to compute DO Saturation, and you can also c" &
        "hoose whether or not to apply an elevation correction.")
        grpSalConv.Location = New System.Drawing.Point(394, 192)
        grpSalConv.Name = "grpSalConv"
        HelpProvider.SetShowHelp(grpSalConv, True)
        grpSalConv.Size = New System.Drawing.Size(249, 108)
        grpSalConv.TabIndex = 3
        grpSalConv.TabStop = False
        grpSalConv.Text = "Salinity/Chloride Conversion"
        '
        'lblA
        '
        lblA.AutoSize = True
        lblA.Location = New System.Drawing.Point(53, 47)
        lblA.Name = "lblA"
        lblA.Size = New System.Drawing.Size(18, 15)
        lblA.TabIndex = 1
        lblA.Text = "&A:"
        lblA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtB
        '

        HelpProvider.SetHelpString(txtB, "Enter the B exponent for the site-specific formula here.")

        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
