' Designer-side part of a Windows Forms form. Dispose releases the designer's component container
' before base disposal, and the fields hold the form's tab pages, C1FlexGrid grids, filter panels,
' inputs and buttons. Two private fields keep a payment plan and tax codes object for the rest of
' the class.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    'Форм переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' Components are released only on explicit disposal (disposing True), not from the
            ' finalizer. The field is Nothing when no container was ever created, so the null
            ' check is needed.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal always runs, with the same disposing flag.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls'
    ''' events.
    ''' </summary>
    Friend WithEvents tpLinkCust As System.Windows.Forms.TabPage
    Friend WithEvents fgLinkCust As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents cboTimeFrame As System.Windows.Forms.ComboBox
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents tpCustContacts As System.Windows.Forms.TabPage
    Friend WithEvents fgCustContacts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkZeroReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents tpManJobs As System.Windows.Forms.TabPage
    Friend WithEvents fgManJobs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpHPEnquiry As System.Windows.Forms.TabPage
    Friend WithEvents fgHPEnq As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlHPFilter As System.Windows.Forms.Panel
    Friend WithEvents cboHPContract As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAmountDue As System.Windows.Forms.TextBox
    Friend WithEvents dtpHPAmountDueCalc As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblHPDue As System.Windows.Forms.Label
    Friend WithEvents btnPrintContract As System.Windows.Forms.Button
    Friend WithEvents cboShowOrders As System.Windows.Forms.ComboBox
    Friend WithEvents tpCustomerEnquiries As System.Windows.Forms.TabPage
    Friend WithEvents fgContractBillingInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpCustomerItems As System.Windows.Forms.TabPage
    Friend WithEvents fgCustomerItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkDisplaySalesOrders As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenSalesOrder As System.Windows.Forms.CheckBox
    Friend WithEvents tpTradingTimes As System.Windows.Forms.TabPage
    Friend WithEvents fgTradingTimes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnCRM As ToolStripButton

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to their events. Both hold
    ''' Nothing until assigned.
    ''' </summary>
    Private paymentPlan As clPaymentPlan
    Private oTaxCodes As NorreLio.Palladium.Common.Tax.clTaxCodes

End Class
End Namespace
