Namespace NorreLio.PalladiumEnterprise
Partial Class frmVendor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVendor))
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.lblPost = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVendorName = New System.Windows.Forms.TextBox()
        Me.lblCoReg = New System.Windows.Forms.Label()
        Me.txtCoReg = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTermReq = New System.Windows.Forms.Label()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.lblDelMethod = New System.Windows.Forms.Label()
        Me.cboDelMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTypeReq = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.optTypeExpense = New System.Windows.Forms.RadioButton()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.optTypeInventory = New System.Windows.Forms.RadioButton()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblCityReq = New System.Windows.Forms.Label()
        Me.cmdProvince = New System.Windows.Forms.Button()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.btnWebsite = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.lblCoRegReq = New System.Windows.Forms.Label()
        Me.lblPostReq = New System.Windows.Forms.Label()
        Me.lblProvReq = New System.Windows.Forms.Label()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.dtpSince = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pbPrices = New System.Windows.Forms.TabPage()
        Me.flxItemVendors = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tbarPrices = New System.Windows.Forms.ToolStrip()
        Me.btnPriceNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPriceDelete = New System.Windows.Forms.ToolStripButton()
        Me.tpgContacts = New System.Windows.Forms.TabPage()
        Me.lvwContacts = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.tbarContacts = New System.Windows.Forms.ToolStrip()
        Me.btnContactAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnContactEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnContactDelete = New System.Windows.Forms.ToolStripButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.txtDocPassword = New System.Windows.Forms.TextBox()
        Me.grpPrepaymentAcc = New System.Windows.Forms.GroupBox()
        Me.cmdFindPrePayc = New System.Windows.Forms.Button()
        Me.txtDescPrePayc = New System.Windows.Forms.TextBox()
        Me.txtAcctPrePayc = New System.Windows.Forms.TextBox()
        Me.grpAccPayables = New System.Windows.Forms.GroupBox()
        Me.txtAcctAPc = New System.Windows.Forms.TextBox()
        Me.txtDescAPc = New System.Windows.Forms.TextBox()
        Me.cmdFindAPc = New System.Windows.Forms.Button()
        Me.gbxBuyer = New System.Windows.Forms.GroupBox()
        Me.cboBuyer = New System.Windows.Forms.ComboBox()
        Me.gbxInvWorkflow = New System.Windows.Forms.GroupBox()
        Me.chkInvWorkflowPO = New System.Windows.Forms.CheckBox()
        Me.chkInvWorkflowGRV = New System.Windows.Forms.CheckBox()
        Me.chkInvWorkflowNew = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.nudTradeDiscPerc = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbxTenderTypes = New System.Windows.Forms.GroupBox()
        Me.cboTenderTypes = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblCategoryReq = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.cmdCategory = New System.Windows.Forms.Button()
        Me.gbxDepartments = New System.Windows.Forms.GroupBox()
        Me.lblDepartmentReq = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.gbxCurrency = New System.Windows.Forms.GroupBox()
        Me.lblCurrencyReq = New System.Windows.Forms.Label()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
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
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lvwHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.cmdDeleteHistory = New System.Windows.Forms.Button()
        Me.cmdAddHistory = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudHistoryAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtpHistoryDate = New System.Windows.Forms.DateTimePicker()
        Me.txtHistoryInvNumber = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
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
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.tpgFiles = New System.Windows.Forms.TabPage()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.clhSize = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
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
        Me.tpgECommerce = New System.Windows.Forms.TabPage()
        Me.chkDisableECommerce = New System.Windows.Forms.CheckBox()
        Me.tcECom = New System.Windows.Forms.TabControl()
        Me.tpSettings = New System.Windows.Forms.TabPage()
        Me.gbxECOMSettings = New System.Windows.Forms.GroupBox()
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblEComERPPasswordReq = New System.Windows.Forms.Label()
        Me.lblEComERPAccountNoReq = New System.Windows.Forms.Label()
        Me.lblEComERPUrlReq = New System.Windows.Forms.Label()
        Me.lblEComERPSystemReq = New System.Windows.Forms.Label()
        Me.txtERPPassword = New System.Windows.Forms.TextBox()
        Me.txtERPAccountNo = New System.Windows.Forms.TextBox()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.cboERPSystem = New System.Windows.Forms.ComboBox()
        Me.lblERPSystem = New System.Windows.Forms.Label()
        Me.txtURLPrefix = New System.Windows.Forms.TextBox()
        Me.txtURLAddress = New System.Windows.Forms.TextBox()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.gbxECOMSync = New System.Windows.Forms.GroupBox()
        Me.chkEnablePReSubmit = New System.Windows.Forms.CheckBox()
        Me.chkEnableGRVeSubmit = New System.Windows.Forms.CheckBox()
        Me.chkSyncItemBOM = New System.Windows.Forms.CheckBox()
        Me.chkEnableDSeSubmit = New System.Windows.Forms.CheckBox()
        Me.chkEnablePOeSubmit = New System.Windows.Forms.CheckBox()
        Me.chkSyncItemPrices = New System.Windows.Forms.CheckBox()
        Me.chkSyncAR = New System.Windows.Forms.CheckBox()
        Me.chkSyncPO = New System.Windows.Forms.CheckBox()
        Me.chkSyncCust = New System.Windows.Forms.CheckBox()
        Me.chkSyncItems = New System.Windows.Forms.CheckBox()
        Me.gbxCustDetails = New System.Windows.Forms.GroupBox()
        Me.lblEComPwdReq = New System.Windows.Forms.Label()
        Me.lblEComNameReq = New System.Windows.Forms.Label()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.lblTestResult = New System.Windows.Forms.Label()
        Me.cmdSendEmail = New System.Windows.Forms.Button()
        Me.txtCustomerPassword = New System.Windows.Forms.TextBox()
        Me.lblCustomerPassword = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.tpSynchronize = New System.Windows.Forms.TabPage()
        Me.lblItemMasterFileCompleted = New System.Windows.Forms.Label()
        Me.lblItemBOMCompleted = New System.Windows.Forms.Label()
        Me.chkItemBOM = New System.Windows.Forms.CheckBox()
        Me.chkLinkedCustomers = New System.Windows.Forms.CheckBox()
        Me.lblPOCompleted = New System.Windows.Forms.Label()
        Me.lblItemImagesCompleted = New System.Windows.Forms.Label()
        Me.chkPurchaseOrders = New System.Windows.Forms.CheckBox()
        Me.chkItemPricing = New System.Windows.Forms.CheckBox()
        Me.lblLnkCustCompleted = New System.Windows.Forms.Label()
        Me.chkItemMasterFile = New System.Windows.Forms.CheckBox()
        Me.lblItemPricingCompleted = New System.Windows.Forms.Label()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.chkItemImages = New System.Windows.Forms.CheckBox()
        Me.chkUpdateSP = New System.Windows.Forms.CheckBox()
        Me.cmdEComSync = New System.Windows.Forms.Button()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.txtVendorNumber = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblNumReq = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.mtbVendorNumber = New System.Windows.Forms.MaskedTextBox()
        Me.btnRenumber = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdOutlook = New System.Windows.Forms.Button()
        Me.btnVendorPrices = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pbPrices.SuspendLayout()
        CType(Me.flxItemVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbarPrices.SuspendLayout()
        Me.tpgContacts.SuspendLayout()
        Me.tbarContacts.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.grpPrepaymentAcc.SuspendLayout()
        Me.grpAccPayables.SuspendLayout()
        Me.gbxBuyer.SuspendLayout()
        Me.gbxInvWorkflow.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudTradeDiscPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxTenderTypes.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.gbxDepartments.SuspendLayout()
        Me.gbxCurrency.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.gbxWithholdTax.SuspendLayout()
        Me.pnlWithholdTax.SuspendLayout()
        Me.pnlWithholdTaxSetup.SuspendLayout()
        Me.tpgHistory.SuspendLayout()
        CType(Me.nudHistoryAmountF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.tpgECommerce.SuspendLayout()
        Me.tcECom.SuspendLayout()
        Me.tpSettings.SuspendLayout()
        Me.gbxECOMSettings.SuspendLayout()
        Me.gbxECOMSync.SuspendLayout()
        Me.gbxCustDetails.SuspendLayout()
        Me.tpSynchronize.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(367, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Fax:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(367, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Phone:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Street 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Street 2:"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(15, 99)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(43, 13)
        Me.lblCity.TabIndex = 21
        Me.lblCity.Text = "#City#:"
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(15, 125)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(46, 13)
        Me.lblProv.TabIndex = 23
        Me.lblProv.Text = "#Prov#:"
        '
        'lblPost
        '
        Me.lblPost.AutoSize = True
        Me.lblPost.Location = New System.Drawing.Point(15, 151)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(46, 13)
        Me.lblPost.TabIndex = 25
        Me.lblPost.Text = "#Post#:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(367, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "VAT Reg:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(367, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Email:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(367, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Mobile:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(440, 148)
        Me.TextBox10.MaxLength = 50
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(215, 22)
        Me.TextBox10.TabIndex = 15
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(440, 122)
        Me.txtEmail.MaxLength = 250
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(215, 22)
        Me.txtEmail.TabIndex = 14
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(440, 70)
        Me.txtFax.MaxLength = 50
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(215, 22)
        Me.txtFax.TabIndex = 11
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(440, 18)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(215, 22)
        Me.txtPhone.TabIndex = 9
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(90, 148)
        Me.txtPostal.MaxLength = 20
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(205, 22)
        Me.txtPostal.TabIndex = 7
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(90, 96)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(205, 22)
        Me.txtCity.TabIndex = 3
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(90, 70)
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(205, 22)
        Me.TextBox3.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(90, 44)
        Me.TextBox2.MaxLength = 100
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(205, 22)
        Me.TextBox2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Name:"
        '
        'txtVendorName
        '
        Me.txtVendorName.Location = New System.Drawing.Point(129, 38)
        Me.txtVendorName.MaxLength = 200
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.Size = New System.Drawing.Size(322, 22)
        Me.txtVendorName.TabIndex = 2
        '
        'lblCoReg
        '
        Me.lblCoReg.AutoSize = True
        Me.lblCoReg.Location = New System.Drawing.Point(367, 177)
        Me.lblCoReg.Name = "lblCoReg"
        Me.lblCoReg.Size = New System.Drawing.Size(58, 13)
        Me.lblCoReg.TabIndex = 34
        Me.lblCoReg.Text = "#CoReg#:"
        '
        'txtCoReg
        '
        Me.txtCoReg.Location = New System.Drawing.Point(440, 174)
        Me.txtCoReg.MaxLength = 50
        Me.txtCoReg.Name = "txtCoReg"
        Me.txtCoReg.Size = New System.Drawing.Size(215, 22)
        Me.txtCoReg.TabIndex = 16
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(10, 455)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(108, 17)
        Me.chkInactive.TabIndex = 4
        Me.chkInactive.Text = "Inactive #Vend#"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTermReq)
        Me.GroupBox1.Controls.Add(Me.cboTerms)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Payment Terms"
        '
        'lblTermReq
        '
        Me.lblTermReq.AutoSize = True
        Me.lblTermReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTermReq.ForeColor = System.Drawing.Color.Red
        Me.lblTermReq.Location = New System.Drawing.Point(4, 17)
        Me.lblTermReq.Name = "lblTermReq"
        Me.lblTermReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTermReq.TabIndex = 1
        Me.lblTermReq.Text = "*"
        Me.lblTermReq.Visible = False
        '
        'cboTerms
        '
        Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerms.DropDownWidth = 280
        Me.cboTerms.FormattingEnabled = True
        Me.cboTerms.Location = New System.Drawing.Point(19, 19)
        Me.cboTerms.MaxDropDownItems = 20
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(205, 21)
        Me.cboTerms.TabIndex = 0
        '
        'lblDelMethod
        '
        Me.lblDelMethod.AutoSize = True
        Me.lblDelMethod.Location = New System.Drawing.Point(230, 22)
        Me.lblDelMethod.Name = "lblDelMethod"
        Me.lblDelMethod.Size = New System.Drawing.Size(148, 13)
        Me.lblDelMethod.TabIndex = 1
        Me.lblDelMethod.Text = "Documents for this #Vend#"
        '
        'cboDelMethod
        '
        Me.cboDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethod.DropDownWidth = 280
        Me.cboDelMethod.FormattingEnabled = True
        Me.cboDelMethod.Items.AddRange(New Object() {"Print", "E-Mail"})
        Me.cboDelMethod.Location = New System.Drawing.Point(19, 19)
        Me.cboDelMethod.Name = "cboDelMethod"
        Me.cboDelMethod.Size = New System.Drawing.Size(205, 21)
        Me.cboDelMethod.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDelMethod)
        Me.GroupBox2.Controls.Add(Me.cboDelMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 192)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(457, 53)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order Method"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTypeReq)
        Me.GroupBox4.Controls.Add(Me.cmdFind1)
        Me.GroupBox4.Controls.Add(Me.optTypeExpense)
        Me.GroupBox4.Controls.Add(Me.txtDesc1)
        Me.GroupBox4.Controls.Add(Me.txtAcct1)
        Me.GroupBox4.Controls.Add(Me.optTypeInventory)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 251)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(457, 82)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "#Vend# Type"
        '
        'lblTypeReq
        '
        Me.lblTypeReq.AutoSize = True
        Me.lblTypeReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeReq.ForeColor = System.Drawing.Color.Red
        Me.lblTypeReq.Location = New System.Drawing.Point(439, 40)
        Me.lblTypeReq.Name = "lblTypeReq"
        Me.lblTypeReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTypeReq.TabIndex = 5
        Me.lblTypeReq.Text = "*"
        Me.lblTypeReq.Visible = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Enabled = False
        Me.cmdFind1.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(411, 43)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(27, 21)
        Me.cmdFind1.TabIndex = 4
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'optTypeExpense
        '
        Me.optTypeExpense.AutoSize = True
        Me.optTypeExpense.Location = New System.Drawing.Point(19, 43)
        Me.optTypeExpense.Name = "optTypeExpense"
        Me.optTypeExpense.Size = New System.Drawing.Size(70, 17)
        Me.optTypeExpense.TabIndex = 1
        Me.optTypeExpense.Text = "Expense:"
        Me.optTypeExpense.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(168, 42)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(237, 22)
        Me.txtDesc1.TabIndex = 3
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(95, 42)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(67, 22)
        Me.txtAcct1.TabIndex = 2
        Me.txtAcct1.TabStop = False
        '
        'optTypeInventory
        '
        Me.optTypeInventory.AutoSize = True
        Me.optTypeInventory.Checked = True
        Me.optTypeInventory.Location = New System.Drawing.Point(19, 20)
        Me.optTypeInventory.Name = "optTypeInventory"
        Me.optTypeInventory.Size = New System.Drawing.Size(73, 17)
        Me.optTypeInventory.TabIndex = 0
        Me.optTypeInventory.TabStop = True
        Me.optTypeInventory.Text = "Inventory"
        Me.optTypeInventory.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(791, 451)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(872, 451)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.pbPrices)
        Me.TabControl1.Controls.Add(Me.tpgContacts)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tpgHistory)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.tpgECommerce)
        Me.TabControl1.Location = New System.Drawing.Point(10, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(16, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(937, 379)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblCityReq)
        Me.TabPage1.Controls.Add(Me.cmdProvince)
        Me.TabPage1.Controls.Add(Me.cboProvince)
        Me.TabPage1.Controls.Add(Me.btnWebsite)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.txtWebsite)
        Me.TabPage1.Controls.Add(Me.lblCoRegReq)
        Me.TabPage1.Controls.Add(Me.lblPostReq)
        Me.TabPage1.Controls.Add(Me.lblProvReq)
        Me.TabPage1.Controls.Add(Me.txtCell)
        Me.TabPage1.Controls.Add(Me.cboCountry)
        Me.TabPage1.Controls.Add(Me.btnLocation)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.dtpSince)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.lblLastUpdated)
        Me.TabPage1.Controls.Add(Me.txtContact)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.txtPostal)
        Me.TabPage1.Controls.Add(Me.lblCoReg)
        Me.TabPage1.Controls.Add(Me.lblPost)
        Me.TabPage1.Controls.Add(Me.txtCoReg)
        Me.TabPage1.Controls.Add(Me.lblProv)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.lblCity)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtPhone)
        Me.TabPage1.Controls.Add(Me.txtFax)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(929, 353)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "#Vend# Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblCityReq
        '
        Me.lblCityReq.AutoSize = True
        Me.lblCityReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityReq.ForeColor = System.Drawing.Color.Red
        Me.lblCityReq.Location = New System.Drawing.Point(6, 99)
        Me.lblCityReq.Name = "lblCityReq"
        Me.lblCityReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCityReq.TabIndex = 38
        Me.lblCityReq.Text = "*"
        Me.lblCityReq.Visible = False
        '
        'cmdProvince
        '
        Me.cmdProvince.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProvince.Location = New System.Drawing.Point(301, 121)
        Me.cmdProvince.Name = "cmdProvince"
        Me.cmdProvince.Size = New System.Drawing.Size(24, 21)
        Me.cmdProvince.TabIndex = 6
        Me.cmdProvince.Text = "..."
        Me.cmdProvince.UseVisualStyleBackColor = True
        '
        'cboProvince
        '
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.DropDownWidth = 300
        Me.cboProvince.FormattingEnabled = True
        Me.cboProvince.Location = New System.Drawing.Point(90, 122)
        Me.cboProvince.MaxDropDownItems = 25
        Me.cboProvince.MaxLength = 100
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(205, 21)
        Me.cboProvince.TabIndex = 5
        '
        'btnWebsite
        '
        Me.btnWebsite.Enabled = False
        Me.btnWebsite.Image = CType(resources.GetObject("btnWebsite.Image"), System.Drawing.Image)
        Me.btnWebsite.Location = New System.Drawing.Point(661, 95)
        Me.btnWebsite.Name = "btnWebsite"
        Me.btnWebsite.Size = New System.Drawing.Size(22, 23)
        Me.btnWebsite.TabIndex = 13
        Me.toolTip.SetToolTip(Me.btnWebsite, "Opens the website in the default browser.")
        Me.btnWebsite.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(367, 99)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 13)
        Me.Label32.TabIndex = 30
        Me.Label32.Text = "Website:"
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(440, 96)
        Me.txtWebsite.MaxLength = 50
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(215, 22)
        Me.txtWebsite.TabIndex = 12
        '
        'lblCoRegReq
        '
        Me.lblCoRegReq.AutoSize = True
        Me.lblCoRegReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoRegReq.ForeColor = System.Drawing.Color.Red
        Me.lblCoRegReq.Location = New System.Drawing.Point(358, 177)
        Me.lblCoRegReq.Name = "lblCoRegReq"
        Me.lblCoRegReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCoRegReq.TabIndex = 32
        Me.lblCoRegReq.Text = "*"
        Me.lblCoRegReq.Visible = False
        '
        'lblPostReq
        '
        Me.lblPostReq.AutoSize = True
        Me.lblPostReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostReq.ForeColor = System.Drawing.Color.Red
        Me.lblPostReq.Location = New System.Drawing.Point(6, 151)
        Me.lblPostReq.Name = "lblPostReq"
        Me.lblPostReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPostReq.TabIndex = 24
        Me.lblPostReq.Text = "*"
        Me.lblPostReq.Visible = False
        '
        'lblProvReq
        '
        Me.lblProvReq.AutoSize = True
        Me.lblProvReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvReq.ForeColor = System.Drawing.Color.Red
        Me.lblProvReq.Location = New System.Drawing.Point(6, 125)
        Me.lblProvReq.Name = "lblProvReq"
        Me.lblProvReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProvReq.TabIndex = 22
        Me.lblProvReq.Text = "*"
        Me.lblProvReq.Visible = False
        '
        'txtCell
        '
        Me.txtCell.Location = New System.Drawing.Point(440, 44)
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(215, 22)
        Me.txtCell.TabIndex = 10
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.DropDownWidth = 300
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(90, 174)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(205, 21)
        Me.cboCountry.TabIndex = 8
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(301, 95)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(24, 23)
        Me.btnLocation.TabIndex = 4
        Me.toolTip.SetToolTip(Me.btnLocation, "Opens the location in Google Maps")
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 177)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Country:"
        '
        'dtpSince
        '
        Me.dtpSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpSince.Location = New System.Drawing.Point(403, 268)
        Me.dtpSince.Name = "dtpSince"
        Me.dtpSince.Size = New System.Drawing.Size(215, 22)
        Me.dtpSince.TabIndex = 17
        Me.dtpSince.Value = New Date(2007, 10, 16, 0, 0, 0, 0)
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(303, 272)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 13)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "#Vend# Since:"
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.Location = New System.Drawing.Point(95, 272)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(46, 13)
        Me.lblLastUpdated.TabIndex = 36
        Me.lblLastUpdated.Text = "Label21"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(90, 18)
        Me.txtContact.MaxLength = 100
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(205, 22)
        Me.txtContact.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 272)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 13)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "Last Updated:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Contact:"
        '
        'pbPrices
        '
        Me.pbPrices.Controls.Add(Me.flxItemVendors)
        Me.pbPrices.Controls.Add(Me.tbarPrices)
        Me.pbPrices.Location = New System.Drawing.Point(4, 22)
        Me.pbPrices.Name = "pbPrices"
        Me.pbPrices.Padding = New System.Windows.Forms.Padding(3)
        Me.pbPrices.Size = New System.Drawing.Size(929, 353)
        Me.pbPrices.TabIndex = 10
        Me.pbPrices.Text = "Item Pricing"
        Me.pbPrices.UseVisualStyleBackColor = True
        '
        'flxItemVendors
        '
        Me.flxItemVendors.AllowDelete = True
        Me.flxItemVendors.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemVendors.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemVendors.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemVendors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemVendors.ColumnInfo = resources.GetString("flxItemVendors.ColumnInfo")
        Me.flxItemVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemVendors.ExtendLastCol = True
        Me.flxItemVendors.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxItemVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemVendors.Location = New System.Drawing.Point(3, 28)
        Me.flxItemVendors.Name = "flxItemVendors"
        Me.flxItemVendors.Rows.Count = 1
        Me.flxItemVendors.Rows.DefaultSize = 21
        Me.flxItemVendors.Size = New System.Drawing.Size(923, 322)
        Me.flxItemVendors.StyleInfo = resources.GetString("flxItemVendors.StyleInfo")
        Me.flxItemVendors.TabIndex = 10
        Me.flxItemVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tbarPrices
        '
        Me.tbarPrices.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarPrices.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarPrices.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarPrices.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPriceNew, Me.ToolStripSeparator1, Me.btnPriceDelete})
        Me.tbarPrices.Location = New System.Drawing.Point(3, 3)
        Me.tbarPrices.Name = "tbarPrices"
        Me.tbarPrices.Size = New System.Drawing.Size(923, 25)
        Me.tbarPrices.TabIndex = 9
        Me.tbarPrices.Text = "ToolStrip2"
        '
        'btnPriceNew
        '
        Me.btnPriceNew.Image = My.Resources.Resources._New
        Me.btnPriceNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPriceNew.Name = "btnPriceNew"
        Me.btnPriceNew.Size = New System.Drawing.Size(51, 22)
        Me.btnPriceNew.Text = "New"
        Me.btnPriceNew.ToolTipText = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPriceDelete
        '
        Me.btnPriceDelete.Image = My.Resources.Resources.Delete
        Me.btnPriceDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPriceDelete.Name = "btnPriceDelete"
        Me.btnPriceDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnPriceDelete.Text = "Delete"
        Me.btnPriceDelete.ToolTipText = "Delete"
        '
        'tpgContacts
        '
        Me.tpgContacts.Controls.Add(Me.lvwContacts)
        Me.tpgContacts.Controls.Add(Me.tbarContacts)
        Me.tpgContacts.Location = New System.Drawing.Point(4, 22)
        Me.tpgContacts.Name = "tpgContacts"
        Me.tpgContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgContacts.Size = New System.Drawing.Size(929, 353)
        Me.tpgContacts.TabIndex = 9
        Me.tpgContacts.Text = "Contacts"
        Me.tpgContacts.UseVisualStyleBackColor = True
        '
        'lvwContacts
        '
        Me.lvwContacts.AllowDrop = True
        Me.lvwContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader14})
        Me.lvwContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwContacts.FullRowSelect = True
        Me.lvwContacts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwContacts.HideSelection = False
        Me.lvwContacts.Location = New System.Drawing.Point(3, 28)
        Me.lvwContacts.Name = "lvwContacts"
        Me.lvwContacts.Size = New System.Drawing.Size(923, 322)
        Me.lvwContacts.SmallImageList = Me.imgFiles
        Me.lvwContacts.TabIndex = 4
        Me.lvwContacts.UseCompatibleStateImageBehavior = False
        Me.lvwContacts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.DisplayIndex = 6
        Me.ColumnHeader15.Width = 10
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.DisplayIndex = 0
        Me.ColumnHeader5.Text = "Name"
        Me.ColumnHeader5.Width = 112
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.DisplayIndex = 1
        Me.ColumnHeader6.Text = "Job Title"
        Me.ColumnHeader6.Width = 140
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.DisplayIndex = 2
        Me.ColumnHeader7.Text = "Email"
        Me.ColumnHeader7.Width = 134
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.DisplayIndex = 3
        Me.ColumnHeader8.Text = "Telephone No."
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 114
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.DisplayIndex = 4
        Me.ColumnHeader9.Text = "Fax No."
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 92
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.DisplayIndex = 5
        Me.ColumnHeader14.Text = "Mobile No."
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 102
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'tbarContacts
        '
        Me.tbarContacts.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarContacts.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarContacts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnContactAdd, Me.btnContactEdit, Me.ToolStripSeparator5, Me.btnContactDelete})
        Me.tbarContacts.Location = New System.Drawing.Point(3, 3)
        Me.tbarContacts.Name = "tbarContacts"
        Me.tbarContacts.Size = New System.Drawing.Size(923, 25)
        Me.tbarContacts.TabIndex = 3
        Me.tbarContacts.Text = "ToolStrip2"
        '
        'btnContactAdd
        '
        Me.btnContactAdd.Image = My.Resources.Resources._New
        Me.btnContactAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactAdd.Name = "btnContactAdd"
        Me.btnContactAdd.Size = New System.Drawing.Size(51, 22)
        Me.btnContactAdd.Text = "New"
        Me.btnContactAdd.ToolTipText = "New"
        '
        'btnContactEdit
        '
        Me.btnContactEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnContactEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactEdit.Name = "btnContactEdit"
        Me.btnContactEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnContactEdit.Text = "Edit"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnContactDelete
        '
        Me.btnContactDelete.Image = My.Resources.Resources.Delete
        Me.btnContactDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactDelete.Name = "btnContactDelete"
        Me.btnContactDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnContactDelete.Text = "Delete"
        Me.btnContactDelete.ToolTipText = "Delete"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.grpPrepaymentAcc)
        Me.TabPage2.Controls.Add(Me.grpAccPayables)
        Me.TabPage2.Controls.Add(Me.gbxBuyer)
        Me.TabPage2.Controls.Add(Me.gbxInvWorkflow)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.gbxTenderTypes)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.gbxDepartments)
        Me.TabPage2.Controls.Add(Me.gbxCurrency)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(929, 353)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtDocPassword)
        Me.GroupBox13.Location = New System.Drawing.Point(689, 15)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(225, 53)
        Me.GroupBox13.TabIndex = 17
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Document Password"
        '
        'txtDocPassword
        '
        Me.txtDocPassword.Location = New System.Drawing.Point(19, 19)
        Me.txtDocPassword.Name = "txtDocPassword"
        Me.txtDocPassword.Size = New System.Drawing.Size(197, 22)
        Me.txtDocPassword.TabIndex = 0
        '
        'grpPrepaymentAcc
        '
        Me.grpPrepaymentAcc.Controls.Add(Me.cmdFindPrePayc)
        Me.grpPrepaymentAcc.Controls.Add(Me.txtDescPrePayc)
        Me.grpPrepaymentAcc.Controls.Add(Me.txtAcctPrePayc)
        Me.grpPrepaymentAcc.Location = New System.Drawing.Point(476, 251)
        Me.grpPrepaymentAcc.Name = "grpPrepaymentAcc"
        Me.grpPrepaymentAcc.Size = New System.Drawing.Size(358, 53)
        Me.grpPrepaymentAcc.TabIndex = 11
        Me.grpPrepaymentAcc.TabStop = False
        Me.grpPrepaymentAcc.Text = "Prepayment Account"
        '
        'cmdFindPrePayc
        '
        Me.cmdFindPrePayc.Image = CType(resources.GetObject("cmdFindPrePayc.Image"), System.Drawing.Image)
        Me.cmdFindPrePayc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPrePayc.Location = New System.Drawing.Point(312, 20)
        Me.cmdFindPrePayc.Name = "cmdFindPrePayc"
        Me.cmdFindPrePayc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPrePayc.TabIndex = 15
        Me.cmdFindPrePayc.UseVisualStyleBackColor = True
        '
        'txtDescPrePayc
        '
        Me.txtDescPrePayc.Location = New System.Drawing.Point(136, 20)
        Me.txtDescPrePayc.Name = "txtDescPrePayc"
        Me.txtDescPrePayc.ReadOnly = True
        Me.txtDescPrePayc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescPrePayc.TabIndex = 17
        Me.txtDescPrePayc.TabStop = False
        '
        'txtAcctPrePayc
        '
        Me.txtAcctPrePayc.Location = New System.Drawing.Point(7, 20)
        Me.txtAcctPrePayc.Name = "txtAcctPrePayc"
        Me.txtAcctPrePayc.ReadOnly = True
        Me.txtAcctPrePayc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctPrePayc.TabIndex = 16
        Me.txtAcctPrePayc.TabStop = False
        '
        'grpAccPayables
        '
        Me.grpAccPayables.Controls.Add(Me.txtAcctAPc)
        Me.grpAccPayables.Controls.Add(Me.txtDescAPc)
        Me.grpAccPayables.Controls.Add(Me.cmdFindAPc)
        Me.grpAccPayables.Location = New System.Drawing.Point(476, 192)
        Me.grpAccPayables.Name = "grpAccPayables"
        Me.grpAccPayables.Size = New System.Drawing.Size(358, 53)
        Me.grpAccPayables.TabIndex = 10
        Me.grpAccPayables.TabStop = False
        Me.grpAccPayables.Text = "Accounts Payable Account"
        '
        'txtAcctAPc
        '
        Me.txtAcctAPc.Location = New System.Drawing.Point(6, 20)
        Me.txtAcctAPc.Name = "txtAcctAPc"
        Me.txtAcctAPc.ReadOnly = True
        Me.txtAcctAPc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAPc.TabIndex = 14
        Me.txtAcctAPc.TabStop = False
        '
        'txtDescAPc
        '
        Me.txtDescAPc.Location = New System.Drawing.Point(135, 20)
        Me.txtDescAPc.Name = "txtDescAPc"
        Me.txtDescAPc.ReadOnly = True
        Me.txtDescAPc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAPc.TabIndex = 15
        Me.txtDescAPc.TabStop = False
        '
        'cmdFindAPc
        '
        Me.cmdFindAPc.Image = CType(resources.GetObject("cmdFindAPc.Image"), System.Drawing.Image)
        Me.cmdFindAPc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAPc.Location = New System.Drawing.Point(311, 20)
        Me.cmdFindAPc.Name = "cmdFindAPc"
        Me.cmdFindAPc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAPc.TabIndex = 13
        Me.cmdFindAPc.UseVisualStyleBackColor = True
        '
        'gbxBuyer
        '
        Me.gbxBuyer.Controls.Add(Me.cboBuyer)
        Me.gbxBuyer.Location = New System.Drawing.Point(476, 133)
        Me.gbxBuyer.Name = "gbxBuyer"
        Me.gbxBuyer.Size = New System.Drawing.Size(207, 53)
        Me.gbxBuyer.TabIndex = 9
        Me.gbxBuyer.TabStop = False
        Me.gbxBuyer.Text = "Buyer"
        '
        'cboBuyer
        '
        Me.cboBuyer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBuyer.FormattingEnabled = True
        Me.cboBuyer.Location = New System.Drawing.Point(19, 19)
        Me.cboBuyer.Name = "cboBuyer"
        Me.cboBuyer.Size = New System.Drawing.Size(172, 21)
        Me.cboBuyer.TabIndex = 0
        '
        'gbxInvWorkflow
        '
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowPO)
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowGRV)
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowNew)
        Me.gbxInvWorkflow.Location = New System.Drawing.Point(476, 15)
        Me.gbxInvWorkflow.Name = "gbxInvWorkflow"
        Me.gbxInvWorkflow.Size = New System.Drawing.Size(207, 112)
        Me.gbxInvWorkflow.TabIndex = 8
        Me.gbxInvWorkflow.TabStop = False
        Me.gbxInvWorkflow.Text = "Create #Vend# Invoice Methods"
        '
        'chkInvWorkflowPO
        '
        Me.chkInvWorkflowPO.AutoSize = True
        Me.chkInvWorkflowPO.Location = New System.Drawing.Point(19, 67)
        Me.chkInvWorkflowPO.Name = "chkInvWorkflowPO"
        Me.chkInvWorkflowPO.Size = New System.Drawing.Size(175, 17)
        Me.chkInvWorkflowPO.TabIndex = 2
        Me.chkInvWorkflowPO.Text = "Convert from Purchase Order"
        Me.chkInvWorkflowPO.UseVisualStyleBackColor = True
        '
        'chkInvWorkflowGRV
        '
        Me.chkInvWorkflowGRV.AutoSize = True
        Me.chkInvWorkflowGRV.Location = New System.Drawing.Point(19, 44)
        Me.chkInvWorkflowGRV.Name = "chkInvWorkflowGRV"
        Me.chkInvWorkflowGRV.Size = New System.Drawing.Size(118, 17)
        Me.chkInvWorkflowGRV.TabIndex = 1
        Me.chkInvWorkflowGRV.Text = "Convert from GRV"
        Me.chkInvWorkflowGRV.UseVisualStyleBackColor = True
        '
        'chkInvWorkflowNew
        '
        Me.chkInvWorkflowNew.AutoSize = True
        Me.chkInvWorkflowNew.Location = New System.Drawing.Point(19, 21)
        Me.chkInvWorkflowNew.Name = "chkInvWorkflowNew"
        Me.chkInvWorkflowNew.Size = New System.Drawing.Size(124, 17)
        Me.chkInvWorkflowNew.TabIndex = 0
        Me.chkInvWorkflowNew.Text = "Create New Invoice"
        Me.chkInvWorkflowNew.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nudTradeDiscPerc)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Location = New System.Drawing.Point(260, 133)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(210, 53)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Trade Discount"
        '
        'nudTradeDiscPerc
        '
        Me.nudTradeDiscPerc.BackColor = System.Drawing.SystemColors.Window
        Me.nudTradeDiscPerc.DecimalPlaces = 2
        Me.nudTradeDiscPerc.Location = New System.Drawing.Point(19, 19)
        Me.nudTradeDiscPerc.Name = "nudTradeDiscPerc"
        Me.nudTradeDiscPerc.Size = New System.Drawing.Size(75, 22)
        Me.nudTradeDiscPerc.TabIndex = 0
        Me.nudTradeDiscPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(94, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "%"
        '
        'gbxTenderTypes
        '
        Me.gbxTenderTypes.Controls.Add(Me.cboTenderTypes)
        Me.gbxTenderTypes.Location = New System.Drawing.Point(260, 15)
        Me.gbxTenderTypes.Name = "gbxTenderTypes"
        Me.gbxTenderTypes.Size = New System.Drawing.Size(210, 53)
        Me.gbxTenderTypes.TabIndex = 1
        Me.gbxTenderTypes.TabStop = False
        Me.gbxTenderTypes.Text = "Default Tender Types"
        '
        'cboTenderTypes
        '
        Me.cboTenderTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenderTypes.DropDownWidth = 280
        Me.cboTenderTypes.FormattingEnabled = True
        Me.cboTenderTypes.Items.AddRange(New Object() {"On Account", "Cash", "Cheque", "EFT", "Credit Card"})
        Me.cboTenderTypes.Location = New System.Drawing.Point(19, 19)
        Me.cboTenderTypes.MaxDropDownItems = 20
        Me.cboTenderTypes.Name = "cboTenderTypes"
        Me.cboTenderTypes.Size = New System.Drawing.Size(172, 21)
        Me.cboTenderTypes.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblCategoryReq)
        Me.GroupBox5.Controls.Add(Me.cboCategory)
        Me.GroupBox5.Controls.Add(Me.cmdCategory)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 74)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(241, 53)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Category"
        '
        'lblCategoryReq
        '
        Me.lblCategoryReq.AutoSize = True
        Me.lblCategoryReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoryReq.ForeColor = System.Drawing.Color.Red
        Me.lblCategoryReq.Location = New System.Drawing.Point(4, 17)
        Me.lblCategoryReq.Name = "lblCategoryReq"
        Me.lblCategoryReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCategoryReq.TabIndex = 2
        Me.lblCategoryReq.Text = "*"
        Me.lblCategoryReq.Visible = False
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.DropDownWidth = 280
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(19, 19)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(172, 21)
        Me.cboCategory.TabIndex = 0
        '
        'cmdCategory
        '
        Me.cmdCategory.Image = CType(resources.GetObject("cmdCategory.Image"), System.Drawing.Image)
        Me.cmdCategory.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCategory.Location = New System.Drawing.Point(197, 19)
        Me.cmdCategory.Name = "cmdCategory"
        Me.cmdCategory.Size = New System.Drawing.Size(27, 21)
        Me.cmdCategory.TabIndex = 1
        Me.cmdCategory.UseVisualStyleBackColor = True
        '
        'gbxDepartments
        '
        Me.gbxDepartments.Controls.Add(Me.lblDepartmentReq)
        Me.gbxDepartments.Controls.Add(Me.cboDepartment)
        Me.gbxDepartments.Location = New System.Drawing.Point(13, 133)
        Me.gbxDepartments.Name = "gbxDepartments"
        Me.gbxDepartments.Size = New System.Drawing.Size(241, 53)
        Me.gbxDepartments.TabIndex = 4
        Me.gbxDepartments.TabStop = False
        Me.gbxDepartments.Text = "Department"
        '
        'lblDepartmentReq
        '
        Me.lblDepartmentReq.AutoSize = True
        Me.lblDepartmentReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartmentReq.ForeColor = System.Drawing.Color.Red
        Me.lblDepartmentReq.Location = New System.Drawing.Point(4, 17)
        Me.lblDepartmentReq.Name = "lblDepartmentReq"
        Me.lblDepartmentReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDepartmentReq.TabIndex = 1
        Me.lblDepartmentReq.Text = "*"
        Me.lblDepartmentReq.Visible = False
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 280
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(19, 19)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(205, 21)
        Me.cboDepartment.TabIndex = 0
        '
        'gbxCurrency
        '
        Me.gbxCurrency.Controls.Add(Me.lblCurrencyReq)
        Me.gbxCurrency.Controls.Add(Me.cboCurrency)
        Me.gbxCurrency.Location = New System.Drawing.Point(260, 74)
        Me.gbxCurrency.Name = "gbxCurrency"
        Me.gbxCurrency.Size = New System.Drawing.Size(210, 53)
        Me.gbxCurrency.TabIndex = 3
        Me.gbxCurrency.TabStop = False
        Me.gbxCurrency.Text = "Currency"
        '
        'lblCurrencyReq
        '
        Me.lblCurrencyReq.AutoSize = True
        Me.lblCurrencyReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrencyReq.ForeColor = System.Drawing.Color.Red
        Me.lblCurrencyReq.Location = New System.Drawing.Point(4, 17)
        Me.lblCurrencyReq.Name = "lblCurrencyReq"
        Me.lblCurrencyReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCurrencyReq.TabIndex = 1
        Me.lblCurrencyReq.Text = "*"
        Me.lblCurrencyReq.Visible = False
        '
        'cboCurrency
        '
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrency.DropDownWidth = 280
        Me.cboCurrency.FormattingEnabled = True
        Me.cboCurrency.Location = New System.Drawing.Point(19, 19)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(172, 21)
        Me.cboCurrency.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gbxWithholdTax)
        Me.TabPage3.Controls.Add(Me.lblTaxReq)
        Me.TabPage3.Controls.Add(Me.cmdRemove)
        Me.TabPage3.Controls.Add(Me.cmdAdd)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.lstExempt)
        Me.TabPage3.Controls.Add(Me.cboTaxCodeHidden)
        Me.TabPage3.Controls.Add(Me.cboTaxCode)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(929, 353)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Taxes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gbxWithholdTax
        '
        Me.gbxWithholdTax.Controls.Add(Me.pnlWithholdTax)
        Me.gbxWithholdTax.Location = New System.Drawing.Point(10, 154)
        Me.gbxWithholdTax.Name = "gbxWithholdTax"
        Me.gbxWithholdTax.Size = New System.Drawing.Size(551, 189)
        Me.gbxWithholdTax.TabIndex = 38
        Me.gbxWithholdTax.TabStop = False
        Me.gbxWithholdTax.Text = "Withhold Tax Setup"
        '
        'pnlWithholdTax
        '
        Me.pnlWithholdTax.Controls.Add(Me.Label27)
        Me.pnlWithholdTax.Controls.Add(Me.pnlWithholdTaxSetup)
        Me.pnlWithholdTax.Controls.Add(Me.chkWithHoldTax)
        Me.pnlWithholdTax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWithholdTax.Location = New System.Drawing.Point(3, 18)
        Me.pnlWithholdTax.Name = "pnlWithholdTax"
        Me.pnlWithholdTax.Size = New System.Drawing.Size(545, 168)
        Me.pnlWithholdTax.TabIndex = 37
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(146, 13)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "Withhold Tax on Payments:"
        '
        'pnlWithholdTaxSetup
        '
        Me.pnlWithholdTaxSetup.Controls.Add(Me.lblWTTaxReq)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.cmdWTRemove)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.cmdWTAdd)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.Label30)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.lstWTExempt)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.cboWTTaxCodeHidden)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.cboWTTaxCode)
        Me.pnlWithholdTaxSetup.Controls.Add(Me.Label31)
        Me.pnlWithholdTaxSetup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWithholdTaxSetup.Enabled = False
        Me.pnlWithholdTaxSetup.Location = New System.Drawing.Point(0, 25)
        Me.pnlWithholdTaxSetup.Name = "pnlWithholdTaxSetup"
        Me.pnlWithholdTaxSetup.Size = New System.Drawing.Size(545, 143)
        Me.pnlWithholdTaxSetup.TabIndex = 0
        '
        'lblWTTaxReq
        '
        Me.lblWTTaxReq.AutoSize = True
        Me.lblWTTaxReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWTTaxReq.ForeColor = System.Drawing.Color.Red
        Me.lblWTTaxReq.Location = New System.Drawing.Point(3, 13)
        Me.lblWTTaxReq.Name = "lblWTTaxReq"
        Me.lblWTTaxReq.Size = New System.Drawing.Size(12, 13)
        Me.lblWTTaxReq.TabIndex = 39
        Me.lblWTTaxReq.Text = "*"
        Me.lblWTTaxReq.Visible = False
        '
        'cmdWTRemove
        '
        Me.cmdWTRemove.Location = New System.Drawing.Point(233, 70)
        Me.cmdWTRemove.Name = "cmdWTRemove"
        Me.cmdWTRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdWTRemove.TabIndex = 14
        Me.cmdWTRemove.Text = "Remove"
        Me.cmdWTRemove.UseVisualStyleBackColor = True
        '
        'cmdWTAdd
        '
        Me.cmdWTAdd.Location = New System.Drawing.Point(233, 41)
        Me.cmdWTAdd.Name = "cmdWTAdd"
        Me.cmdWTAdd.Size = New System.Drawing.Size(61, 23)
        Me.cmdWTAdd.TabIndex = 13
        Me.cmdWTAdd.Text = "Add"
        Me.cmdWTAdd.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(21, 37)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(69, 13)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "Exemptions:"
        '
        'lstWTExempt
        '
        Me.lstWTExempt.FormattingEnabled = True
        Me.lstWTExempt.Location = New System.Drawing.Point(107, 37)
        Me.lstWTExempt.Name = "lstWTExempt"
        Me.lstWTExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstWTExempt.TabIndex = 12
        '
        'cboWTTaxCodeHidden
        '
        Me.cboWTTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCodeHidden.FormattingEnabled = True
        Me.cboWTTaxCodeHidden.Location = New System.Drawing.Point(353, 10)
        Me.cboWTTaxCodeHidden.Name = "cboWTTaxCodeHidden"
        Me.cboWTTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboWTTaxCodeHidden.TabIndex = 10
        Me.cboWTTaxCodeHidden.Visible = False
        '
        'cboWTTaxCode
        '
        Me.cboWTTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTTaxCode.FormattingEnabled = True
        Me.cboWTTaxCode.Location = New System.Drawing.Point(107, 10)
        Me.cboWTTaxCode.Name = "cboWTTaxCode"
        Me.cboWTTaxCode.Size = New System.Drawing.Size(240, 21)
        Me.cboWTTaxCode.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(21, 13)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(56, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Tax Code:"
        '
        'chkWithHoldTax
        '
        Me.chkWithHoldTax.AutoSize = True
        Me.chkWithHoldTax.Location = New System.Drawing.Point(158, 5)
        Me.chkWithHoldTax.Name = "chkWithHoldTax"
        Me.chkWithHoldTax.Size = New System.Drawing.Size(15, 14)
        Me.chkWithHoldTax.TabIndex = 36
        Me.chkWithHoldTax.UseVisualStyleBackColor = True
        '
        'lblTaxReq
        '
        Me.lblTaxReq.AutoSize = True
        Me.lblTaxReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxReq.ForeColor = System.Drawing.Color.Red
        Me.lblTaxReq.Location = New System.Drawing.Point(7, 18)
        Me.lblTaxReq.Name = "lblTaxReq"
        Me.lblTaxReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTaxReq.TabIndex = 32
        Me.lblTaxReq.Text = "*"
        Me.lblTaxReq.Visible = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(242, 81)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdRemove.TabIndex = 4
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(242, 52)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(61, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Exemptions:"
        '
        'lstExempt
        '
        Me.lstExempt.FormattingEnabled = True
        Me.lstExempt.Location = New System.Drawing.Point(116, 53)
        Me.lstExempt.Name = "lstExempt"
        Me.lstExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstExempt.TabIndex = 2
        '
        'cboTaxCodeHidden
        '
        Me.cboTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeHidden.FormattingEnabled = True
        Me.cboTaxCodeHidden.Location = New System.Drawing.Point(362, 15)
        Me.cboTaxCodeHidden.Name = "cboTaxCodeHidden"
        Me.cboTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboTaxCodeHidden.TabIndex = 1
        Me.cboTaxCodeHidden.Visible = False
        '
        'cboTaxCode
        '
        Me.cboTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCode.FormattingEnabled = True
        Me.cboTaxCode.Location = New System.Drawing.Point(116, 15)
        Me.cboTaxCode.Name = "cboTaxCode"
        Me.cboTaxCode.Size = New System.Drawing.Size(240, 21)
        Me.cboTaxCode.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Default Tax Code:"
        '
        'tpgHistory
        '
        Me.tpgHistory.Controls.Add(Me.lblForeign)
        Me.tpgHistory.Controls.Add(Me.nudHistoryAmountF)
        Me.tpgHistory.Controls.Add(Me.lblTotalF)
        Me.tpgHistory.Controls.Add(Me.lblTotal)
        Me.tpgHistory.Controls.Add(Me.Label24)
        Me.tpgHistory.Controls.Add(Me.lvwHistory)
        Me.tpgHistory.Controls.Add(Me.cmdDeleteHistory)
        Me.tpgHistory.Controls.Add(Me.cmdAddHistory)
        Me.tpgHistory.Controls.Add(Me.Label21)
        Me.tpgHistory.Controls.Add(Me.nudHistoryAmount)
        Me.tpgHistory.Controls.Add(Me.Label22)
        Me.tpgHistory.Controls.Add(Me.dtpHistoryDate)
        Me.tpgHistory.Controls.Add(Me.txtHistoryInvNumber)
        Me.tpgHistory.Controls.Add(Me.Label23)
        Me.tpgHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpgHistory.Name = "tpgHistory"
        Me.tpgHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHistory.Size = New System.Drawing.Size(929, 353)
        Me.tpgHistory.TabIndex = 5
        Me.tpgHistory.Text = "History"
        Me.tpgHistory.UseVisualStyleBackColor = True
        '
        'lblForeign
        '
        Me.lblForeign.AutoSize = True
        Me.lblForeign.Location = New System.Drawing.Point(15, 94)
        Me.lblForeign.Name = "lblForeign"
        Me.lblForeign.Size = New System.Drawing.Size(50, 13)
        Me.lblForeign.TabIndex = 13
        Me.lblForeign.Text = "Foreign:"
        '
        'nudHistoryAmountF
        '
        Me.nudHistoryAmountF.DecimalPlaces = 2
        Me.nudHistoryAmountF.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudHistoryAmountF.Location = New System.Drawing.Point(76, 92)
        Me.nudHistoryAmountF.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHistoryAmountF.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudHistoryAmountF.Name = "nudHistoryAmountF"
        Me.nudHistoryAmountF.Size = New System.Drawing.Size(148, 22)
        Me.nudHistoryAmountF.TabIndex = 3
        Me.nudHistoryAmountF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHistoryAmountF.ThousandsSeparator = True
        '
        'lblTotalF
        '
        Me.lblTotalF.Location = New System.Drawing.Point(495, 212)
        Me.lblTotalF.Name = "lblTotalF"
        Me.lblTotalF.Size = New System.Drawing.Size(116, 13)
        Me.lblTotalF.TabIndex = 9
        Me.lblTotalF.Text = "0.00"
        Me.lblTotalF.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(373, 212)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(116, 13)
        Me.lblTotal.TabIndex = 8
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(325, 212)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Total:"
        '
        'lvwHistory
        '
        Me.lvwHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.Location = New System.Drawing.Point(230, 14)
        Me.lvwHistory.MultiSelect = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.ShowGroups = False
        Me.lvwHistory.Size = New System.Drawing.Size(416, 195)
        Me.lvwHistory.TabIndex = 6
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Invoice"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Foreign Amount"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 100
        '
        'cmdDeleteHistory
        '
        Me.cmdDeleteHistory.Location = New System.Drawing.Point(167, 118)
        Me.cmdDeleteHistory.Name = "cmdDeleteHistory"
        Me.cmdDeleteHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdDeleteHistory.TabIndex = 5
        Me.cmdDeleteHistory.Text = "Delete"
        Me.cmdDeleteHistory.UseVisualStyleBackColor = True
        '
        'cmdAddHistory
        '
        Me.cmdAddHistory.Location = New System.Drawing.Point(104, 118)
        Me.cmdAddHistory.Name = "cmdAddHistory"
        Me.cmdAddHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdAddHistory.TabIndex = 4
        Me.cmdAddHistory.Text = "Add"
        Me.cmdAddHistory.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "Amount:"
        '
        'nudHistoryAmount
        '
        Me.nudHistoryAmount.DecimalPlaces = 2
        Me.nudHistoryAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudHistoryAmount.Location = New System.Drawing.Point(76, 66)
        Me.nudHistoryAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHistoryAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudHistoryAmount.Name = "nudHistoryAmount"
        Me.nudHistoryAmount.Size = New System.Drawing.Size(148, 22)
        Me.nudHistoryAmount.TabIndex = 2
        Me.nudHistoryAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHistoryAmount.ThousandsSeparator = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 13)
        Me.Label22.TabIndex = 11
        Me.Label22.Text = "Date:"
        '
        'dtpHistoryDate
        '
        Me.dtpHistoryDate.Location = New System.Drawing.Point(76, 40)
        Me.dtpHistoryDate.Name = "dtpHistoryDate"
        Me.dtpHistoryDate.Size = New System.Drawing.Size(148, 22)
        Me.dtpHistoryDate.TabIndex = 1
        '
        'txtHistoryInvNumber
        '
        Me.txtHistoryInvNumber.Location = New System.Drawing.Point(76, 14)
        Me.txtHistoryInvNumber.MaxLength = 50
        Me.txtHistoryInvNumber.Name = "txtHistoryInvNumber"
        Me.txtHistoryInvNumber.Size = New System.Drawing.Size(148, 22)
        Me.txtHistoryInvNumber.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 13)
        Me.Label23.TabIndex = 10
        Me.Label23.Text = "Invoice #:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtField12)
        Me.TabPage4.Controls.Add(Me.txtField7)
        Me.TabPage4.Controls.Add(Me.lblField12)
        Me.TabPage4.Controls.Add(Me.lblField7)
        Me.TabPage4.Controls.Add(Me.txtField11)
        Me.TabPage4.Controls.Add(Me.lblField8)
        Me.TabPage4.Controls.Add(Me.lblField11)
        Me.TabPage4.Controls.Add(Me.txtField8)
        Me.TabPage4.Controls.Add(Me.txtField10)
        Me.TabPage4.Controls.Add(Me.lblField9)
        Me.TabPage4.Controls.Add(Me.lblField10)
        Me.TabPage4.Controls.Add(Me.txtField9)
        Me.TabPage4.Controls.Add(Me.txtField6)
        Me.TabPage4.Controls.Add(Me.txtField1)
        Me.TabPage4.Controls.Add(Me.lblField6)
        Me.TabPage4.Controls.Add(Me.lblField1)
        Me.TabPage4.Controls.Add(Me.txtField5)
        Me.TabPage4.Controls.Add(Me.lblField2)
        Me.TabPage4.Controls.Add(Me.lblField5)
        Me.TabPage4.Controls.Add(Me.txtField2)
        Me.TabPage4.Controls.Add(Me.txtField4)
        Me.TabPage4.Controls.Add(Me.lblField3)
        Me.TabPage4.Controls.Add(Me.lblField4)
        Me.TabPage4.Controls.Add(Me.txtField3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(929, 353)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Optional Fields"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtField12
        '
        Me.txtField12.Location = New System.Drawing.Point(455, 148)
        Me.txtField12.MaxLength = 100
        Me.txtField12.Name = "txtField12"
        Me.txtField12.Size = New System.Drawing.Size(180, 22)
        Me.txtField12.TabIndex = 17
        '
        'txtField7
        '
        Me.txtField7.Location = New System.Drawing.Point(455, 18)
        Me.txtField7.MaxLength = 100
        Me.txtField7.Name = "txtField7"
        Me.txtField7.Size = New System.Drawing.Size(180, 22)
        Me.txtField7.TabIndex = 12
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(335, 151)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 23
        Me.lblField12.Text = "Field 12:"
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(335, 21)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 18
        Me.lblField7.Text = "Field 7:"
        '
        'txtField11
        '
        Me.txtField11.Location = New System.Drawing.Point(455, 122)
        Me.txtField11.MaxLength = 100
        Me.txtField11.Name = "txtField11"
        Me.txtField11.Size = New System.Drawing.Size(180, 22)
        Me.txtField11.TabIndex = 16
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(335, 47)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 19
        Me.lblField8.Text = "Field 8:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(335, 125)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 22
        Me.lblField11.Text = "Field 11:"
        '
        'txtField8
        '
        Me.txtField8.Location = New System.Drawing.Point(455, 44)
        Me.txtField8.MaxLength = 100
        Me.txtField8.Name = "txtField8"
        Me.txtField8.Size = New System.Drawing.Size(180, 22)
        Me.txtField8.TabIndex = 13
        '
        'txtField10
        '
        Me.txtField10.Location = New System.Drawing.Point(455, 96)
        Me.txtField10.MaxLength = 100
        Me.txtField10.Name = "txtField10"
        Me.txtField10.Size = New System.Drawing.Size(180, 22)
        Me.txtField10.TabIndex = 15
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(335, 73)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 20
        Me.lblField9.Text = "Field 9:"
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(335, 99)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 21
        Me.lblField10.Text = "Field 10:"
        '
        'txtField9
        '
        Me.txtField9.Location = New System.Drawing.Point(455, 70)
        Me.txtField9.MaxLength = 100
        Me.txtField9.Name = "txtField9"
        Me.txtField9.Size = New System.Drawing.Size(180, 22)
        Me.txtField9.TabIndex = 14
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(127, 148)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(180, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(127, 18)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(180, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(7, 151)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(7, 21)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(127, 122)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(180, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(7, 47)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(7, 125)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(127, 44)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(180, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(127, 96)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(180, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(7, 73)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(7, 99)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(127, 70)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(180, 22)
        Me.txtField3.TabIndex = 2
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(929, 353)
        Me.tpgTrends.TabIndex = 6
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(923, 347)
        Me.C1Chart1.TabIndex = 3
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(929, 353)
        Me.tpgFiles.TabIndex = 7
        Me.tpgFiles.Text = "Files"
        Me.tpgFiles.UseVisualStyleBackColor = True
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(3, 28)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(923, 322)
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.TabIndex = 2
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 175
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 90
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 90
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(3, 3)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(923, 25)
        Me.tbarFiles.TabIndex = 1
        Me.tbarFiles.Text = "ToolStrip2"
        '
        'btnFAdd
        '
        Me.btnFAdd.Image = My.Resources.Resources.Add
        Me.btnFAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.ToolTipText = "Add Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFExtract
        '
        Me.btnFExtract.Image = My.Resources.Resources.Arrow_Up
        Me.btnFExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Size = New System.Drawing.Size(63, 22)
        Me.btnFExtract.Text = "Extract"
        Me.btnFExtract.ToolTipText = "Extract Files"
        '
        'btnFEject
        '
        Me.btnFEject.Image = My.Resources.Resources.Export
        Me.btnFEject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Size = New System.Drawing.Size(52, 22)
        Me.btnFEject.Text = "Eject"
        Me.btnFEject.ToolTipText = "Extract & Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnFDelete
        '
        Me.btnFDelete.Image = My.Resources.Resources.Delete
        Me.btnFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFDelete.Text = "Delete"
        Me.btnFDelete.ToolTipText = "Delete Files"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(84, 22)
        Me.btnFEncryption.Text = "Encryption"
        Me.btnFEncryption.ToolTipText = "Use 256bit AES Encryption"
        '
        'lblFPassword
        '
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Size = New System.Drawing.Size(60, 22)
        Me.lblFPassword.Text = "Password:"
        Me.lblFPassword.Visible = False
        '
        'txtFPassword
        '
        Me.txtFPassword.Name = "txtFPassword"
        Me.txtFPassword.Size = New System.Drawing.Size(100, 25)
        Me.txtFPassword.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtNotes)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(929, 353)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Notes"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(923, 347)
        Me.txtNotes.TabIndex = 1
        '
        'tpgECommerce
        '
        Me.tpgECommerce.Controls.Add(Me.chkDisableECommerce)
        Me.tpgECommerce.Controls.Add(Me.tcECom)
        Me.tpgECommerce.Location = New System.Drawing.Point(4, 22)
        Me.tpgECommerce.Name = "tpgECommerce"
        Me.tpgECommerce.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgECommerce.Size = New System.Drawing.Size(929, 353)
        Me.tpgECommerce.TabIndex = 8
        Me.tpgECommerce.Text = "eCommerce"
        Me.tpgECommerce.UseVisualStyleBackColor = True
        '
        'chkDisableECommerce
        '
        Me.chkDisableECommerce.AutoSize = True
        Me.chkDisableECommerce.Location = New System.Drawing.Point(8, 8)
        Me.chkDisableECommerce.Name = "chkDisableECommerce"
        Me.chkDisableECommerce.Size = New System.Drawing.Size(126, 17)
        Me.chkDisableECommerce.TabIndex = 17
        Me.chkDisableECommerce.Text = "Disable eCommerce"
        Me.chkDisableECommerce.UseVisualStyleBackColor = True
        '
        'tcECom
        '
        Me.tcECom.Controls.Add(Me.tpSettings)
        Me.tcECom.Controls.Add(Me.tpSynchronize)
        Me.tcECom.Location = New System.Drawing.Point(8, 31)
        Me.tcECom.Name = "tcECom"
        Me.tcECom.SelectedIndex = 0
        Me.tcECom.Size = New System.Drawing.Size(716, 308)
        Me.tcECom.TabIndex = 16
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.gbxECOMSettings)
        Me.tpSettings.Controls.Add(Me.gbxECOMSync)
        Me.tpSettings.Controls.Add(Me.gbxCustDetails)
        Me.tpSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSettings.Size = New System.Drawing.Size(708, 282)
        Me.tpSettings.TabIndex = 0
        Me.tpSettings.Text = "Settings"
        Me.tpSettings.UseVisualStyleBackColor = True
        '
        'gbxECOMSettings
        '
        Me.gbxECOMSettings.Controls.Add(Me.btnConnect)
        Me.gbxECOMSettings.Controls.Add(Me.cboCompany)
        Me.gbxECOMSettings.Controls.Add(Me.Label6)
        Me.gbxECOMSettings.Controls.Add(Me.Label7)
        Me.gbxECOMSettings.Controls.Add(Me.lblEComERPPasswordReq)
        Me.gbxECOMSettings.Controls.Add(Me.lblEComERPAccountNoReq)
        Me.gbxECOMSettings.Controls.Add(Me.lblEComERPUrlReq)
        Me.gbxECOMSettings.Controls.Add(Me.lblEComERPSystemReq)
        Me.gbxECOMSettings.Controls.Add(Me.txtERPPassword)
        Me.gbxECOMSettings.Controls.Add(Me.txtERPAccountNo)
        Me.gbxECOMSettings.Controls.Add(Me.Label215)
        Me.gbxECOMSettings.Controls.Add(Me.Label216)
        Me.gbxECOMSettings.Controls.Add(Me.cboERPSystem)
        Me.gbxECOMSettings.Controls.Add(Me.lblERPSystem)
        Me.gbxECOMSettings.Controls.Add(Me.txtURLPrefix)
        Me.gbxECOMSettings.Controls.Add(Me.txtURLAddress)
        Me.gbxECOMSettings.Controls.Add(Me.lblURL)
        Me.gbxECOMSettings.Location = New System.Drawing.Point(6, 4)
        Me.gbxECOMSettings.Name = "gbxECOMSettings"
        Me.gbxECOMSettings.Size = New System.Drawing.Size(502, 160)
        Me.gbxECOMSettings.TabIndex = 0
        Me.gbxECOMSettings.TabStop = False
        Me.gbxECOMSettings.Text = "Settings"
        '
        'btnConnect
        '
        Me.btnConnect.AutoSize = True
        Me.btnConnect.Location = New System.Drawing.Point(416, 99)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(79, 23)
        Me.btnConnect.TabIndex = 4
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = True
        '
        'cboCompany
        '
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(120, 129)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(289, 21)
        Me.cboCompany.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(4, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "*"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "ERP Company:"
        '
        'lblEComERPPasswordReq
        '
        Me.lblEComERPPasswordReq.AutoSize = True
        Me.lblEComERPPasswordReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComERPPasswordReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComERPPasswordReq.Location = New System.Drawing.Point(4, 103)
        Me.lblEComERPPasswordReq.Name = "lblEComERPPasswordReq"
        Me.lblEComERPPasswordReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComERPPasswordReq.TabIndex = 15
        Me.lblEComERPPasswordReq.Text = "*"
        Me.lblEComERPPasswordReq.Visible = False
        '
        'lblEComERPAccountNoReq
        '
        Me.lblEComERPAccountNoReq.AutoSize = True
        Me.lblEComERPAccountNoReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComERPAccountNoReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComERPAccountNoReq.Location = New System.Drawing.Point(4, 75)
        Me.lblEComERPAccountNoReq.Name = "lblEComERPAccountNoReq"
        Me.lblEComERPAccountNoReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComERPAccountNoReq.TabIndex = 14
        Me.lblEComERPAccountNoReq.Text = "*"
        Me.lblEComERPAccountNoReq.Visible = False
        '
        'lblEComERPUrlReq
        '
        Me.lblEComERPUrlReq.AutoSize = True
        Me.lblEComERPUrlReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComERPUrlReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComERPUrlReq.Location = New System.Drawing.Point(4, 47)
        Me.lblEComERPUrlReq.Name = "lblEComERPUrlReq"
        Me.lblEComERPUrlReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComERPUrlReq.TabIndex = 13
        Me.lblEComERPUrlReq.Text = "*"
        Me.lblEComERPUrlReq.Visible = False
        '
        'lblEComERPSystemReq
        '
        Me.lblEComERPSystemReq.AutoSize = True
        Me.lblEComERPSystemReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComERPSystemReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComERPSystemReq.Location = New System.Drawing.Point(4, 21)
        Me.lblEComERPSystemReq.Name = "lblEComERPSystemReq"
        Me.lblEComERPSystemReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComERPSystemReq.TabIndex = 12
        Me.lblEComERPSystemReq.Text = "*"
        Me.lblEComERPSystemReq.Visible = False
        '
        'txtERPPassword
        '
        Me.txtERPPassword.Location = New System.Drawing.Point(120, 100)
        Me.txtERPPassword.MaxLength = 100
        Me.txtERPPassword.Name = "txtERPPassword"
        Me.txtERPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtERPPassword.Size = New System.Drawing.Size(289, 22)
        Me.txtERPPassword.TabIndex = 3
        '
        'txtERPAccountNo
        '
        Me.txtERPAccountNo.Location = New System.Drawing.Point(120, 72)
        Me.txtERPAccountNo.MaxLength = 50
        Me.txtERPAccountNo.Name = "txtERPAccountNo"
        Me.txtERPAccountNo.Size = New System.Drawing.Size(289, 22)
        Me.txtERPAccountNo.TabIndex = 2
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(15, 103)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(81, 13)
        Me.Label215.TabIndex = 10
        Me.Label215.Text = "ERP Password:"
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(15, 75)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(92, 13)
        Me.Label216.TabIndex = 9
        Me.Label216.Text = "ERP Account No:"
        '
        'cboERPSystem
        '
        Me.cboERPSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboERPSystem.FormattingEnabled = True
        Me.cboERPSystem.Items.AddRange(New Object() {"AccountMate V6", "AccountMate V7", "AccountMate V8", "Obberen Company"})
        Me.cboERPSystem.Location = New System.Drawing.Point(120, 17)
        Me.cboERPSystem.Name = "cboERPSystem"
        Me.cboERPSystem.Size = New System.Drawing.Size(289, 21)
        Me.cboERPSystem.TabIndex = 0
        '
        'lblERPSystem
        '
        Me.lblERPSystem.AutoSize = True
        Me.lblERPSystem.Location = New System.Drawing.Point(15, 20)
        Me.lblERPSystem.Name = "lblERPSystem"
        Me.lblERPSystem.Size = New System.Drawing.Size(67, 13)
        Me.lblERPSystem.TabIndex = 7
        Me.lblERPSystem.Text = "ERP System:"
        '
        'txtURLPrefix
        '
        Me.txtURLPrefix.Enabled = False
        Me.txtURLPrefix.Location = New System.Drawing.Point(120, 44)
        Me.txtURLPrefix.MaxLength = 100
        Me.txtURLPrefix.Name = "txtURLPrefix"
        Me.txtURLPrefix.Size = New System.Drawing.Size(47, 22)
        Me.txtURLPrefix.TabIndex = 6
        Me.txtURLPrefix.Text = "http://"
        '
        'txtURLAddress
        '
        Me.txtURLAddress.Location = New System.Drawing.Point(173, 44)
        Me.txtURLAddress.MaxLength = 100
        Me.txtURLAddress.Name = "txtURLAddress"
        Me.txtURLAddress.Size = New System.Drawing.Size(236, 22)
        Me.txtURLAddress.TabIndex = 1
        '
        'lblURL
        '
        Me.lblURL.AutoSize = True
        Me.lblURL.Location = New System.Drawing.Point(15, 47)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(93, 13)
        Me.lblURL.TabIndex = 8
        Me.lblURL.Text = "URL / IP Address:"
        '
        'gbxECOMSync
        '
        Me.gbxECOMSync.Controls.Add(Me.chkEnablePReSubmit)
        Me.gbxECOMSync.Controls.Add(Me.chkEnableGRVeSubmit)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncItemBOM)
        Me.gbxECOMSync.Controls.Add(Me.chkEnableDSeSubmit)
        Me.gbxECOMSync.Controls.Add(Me.chkEnablePOeSubmit)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncItemPrices)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncAR)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncPO)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncCust)
        Me.gbxECOMSync.Controls.Add(Me.chkSyncItems)
        Me.gbxECOMSync.Location = New System.Drawing.Point(514, 4)
        Me.gbxECOMSync.Name = "gbxECOMSync"
        Me.gbxECOMSync.Size = New System.Drawing.Size(188, 270)
        Me.gbxECOMSync.TabIndex = 2
        Me.gbxECOMSync.TabStop = False
        Me.gbxECOMSync.Text = "Synchronize"
        '
        'chkEnablePReSubmit
        '
        Me.chkEnablePReSubmit.AutoSize = True
        Me.chkEnablePReSubmit.Location = New System.Drawing.Point(13, 215)
        Me.chkEnablePReSubmit.Name = "chkEnablePReSubmit"
        Me.chkEnablePReSubmit.Size = New System.Drawing.Size(148, 17)
        Me.chkEnablePReSubmit.TabIndex = 9
        Me.chkEnablePReSubmit.Text = "Enable Return e-Submit"
        Me.chkEnablePReSubmit.UseVisualStyleBackColor = True
        '
        'chkEnableGRVeSubmit
        '
        Me.chkEnableGRVeSubmit.AutoSize = True
        Me.chkEnableGRVeSubmit.Location = New System.Drawing.Point(13, 193)
        Me.chkEnableGRVeSubmit.Name = "chkEnableGRVeSubmit"
        Me.chkEnableGRVeSubmit.Size = New System.Drawing.Size(135, 17)
        Me.chkEnableGRVeSubmit.TabIndex = 8
        Me.chkEnableGRVeSubmit.Text = "Enable GRV e-Submit"
        Me.chkEnableGRVeSubmit.UseVisualStyleBackColor = True
        '
        'chkSyncItemBOM
        '
        Me.chkSyncItemBOM.AutoSize = True
        Me.chkSyncItemBOM.Location = New System.Drawing.Point(13, 37)
        Me.chkSyncItemBOM.Name = "chkSyncItemBOM"
        Me.chkSyncItemBOM.Size = New System.Drawing.Size(140, 17)
        Me.chkSyncItemBOM.TabIndex = 1
        Me.chkSyncItemBOM.Text = "Enable Item BOM Sync"
        Me.chkSyncItemBOM.UseVisualStyleBackColor = True
        '
        'chkEnableDSeSubmit
        '
        Me.chkEnableDSeSubmit.AutoSize = True
        Me.chkEnableDSeSubmit.Location = New System.Drawing.Point(13, 171)
        Me.chkEnableDSeSubmit.Name = "chkEnableDSeSubmit"
        Me.chkEnableDSeSubmit.Size = New System.Drawing.Size(175, 17)
        Me.chkEnableDSeSubmit.TabIndex = 7
        Me.chkEnableDSeSubmit.Text = "Enable Deposit Slip e-Submit"
        Me.chkEnableDSeSubmit.UseVisualStyleBackColor = True
        '
        'chkEnablePOeSubmit
        '
        Me.chkEnablePOeSubmit.AutoSize = True
        Me.chkEnablePOeSubmit.Location = New System.Drawing.Point(13, 149)
        Me.chkEnablePOeSubmit.Name = "chkEnablePOeSubmit"
        Me.chkEnablePOeSubmit.Size = New System.Drawing.Size(128, 17)
        Me.chkEnablePOeSubmit.TabIndex = 6
        Me.chkEnablePOeSubmit.Text = "Enable PO e-Submit"
        Me.chkEnablePOeSubmit.UseVisualStyleBackColor = True
        '
        'chkSyncItemPrices
        '
        Me.chkSyncItemPrices.AutoSize = True
        Me.chkSyncItemPrices.Location = New System.Drawing.Point(13, 60)
        Me.chkSyncItemPrices.Name = "chkSyncItemPrices"
        Me.chkSyncItemPrices.Size = New System.Drawing.Size(150, 17)
        Me.chkSyncItemPrices.TabIndex = 2
        Me.chkSyncItemPrices.Text = "Enable Item Pricing Sync"
        Me.chkSyncItemPrices.UseVisualStyleBackColor = True
        '
        'chkSyncAR
        '
        Me.chkSyncAR.AutoSize = True
        Me.chkSyncAR.Location = New System.Drawing.Point(13, 126)
        Me.chkSyncAR.Name = "chkSyncAR"
        Me.chkSyncAR.Size = New System.Drawing.Size(104, 17)
        Me.chkSyncAR.TabIndex = 5
        Me.chkSyncAR.Text = "Enable AR Sync"
        Me.chkSyncAR.UseVisualStyleBackColor = True
        '
        'chkSyncPO
        '
        Me.chkSyncPO.AutoSize = True
        Me.chkSyncPO.Location = New System.Drawing.Point(13, 103)
        Me.chkSyncPO.Name = "chkSyncPO"
        Me.chkSyncPO.Size = New System.Drawing.Size(105, 17)
        Me.chkSyncPO.TabIndex = 4
        Me.chkSyncPO.Text = "Enable PO Sync"
        Me.chkSyncPO.UseVisualStyleBackColor = True
        '
        'chkSyncCust
        '
        Me.chkSyncCust.AutoSize = True
        Me.chkSyncCust.Location = New System.Drawing.Point(13, 83)
        Me.chkSyncCust.Name = "chkSyncCust"
        Me.chkSyncCust.Size = New System.Drawing.Size(127, 17)
        Me.chkSyncCust.TabIndex = 3
        Me.chkSyncCust.Text = "Enable #Cust# Sync"
        Me.chkSyncCust.UseVisualStyleBackColor = True
        '
        'chkSyncItems
        '
        Me.chkSyncItems.AutoSize = True
        Me.chkSyncItems.Location = New System.Drawing.Point(13, 16)
        Me.chkSyncItems.Name = "chkSyncItems"
        Me.chkSyncItems.Size = New System.Drawing.Size(112, 17)
        Me.chkSyncItems.TabIndex = 0
        Me.chkSyncItems.Text = "Enable Item Sync"
        Me.chkSyncItems.UseVisualStyleBackColor = True
        '
        'gbxCustDetails
        '
        Me.gbxCustDetails.Controls.Add(Me.lblEComPwdReq)
        Me.gbxCustDetails.Controls.Add(Me.lblEComNameReq)
        Me.gbxCustDetails.Controls.Add(Me.cmdTestConnection)
        Me.gbxCustDetails.Controls.Add(Me.lblTestResult)
        Me.gbxCustDetails.Controls.Add(Me.cmdSendEmail)
        Me.gbxCustDetails.Controls.Add(Me.txtCustomerPassword)
        Me.gbxCustDetails.Controls.Add(Me.lblCustomerPassword)
        Me.gbxCustDetails.Controls.Add(Me.txtCustomerName)
        Me.gbxCustDetails.Controls.Add(Me.lblCustomerName)
        Me.gbxCustDetails.Location = New System.Drawing.Point(6, 170)
        Me.gbxCustDetails.Name = "gbxCustDetails"
        Me.gbxCustDetails.Size = New System.Drawing.Size(502, 104)
        Me.gbxCustDetails.TabIndex = 1
        Me.gbxCustDetails.TabStop = False
        Me.gbxCustDetails.Text = "#Cust# Details"
        '
        'lblEComPwdReq
        '
        Me.lblEComPwdReq.AutoSize = True
        Me.lblEComPwdReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComPwdReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComPwdReq.Location = New System.Drawing.Point(4, 49)
        Me.lblEComPwdReq.Name = "lblEComPwdReq"
        Me.lblEComPwdReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComPwdReq.TabIndex = 37
        Me.lblEComPwdReq.Text = "*"
        Me.lblEComPwdReq.Visible = False
        '
        'lblEComNameReq
        '
        Me.lblEComNameReq.AutoSize = True
        Me.lblEComNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEComNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblEComNameReq.Location = New System.Drawing.Point(4, 21)
        Me.lblEComNameReq.Name = "lblEComNameReq"
        Me.lblEComNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblEComNameReq.TabIndex = 36
        Me.lblEComNameReq.Text = "*"
        Me.lblEComNameReq.Visible = False
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.AutoSize = True
        Me.cmdTestConnection.Location = New System.Drawing.Point(293, 73)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(100, 23)
        Me.cmdTestConnection.TabIndex = 3
        Me.cmdTestConnection.Text = "Test Connection"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        '
        'lblTestResult
        '
        Me.lblTestResult.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblTestResult.Location = New System.Drawing.Point(399, 18)
        Me.lblTestResult.Name = "lblTestResult"
        Me.lblTestResult.Size = New System.Drawing.Size(97, 82)
        Me.lblTestResult.TabIndex = 6
        Me.lblTestResult.Visible = False
        '
        'cmdSendEmail
        '
        Me.cmdSendEmail.Image = My.Resources.Resources.Email
        Me.cmdSendEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSendEmail.Location = New System.Drawing.Point(198, 73)
        Me.cmdSendEmail.Name = "cmdSendEmail"
        Me.cmdSendEmail.Size = New System.Drawing.Size(89, 23)
        Me.cmdSendEmail.TabIndex = 2
        Me.cmdSendEmail.Text = "Send Email"
        Me.cmdSendEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSendEmail.UseVisualStyleBackColor = True
        '
        'txtCustomerPassword
        '
        Me.txtCustomerPassword.Location = New System.Drawing.Point(139, 46)
        Me.txtCustomerPassword.MaxLength = 100
        Me.txtCustomerPassword.Name = "txtCustomerPassword"
        Me.txtCustomerPassword.ReadOnly = True
        Me.txtCustomerPassword.Size = New System.Drawing.Size(254, 22)
        Me.txtCustomerPassword.TabIndex = 1
        '
        'lblCustomerPassword
        '
        Me.lblCustomerPassword.AutoSize = True
        Me.lblCustomerPassword.Location = New System.Drawing.Point(15, 49)
        Me.lblCustomerPassword.Name = "lblCustomerPassword"
        Me.lblCustomerPassword.Size = New System.Drawing.Size(99, 13)
        Me.lblCustomerPassword.TabIndex = 5
        Me.lblCustomerPassword.Text = "#Cust# Password:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(139, 18)
        Me.txtCustomerName.MaxLength = 50
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(254, 22)
        Me.txtCustomerName.TabIndex = 0
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.Location = New System.Drawing.Point(15, 21)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(79, 13)
        Me.lblCustomerName.TabIndex = 4
        Me.lblCustomerName.Text = "#Cust# Name:"
        '
        'tpSynchronize
        '
        Me.tpSynchronize.Controls.Add(Me.lblItemMasterFileCompleted)
        Me.tpSynchronize.Controls.Add(Me.lblItemBOMCompleted)
        Me.tpSynchronize.Controls.Add(Me.chkItemBOM)
        Me.tpSynchronize.Controls.Add(Me.chkLinkedCustomers)
        Me.tpSynchronize.Controls.Add(Me.lblPOCompleted)
        Me.tpSynchronize.Controls.Add(Me.lblItemImagesCompleted)
        Me.tpSynchronize.Controls.Add(Me.chkPurchaseOrders)
        Me.tpSynchronize.Controls.Add(Me.chkItemPricing)
        Me.tpSynchronize.Controls.Add(Me.lblLnkCustCompleted)
        Me.tpSynchronize.Controls.Add(Me.chkItemMasterFile)
        Me.tpSynchronize.Controls.Add(Me.lblItemPricingCompleted)
        Me.tpSynchronize.Controls.Add(Me.cboPricelist)
        Me.tpSynchronize.Controls.Add(Me.chkItemImages)
        Me.tpSynchronize.Controls.Add(Me.chkUpdateSP)
        Me.tpSynchronize.Controls.Add(Me.cmdEComSync)
        Me.tpSynchronize.Location = New System.Drawing.Point(4, 22)
        Me.tpSynchronize.Name = "tpSynchronize"
        Me.tpSynchronize.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSynchronize.Size = New System.Drawing.Size(708, 282)
        Me.tpSynchronize.TabIndex = 1
        Me.tpSynchronize.Text = "Synchronize"
        Me.tpSynchronize.UseVisualStyleBackColor = True
        '
        'lblItemMasterFileCompleted
        '
        Me.lblItemMasterFileCompleted.AutoSize = True
        Me.lblItemMasterFileCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblItemMasterFileCompleted.Location = New System.Drawing.Point(148, 21)
        Me.lblItemMasterFileCompleted.Name = "lblItemMasterFileCompleted"
        Me.lblItemMasterFileCompleted.Size = New System.Drawing.Size(63, 13)
        Me.lblItemMasterFileCompleted.TabIndex = 10
        Me.lblItemMasterFileCompleted.Text = "Completed"
        Me.lblItemMasterFileCompleted.Visible = False
        '
        'lblItemBOMCompleted
        '
        Me.lblItemBOMCompleted.AutoSize = True
        Me.lblItemBOMCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblItemBOMCompleted.Location = New System.Drawing.Point(148, 44)
        Me.lblItemBOMCompleted.Name = "lblItemBOMCompleted"
        Me.lblItemBOMCompleted.Size = New System.Drawing.Size(63, 13)
        Me.lblItemBOMCompleted.TabIndex = 11
        Me.lblItemBOMCompleted.Text = "Completed"
        Me.lblItemBOMCompleted.Visible = False
        '
        'chkItemBOM
        '
        Me.chkItemBOM.AutoSize = True
        Me.chkItemBOM.Enabled = False
        Me.chkItemBOM.Location = New System.Drawing.Point(40, 43)
        Me.chkItemBOM.Name = "chkItemBOM"
        Me.chkItemBOM.Size = New System.Drawing.Size(76, 17)
        Me.chkItemBOM.TabIndex = 1
        Me.chkItemBOM.Text = "Item BOM"
        Me.chkItemBOM.UseVisualStyleBackColor = True
        '
        'chkLinkedCustomers
        '
        Me.chkLinkedCustomers.AutoSize = True
        Me.chkLinkedCustomers.Enabled = False
        Me.chkLinkedCustomers.Location = New System.Drawing.Point(20, 135)
        Me.chkLinkedCustomers.Name = "chkLinkedCustomers"
        Me.chkLinkedCustomers.Size = New System.Drawing.Size(93, 17)
        Me.chkLinkedCustomers.TabIndex = 6
        Me.chkLinkedCustomers.Text = "Linked Cust#"
        Me.chkLinkedCustomers.UseVisualStyleBackColor = True
        '
        'lblPOCompleted
        '
        Me.lblPOCompleted.AutoSize = True
        Me.lblPOCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblPOCompleted.Location = New System.Drawing.Point(148, 158)
        Me.lblPOCompleted.Name = "lblPOCompleted"
        Me.lblPOCompleted.Size = New System.Drawing.Size(63, 13)
        Me.lblPOCompleted.TabIndex = 15
        Me.lblPOCompleted.Text = "Completed"
        Me.lblPOCompleted.Visible = False
        '
        'lblItemImagesCompleted
        '
        Me.lblItemImagesCompleted.AutoSize = True
        Me.lblItemImagesCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblItemImagesCompleted.Location = New System.Drawing.Point(148, 112)
        Me.lblItemImagesCompleted.Name = "lblItemImagesCompleted"
        Me.lblItemImagesCompleted.Size = New System.Drawing.Size(96, 13)
        Me.lblItemImagesCompleted.TabIndex = 13
        Me.lblItemImagesCompleted.Text = "Currently Inactive"
        '
        'chkPurchaseOrders
        '
        Me.chkPurchaseOrders.AutoSize = True
        Me.chkPurchaseOrders.Enabled = False
        Me.chkPurchaseOrders.Location = New System.Drawing.Point(20, 158)
        Me.chkPurchaseOrders.Name = "chkPurchaseOrders"
        Me.chkPurchaseOrders.Size = New System.Drawing.Size(110, 17)
        Me.chkPurchaseOrders.TabIndex = 7
        Me.chkPurchaseOrders.Text = "Purchase Orders"
        Me.chkPurchaseOrders.UseVisualStyleBackColor = True
        '
        'chkItemPricing
        '
        Me.chkItemPricing.AutoSize = True
        Me.chkItemPricing.Enabled = False
        Me.chkItemPricing.Location = New System.Drawing.Point(20, 66)
        Me.chkItemPricing.Name = "chkItemPricing"
        Me.chkItemPricing.Size = New System.Drawing.Size(86, 17)
        Me.chkItemPricing.TabIndex = 2
        Me.chkItemPricing.Text = "Item Pricing"
        Me.chkItemPricing.UseVisualStyleBackColor = True
        '
        'lblLnkCustCompleted
        '
        Me.lblLnkCustCompleted.AutoSize = True
        Me.lblLnkCustCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblLnkCustCompleted.Location = New System.Drawing.Point(148, 135)
        Me.lblLnkCustCompleted.Name = "lblLnkCustCompleted"
        Me.lblLnkCustCompleted.Size = New System.Drawing.Size(63, 13)
        Me.lblLnkCustCompleted.TabIndex = 14
        Me.lblLnkCustCompleted.Text = "Completed"
        Me.lblLnkCustCompleted.Visible = False
        '
        'chkItemMasterFile
        '
        Me.chkItemMasterFile.AutoSize = True
        Me.chkItemMasterFile.Enabled = False
        Me.chkItemMasterFile.Location = New System.Drawing.Point(20, 20)
        Me.chkItemMasterFile.Name = "chkItemMasterFile"
        Me.chkItemMasterFile.Size = New System.Drawing.Size(102, 17)
        Me.chkItemMasterFile.TabIndex = 0
        Me.chkItemMasterFile.Text = "Item Masterfile"
        Me.chkItemMasterFile.UseVisualStyleBackColor = True
        '
        'lblItemPricingCompleted
        '
        Me.lblItemPricingCompleted.AutoSize = True
        Me.lblItemPricingCompleted.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblItemPricingCompleted.Location = New System.Drawing.Point(148, 67)
        Me.lblItemPricingCompleted.Name = "lblItemPricingCompleted"
        Me.lblItemPricingCompleted.Size = New System.Drawing.Size(63, 13)
        Me.lblItemPricingCompleted.TabIndex = 12
        Me.lblItemPricingCompleted.Text = "Completed"
        Me.lblItemPricingCompleted.Visible = False
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.Enabled = False
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(224, 86)
        Me.cboPricelist.MaxDropDownItems = 20
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(166, 21)
        Me.cboPricelist.TabIndex = 4
        '
        'chkItemImages
        '
        Me.chkItemImages.AutoSize = True
        Me.chkItemImages.Enabled = False
        Me.chkItemImages.Location = New System.Drawing.Point(20, 112)
        Me.chkItemImages.Name = "chkItemImages"
        Me.chkItemImages.Size = New System.Drawing.Size(87, 17)
        Me.chkItemImages.TabIndex = 5
        Me.chkItemImages.Text = "Item Images"
        Me.chkItemImages.UseVisualStyleBackColor = True
        '
        'chkUpdateSP
        '
        Me.chkUpdateSP.AutoSize = True
        Me.chkUpdateSP.Enabled = False
        Me.chkUpdateSP.Location = New System.Drawing.Point(40, 89)
        Me.chkUpdateSP.Name = "chkUpdateSP"
        Me.chkUpdateSP.Size = New System.Drawing.Size(171, 17)
        Me.chkUpdateSP.TabIndex = 3
        Me.chkUpdateSP.Text = "Update Pricelist Selling Price"
        Me.chkUpdateSP.UseVisualStyleBackColor = True
        '
        'cmdEComSync
        '
        Me.cmdEComSync.Image = My.Resources.Resources.Synchronize
        Me.cmdEComSync.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEComSync.Location = New System.Drawing.Point(20, 186)
        Me.cmdEComSync.Name = "cmdEComSync"
        Me.cmdEComSync.Size = New System.Drawing.Size(94, 23)
        Me.cmdEComSync.TabIndex = 8
        Me.cmdEComSync.Text = "Synchronize"
        Me.cmdEComSync.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdEComSync.UseVisualStyleBackColor = True
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(547, 451)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 8
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(650, 38)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(25, 21)
        Me.cboCurrencyCodes.TabIndex = 12
        Me.cboCurrencyCodes.Visible = False
        '
        'txtVendorNumber
        '
        Me.txtVendorNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtVendorNumber.Location = New System.Drawing.Point(129, 12)
        Me.txtVendorNumber.MaxLength = 20
        Me.txtVendorNumber.Name = "txtVendorNumber"
        Me.txtVendorNumber.Size = New System.Drawing.Size(180, 22)
        Me.txtVendorNumber.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(76, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Number:"
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'lblNumReq
        '
        Me.lblNumReq.AutoSize = True
        Me.lblNumReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumReq.Location = New System.Drawing.Point(67, 15)
        Me.lblNumReq.Name = "lblNumReq"
        Me.lblNumReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNumReq.TabIndex = 33
        Me.lblNumReq.Text = "*"
        Me.lblNumReq.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(703, 9)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(244, 13)
        Me.lblRequired.TabIndex = 34
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRequired.Visible = False
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(67, 41)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 35
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'mtbVendorNumber
        '
        Me.mtbVendorNumber.Location = New System.Drawing.Point(129, 12)
        Me.mtbVendorNumber.Name = "mtbVendorNumber"
        Me.mtbVendorNumber.Size = New System.Drawing.Size(180, 22)
        Me.mtbVendorNumber.TabIndex = 1
        Me.mtbVendorNumber.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'btnRenumber
        '
        Me.btnRenumber.Enabled = False
        Me.btnRenumber.Image = My.Resources.Resources.Rename
        Me.btnRenumber.Location = New System.Drawing.Point(315, 12)
        Me.btnRenumber.Name = "btnRenumber"
        Me.btnRenumber.Size = New System.Drawing.Size(22, 22)
        Me.btnRenumber.TabIndex = 36
        Me.btnRenumber.UseVisualStyleBackColor = True
        Me.btnRenumber.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(374, 451)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 6
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(455, 451)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 7
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'cmdOutlook
        '
        Me.cmdOutlook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOutlook.Enabled = False
        Me.cmdOutlook.Image = My.Resources.Resources.Email
        Me.cmdOutlook.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutlook.Location = New System.Drawing.Point(133, 451)
        Me.cmdOutlook.Name = "cmdOutlook"
        Me.cmdOutlook.Size = New System.Drawing.Size(86, 23)
        Me.cmdOutlook.TabIndex = 5
        Me.cmdOutlook.Text = "Send Email"
        Me.cmdOutlook.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOutlook.UseVisualStyleBackColor = True
        '
        'btnVendorPrices
        '
        Me.btnVendorPrices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVendorPrices.Image = My.Resources.Resources.Import
        Me.btnVendorPrices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnVendorPrices.Location = New System.Drawing.Point(225, 451)
        Me.btnVendorPrices.Name = "btnVendorPrices"
        Me.btnVendorPrices.Size = New System.Drawing.Size(141, 23)
        Me.btnVendorPrices.TabIndex = 37
        Me.btnVendorPrices.Text = "Import Vendor Prices"
        Me.btnVendorPrices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnVendorPrices.UseVisualStyleBackColor = True
        '
        'frmVendor
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(959, 486)
        Me.Controls.Add(Me.btnVendorPrices)
        Me.Controls.Add(Me.btnRenumber)
        Me.Controls.Add(Me.mtbVendorNumber)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.lblNumReq)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtVendorNumber)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboCurrencyCodes)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.cmdOutlook)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVendorName)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVendor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Vend#"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.pbPrices.ResumeLayout(False)
        Me.pbPrices.PerformLayout()
        CType(Me.flxItemVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbarPrices.ResumeLayout(False)
        Me.tbarPrices.PerformLayout()
        Me.tpgContacts.ResumeLayout(False)
        Me.tpgContacts.PerformLayout()
        Me.tbarContacts.ResumeLayout(False)
        Me.tbarContacts.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.grpPrepaymentAcc.ResumeLayout(False)
        Me.grpPrepaymentAcc.PerformLayout()
        Me.grpAccPayables.ResumeLayout(False)
        Me.grpAccPayables.PerformLayout()
        Me.gbxBuyer.ResumeLayout(False)
        Me.gbxInvWorkflow.ResumeLayout(False)
        Me.gbxInvWorkflow.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudTradeDiscPerc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxTenderTypes.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.gbxDepartments.ResumeLayout(False)
        Me.gbxDepartments.PerformLayout()
        Me.gbxCurrency.ResumeLayout(False)
        Me.gbxCurrency.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gbxWithholdTax.ResumeLayout(False)
        Me.pnlWithholdTax.ResumeLayout(False)
        Me.pnlWithholdTax.PerformLayout()
        Me.pnlWithholdTaxSetup.ResumeLayout(False)
        Me.pnlWithholdTaxSetup.PerformLayout()
        Me.tpgHistory.ResumeLayout(False)
        Me.tpgHistory.PerformLayout()
        CType(Me.nudHistoryAmountF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.tpgECommerce.ResumeLayout(False)
        Me.tpgECommerce.PerformLayout()
        Me.tcECom.ResumeLayout(False)
        Me.tpSettings.ResumeLayout(False)
        Me.gbxECOMSettings.ResumeLayout(False)
        Me.gbxECOMSettings.PerformLayout()
        Me.gbxECOMSync.ResumeLayout(False)
        Me.gbxECOMSync.PerformLayout()
        Me.gbxCustDetails.ResumeLayout(False)
        Me.gbxCustDetails.PerformLayout()
        Me.tpSynchronize.ResumeLayout(False)
        Me.tpSynchronize.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
