' Designer-generated partial of a Windows Form that declares its menu, toolbar, label, combo box,
' context-menu and FlexGrid controls as WithEvents fields, alongside form-level state: counters,
' flags, dates, strings and lists of InvBinExt records. Disposal releases the designer's component
' container before the base form cleans up. The constructor builds the control tree, with every
' field initializer below already applied.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports System.Windows.Forms
Imports C1.C1Excel
Imports Palladium.Common
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone. The container can also be Nothing if the designer never created one.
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
    ''' WithEvents lets event handlers bind to these controls through Handles clauses, and Friend
    ''' makes them reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents mnuFileOpen As ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuReportUserEntered As ToolStripMenuItem
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents lblDocNumber As ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents txtAcctNumber As ToolStripLabel
    Friend WithEvents txtAcctDesc As ToolStripLabel
    Friend WithEvents cmdFindAcct As ToolStripButton
    Friend WithEvents lblDepartment As Label
    Friend WithEvents cboDepartment As ComboBox
    Friend WithEvents cmsDeleteAC As ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItemAC As ToolStripMenuItem
    Friend WithEvents cmsDeleteAI As ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItemAI As ToolStripMenuItem
    Friend WithEvents bmnuPickList As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents btnLoadProdJob As ToolStripButton
    Friend WithEvents btnFiles As ToolStripButton
    Friend WithEvents lblWHInfoAC As Label
    Friend WithEvents lblWHInfoAI As Label
    Friend WithEvents flxAssembly As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnReverse As ToolStripButton
    Friend WithEvents tssReverse As ToolStripSeparator
    Friend WithEvents mnuEdit As ToolStripMenuItem
    Friend WithEvents mnuReverse As ToolStripMenuItem
    Friend WithEvents btnLabels As ToolStripButton
    Friend WithEvents InsertRowAboveToolStripMenuItemComponents As ToolStripMenuItem
    Friend WithEvents InsertRowAboveToolStripMenuItemItems As ToolStripMenuItem

    Private dal As DAL
    Private lngJournalID As Int64 = 0
    Private lngNextDocNumber As Int64 = 0

    Private intComboLocationIndex As Integer = 999
    Private strAutoSearch As String
    Private oSerialNumbers As clSerialNumbers
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    Private strProdNumber As String = ""
    Private strAssItem As String = ""
    Private strTempGuid As String = String.Empty


#Region "Global Inv Assembly specific Variables"
    Private blnARDefDept As Boolean = False
    Private blnAssemblyRecalc As Boolean = False
    Private blnWorkOrder As Boolean = False
    Private blnRecordInProgress As Boolean = False

    Private intComponentRowId As Integer = 0
    Private intAssembledRowId As Integer = 0

    ''' <summary>
    ''' Each list is created when the form is constructed, so none of them is Nothing before code
    ''' first uses it.
    ''' </summary>
    Private listComponentInvBinExt As New List(Of InvBinExt)
    Private listAssembledInvBinExt As New List(Of InvBinExt)
    Private listInvBinExtTemp As New List(Of InvBinExt)
    Private listInvBinExtComponentRowId As New List(Of InvBinExt)
    Private listInvBinExtAssembledRowId As New List(Of InvBinExt)
    Private blnAllowNegInv As Boolean = True

    ''' <summary>
    ''' The two key fields start at Keys.None, so no key counts as pressed before the first
    ''' keystroke is recorded.
    ''' </summary>
    Private _lastKeysCompo As System.Windows.Forms.Keys = Keys.None
    Private _lastKeysItems As System.Windows.Forms.Keys = Keys.None

    Private blnReversal As Boolean = False

#End Region

    ''' <summary>
    ''' Field initializers run after the implicit base constructor call and before
    ''' InitializeComponent, so the lists and flags already hold their defaults when the controls
    ''' are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
