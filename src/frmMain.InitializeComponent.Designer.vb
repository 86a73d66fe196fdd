Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip()
        Me.StatusBarPanelText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusBarPanelProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.txtProjName = New System.Windows.Forms.TextBox()
        Me.txtProjDesc1 = New System.Windows.Forms.TextBox()
        Me.txtProjDesc2 = New System.Windows.Forms.TextBox()
        Me.txtProjDesc4 = New System.Windows.Forms.TextBox()
        Me.txtProjDesc3 = New System.Windows.Forms.TextBox()
        Me.btnInsertReach = New System.Windows.Forms.Button()
        Me.btnDeleteReach = New System.Windows.Forms.Button()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.chtGrid = New C1.Win.Chart.FlexChart()
        Me.ContextMenuCht = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProjComments = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tpModelSettings = New System.Windows.Forms.TabPage()
        Me.TabModel = New System.Windows.Forms.TabControl()
        Me.tpRunParameters = New System.Windows.Forms.TabPage()
        Me.pnlRunParameters = New System.Windows.Forms.Panel()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.chkDOElev = New System.Windows.Forms.CheckBox()
        Me.optDOASCE = New System.Windows.Forms.RadioButton()
        Me.optDOAPHA = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDSElev = New System.Windows.Forms.TextBox()
        Me.txtDSRMile = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMinDO = New System.Windows.Forms.TextBox()
        Me.optStdNone = New System.Windows.Forms.RadioButton()
        Me.optStdFixed = New System.Windows.Forms.RadioButton()
        Me.optStdUser = New System.Windows.Forms.RadioButton()
        Me.optStdNatural = New System.Windows.Forms.RadioButton()
        Me.lblPctNat = New System.Windows.Forms.Label()
        Me.txtPctNat = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDeltaX = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSubst1Name = New System.Windows.Forms.Label()
        Me.txtSubst1Name = New System.Windows.Forms.TextBox()
        Me.chkSOD = New System.Windows.Forms.CheckBox()
        Me.chkPR = New System.Windows.Forms.CheckBox()
        Me.chkNH3 = New System.Windows.Forms.CheckBox()
        Me.chkSubst1 = New System.Windows.Forms.CheckBox()
        Me.txtSubst1Units = New System.Windows.Forms.TextBox()
        Me.LblSubst1Units = New System.Windows.Forms.Label()
        Me.chkInhibit = New System.Windows.Forms.CheckBox()
        Me.chkCBOD2 = New System.Windows.Forms.CheckBox()
        Me.tpVelocity = New System.Windows.Forms.TabPage()
        Me.txtVelocityNotes = New System.Windows.Forms.TextBox()
        Me.frameSoilEqn = New System.Windows.Forms.GroupBox()
        Me.btnMap = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboSoilType = New System.Windows.Forms.ComboBox()
        Me.frameVelocityEqn = New System.Windows.Forms.GroupBox()
        Me.grpVelocity = New System.Windows.Forms.GroupBox()
        Me.txtC1Coef = New System.Windows.Forms.TextBox()
        Me.optVelPoolRiffle = New System.Windows.Forms.RadioButton()
        Me.optVelChannel = New System.Windows.Forms.RadioButton()
        Me.optVelUser = New System.Windows.Forms.RadioButton()
        Me.optVelInput = New System.Windows.Forms.RadioButton()
        Me.optVelCalc = New System.Windows.Forms.RadioButton()
        Me.tpDepth_Reaeration = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtDepthNotes = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.lblDepthSummary = New System.Windows.Forms.Label()
        Me.tpThetas = New System.Windows.Forms.TabPage()
        Me.fgKinetics = New SolleMex.MyFlexGrid()
        Me.tpScaleFactors = New System.Windows.Forms.TabPage()
        Me.lblScaleFactorWarning = New System.Windows.Forms.Label()
        Me.btnResetAll = New System.Windows.Forms.Button()
        Me.fgScaleFactors = New SolleMex.MyFlexGrid()
        Me.tpErrors = New System.Windows.Forms.TabPage()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.frameOther = New System.Windows.Forms.GroupBox()
        Me.lstIntegrity = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.fgBounds = New SolleMex.MyFlexGrid()
        Me.tpBranch = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.TabBranch = New System.Windows.Forms.TabControl()
        Me.tpStreams = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblStreamNote = New System.Windows.Forms.Label()
        Me.cboStreamCat = New System.Windows.Forms.ComboBox()
        Me.fgStreams = New SolleMex.MyFlexGrid()
        Me.tpDams = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAddDam = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnDeleteDam = New System.Windows.Forms.Button()
        Me.fgDams = New SolleMex.MyFlexGrid()
        Me.tpBrGeneral = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAddBranch = New System.Windows.Forms.Button()
        Me.fgGeneral = New SolleMex.MyFlexGrid()
        Me.btnDeleteBranch = New System.Windows.Forms.Button()
        Me.btnCopyBranch = New System.Windows.Forms.Button()
        Me.btnPasteBranch = New System.Windows.Forms.Button()
        Me.tpStandards = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.fgStandards = New SolleMex.MyFlexGrid()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblDOStandardsMethod = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.btnImportStd = New System.Windows.Forms.Button()
        Me.tpHeadwater = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.fgHeadwaters = New SolleMex.MyFlexGrid()
        Me.cboHeadwaterCat = New System.Windows.Forms.ComboBox()
        Me.tpTribs = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.fgTribs = New SolleMex.MyFlexGrid()
        Me.cboTribCat = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tpCalibration = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.fgCalibration = New SolleMex.MyFlexGrid()
        Me.cboCalCat = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tpIntakes = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.fgIntakes = New SolleMex.MyFlexGrid()
        Me.tpReaches = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.fgReaches = New SolleMex.MyFlexGrid()
        Me.tpDischarges = New System.Windows.Forms.TabPage()
        Me.fgDischarges = New SolleMex.MyFlexGrid()
        Me.tpNetwork = New System.Windows.Forms.TabPage()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.picRed = New System.Windows.Forms.PictureBox()
        Me.picGreen = New System.Windows.Forms.PictureBox()
        Me.picNetwork = New System.Windows.Forms.PictureBox()
        Me.ContextMenuNetwork = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNetworkAddBranch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkDeleteBranch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkAppendReaches = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNetworkInsertReach = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkDeleteReach = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNetworkCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNetworkPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.vsNetwork = New System.Windows.Forms.VScrollBar()
        Me.GroupBoxDisplay = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkDispDams = New System.Windows.Forms.CheckBox()
        Me.chkDispIntakes = New System.Windows.Forms.CheckBox()
        Me.chkDispTribs = New System.Windows.Forms.CheckBox()
        Me.chkDispNames = New System.Windows.Forms.CheckBox()
        Me.btnDispAll = New System.Windows.Forms.Button()
        Me.btnDispNone = New System.Windows.Forms.Button()
        Me.tbNetwork = New System.Windows.Forms.ToolStrip()
        Me.tbBtnAddBranch = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnDeleteBranch = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnAppendReaches = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnSep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBtnInsertReach = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnDeleteReach = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnSep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBtnCopyNetwork = New System.Windows.Forms.ToolStripButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.fgReachProp = New SolleMex.MyFlexGrid()
        Me.cboReachProp = New System.Windows.Forms.ComboBox()
        Me.tpProfile = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkReachNumbers = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.cboProfileCat = New System.Windows.Forms.ComboBox()
        Me.cboBranchProfile = New System.Windows.Forms.ComboBox()
        Me.pnlProfile = New System.Windows.Forms.Panel()
        Me.chtProfile = New C1.Win.Chart.FlexChart()
        Me.tpProject = New System.Windows.Forms.TabPage()
        Me.lvFileList = New System.Windows.Forms.ListView()
        Me.ContextMenuOtherFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOtherOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOtherAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOtherRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ilLargeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ilSmallIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbProjectFiles = New System.Windows.Forms.ToolStrip()
        Me.tbBtnProjAdd = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnProjRemove = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnProjSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBtnProjOpen = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnProjSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbBtnProjLgIcons = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnProjSmIcons = New System.Windows.Forms.ToolStripButton()
        Me.tbBtnProjList = New System.Windows.Forms.ToolStripButton()
        Me.ImageList32 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlWatermark = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.msFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileOpenLast = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileText = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileMru = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersionNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersionRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersionOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersionCompare = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.msVersionAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.msVersionSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModelBuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModelJoin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.msModelRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.msModelPartition = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsGeneral = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsBranch = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsReach = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsGeometry = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsFlow = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsWQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsIntakes = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsDecay = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsReaer = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportsAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.msReportsMultiple = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.msReportsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.msHelpIntroduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpProcedures = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpEPA1999 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.msHelpTechSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.msHelpVersionHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpConfigure = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpUpdates = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarMain = New System.Windows.Forms.ToolStrip()
        Me.tsBtnNew = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnOpen = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnOpenLast = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnSave = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnExcel = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnMult = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnRun = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPartition = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboVersion = New System.Windows.Forms.ToolStripComboBox()
        Me.lblVersion = New System.Windows.Forms.ToolStripLabel()
        Me.StatusBar1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.chtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuCht.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpModelSettings.SuspendLayout()
        Me.TabModel.SuspendLayout()
        Me.tpRunParameters.SuspendLayout()
        Me.pnlRunParameters.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tpVelocity.SuspendLayout()
        Me.frameSoilEqn.SuspendLayout()
        Me.frameVelocityEqn.SuspendLayout()
        Me.grpVelocity.SuspendLayout()
        Me.tpDepth_Reaeration.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.tpThetas.SuspendLayout()
        CType(Me.fgKinetics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpScaleFactors.SuspendLayout()
        CType(Me.fgScaleFactors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpErrors.SuspendLayout()
        Me.frameOther.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.fgBounds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBranch.SuspendLayout()
        Me.TabBranch.SuspendLayout()
        Me.tpStreams.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.fgStreams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDams.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.fgDams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBrGeneral.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.fgGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpStandards.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.fgStandards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHeadwater.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.fgHeadwaters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTribs.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.fgTribs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCalibration.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        CType(Me.fgCalibration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIntakes.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.fgIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReaches.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.fgReaches, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDischarges.SuspendLayout()
        CType(Me.fgDischarges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNetwork.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        CType(Me.picRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNetwork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuNetwork.SuspendLayout()
        Me.GroupBoxDisplay.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tbNetwork.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        CType(Me.fgReachProp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpProfile.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlProfile.SuspendLayout()
        CType(Me.chtProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpProject.SuspendLayout()
        Me.ContextMenuOtherFiles.SuspendLayout()
        Me.tbProjectFiles.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWatermark.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuMain.SuspendLayout()
        Me.ToolbarMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.HelpProvider.SetHelpString(Me.StatusBar1, "The status bar displays the project name and number of branches and reaches in the" &
        " current model.")
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarPanelText, Me.StatusBarPanelProgress})
        Me.StatusBar1.Location = New System.Drawing.Point(0, 559)
        Me.StatusBar1.Name = "StatusBar1"
        Me.HelpProvider.SetShowHelp(Me.StatusBar1, True)
        Me.StatusBar1.Size = New System.Drawing.Size(882, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 1
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanelText
        '
        Me.StatusBarPanelText.Name = "StatusBarPanelText"
        Me.StatusBarPanelText.Size = New System.Drawing.Size(867, 17)
        Me.StatusBarPanelText.Spring = True
        Me.StatusBarPanelText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBarPanelProgress
        '
        Me.StatusBarPanelProgress.Name = "StatusBarPanelProgress"
        Me.StatusBarPanelProgress.Size = New System.Drawing.Size(120, 19)
        Me.StatusBarPanelProgress.Visible = False
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Silver
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "")
        Me.ImageList.Images.SetKeyName(11, "")
        Me.ImageList.Images.SetKeyName(12, "")
        Me.ImageList.Images.SetKeyName(13, "")
        Me.ImageList.Images.SetKeyName(14, "")
        Me.ImageList.Images.SetKeyName(15, "")
        Me.ImageList.Images.SetKeyName(16, "")
        Me.ImageList.Images.SetKeyName(17, "")
        Me.ImageList.Images.SetKeyName(18, "")
        Me.ImageList.Images.SetKeyName(19, "")
        Me.ImageList.Images.SetKeyName(20, "")
        Me.ImageList.Images.SetKeyName(21, "")
        Me.ImageList.Images.SetKeyName(22, "")
        '
        'txtProjName
        '
        Me.txtProjName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjName, "Enter a descriptive name for this model.")
        Me.txtProjName.Location = New System.Drawing.Point(115, 31)
        Me.txtProjName.Name = "txtProjName"
        Me.HelpProvider.SetShowHelp(Me.txtProjName, True)
        Me.txtProjName.Size = New System.Drawing.Size(805, 23)
        Me.txtProjName.TabIndex = 1
        Me.txtProjName.Text = "txtProjName"
        '
        'txtProjDesc1
        '
        Me.txtProjDesc1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjDesc1, resources.GetString("txtProjDesc1.HelpString"))
        Me.txtProjDesc1.Location = New System.Drawing.Point(115, 69)
        Me.txtProjDesc1.Name = "txtProjDesc1"
        Me.HelpProvider.SetShowHelp(Me.txtProjDesc1, True)
        Me.txtProjDesc1.Size = New System.Drawing.Size(805, 23)
        Me.txtProjDesc1.TabIndex = 3
        Me.txtProjDesc1.Text = "txtProjDesc1"
        '
        'txtProjDesc2
        '
        Me.txtProjDesc2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjDesc2, resources.GetString("txtProjDesc2.HelpString"))
        Me.txtProjDesc2.Location = New System.Drawing.Point(115, 98)
        Me.txtProjDesc2.Name = "txtProjDesc2"
        Me.HelpProvider.SetShowHelp(Me.txtProjDesc2, True)
        Me.txtProjDesc2.Size = New System.Drawing.Size(805, 23)
        Me.txtProjDesc2.TabIndex = 4
        Me.txtProjDesc2.Text = "txtProjDesc2"
        '
        'txtProjDesc4
        '
        Me.txtProjDesc4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjDesc4, resources.GetString("txtProjDesc4.HelpString"))
        Me.txtProjDesc4.Location = New System.Drawing.Point(115, 158)
        Me.txtProjDesc4.Name = "txtProjDesc4"
        Me.HelpProvider.SetShowHelp(Me.txtProjDesc4, True)
        Me.txtProjDesc4.Size = New System.Drawing.Size(805, 23)
        Me.txtProjDesc4.TabIndex = 6
        Me.txtProjDesc4.Text = "txtProjDesc4"
        '
        'txtProjDesc3
        '
        Me.txtProjDesc3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjDesc3, resources.GetString("txtProjDesc3.HelpString"))
        Me.txtProjDesc3.Location = New System.Drawing.Point(115, 128)
        Me.txtProjDesc3.Name = "txtProjDesc3"
        Me.HelpProvider.SetShowHelp(Me.txtProjDesc3, True)
        Me.txtProjDesc3.Size = New System.Drawing.Size(805, 23)
        Me.txtProjDesc3.TabIndex = 5
        Me.txtProjDesc3.Text = "txtProjDesc3"
        '
        'btnInsertReach
        '
        Me.HelpProvider.SetHelpString(Me.btnInsertReach, resources.GetString("btnInsertReach.HelpString"))
        Me.btnInsertReach.Location = New System.Drawing.Point(3, 3)
        Me.btnInsertReach.Name = "btnInsertReach"
        Me.HelpProvider.SetShowHelp(Me.btnInsertReach, True)
        Me.btnInsertReach.Size = New System.Drawing.Size(124, 29)
        Me.btnInsertReach.TabIndex = 0
        Me.btnInsertReach.Text = "&Insert Reach..."
        Me.btnInsertReach.UseVisualStyleBackColor = True
        '
        'btnDeleteReach
        '
        Me.HelpProvider.SetHelpString(Me.btnDeleteReach, "Delete the currently selected reach in the grid below.\n\nYou can also use the 'Netw" &
        "ork Diagram' tab to graphically delete reaches.")
        Me.btnDeleteReach.Location = New System.Drawing.Point(133, 3)
        Me.btnDeleteReach.Name = "btnDeleteReach"
        Me.HelpProvider.SetShowHelp(Me.btnDeleteReach, True)
        Me.btnDeleteReach.Size = New System.Drawing.Size(125, 29)
        Me.btnDeleteReach.TabIndex = 1
        Me.btnDeleteReach.Text = "&Delete Reach..."
        Me.btnDeleteReach.UseVisualStyleBackColor = True
        '
        'TabMain
        '
        Me.TabMain.Controls.Add(Me.tpGeneral)
        Me.TabMain.Controls.Add(Me.tpModelSettings)
        Me.TabMain.Controls.Add(Me.tpBranch)
        Me.TabMain.Controls.Add(Me.tpNetwork)
        Me.TabMain.Controls.Add(Me.tpProfile)
        Me.TabMain.Controls.Add(Me.tpProject)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.TabMain, resources.GetString("TabMain.HelpString"))
        Me.TabMain.HotTrack = True
        Me.TabMain.ImageList = Me.ImageList32
        Me.TabMain.ItemSize = New System.Drawing.Size(130, 35)
        Me.TabMain.Location = New System.Drawing.Point(0, 49)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.TabMain, True)
        Me.TabMain.ShowToolTips = True
        Me.TabMain.Size = New System.Drawing.Size(882, 510)
        Me.TabMain.TabIndex = 2
        Me.TabMain.Visible = False
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.ProgressBar)
        Me.tpGeneral.Controls.Add(Me.chtGrid)
        Me.tpGeneral.Controls.Add(Me.GroupBox1)
        Me.tpGeneral.Controls.Add(Me.txtProjComments)
        Me.tpGeneral.Controls.Add(Me.Label28)
        Me.tpGeneral.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpGeneral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tpGeneral.ImageIndex = 0
        Me.tpGeneral.Location = New System.Drawing.Point(4, 39)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(874, 467)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "  Description  "
        Me.tpGeneral.ToolTipText = "Model Name & Description"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(494, 451)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(354, 20)
        Me.ProgressBar.TabIndex = 0
        Me.ProgressBar.Value = 50
        Me.ProgressBar.Visible = False
        '
        'chtGrid
        '
        Me.chtGrid.AnimationLoad.Direction = CType(1, C1.Chart.AnimationDirection)
        Me.chtGrid.AnimationLoad.Duration = 400
        Me.chtGrid.AnimationLoad.Easing = CType(0, C1.Chart.Easing)
        Me.chtGrid.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.chtGrid.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtGrid.AnimationUpdate.Duration = 400
        Me.chtGrid.AnimationUpdate.Easing = CType(0, C1.Chart.Easing)
        Me.chtGrid.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.chtGrid.AxisX.AxisLine = True
        Me.chtGrid.AxisX.Chart = Me.chtGrid
        Me.chtGrid.AxisX.DataSource = Nothing
        Me.chtGrid.AxisX.GroupProvider = Nothing
        Me.chtGrid.AxisX.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.chtGrid.AxisX.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.chtGrid.AxisX.GroupVisibilityLevel = 0
        Me.chtGrid.AxisX.LabelMax = False
        Me.chtGrid.AxisX.LabelMin = False
        Me.chtGrid.AxisX.PlotAreaName = Nothing
        Me.chtGrid.AxisX.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.chtGrid.AxisY.AxisLine = False
        Me.chtGrid.AxisY.Chart = Me.chtGrid
        Me.chtGrid.AxisY.DataSource = Nothing
        Me.chtGrid.AxisY.GroupProvider = Nothing
        Me.chtGrid.AxisY.GroupSeparator = CType(0, C1.Chart.AxisGroupSeparator)
        Me.chtGrid.AxisY.GroupTitleAlignment = CType(0, C1.Chart.AxisLabelAlignment)
        Me.chtGrid.AxisY.GroupVisibilityLevel = 0
        Me.chtGrid.AxisY.LabelMax = False
        Me.chtGrid.AxisY.LabelMin = False
        Me.chtGrid.AxisY.PlotAreaName = Nothing
        Me.chtGrid.AxisY.TimeUnit = CType(0, C1.Chart.TimeUnits)
        Me.chtGrid.BackColor = System.Drawing.SystemColors.Window
        Me.chtGrid.ContextMenuStrip = Me.ContextMenuCht
        Me.chtGrid.DataLabel.Angle = 0
        Me.chtGrid.DataLabel.Border = False
        Me.chtGrid.DataLabel.ConnectingLine = False
        Me.chtGrid.DataLabel.Content = Nothing
        Me.chtGrid.DataLabel.ContentOptions = CType(2, C1.Chart.ContentOptions)
        Me.chtGrid.DataLabel.MaxAutoLabels = 100
        Me.chtGrid.DataLabel.MaxLines = 0
        Me.chtGrid.DataLabel.MaxWidth = 0
        Me.chtGrid.DataLabel.Offset = 0
        Me.chtGrid.DataLabel.Overlapping = CType(0, C1.Chart.LabelOverlapping)
        Me.chtGrid.DataLabel.OverlappingOptions = CType(2, C1.Chart.LabelOverlappingOptions)
        Me.chtGrid.DataLabel.Position = CType(0, C1.Chart.LabelPosition)
        Me.chtGrid.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.chtGrid.Legend.ItemMaxWidth = 0
        Me.chtGrid.Legend.Orientation = CType(0, C1.Chart.Orientation)
        Me.chtGrid.Legend.Position = CType(1, C1.Chart.Position)
        Me.chtGrid.Legend.Reversed = False
        Me.chtGrid.Legend.ScrollBars = CType(0, C1.Chart.LegendScrollBars)
        Me.chtGrid.Legend.TextWrapping = CType(0, C1.Chart.TextWrapping)
        Me.chtGrid.Legend.Title = Nothing
        Me.chtGrid.Location = New System.Drawing.Point(19, 305)
        Me.chtGrid.Margin = New System.Windows.Forms.Padding(10)
        Me.chtGrid.Name = "chtGrid"
        ElementSize1.SizeType = CType(0, C1.Chart.ElementSizeType)
        ElementSize1.Value = 70R
        Me.chtGrid.Options.ClusterSize = ElementSize1
        Me.chtGrid.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtGrid.SelectedSeries = Nothing
        Me.chtGrid.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtGrid.Size = New System.Drawing.Size(163, 128)
        Me.chtGrid.TabIndex = 1
        Me.chtGrid.ToolTip.Content = ""
        Me.chtGrid.Visible = False
        '
        'ContextMenuCht
        '
        Me.ContextMenuCht.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReturn, Me.mnuSep17, Me.mnuCopy, Me.mnuPrint})
        Me.ContextMenuCht.Name = "ContextMenuCht"
        Me.ContextMenuCht.Size = New System.Drawing.Size(202, 76)
        '
        'mnuReturn
        '
        Me.mnuReturn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.mnuReturn.Name = "mnuReturn"
        Me.mnuReturn.Size = New System.Drawing.Size(201, 22)
        Me.mnuReturn.Text = "&Return to Spreadsheet"
        '
        'mnuSep17
        '
        Me.mnuSep17.Name = "mnuSep17"
        Me.mnuSep17.Size = New System.Drawing.Size(198, 6)
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(201, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(201, 22)
        Me.mnuPrint.Text = "&Print..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtProjDesc1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtProjName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProjDesc2)
        Me.GroupBox1.Controls.Add(Me.txtProjDesc4)
        Me.GroupBox1.Controls.Add(Me.txtProjDesc3)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(926, 197)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Model Name and Description"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Description:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model &Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProjComments
        '
        Me.txtProjComments.AcceptsReturn = True
        Me.txtProjComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.txtProjComments, "Enter additional comments pertaining to this model. You may enter as many lines as" &
        " you want.")
        Me.txtProjComments.Location = New System.Drawing.Point(125, 226)
        Me.txtProjComments.Multiline = True
        Me.txtProjComments.Name = "txtProjComments"
        Me.HelpProvider.SetShowHelp(Me.txtProjComments, True)
        Me.txtProjComments.Size = New System.Drawing.Size(805, 233)
        Me.txtProjComments.TabIndex = 2
        Me.txtProjComments.Text = "txtProjName"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(19, 226)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 40)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "&Additional Comments:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpModelSettings
        '
        Me.tpModelSettings.Controls.Add(Me.TabModel)
        Me.tpModelSettings.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpModelSettings.ImageIndex = 2
        Me.tpModelSettings.Location = New System.Drawing.Point(4, 39)
        Me.tpModelSettings.Name = "tpModelSettings"
        Me.tpModelSettings.Padding = New System.Windows.Forms.Padding(8)
        Me.tpModelSettings.Size = New System.Drawing.Size(874, 467)
        Me.tpModelSettings.TabIndex = 2
        Me.tpModelSettings.Text = "   Settings   "
        Me.tpModelSettings.ToolTipText = "Model Settings"
        Me.tpModelSettings.UseVisualStyleBackColor = True
        '
        'TabModel
        '
        Me.TabModel.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabModel.Controls.Add(Me.tpRunParameters)
        Me.TabModel.Controls.Add(Me.tpVelocity)
        Me.TabModel.Controls.Add(Me.tpDepth_Reaeration)
        Me.TabModel.Controls.Add(Me.tpThetas)
        Me.TabModel.Controls.Add(Me.tpScaleFactors)
        Me.TabModel.Controls.Add(Me.tpErrors)
        Me.TabModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabModel.HotTrack = True
        Me.TabModel.Location = New System.Drawing.Point(8, 8)
        Me.TabModel.Name = "TabModel"
        Me.TabModel.SelectedIndex = 0
        Me.TabModel.Size = New System.Drawing.Size(858, 451)
        Me.TabModel.TabIndex = 0
        '
        'tpRunParameters
        '
        Me.tpRunParameters.Controls.Add(Me.pnlRunParameters)
        Me.tpRunParameters.Location = New System.Drawing.Point(4, 4)
        Me.tpRunParameters.Name = "tpRunParameters"
        Me.tpRunParameters.Size = New System.Drawing.Size(850, 423)
        Me.tpRunParameters.TabIndex = 0
        Me.tpRunParameters.Text = "Run Parameters"
        Me.tpRunParameters.UseVisualStyleBackColor = True
        '
        'pnlRunParameters
        '
        Me.pnlRunParameters.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlRunParameters.Controls.Add(Me.GroupBox15)
        Me.pnlRunParameters.Controls.Add(Me.GroupBox9)
        Me.pnlRunParameters.Controls.Add(Me.GroupBox16)
        Me.pnlRunParameters.Controls.Add(Me.GroupBox2)
        Me.pnlRunParameters.Location = New System.Drawing.Point(112, 15)
        Me.pnlRunParameters.Name = "pnlRunParameters"
        Me.pnlRunParameters.Size = New System.Drawing.Size(619, 384)
        Me.pnlRunParameters.TabIndex = 0
        '
        'GroupBox15
        '
        Me.GroupBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox15.Controls.Add(Me.chkDOElev)
        Me.GroupBox15.Controls.Add(Me.optDOASCE)
        Me.GroupBox15.Controls.Add(Me.optDOAPHA)
        Me.HelpProvider.SetHelpString(Me.GroupBox15, "There are two equations available to compute dissolved oxygen saturation, and you " &
        "can also choose whether or not to apply an elevation correction.")
        Me.GroupBox15.Location = New System.Drawing.Point(355, 10)
        Me.GroupBox15.Name = "GroupBox15"
        Me.HelpProvider.SetShowHelp(Me.GroupBox15, True)
        Me.GroupBox15.Size = New System.Drawing.Size(250, 108)
        Me.GroupBox15.TabIndex = 1
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "DO Saturation Equation"
        '
        'chkDOElev
        '
        Me.HelpProvider.SetHelpString(Me.chkDOElev, "When this is checked, DO saturation is corrected for elevation using the formula:\" &
        "n\nFactor = (1 - 0.00000697 * ElevFtMsl) ^ 5.167 ")
        Me.chkDOElev.Location = New System.Drawing.Point(19, 79)
        Me.chkDOElev.Name = "chkDOElev"
        Me.HelpProvider.SetShowHelp(Me.chkDOElev, True)
        Me.chkDOElev.Size = New System.Drawing.Size(221, 19)
        Me.chkDOElev.TabIndex = 2
        Me.chkDOElev.Text = "Use Ele&vation Correction"
        '
        'optDOASCE
        '
        Me.HelpProvider.SetHelpString(Me.optDOASCE, "When selected, DO saturation is computed using the traditional ASCE equation: \n\n" &
        "Sat = 14.652 - 0.41022 * t + 0.007991 * t ^ 2.0 - 0.000077774 * t ^ 3.0\n\twhere" &
        " t is in degrees Celsius.")
        Me.optDOASCE.Location = New System.Drawing.Point(19, 20)
        Me.optDOASCE.Name = "optDOASCE"
        Me.HelpProvider.SetShowHelp(Me.optDOASCE, True)
        Me.optDOASCE.Size = New System.Drawing.Size(202, 19)
        Me.optDOASCE.TabIndex = 0
        Me.optDOASCE.Text = "&Traditional ASCE"
        '
        'optDOAPHA
        '
        Me.HelpProvider.SetHelpString(Me.optDOAPHA, resources.GetString("optDOAPHA.HelpString"))
        Me.optDOAPHA.Location = New System.Drawing.Point(19, 49)
        Me.optDOAPHA.Name = "optDOAPHA"
        Me.HelpProvider.SetShowHelp(Me.optDOAPHA, True)
        Me.optDOAPHA.Size = New System.Drawing.Size(202, 20)
        Me.optDOAPHA.TabIndex = 1
        Me.optDOAPHA.Text = "A&PHA Standard Methods"
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Controls.Add(Me.txtDSElev)
        Me.GroupBox9.Controls.Add(Me.txtDSRMile)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Location = New System.Drawing.Point(10, 305)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(595, 69)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Downstream River Mile and Elevation"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(317, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(134, 24)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "&Elevation, ft msl:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDSElev
        '
        Me.HelpProvider.SetHelpString(Me.txtDSElev, resources.GetString("txtDSElev.HelpString"))
        Me.txtDSElev.Location = New System.Drawing.Point(451, 30)
        Me.txtDSElev.Name = "txtDSElev"
        Me.HelpProvider.SetShowHelp(Me.txtDSElev, True)
        Me.txtDSElev.Size = New System.Drawing.Size(87, 23)
        Me.txtDSElev.TabIndex = 3
        Me.txtDSElev.Text = "TextBox8"
        '
        'txtDSRMile
        '
        Me.HelpProvider.SetHelpString(Me.txtDSRMile, resources.GetString("txtDSRMile.HelpString"))
        Me.txtDSRMile.Location = New System.Drawing.Point(221, 30)
        Me.txtDSRMile.Name = "txtDSRMile"
        Me.HelpProvider.SetShowHelp(Me.txtDSRMile, True)
        Me.txtDSRMile.Size = New System.Drawing.Size(86, 23)
        Me.txtDSRMile.TabIndex = 1
        Me.txtDSRMile.Text = "TextBox12"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(38, 30)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(183, 24)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Do&wnstream River Mile:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox16
        '
        Me.GroupBox16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox16.Controls.Add(Me.Label4)
        Me.GroupBox16.Controls.Add(Me.txtMinDO)
        Me.GroupBox16.Controls.Add(Me.optStdNone)
        Me.GroupBox16.Controls.Add(Me.optStdFixed)
        Me.GroupBox16.Controls.Add(Me.optStdUser)
        Me.GroupBox16.Controls.Add(Me.optStdNatural)
        Me.GroupBox16.Controls.Add(Me.lblPctNat)
        Me.GroupBox16.Controls.Add(Me.txtPctNat)
        Me.HelpProvider.SetHelpString(Me.GroupBox16, "There are three options available for the selection of DO Standards.")
        Me.GroupBox16.Location = New System.Drawing.Point(355, 128)
        Me.GroupBox16.Name = "GroupBox16"
        Me.HelpProvider.SetShowHelp(Me.GroupBox16, True)
        Me.GroupBox16.Size = New System.Drawing.Size(250, 167)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "DO Standards"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(202, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "mg/L"
        '
        'txtMinDO
        '
        Me.txtMinDO.Enabled = False
        Me.HelpProvider.SetHelpString(Me.txtMinDO, "If the 'Fixed Minimum' option is selected, enter the value here.")
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
