' Declares the controls and private state of a Windows Forms work-order form: two flex grids, a
' bottom toolstrip with its buttons and separators, a notes tab, a delete context menu, report
' menu items, a closed checkbox and two warehouse-info labels. The constructor runs
' InitializeComponent before anything else touches these controls. Dispose releases the component
' container and then always hands off to the base form.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1Chart
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Settings
Imports C1.C1Excel

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents flxWO As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tsBottom As System.Windows.Forms.ToolStrip
    Friend WithEvents btnJobs As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCopySO As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnViewImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents tpgNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents flxComponent As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkClosed As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLoadBOM As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnExplode As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblWHInfoWO As System.Windows.Forms.Label
    Friend WithEvents lblWHInfoComp As System.Windows.Forms.Label

    Private blnAdjust As Boolean = False
    Private blnBusyLoading As Boolean = False
    Private strTempGuid As String = String.Empty
    ''' <summary>
    ''' Both number fields start at 0 until something assigns them.
    ''' </summary>
    Private lngNextIWONumber As Long
    Private lngNextPSNumber As Long
    Private strJobNumber As String = ""
    ''' <summary>
    ''' One statement declares both dates, and each holds DateTime.MinValue until set.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As DateTime
    Private blnRecordInProgress As Boolean = False
    ''' <summary>
    ''' Until assigned, this holds the enum member whose value is 0.
    ''' </summary>
    Private SOUnavailableOnHand As mEntEnums.PL_SOUnavailable

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Dispose still runs if disposing the components throws.
        Try
            ' When disposing is False, the call is the finalizer path, so managed components are
            ' left alone and components may also be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
