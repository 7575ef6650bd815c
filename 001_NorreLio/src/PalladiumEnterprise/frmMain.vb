' Declares the controls and state fields of the application's main window as part of the partial
' class frmMain. The controls make up a toolbar, a status strip, a company tree view, ComponentOne
' splitter panels and docking tabs holding list views and charts, link labels and a WPF host. The
' other fields hold Boolean mode flags, references to six area forms, a data-access object,
' offline POS sync state with a worker thread, and the current session's identity. Nothing is
' assigned here, so every field starts at its type's default value until frmMain code sets it.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of frmMain attach handlers to these controls with Handles clauses,
    ''' and assigning a new instance to one of these fields moves those handlers to it. Friend makes
    ''' each control reachable from any code in the assembly.
    ''' </summary>
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBackSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCalculator As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPriceCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCloseWindows As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslServer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslDB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents imgMenus As System.Windows.Forms.ImageList
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlMainRear As System.Windows.Forms.Panel
    Friend WithEvents btnSaveAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBackup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRestore As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRestoreAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRegCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblExclusive As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnVPNRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuNotVisable As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' These and pnlGraph are ComponentOne splitter panels, a different type from the
    ''' System.Windows.Forms.Panel fields, so code that walks panels generically has to allow for
    ''' both types.
    ''' </summary>
    Friend WithEvents pnlMain As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents pnlBottom As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents pnlRight As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents pnlLeft As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents tvwCo As System.Windows.Forms.TreeView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkOnlineDocs As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHelpDesk As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSupport As System.Windows.Forms.Label
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents C1DockingTab3 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage7 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwTopPI As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage8 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents ColumnHeader55 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader56 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader57 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage6 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwTopItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader52 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlGraph As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Chart2 As C1.Win.C1Chart.C1Chart
    Friend WithEvents pnlDisplayCriteriaAP As System.Windows.Forms.Panel
    Friend WithEvents lblDisplayCriteriaAP As System.Windows.Forms.Label
    Friend WithEvents cboDisplayCriteriaAP As System.Windows.Forms.ComboBox
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Chart3 As C1.Win.C1Chart.C1Chart
    Friend WithEvents pnlDisplayCriteriaAR As System.Windows.Forms.Panel
    Friend WithEvents lblDisplayCriteriaAR As System.Windows.Forms.Label
    Friend WithEvents cboDisplayCriteriaAR As System.Windows.Forms.ComboBox
    Friend WithEvents btnResetPanels As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ElementHost is the Windows Forms control that can host a WPF element inside this form.
    ''' </summary>
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents tssDashboard As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The six menu items declared after this drop-down have names that parallel the six frmMain_*
    ''' form fields in the Fields region.
    ''' </summary>
    Friend WithEvents tsddDashboard As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsReceivableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsPayableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BusinessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsddCompany As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tssCompany As System.Windows.Forms.ToolStripSeparator

#Region "Fields"

    ''' <summary>
    ''' Typed as frmSplash and Nothing until assigned, so any use must come after it is set.
    ''' </summary>
    Private mySplForm As frmSplash
    ''' <summary>
    ''' These Boolean flags all start as False. The two Friend flags can be read and set by other
    ''' types in the assembly, while the Private ones change only inside frmMain.
    ''' </summary>
    Private blnSQLServerRunningLocally As Boolean
    Private blnSQLPermission As Boolean
    Friend blnCompanyIsExclusiveMode As Boolean
    Friend blnBPToolsMode As Boolean
    Private blnMainLoading As Boolean
    ''' <summary>
    ''' Starts as Nothing rather than as a string value, so string calls on it before assignment
    ''' raise NullReferenceException.
    ''' </summary>
    Private strNewCompanyName As String
    Private blnNewCompany As Boolean
    Private blnNewCompanyViaMain As Boolean
    ''' <summary>
    ''' The Global prefix makes the name resolve from the root namespace. Without it, a Palladium
    ''' name nested under NorreLio.PalladiumEnterprise could shadow the DAL type.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' These six area-form references stay Nothing until created, so code that shows or switches
    ''' between them must check for Nothing or create the form first.
    ''' </summary>
    Private _home As frmMain_Home
    Private _accountReceivable As frmMain_AR
    Private _inventory As frmMain_Inventory
    Private _accountPayable As frmMain_AP
    Private _wareHouse As frmMain_Warehouse
    Private _business As frmMain_Business
    ''' <summary>
    ''' _OfflinePOSTerminalId defaults to 0 and cannot by itself show whether a terminal id was ever
    ''' set, so it is meaningful only alongside _IsOfflinePOSTerminal.
    ''' </summary>
    Private _IsSqlAzure As Boolean
    Private _IsOfflinePOSTerminal As Boolean
    Private _OfflinePOSTerminalId As Integer
    Private _SyncOfflinePos As Global.Palladium.ViewModels.HelperClasses.SyncOfflinePos
    ''' <summary>
    ''' A Thread instance can be started only once, so each sync run needs a new Thread. Code
    ''' running on it must not touch this form's controls directly; it has to marshal through Invoke
    ''' or BeginInvoke.
    ''' </summary>
    Private _SyncInvoiceThread As System.Threading.Thread

    ''' <summary>
    ''' Defaults to False, so the terminal database version counts as invalid until code sets the
    ''' flag to True.
    ''' </summary>
    Private _isValidTerminalDBVersion As Boolean
#End Region
#Region "Properties"
    ''' <summary>
    ''' Although it sits in the Properties region, this is a public field, so any code holding a
    ''' frmMain reference can replace the landing page instance without the form being notified.
    ''' </summary>
    Public frmWPFLandingPage As Global.Palladium.Views.Home.LandingPage
    ''' <summary>
    ''' A plain Boolean flag. Nothing in this declaration synchronizes it across threads.
    ''' </summary>
    Private IsSessionTimeOutScreenOpen As Boolean
#End Region

    ''' <summary>
    ''' As a WithEvents field, events raised by this MyMessageFilter instance can be handled in
    ''' frmMain with Handles clauses, and assigning Nothing detaches those handlers.
    ''' </summary>
    Private WithEvents mmf As MyMessageFilter
    ''' <summary>
    ''' Short holds values from -32768 to 32767, so any count stored here has to stay inside that
    ''' range or the assignment overflows.
    ''' </summary>
    Private intActivatedUserCount As Short
    Private SessionUserName As String
    ''' <summary>
    ''' Guid is a value type, so this field is Guid.Empty rather than Nothing until a session ID is
    ''' assigned.
    ''' </summary>
    Private SessionID As System.Guid
End Class
End Namespace
