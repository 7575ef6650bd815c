Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWHContainers
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents dtpRequested As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtShipTo As System.Windows.Forms.TextBox
    Friend WithEvents lblShipTo As System.Windows.Forms.Label
    Friend WithEvents txtCustInfo As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgItems As System.Windows.Forms.TabPage
    Friend WithEvents flxSales As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgShipInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtWaybillNo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents nudWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbxDims As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCalcCube As System.Windows.Forms.Button
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCube As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDeep As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtTrackingNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tpgNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnLabels As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents tpgCustomers As System.Windows.Forms.TabPage
    Friend WithEvents lvwMultipleCust As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDelDriverDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtDelDriverCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelDriver As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDelRouteDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDelVehicleDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtDelVehicleCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelVehicle As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDelRouteCode As System.Windows.Forms.TextBox
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' These state fields belong to each form instance, so two open copies of this form never share
    ''' posted, adjusting or recording state; the flags start False.
    ''' </summary>
    Private blnPosted As Boolean = False
    Private blnAdjusting As Boolean = False
    Private blnCustMultiple As Boolean = False
    ''' <summary>
    ''' Until assigned, these dates hold DateTime.MinValue, which is below the earliest date a
    ''' DateTimePicker accepts, so using them as picker bounds before setting them throws.
    ''' </summary>
    Private dtePickerStartDate As DateTime
    Private dtePickerEndDate As DateTime
    ''' <summary>
    ''' Holds 0 until assigned, so a zero value here means no number has been set yet on this
    ''' instance.
    ''' </summary>
    Private lngNextMSNumber As Long
    Private strCustomerName As String = ""
    Private strTempGuid As String = String.Empty
    ''' <summary>
    ''' Starts False on every new form instance.
    ''' </summary>
    Private blnRecordInProgress As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before any control field is read; until then every WithEvents
    ''' field below is Nothing, and touching one throws NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base Form releases its handle and child controls even
        ' if disposing the component container throws.
        Try
            ' The container is Nothing when no component registered itself with it, and it is only
            ' touched on an explicit Dispose call; on the finalizer path (disposing False) other
            ' managed objects may already be collected and must not be used.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must run last, after this form's own components are released, so the
            ' base class still holds a valid state while they are cleaned up.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
