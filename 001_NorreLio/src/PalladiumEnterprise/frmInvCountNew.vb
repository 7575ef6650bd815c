' Declares part of a Windows Forms form class: the control fields the form designer manages, a
' block of private state flags and counters with their starting values, a constructor and a
' Dispose override. The constructor builds the controls through InitializeComponent, so every
' control field stays Nothing until that call returns. Dispose releases the designer's components
' container first and then hands off to the base form, with the base call placed so that it still
' runs if the first step throws.
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.Const.Inventory.InventoryConst
Imports Palladium.DataAccess.Repository
Imports System.Data.OleDb
Imports System.Xml
Imports System.IO.StringReader
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so methods can attach to its events with Handles
    ''' clauses, and assigning a new control to the field moves those handlers to the new instance.
    ''' Friend access lets any code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayJournalEntryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents panelGrid As System.Windows.Forms.Panel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents AdjustmentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CenterAllocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmdFind1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Despite its prefix, cmdDelete is typed as a ContextMenuStrip, not a button.
    ''' </summary>
    Friend WithEvents cmdDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkShowAllActive As CheckBox
    Friend WithEvents InsertRowAboveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnUserEntered As ToolStripButton
    Friend WithEvents mnuReportUserEntered As ToolStripMenuItem

#Region "Variables"
    ''' <summary>
    ''' Field initializers run inside the constructor, after the implicit base constructor call and
    ''' before InitializeComponent, so these defaults are in place before any control is created.
    ''' </summary>
    Private lngJournalID As Long = 0
    Private blnStockTakeMethod As Boolean = False                   'Manual & QuickBooks Report Form
    Private oSerialNumbers As clSerialNumbers                       'for delete Serial/Lot
    Private blnSNLotCancelled As Boolean = False                    'Serial/Lot Cancelled Dialog Box
    Private blnFormLoading As Boolean = False                       'Form is loading data
    Private blnNegInvMovingAvg As Boolean = False                   'Negative Inventory with Moving Average
    Private blnRecordInProgress As Boolean = False                  'Record Variable for Document Number
    Private blnImportInProgress As Boolean = False                  'Import in Progress variable
    ''' <summary>
    ''' Starts as Nothing, so code must assign it before reading from it.
    ''' </summary>
    Private xmlDataDoc As XmlDataDocument                           'Load from Mobile device
    Private lngNextDocNumber As Long = 0                            'NextDocNumber variable
    ''' <summary>
    ''' Without an initializer, each Date field holds the language default of midnight on 1 January
    ''' of year 1 until it is assigned.
    ''' </summary>
    Private dtePickerStartDate As Date                              'DatePicker 1st date
    Private dtePickerEndDate As Date                                'DatePicker 2nd date
    Private strTempGuid As String = String.Empty                    'GUID for WIP
    Private blnAutoCenters As Boolean = False                       'Auto Center Allocation
    Private blnAutoProjects As Boolean = False                      'Auto Project Allocation
    Private blnCenterAllocPerc As Boolean = False                   'Center Allocation with Percentage
    Private blnCenterCalledByAuto As Boolean = False                'Center Allocation Called by Auto
    ''' <summary>
    ''' Unlike the fields around it, this one is Public, so code outside the form can read and
    ''' change it directly.
    ''' </summary>
    Public blnIsChecked As Boolean = False                          'Checkbox Selection
    ''' <summary>
    ''' Dim at class level declares a Private field. It starts at 999, not 0, so a value of 0 here
    ''' means it has been assigned.
    ''' </summary>
    Dim intCboLocationIndex As Integer = 999                        'index comboboxLocation
    ' Search
    Private strAutoSearch As String = ""

#End Region

    ''' <summary>
    ''' InitializeComponent must run before anything touches the control fields, because they are
    ''' only created there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if disposing the
        ' components container throws.
        Try
            ' Managed components are released only when disposing is True, which means an explicit
            ' Dispose call and not finalization. The check against Nothing covers the case where
            ' no component was ever added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last so the form's own handle and child controls are released
            ' after the components container.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
