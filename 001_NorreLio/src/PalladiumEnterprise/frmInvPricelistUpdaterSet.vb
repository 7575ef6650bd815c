' Declares the designer-generated part of a Windows Forms dialog: the controls it owns, a few
' form-level values and how its component container is disposed. The controls include price grids,
' category and price list combo boxes, rounding and update-mode radio buttons, date pickers and
' action buttons. Because the class is Partial, other declarations of the same class can add the
' event handlers that use these fields.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed price list name held as a compile-time constant, so every use shares one literal that
    ''' cannot change at runtime.
    ''' </summary>
    Private Const DefaultPricelist As String = "REGULAR"
    ''' <summary>
    ''' Form-level date range values; as DateTime fields they hold DateTime.MinValue until code
    ''' assigns them, so readers must not take an unset value as a real date.
    ''' </summary>
    Private dtDateFrom As DateTime
    Private dtDateto As DateTime
    ''' <summary>
    ''' Holds a percentage as Decimal, so it avoids binary floating-point rounding; it is zero until
    ''' assigned.
    ''' </summary>
    Private oldPercentValue As Decimal

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Form dispose its window handle and child controls even if
        ' disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, and other managed objects
            ' must not be touched then; components stays Nothing if no container was created.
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
    ''' Friend makes these controls reachable from any code in the assembly, and WithEvents lets
    ''' methods declared with Handles clauses receive their events.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents optOne As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optFive As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optWhole As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents cboMarginMarkup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optZeroOne As System.Windows.Forms.RadioButton
    Friend WithEvents optFifty As System.Windows.Forms.RadioButton
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlSelling As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each grid has a second grid of the same type beside it, so code can keep two separate sets
    ''' of rows.
    ''' </summary>
    Friend WithEvents flxSelling As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxSellingCopy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPricelist As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents flxPricelist As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Friend WithEvents flxPLSelling As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxPLSellingCopy As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optUpdateVLC As System.Windows.Forms.RadioButton
    Friend WithEvents optUpdateLPP As System.Windows.Forms.RadioButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cboPricelistByDate As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents optUpdateNIC As System.Windows.Forms.RadioButton
    Friend WithEvents optUpdateNLC As System.Windows.Forms.RadioButton
    Friend WithEvents C1SuperTooltip1 As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    ''' <summary>
    ''' These use unqualified type names, so they compile only while System.Windows.Forms is
    ''' imported at file or project level.
    ''' </summary>
    Friend WithEvents dtpDateFrom As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents dtpDateTo As DateTimePicker
    Friend WithEvents btnLoad As Button
End Class
End Namespace
