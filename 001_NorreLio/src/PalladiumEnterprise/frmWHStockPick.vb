' Declares a Windows Forms screen for stock picking, with header fields for document and requested
' dates, customer, ship-to, sales order and pick ticket numbers, a grid on a tab page, a note box,
' a status strip and a BOM load button. Private fields hold its state: a data access object,
' flags, bin and BOM lists, serial number holders and pricelist names. The constructor builds the
' controls, and Dispose releases the component container before the base form.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Enums
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.PalladiumEnterprise
Imports Palladium.Common.Adjusting
Imports C1.Win.C1Command
Imports Palladium.Common.Adjusting.cAdjDATA
Imports C1.C1Excel
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so event handlers in this class can attach to them with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents dtpRequested As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSONumber As System.Windows.Forms.TextBox
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents txtCustInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPTNumber As System.Windows.Forms.TextBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgItems As System.Windows.Forms.TabPage
    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtPTNote As System.Windows.Forms.TextBox
    Friend WithEvents btnLoadBOM As System.Windows.Forms.Button

    ''' <summary>
    ''' dal has no initializer, so it stays Nothing until assigned, and any use before then raises a
    ''' NullReferenceException.
    ''' </summary>
    Private dal As DAL
    Private blnPosted As Boolean = False
    Private dtePickerStartDate As DateTime
    Private dtePickerEndDate As DateTime
    Private strTempGuid As String = String.Empty
    Private oSerialNumbers As clSerialNumbers
    Private blnSerialTypes As Boolean = False
    Private blnAutoAssignPT As Boolean = False
    Private blnAPToMDaP As Boolean = False
    Private blnAllowNegInv As Boolean = False
    Private blnRecordInProgress As Boolean = False
    Private intRowId As Integer = 0
    ''' <summary>
    ''' The four InvBinExt lists and lstBOM are created with New when the form is constructed, so
    ''' they start empty rather than Nothing and can be added to without a null check.
    ''' </summary>
    Private listInvBinExt As New List(Of InvBinExt)
    Private listInvBinExtTemp As New List(Of InvBinExt)
    Private listInvBinExtRowId As New List(Of InvBinExt)
    Private listInvBinExtRowIdBOM As New List(Of InvBinExt)
    Private _lastKeys As Keys = Keys.None ' to capture shft+keys on grids, keydown (condition) does not work
    Private blnAdjusting As Boolean = False    ' ifity is currently adjustin g
    Private blnIsPickingAllow As Boolean = True
    Private blnInvEntries As Boolean = False

    Private oSerialNumbersAdjusts As clSerialNumbersAdjusts
    Private lstBOM As New List(Of InvBOM)
    Public GPCalcLPP As PL_GPCalcLPP
    Public GPCalcInvLevel As PL_GPCalcInvLevel
    ''' <summary>
    ''' Both pricelist names start as empty strings rather than Nothing, so string operations on
    ''' them cannot fail on a null.
    ''' </summary>
    Private strCustomerPricelist As String = ""
    Private strDefaultPricelist As String = ""

    ''' <summary>
    ''' InitializeComponent must run first because it creates the controls these fields refer to.
    ''' Code that touches a control before this call finds Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base Form disposal runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' not touched. The Nothing check covers a container that was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
End Namespace
