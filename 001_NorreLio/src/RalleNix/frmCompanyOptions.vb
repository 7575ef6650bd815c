Imports System.ComponentModel
Imports Palladium.Entities
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports Palladium.ViewModels
Imports Palladium.Controls


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control here is a Friend WithEvents field, so other code in the same assembly can read
    ''' and replace it. Any Handles clause naming a field binds to whatever object the field holds
    ''' at that moment. Assigning a new object moves those handlers to it and detaches them from the
    ''' old one.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ta As System.Windows.Forms.TabControl
    ''' <summary>
    ''' TabControl.SelectedIndex follows the order of pages in the TabPages collection, not the
    ''' number in a page's name. Selecting a page by its field keeps working after pages are
    ''' reordered, but selecting by index does not.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A radio button with AutoCheck clears only the siblings in its own parent container. Each
    ''' option set therefore depends on its group box for exclusivity. Nothing forces one button in
    ''' a set to be checked, so code that reads a set has to handle the case where every Checked is
    ''' False.
    ''' </summary>
    Friend WithEvents optPreviewFirst As System.Windows.Forms.RadioButton
    Friend WithEvents optNoPreview As System.Windows.Forms.RadioButton
    Friend WithEvents chkEmailHighPriority As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailReadReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PasswordChar and UseSystemPasswordChar change only what is drawn, and Text still returns the
    ''' characters entered. The same is true of every password and key text box on this form.
    ''' </summary>
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkDisableSMS As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. Assigning a stored number
    ''' outside that range throws ArgumentOutOfRangeException instead of clamping it, so each
    ''' numbering control's bounds must cover every value that can be loaded into it. Converting
    ''' Value with CInt or CLng rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents nudPurchaseInvoices As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPurchaseOrders As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudInvoices As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSalesOrders As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQuotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents nudReceipts As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtAutoInvoices As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoQuotes As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoSO As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtAutoPO As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoPI As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoSMSInv As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSInv As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoSMSSO As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSSO As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoSMSQuote As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoSMSQuote As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSMSSendReceive As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowTransInFuture As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllowSessionInFuture As System.Windows.Forms.CheckBox
    Friend WithEvents tpgOptional As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Numbered slots pair by suffix, so txtInv1 to txtInv6 match chkInv1 to chkInv6. Fields are
    ''' not declared in numeric order, so the suffix identifies a slot, not the field's position.
    ''' </summary>
    Friend WithEvents txtInv6 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv1 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtInv5 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtInv2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv4 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtInv3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Receivables slots run 1 to 18 across three declaration blocks: 1 to 6 here, then 7 to 12 and
    ''' 13 to 18 further down. Each text box has a chkRec check box with the same number.
    ''' </summary>
    Friend WithEvents txtRec6 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec1 As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtRec5 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents txtRec2 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec4 As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents txtRec3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Payables slots run 1 to 12 in two blocks, 1 to 6 here and 7 to 12 further down. Each has a
    ''' chkPay check box with the same number.
    ''' </summary>
    Friend WithEvents txtPay6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtPay5 As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtPay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay4 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtPay3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' GL slots run 1 to 6 and match chkGL1 to chkGL6.
    ''' </summary>
    Friend WithEvents txtGL6 As System.Windows.Forms.TextBox
    Friend WithEvents txtGL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtGL5 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtGL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtGL4 As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtGL3 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents chkDisablePOS As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPOSAllowAcctSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowDiscounts As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS3 As System.Windows.Forms.GroupBox
    Friend WithEvents optPOSCustAcct As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSCashSales As System.Windows.Forms.RadioButton
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents lblCustAcct As System.Windows.Forms.Label
    Friend WithEvents chkPOSAllowReturns As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPOSReqMgr As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSNoPrcChange As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSUseItemDef As System.Windows.Forms.RadioButton
    Friend WithEvents chkPOSAllowVoids As System.Windows.Forms.CheckBox
    Friend WithEvents optPOSReqAdmin As System.Windows.Forms.RadioButton
    Friend WithEvents gbxPOS4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents nudPOSReq As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPOSDropReq As System.Windows.Forms.CheckBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents nudPOSWarn As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPOSDropWarn As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPOSAllowGiftCouponSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowCreditCardSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowChequeSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents nudDepositSlip As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents nudJournalJE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents nudCreditNotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDebitNotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents nudRequisition As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtAutoRQ As System.Windows.Forms.TextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents optSendMailOutlook As System.Windows.Forms.RadioButton
    Friend WithEvents optSendMailDirect As System.Windows.Forms.RadioButton
    Friend WithEvents gbxOutlook As System.Windows.Forms.GroupBox
    Friend WithEvents gbxDirect As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtEmailUser As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents chkAuthenticate As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmailSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents gbxCenterEntry As System.Windows.Forms.GroupBox
    Friend WithEvents chkCenterPurchases As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterInvAdj As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterJournal As System.Windows.Forms.CheckBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents chkPOSEEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOSEEmbedded As System.Windows.Forms.GroupBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents txtPOSEFlag As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each Start and End pair, for bar, price and quantity, is two independent controls.
    ''' NumericUpDown does not keep one value at or below the other, so the controls themselves do
    ''' not stop a Start above its End.
    ''' </summary>
    Friend WithEvents nudPOSEBarEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEBarStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEPriceEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEPriceStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEQtyEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEQtyStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents optPOSEBoth As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSEPriceOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSEQuantityOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents nudPOSEPriceDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPOSEQtyDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents lblPOSEFlagChars As System.Windows.Forms.Label
    Friend WithEvents gbxPOS7 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPOSDCRounding As System.Windows.Forms.ComboBox
    Friend WithEvents chkPOSDCRounding As System.Windows.Forms.CheckBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents chkJEAllowLinked As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents tpgOptional2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Document payables slots run 1 to 12, each with a chkDocPay box of the same number.
    ''' </summary>
    Friend WithEvents txtDocPay10 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay9 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay6 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay5 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Document receivables slots run 1 to 14, with 13 and 14 declared separately further down.
    ''' Each has a chkDocRec box of the same number.
    ''' </summary>
    Friend WithEvents txtDocRec12 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec3 As System.Windows.Forms.TextBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec11 As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec8 As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec7 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec10 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec1 As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec9 As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec6 As System.Windows.Forms.TextBox
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec5 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay12 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay11 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay4 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocPay8 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents txtDocPay7 As System.Windows.Forms.TextBox
    Friend WithEvents cmdClearReceivables As System.Windows.Forms.Button
    Friend WithEvents cmdClearPayables As System.Windows.Forms.Button
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents nudQuoteSys As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label116 As System.Windows.Forms.Label
    ''' <summary>
    ''' ListView sub-items hold text. A denomination read back from the list has to be parsed, and
    ''' parsing follows the current culture's decimal separator.
    ''' </summary>
    Friend WithEvents lvwDenominations As System.Windows.Forms.ListView
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents txtDenom As System.Windows.Forms.TextBox
    Friend WithEvents nudDenom As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdDenomDelete As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdDenomAdd As System.Windows.Forms.Button
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents tpgOptionalA As System.Windows.Forms.TabPage
    Friend WithEvents tpgOptional2A As System.Windows.Forms.TabPage
    Friend WithEvents txtPay12 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay7 As System.Windows.Forms.TextBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents txtPay11 As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents txtPay8 As System.Windows.Forms.TextBox
    Friend WithEvents txtPay10 As System.Windows.Forms.TextBox
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents txtPay9 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec12 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec7 As System.Windows.Forms.TextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents txtRec11 As System.Windows.Forms.TextBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents txtRec8 As System.Windows.Forms.TextBox
    Friend WithEvents txtRec10 As System.Windows.Forms.TextBox
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents txtRec9 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents nudTK As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents nudMS As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents nudSH As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Project slots run 1 to 12 and match chkProj1 to chkProj12.
    ''' </summary>
    Friend WithEvents txtProj12 As System.Windows.Forms.TextBox
    Friend WithEvents txtProj7 As System.Windows.Forms.TextBox
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents txtProj11 As System.Windows.Forms.TextBox
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents txtProj8 As System.Windows.Forms.TextBox
    Friend WithEvents txtProj10 As System.Windows.Forms.TextBox
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents txtProj9 As System.Windows.Forms.TextBox
    Friend WithEvents txtProj6 As System.Windows.Forms.TextBox
    Friend WithEvents txtProj1 As System.Windows.Forms.TextBox
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents txtProj5 As System.Windows.Forms.TextBox
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents txtProj2 As System.Windows.Forms.TextBox
    Friend WithEvents txtProj4 As System.Windows.Forms.TextBox
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents txtProj3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDocRec14 As System.Windows.Forms.TextBox
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents txtDocRec13 As System.Windows.Forms.TextBox
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents cboGLConsolidation As System.Windows.Forms.ComboBox
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSpellMode As System.Windows.Forms.ComboBox
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents nudCreditRequest As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents tpgDelivery As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Route, driver and vehicle slots each run 1 to 6. The delivery method slots declared further
    ''' down use the same 1 to 6 pattern, each with its own check box.
    ''' </summary>
    Friend WithEvents txtDelRoute6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelRoute1 As System.Windows.Forms.TextBox
    Friend WithEvents Label202 As System.Windows.Forms.Label
    Friend WithEvents Label203 As System.Windows.Forms.Label
    Friend WithEvents txtDelRoute5 As System.Windows.Forms.TextBox
    Friend WithEvents Label204 As System.Windows.Forms.Label
    Friend WithEvents Label205 As System.Windows.Forms.Label
    Friend WithEvents txtDelRoute2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelRoute4 As System.Windows.Forms.TextBox
    Friend WithEvents Label206 As System.Windows.Forms.Label
    Friend WithEvents Label207 As System.Windows.Forms.Label
    Friend WithEvents txtDelRoute3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox35 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDelDriver6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelDriver1 As System.Windows.Forms.TextBox
    Friend WithEvents Label208 As System.Windows.Forms.Label
    Friend WithEvents Label209 As System.Windows.Forms.Label
    Friend WithEvents txtDelDriver5 As System.Windows.Forms.TextBox
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents txtDelDriver2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelDriver4 As System.Windows.Forms.TextBox
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents txtDelDriver3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox34 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDelVehicle6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelVehicle1 As System.Windows.Forms.TextBox
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents txtDelVehicle5 As System.Windows.Forms.TextBox
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents txtDelVehicle2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelVehicle4 As System.Windows.Forms.TextBox
    Friend WithEvents Label200 As System.Windows.Forms.Label
    Friend WithEvents Label201 As System.Windows.Forms.Label
    Friend WithEvents txtDelVehicle3 As System.Windows.Forms.TextBox
    Friend WithEvents gbxPOS6 As System.Windows.Forms.GroupBox
    Friend WithEvents optPOSRefEnable As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSRefDisable As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSRefMandatory As System.Windows.Forms.RadioButton
    Friend WithEvents chkGL3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInv1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkProj1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPay8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocPay7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec13 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDocRec3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelDriver2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelVehicle1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelRoute1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox45 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' An Error, Warning, Allow setting is held as three separate buttons, not one value. Reading
    ''' it means testing each button in turn. Setting one to Checked clears the other two only when
    ''' all three share a parent.
    ''' </summary>
    Friend WithEvents optPOSAuthRCBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSAuthRCBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSAuthRCBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents chkDSValidateDailySales As System.Windows.Forms.CheckBox
    Friend WithEvents txtSender As System.Windows.Forms.TextBox
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents GroupBox46 As System.Windows.Forms.GroupBox
    Friend WithEvents optNoProvider As System.Windows.Forms.RadioButton
    Friend WithEvents optPalladiumNew As System.Windows.Forms.RadioButton
    Friend WithEvents optPalladiumOld As System.Windows.Forms.RadioButton
    Friend WithEvents chkDSAutoPrintInv As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterRecPayJnl As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox51 As System.Windows.Forms.GroupBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents optCBDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents optCBOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optCBBoth As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox52 As System.Windows.Forms.GroupBox
    Friend WithEvents cboDefUpdateBank As System.Windows.Forms.ComboBox
    Friend WithEvents Label216 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 while no item is chosen. With the default DropDown style, Text can also
    ''' hold a value that matches no item. Both cases need handling when this choice and the other
    ''' combo boxes are read.
    ''' </summary>
    Friend WithEvents cboCurrencyDecimal As System.Windows.Forms.ComboBox
    Friend WithEvents Label222 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox55 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox48 As System.Windows.Forms.GroupBox
    Friend WithEvents optARCreateCNBoth As System.Windows.Forms.RadioButton
    Friend WithEvents optARCreateCNIcon As System.Windows.Forms.RadioButton
    Friend WithEvents optARCreateCNInv As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox44 As System.Windows.Forms.GroupBox
    Friend WithEvents optARAuthRCBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optARAuthRCBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optARAuthRCBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox37 As System.Windows.Forms.GroupBox
    Friend WithEvents optARDeptBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optARDeptBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optARDeptBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox38 As System.Windows.Forms.GroupBox
    Friend WithEvents optSPBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optSPBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optSPBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents optCNBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optCNBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optCNBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents gbxCreditControl As System.Windows.Forms.GroupBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents nudAPR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents nudCreditLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents chkUseCredControl As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents optRefBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optRefBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optRefBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents optRefCkError As System.Windows.Forms.RadioButton
    Friend WithEvents optRefCkWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optRefCkDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudR3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudR2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudR1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents gbCustomerCodeCon As System.Windows.Forms.GroupBox
    Friend WithEvents nudRecCodeConSeg2CharCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label229 As System.Windows.Forms.Label
    Friend WithEvents cboRecCodeConSeg2CharType As System.Windows.Forms.ComboBox
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents Label231 As System.Windows.Forms.Label
    Friend WithEvents nudRecCodeConSeg1CharCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label232 As System.Windows.Forms.Label
    Friend WithEvents cboRecCodeConSeg1CharType As System.Windows.Forms.ComboBox
    Friend WithEvents Label233 As System.Windows.Forms.Label
    Friend WithEvents Label234 As System.Windows.Forms.Label
    Friend WithEvents optRecCodeConSystemGenerated As System.Windows.Forms.RadioButton
    Friend WithEvents optRecCodeConManual As System.Windows.Forms.RadioButton
    Friend WithEvents optRecCodeConFreeFormat As System.Windows.Forms.RadioButton
    Friend WithEvents chkARAllowProcessTotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkARClearDocs As System.Windows.Forms.CheckBox
    Friend WithEvents chkARAutoPrintInv As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlockOrigInvReprint As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvokeSplitPayment As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoApplyCreditNotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditRequest As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvBlockSession As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvReceipts As System.Windows.Forms.CheckBox
    Friend WithEvents nudRecReq As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents nudBulkRFQ As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label236 As System.Windows.Forms.Label
    Friend WithEvents GroupBox54 As System.Windows.Forms.GroupBox
    Friend WithEvents nudProductionSchedule As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents GroupBox56 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWithholdingAR As System.Windows.Forms.CheckBox
    Friend WithEvents chkWithholdingAP As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Images are addressed by index or by key. Inserting or reordering images shifts every index
    ''' that refers to them.
    ''' </summary>
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox58 As System.Windows.Forms.GroupBox
    Friend WithEvents Label239 As System.Windows.Forms.Label
    Friend WithEvents nudReportTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label238 As System.Windows.Forms.Label
    Friend WithEvents Label240 As System.Windows.Forms.Label
    Friend WithEvents nudReportTimeoutVPN As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label241 As System.Windows.Forms.Label
    Friend WithEvents chkCenterAllocPerc As System.Windows.Forms.CheckBox
    Friend WithEvents tcOptionalDocLines As System.Windows.Forms.TabControl
    Friend WithEvents tpDocLinesPayables As System.Windows.Forms.TabPage
    Friend WithEvents tsDocLinesPayables As System.Windows.Forms.ToolStrip
    Friend WithEvents pnlAROptFieldsMain As System.Windows.Forms.Panel
    Friend WithEvents pnlAPOptFieldsHeader As System.Windows.Forms.Panel
    Friend WithEvents gpxDocOptFieldEdit As System.Windows.Forms.GroupBox
    Friend WithEvents gpxDocOptAPFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optDocOptAPList As System.Windows.Forms.RadioButton
    Friend WithEvents optDocOptAPDate As System.Windows.Forms.RadioButton
    Friend WithEvents optDocOptAPFreeText As System.Windows.Forms.RadioButton
    Friend WithEvents chkDocOptAPMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblMandatory As System.Windows.Forms.Label
    Friend WithEvents cboDocOptAPField As System.Windows.Forms.ComboBox
    Friend WithEvents txtDocOptAPHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldNumber As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    ''' <summary>
    ''' C1FlexGrid counts its fixed header rows in Rows.Count and numbers data rows from Rows.Fixed.
    ''' A grid with one fixed row and three data rows reports a count of 4, and its first data row
    ''' is row 1.
    ''' </summary>
    Friend WithEvents flxDocOptFieldsAP As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxDocOptFieldsAPListMain As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' This New, Edit, Delete, Save and Cancel set appears six times: payables fields and list,
    ''' receivables fields and list, and project check fields and list. Each button is its own
    ''' WithEvents field, so a change to one set's behaviour is not picked up by the others.
    ''' </summary>
    Friend WithEvents btnDocOptAPNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptAPDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDocOptAPIndex As System.Windows.Forms.Label
    Friend WithEvents pnlDocOptAPField As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptFieldList As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptAPLines As System.Windows.Forms.Panel
    Friend WithEvents tsDocOptLinesPayablesList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocOptAPListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptAPListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAPListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents gpxDocOptAPListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocOptAPListDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents flxDocOptFieldsAPList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpDocLinesReceivables As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDocOptARField As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsAR As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDocOptFieldARList As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsARListMain As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlAROptFieldsHeader As System.Windows.Forms.Panel
    Friend WithEvents gpxDocOptFieldEditAR As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDocOptARLines As System.Windows.Forms.Panel
    Friend WithEvents flxDocOptFieldsARList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gpxDocOptARListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocOptARListDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents tsDocOptLinesReceivablesList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocOptARListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptARListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDocOptARIndex As System.Windows.Forms.Label
    Friend WithEvents gpxDocOptARFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optDocOptARDate As System.Windows.Forms.RadioButton
    Friend WithEvents optDocOptARList As System.Windows.Forms.RadioButton
    Friend WithEvents optDocOptARFreeText As System.Windows.Forms.RadioButton
    Friend WithEvents chkDocOptARMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblMandatoryAR As System.Windows.Forms.Label
    Friend WithEvents cboDocOptARField As System.Windows.Forms.ComboBox
    Friend WithEvents txtDocOptARHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblFieldNumberAR As System.Windows.Forms.Label
    Friend WithEvents lblHeadingAR As System.Windows.Forms.Label
    Friend WithEvents tsDocLinesReceivables As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDocOptARNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptAREdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDocOptARDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDocOptARCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblDocOptARListIndex As System.Windows.Forms.Label
    Friend WithEvents lblDocOptAPListIndex As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents optSPLineLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optSPDocLevel As System.Windows.Forms.RadioButton
    Friend WithEvents tpgAirtime As System.Windows.Forms.TabPage
    Friend WithEvents chkAirtimeDisable As System.Windows.Forms.CheckBox
    Friend WithEvents gbxAirSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtAirKey As System.Windows.Forms.TextBox
    Friend WithEvents lblAirKey As System.Windows.Forms.Label
    Friend WithEvents txtAirPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblAirPassword As System.Windows.Forms.Label
    Friend WithEvents txtAirUsername As System.Windows.Forms.TextBox
    Friend WithEvents txtAirAccNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAirUsername As System.Windows.Forms.Label
    Friend WithEvents lblAirAccNo As System.Windows.Forms.Label
    Friend WithEvents cboAirProviders As System.Windows.Forms.ComboBox
    Friend WithEvents lblAirProvider As System.Windows.Forms.Label
    Friend WithEvents txtAirURL As System.Windows.Forms.TextBox
    Friend WithEvents lblAirURL As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    ''' <summary>
    ''' TCP ports run from 1 to 65535. Value is a Decimal and has to be converted to an integer
    ''' before it can serve as a port number.
    ''' </summary>
    Friend WithEvents nudEmailSMTPPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkEmailSMTPEnableSSL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox62 As System.Windows.Forms.GroupBox
    Friend WithEvents optARDefDeptUser As System.Windows.Forms.RadioButton
    Friend WithEvents optARDefDeptCust As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox61 As System.Windows.Forms.GroupBox
    Friend WithEvents optARDefSPUser As System.Windows.Forms.RadioButton
    Friend WithEvents optARDefSPCust As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents chkFHQRequireApproval As System.Windows.Forms.CheckBox
    Friend WithEvents nudQSPct As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents optQSMargin As System.Windows.Forms.RadioButton
    Friend WithEvents optQSMarkup As System.Windows.Forms.RadioButton
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents chkVoucherAllowCrediting As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterPOS As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSUpsell As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSUDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSCenters As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox64 As System.Windows.Forms.GroupBox
    Friend WithEvents chkFA12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFA1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These slots run 1 to 12 and match chkFA1 to chkFA12.
    ''' </summary>
    Friend WithEvents txtFA12 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA7 As System.Windows.Forms.TextBox
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents txtFA11 As System.Windows.Forms.TextBox
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents txtFA8 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA10 As System.Windows.Forms.TextBox
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents txtFA9 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA1 As System.Windows.Forms.TextBox
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents txtFA5 As System.Windows.Forms.TextBox
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents txtFA2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFA4 As System.Windows.Forms.TextBox
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents txtFA3 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox65 As System.Windows.Forms.GroupBox
    Friend WithEvents optARCompoundedInt As System.Windows.Forms.RadioButton
    Friend WithEvents optARStandardInt As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox66 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxGPLocation As System.Windows.Forms.GroupBox
    Friend WithEvents optGPMoveAvgCost As System.Windows.Forms.RadioButton
    Friend WithEvents optGPStanCost As System.Windows.Forms.RadioButton
    Friend WithEvents optGPHighest As System.Windows.Forms.RadioButton
    Friend WithEvents optGPLPP As System.Windows.Forms.RadioButton
    Friend WithEvents optGPLocation As System.Windows.Forms.RadioButton
    Friend WithEvents optGPCompany As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox69 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAROverueOrdersConvertSQ As System.Windows.Forms.CheckBox
    Friend WithEvents optAROverdueOrdersBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueOrdersWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueOrdersAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox67 As System.Windows.Forms.GroupBox
    Friend WithEvents optAROverdueInvoicesBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueInvoicesWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverdueInvoicesAllow As System.Windows.Forms.RadioButton
    Friend WithEvents nudCreditBlockSO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents nudCreditBlockSI As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents chkWHAutoAssignPT As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents nudDeliveryAdvice As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudGRV As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox63 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPDefDeptUser As System.Windows.Forms.RadioButton
    Friend WithEvents optAPDefDeptVend As System.Windows.Forms.RadioButton
    Friend WithEvents gbVendorCodeCon As System.Windows.Forms.GroupBox
    Friend WithEvents optPayCodeConManual As System.Windows.Forms.RadioButton
    Friend WithEvents nudPayCodeConSeg2CharCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label226 As System.Windows.Forms.Label
    Friend WithEvents cboPayCodeConSeg2CharType As System.Windows.Forms.ComboBox
    Friend WithEvents Label227 As System.Windows.Forms.Label
    Friend WithEvents Label228 As System.Windows.Forms.Label
    Friend WithEvents nudPayCodeConSeg1CharCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label225 As System.Windows.Forms.Label
    Friend WithEvents cboPayCodeConSeg1CharType As System.Windows.Forms.ComboBox
    Friend WithEvents Label224 As System.Windows.Forms.Label
    Friend WithEvents Label223 As System.Windows.Forms.Label
    Friend WithEvents optPayCodeConSystemGenerated As System.Windows.Forms.RadioButton
    Friend WithEvents optPayCodeConFreeFormat As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox53 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPPmtRequiresApprovalY As System.Windows.Forms.RadioButton
    Friend WithEvents Label220 As System.Windows.Forms.Label
    Friend WithEvents Label221 As System.Windows.Forms.Label
    Friend WithEvents optAPPmtRequiresApprovalN As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox49 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPCreateRTIcon As System.Windows.Forms.RadioButton
    Friend WithEvents optAPCreateRTBoth As System.Windows.Forms.RadioButton
    Friend WithEvents optAPCreateRTInv As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox43 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPAuthRCBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPAuthRCBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optAPAuthRCBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox41 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPRefBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPRefBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optAPRefBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox42 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPRefCkWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPRefCkError As System.Windows.Forms.RadioButton
    Friend WithEvents optAPRefCkDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox36 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPDeptBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPDeptBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optAPDeptBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents optNormalProcessingYesP As System.Windows.Forms.RadioButton
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents optQuickProcessingNoP As System.Windows.Forms.RadioButton
    Friend WithEvents optQuickProcessingYesP As System.Windows.Forms.RadioButton
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents optNormalProcessingNoP As System.Windows.Forms.RadioButton
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudP3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudP1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents chkWHAutoPrintInv As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents optWHBRDefZero As System.Windows.Forms.RadioButton
    Friend WithEvents optWHBROpenQty As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox40 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPOverRecError As System.Windows.Forms.RadioButton
    Friend WithEvents optAPOverRecWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPOverRecAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox39 As System.Windows.Forms.GroupBox
    Friend WithEvents optAPPartDelWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optAPPartDelAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox71 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox70 As System.Windows.Forms.GroupBox
    Friend WithEvents chkARShowPricesDAPrint As System.Windows.Forms.CheckBox
    Friend WithEvents chkARShowPricesDAProcess As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoInvokeDA As System.Windows.Forms.CheckBox
    Friend WithEvents chkARDelAdvSO As System.Windows.Forms.CheckBox
    Friend WithEvents optPOSMixedMode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox72 As System.Windows.Forms.GroupBox
    Friend WithEvents optPOSCNBlankBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSCNBlankWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSCNBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents Label244 As System.Windows.Forms.Label
    Friend WithEvents chkPOSReturnRequiresInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSTouchscreen As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox74 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox75 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox77 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox78 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox79 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox80 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox81 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAddSignature As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents tabNamingConvention As System.Windows.Forms.TabPage
    Friend WithEvents optAPPartDelError As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox86 As System.Windows.Forms.GroupBox
    Friend WithEvents Label248 As System.Windows.Forms.Label
    Friend WithEvents txtMFImportFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdMFImportFolder As System.Windows.Forms.Button
    Friend WithEvents chkMFActivateScale As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox85 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMFOverUnder As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' SelectedPath is meaningful only when ShowDialog returns OK. On Cancel it keeps whatever
    ''' value it held before.
    ''' </summary>
    Friend WithEvents fbdImportScale As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox87 As System.Windows.Forms.GroupBox
    Friend WithEvents nudMFWIP As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents nudMFJob As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label250 As System.Windows.Forms.Label
    Friend WithEvents nudMFWorkOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label251 As System.Windows.Forms.Label
    Friend WithEvents GroupBox88 As System.Windows.Forms.GroupBox
    Friend WithEvents optManAuthRCBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optManAuthRCBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optManAuthRCBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox91 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAPToMDaP As System.Windows.Forms.CheckBox
    Friend WithEvents nudInvWorkOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label252 As System.Windows.Forms.Label
    Friend WithEvents chkPOSAIBC As System.Windows.Forms.CheckBox
    Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Friend WithEvents cboPosPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents chkUsePosPricelist As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox92 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDelMethod6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelMethod5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelMethod4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelMethod3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelMethod2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelMethod1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelMethod6 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelMethod1 As System.Windows.Forms.TextBox
    Friend WithEvents Label255 As System.Windows.Forms.Label
    Friend WithEvents Label256 As System.Windows.Forms.Label
    Friend WithEvents txtDelMethod5 As System.Windows.Forms.TextBox
    Friend WithEvents Label257 As System.Windows.Forms.Label
    Friend WithEvents Label258 As System.Windows.Forms.Label
    Friend WithEvents txtDelMethod2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDelMethod4 As System.Windows.Forms.TextBox
    Friend WithEvents Label259 As System.Windows.Forms.Label
    Friend WithEvents Label260 As System.Windows.Forms.Label
    Friend WithEvents txtDelMethod3 As System.Windows.Forms.TextBox
    Friend WithEvents chkWHAutoIssuePT As System.Windows.Forms.CheckBox
    Friend WithEvents chkWHAutoPrintPT As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox94 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox93 As System.Windows.Forms.GroupBox
    Friend WithEvents optGLRPJDeptBlankError As System.Windows.Forms.RadioButton
    Friend WithEvents optGLRPJDeptBlankWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optGLRPJDeptBlankAllow As System.Windows.Forms.RadioButton
    Friend WithEvents chkCenterInvIssReq As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These limits, and the numIR limits further down, are NumericUpDown controls despite the num
    ''' prefix. The same Decimal range rules therefore apply to them.
    ''' </summary>
    Friend WithEvents numVendorLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents numDocLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPOApprovalVenLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOApprovals As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOApprovalDocLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkWHRecSerialLotNum As System.Windows.Forms.CheckBox
    Friend WithEvents chkARIncludeOpenOrdersInCL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox95 As System.Windows.Forms.GroupBox
    Friend WithEvents optManCloseJobSC As System.Windows.Forms.RadioButton
    Friend WithEvents optManCloseJobAC As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox96 As System.Windows.Forms.GroupBox
    Friend WithEvents numWarnPurchaseOver As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkWarnPurchaseOver As System.Windows.Forms.CheckBox
    Friend WithEvents chkPurchaseCostVariance As System.Windows.Forms.CheckBox
    Friend WithEvents Label265 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage22 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage23 As System.Windows.Forms.TabPage
    Friend WithEvents gbxWeightandDimension As System.Windows.Forms.GroupBox
    Friend WithEvents chkActivateProcessingDocCL As System.Windows.Forms.CheckBox
    Friend WithEvents nudFactorCL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label266 As System.Windows.Forms.Label
    Friend WithEvents GroupBox97 As System.Windows.Forms.GroupBox
    Friend WithEvents optSOUnavailableError As System.Windows.Forms.RadioButton
    Friend WithEvents optSOUnavailableWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optSOUnavailableAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox84 As System.Windows.Forms.GroupBox
    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents cboDecimalQuantity As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox83 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInvIntChanged As System.Windows.Forms.CheckBox
    Friend WithEvents optPerpetual As System.Windows.Forms.RadioButton
    Friend WithEvents optPeriodic As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox47 As System.Windows.Forms.GroupBox
    Friend WithEvents optStockActual As System.Windows.Forms.RadioButton
    Friend WithEvents optStockVariance As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents optInvSortNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optInvSortDesc As System.Windows.Forms.RadioButton
    Friend WithEvents gbxNegInv As System.Windows.Forms.GroupBox
    Friend WithEvents cmdNegStockItems As System.Windows.Forms.Button
    Friend WithEvents optNegInvZero As System.Windows.Forms.RadioButton
    Friend WithEvents optNegInvLastRecCost As System.Windows.Forms.RadioButton
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents chkNegInventory As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox76 As System.Windows.Forms.GroupBox
    Friend WithEvents chkItemNumConv As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdjustWHTransferCost As System.Windows.Forms.CheckBox
    Friend WithEvents chkLotOverUnder As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox59 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwExtDescOnPurchaseDocs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox60 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwExtDescOnSalesDocs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwImagesOnPurchaseDocuments As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox57 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwImagesOnDocuments As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox98 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbDepreicationDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDepreicationMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents Label267 As System.Windows.Forms.Label
    Friend WithEvents txtUnitofMeasureCL As System.Windows.Forms.TextBox
    Friend WithEvents lblUnitofMeasure As System.Windows.Forms.Label
    Friend WithEvents GroupBox101 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox68 As System.Windows.Forms.GroupBox
    Friend WithEvents nudAROverCreditLimitSO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label270 As System.Windows.Forms.Label
    Friend WithEvents chkAROverCreditConvertSQ As System.Windows.Forms.CheckBox
    Friend WithEvents optAROverCreditBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverCreditWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverCreditAllow As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox100 As System.Windows.Forms.GroupBox
    Friend WithEvents nudAROverCreditLimitSI As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label269 As System.Windows.Forms.Label
    Friend WithEvents optAROverCreditLimitBlock As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverCreditLimitWarn As System.Windows.Forms.RadioButton
    Friend WithEvents optAROverCreditLimitAllow As System.Windows.Forms.RadioButton
    Friend WithEvents gbARCustVAT As System.Windows.Forms.GroupBox
    Friend WithEvents nudARMinValueForVAT As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents chkARRequestVAT As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents optQuickProcessingNo As System.Windows.Forms.RadioButton
    Friend WithEvents optQuickProcessingYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents optNormalProcessingNo As System.Windows.Forms.RadioButton
    Friend WithEvents optNormalProcessingYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents nudPayments As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label271 As System.Windows.Forms.Label
    Friend WithEvents nudContractBilling As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label272 As System.Windows.Forms.Label
    Friend WithEvents nudPurchaseReorder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label273 As System.Windows.Forms.Label
    Friend WithEvents TabPage24 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox73 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAPAutoPrintInv As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkAutoInvokeGRV As System.Windows.Forms.CheckBox
    Friend WithEvents nudPayReq As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkInvPayments As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendStockCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkAPClearDocs As System.Windows.Forms.CheckBox
    Friend WithEvents chkAPAllowProcessTotal As System.Windows.Forms.CheckBox
    Friend WithEvents grpPRO As System.Windows.Forms.GroupBox
    Friend WithEvents optAPPOApprove As System.Windows.Forms.RadioButton
    Friend WithEvents optAPPRApprove As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox89 As System.Windows.Forms.GroupBox
    Friend WithEvents grpERPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents nudHoursFromLastSynch As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtERPPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label275 As System.Windows.Forms.Label
    Friend WithEvents Label274 As System.Windows.Forms.Label
    Friend WithEvents Label264 As System.Windows.Forms.Label
    Friend WithEvents lblLastSyncTimeStamp As System.Windows.Forms.Label
    Friend WithEvents txtERPAcconuntNo As System.Windows.Forms.TextBox
    Friend WithEvents txtERPUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label276 As System.Windows.Forms.Label
    Friend WithEvents Label277 As System.Windows.Forms.Label
    Friend WithEvents Label278 As System.Windows.Forms.Label
    Friend WithEvents cboERPSystem As System.Windows.Forms.ComboBox
    Friend WithEvents Label279 As System.Windows.Forms.Label
    Friend WithEvents grpERPAllow As System.Windows.Forms.GroupBox
    Friend WithEvents chkERPPOS As System.Windows.Forms.CheckBox
    Friend WithEvents chkERPAR As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateERPIntegration As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustStockCodes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox99 As System.Windows.Forms.GroupBox
    Friend WithEvents btnGLAccountSegmentFormat As System.Windows.Forms.Button
    ''' <summary>
    ''' Whether MaskedTextBox.Text includes mask literals depends on TextMaskFormat. With the
    ''' default, a mask of 000-00 holding 12345 returns 123-45, not 12345.
    ''' </summary>
    Friend WithEvents mskAccountNumberFormat As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label268 As System.Windows.Forms.Label
    Friend WithEvents GroupBox102 As System.Windows.Forms.GroupBox
    Friend WithEvents nudBM As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label280 As System.Windows.Forms.Label
    Friend WithEvents nudBMImport As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label281 As System.Windows.Forms.Label
    Friend WithEvents GroupBox103 As System.Windows.Forms.GroupBox
    Friend WithEvents cboSSPMargMark As System.Windows.Forms.ComboBox
    Friend WithEvents nudSSPPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label283 As System.Windows.Forms.Label
    Friend WithEvents Label284 As System.Windows.Forms.Label
    Friend WithEvents GroupBox105 As System.Windows.Forms.GroupBox
    Friend WithEvents optSSPFifty As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPZeroOne As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPOne As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPFive As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPWhole As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox104 As System.Windows.Forms.GroupBox
    Friend WithEvents optSSPNIC As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPNLC As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPLPP As System.Windows.Forms.RadioButton
    Friend WithEvents optSSPVLC As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllowReceiptToSalesOrder As System.Windows.Forms.CheckBox
    Friend WithEvents chkARDropShipments As System.Windows.Forms.CheckBox
    Friend WithEvents grpAccuralProcessing As System.Windows.Forms.GroupBox
    Friend WithEvents optAPVendorInvoiceAccrual As System.Windows.Forms.RadioButton
    Friend WithEvents optAPGRVAccrual As System.Windows.Forms.RadioButton
    Friend WithEvents tbNamingConventions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage25 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Label282 As System.Windows.Forms.Label
    Friend WithEvents txtOperatingProfitLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label285 As System.Windows.Forms.Label
    Friend WithEvents txtGrossProfitLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label286 As System.Windows.Forms.Label
    Friend WithEvents txtProfitLossBeforeTaxLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label287 As System.Windows.Forms.Label
    Friend WithEvents txtProfitLossAfterTaxLabel As System.Windows.Forms.TextBox
    Friend WithEvents Label261 As System.Windows.Forms.Label
    Friend WithEvents txtAssetLocationLabel3 As System.Windows.Forms.TextBox
    Friend WithEvents Label262 As System.Windows.Forms.Label
    Friend WithEvents txtAssetLocationLabel2 As System.Windows.Forms.TextBox
    Friend WithEvents Label263 As System.Windows.Forms.Label
    Friend WithEvents txtAssetLocationLabel1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitCost As System.Windows.Forms.TextBox
    Friend WithEvents txtBuyoutCostEdit As System.Windows.Forms.TextBox
    Friend WithEvents Label254 As System.Windows.Forms.Label
    Friend WithEvents Label253 As System.Windows.Forms.Label
    Friend WithEvents Label247 As System.Windows.Forms.Label
    Friend WithEvents txtContact2 As System.Windows.Forms.TextBox
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents chkBusinessNoMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkPostalMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents chkStateProvMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents txtNameDepMethod5 As System.Windows.Forms.TextBox
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents txtNameDepMethod4 As System.Windows.Forms.TextBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents txtNameDepMethod3 As System.Windows.Forms.TextBox
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents txtNameDepMethod2 As System.Windows.Forms.TextBox
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents txtNameDepMethod1 As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents txtNameVoucher As System.Windows.Forms.TextBox
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents txtNameVendInv As System.Windows.Forms.TextBox
    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents txtNameOpen As System.Windows.Forms.TextBox
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents txtNameRecord As System.Windows.Forms.TextBox
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents txtNameVendors As System.Windows.Forms.TextBox
    Friend WithEvents txtNameCustomers As System.Windows.Forms.TextBox
    Friend WithEvents txtNameCheque As System.Windows.Forms.TextBox
    Friend WithEvents txtNameBusiness As System.Windows.Forms.TextBox
    Friend WithEvents txtNamePostal As System.Windows.Forms.TextBox
    Friend WithEvents txtNameState As System.Windows.Forms.TextBox
    Friend WithEvents tbAcctClassNamingConventions As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox107 As System.Windows.Forms.GroupBox
    Friend WithEvents flxNamingConventions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label315 As System.Windows.Forms.Label
    Friend WithEvents chkCenterBM As System.Windows.Forms.CheckBox
    Friend WithEvents chkBinLocations As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox106 As System.Windows.Forms.GroupBox
    Friend WithEvents gbPalladiumFTP As System.Windows.Forms.GroupBox
    Friend WithEvents txtPalladiumFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPalladiumFTPPath As System.Windows.Forms.Label
    Friend WithEvents txtPalladiumFTPUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblPalladiumFTPUserId As System.Windows.Forms.Label
    Friend WithEvents lblPalladiumFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtPalladiumFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPPassword As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPUserId As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPUserId As System.Windows.Forms.TextBox
    Friend WithEvents lblPromtekFTPPath As System.Windows.Forms.Label
    Friend WithEvents txtPromtekFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents Label289 As System.Windows.Forms.Label
    Friend WithEvents txtCompCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPrompLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnPromptekLocation As System.Windows.Forms.Button
    Friend WithEvents lbllocationWarehouse As System.Windows.Forms.Label
    Friend WithEvents btnSendPromtek As System.Windows.Forms.Button
    Friend WithEvents chkActivatePromptek As System.Windows.Forms.CheckBox
    Friend WithEvents gbPromtekFTP As System.Windows.Forms.GroupBox
    Friend WithEvents gbXMLNumbers As System.Windows.Forms.GroupBox
    Friend WithEvents nudProcessJobs As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblProcessJobs As System.Windows.Forms.Label
    Friend WithEvents nudInventoryTransfers As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInventoryTransfers As System.Windows.Forms.Label
    Friend WithEvents nudInventoryServices As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInventoryServices As System.Windows.Forms.Label
    Friend WithEvents GroupBox108 As System.Windows.Forms.GroupBox
    Friend WithEvents optCBItemExclusion As System.Windows.Forms.RadioButton
    Friend WithEvents optCBItemInclusion As System.Windows.Forms.RadioButton
    Friend WithEvents grpBagSizes As System.Windows.Forms.GroupBox
    Friend WithEvents flxBagSizes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmsBagSizes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label288 As System.Windows.Forms.Label
    Friend WithEvents Label290 As System.Windows.Forms.Label
    Friend WithEvents GroupBox109 As System.Windows.Forms.GroupBox
    Friend WithEvents chkARDeliveryAdvice As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox110 As System.Windows.Forms.GroupBox
    Friend WithEvents optARConfDelDtOnSaleIgnore As System.Windows.Forms.RadioButton
    Friend WithEvents optARConfDelDtOnSaleWarning As System.Windows.Forms.RadioButton
    Friend WithEvents optARConfDelDtOnSaleAllow As System.Windows.Forms.RadioButton
    Friend WithEvents chkRec18 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec17 As System.Windows.Forms.CheckBox
    Friend WithEvents txtRec18 As System.Windows.Forms.TextBox
    Friend WithEvents Label291 As System.Windows.Forms.Label
    Friend WithEvents txtRec17 As System.Windows.Forms.TextBox
    Friend WithEvents Label292 As System.Windows.Forms.Label
    Friend WithEvents chkRec16 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec15 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec14 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRec13 As System.Windows.Forms.CheckBox
    Friend WithEvents txtRec16 As System.Windows.Forms.TextBox
    Friend WithEvents Label293 As System.Windows.Forms.Label
    Friend WithEvents txtRec15 As System.Windows.Forms.TextBox
    Friend WithEvents Label294 As System.Windows.Forms.Label
    Friend WithEvents txtRec14 As System.Windows.Forms.TextBox
    Friend WithEvents Label295 As System.Windows.Forms.Label
    Friend WithEvents Label296 As System.Windows.Forms.Label
    Friend WithEvents txtRec13 As System.Windows.Forms.TextBox
    Friend WithEvents chkCityProvMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents Label297 As System.Windows.Forms.Label
    Friend WithEvents txtNameCity As System.Windows.Forms.TextBox
    Friend WithEvents cmsContractTypes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteContractType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label298 As System.Windows.Forms.Label
    Friend WithEvents txtNameBuyer As System.Windows.Forms.TextBox
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage26 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage27 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox82 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProjAllowPosts As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox50 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProjectBM As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvRepack As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvIntReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvAdj As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectInvIssReq As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectDelAdvice As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectJournal As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectRecPayJnl As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectFHQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents chkProjectPurchases As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectGRV As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrjChkFieldsMain As System.Windows.Forms.Panel
    Friend WithEvents pnlPrjChkOptField As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkFields As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPrjChkOptFieldList As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkListMain As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlPrjChkFieldsHeader As System.Windows.Forms.Panel
    Friend WithEvents gpxPrjChkFieldEdit As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPrjChkLines As System.Windows.Forms.Panel
    Friend WithEvents flxPrjChkList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gpxPrjChkListEdit As System.Windows.Forms.GroupBox
    Friend WithEvents lblPrjChkListIndex As System.Windows.Forms.Label
    Friend WithEvents txtPrjChkListDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblPrjChkListDescription As System.Windows.Forms.Label
    Friend WithEvents tsPrjChkList As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrjChkListNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrjChkListDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkListCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPrjChkIndex As System.Windows.Forms.Label
    Friend WithEvents gpxPrjChkFieldType As System.Windows.Forms.GroupBox
    Friend WithEvents optPrjChkDate As System.Windows.Forms.RadioButton
    Friend WithEvents optPrjChkList As System.Windows.Forms.RadioButton
    Friend WithEvents optPrjChkFreeText As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrjChkMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrjChkMandatory As System.Windows.Forms.Label
    Friend WithEvents cboPrjChkField As System.Windows.Forms.ComboBox
    Friend WithEvents txtPrjChkHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblPrjChkFieldNumber As System.Windows.Forms.Label
    Friend WithEvents lblPrjChkHeading As System.Windows.Forms.Label
    Friend WithEvents tsPrjChk As System.Windows.Forms.ToolStrip
    Friend WithEvents btnPrjChkNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrjChkDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtbinlocation As System.Windows.Forms.TextBox
    Friend WithEvents btnBinlocPicker As System.Windows.Forms.Button
    Friend WithEvents Label299 As System.Windows.Forms.Label
    Friend WithEvents chkPODRequired As System.Windows.Forms.CheckBox
    Friend WithEvents gbxEasyRoster As System.Windows.Forms.GroupBox
    Friend WithEvents ERConnection_Button As System.Windows.Forms.Button
    Friend WithEvents txtERDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label300 As System.Windows.Forms.Label
    Friend WithEvents chkERDatabaseUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents txtERPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label301 As System.Windows.Forms.Label
    Friend WithEvents txtERUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label302 As System.Windows.Forms.Label
    Friend WithEvents txtERServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label303 As System.Windows.Forms.Label
    Friend WithEvents GroupBox111 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox112 As System.Windows.Forms.GroupBox
    Friend WithEvents optEmpDocLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optEmpLineLevel As System.Windows.Forms.RadioButton
    Friend WithEvents chkIRApprovalEmpLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkIRApprovalDocLimit As System.Windows.Forms.CheckBox
    Friend WithEvents numIREmpLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents numIRDocLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIRApprovals As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrackBudgetsonPurchaseRequisitions As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox90 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' A Long field starts at 0, so 0 cannot be told apart from a value that was never assigned.
    ''' </summary>
    Private lngSMSRecID As Long
    ''' <summary>
    ''' This field is separate from chkAutoApplyCreditNotes. Changing one does not update the other.
    ''' </summary>
    Private blnAutoApplyCreditNotes As Boolean
    'for crediting invoices simultaneously toggle

    Private blnEasyRosterDBAuthenticate As Boolean
    'Easy Roster Database authentication was successful

    Private blnUserDefinedFinancialCategory As Boolean
    'User defined finacial ratio is entered 

    Private blnItemNumConv As Boolean
    ''' <summary>
    ''' Like blnItemNumConv above, this field does not follow chkItemNumConv on its own. It starts
    ''' at 0.
    ''' </summary>
    Private intItemNumConvType As Integer
    ''' <summary>
    ''' Setting Checked, Value, Text or SelectedIndex from code raises the same change events as
    ''' user input. Handlers on the fields above therefore also run while values are being filled
    ''' in. A Boolean field starts False until code sets it.
    ''' </summary>
    Private blnLoadingForm As Boolean

    ''' <summary>
    ''' These two separate ToolTip references are declared on one line. Each is Nothing until an
    ''' instance is assigned, and neither one is ToolTip1.
    ''' </summary>
    Private ttPayMaxValues As ToolTip, ttRecMaxValues As ToolTip

    ' encryption object
    Private oEnc As clEncryption

    ' public flag to tell compoption to exit once this is loaded for the linked accounts
    Public blnLaunchLinkAcc As Boolean

    'data access layer
    Private dal As Global.Palladium.DAL.DAL

    ''' <summary>
    ''' DateTime is a value type and cannot be Nothing. Until it is assigned it equals
    ''' DateTime.MinValue, so a check for a value that was never set compares against MinValue.
    ''' </summary>
    Private dteLastUpdatedSynchTime As DateTime

    ''' <summary>
    ''' This list is Nothing until a New list is assigned. Calling Add or reading Count before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private lstRowCount As List(Of Integer)


End Class
End Namespace
