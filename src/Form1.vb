' Declares the state of a Windows Forms main window: references to its controls, ribbon items,
' context menus, grids, timers and background workers, plus private fields that keep selection,
' search and timeout values between event calls. Every control field is declared WithEvents, so
' handler methods can bind to it through Handles clauses and stay bound to whatever instance is
' later assigned to that field. The imports bring ADOX, the MySQL client, registry, threading and
' drawing types into scope, and importing the Color and Math types lets shared members such as Red
' or Abs be written without a type prefix. Because the form implements IMessageFilter, it must
' supply PreFilterMessage, which sees window messages before they are dispatched once the form is
' registered with Application.AddMessageFilter.
Imports ADOX
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Brush
Imports System.Drawing.Font
Imports System.Math
Imports System.Threading
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient


Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Components that accept an IContainer can register here, so disposing the container disposes
    ''' them all together; the field is Nothing until it is assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmsSamplesAddMy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlBox As System.Windows.Forms.Panel
    Friend WithEvents cmdSearchLocation As System.Windows.Forms.Button
    Friend WithEvents txtSearchLocation As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeSubs As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetired As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubLocations As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A ComboBox reports SelectedIndex as -1 and SelectedItem as Nothing while no entry is chosen,
    ''' so code reading this selection must allow for the empty case.
    ''' </summary>
    Friend WithEvents cboProjectMain As System.Windows.Forms.ComboBox
    Friend WithEvents lblProject As System.Windows.Forms.Label
    Friend WithEvents lblSearchInfo As System.Windows.Forms.Label
    Friend WithEvents lblSearchTitle As System.Windows.Forms.Label
    Friend WithEvents lblView As System.Windows.Forms.Label
    Friend WithEvents lblSampleCount As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons with AutoCheck on uncheck their siblings in the same parent container, so
    ''' these two exclude each other only while they share a parent.
    ''' </summary>
    Friend WithEvents radGrid As System.Windows.Forms.RadioButton
    Friend WithEvents radList As System.Windows.Forms.RadioButton
    Friend WithEvents lblLocationsTitle As System.Windows.Forms.Label
    Friend WithEvents tlpBox As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlLegend As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' The C1Ribbon is the hosting control; the tabs, groups, menus, buttons, labels and pickers
    ''' declared after it are ribbon items rather than Windows Forms controls, and their events are
    ''' reached through these WithEvents fields.
    ''' </summary>
    Friend WithEvents rbnMain As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents rbAppMenu As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents rtabHome As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rtabSamples As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgrpLocations As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbgrpSamples As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbgrpApplication As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdExit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLogOut As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonToolBar1 As C1.Win.C1Ribbon.RibbonToolBar
    Friend WithEvents rbgrpConfig As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdSettings As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdCompanyDetails As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdUsers As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSampleTypes As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdMassUnits As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdDisposalReasons As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdColumnOrder As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLabelSetup As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgrpAdmin As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdUnretire As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdRemoveLocks As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmnuAlerts As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbcmdAlertsSetup As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdAlertsCheck As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmnuArchive As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbcmdArchiveAdd As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdArchiveView As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmnuDatabase As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbcmdDBCheck As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdDBCompress As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdDBMaintenance As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmnuBatch As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbcmdBatchRetire As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdBatchDispose As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmnuProjects As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbcmdProjectsAdd As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdProjectsEdit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsNew As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsDuplicate As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsMove As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsRename As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsDelete As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLocationsPrintLabel As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesNew As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesEdit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesSplit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesMove As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesBookOut As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesBookIn As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesAddMy As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesRetire As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesDispose As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesHistory As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdSamplesPrintLabel As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgrpSearch As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdSearch As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rtabPortable As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgrpPortable As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdPortableAudit As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdPortableSend As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdPortableReceive As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgrpScanning As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdScanningIn As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdScanningOut As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdScanningMove As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdScanningRetire As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rtabReports As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgrpHelp As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdHelp As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdAbout As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgrpImportExport As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents lblTimeOut As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside the Minimum to Maximum range throws ArgumentOutOfRangeException, so
    ''' any progress count must be clamped or the range set first.
    ''' </summary>
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents rbgrpReporting As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents cboSystemReports As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents RibbonButton1 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton2 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton3 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton4 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton5 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton6 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton7 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton8 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents txtRptFilter As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents cboRptFilter As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents dtpRptFrom As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents dtpRptTo As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents RibbonLabel3 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents lblRptFilterCriteria As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents lblRptDateRange As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel4 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonSeparator3 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents cmdRunReport As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton9 As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonButton10 As C1.Win.C1Ribbon.RibbonButton
    ''' <summary>
    ''' This grid is declared separately from grdSamples, so filling or clearing one never changes
    ''' the rows of the other.
    ''' </summary>
    Friend WithEvents grdExport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents rbgrpNoActiveSync As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents RibbonLabel1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel2 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel5 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents lblGrid As System.Windows.Forms.Label
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents rbgrpMessages As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcmdMessages As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdExitHome As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdLogoutHome As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdHelpHome As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdAboutHome As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbcmdReportsImport As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdExpandAll As System.Windows.Forms.Button
    ''' <summary>
    ''' An ImageList is a component, not a control; its images are addressed by zero-based index or
    ''' by key.
    ''' </summary>
    Friend WithEvents imgButtons As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Holds a TreeNode, the node type that treLocations displays; it is Nothing until assigned, so
    ''' every read must handle that case.
    ''' </summary>
    Private CurrentNode As TreeNode
    ''' <summary>
    ''' Like the other String fields below, this starts as Nothing rather than an empty string until
    ''' code assigns it.
    ''' </summary>
    Private LastSql As String
    Private LocationSelected As String      'REFLECTS THE LOCATION SYSTEM
    Private bgwLastLocation As String
    Private bgwLastSampleCheck As String
    Private MoveType As String
    ''' <summary>
    ''' The Boolean fields in this block start False and the Integer fields start at 0 until they
    ''' are set.
    ''' </summary>
    Private Timeout As Boolean
    Private TimeOutInterval As Integer
    Private MessageFlash As Boolean
    ''' <summary>
    ''' Unlike the surrounding state fields, this flag is Public, so any code holding a reference to
    ''' the form can read or change it.
    ''' </summary>
    Public Working As Boolean
    Private TimeOutCurrent As Integer
    ''' <summary>
    ''' With no As clause, each constant takes Integer from its literal; width and height are both
    ''' 80, so a cell sized from them is square.
    ''' </summary>
    Private Const CELL_WIDTH = 80
    Private Const CELL_HEIGHT = 80

    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly; setting Interval below 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ContextMenuStrip appears only once it is attached to a control's ContextMenuStrip property
    ''' or shown explicitly, and its Opening event can be cancelled to stop it from showing.
    ''' </summary>
    Friend WithEvents cmsSamples As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSamplesNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesSplit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesPrintLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsSamplesBookOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesBookIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsSamplesHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsSamplesRetire As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesDispose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsSamplesPrintGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSamplesExportGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLocations As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsLocationsNewSample As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsLocationsNewLoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLocationsMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLocationsRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLocationsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsLocationsPrintLabel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsLocationsDuplicate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch controls; ProgressChanged and
    ''' RunWorkerCompleted are raised back on the UI thread that created the worker.
    ''' </summary>
    Friend WithEvents bgwLocations As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Ticks arrive through the message loop, so none fire while the UI thread is busy inside
    ''' another handler or inside a DoWork-free long operation.
    ''' </summary>
    Friend WithEvents tmrLocations As System.Windows.Forms.Timer
    Friend WithEvents tmrSamples As System.Windows.Forms.Timer
    ''' <summary>
    ''' A BackgroundWorker runs one job at a time: calling RunWorkerAsync while IsBusy is True
    ''' throws InvalidOperationException, so a new run has to wait for the previous
    ''' RunWorkerCompleted.
    ''' </summary>
    Friend WithEvents bgwSamples As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A SplitContainer holds exactly two panels, Panel1 and Panel2, and its SplitterDistance must
    ''' stay within the panel minimum sizes or setting it throws.
    ''' </summary>
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdFilter As System.Windows.Forms.Button
    Friend WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtUserField As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtExternal As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' cboLocation, cboType and cboProject follow the same rule as cboProjectMain: an unchosen
    ''' ComboBox gives SelectedIndex -1.
    ''' </summary>
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeRetired As System.Windows.Forms.CheckBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSample As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TreeView only reports SelectedNode once a node is selected; before that it returns
    ''' Nothing, which matters for any code that copies it into CurrentNode.
    ''' </summary>
    Friend WithEvents treLocations As System.Windows.Forms.TreeView
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cmdSearches As System.Windows.Forms.Button
    ''' <summary>
    ''' Both message timers are Windows Forms timers too, so they tick on the UI thread and stay
    ''' idle until Enabled is set or Start is called.
    ''' </summary>
    Friend WithEvents tmrMessages As System.Windows.Forms.Timer
    Friend WithEvents tmrMessageFlash As System.Windows.Forms.Timer


End Class
