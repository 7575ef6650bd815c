' Windows Form that holds a bill-of-materials editing screen's state flags and its
' designer-declared menus, toolbars, grids, labels and print check boxes. The constructor builds
' the controls, and Dispose releases the designer component container before disposing the base
' form. The private fields keep per-instance state, so each open form has its own flags, strings
' and authorization-tracking object.
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Palladium.Reports
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim fields are private in VB, so these five have the same access as
    ''' blnRecordInProgress; each new form starts with the flags False.
    ''' </summary>
    Dim blnLoadByProducts As Boolean = False
    Dim blnLoadComponent As Boolean = False
    Dim blnAdjust As Boolean = False
    ''' <summary>
    ''' Both string fields start as String.Empty, not Nothing, so string comparisons and
    ''' concatenation on a fresh form do not meet a null reference.
    ''' </summary>
    Dim strTempGuid As String = String.Empty
    Dim strGalderexImportGuid As String = String.Empty
    Private blnRecordInProgress As Boolean = False
    ''' <summary>
    ''' The New initializer runs once per form instance, before the constructor body, so
    ''' oAuthorizeTracking exists even before InitializeComponent finishes.
    ''' </summary>
    Private oAuthorizeTracking As New clAuthorizeTracking

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field below is Nothing
    ''' until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from finalization, where managed components
            ' must not be touched; components is also Nothing if no container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields rewire their Handles-clause event handlers whenever a new object is
    ''' assigned, so replacing a control at run time keeps its handlers attached.
    ''' </summary>
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Two C1FlexGrid grids, one for work centres and one for overheads, each filled and edited as
    ''' a separate table.
    ''' </summary>
    Friend WithEvents flxWorkCentres As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxOverheads As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewImages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsOperation As System.Windows.Forms.ToolStrip
    Friend WithEvents btnWorkCentreAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnWorkCentreDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsComponent As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCompAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCompDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCompViewImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblBOMID As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' gbPrint groups the three print check boxes, so hiding or disabling the group box affects all
    ''' three at once.
    ''' </summary>
    Friend WithEvents gbPrint As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrintDN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintSO As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintInv As System.Windows.Forms.CheckBox
    Friend WithEvents btnGalderexImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents bmnuProformaPickList As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
