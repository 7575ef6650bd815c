' Declares a Windows Forms window: its menu items, tab pages, grids, panels and conversion
' controls, together with private state fields, an enumeration of grid column indices, a
' constructor and disposal. The constructor builds the controls through InitializeComponent, and
' Dispose tears them down through the components container and the base Form. The fields hold
' state for other members of this partial class.
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.myDimEntry
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each control is declared WithEvents, so handlers in this partial class can attach to it with
    ''' Handles clauses; renaming a field breaks those clauses.
    ''' </summary>
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileFormsSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents cboDelLocations As System.Windows.Forms.ComboBox
    Friend WithEvents tpgApproved As System.Windows.Forms.TabPage
    ''' <summary>
    ''' flxVendors, flxRequireApproval and flxApproved are C1FlexGrid grids, which are addressed by
    ''' row and column index.
    ''' </summary>
    Friend WithEvents flxVendors As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlApprovals As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tpgOutstanding As System.Windows.Forms.TabPage
    Friend WithEvents flxRequireApproval As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgApprovals As System.Windows.Forms.TabPage
    Friend WithEvents flxApproved As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlConvert As System.Windows.Forms.Panel
    Friend WithEvents btnConvertAP As System.Windows.Forms.Button
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents cboConvertAP As System.Windows.Forms.ComboBox
    Friend WithEvents lblApprovalNotAvailable As System.Windows.Forms.Label
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton

    Private OptionsForm As frmPurchasesBulkRFQSetup
    Private strAutoSearch As String
    Private lngNextRFQNumber As Long
    ''' <summary>
    ''' This flag and blnPosted, blnRecording and blnRecordInProgress all start False, so a new form
    ''' begins with none of these states set.
    ''' </summary>
    Private blnAdjusting As Boolean = False
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    Private blnPosted As Boolean = False
    Private strAutoRFQ As String = ""
    Private intReqDays As Integer = 0
    Private DepartmentRequired As mEnums.PL_DepartmentReq
    Private ReferenceNumberRequired As mEnums.PL_RefReq
    Private blnAPDefDept As Boolean = False

    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so string comparisons and concatenation on it
    ''' need no null check before a value is assigned.
    ''' </summary>
    Private strTempGuid As String = String.Empty

    Private blnRecording As Boolean = False
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' Created when the form is constructed, so it is an empty list rather than Nothing until
    ''' entries are added. Friend access lets other code in the same assembly read and change it.
    ''' </summary>
    Friend DimensionsList As New List(Of LineDimensionProfile)

    ''' <summary>The columns of flxRequiredItems the code reads by name.</summary>
    Private Enum eRequiredItems
        ''' <summary>
        ''' Each value is a column index, not an ordinal position in the enum. Indices 2, 4, 5 and 6
        ''' have no name here. If the grid's columns are reordered, these numbers must change with
        ''' them, or Quantity (3) would read a different column.
        ''' </summary>
        PartNumber = 1
        Quantity = 3
        DimensionProfile = 7
        DimensionGuid = 8
    End Enum

    ''' <summary>
    ''' In VB, field initializers such as DimensionsList and the Boolean defaults run before this
    ''' body. InitializeComponent then creates the controls, so code that touches a control must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form is disposed even if components.Dispose
        ' throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched.
            ' components is Nothing when the designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base class releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
