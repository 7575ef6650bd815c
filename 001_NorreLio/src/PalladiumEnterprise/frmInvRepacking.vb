' Declares the designer half of a Windows Forms screen for repacking inventory. It holds the
' controls for two item grids, one of original items and one of repackaged items, with weight and
' cost totals, variance fields, a reason code, a department and a date. It also holds the private
' working state shared by the form's other partial code: the data access object, document and
' journal counters, record flags, row ids and lists of bin extension records. The constructor
' builds the controls first, and Dispose releases the component container before handing off to
' the base form.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is Friend and WithEvents, so any Handles clause in the class is
    ''' re-attached automatically whenever the field is assigned, and code elsewhere in the same
    ''' assembly can reach the control directly.
    ''' </summary>
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents flxOriginalIItems As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Several controls come in pairs with OI and RI suffixes, one context menu, delete item,
    ''' insert-above item and warehouse info label per suffix, so a change to one side usually needs
    ''' the same change on the other.
    ''' </summary>
    Friend WithEvents cmsDeleteOI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItemOI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmsDeleteRI As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItemRI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents flxRepackagedItems As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' The weight and cost values are held in NumericUpDown controls, so they carry Decimal values
    ''' bounded by each control's Minimum and Maximum rather than free text.
    ''' </summary>
    Friend WithEvents nudOriginalWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudRepackagedWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents cboReasonCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblDocNumber As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnProject As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblWHInfoOI As System.Windows.Forms.Label
    Friend WithEvents lblWHInfoRI As System.Windows.Forms.Label
    Friend WithEvents InsertRowAboveToolStripMenuItemOI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertRowAboveToolStripMenuItemRI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLoadBOM As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAssembly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAssemblyLoadBOM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudOriginalCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudRepackagedCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotalCost As System.Windows.Forms.Label
    Friend WithEvents chkUnitCost As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblCostVariance As System.Windows.Forms.Label
    Friend WithEvents lblWeightVariance As System.Windows.Forms.Label
    Friend WithEvents nudWeightVariance As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCostVariance As System.Windows.Forms.NumericUpDown

#Region "Variable Declaration"
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, and those without an initializer, such
    ''' as this one and the next two, stay Nothing until some code assigns them.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    Dim oSerialNumbers As clSerialNumbers
    Dim strAutoSearch As String
    ''' <summary>
    ''' Both counters start at zero, and Long keeps them from overflowing the way an Integer would
    ''' at large document or journal ids.
    ''' </summary>
    Dim lngNextDocNumber As Long = 0
    Dim lngJournalID As Long = 0

    ''' <summary>
    ''' With no initializer, these picker bounds keep Date's default value until code sets them.
    ''' </summary>
    Dim dtePickerStartDate As Date
    Dim dtePickerEndDate As Date
    Dim blnARDefDept As Boolean = False

    ''' <summary>
    ''' Starting at String.Empty rather than Nothing lets string methods run on this field before it
    ''' is set without a null check.
    ''' </summary>
    Dim strTempGuid As String = String.Empty
    Dim strBatchOutItem As String
    Dim blnAutoProjects As Boolean = False
    ''' <summary>
    ''' These flags and row ids reset to False and zero on each new form instance, because they are
    ''' instance fields and not Shared.
    ''' </summary>
    Dim blnRecordInProgress As Boolean = False
    Dim intOIRowId As Integer = 0
    Dim intRIRowId As Integer = 0

    ''' <summary>
    ''' Each list is created with the form, so none of them is Nothing, and all five share the
    ''' InvBinExt element type, which means items can be moved or copied between them without
    ''' conversion.
    ''' </summary>
    Dim listOIInvBinExt As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim listRIInvBinExt As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtTemp As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtOIRowId As New List(Of Global.Palladium.DAL.InvBinExt)
    Dim listInvBinExtRIRowId As New List(Of Global.Palladium.DAL.InvBinExt)

    ''' <summary>
    ''' Negative inventory starts out allowed, so any rule that forbids it has to set this flag to
    ''' False explicitly.
    ''' </summary>
    Dim blnAllowNegInv As Boolean = True

    ''' <summary>
    ''' Each grid side keeps its own last-keys value, starting at Keys.None, so key handling on one
    ''' grid cannot see keys pressed on the other.
    ''' </summary>
    Dim _lastKeysOI As System.Windows.Forms.Keys = System.Windows.Forms.Keys.None
    Dim _lastKeysRI As System.Windows.Forms.Keys = System.Windows.Forms.Keys.None

#End Region

    ''' <summary>
    ''' InitializeComponent has to run first, since every WithEvents control field above stays
    ''' Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone, and the Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base Form release its own handles and child
            ' controls on either path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
