Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomer))
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPost = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkCreditHold = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.gbxCreditControl = New System.Windows.Forms.GroupBox()
        Me.dtpLimitOverrideExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudCreditLimitOverride = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nudAPR = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudCreditLimit = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkUseCredControl = New System.Windows.Forms.CheckBox()
        Me.lblCoReg = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgInfo = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblCustPin = New System.Windows.Forms.Label()
        Me.txtCustPin = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.btnWebsite = New System.Windows.Forms.Button()
        Me.lblVATReq = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnLinkedIn = New System.Windows.Forms.Button()
        Me.btnFacebook = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtLinkedIn = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblDelMethod = New System.Windows.Forms.Label()
        Me.cboDelMethod = New System.Windows.Forms.ComboBox()
        Me.lblPhoneReq = New System.Windows.Forms.Label()
        Me.lblCityReq = New System.Windows.Forms.Label()
        Me.lblStreet1Req = New System.Windows.Forms.Label()
        Me.lblContact2 = New System.Windows.Forms.Label()
        Me.txtContact2 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtSuburb = New System.Windows.Forms.TextBox()
        Me.cmdProvince = New System.Windows.Forms.Button()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.lblCoRegReq = New System.Windows.Forms.Label()
        Me.lblPostReq = New System.Windows.Forms.Label()
        Me.lblProvReq = New System.Windows.Forms.Label()
        Me.lblNationalAccount = New System.Windows.Forms.Label()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtEmailOso = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtEmailStatements = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEmailInvoice = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.dtpSince = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblCustSince = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.tpgPrices = New System.Windows.Forms.TabPage()
        Me.flxItemCustomers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tbarCustomerPrice = New System.Windows.Forms.ToolStrip()
        Me.btnCustomerPriceNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCustomerPriceDelete = New System.Windows.Forms.ToolStripButton()
        Me.tpgContacts = New System.Windows.Forms.TabPage()
        Me.lvwContacts = New System.Windows.Forms.ListView()
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnContactAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnContactEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lvwLocations = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.lblWebstoreEmailReq = New System.Windows.Forms.Label()
        Me.txtWebstoreEmail = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.chkSynctowebstore = New System.Windows.Forms.CheckBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.txtDocPassword = New System.Windows.Forms.TextBox()
        Me.grpPDepositAcc = New System.Windows.Forms.GroupBox()
        Me.cmdFindDepositc = New System.Windows.Forms.Button()
        Me.txtDescDepositc = New System.Windows.Forms.TextBox()
        Me.txtAcctDepositc = New System.Windows.Forms.TextBox()
        Me.grpAccReceivables = New System.Windows.Forms.GroupBox()
        Me.txtAcctARc = New System.Windows.Forms.TextBox()
        Me.txtDescARc = New System.Windows.Forms.TextBox()
        Me.cmdFindARc = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.lblDeliveryMethodReq = New System.Windows.Forms.Label()
        Me.cboDeliveryMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtRSTSync = New System.Windows.Forms.TextBox()
        Me.gbxInvWorkflow = New System.Windows.Forms.GroupBox()
        Me.chkInvWorkflowSO = New System.Windows.Forms.CheckBox()
        Me.chkInvWorkflowDA = New System.Windows.Forms.CheckBox()
        Me.chkInvWorkflowNew = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cmdProfitCenter = New System.Windows.Forms.Button()
        Me.txtProfitCenter = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblContPriceReq = New System.Windows.Forms.Label()
        Me.cboContractPricing = New System.Windows.Forms.ComboBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.lblOrdDocFormReq = New System.Windows.Forms.Label()
        Me.cboOrdDocForm = New System.Windows.Forms.ComboBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblInvDocFormReq = New System.Windows.Forms.Label()
        Me.cboInvDocForm = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblTradeDiscReq = New System.Windows.Forms.Label()
        Me.optFixed = New System.Windows.Forms.RadioButton()
        Me.optMatrixType = New System.Windows.Forms.RadioButton()
        Me.cboMatrixType = New System.Windows.Forms.ComboBox()
        Me.nudTradeDiscPerc = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.optBackordersCancel = New System.Windows.Forms.RadioButton()
        Me.optBackordersAllow = New System.Windows.Forms.RadioButton()
        Me.optBackordersWarning = New System.Windows.Forms.RadioButton()
        Me.gbxTenderType = New System.Windows.Forms.GroupBox()
        Me.cboTenderTypes = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblCategoryReq = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cmdCategory = New System.Windows.Forms.Button()
        Me.gbxCurrency = New System.Windows.Forms.GroupBox()
        Me.lblCurrencyReq = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.gbxDepartments = New System.Windows.Forms.GroupBox()
        Me.lblDepartmentReq = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.gbxPayTerms = New System.Windows.Forms.GroupBox()
        Me.lblTermReq = New System.Windows.Forms.Label()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.gbxSalesPerson = New System.Windows.Forms.GroupBox()
        Me.lblSalesPersonReq = New System.Windows.Forms.Label()
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblPricelistReq = New System.Windows.Forms.Label()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gbxWithholdTax = New System.Windows.Forms.GroupBox()
        Me.pnlWithholdTax = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.pnlWithholdTaxSetup = New System.Windows.Forms.Panel()
        Me.lblWTTaxReq = New System.Windows.Forms.Label()
        Me.cmdWTRemove = New System.Windows.Forms.Button()
        Me.cmdWTAdd = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lstWTExempt = New System.Windows.Forms.ListBox()
        Me.cboWTTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.cboWTTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkWithHoldTax = New System.Windows.Forms.CheckBox()
        Me.lblTaxReq = New System.Windows.Forms.Label()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lstExempt = New System.Windows.Forms.ListBox()
        Me.cboTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.cboTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tpgHistory = New System.Windows.Forms.TabPage()
        Me.lblForeign = New System.Windows.Forms.Label()
        Me.nudHistoryAmountF = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalF = New System.Windows.Forms.Label()
        Me.cmdDeleteHistory = New System.Windows.Forms.Button()
        Me.cmdAddHistory = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.nudHistoryAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.txtInvNumber = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lvwSalesHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkField16 = New System.Windows.Forms.CheckBox()
        Me.chkField15 = New System.Windows.Forms.CheckBox()
        Me.chkField14 = New System.Windows.Forms.CheckBox()
        Me.chkField13 = New System.Windows.Forms.CheckBox()
        Me.chkField18 = New System.Windows.Forms.CheckBox()
        Me.chkField17 = New System.Windows.Forms.CheckBox()
        Me.lblField18 = New System.Windows.Forms.Label()
        Me.lblField17 = New System.Windows.Forms.Label()
        Me.lblField16 = New System.Windows.Forms.Label()
        Me.lblField15 = New System.Windows.Forms.Label()
        Me.lblField13 = New System.Windows.Forms.Label()
        Me.lblField14 = New System.Windows.Forms.Label()
        Me.txtField12 = New System.Windows.Forms.TextBox()
        Me.txtField7 = New System.Windows.Forms.TextBox()
        Me.lblField12 = New System.Windows.Forms.Label()
        Me.lblField7 = New System.Windows.Forms.Label()
        Me.txtField11 = New System.Windows.Forms.TextBox()
        Me.lblField8 = New System.Windows.Forms.Label()
        Me.lblField11 = New System.Windows.Forms.Label()
        Me.txtField8 = New System.Windows.Forms.TextBox()
        Me.txtField10 = New System.Windows.Forms.TextBox()
        Me.lblField9 = New System.Windows.Forms.Label()
        Me.lblField10 = New System.Windows.Forms.Label()
        Me.txtField9 = New System.Windows.Forms.TextBox()
        Me.txtField6 = New System.Windows.Forms.TextBox()
        Me.txtField1 = New System.Windows.Forms.TextBox()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.txtField5 = New System.Windows.Forms.TextBox()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.txtField2 = New System.Windows.Forms.TextBox()
        Me.txtField4 = New System.Windows.Forms.TextBox()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.txtField3 = New System.Windows.Forms.TextBox()
        Me.tpgTargets = New System.Windows.Forms.TabPage()
        Me.chkTargets = New System.Windows.Forms.CheckBox()
        Me.pnlBudgetInner = New System.Windows.Forms.Panel()
        Me.nudBudget5 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblBudget11 = New System.Windows.Forms.Label()
        Me.nudTotalBudget = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget10 = New System.Windows.Forms.Label()
        Me.lblBudget1 = New System.Windows.Forms.Label()
        Me.lblBudget9 = New System.Windows.Forms.Label()
        Me.cmdAllocate = New System.Windows.Forms.Button()
        Me.lblBudget8 = New System.Windows.Forms.Label()
        Me.nudBudget1 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget7 = New System.Windows.Forms.Label()
        Me.nudBudget2 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget6 = New System.Windows.Forms.Label()
        Me.nudBudget3 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget5 = New System.Windows.Forms.Label()
        Me.nudBudget4 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget4 = New System.Windows.Forms.Label()
        Me.nudBudget9 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget3 = New System.Windows.Forms.Label()
        Me.nudBudget10 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget2 = New System.Windows.Forms.Label()
        Me.nudBudget11 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget6 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget12 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget7 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget8 = New System.Windows.Forms.NumericUpDown()
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpgFiles = New System.Windows.Forms.TabPage()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.tpgLinked = New System.Windows.Forms.TabPage()
        Me.lvwChildren = New System.Windows.Forms.ListView()
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tsChildren = New System.Windows.Forms.ToolStrip()
        Me.btnAddChild = New System.Windows.Forms.ToolStripButton()
        Me.btnRemoveChild = New System.Windows.Forms.ToolStripButton()
        Me.pnlNationalAccounts = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cboNAPrintMethod = New System.Windows.Forms.ComboBox()
        Me.tpgEnquiry = New System.Windows.Forms.TabPage()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.dtpDelToSat = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToFri = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToThu = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToWed = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToTue = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToMon = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelToSun = New System.Windows.Forms.DateTimePicker()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.dtpDelFromSat = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelFromFri = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelFromThu = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelFromWed = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelFromTue = New System.Windows.Forms.DateTimePicker()
        Me.dtpDelFromMon = New System.Windows.Forms.DateTimePicker()
        Me.chkDelSat = New System.Windows.Forms.CheckBox()
        Me.chkDelFri = New System.Windows.Forms.CheckBox()
        Me.chkDelThu = New System.Windows.Forms.CheckBox()
        Me.chkDelWed = New System.Windows.Forms.CheckBox()
        Me.chkDelTue = New System.Windows.Forms.CheckBox()
        Me.chkDelMon = New System.Windows.Forms.CheckBox()
        Me.chkDelSun = New System.Windows.Forms.CheckBox()
        Me.dtpDelFromSun = New System.Windows.Forms.DateTimePicker()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.dtpTradToSat = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToFri = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToThu = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToWed = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToTue = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToMon = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradToSun = New System.Windows.Forms.DateTimePicker()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.dtpTradFromSat = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradFromFri = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradFromThu = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradFromWed = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradFromTue = New System.Windows.Forms.DateTimePicker()
        Me.dtpTradFromMon = New System.Windows.Forms.DateTimePicker()
        Me.chkTradSat = New System.Windows.Forms.CheckBox()
        Me.chkTradFri = New System.Windows.Forms.CheckBox()
        Me.chkTradThu = New System.Windows.Forms.CheckBox()
        Me.chkTradWed = New System.Windows.Forms.CheckBox()
        Me.chkTradTue = New System.Windows.Forms.CheckBox()
        Me.chkTradMon = New System.Windows.Forms.CheckBox()
        Me.chkTradSun = New System.Windows.Forms.CheckBox()
        Me.dtpTradFromSun = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.gbxCustDetails = New System.Windows.Forms.GroupBox()
        Me.cmdGeneratePassword = New System.Windows.Forms.Button()
        Me.txtCustomerPassword = New System.Windows.Forms.TextBox()
        Me.lblCustomerPassword = New System.Windows.Forms.Label()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdOutlook = New System.Windows.Forms.Button()
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblNumberReq = New System.Windows.Forms.Label()
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.btnRenumber = New System.Windows.Forms.Button()
        Me.mtbCustNumber = New System.Windows.Forms.MaskedTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnCustomerItems = New System.Windows.Forms.Button()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.btnCRM = New System.Windows.Forms.ToolStripButton()
        Me.chkCustomImage = New System.Windows.Forms.CheckBox()
        Me.lblTPINReq = New System.Windows.Forms.Label()
        Me.gbxCreditControl.SuspendLayout()
        CType(Me.nudCreditLimitOverride, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpgInfo.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tpgPrices.SuspendLayout()
        CType(Me.flxItemCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbarCustomerPrice.SuspendLayout()
        Me.tpgContacts.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.grpPDepositAcc.SuspendLayout()
        Me.grpAccReceivables.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.gbxInvWorkflow.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudTradeDiscPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox39.SuspendLayout()
        Me.gbxTenderType.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.gbxCurrency.SuspendLayout()
        Me.gbxDepartments.SuspendLayout()
        Me.gbxPayTerms.SuspendLayout()
        Me.gbxSalesPerson.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.gbxWithholdTax.SuspendLayout()
        Me.pnlWithholdTax.SuspendLayout()
        Me.pnlWithholdTaxSetup.SuspendLayout()
        Me.tpgHistory.SuspendLayout()
        CType(Me.nudHistoryAmountF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.tpgTargets.SuspendLayout()
        Me.pnlBudgetInner.SuspendLayout()
        CType(Me.nudBudget5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.tpgLinked.SuspendLayout()
        Me.tsChildren.SuspendLayout()
        Me.pnlNationalAccounts.SuspendLayout()
        Me.tpgEnquiry.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.gbxCustDetails.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.SuspendLayout()
        'txtCustNumber
        Me.txtCustNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCustNumber.Location = New System.Drawing.Point(129, 12)
        Me.txtCustNumber.MaxLength = 20
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.Size = New System.Drawing.Size(179, 22)
        Me.txtCustNumber.TabIndex = 0
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Number:"
        'txtStreet1
        Me.txtStreet1.Location = New System.Drawing.Point(89, 70)
        Me.txtStreet1.MaxLength = 100
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet1.TabIndex = 2
        'txtStreet2
        Me.txtStreet2.Location = New System.Drawing.Point(89, 98)
        Me.txtStreet2.MaxLength = 100
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet2.TabIndex = 3
        'txtCity
        Me.txtCity.Location = New System.Drawing.Point(89, 154)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(205, 22)
        Me.txtCity.TabIndex = 5
        'TextBox6
        Me.TextBox6.Location = New System.Drawing.Point(89, 209)
        Me.TextBox6.MaxLength = 20
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(205, 22)
        Me.TextBox6.TabIndex = 9
        'txtPhone
        Me.txtPhone.Location = New System.Drawing.Point(483, 14)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(248, 22)
        Me.txtPhone.TabIndex = 15
        'txtFax
        Me.txtFax.Location = New System.Drawing.Point(483, 70)
        Me.txtFax.MaxLength = 50
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(248, 22)
        Me.txtFax.TabIndex = 17
        'txtEmail
        Me.txtEmail.Location = New System.Drawing.Point(109, 18)
        Me.txtEmail.MaxLength = 250
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(411, 22)
        Me.txtEmail.TabIndex = 0
        'TextBox10
        Me.TextBox10.Location = New System.Drawing.Point(89, 344)
        Me.TextBox10.MaxLength = 50
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(205, 22)
        Me.TextBox10.TabIndex = 11
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(382, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Mobile:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Main:"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 347)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "VAT Reg:"
        'lblPost
        Me.lblPost.AutoSize = True
        Me.lblPost.Location = New System.Drawing.Point(14, 212)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(46, 13)
        Me.lblPost.TabIndex = 36
        Me.lblPost.Text = "#Post#:"
        'lblProv
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(14, 185)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(46, 13)
        Me.lblProv.TabIndex = 34
        Me.lblProv.Text = "#Prov#:"
        'lblCity
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(14, 157)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(43, 13)
        Me.lblCity.TabIndex = 32
        Me.lblCity.Text = "#City#:"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Street 2:"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Street 1:"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(382, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "Phone:"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(382, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Fax:"
        'chkCreditHold
        Me.chkCreditHold.AutoSize = True
        Me.chkCreditHold.Location = New System.Drawing.Point(296, 19)
        Me.chkCreditHold.Name = "chkCreditHold"
        Me.chkCreditHold.Size = New System.Drawing.Size(85, 17)
        Me.chkCreditHold.TabIndex = 3
        Me.chkCreditHold.Text = "Credit Hold"
        Me.chkCreditHold.UseVisualStyleBackColor = True
        'cmdCancel
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(1175, 580)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        'cmdOk
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(1094, 580)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 10
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        'chkInactive
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 586)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(105, 17)
        Me.chkInactive.TabIndex = 4
        Me.chkInactive.Text = "Inactive #Cust#"
        Me.chkInactive.UseVisualStyleBackColor = True
        'gbxCreditControl
        Me.gbxCreditControl.Controls.Add(Me.chkCreditHold)
        Me.gbxCreditControl.Controls.Add(Me.dtpLimitOverrideExpiryDate)
        Me.gbxCreditControl.Controls.Add(Me.Label20)
        Me.gbxCreditControl.Controls.Add(Me.nudCreditLimitOverride)
        Me.gbxCreditControl.Controls.Add(Me.Label13)
        Me.gbxCreditControl.Controls.Add(Me.Label22)
        Me.gbxCreditControl.Controls.Add(Me.nudAPR)
        Me.gbxCreditControl.Controls.Add(Me.Label14)
        Me.gbxCreditControl.Controls.Add(Me.nudCreditLimit)
        Me.gbxCreditControl.Controls.Add(Me.Label12)
        Me.gbxCreditControl.Controls.Add(Me.chkUseCredControl)
        Me.gbxCreditControl.Location = New System.Drawing.Point(16, 6)
        Me.gbxCreditControl.Name = "gbxCreditControl"
        Me.gbxCreditControl.Size = New System.Drawing.Size(689, 76)
        Me.gbxCreditControl.TabIndex = 0
        Me.gbxCreditControl.TabStop = False
        Me.gbxCreditControl.Text = "Credit Control"
        'dtpLimitOverrideExpiryDate
        Me.dtpLimitOverrideExpiryDate.Enabled = False
        Me.dtpLimitOverrideExpiryDate.Location = New System.Drawing.Point(339, 46)
        Me.dtpLimitOverrideExpiryDate.Name = "dtpLimitOverrideExpiryDate"
        Me.dtpLimitOverrideExpiryDate.Size = New System.Drawing.Size(144, 22)
        Me.dtpLimitOverrideExpiryDate.TabIndex = 10
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(92, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(90, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Temporary Limit:"
        'nudCreditLimitOverride
        Me.nudCreditLimitOverride.DecimalPlaces = 2
        Me.nudCreditLimitOverride.Enabled = False
        Me.nudCreditLimitOverride.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditLimitOverride.Location = New System.Drawing.Point(188, 46)
        Me.nudCreditLimitOverride.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditLimitOverride.Name = "nudCreditLimitOverride"
        Me.nudCreditLimitOverride.Size = New System.Drawing.Size(98, 22)
        Me.nudCreditLimitOverride.TabIndex = 8
        Me.nudCreditLimitOverride.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditLimitOverride.ThousandsSeparator = True
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(383, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Interest Rate (APR):"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(293, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 13)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "Expiry:"
        'nudAPR
        Me.nudAPR.DecimalPlaces = 2
        Me.nudAPR.Location = New System.Drawing.Point(493, 18)
        Me.nudAPR.Maximum = New Decimal(New Integer() {99999999, 0, 0, 131072})
        Me.nudAPR.Name = "nudAPR"
        Me.nudAPR.Size = New System.Drawing.Size(75, 22)
        Me.nudAPR.TabIndex = 5
        Me.nudAPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAPR.Value = New Decimal(New Integer() {21, 0, 0, 0})
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(569, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "%"
        'nudCreditLimit
        Me.nudCreditLimit.DecimalPlaces = 2
        Me.nudCreditLimit.Enabled = False
        Me.nudCreditLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditLimit.Location = New System.Drawing.Point(188, 18)
        Me.nudCreditLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditLimit.Name = "nudCreditLimit"
        Me.nudCreditLimit.Size = New System.Drawing.Size(98, 22)
        Me.nudCreditLimit.TabIndex = 2
        Me.nudCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditLimit.ThousandsSeparator = True
        Me.nudCreditLimit.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(148, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Limit:"
        'chkUseCredControl
        Me.chkUseCredControl.AutoSize = True
        Me.chkUseCredControl.Location = New System.Drawing.Point(24, 19)
        Me.chkUseCredControl.Name = "chkUseCredControl"
        Me.chkUseCredControl.Size = New System.Drawing.Size(121, 17)
        Me.chkUseCredControl.TabIndex = 0
        Me.chkUseCredControl.Text = "Use Credit Control"
        Me.chkUseCredControl.UseVisualStyleBackColor = True
        'lblCoReg
        Me.lblCoReg.AutoSize = True
        Me.lblCoReg.Location = New System.Drawing.Point(14, 375)
        Me.lblCoReg.Name = "lblCoReg"
        Me.lblCoReg.Size = New System.Drawing.Size(58, 13)
        Me.lblCoReg.TabIndex = 40
        Me.lblCoReg.Text = "#CoReg#:"
        'TextBox11
        Me.TextBox11.Location = New System.Drawing.Point(89, 372)
        Me.TextBox11.MaxLength = 50
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(205, 22)
        Me.TextBox11.TabIndex = 12
        'TabControl1
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpgInfo)
        Me.TabControl1.Controls.Add(Me.tpgPrices)
        Me.TabControl1.Controls.Add(Me.tpgContacts)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tpgHistory)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tpgTargets)
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.tpgLinked)
        Me.TabControl1.Controls.Add(Me.tpgEnquiry)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(10, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1240, 501)
        Me.TabControl1.TabIndex = 3
        'tpgInfo
        Me.tpgInfo.Controls.Add(Me.SplitContainer1)
        Me.tpgInfo.Controls.Add(Me.lblVATReq)
        Me.tpgInfo.Controls.Add(Me.GroupBox12)
        Me.tpgInfo.Controls.Add(Me.btnLinkedIn)
        Me.tpgInfo.Controls.Add(Me.btnFacebook)
        Me.tpgInfo.Controls.Add(Me.Label50)
        Me.tpgInfo.Controls.Add(Me.txtLinkedIn)
        Me.tpgInfo.Controls.Add(Me.Label51)
        Me.tpgInfo.Controls.Add(Me.txtFacebook)
        Me.tpgInfo.Controls.Add(Me.GroupBox2)
        Me.tpgInfo.Controls.Add(Me.lblPhoneReq)
        Me.tpgInfo.Controls.Add(Me.lblCityReq)
        Me.tpgInfo.Controls.Add(Me.lblStreet1Req)
        Me.tpgInfo.Controls.Add(Me.lblContact2)
        Me.tpgInfo.Controls.Add(Me.txtContact2)
        Me.tpgInfo.Controls.Add(Me.Label34)
        Me.tpgInfo.Controls.Add(Me.txtSuburb)
        Me.tpgInfo.Controls.Add(Me.cmdProvince)
        Me.tpgInfo.Controls.Add(Me.cboProvince)
        Me.tpgInfo.Controls.Add(Me.lblCoRegReq)
        Me.tpgInfo.Controls.Add(Me.lblPostReq)
        Me.tpgInfo.Controls.Add(Me.lblProvReq)
        Me.tpgInfo.Controls.Add(Me.lblNationalAccount)
        Me.tpgInfo.Controls.Add(Me.txtCell)
        Me.tpgInfo.Controls.Add(Me.cboCountry)
        Me.tpgInfo.Controls.Add(Me.btnLocation)
        Me.tpgInfo.Controls.Add(Me.GroupBox4)
        Me.tpgInfo.Controls.Add(Me.Label29)
        Me.tpgInfo.Controls.Add(Me.lblLastUpdated)
        Me.tpgInfo.Controls.Add(Me.dtpSince)
        Me.tpgInfo.Controls.Add(Me.Label21)
        Me.tpgInfo.Controls.Add(Me.lblCustSince)
        Me.tpgInfo.Controls.Add(Me.txtContact)
        Me.tpgInfo.Controls.Add(Me.lblContact)
        Me.tpgInfo.Controls.Add(Me.txtStreet1)
        Me.tpgInfo.Controls.Add(Me.lblCoReg)
        Me.tpgInfo.Controls.Add(Me.txtStreet2)
        Me.tpgInfo.Controls.Add(Me.TextBox11)
        Me.tpgInfo.Controls.Add(Me.txtCity)
        Me.tpgInfo.Controls.Add(Me.TextBox6)
        Me.tpgInfo.Controls.Add(Me.lblPost)
        Me.tpgInfo.Controls.Add(Me.lblProv)
        Me.tpgInfo.Controls.Add(Me.lblCity)
        Me.tpgInfo.Controls.Add(Me.Label8)
        Me.tpgInfo.Controls.Add(Me.Label9)
        Me.tpgInfo.Controls.Add(Me.Label11)
        Me.tpgInfo.Controls.Add(Me.Label10)
        Me.tpgInfo.Controls.Add(Me.txtPhone)
        Me.tpgInfo.Controls.Add(Me.Label4)
        Me.tpgInfo.Controls.Add(Me.txtFax)
        Me.tpgInfo.Controls.Add(Me.Label2)
        Me.tpgInfo.Controls.Add(Me.TextBox10)
        Me.tpgInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgInfo.Name = "tpgInfo"
        Me.tpgInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInfo.Size = New System.Drawing.Size(1232, 475)
        Me.tpgInfo.TabIndex = 0
        Me.tpgInfo.Text = "#Cust# Information"
        Me.tpgInfo.UseVisualStyleBackColor = True
        'SplitContainer1
        Me.SplitContainer1.Location = New System.Drawing.Point(2, 398)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTPINReq)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblCustPin)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtCustPin)
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label32)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtWebsite)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnWebsite)
        Me.SplitContainer1.Size = New System.Drawing.Size(341, 71)
        Me.SplitContainer1.SplitterDistance = 33
        Me.SplitContainer1.TabIndex = 55
        'lblCustPin
        Me.lblCustPin.AutoSize = True
        Me.lblCustPin.Location = New System.Drawing.Point(12, 9)
        Me.lblCustPin.Name = "lblCustPin"
        Me.lblCustPin.Size = New System.Drawing.Size(33, 13)
        Me.lblCustPin.TabIndex = 57
        Me.lblCustPin.Text = "TPIN:"
        'txtCustPin
        Me.txtCustPin.Location = New System.Drawing.Point(84, 6)
        Me.txtCustPin.MaxLength = 11
        Me.txtCustPin.Name = "txtCustPin"
        Me.txtCustPin.Size = New System.Drawing.Size(205, 22)
        Me.txtCustPin.TabIndex = 56
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 7)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 13)
        Me.Label32.TabIndex = 41
        Me.Label32.Text = "Website:"
        'txtWebsite
        Me.txtWebsite.Location = New System.Drawing.Point(84, 4)
        Me.txtWebsite.MaxLength = 50
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(205, 22)
        Me.txtWebsite.TabIndex = 13
        'btnWebsite
        Me.btnWebsite.Enabled = False
        Me.btnWebsite.Image = CType(resources.GetObject("btnWebsite.Image"), System.Drawing.Image)
        Me.btnWebsite.Location = New System.Drawing.Point(297, 4)
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Size = New System.Drawing.Size(22, 23)
        Me.btnWebsite.TabIndex = 14
        Me.toolTip.SetToolTip(Me.btnWebsite, "Opens the website in the default browser.")
        Me.btnWebsite.UseVisualStyleBackColor = True
        'lblVATReq
        Me.lblVATReq.AutoSize = True
        Me.lblVATReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVATReq.ForeColor = System.Drawing.Color.Red
        Me.lblVATReq.Location = New System.Drawing.Point(3, 348)
        Me.lblVATReq.Name = "lblVATReq"
        Me.lblVATReq.Size = New System.Drawing.Size(12, 13)
        Me.lblVATReq.TabIndex = 52
        Me.lblVATReq.Text = "*"
        Me.lblVATReq.Visible = False
        'GroupBox12
        Me.GroupBox12.Controls.Add(Me.Label53)
        Me.GroupBox12.Controls.Add(Me.TextBox2)
        Me.GroupBox12.Controls.Add(Me.TextBox1)
        Me.GroupBox12.Controls.Add(Me.Label7)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 264)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(289, 74)
        Me.GroupBox12.TabIndex = 52
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Location on Google Map:"
        Me.toolTip.SetToolTip(Me.GroupBox12, "Coordinates Update Automatically.")
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(8, 48)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(63, 13)
        Me.Label53.TabIndex = 56
        Me.Label53.Text = "Longitude:"
        'TextBox2
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(83, 45)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(200, 22)
        Me.TextBox2.TabIndex = 55
        'TextBox1
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(83, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(200, 22)
        Me.TextBox1.TabIndex = 54
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Latitude:"
        'btnLinkedIn
        Me.btnLinkedIn.Enabled = False
        Me.btnLinkedIn.Image = My.Resources.Resources.linkedin
        Me.btnLinkedIn.Location = New System.Drawing.Point(737, 126)
        Me.btnLinkedIn.Name = "btnLinkedIn"
        Me.btnLinkedIn.Size = New System.Drawing.Size(22, 22)
        Me.btnLinkedIn.TabIndex = 21
        Me.btnLinkedIn.UseVisualStyleBackColor = True
        'btnFacebook
        Me.btnFacebook.Enabled = False
        Me.btnFacebook.Image = My.Resources.Resources.facebook
        Me.btnFacebook.Location = New System.Drawing.Point(737, 98)
        Me.btnFacebook.Name = "btnFacebook"
        Me.btnFacebook.Size = New System.Drawing.Size(22, 22)
        Me.btnFacebook.TabIndex = 19
        Me.btnFacebook.UseVisualStyleBackColor = True
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(382, 129)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(51, 13)
        Me.Label50.TabIndex = 51
        Me.Label50.Text = "LinkedIn"
        'txtLinkedIn
        Me.txtLinkedIn.Location = New System.Drawing.Point(483, 126)
        Me.txtLinkedIn.MaxLength = 50
        Me.txtLinkedIn.Name = "txtLinkedIn"
        Me.txtLinkedIn.Size = New System.Drawing.Size(248, 22)
        Me.txtLinkedIn.TabIndex = 20
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(382, 101)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(57, 13)
        Me.Label51.TabIndex = 50
        Me.Label51.Text = "Facebook"
        'txtFacebook
        Me.txtFacebook.Location = New System.Drawing.Point(483, 98)
        Me.txtFacebook.MaxLength = 50
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(248, 22)
        Me.txtFacebook.TabIndex = 18
        'GroupBox2
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.lblDelMethod)
        Me.GroupBox2.Controls.Add(Me.cboDelMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(374, 292)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(531, 50)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Distribution Method"
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 13)
        Me.Label37.TabIndex = 1
        Me.Label37.Text = "Method:"
        'lblDelMethod
        Me.lblDelMethod.AutoSize = True
        Me.lblDelMethod.Location = New System.Drawing.Point(320, 22)
        Me.lblDelMethod.Name = "lblDelMethod"
        Me.lblDelMethod.Size = New System.Drawing.Size(145, 13)
        Me.lblDelMethod.TabIndex = 2
        Me.lblDelMethod.Text = "Documents for this #Cust#"
        'cboDelMethod
        Me.cboDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethod.DropDownWidth = 280
        Me.cboDelMethod.FormattingEnabled = True
        Me.cboDelMethod.Items.AddRange(New Object() {"Print", "E-Mail", "Print & E-Mail"})
        Me.cboDelMethod.Location = New System.Drawing.Point(109, 19)
        Me.cboDelMethod.Name = "cboDelMethod"
        Me.cboDelMethod.Size = New System.Drawing.Size(205, 21)
        Me.cboDelMethod.TabIndex = 0
        'lblPhoneReq
        Me.lblPhoneReq.AutoSize = True
        Me.lblPhoneReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneReq.ForeColor = System.Drawing.Color.Red
        Me.lblPhoneReq.Location = New System.Drawing.Point(371, 17)
        Me.lblPhoneReq.Name = "lblPhoneReq"
        Me.lblPhoneReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPhoneReq.TabIndex = 46
        Me.lblPhoneReq.Text = "*"
        Me.lblPhoneReq.Visible = False
        'lblCityReq
        Me.lblCityReq.AutoSize = True
        Me.lblCityReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityReq.ForeColor = System.Drawing.Color.Red
        Me.lblCityReq.Location = New System.Drawing.Point(3, 157)
        Me.lblCityReq.Name = "lblCityReq"
        Me.lblCityReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCityReq.TabIndex = 31
        Me.lblCityReq.Text = "*"
        Me.lblCityReq.Visible = False
        'lblStreet1Req
        Me.lblStreet1Req.AutoSize = True
        Me.lblStreet1Req.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStreet1Req.ForeColor = System.Drawing.Color.Red
        Me.lblStreet1Req.Location = New System.Drawing.Point(3, 73)
        Me.lblStreet1Req.Name = "lblStreet1Req"
        Me.lblStreet1Req.Size = New System.Drawing.Size(12, 13)
        Me.lblStreet1Req.TabIndex = 27
        Me.lblStreet1Req.Text = "*"
        Me.lblStreet1Req.Visible = False
        'lblContact2
        Me.lblContact2.AutoSize = True
        Me.lblContact2.Location = New System.Drawing.Point(14, 45)
        Me.lblContact2.Name = "lblContact2"
        Me.lblContact2.Size = New System.Drawing.Size(55, 13)
        Me.lblContact2.TabIndex = 26
        Me.lblContact2.Text = "#Cont2#:"
        Me.lblContact2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtContact2
        Me.txtContact2.Location = New System.Drawing.Point(89, 42)
        Me.txtContact2.MaxLength = 100
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Size = New System.Drawing.Size(205, 22)
        Me.txtContact2.TabIndex = 1
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 129)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(48, 13)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "Suburb:"
        'txtSuburb
        Me.txtSuburb.Location = New System.Drawing.Point(89, 126)
        Me.txtSuburb.MaxLength = 50
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.Size = New System.Drawing.Size(205, 22)
        Me.txtSuburb.TabIndex = 4
        'cmdProvince
        Me.cmdProvince.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProvince.Location = New System.Drawing.Point(301, 181)
        Me.cmdProvince.Name = "cmdProvince"
        Me.cmdProvince.Size = New System.Drawing.Size(24, 21)
        Me.cmdProvince.TabIndex = 8
        Me.cmdProvince.Text = "..."
        Me.cmdProvince.UseVisualStyleBackColor = True
        'cboProvince
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.DropDownWidth = 300
        Me.cboProvince.FormattingEnabled = True
        Me.cboProvince.Location = New System.Drawing.Point(89, 182)
        Me.cboProvince.MaxDropDownItems = 25
        Me.cboProvince.MaxLength = 100
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(205, 21)
        Me.cboProvince.TabIndex = 7
        'lblCoRegReq
        Me.lblCoRegReq.AutoSize = True
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
End Namespace
