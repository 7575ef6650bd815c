Imports System.Windows.Controls
Imports DevExpress.LookAndFeel
Imports DevExpress.Pdf.Native
Imports GrapeCity.ActiveReports
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.ViewModels
Imports PalladiumControls

Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

    ''' <summary>
    ''' Dim at class level makes this field Private; the field and its type differ only in case,
    ''' which Visual Basic ignores, so inside this class an unqualified DAL in an expression refers
    ''' to this field.
    ''' </summary>
    Dim dal As DAL
    Private parentForm As Form

    ''' <summary>
    ''' Date and DateTime are the same type in Visual Basic, so these two fields compare and assign
    ''' freely; both start at DateTime.MinValue, which is also what Nothing gives for them.
    ''' </summary>
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As DateTime
    ''' <summary>
    ''' Nothing until assigned, and the default String comparer is case-sensitive, so keys that
    ''' differ only in case are separate entries. Reading a missing key through the indexer throws
    ''' KeyNotFoundException; TryGetValue or ContainsKey avoids that.
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Double is binary floating point, so money sums can be slightly off; for example 0.1 + 0.2 is
    ''' not exactly 0.3, so compare with a tolerance rather than with =.
    ''' </summary>
    Private depreciationAmount As Double

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new instance to one of
    ''' these fields detaches handlers from the old control and attaches them to the new one, and
    ''' setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Image1 As System.Windows.Controls.Image
    Friend WithEvents lblCode As System.Windows.Controls.Label
    Friend WithEvents txtCode As System.Windows.Controls.TextBox
    Friend WithEvents lblBarcode As System.Windows.Controls.Label
    Friend WithEvents txtBarcode As System.Windows.Controls.TextBox
    Friend WithEvents cmdLabels As System.Windows.Controls.Button
    Friend WithEvents lblDescription As System.Windows.Controls.Label
    Friend WithEvents txtDescription As System.Windows.Controls.TextBox
    Friend WithEvents lblClosing As System.Windows.Controls.Label
    ''' <summary>
    ''' SpinEdit and DateEdit are DevExpress editors, not the standard WPF controls, so reading and
    ''' writing their values goes through the DevExpress editor API.
    ''' </summary>
    Friend WithEvents nudClosingBalance As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents tcAssets As System.Windows.Controls.TabControl
    Friend WithEvents tiGeneral As System.Windows.Controls.TabItem
    Friend WithEvents GroupBox1 As System.Windows.Controls.GroupBox
    Friend WithEvents lblAssetTypes As System.Windows.Controls.Label
    Friend WithEvents cboAssetTypes As System.Windows.Controls.ComboBox
    Friend WithEvents cmdAssetTypes As System.Windows.Controls.Button
    Friend WithEvents lblCostCenters As System.Windows.Controls.Label
    Friend WithEvents txtCostCenters As System.Windows.Controls.TextBox
    Friend WithEvents cmdCostCenters As System.Windows.Controls.Button
    Friend WithEvents lblProject As System.Windows.Controls.Label
    Friend WithEvents txtProject As System.Windows.Controls.TextBox
    Friend WithEvents cmdProject As System.Windows.Controls.Button
    Friend WithEvents lblQuantity As System.Windows.Controls.Label
    Friend WithEvents nudQuantity As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblSerialNumber As System.Windows.Controls.Label
    Friend WithEvents txtSerialNumber As System.Windows.Controls.TextBox
    Friend WithEvents lblTagNumber As System.Windows.Controls.Label
    Friend WithEvents txtTagNumber As System.Windows.Controls.TextBox
    Friend WithEvents lblDisposalDate As System.Windows.Controls.Label
    Friend WithEvents dtpDisposalDate As DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents lblDisposalNumber As System.Windows.Controls.Label
    Friend WithEvents txtDisposalNumber As System.Windows.Controls.TextBox
    Friend WithEvents cmdDisposal As System.Windows.Controls.Button
    Friend WithEvents lblDisposalAmount As System.Windows.Controls.Label
    Friend WithEvents nudDisposalAmount As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblLastLocation As System.Windows.Controls.Label
    Friend WithEvents txtLastLocation As System.Windows.Controls.TextBox
    Friend WithEvents lblAssetTypeReq As System.Windows.Controls.Label
    Friend WithEvents lblQtyReq As System.Windows.Controls.Label
    Friend WithEvents lblDeprecMethodsReq As System.Windows.Controls.Label
    Friend WithEvents gbxImages As System.Windows.Controls.GroupBox
    Friend WithEvents imgNavigator As NorreLio.PalladiumEnterprise.ucImageNavigator
    Friend WithEvents tiPurchaseInfo As System.Windows.Controls.TabItem
    Friend WithEvents gbxPurchInfo As System.Windows.Controls.GroupBox
    Friend WithEvents lblVendNumber As System.Windows.Controls.Label
    Friend WithEvents txtVendNumber As System.Windows.Controls.TextBox
    Friend WithEvents cmdVendLookup As System.Windows.Controls.Button
    Friend WithEvents txtVendDesc As System.Windows.Controls.TextBox
    Friend WithEvents lblVendInvoiceNumber As System.Windows.Controls.Label
    Friend WithEvents txtVendInvoiceNumber As System.Windows.Controls.TextBox
    Friend WithEvents cmdVendInvoiceLookup As System.Windows.Controls.Button
    Friend WithEvents lblPurchaseDate As System.Windows.Controls.Label
    Friend WithEvents lblPurchDateReq As System.Windows.Controls.Label
    Friend WithEvents dtpPurchaseDate As DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents lblCapexOrder As System.Windows.Controls.Label
    Friend WithEvents txtCapexOrder As System.Windows.Controls.TextBox
    Friend WithEvents cmdCapexOrder As System.Windows.Controls.Button
    Friend WithEvents lblInsuredValue As System.Windows.Controls.Label
    Friend WithEvents nudInsuredValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblSalvageValue As System.Windows.Controls.Label
    Friend WithEvents nudSalvageValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblReplacementValue As System.Windows.Controls.Label
    Friend WithEvents nudReplacementValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblVendReq As System.Windows.Controls.Label
    Friend WithEvents gbxDepreciationDetails As System.Windows.Controls.GroupBox
    Friend WithEvents lblPurchasePrice As System.Windows.Controls.Label
    Friend WithEvents nudPurchasePrice As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblResidualValue As System.Windows.Controls.Label
    Friend WithEvents nudResidualValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblRevaluationValue As System.Windows.Controls.Label
    Friend WithEvents nudRevaluationValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblDepreciableValue As System.Windows.Controls.Label
    Friend WithEvents nudDepreciableValue As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblTotalAccumulatedDepreciation As System.Windows.Controls.Label
    Friend WithEvents nudTotalAccumulatedDepreciation As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblDeprecationFrom As System.Windows.Controls.Label
    Friend WithEvents dtpDeprecationFrom As DevExpress.Xpf.Editors.DateEdit
    Friend WithEvents lblPurchPriceReq As System.Windows.Controls.Label
    Friend WithEvents lblDepFromReq As System.Windows.Controls.Label
    Friend WithEvents chkRevaluationValueStatus As System.Windows.Controls.CheckBox
    Friend WithEvents gbxFinanceValues As System.Windows.Controls.GroupBox
    Friend WithEvents lblFinanceMethod As System.Windows.Controls.Label
    Friend WithEvents txtFinanceMethod As System.Windows.Controls.TextBox
    Friend WithEvents lblIntRate As System.Windows.Controls.Label
    Friend WithEvents nudIntRate As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblPeriod As System.Windows.Controls.Label
    Friend WithEvents nudPeriod As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents lblAccountNumber As System.Windows.Controls.Label
    Friend WithEvents txtAccountNumber As System.Windows.Controls.TextBox
    Friend WithEvents tiSub As System.Windows.Controls.TabItem
    Friend WithEvents Menu1 As System.Windows.Controls.Menu
    Friend WithEvents mnuNew As System.Windows.Controls.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Controls.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Controls.MenuItem
    Friend WithEvents dgSubAssets As DevExpress.Xpf.Grid.GridControl
    ''' <summary>
    ''' Despite the str, dec, dte and int prefixes, these are DevExpress grid columns, not values;
    ''' each one belongs to the grid declared just above it.
    ''' </summary>
    Friend WithEvents strNumber As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strDesc As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strAssetType As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decQty As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decPrice As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decInsured As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decDepValue As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents TableView6 As DevExpress.Xpf.Grid.TableView
    Friend WithEvents tiHistory As System.Windows.Controls.TabItem
    Friend WithEvents lblDepreciationMethods As System.Windows.Controls.Label
    ''' <summary>
    ''' Five slots numbered 1 to 5, like nudOpeningAccumulatedDepreciation1-5, strMethod1-5 and
    ''' totalSummary1-5 below; adding a sixth slot means adding a field to every one of these sets.
    ''' </summary>
    Friend WithEvents cboMethodOther1 As System.Windows.Controls.ComboBox
    Friend WithEvents cboMethodOther2 As System.Windows.Controls.ComboBox
    Friend WithEvents cboMethodOther3 As System.Windows.Controls.ComboBox
    Friend WithEvents cboMethodOther4 As System.Windows.Controls.ComboBox
    Friend WithEvents cboMethodOther5 As System.Windows.Controls.ComboBox
    Friend WithEvents lblOpeningAccumulatedDepreciation As System.Windows.Controls.Label
    Friend WithEvents nudOpeningAccumulatedDepreciation1 As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudOpeningAccumulatedDepreciation2 As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudOpeningAccumulatedDepreciation3 As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudOpeningAccumulatedDepreciation4 As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents nudOpeningAccumulatedDepreciation5 As DevExpress.Xpf.Editors.SpinEdit
    Friend WithEvents dgDeprecationHist As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dteMonth As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strMethod1 As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strMethod2 As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strMethod3 As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strMethod4 As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strMethod5 As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents TableView5 As DevExpress.Xpf.Grid.TableView
    ''' <summary>
    ''' Grid summary items, one per numbered method column; each is numbered like strMethod1-5
    ''' above.
    ''' </summary>
    Friend WithEvents totalSummary1 As DevExpress.Xpf.Grid.GridSummaryItem
    Friend WithEvents totalSummary2 As DevExpress.Xpf.Grid.GridSummaryItem
    Friend WithEvents totalSummary3 As DevExpress.Xpf.Grid.GridSummaryItem
    Friend WithEvents totalSummary4 As DevExpress.Xpf.Grid.GridSummaryItem
    Friend WithEvents totalSummary5 As DevExpress.Xpf.Grid.GridSummaryItem
    Friend WithEvents btnDeleteHistory As System.Windows.Controls.Button
    Friend WithEvents tiMaintenance As System.Windows.Controls.TabItem
    ''' <summary>
    ''' mnuRepair, mnuLocation and mnuFiles are whole Menu controls, while mnuRepairNew,
    ''' mnuLocChange, mnuFAdd and the rest are MenuItems inside them. The tab-level menu for
    ''' sub-assets is Menu1.
    ''' </summary>
    Friend WithEvents mnuRepair As System.Windows.Controls.Menu
    Friend WithEvents mnuRepairNew As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRepairEdit As System.Windows.Controls.MenuItem
    Friend WithEvents mnuRepairDelete As System.Windows.Controls.MenuItem
    Friend WithEvents tcRepairs As System.Windows.Controls.TabControl
    Friend WithEvents tiRepair As System.Windows.Controls.TabItem
    Friend WithEvents dgRepairs As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dteDate As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strCost As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strVendorNumber As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strDocNumber As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decCost As DevExpress.Xpf.Grid.GridColumn
    ''' <summary>
    ''' Despite the txt prefix, this is DevExpress editor settings for a grid column, not a TextBox.
    ''' </summary>
    Friend WithEvents txtCost As DevExpress.Xpf.Editors.Settings.TextEditSettings
    Friend WithEvents strAddInfo As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents TableView4 As DevExpress.Xpf.Grid.TableView
    Friend WithEvents dgUsage As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents intYear As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents intMonth As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strUnit As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decQtyFrom As DevExpress.Xpf.Grid.GridColumn
    ''' <summary>
    ''' decQtyFrom1, decQtyTo1 and decTotal1 are editor settings, while decQtyFrom, decQtyTo and
    ''' decTotal are the grid columns; the names differ only by the trailing 1.
    ''' </summary>
    Friend WithEvents decQtyFrom1 As DevExpress.Xpf.Editors.Settings.TextEditSettings
    Friend WithEvents decQtyTo As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decQtyTo1 As DevExpress.Xpf.Editors.Settings.TextEditSettings
    Friend WithEvents decTotal As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents decTotal1 As DevExpress.Xpf.Editors.Settings.TextEditSettings
    Friend WithEvents TableView3 As DevExpress.Xpf.Grid.TableView
    Friend WithEvents tiLocation As System.Windows.Controls.TabItem
    Friend WithEvents mnuLocation As System.Windows.Controls.Menu
    Friend WithEvents mnuLocChange As System.Windows.Controls.MenuItem
    Friend WithEvents mnuLocEdit As System.Windows.Controls.MenuItem
    Friend WithEvents mnuLocDelete As System.Windows.Controls.MenuItem
    Friend WithEvents dgLocations As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents strDate As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strBuilding As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strFloor As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strRoom As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strDepartment As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strCustodian As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strContact As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents strEmail As DevExpress.Xpf.Grid.GridColumn
    Friend WithEvents TableView2 As DevExpress.Xpf.Grid.TableView
    Friend WithEvents tiOptional As System.Windows.Controls.TabItem
    ''' <summary>
    ''' The twelve required-marker labels are numbered to match lblField1-12 and txtField1-12;
    ''' adding a thirteenth custom field means adding a field to all three sets.
    ''' </summary>
    Friend WithEvents lblField1Req As System.Windows.Controls.Label
    Friend WithEvents lblField2Req As System.Windows.Controls.Label
    Friend WithEvents lblField3Req As System.Windows.Controls.Label
    Friend WithEvents lblField4Req As System.Windows.Controls.Label
    Friend WithEvents lblField5Req As System.Windows.Controls.Label
    Friend WithEvents lblField6Req As System.Windows.Controls.Label
    Friend WithEvents lblField7Req As System.Windows.Controls.Label
    Friend WithEvents lblField8Req As System.Windows.Controls.Label
    Friend WithEvents lblField9Req As System.Windows.Controls.Label
    Friend WithEvents lblField10Req As System.Windows.Controls.Label
    Friend WithEvents lblField11Req As System.Windows.Controls.Label
    Friend WithEvents lblField12Req As System.Windows.Controls.Label
    Friend WithEvents lblField1 As System.Windows.Controls.Label
    Friend WithEvents txtField1 As System.Windows.Controls.TextBox
    Friend WithEvents lblField2 As System.Windows.Controls.Label
    Friend WithEvents txtField2 As System.Windows.Controls.TextBox
    Friend WithEvents lblField3 As System.Windows.Controls.Label
    Friend WithEvents txtField3 As System.Windows.Controls.TextBox
    Friend WithEvents lblField4 As System.Windows.Controls.Label
    Friend WithEvents txtField4 As System.Windows.Controls.TextBox
    Friend WithEvents lblField5 As System.Windows.Controls.Label
    Friend WithEvents txtField5 As System.Windows.Controls.TextBox
    Friend WithEvents lblField6 As System.Windows.Controls.Label
    Friend WithEvents txtField6 As System.Windows.Controls.TextBox
    Friend WithEvents lblField7 As System.Windows.Controls.Label
    Friend WithEvents txtField7 As System.Windows.Controls.TextBox
    Friend WithEvents lblField8 As System.Windows.Controls.Label
    Friend WithEvents txtField8 As System.Windows.Controls.TextBox
    Friend WithEvents lblField9 As System.Windows.Controls.Label
    Friend WithEvents txtField9 As System.Windows.Controls.TextBox
    Friend WithEvents lblField10 As System.Windows.Controls.Label
    Friend WithEvents txtField10 As System.Windows.Controls.TextBox
    Friend WithEvents lblField11 As System.Windows.Controls.Label
    Friend WithEvents txtField11 As System.Windows.Controls.TextBox
    Friend WithEvents lblField12 As System.Windows.Controls.Label

End Class
End Namespace
