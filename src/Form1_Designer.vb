<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmsSamplesAddMy = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlBox = New System.Windows.Forms.Panel()
        Me.cmdSearchLocation = New System.Windows.Forms.Button()
        Me.txtSearchLocation = New System.Windows.Forms.TextBox()
        Me.chkIncludeSubs = New System.Windows.Forms.CheckBox()
        Me.chkRetired = New System.Windows.Forms.CheckBox()
        Me.chkSubLocations = New System.Windows.Forms.CheckBox()
        Me.cboProjectMain = New System.Windows.Forms.ComboBox()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.lblSearchInfo = New System.Windows.Forms.Label()
        Me.lblSearchTitle = New System.Windows.Forms.Label()
        Me.lblView = New System.Windows.Forms.Label()
        Me.lblSampleCount = New System.Windows.Forms.Label()
        Me.radGrid = New System.Windows.Forms.RadioButton()
        Me.radList = New System.Windows.Forms.RadioButton()
        Me.lblLocationsTitle = New System.Windows.Forms.Label()
        Me.tlpBox = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLegend = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rbnMain = New C1.Win.C1Ribbon.C1Ribbon()
        Me.rbAppMenu = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.rtabHome = New C1.Win.C1Ribbon.RibbonTab()
        Me.rtabSamples = New C1.Win.C1Ribbon.RibbonTab()
        Me.rbgrpLocations = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbgrpSamples = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbgrpApplication = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdExit = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLogOut = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonToolBar1 = New C1.Win.C1Ribbon.RibbonToolBar()
        Me.rbgrpConfig = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdSettings = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdCompanyDetails = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdUsers = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSampleTypes = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdMassUnits = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdDisposalReasons = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdColumnOrder = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLabelSetup = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgrpAdmin = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdUnretire = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdRemoveLocks = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmnuAlerts = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbcmdAlertsSetup = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdAlertsCheck = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmnuArchive = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbcmdArchiveAdd = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdArchiveView = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmnuDatabase = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbcmdDBCheck = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdDBCompress = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdDBMaintenance = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmnuBatch = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbcmdBatchRetire = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdBatchDispose = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmnuProjects = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbcmdProjectsAdd = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdProjectsEdit = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsNew = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsDuplicate = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsMove = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsRename = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsDelete = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLocationsPrintLabel = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesNew = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesEdit = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesSplit = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesMove = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesBookOut = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesBookIn = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesAddMy = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesRetire = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesDispose = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesHistory = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdSamplesPrintLabel = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgrpSearch = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdSearch = New C1.Win.C1Ribbon.RibbonButton()
        Me.rtabPortable = New C1.Win.C1Ribbon.RibbonTab()
        Me.rbgrpPortable = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdPortableAudit = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdPortableSend = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdPortableReceive = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgrpScanning = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdScanningIn = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdScanningOut = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdScanningMove = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdScanningRetire = New C1.Win.C1Ribbon.RibbonButton()
        Me.rtabReports = New C1.Win.C1Ribbon.RibbonTab()
        Me.rbgrpHelp = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdHelp = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdAbout = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgrpImportExport = New C1.Win.C1Ribbon.RibbonGroup()
        Me.lblTimeOut = New System.Windows.Forms.Label()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        Me.rbgrpReporting = New C1.Win.C1Ribbon.RibbonGroup()
        Me.cboSystemReports = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonButton1 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton2 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton3 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton4 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton5 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton6 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton7 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton8 = New C1.Win.C1Ribbon.RibbonButton()
        Me.txtRptFilter = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.cboRptFilter = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.dtpRptFrom = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.dtpRptTo = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.RibbonLabel3 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.lblRptFilterCriteria = New C1.Win.C1Ribbon.RibbonLabel()
        Me.lblRptDateRange = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonLabel4 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.cmdRunReport = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton9 = New C1.Win.C1Ribbon.RibbonButton()
        Me.RibbonButton10 = New C1.Win.C1Ribbon.RibbonButton()
        Me.grdExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.rbgrpNoActiveSync = New C1.Win.C1Ribbon.RibbonGroup()
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonLabel2 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonLabel5 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.lblGrid = New System.Windows.Forms.Label()
        Me.lblList = New System.Windows.Forms.Label()
        Me.rbgrpMessages = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcmdMessages = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdExitHome = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdLogoutHome = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdHelpHome = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdAboutHome = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbcmdReportsImport = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdExpandAll = New System.Windows.Forms.Button()
        Me.imgButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.cmsSamples = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsSamplesNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesSplit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesPrintLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsSamplesBookOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesBookIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsSamplesHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsSamplesRetire = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesDispose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsSamplesPrintGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSamplesExportGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLocations = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsLocationsNewSample = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsLocationsNewLoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLocationsMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLocationsRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLocationsDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsLocationsPrintLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLocationsDuplicate = New System.Windows.Forms.ToolStripMenuItem()
        Me.bgwLocations = New System.ComponentModel.BackgroundWorker()
        Me.tmrLocations = New System.Windows.Forms.Timer(Me.components)
        Me.tmrSamples = New System.Windows.Forms.Timer(Me.components)
        Me.bgwSamples = New System.ComponentModel.BackgroundWorker()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdFilter = New System.Windows.Forms.Button()
        Me.txtSql = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtUserField = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtExternal = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIncludeRetired = New System.Windows.Forms.CheckBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.cboProject = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSample = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.treLocations = New System.Windows.Forms.TreeView()
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cmdSearches = New System.Windows.Forms.Button()
        Me.tmrMessages = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMessageFlash = New System.Windows.Forms.Timer(Me.components)
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlBox.SuspendLayout()
        Me.pnlLegend.SuspendLayout()
        Me.cmsSamples.SuspendLayout()
        Me.cmsLocations.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbnMain
        '
        Me.rbnMain.Name = "rbnMain"
        Me.rbnMain.Tabs.AddRange(New C1.Win.C1Ribbon.RibbonTab() {Me.rtabHome, Me.rtabSamples, Me.rtabPortable, Me.rtabReports})
        '
        'rtabHome
        '
        Me.rtabHome.Name = "rtabHome"
        Me.rtabHome.Text = "Home"
        Me.rtabHome.Groups.AddRange(New C1.Win.C1Ribbon.RibbonGroup() {Me.rbgrpMessages, Me.rbgrpConfig, Me.rbgrpAdmin})
        '
        'rbgrpMessages
        '
        Me.rbgrpMessages.Name = "rbgrpMessages"
        Me.rbgrpMessages.Text = "General"
        Me.rbgrpMessages.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdMessages, Me.rbcmdLogoutHome, Me.rbcmdExitHome, Me.rbcmdHelpHome, Me.rbcmdAboutHome})
        '
        'rbcmdMessages
        '
        Me.rbcmdMessages.Name = "rbcmdMessages"
        Me.rbcmdMessages.Text = "Messages"
        '
        'rbcmdLogoutHome
        '
        Me.rbcmdLogoutHome.Name = "rbcmdLogoutHome"
        Me.rbcmdLogoutHome.Text = "Log out"
        '
        'rbcmdExitHome
        '
        Me.rbcmdExitHome.Name = "rbcmdExitHome"
        Me.rbcmdExitHome.Text = "Exit"
        '
        'rbcmdHelpHome
        '
        Me.rbcmdHelpHome.Name = "rbcmdHelpHome"
        Me.rbcmdHelpHome.Text = "Help"
        '
        'rbcmdAboutHome
        '
        Me.rbcmdAboutHome.Name = "rbcmdAboutHome"
        Me.rbcmdAboutHome.Text = "About"
        '
        'rbgrpConfig
        '
        Me.rbgrpConfig.Name = "rbgrpConfig"
        Me.rbgrpConfig.Text = "Configuration"
        Me.rbgrpConfig.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdSettings, Me.rbcmdCompanyDetails, Me.rbcmdUsers, Me.rbcmdSampleTypes, Me.rbcmdMassUnits, Me.rbcmdDisposalReasons, Me.rbcmdColumnOrder, Me.rbcmdLabelSetup})
        '
        'rbcmdSettings
        '
        Me.rbcmdSettings.Name = "rbcmdSettings"
        Me.rbcmdSettings.Text = "Settings"
        '
        'rbcmdCompanyDetails
        '
        Me.rbcmdCompanyDetails.Name = "rbcmdCompanyDetails"
        Me.rbcmdCompanyDetails.Text = "Company details"
        '
        'rbcmdUsers
        '
        Me.rbcmdUsers.Name = "rbcmdUsers"
        Me.rbcmdUsers.Text = "Users"
        '
        'rbcmdSampleTypes
        '
        Me.rbcmdSampleTypes.Name = "rbcmdSampleTypes"
        Me.rbcmdSampleTypes.Text = "Sample types"
        '
        'rbcmdMassUnits
        '
        Me.rbcmdMassUnits.Name = "rbcmdMassUnits"
        Me.rbcmdMassUnits.Text = "Mass units"
        '
        'rbcmdDisposalReasons
        '
        Me.rbcmdDisposalReasons.Name = "rbcmdDisposalReasons"
        Me.rbcmdDisposalReasons.Text = "Disposal reasons"
        '
        'rbcmdColumnOrder
        '
        Me.rbcmdColumnOrder.Name = "rbcmdColumnOrder"
        Me.rbcmdColumnOrder.Text = "Column order"
        '
        'rbcmdLabelSetup
        '
        Me.rbcmdLabelSetup.Name = "rbcmdLabelSetup"
        Me.rbcmdLabelSetup.Text = "Label setup"
        '
        'rbgrpAdmin
        '
        Me.rbgrpAdmin.Name = "rbgrpAdmin"
        Me.rbgrpAdmin.Text = "Administration"
        Me.rbgrpAdmin.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdUnretire, Me.rbcmdRemoveLocks, Me.rbmnuProjects, Me.rbmnuAlerts, Me.rbmnuArchive, Me.rbmnuDatabase, Me.rbmnuBatch})
        '
        'rbcmdUnretire
        '
        Me.rbcmdUnretire.Name = "rbcmdUnretire"
        Me.rbcmdUnretire.Text = "Unretire samples"
        '
        'rbcmdRemoveLocks
        '
        Me.rbcmdRemoveLocks.Name = "rbcmdRemoveLocks"
        Me.rbcmdRemoveLocks.Text = "Remove locks"
        '
        'rbmnuProjects
        '
        Me.rbmnuProjects.Name = "rbmnuProjects"
        Me.rbmnuProjects.Text = "Projects"
        Me.rbmnuProjects.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdProjectsAdd, Me.rbcmdProjectsEdit})
        '
        'rbcmdProjectsAdd
        '
        Me.rbcmdProjectsAdd.Name = "rbcmdProjectsAdd"
        Me.rbcmdProjectsAdd.Text = "Add project"
        '
        'rbcmdProjectsEdit
        '
        Me.rbcmdProjectsEdit.Name = "rbcmdProjectsEdit"
        Me.rbcmdProjectsEdit.Text = "Edit projects"
        '
        'rbmnuAlerts
        '
        Me.rbmnuAlerts.Name = "rbmnuAlerts"
        Me.rbmnuAlerts.Text = "Alerts"
        Me.rbmnuAlerts.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdAlertsSetup, Me.rbcmdAlertsCheck})
        '
        'rbcmdAlertsSetup
        '
        Me.rbcmdAlertsSetup.Name = "rbcmdAlertsSetup"
        Me.rbcmdAlertsSetup.Text = "Alert setup"
        '
        'rbcmdAlertsCheck
        '
        Me.rbcmdAlertsCheck.Name = "rbcmdAlertsCheck"
        Me.rbcmdAlertsCheck.Text = "Check alerts"
        '
        'rbmnuArchive
        '
        Me.rbmnuArchive.Name = "rbmnuArchive"
        Me.rbmnuArchive.Text = "Archive"
        Me.rbmnuArchive.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdArchiveAdd, Me.rbcmdArchiveView})
        '
        'rbcmdArchiveAdd
        '
        Me.rbcmdArchiveAdd.Name = "rbcmdArchiveAdd"
        Me.rbcmdArchiveAdd.Text = "Archive samples"
        '
        'rbcmdArchiveView
        '
        Me.rbcmdArchiveView.Name = "rbcmdArchiveView"
        Me.rbcmdArchiveView.Text = "View archive"
        '
        'rbmnuDatabase
        '
        Me.rbmnuDatabase.Name = "rbmnuDatabase"
        Me.rbmnuDatabase.Text = "Database"
        Me.rbmnuDatabase.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdDBCheck, Me.rbcmdDBCompress, Me.rbcmdDBMaintenance})
        '
        'rbcmdDBCheck
        '
        Me.rbcmdDBCheck.Name = "rbcmdDBCheck"
        Me.rbcmdDBCheck.Text = "Check database"
        '
        'rbcmdDBCompress
        '
        Me.rbcmdDBCompress.Name = "rbcmdDBCompress"
        Me.rbcmdDBCompress.Text = "Compress database"
        '
        'rbcmdDBMaintenance
        '
        Me.rbcmdDBMaintenance.Name = "rbcmdDBMaintenance"
        Me.rbcmdDBMaintenance.Text = "Maintenance"
        '
        'rbmnuBatch
        '
        Me.rbmnuBatch.Name = "rbmnuBatch"
        Me.rbmnuBatch.Text = "Batch"
        Me.rbmnuBatch.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdBatchRetire, Me.rbcmdBatchDispose})
        '
        'rbcmdBatchRetire
        '
        Me.rbcmdBatchRetire.Name = "rbcmdBatchRetire"
        Me.rbcmdBatchRetire.Text = "Retire batch"
        '
        'rbcmdBatchDispose
        '
        Me.rbcmdBatchDispose.Name = "rbcmdBatchDispose"
        Me.rbcmdBatchDispose.Text = "Dispose batch"
        '
        'rtabSamples
        '
        Me.rtabSamples.Name = "rtabSamples"
        Me.rtabSamples.Text = "Samples"
        Me.rtabSamples.Groups.AddRange(New C1.Win.C1Ribbon.RibbonGroup() {Me.rbgrpLocations, Me.rbgrpSamples, Me.rbgrpSearch, Me.rbgrpApplication})
        '
        'rbgrpLocations
        '
        Me.rbgrpLocations.Name = "rbgrpLocations"
        Me.rbgrpLocations.Text = "Locations"
        Me.rbgrpLocations.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdLocationsNew, Me.rbcmdLocationsDuplicate, Me.rbcmdLocationsMove, Me.rbcmdLocationsRename, Me.rbcmdLocationsDelete, Me.rbcmdLocationsPrintLabel})
        '
        'rbcmdLocationsNew
        '
        Me.rbcmdLocationsNew.Name = "rbcmdLocationsNew"
        Me.rbcmdLocationsNew.Text = "New"
        '
        'rbcmdLocationsDuplicate
        '
        Me.rbcmdLocationsDuplicate.Name = "rbcmdLocationsDuplicate"
        Me.rbcmdLocationsDuplicate.Text = "Duplicate"
        '
        'rbcmdLocationsMove
        '
        Me.rbcmdLocationsMove.Name = "rbcmdLocationsMove"
        Me.rbcmdLocationsMove.Text = "Move"
        '
        'rbcmdLocationsRename
        '
        Me.rbcmdLocationsRename.Name = "rbcmdLocationsRename"
        Me.rbcmdLocationsRename.Text = "Rename"
        '
        'rbcmdLocationsDelete
        '
        Me.rbcmdLocationsDelete.Name = "rbcmdLocationsDelete"
        Me.rbcmdLocationsDelete.Text = "Delete"
        '
        'rbcmdLocationsPrintLabel
        '
        Me.rbcmdLocationsPrintLabel.Name = "rbcmdLocationsPrintLabel"
        Me.rbcmdLocationsPrintLabel.Text = "Print label"
        '
        'rbgrpSamples
        '
        Me.rbgrpSamples.Name = "rbgrpSamples"
        Me.rbgrpSamples.Text = "Samples"
        Me.rbgrpSamples.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdSamplesNew, Me.rbcmdSamplesEdit, Me.rbcmdSamplesSplit, Me.rbcmdSamplesMove, Me.rbcmdSamplesBookOut, Me.rbcmdSamplesBookIn, Me.rbcmdSamplesAddMy, Me.rbcmdSamplesRetire, Me.rbcmdSamplesDispose, Me.rbcmdSamplesHistory, Me.rbcmdSamplesPrintLabel})
        '
        'rbcmdSamplesNew
        '
        Me.rbcmdSamplesNew.Name = "rbcmdSamplesNew"
        Me.rbcmdSamplesNew.Text = "New"
        '
        'rbcmdSamplesEdit
        '
        Me.rbcmdSamplesEdit.Name = "rbcmdSamplesEdit"
        Me.rbcmdSamplesEdit.Text = "Edit"
        '
        'rbcmdSamplesSplit
        '
        Me.rbcmdSamplesSplit.Name = "rbcmdSamplesSplit"
        Me.rbcmdSamplesSplit.Text = "Split"
        '
        'rbcmdSamplesMove
        '
        Me.rbcmdSamplesMove.Name = "rbcmdSamplesMove"
        Me.rbcmdSamplesMove.Text = "Move"
        '
        'rbcmdSamplesBookOut
        '
        Me.rbcmdSamplesBookOut.Name = "rbcmdSamplesBookOut"
        Me.rbcmdSamplesBookOut.Text = "Book out"
        '
        'rbcmdSamplesBookIn
        '
        Me.rbcmdSamplesBookIn.Name = "rbcmdSamplesBookIn"
        Me.rbcmdSamplesBookIn.Text = "Book in"
        '
        'rbcmdSamplesAddMy
        '
        Me.rbcmdSamplesAddMy.Name = "rbcmdSamplesAddMy"
        Me.rbcmdSamplesAddMy.Text = "Add to My Samples"
        '
        'rbcmdSamplesRetire
        '
        Me.rbcmdSamplesRetire.Name = "rbcmdSamplesRetire"
        Me.rbcmdSamplesRetire.Text = "Retire"
        '
        'rbcmdSamplesDispose
        '
        Me.rbcmdSamplesDispose.Name = "rbcmdSamplesDispose"
        Me.rbcmdSamplesDispose.Text = "Dispose"
        '
        'rbcmdSamplesHistory
        '
        Me.rbcmdSamplesHistory.Name = "rbcmdSamplesHistory"
        Me.rbcmdSamplesHistory.Text = "History"
        '
        'rbcmdSamplesPrintLabel
        '
        Me.rbcmdSamplesPrintLabel.Name = "rbcmdSamplesPrintLabel"
        Me.rbcmdSamplesPrintLabel.Text = "Print label"
        '
        'rbgrpSearch
        '
        Me.rbgrpSearch.Name = "rbgrpSearch"
        Me.rbgrpSearch.Text = "Search"
        Me.rbgrpSearch.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdSearch})
        '
        'rbcmdSearch
        '
        Me.rbcmdSearch.Name = "rbcmdSearch"
        Me.rbcmdSearch.Text = "Show"
        '
        'rbgrpApplication
        '
        Me.rbgrpApplication.Name = "rbgrpApplication"
        Me.rbgrpApplication.Text = "Application"
        Me.rbgrpApplication.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdLogOut, Me.rbcmdExit, Me.RibbonToolBar1})
        '
        'rbcmdLogOut
        '
        Me.rbcmdLogOut.Name = "rbcmdLogOut"
        Me.rbcmdLogOut.Text = "Log out"
        '
        'rbcmdExit
        '
        Me.rbcmdExit.Name = "rbcmdExit"
        Me.rbcmdExit.Text = "Exit"
        '
        'RibbonToolBar1
        '
        Me.RibbonToolBar1.Name = "RibbonToolBar1"
        '
        'rtabPortable
        '
        Me.rtabPortable.Name = "rtabPortable"
        Me.rtabPortable.Text = "Portable"
        Me.rtabPortable.Groups.AddRange(New C1.Win.C1Ribbon.RibbonGroup() {Me.rbgrpPortable, Me.rbgrpScanning, Me.rbgrpNoActiveSync})
        '
        'rbgrpPortable
        '
        Me.rbgrpPortable.Name = "rbgrpPortable"
        Me.rbgrpPortable.Text = "Portable"
        Me.rbgrpPortable.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdPortableAudit, Me.rbcmdPortableSend, Me.rbcmdPortableReceive})
        '
        'rbcmdPortableAudit
        '
        Me.rbcmdPortableAudit.Name = "rbcmdPortableAudit"
        Me.rbcmdPortableAudit.Text = "Audit"
        '
        'rbcmdPortableSend
        '
        Me.rbcmdPortableSend.Name = "rbcmdPortableSend"
        Me.rbcmdPortableSend.Text = "Send"
        '
        'rbcmdPortableReceive
        '
        Me.rbcmdPortableReceive.Name = "rbcmdPortableReceive"
        Me.rbcmdPortableReceive.Text = "Receive"
        '
        'rbgrpScanning
        '
        Me.rbgrpScanning.Name = "rbgrpScanning"
        Me.rbgrpScanning.Text = "Scanning"
        Me.rbgrpScanning.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdScanningIn, Me.rbcmdScanningOut, Me.rbcmdScanningMove, Me.rbcmdScanningRetire})
        '
        'rbcmdScanningIn
        '
        Me.rbcmdScanningIn.Name = "rbcmdScanningIn"
        Me.rbcmdScanningIn.Text = "Scan in"
        '
        'rbcmdScanningOut
        '
        Me.rbcmdScanningOut.Name = "rbcmdScanningOut"
        Me.rbcmdScanningOut.Text = "Scan out"
        '
        'rbcmdScanningMove
        '
        Me.rbcmdScanningMove.Name = "rbcmdScanningMove"
        Me.rbcmdScanningMove.Text = "Scan move"
        '
        'rbcmdScanningRetire
        '
        Me.rbcmdScanningRetire.Name = "rbcmdScanningRetire"
        Me.rbcmdScanningRetire.Text = "Scan retire"
        '
        'rbgrpNoActiveSync
        '
        Me.rbgrpNoActiveSync.Name = "rbgrpNoActiveSync"
        Me.rbgrpNoActiveSync.Text = "Portable"
        Me.rbgrpNoActiveSync.Visible = False
        Me.rbgrpNoActiveSync.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.RibbonLabel1, Me.RibbonLabel2, Me.RibbonLabel5})
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "No portable device link was found."
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "The portable functions need ActiveSync"
        '
        'RibbonLabel5
        '
        Me.RibbonLabel5.Name = "RibbonLabel5"
        Me.RibbonLabel5.Text = "to reach the handheld scanner."
        '
        'rtabReports
        '
        Me.rtabReports.Name = "rtabReports"
        Me.rtabReports.Text = "Reports"
        Me.rtabReports.Groups.AddRange(New C1.Win.C1Ribbon.RibbonGroup() {Me.rbgrpReporting, Me.rbgrpImportExport, Me.rbgrpHelp})
        '
        'rbgrpReporting
        '
        Me.rbgrpReporting.Name = "rbgrpReporting"
        Me.rbgrpReporting.Text = "System reports"
        Me.rbgrpReporting.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.cboSystemReports, Me.RibbonSeparator1, Me.lblRptFilterCriteria, Me.txtRptFilter, Me.cboRptFilter, Me.RibbonSeparator2, Me.lblRptDateRange, Me.RibbonLabel3, Me.dtpRptFrom, Me.RibbonLabel4, Me.dtpRptTo, Me.RibbonSeparator3, Me.cmdRunReport})
        '
        'cboSystemReports
        '
        Me.cboSystemReports.Name = "cboSystemReports"
        Me.cboSystemReports.DropDownStyle = C1.Win.C1Ribbon.RibbonComboBoxStyle.DropDownList
        Me.cboSystemReports.Width = 150
        Me.cboSystemReports.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.RibbonButton1, Me.RibbonButton2, Me.RibbonButton3, Me.RibbonButton4, Me.RibbonButton5, Me.RibbonButton6, Me.RibbonButton7, Me.RibbonButton8})
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'lblRptFilterCriteria
        '
        Me.lblRptFilterCriteria.Name = "lblRptFilterCriteria"
        Me.lblRptFilterCriteria.Text = "Filter criteria"
        '
        'txtRptFilter
        '
        Me.txtRptFilter.Name = "txtRptFilter"
        Me.txtRptFilter.Width = 130
        '
        'cboRptFilter
        '
        Me.cboRptFilter.Name = "cboRptFilter"
        Me.cboRptFilter.Width = 130
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'lblRptDateRange
        '
        Me.lblRptDateRange.Name = "lblRptDateRange"
        Me.lblRptDateRange.Text = "Date range"
        '
        'RibbonLabel3
        '
        Me.RibbonLabel3.Name = "RibbonLabel3"
        Me.RibbonLabel3.Text = "From"
        '
        'dtpRptFrom
        '
        Me.dtpRptFrom.Name = "dtpRptFrom"
        '
        'RibbonLabel4
        '
        Me.RibbonLabel4.Name = "RibbonLabel4"
        Me.RibbonLabel4.Text = "To"
        '
        'dtpRptTo
        '
        Me.dtpRptTo.Name = "dtpRptTo"
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'cmdRunReport
        '
        Me.cmdRunReport.Name = "cmdRunReport"
        Me.cmdRunReport.Text = "Run report"
        '
        'rbgrpImportExport
        '
        Me.rbgrpImportExport.Name = "rbgrpImportExport"
        Me.rbgrpImportExport.Text = "Import / Export"
        Me.rbgrpImportExport.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdReportsImport, Me.RibbonButton9, Me.RibbonButton10})
        '
        'rbcmdReportsImport
        '
        Me.rbcmdReportsImport.Name = "rbcmdReportsImport"
        Me.rbcmdReportsImport.Text = "Import samples"
        '
        'RibbonButton9
        '
        Me.RibbonButton9.Name = "RibbonButton9"
        Me.RibbonButton9.Text = "Reports and exports"
        '
        'RibbonButton10
        '
        Me.RibbonButton10.Name = "RibbonButton10"
        Me.RibbonButton10.Text = "RibbonButton10"
        Me.RibbonButton10.Visible = False
        '
        'rbgrpHelp
        '
        Me.rbgrpHelp.Name = "rbgrpHelp"
        Me.rbgrpHelp.Text = "Help"
        Me.rbgrpHelp.Items.AddRange(New C1.Win.C1Ribbon.RibbonItem() {Me.rbcmdHelp, Me.rbcmdAbout})
        '
        'rbcmdHelp
        '
        Me.rbcmdHelp.Name = "rbcmdHelp"
        Me.rbcmdHelp.Text = "Help"
        '
        'rbcmdAbout
        '
        Me.rbcmdAbout.Name = "rbcmdAbout"
        Me.rbcmdAbout.Text = "About"
        '
        'RibbonButton1
        '
        Me.RibbonButton1.Name = "RibbonButton1"
        Me.RibbonButton1.Text = "Sample history"
        '
        'RibbonButton2
        '
        Me.RibbonButton2.Name = "RibbonButton2"
        Me.RibbonButton2.Text = "Batch history"
        '
        'RibbonButton3
        '
        Me.RibbonButton3.Name = "RibbonButton3"
        Me.RibbonButton3.Text = "Project history"
        '
        'RibbonButton4
        '
        Me.RibbonButton4.Name = "RibbonButton4"
        Me.RibbonButton4.Text = "Technician history"
        '
        'RibbonButton5
        '
        Me.RibbonButton5.Name = "RibbonButton5"
        Me.RibbonButton5.Text = "Booked out samples"
        '
        'RibbonButton6
        '
        Me.RibbonButton6.Name = "RibbonButton6"
        Me.RibbonButton6.Text = "Retired samples"
        '
        'RibbonButton7
        '
        Me.RibbonButton7.Name = "RibbonButton7"
        Me.RibbonButton7.Text = "Disposed samples"
        '
        'RibbonButton8
        '
        Me.RibbonButton8.Name = "RibbonButton8"
        Me.RibbonButton8.Text = "Free sub locations"
        '
        'lblLocation
        '
        Me.lblLocation.ForeColor = System.Drawing.Color.White
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLocation.AutoEllipsis = True
        Me.lblLocation.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lblLocation.Location = New System.Drawing.Point(8, 139)
        Me.lblLocation.Size = New System.Drawing.Size(560, 18)
        Me.lblLocation.Text = "Current location:"
        Me.lblLocation.Name = "lblLocation"
        '
        'lblProject
        '
        Me.lblProject.ForeColor = System.Drawing.Color.White
        Me.lblProject.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblProject.Location = New System.Drawing.Point(580, 139)
        Me.lblProject.Size = New System.Drawing.Size(50, 18)
        Me.lblProject.Text = "Project:"
        Me.lblProject.Name = "lblProject"
        '
        'cboProjectMain
        '
        Me.cboProjectMain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjectMain.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cboProjectMain.Location = New System.Drawing.Point(632, 135)
        Me.cboProjectMain.Size = New System.Drawing.Size(170, 21)
        Me.cboProjectMain.Name = "cboProjectMain"
        '
        'chkRetired
        '
        Me.chkRetired.ForeColor = System.Drawing.Color.White
        Me.chkRetired.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.chkRetired.Location = New System.Drawing.Point(812, 137)
        Me.chkRetired.Size = New System.Drawing.Size(100, 20)
        Me.chkRetired.Text = "Show retired"
        Me.chkRetired.Name = "chkRetired"
        '
        'lblView
        '
        Me.lblView.ForeColor = System.Drawing.Color.White
        Me.lblView.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblView.Location = New System.Drawing.Point(920, 139)
        Me.lblView.Size = New System.Drawing.Size(40, 18)
        Me.lblView.Text = "View:"
        Me.lblView.Visible = False
        Me.lblView.Name = "lblView"
        '
        'radList
        '
        Me.radList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.radList.Location = New System.Drawing.Point(962, 138)
        Me.radList.Size = New System.Drawing.Size(16, 18)
        Me.radList.Visible = False
        Me.radList.Name = "radList"
        '
        'lblList
        '
        Me.lblList.ForeColor = System.Drawing.Color.White
        Me.lblList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblList.Location = New System.Drawing.Point(978, 139)
        Me.lblList.Size = New System.Drawing.Size(32, 18)
        Me.lblList.Text = "List"
        Me.lblList.Visible = False
        Me.lblList.Name = "lblList"
        '
        'radGrid
        '
        Me.radGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.radGrid.Location = New System.Drawing.Point(1014, 138)
        Me.radGrid.Size = New System.Drawing.Size(16, 18)
        Me.radGrid.Visible = False
        Me.radGrid.Name = "radGrid"
        '
        'lblGrid
        '
        Me.lblGrid.ForeColor = System.Drawing.Color.Gray
        Me.lblGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblGrid.Location = New System.Drawing.Point(1030, 139)
        Me.lblGrid.Size = New System.Drawing.Size(32, 18)
        Me.lblGrid.Text = "Grid"
        Me.lblGrid.Visible = False
        Me.lblGrid.Name = "lblGrid"
        '
        'lblSampleCount
        '
        Me.lblSampleCount.ForeColor = System.Drawing.Color.White
        Me.lblSampleCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblSampleCount.Location = New System.Drawing.Point(8, 741)
        Me.lblSampleCount.Size = New System.Drawing.Size(300, 18)
        Me.lblSampleCount.Text = "Samples in current view: 0"
        Me.lblSampleCount.Name = "lblSampleCount"
        '
        'lblTimeOut
        '
        Me.lblTimeOut.ForeColor = System.Drawing.Color.White
        Me.lblTimeOut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblTimeOut.Location = New System.Drawing.Point(320, 741)
        Me.lblTimeOut.Size = New System.Drawing.Size(400, 18)
        Me.lblTimeOut.Name = "lblTimeOut"
        '
        'pBar
        '
        Me.pBar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.pBar.Location = New System.Drawing.Point(940, 741)
        Me.pBar.Size = New System.Drawing.Size(250, 16)
        Me.pBar.Visible = False
        Me.pBar.Name = "pBar"
        '
        'splMain
        '
        Me.splMain.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.splMain.Location = New System.Drawing.Point(0, 162)
        Me.splMain.Size = New System.Drawing.Size(1200, 574)
        Me.splMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splMain.SplitterDistance = 244
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.splMain.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlSearch, Me.treLocations, Me.chkSubLocations, Me.cmdExpandAll, Me.lblLocationsTitle})
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.grdSamples, Me.pnlBox, Me.grdExport, Me.pnlLegend})
        '
        'lblLocationsTitle
        '
        Me.lblLocationsTitle.ForeColor = System.Drawing.Color.White
        Me.lblLocationsTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLocationsTitle.Location = New System.Drawing.Point(4, 6)
        Me.lblLocationsTitle.Size = New System.Drawing.Size(120, 18)
        Me.lblLocationsTitle.Text = "Locations"
        Me.lblLocationsTitle.Name = "lblLocationsTitle"
        '
        'cmdExpandAll
        '
        Me.cmdExpandAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpandAll.Location = New System.Drawing.Point(160, 2)
        Me.cmdExpandAll.Size = New System.Drawing.Size(80, 23)
        Me.cmdExpandAll.Text = "Expand all"
        Me.cmdExpandAll.UseVisualStyleBackColor = False
        Me.cmdExpandAll.Name = "cmdExpandAll"
        '
        'chkSubLocations
        '
        Me.chkSubLocations.ForeColor = System.Drawing.Color.White
        Me.chkSubLocations.Location = New System.Drawing.Point(4, 28)
        Me.chkSubLocations.Size = New System.Drawing.Size(200, 20)
        Me.chkSubLocations.Text = "Include sub locations"
        Me.chkSubLocations.Name = "chkSubLocations"
        '
        'treLocations
        '
        Me.treLocations.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.treLocations.ContextMenuStrip = Me.cmsLocations
        Me.treLocations.HideSelection = False
        Me.treLocations.Location = New System.Drawing.Point(4, 50)
        Me.treLocations.Size = New System.Drawing.Size(236, 520)
        Me.treLocations.Name = "treLocations"
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSearchTitle, Me.lblSearchInfo, Me.Label2, Me.txtSample, Me.Label3, Me.cboProject, Me.Label4, Me.txtBatch, Me.Label5, Me.cboType, Me.Label6, Me.txtExternal, Me.Label7, Me.txtUserField, Me.Label1, Me.txtSearchLocation, Me.cmdSearchLocation, Me.cboLocation, Me.chkIncludeSubs, Me.chkIncludeRetired, Me.Label8, Me.Label9, Me.txtSql, Me.cmdSearches, Me.cmdFilter, Me.cmdClose})
        Me.pnlSearch.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.pnlSearch.Location = New System.Drawing.Point(4, 0)
        Me.pnlSearch.Size = New System.Drawing.Size(240, 574)
        Me.pnlSearch.Visible = False
        Me.pnlSearch.Name = "pnlSearch"
        '
        'lblSearchTitle
        '
        Me.lblSearchTitle.ForeColor = System.Drawing.Color.White
        Me.lblSearchTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSearchTitle.Location = New System.Drawing.Point(4, 4)
        Me.lblSearchTitle.Size = New System.Drawing.Size(228, 18)
        Me.lblSearchTitle.Text = "Search"
        Me.lblSearchTitle.Name = "lblSearchTitle"
        '
        'lblSearchInfo
        '
        Me.lblSearchInfo.ForeColor = System.Drawing.Color.White
        Me.lblSearchInfo.Location = New System.Drawing.Point(4, 24)
        Me.lblSearchInfo.Size = New System.Drawing.Size(228, 30)
        Me.lblSearchInfo.Text = "Fill in any boxes, then press Search."
        Me.lblSearchInfo.Name = "lblSearchInfo"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 58)
        Me.Label2.Size = New System.Drawing.Size(228, 16)
        Me.Label2.Text = "Sample number"
        Me.Label2.Name = "Label2"
        '
        'txtSample
        '
        Me.txtSample.Location = New System.Drawing.Point(4, 74)
        Me.txtSample.Size = New System.Drawing.Size(228, 20)
        Me.txtSample.Name = "txtSample"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(4, 98)
        Me.Label3.Size = New System.Drawing.Size(228, 16)
        Me.Label3.Text = "Project"
        Me.Label3.Name = "Label3"
        '
        'cboProject
        '
        Me.cboProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProject.Location = New System.Drawing.Point(4, 114)
        Me.cboProject.Size = New System.Drawing.Size(228, 21)
        Me.cboProject.Name = "cboProject"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(4, 139)
        Me.Label4.Size = New System.Drawing.Size(228, 16)
        Me.Label4.Text = "Batch number"
        Me.Label4.Name = "Label4"
        '
        'txtBatch
        '
        Me.txtBatch.Location = New System.Drawing.Point(4, 155)
        Me.txtBatch.Size = New System.Drawing.Size(228, 20)
        Me.txtBatch.Name = "txtBatch"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(4, 179)
        Me.Label5.Size = New System.Drawing.Size(228, 16)
        Me.Label5.Text = "Sample type"
        Me.Label5.Name = "Label5"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Location = New System.Drawing.Point(4, 195)
        Me.cboType.Size = New System.Drawing.Size(228, 21)
        Me.cboType.Name = "cboType"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(4, 220)
        Me.Label6.Size = New System.Drawing.Size(228, 16)
        Me.Label6.Text = "External reference"
        Me.Label6.Name = "Label6"
        '
        'txtExternal
        '
        Me.txtExternal.Location = New System.Drawing.Point(4, 236)
        Me.txtExternal.Size = New System.Drawing.Size(228, 20)
        Me.txtExternal.Name = "txtExternal"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(4, 260)
        Me.Label7.Size = New System.Drawing.Size(228, 16)
        Me.Label7.Text = "User field"
        Me.Label7.Name = "Label7"
        '
        'txtUserField
        '
        Me.txtUserField.Location = New System.Drawing.Point(4, 276)
        Me.txtUserField.Size = New System.Drawing.Size(228, 20)
        Me.txtUserField.Name = "txtUserField"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 300)
        Me.Label1.Size = New System.Drawing.Size(228, 16)
        Me.Label1.Text = "Location"
        Me.Label1.Name = "Label1"
        '
        'txtSearchLocation
        '
        Me.txtSearchLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.txtSearchLocation.ForeColor = System.Drawing.Color.White
        Me.txtSearchLocation.ReadOnly = True
        Me.txtSearchLocation.Location = New System.Drawing.Point(4, 316)
        Me.txtSearchLocation.Size = New System.Drawing.Size(196, 20)
        Me.txtSearchLocation.Name = "txtSearchLocation"
        '
        'cmdSearchLocation
        '
        Me.cmdSearchLocation.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearchLocation.Location = New System.Drawing.Point(204, 315)
        Me.cmdSearchLocation.Size = New System.Drawing.Size(28, 22)
        Me.cmdSearchLocation.Text = "..."
        Me.cmdSearchLocation.UseVisualStyleBackColor = False
        Me.cmdSearchLocation.Name = "cmdSearchLocation"
        '
        'cboLocation
        '
        Me.cboLocation.Location = New System.Drawing.Point(4, 316)
        Me.cboLocation.Size = New System.Drawing.Size(196, 21)
        Me.cboLocation.Visible = False
        Me.cboLocation.Name = "cboLocation"
        '
        'chkIncludeSubs
        '
        Me.chkIncludeSubs.ForeColor = System.Drawing.Color.White
        Me.chkIncludeSubs.Location = New System.Drawing.Point(4, 340)
        Me.chkIncludeSubs.Size = New System.Drawing.Size(228, 20)
        Me.chkIncludeSubs.Text = "Include sub locations"
        Me.chkIncludeSubs.Name = "chkIncludeSubs"
        '
        'chkIncludeRetired
        '
        Me.chkIncludeRetired.ForeColor = System.Drawing.Color.White
        Me.chkIncludeRetired.Location = New System.Drawing.Point(4, 362)
        Me.chkIncludeRetired.Size = New System.Drawing.Size(228, 20)
        Me.chkIncludeRetired.Text = "Include retired samples"
        Me.chkIncludeRetired.Name = "chkIncludeRetired"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(4, 386)
        Me.Label8.Size = New System.Drawing.Size(228, 16)
        Me.Label8.Text = "Free search (SQL)"
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(4, 402)
        Me.Label9.Size = New System.Drawing.Size(228, 16)
        Me.Label9.Text = "e.g. samplenumber like 'A%'"
        Me.Label9.ForeColor = System.Drawing.Color.Silver
        Me.Label9.Name = "Label9"
        '
        'txtSql
        '
        Me.txtSql.Multiline = True
        Me.txtSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSql.Location = New System.Drawing.Point(4, 420)
        Me.txtSql.Size = New System.Drawing.Size(228, 80)
        Me.txtSql.Name = "txtSql"
        '
        'cmdSearches
        '
        Me.cmdSearches.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearches.Location = New System.Drawing.Point(4, 506)
        Me.cmdSearches.Size = New System.Drawing.Size(110, 23)
        Me.cmdSearches.Text = "Saved searches"
        Me.cmdSearches.UseVisualStyleBackColor = False
        Me.cmdSearches.Name = "cmdSearches"
        '
        'cmdFilter
        '
        Me.cmdFilter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilter.Location = New System.Drawing.Point(4, 536)
        Me.cmdFilter.Size = New System.Drawing.Size(110, 23)
        Me.cmdFilter.Text = "Search"
        Me.cmdFilter.UseVisualStyleBackColor = False
        Me.cmdFilter.Name = "cmdFilter"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(122, 536)
        Me.cmdClose.Size = New System.Drawing.Size(110, 23)
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        Me.cmdClose.Name = "cmdClose"
        '
        'grdSamples
        '
        Me.grdSamples.AllowEditing = False
        Me.grdSamples.ContextMenuStrip = Me.cmsSamples
        Me.grdSamples.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSamples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdSamples.Name = "grdSamples"
        '
        'pnlBox
        '
        Me.pnlBox.Controls.AddRange(New System.Windows.Forms.Control() {Me.tlpBox})
        Me.pnlBox.AutoScroll = True
        Me.pnlBox.BackColor = System.Drawing.Color.White
        Me.pnlBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBox.Visible = False
        Me.pnlBox.Name = "pnlBox"
        '
        'tlpBox
        '
        Me.tlpBox.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Single
        Me.tlpBox.Location = New System.Drawing.Point(0, 0)
        Me.tlpBox.Size = New System.Drawing.Size(80, 80)
        Me.tlpBox.Name = "tlpBox"
        Me.tlpBox.ColumnCount = 1
        Me.tlpBox.RowCount = 1
        '
        'grdExport
        '
        Me.grdExport.AllowEditing = False
        Me.grdExport.Location = New System.Drawing.Point(0, 0)
        Me.grdExport.Size = New System.Drawing.Size(100, 50)
        Me.grdExport.Visible = False
        Me.grdExport.Name = "grdExport"
        '
        'pnlLegend
        '
        Me.pnlLegend.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.Label14, Me.Label15, Me.Label16})
        Me.pnlLegend.BackColor = System.Drawing.SystemColors.Control
        Me.pnlLegend.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLegend.Size = New System.Drawing.Size(952, 24)
        Me.pnlLegend.Name = "pnlLegend"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 5)
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.Text = "Key:"
        Me.Label10.Name = "Label10"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label14.Location = New System.Drawing.Point(48, 3)
        Me.Label14.Size = New System.Drawing.Size(90, 18)
        Me.Label14.Text = "Normal"
        Me.Label14.Name = "Label14"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Bisque
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label15.Location = New System.Drawing.Point(144, 3)
        Me.Label15.Size = New System.Drawing.Size(90, 18)
        Me.Label15.Text = "Booked out"
        Me.Label15.Name = "Label15"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Orange
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label16.Location = New System.Drawing.Point(240, 3)
        Me.Label16.Size = New System.Drawing.Size(90, 18)
        Me.Label16.Text = "Retired"
        Me.Label16.Name = "Label16"
        '
        'cmsSamples
        '
        Me.cmsSamples.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsSamplesNew, Me.cmsSamplesEdit, Me.cmsSamplesSplit, Me.cmsSamplesMove, Me.cmsSamplesPrintLabel, Me.ToolStripSeparator1, Me.cmsSamplesBookOut, Me.cmsSamplesBookIn, Me.ToolStripSeparator2, Me.cmsSamplesHistory, Me.cmsSamplesAddMy, Me.ToolStripSeparator3, Me.cmsSamplesRetire, Me.cmsSamplesDispose, Me.ToolStripSeparator4, Me.cmsSamplesPrintGrid, Me.cmsSamplesExportGrid})
        Me.cmsSamples.Name = "cmsSamples"
        '
        'cmsSamplesNew
        '
        Me.cmsSamplesNew.Name = "cmsSamplesNew"
        Me.cmsSamplesNew.Text = "New sample"
        '
        'cmsSamplesEdit
        '
        Me.cmsSamplesEdit.Name = "cmsSamplesEdit"
        Me.cmsSamplesEdit.Text = "Edit sample"
        '
        'cmsSamplesSplit
        '
        Me.cmsSamplesSplit.Name = "cmsSamplesSplit"
        Me.cmsSamplesSplit.Text = "Split sample"
        '
        'cmsSamplesMove
        '
        Me.cmsSamplesMove.Name = "cmsSamplesMove"
        Me.cmsSamplesMove.Text = "Move samples"
        '
        'cmsSamplesPrintLabel
        '
        Me.cmsSamplesPrintLabel.Name = "cmsSamplesPrintLabel"
        Me.cmsSamplesPrintLabel.Text = "Print label"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'cmsSamplesBookOut
        '
        Me.cmsSamplesBookOut.Name = "cmsSamplesBookOut"
        Me.cmsSamplesBookOut.Text = "Book out"
        '
        'cmsSamplesBookIn
        '
        Me.cmsSamplesBookIn.Name = "cmsSamplesBookIn"
        Me.cmsSamplesBookIn.Text = "Book in"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'cmsSamplesHistory
        '
        Me.cmsSamplesHistory.Name = "cmsSamplesHistory"
        Me.cmsSamplesHistory.Text = "History"
        '
        'cmsSamplesAddMy
        '
        Me.cmsSamplesAddMy.Name = "cmsSamplesAddMy"
        Me.cmsSamplesAddMy.Text = "Add to My Samples"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'cmsSamplesRetire
        '
        Me.cmsSamplesRetire.Name = "cmsSamplesRetire"
        Me.cmsSamplesRetire.Text = "Retire"
        '
        'cmsSamplesDispose
        '
        Me.cmsSamplesDispose.Name = "cmsSamplesDispose"
        Me.cmsSamplesDispose.Text = "Dispose"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'cmsSamplesPrintGrid
        '
        Me.cmsSamplesPrintGrid.Name = "cmsSamplesPrintGrid"
        Me.cmsSamplesPrintGrid.Text = "Print grid"
        '
        'cmsSamplesExportGrid
        '
        Me.cmsSamplesExportGrid.Name = "cmsSamplesExportGrid"
        Me.cmsSamplesExportGrid.Text = "Export grid"
        '
        'cmsLocations
        '
        Me.cmsLocations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsLocationsNewSample, Me.ToolStripSeparator14, Me.cmsLocationsNewLoc, Me.cmsLocationsDuplicate, Me.cmsLocationsMove, Me.cmsLocationsRename, Me.cmsLocationsDelete, Me.ToolStripSeparator15, Me.cmsLocationsPrintLabel})
        Me.cmsLocations.Name = "cmsLocations"
        '
        'cmsLocationsNewSample
        '
        Me.cmsLocationsNewSample.Name = "cmsLocationsNewSample"
        Me.cmsLocationsNewSample.Text = "New sample here"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        '
        'cmsLocationsNewLoc
        '
        Me.cmsLocationsNewLoc.Name = "cmsLocationsNewLoc"
        Me.cmsLocationsNewLoc.Text = "New location"
        '
        'cmsLocationsDuplicate
        '
        Me.cmsLocationsDuplicate.Name = "cmsLocationsDuplicate"
        Me.cmsLocationsDuplicate.Text = "Duplicate location"
        '
        'cmsLocationsMove
        '
        Me.cmsLocationsMove.Name = "cmsLocationsMove"
        Me.cmsLocationsMove.Text = "Move location"
        '
        'cmsLocationsRename
        '
        Me.cmsLocationsRename.Name = "cmsLocationsRename"
        Me.cmsLocationsRename.Text = "Rename location"
        '
        'cmsLocationsDelete
        '
        Me.cmsLocationsDelete.Name = "cmsLocationsDelete"
        Me.cmsLocationsDelete.Text = "Delete location"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        '
        'cmsLocationsPrintLabel
        '
        Me.cmsLocationsPrintLabel.Name = "cmsLocationsPrintLabel"
        Me.cmsLocationsPrintLabel.Text = "Print location label"
        '
        'imgButtons
        '
        Me.imgButtons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgButtons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 60000
        '
        'tmrLocations
        '
        Me.tmrLocations.Enabled = True
        Me.tmrLocations.Interval = 5000
        '
        'tmrSamples
        '
        Me.tmrSamples.Enabled = True
        Me.tmrSamples.Interval = 5000
        '
        'tmrMessages
        '
        Me.tmrMessages.Interval = 30000
        '
        'tmrMessageFlash
        '
        Me.tmrMessageFlash.Interval = 500
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1200, 760)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.splMain, Me.lblLocation, Me.lblProject, Me.cboProjectMain, Me.chkRetired, Me.lblView, Me.radList, Me.lblList, Me.radGrid, Me.lblGrid, Me.lblSampleCount, Me.lblTimeOut, Me.pBar, Me.rbnMain})
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dalritro Sample Inventory"
        Me.cmsSamples.ResumeLayout(False)
        Me.cmsLocations.ResumeLayout(False)
        Me.pnlLegend.ResumeLayout(False)
        Me.pnlBox.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel1.PerformLayout()
        Me.splMain.Panel2.ResumeLayout(False)
        Me.splMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
