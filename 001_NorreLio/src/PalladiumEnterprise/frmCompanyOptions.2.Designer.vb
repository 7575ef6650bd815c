Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtPay3 = New System.Windows.Forms.TextBox()
        Me.tpgOptional2 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.chkDocRec14 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec13 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec12 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec11 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec10 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec9 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec8 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec7 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec6 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec5 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec4 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec3 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec2 = New System.Windows.Forms.CheckBox()
        Me.chkDocRec1 = New System.Windows.Forms.CheckBox()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.txtDocRec14 = New System.Windows.Forms.TextBox()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.txtDocRec13 = New System.Windows.Forms.TextBox()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.cmdClearReceivables = New System.Windows.Forms.Button()
        Me.txtDocRec12 = New System.Windows.Forms.TextBox()
        Me.txtDocRec3 = New System.Windows.Forms.TextBox()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.txtDocRec11 = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.txtDocRec4 = New System.Windows.Forms.TextBox()
        Me.txtDocRec8 = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.txtDocRec7 = New System.Windows.Forms.TextBox()
        Me.txtDocRec10 = New System.Windows.Forms.TextBox()
        Me.txtDocRec1 = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtDocRec9 = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.txtDocRec2 = New System.Windows.Forms.TextBox()
        Me.txtDocRec6 = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtDocRec5 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkDocPay12 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay11 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay10 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay9 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay8 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay7 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay6 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay5 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay4 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay3 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay2 = New System.Windows.Forms.CheckBox()
        Me.chkDocPay1 = New System.Windows.Forms.CheckBox()
        Me.cmdClearPayables = New System.Windows.Forms.Button()
        Me.txtDocPay12 = New System.Windows.Forms.TextBox()
        Me.txtDocPay3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDocPay11 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDocPay4 = New System.Windows.Forms.TextBox()
        Me.txtDocPay8 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtDocPay7 = New System.Windows.Forms.TextBox()
        Me.txtDocPay10 = New System.Windows.Forms.TextBox()
        Me.txtDocPay1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDocPay9 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDocPay2 = New System.Windows.Forms.TextBox()
        Me.txtDocPay6 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtDocPay5 = New System.Windows.Forms.TextBox()
        Me.tpgOptional2A = New System.Windows.Forms.TabPage()
        Me.tcOptionalDocLines = New System.Windows.Forms.TabControl()
        Me.tpDocLinesPayables = New System.Windows.Forms.TabPage()
        Me.pnlAROptFieldsMain = New System.Windows.Forms.Panel()
        Me.pnlDocOptAPField = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsAP = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDocOptFieldList = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsAPListMain = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlAPOptFieldsHeader = New System.Windows.Forms.Panel()
        Me.gpxDocOptFieldEdit = New System.Windows.Forms.GroupBox()
        Me.pnlDocOptAPLines = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsAPList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gpxDocOptAPListEdit = New System.Windows.Forms.GroupBox()
        Me.lblDocOptAPListIndex = New System.Windows.Forms.Label()
        Me.txtDocOptAPListDesc = New System.Windows.Forms.TextBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.tsDocOptLinesPayablesList = New System.Windows.Forms.ToolStrip()
        Me.btnDocOptAPListNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPListEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDocOptAPListDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPListSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPListCancel = New System.Windows.Forms.ToolStripButton()
        Me.lblDocOptAPIndex = New System.Windows.Forms.Label()
        Me.gpxDocOptAPFieldType = New System.Windows.Forms.GroupBox()
        Me.optDocOptAPDate = New System.Windows.Forms.RadioButton()
        Me.optDocOptAPList = New System.Windows.Forms.RadioButton()
        Me.optDocOptAPFreeText = New System.Windows.Forms.RadioButton()
        Me.chkDocOptAPMandatory = New System.Windows.Forms.CheckBox()
        Me.lblMandatory = New System.Windows.Forms.Label()
        Me.cboDocOptAPField = New System.Windows.Forms.ComboBox()
        Me.txtDocOptAPHeading = New System.Windows.Forms.TextBox()
        Me.lblFieldNumber = New System.Windows.Forms.Label()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.tsDocLinesPayables = New System.Windows.Forms.ToolStrip()
        Me.btnDocOptAPNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDocOptAPDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAPCancel = New System.Windows.Forms.ToolStripButton()
        Me.tpDocLinesReceivables = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlDocOptARField = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsAR = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDocOptFieldARList = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsARListMain = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlAROptFieldsHeader = New System.Windows.Forms.Panel()
        Me.gpxDocOptFieldEditAR = New System.Windows.Forms.GroupBox()
        Me.pnlDocOptARLines = New System.Windows.Forms.Panel()
        Me.flxDocOptFieldsARList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gpxDocOptARListEdit = New System.Windows.Forms.GroupBox()
        Me.lblDocOptARListIndex = New System.Windows.Forms.Label()
        Me.txtDocOptARListDesc = New System.Windows.Forms.TextBox()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.tsDocOptLinesReceivablesList = New System.Windows.Forms.ToolStrip()
        Me.btnDocOptARListNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptARListEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDocOptARListDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptARListSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptARListCancel = New System.Windows.Forms.ToolStripButton()
        Me.lblDocOptARIndex = New System.Windows.Forms.Label()
        Me.gpxDocOptARFieldType = New System.Windows.Forms.GroupBox()
        Me.optDocOptARDate = New System.Windows.Forms.RadioButton()
        Me.optDocOptARList = New System.Windows.Forms.RadioButton()
        Me.optDocOptARFreeText = New System.Windows.Forms.RadioButton()
        Me.chkDocOptARMandatory = New System.Windows.Forms.CheckBox()
        Me.lblMandatoryAR = New System.Windows.Forms.Label()
        Me.cboDocOptARField = New System.Windows.Forms.ComboBox()
        Me.txtDocOptARHeading = New System.Windows.Forms.TextBox()
        Me.lblFieldNumberAR = New System.Windows.Forms.Label()
        Me.lblHeadingAR = New System.Windows.Forms.Label()
        Me.tsDocLinesReceivables = New System.Windows.Forms.ToolStrip()
        Me.btnDocOptARNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptAREdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDocOptARDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptARSave = New System.Windows.Forms.ToolStripButton()
        Me.btnDocOptARCancel = New System.Windows.Forms.ToolStripButton()
        Me.tpgDelivery = New System.Windows.Forms.TabPage()
        Me.GroupBox92 = New System.Windows.Forms.GroupBox()
        Me.chkDelMethod6 = New System.Windows.Forms.CheckBox()
        Me.chkDelMethod5 = New System.Windows.Forms.CheckBox()
        Me.chkDelMethod4 = New System.Windows.Forms.CheckBox()
        Me.chkDelMethod3 = New System.Windows.Forms.CheckBox()
        Me.chkDelMethod2 = New System.Windows.Forms.CheckBox()
        Me.chkDelMethod1 = New System.Windows.Forms.CheckBox()
        Me.txtDelMethod6 = New System.Windows.Forms.TextBox()
        Me.txtDelMethod1 = New System.Windows.Forms.TextBox()
        Me.Label255 = New System.Windows.Forms.Label()
        Me.Label256 = New System.Windows.Forms.Label()
        Me.txtDelMethod5 = New System.Windows.Forms.TextBox()
        Me.Label257 = New System.Windows.Forms.Label()
        Me.Label258 = New System.Windows.Forms.Label()
        Me.txtDelMethod2 = New System.Windows.Forms.TextBox()
        Me.txtDelMethod4 = New System.Windows.Forms.TextBox()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.Label260 = New System.Windows.Forms.Label()
        Me.txtDelMethod3 = New System.Windows.Forms.TextBox()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.chkDelDriver6 = New System.Windows.Forms.CheckBox()
        Me.chkDelDriver5 = New System.Windows.Forms.CheckBox()
        Me.chkDelDriver4 = New System.Windows.Forms.CheckBox()
        Me.chkDelDriver3 = New System.Windows.Forms.CheckBox()
        Me.chkDelDriver2 = New System.Windows.Forms.CheckBox()
        Me.chkDelDriver1 = New System.Windows.Forms.CheckBox()
        Me.txtDelDriver6 = New System.Windows.Forms.TextBox()
        Me.txtDelDriver1 = New System.Windows.Forms.TextBox()
        Me.Label208 = New System.Windows.Forms.Label()
        Me.Label209 = New System.Windows.Forms.Label()
        Me.txtDelDriver5 = New System.Windows.Forms.TextBox()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.txtDelDriver2 = New System.Windows.Forms.TextBox()
        Me.txtDelDriver4 = New System.Windows.Forms.TextBox()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.txtDelDriver3 = New System.Windows.Forms.TextBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.chkDelVehicle6 = New System.Windows.Forms.CheckBox()
        Me.chkDelVehicle5 = New System.Windows.Forms.CheckBox()
        Me.chkDelVehicle4 = New System.Windows.Forms.CheckBox()
        Me.chkDelVehicle3 = New System.Windows.Forms.CheckBox()
        Me.chkDelVehicle2 = New System.Windows.Forms.CheckBox()
        Me.chkDelVehicle1 = New System.Windows.Forms.CheckBox()
        Me.txtDelVehicle6 = New System.Windows.Forms.TextBox()
        Me.txtDelVehicle1 = New System.Windows.Forms.TextBox()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.txtDelVehicle5 = New System.Windows.Forms.TextBox()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.txtDelVehicle2 = New System.Windows.Forms.TextBox()
        Me.txtDelVehicle4 = New System.Windows.Forms.TextBox()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.txtDelVehicle3 = New System.Windows.Forms.TextBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.chkDelRoute6 = New System.Windows.Forms.CheckBox()
        Me.chkDelRoute5 = New System.Windows.Forms.CheckBox()
        Me.chkDelRoute4 = New System.Windows.Forms.CheckBox()
        Me.chkDelRoute3 = New System.Windows.Forms.CheckBox()
        Me.chkDelRoute2 = New System.Windows.Forms.CheckBox()
        Me.chkDelRoute1 = New System.Windows.Forms.CheckBox()
        Me.txtDelRoute6 = New System.Windows.Forms.TextBox()
        Me.txtDelRoute1 = New System.Windows.Forms.TextBox()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Label203 = New System.Windows.Forms.Label()
        Me.txtDelRoute5 = New System.Windows.Forms.TextBox()
        Me.Label204 = New System.Windows.Forms.Label()
        Me.Label205 = New System.Windows.Forms.Label()
        Me.txtDelRoute2 = New System.Windows.Forms.TextBox()
        Me.txtDelRoute4 = New System.Windows.Forms.TextBox()
        Me.Label206 = New System.Windows.Forms.Label()
        Me.Label207 = New System.Windows.Forms.Label()
        Me.txtDelRoute3 = New System.Windows.Forms.TextBox()
        Me.tpgAirtime = New System.Windows.Forms.TabPage()
        Me.gbxAirSettings = New System.Windows.Forms.GroupBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.chkVoucherAllowCrediting = New System.Windows.Forms.CheckBox()
        Me.txtAirKey = New System.Windows.Forms.TextBox()
        Me.lblAirKey = New System.Windows.Forms.Label()
        Me.txtAirPassword = New System.Windows.Forms.TextBox()
        Me.lblAirPassword = New System.Windows.Forms.Label()
        Me.txtAirUsername = New System.Windows.Forms.TextBox()
        Me.txtAirAccNo = New System.Windows.Forms.TextBox()
        Me.lblAirUsername = New System.Windows.Forms.Label()
        Me.lblAirAccNo = New System.Windows.Forms.Label()
        Me.cboAirProviders = New System.Windows.Forms.ComboBox()
        Me.lblAirProvider = New System.Windows.Forms.Label()
        Me.txtAirURL = New System.Windows.Forms.TextBox()
        Me.lblAirURL = New System.Windows.Forms.Label()
        Me.chkAirtimeDisable = New System.Windows.Forms.CheckBox()
        Me.tabNamingConvention = New System.Windows.Forms.TabPage()
        Me.tbNamingConventions = New System.Windows.Forms.TabControl()
        Me.TabPage25 = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Label298 = New System.Windows.Forms.Label()
        Me.txtNameBuyer = New System.Windows.Forms.TextBox()
        Me.chkCityProvMandatory = New System.Windows.Forms.CheckBox()
        Me.Label297 = New System.Windows.Forms.Label()
        Me.txtNameCity = New System.Windows.Forms.TextBox()
        Me.Label282 = New System.Windows.Forms.Label()
        Me.txtOperatingProfitLabel = New System.Windows.Forms.TextBox()
        Me.Label285 = New System.Windows.Forms.Label()
        Me.txtGrossProfitLabel = New System.Windows.Forms.TextBox()
        Me.Label286 = New System.Windows.Forms.Label()
        Me.txtProfitLossBeforeTaxLabel = New System.Windows.Forms.TextBox()
        Me.Label287 = New System.Windows.Forms.Label()
        Me.txtProfitLossAfterTaxLabel = New System.Windows.Forms.TextBox()
        Me.Label261 = New System.Windows.Forms.Label()
        Me.txtAssetLocationLabel3 = New System.Windows.Forms.TextBox()
        Me.Label262 = New System.Windows.Forms.Label()
        Me.txtAssetLocationLabel2 = New System.Windows.Forms.TextBox()
        Me.Label263 = New System.Windows.Forms.Label()
        Me.txtAssetLocationLabel1 = New System.Windows.Forms.TextBox()
        Me.txtUnitCost = New System.Windows.Forms.TextBox()
        Me.txtBuyoutCostEdit = New System.Windows.Forms.TextBox()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.Label253 = New System.Windows.Forms.Label()
        Me.Label247 = New System.Windows.Forms.Label()
        Me.txtContact2 = New System.Windows.Forms.TextBox()
        Me.Label246 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.chkBusinessNoMandatory = New System.Windows.Forms.CheckBox()
        Me.chkPostalMandatory = New System.Windows.Forms.CheckBox()
        Me.chkStateProvMandatory = New System.Windows.Forms.CheckBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.txtNameDepMethod5 = New System.Windows.Forms.TextBox()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.txtNameDepMethod4 = New System.Windows.Forms.TextBox()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.txtNameDepMethod3 = New System.Windows.Forms.TextBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.txtNameDepMethod2 = New System.Windows.Forms.TextBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.txtNameDepMethod1 = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.txtNameVoucher = New System.Windows.Forms.TextBox()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.txtNameVendInv = New System.Windows.Forms.TextBox()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.txtNameOpen = New System.Windows.Forms.TextBox()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.txtNameRecord = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.txtNameVendors = New System.Windows.Forms.TextBox()
        Me.txtNameCustomers = New System.Windows.Forms.TextBox()
        Me.txtNameCheque = New System.Windows.Forms.TextBox()
        Me.txtNameBusiness = New System.Windows.Forms.TextBox()
        Me.txtNamePostal = New System.Windows.Forms.TextBox()
        Me.txtNameState = New System.Windows.Forms.TextBox()
        Me.tbAcctClassNamingConventions = New System.Windows.Forms.TabPage()
        Me.GroupBox107 = New System.Windows.Forms.GroupBox()
        Me.flxNamingConventions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label315 = New System.Windows.Forms.Label()
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fbdImportScale = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmsBagSizes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsContractTypes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteContractType = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox111 = New System.Windows.Forms.GroupBox()
        Me.GroupBox112 = New System.Windows.Forms.GroupBox()
        Me.optEmpDocLevel = New System.Windows.Forms.RadioButton()
        Me.optEmpLineLevel = New System.Windows.Forms.RadioButton()
        Me.chkIRApprovalEmpLimit = New System.Windows.Forms.CheckBox()
        Me.chkIRApprovalDocLimit = New System.Windows.Forms.CheckBox()
        Me.numIREmpLimit = New System.Windows.Forms.NumericUpDown()
        Me.numIRDocLimit = New System.Windows.Forms.NumericUpDown()
        Me.chkIRApprovals = New System.Windows.Forms.CheckBox()
        Me.gbxEasyRoster = New System.Windows.Forms.GroupBox()
        Me.ERConnection_Button = New System.Windows.Forms.Button()
        Me.txtERDatabase = New System.Windows.Forms.TextBox()
        Me.Label300 = New System.Windows.Forms.Label()
        Me.chkERDatabaseUpdate = New System.Windows.Forms.CheckBox()
        Me.txtERPassword = New System.Windows.Forms.TextBox()
        Me.Label301 = New System.Windows.Forms.Label()
        Me.txtERUsername = New System.Windows.Forms.TextBox()
        Me.Label302 = New System.Windows.Forms.Label()
        Me.txtERServerName = New System.Windows.Forms.TextBox()
        Me.Label303 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ta.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox99.SuspendLayout()
        Me.GroupBox98.SuspendLayout()
        Me.GroupBox94.SuspendLayout()
        Me.GroupBox93.SuspendLayout()
        Me.GroupBox58.SuspendLayout()
        CType(Me.nudReportTimeoutVPN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReportTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox56.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox52.SuspendLayout()
        Me.GroupBox51.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.grpPRO.SuspendLayout()
        Me.GroupBox96.SuspendLayout()
        CType(Me.numWarnPurchaseOver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.numVendorLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDocLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox63.SuspendLayout()
        Me.gbVendorCodeCon.SuspendLayout()
        CType(Me.nudPayCodeConSeg2CharCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayCodeConSeg1CharCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox53.SuspendLayout()
        Me.GroupBox49.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage24.SuspendLayout()
        Me.GroupBox73.SuspendLayout()
        CType(Me.nudPayReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage19.SuspendLayout()
        Me.grpAccuralProcessing.SuspendLayout()
        Me.GroupBox74.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox101.SuspendLayout()
        Me.GroupBox68.SuspendLayout()
        CType(Me.nudAROverCreditLimitSO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox100.SuspendLayout()
        CType(Me.nudAROverCreditLimitSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbARCustVAT.SuspendLayout()
        CType(Me.nudARMinValueForVAT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox62.SuspendLayout()
        Me.GroupBox61.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox55.SuspendLayout()
        Me.GroupBox69.SuspendLayout()
        CType(Me.nudCreditBlockSO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox67.SuspendLayout()
        CType(Me.nudCreditBlockSI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox48.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.gbxCreditControl.SuspendLayout()
        Me.GroupBox65.SuspendLayout()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudR3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudR2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox109.SuspendLayout()
        Me.GroupBox110.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox75.SuspendLayout()
        CType(Me.nudRecReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox71.SuspendLayout()
        Me.GroupBox70.SuspendLayout()
        Me.GroupBox66.SuspendLayout()
        Me.gbxGPLocation.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        CType(Me.nudQSPct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCustomerCodeCon.SuspendLayout()
        CType(Me.nudRecCodeConSeg2CharCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRecCodeConSeg1CharCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage22.SuspendLayout()
        Me.GroupBox108.SuspendLayout()
        Me.GroupBox103.SuspendLayout()
        Me.GroupBox105.SuspendLayout()
        Me.GroupBox104.SuspendLayout()
        CType(Me.nudSSPPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxWeightandDimension.SuspendLayout()
        CType(Me.nudFactorCL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox97.SuspendLayout()
        Me.GroupBox84.SuspendLayout()
        Me.GroupBox83.SuspendLayout()
        Me.GroupBox47.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.gbxNegInv.SuspendLayout()
        Me.GroupBox76.SuspendLayout()
        Me.TabPage23.SuspendLayout()
        Me.GroupBox59.SuspendLayout()
        Me.GroupBox60.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox57.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox91.SuspendLayout()
        Me.GroupBox77.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        Me.GroupBox106.SuspendLayout()
        Me.grpBagSizes.SuspendLayout()
        CType(Me.flxBagSizes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbXMLNumbers.SuspendLayout()
        CType(Me.nudProcessJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInventoryTransfers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInventoryServices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPromtekFTP.SuspendLayout()
        Me.gbPalladiumFTP.SuspendLayout()
        Me.GroupBox95.SuspendLayout()
        Me.GroupBox88.SuspendLayout()
        Me.GroupBox86.SuspendLayout()
        Me.GroupBox85.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox78.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        CType(Me.nudDenom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox79.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox89.SuspendLayout()
        Me.grpERPSettings.SuspendLayout()
        CType(Me.nudHoursFromLastSynch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpERPAllow.SuspendLayout()
        Me.GroupBox80.SuspendLayout()
        Me.GroupBox72.SuspendLayout()
        Me.GroupBox45.SuspendLayout()
        Me.gbxPOS6.SuspendLayout()
        Me.gbxPOS7.SuspendLayout()
        Me.gbxPOS5.SuspendLayout()
        Me.gbxPOS4.SuspendLayout()
        CType(Me.nudPOSReq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSWarn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxPOS2.SuspendLayout()
        Me.gbxPOS3.SuspendLayout()
        Me.gbxPOS1.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.gbxPOSEEmbedded.SuspendLayout()
        CType(Me.nudPOSEPriceDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEQtyDecimals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEPriceEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEPriceStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEQtyEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEQtyStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEBarEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPOSEBarStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox102.SuspendLayout()
        CType(Me.nudBM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBMImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox87.SuspendLayout()
        CType(Me.nudMFWIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMFJob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMFWorkOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox54.SuspendLayout()
        CType(Me.nudInvWorkOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudProductionSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox25.SuspendLayout()
        CType(Me.nudMS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        CType(Me.nudJournalJE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.nudDepositSlip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudPurchaseReorder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudGRV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBulkRFQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRequisition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDebitNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPurchaseInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPurchaseOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudContractBilling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDeliveryAdvice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCreditRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQuoteSys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCreditNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReceipts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQuotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.gbxDirect.SuspendLayout()
        CType(Me.nudEmailSMTPPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxOutlook.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox81.SuspendLayout()
        Me.gbxCenterEntry.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage26.SuspendLayout()
        Me.GroupBox82.SuspendLayout()
        Me.GroupBox50.SuspendLayout()
        Me.TabPage27.SuspendLayout()
        Me.pnlPrjChkFieldsMain.SuspendLayout()
        Me.pnlPrjChkOptField.SuspendLayout()
        CType(Me.flxPrjChkFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPrjChkOptFieldList.SuspendLayout()
        CType(Me.flxPrjChkListMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPrjChkFieldsHeader.SuspendLayout()
        Me.gpxPrjChkFieldEdit.SuspendLayout()
        Me.pnlPrjChkLines.SuspendLayout()
        CType(Me.flxPrjChkList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpxPrjChkListEdit.SuspendLayout()
        Me.tsPrjChkList.SuspendLayout()
        Me.gpxPrjChkFieldType.SuspendLayout()
        Me.tsPrjChk.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.tpgOptional.SuspendLayout()
        Me.GroupBox64.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tpgOptionalA.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.tpgOptional2.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tpgOptional2A.SuspendLayout()
        Me.tcOptionalDocLines.SuspendLayout()
        Me.tpDocLinesPayables.SuspendLayout()
        Me.pnlAROptFieldsMain.SuspendLayout()
        Me.pnlDocOptAPField.SuspendLayout()
        CType(Me.flxDocOptFieldsAP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDocOptFieldList.SuspendLayout()
        CType(Me.flxDocOptFieldsAPListMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAPOptFieldsHeader.SuspendLayout()
        Me.gpxDocOptFieldEdit.SuspendLayout()
        Me.pnlDocOptAPLines.SuspendLayout()
        CType(Me.flxDocOptFieldsAPList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpxDocOptAPListEdit.SuspendLayout()
        Me.tsDocOptLinesPayablesList.SuspendLayout()
        Me.gpxDocOptAPFieldType.SuspendLayout()
        Me.tsDocLinesPayables.SuspendLayout()
        Me.tpDocLinesReceivables.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlDocOptARField.SuspendLayout()
        CType(Me.flxDocOptFieldsAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDocOptFieldARList.SuspendLayout()
        CType(Me.flxDocOptFieldsARListMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAROptFieldsHeader.SuspendLayout()
        Me.gpxDocOptFieldEditAR.SuspendLayout()
        Me.pnlDocOptARLines.SuspendLayout()
        CType(Me.flxDocOptFieldsARList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpxDocOptARListEdit.SuspendLayout()
        Me.tsDocOptLinesReceivablesList.SuspendLayout()
        Me.gpxDocOptARFieldType.SuspendLayout()
        Me.tsDocLinesReceivables.SuspendLayout()
        Me.tpgDelivery.SuspendLayout()
        Me.GroupBox92.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.tpgAirtime.SuspendLayout()
        Me.gbxAirSettings.SuspendLayout()
        Me.tabNamingConvention.SuspendLayout()
        Me.tbNamingConventions.SuspendLayout()
        Me.TabPage25.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.tbAcctClassNamingConventions.SuspendLayout()
        Me.GroupBox107.SuspendLayout()
        CType(Me.flxNamingConventions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsBagSizes.SuspendLayout()
        Me.cmsContractTypes.SuspendLayout()
        Me.GroupBox111.SuspendLayout()
        Me.GroupBox112.SuspendLayout()
        CType(Me.numIREmpLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numIRDocLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxEasyRoster.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(786, 654)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'ta
        '
        Me.ta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ta.Controls.Add(Me.TabPage1)
        Me.ta.Controls.Add(Me.TabPage8)
        Me.ta.Controls.Add(Me.TabPage3)
        Me.ta.Controls.Add(Me.TabPage2)
        Me.ta.Controls.Add(Me.TabPage13)
        Me.ta.Controls.Add(Me.TabPage14)
        Me.ta.Controls.Add(Me.TabPage21)
        Me.ta.Controls.Add(Me.TabPage7)
        Me.ta.Controls.Add(Me.TabPage4)
        Me.ta.Controls.Add(Me.TabPage9)
        Me.ta.Controls.Add(Me.TabPage12)
        Me.ta.Controls.Add(Me.TabPage5)
        Me.ta.Controls.Add(Me.TabPage10)
        Me.ta.Controls.Add(Me.TabPage11)
        Me.ta.Controls.Add(Me.TabPage15)
        Me.ta.Controls.Add(Me.TabPage6)
        Me.ta.Controls.Add(Me.tpgOptional)
        Me.ta.Controls.Add(Me.tpgOptionalA)
        Me.ta.Controls.Add(Me.tpgOptional2)
        Me.ta.Controls.Add(Me.tpgOptional2A)
        Me.ta.Controls.Add(Me.tpgDelivery)
        Me.ta.Controls.Add(Me.tpgAirtime)
        Me.ta.Controls.Add(Me.tabNamingConvention)
        Me.ta.Location = New System.Drawing.Point(12, 14)
        Me.ta.Multiline = True
        Me.ta.Name = "ta"
        Me.ta.SelectedIndex = 0
        Me.ta.Size = New System.Drawing.Size(920, 634)
        Me.ta.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox99)
        Me.TabPage1.Controls.Add(Me.GroupBox98)
        Me.TabPage1.Controls.Add(Me.GroupBox94)
        Me.TabPage1.Controls.Add(Me.GroupBox90)
        Me.TabPage1.Controls.Add(Me.GroupBox58)
        Me.TabPage1.Controls.Add(Me.GroupBox29)
        Me.TabPage1.Controls.Add(Me.GroupBox28)
        Me.TabPage1.Controls.Add(Me.GroupBox18)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox56)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(912, 590)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox99
        '
        Me.GroupBox99.Controls.Add(Me.btnGLAccountSegmentFormat)
        Me.GroupBox99.Controls.Add(Me.mskAccountNumberFormat)
        Me.GroupBox99.Controls.Add(Me.Label268)
        Me.GroupBox99.Location = New System.Drawing.Point(379, 301)
        Me.GroupBox99.Name = "GroupBox99"
        Me.GroupBox99.Size = New System.Drawing.Size(431, 57)
        Me.GroupBox99.TabIndex = 7
        Me.GroupBox99.TabStop = False
        Me.GroupBox99.Text = "GL Account"
        '
        'btnGLAccountSegmentFormat
        '
        Me.btnGLAccountSegmentFormat.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnGLAccountSegmentFormat.Location = New System.Drawing.Point(381, 21)
        Me.btnGLAccountSegmentFormat.Name = "btnGLAccountSegmentFormat"
        Me.btnGLAccountSegmentFormat.Size = New System.Drawing.Size(29, 21)
        Me.btnGLAccountSegmentFormat.TabIndex = 1
        Me.btnGLAccountSegmentFormat.Text = "..."
        Me.btnGLAccountSegmentFormat.UseVisualStyleBackColor = True
        '
        'mskAccountNumberFormat
        '
        Me.mskAccountNumberFormat.AllowPromptAsInput = False
        Me.mskAccountNumberFormat.BeepOnError = True
        Me.mskAccountNumberFormat.Location = New System.Drawing.Point(167, 21)
        Me.mskAccountNumberFormat.Name = "mskAccountNumberFormat"
        Me.mskAccountNumberFormat.ReadOnly = True
        Me.mskAccountNumberFormat.ResetOnPrompt = False
        Me.mskAccountNumberFormat.ResetOnSpace = False
        Me.mskAccountNumberFormat.Size = New System.Drawing.Size(207, 22)
        Me.mskAccountNumberFormat.TabIndex = 0
        '
        'Label268
        '
        Me.Label268.AutoSize = True
        Me.Label268.Location = New System.Drawing.Point(18, 24)
        Me.Label268.Name = "Label268"
        Me.Label268.Size = New System.Drawing.Size(143, 13)
        Me.Label268.TabIndex = 2
        Me.Label268.Text = "GL Account Segmentation:"
        '
        'GroupBox98
        '
        Me.GroupBox98.Controls.Add(Me.rdbDepreicationDaily)
        Me.GroupBox98.Controls.Add(Me.rdbDepreicationMonthly)
        Me.GroupBox98.Location = New System.Drawing.Point(8, 301)
        Me.GroupBox98.Name = "GroupBox98"
        Me.GroupBox98.Size = New System.Drawing.Size(365, 57)
        Me.GroupBox98.TabIndex = 6
        Me.GroupBox98.TabStop = False
        Me.GroupBox98.Text = "Depreciation Calculation Method"
        '
        'rdbDepreicationDaily
        '
        Me.rdbDepreicationDaily.AutoSize = True
        Me.rdbDepreicationDaily.Location = New System.Drawing.Point(110, 25)
        Me.rdbDepreicationDaily.Name = "rdbDepreicationDaily"
        Me.rdbDepreicationDaily.Size = New System.Drawing.Size(50, 17)
        Me.rdbDepreicationDaily.TabIndex = 1
        Me.rdbDepreicationDaily.TabStop = True
        Me.rdbDepreicationDaily.Text = "Daily"
        Me.rdbDepreicationDaily.UseVisualStyleBackColor = True
        '
        'rdbDepreicationMonthly
        '
        Me.rdbDepreicationMonthly.AutoSize = True
        Me.rdbDepreicationMonthly.Location = New System.Drawing.Point(21, 25)
        Me.rdbDepreicationMonthly.Name = "rdbDepreicationMonthly"
        Me.rdbDepreicationMonthly.Size = New System.Drawing.Size(68, 17)
        Me.rdbDepreicationMonthly.TabIndex = 0
        Me.rdbDepreicationMonthly.TabStop = True
        Me.rdbDepreicationMonthly.Text = "Monthly"
        Me.rdbDepreicationMonthly.UseVisualStyleBackColor = True
        '
        'GroupBox94
        '
        Me.GroupBox94.Controls.Add(Me.GroupBox93)
        Me.GroupBox94.Location = New System.Drawing.Point(8, 364)
        Me.GroupBox94.Name = "GroupBox94"
        Me.GroupBox94.Size = New System.Drawing.Size(365, 81)
        Me.GroupBox94.TabIndex = 8
        Me.GroupBox94.TabStop = False
        Me.GroupBox94.Text = "General Ledger - Receipt And Payment Journal"
        '
        'GroupBox93
        '
        Me.GroupBox93.Controls.Add(Me.optGLRPJDeptBlankError)
        Me.GroupBox93.Controls.Add(Me.optGLRPJDeptBlankWarning)
        Me.GroupBox93.Controls.Add(Me.optGLRPJDeptBlankAllow)
        Me.GroupBox93.Location = New System.Drawing.Point(18, 21)
        Me.GroupBox93.Name = "GroupBox93"
        Me.GroupBox93.Size = New System.Drawing.Size(324, 48)
        Me.GroupBox93.TabIndex = 13
        Me.GroupBox93.TabStop = False
        Me.GroupBox93.Text = "Blank Department"
        '
        'optGLRPJDeptBlankError
        '
        Me.optGLRPJDeptBlankError.AutoSize = True
        Me.optGLRPJDeptBlankError.Location = New System.Drawing.Point(206, 18)
        Me.optGLRPJDeptBlankError.Name = "optGLRPJDeptBlankError"
        Me.optGLRPJDeptBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optGLRPJDeptBlankError.TabIndex = 2
        Me.optGLRPJDeptBlankError.TabStop = True
        Me.optGLRPJDeptBlankError.Text = "Block"
        Me.optGLRPJDeptBlankError.UseVisualStyleBackColor = True
        '
        'optGLRPJDeptBlankWarning
        '
        Me.optGLRPJDeptBlankWarning.AutoSize = True
        Me.optGLRPJDeptBlankWarning.Location = New System.Drawing.Point(103, 17)
        Me.optGLRPJDeptBlankWarning.Name = "optGLRPJDeptBlankWarning"
        Me.optGLRPJDeptBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optGLRPJDeptBlankWarning.TabIndex = 1
        Me.optGLRPJDeptBlankWarning.TabStop = True
        Me.optGLRPJDeptBlankWarning.Text = "Warning"
        Me.optGLRPJDeptBlankWarning.UseVisualStyleBackColor = True
        '
        'optGLRPJDeptBlankAllow
        '
        Me.optGLRPJDeptBlankAllow.AutoSize = True
        Me.optGLRPJDeptBlankAllow.Location = New System.Drawing.Point(16, 18)
        Me.optGLRPJDeptBlankAllow.Name = "optGLRPJDeptBlankAllow"
        Me.optGLRPJDeptBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optGLRPJDeptBlankAllow.TabIndex = 0
        Me.optGLRPJDeptBlankAllow.TabStop = True
        Me.optGLRPJDeptBlankAllow.Text = "Allow"
        Me.optGLRPJDeptBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox90
        '
        Me.GroupBox90.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox90.Location = New System.Drawing.Point(9, 569)
        Me.GroupBox90.Name = "GroupBox90"
        Me.GroupBox90.Size = New System.Drawing.Size(431, 16)
        Me.GroupBox90.TabIndex = 3
        Me.GroupBox90.TabStop = False
        Me.GroupBox90.Text = "Journal Entry"
        '
        'GroupBox58
        '
        Me.GroupBox58.Controls.Add(Me.Label244)
        Me.GroupBox58.Controls.Add(Me.Label240)
        Me.GroupBox58.Controls.Add(Me.nudReportTimeoutVPN)
        Me.GroupBox58.Controls.Add(Me.Label241)
        Me.GroupBox58.Controls.Add(Me.Label239)
        Me.GroupBox58.Controls.Add(Me.nudReportTimeout)
        Me.GroupBox58.Controls.Add(Me.Label238)
        Me.GroupBox58.Controls.Add(Me.Label222)
        Me.GroupBox58.Controls.Add(Me.cboCurrencyDecimal)
        Me.GroupBox58.Location = New System.Drawing.Point(8, 192)
        Me.GroupBox58.Name = "GroupBox58"
        Me.GroupBox58.Size = New System.Drawing.Size(365, 103)
        Me.GroupBox58.TabIndex = 4
        Me.GroupBox58.TabStop = False
        Me.GroupBox58.Text = "General Ledger"
        '
        'Label244
        '
        Me.Label244.AutoSize = True
        Me.Label244.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label244.Location = New System.Drawing.Point(213, 19)
        Me.Label244.Name = "Label244"
        Me.Label244.Size = New System.Drawing.Size(91, 13)
        Me.Label244.TabIndex = 14
        Me.Label244.Text = "Requires Restart"
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(251, 74)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(49, 13)
        Me.Label240.TabIndex = 13
        Me.Label240.Text = "seconds"
        '
        'nudReportTimeoutVPN
        '
        Me.nudReportTimeoutVPN.Location = New System.Drawing.Point(167, 72)
        Me.nudReportTimeoutVPN.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudReportTimeoutVPN.Minimum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nudReportTimeoutVPN.Name = "nudReportTimeoutVPN"
        Me.nudReportTimeoutVPN.Size = New System.Drawing.Size(78, 22)
        Me.nudReportTimeoutVPN.TabIndex = 12
        Me.nudReportTimeoutVPN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReportTimeoutVPN.Value = New Decimal(New Integer() {120, 0, 0, 0})
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(15, 74)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(139, 13)
        Me.Label241.TabIndex = 11
        Me.Label241.Text = "VPN Report Timeout Time:"
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(251, 46)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(49, 13)
        Me.Label239.TabIndex = 10
        Me.Label239.Text = "seconds"
        '
        'nudReportTimeout
        '
        Me.nudReportTimeout.Location = New System.Drawing.Point(167, 44)
        Me.nudReportTimeout.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nudReportTimeout.Minimum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudReportTimeout.Name = "nudReportTimeout"
        Me.nudReportTimeout.Size = New System.Drawing.Size(78, 22)
        Me.nudReportTimeout.TabIndex = 9
        Me.nudReportTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReportTimeout.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(15, 46)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(115, 13)
        Me.Label238.TabIndex = 8
        Me.Label238.Text = "Report Timeout Time:"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(15, 19)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(146, 13)
        Me.Label222.TabIndex = 6
        Me.Label222.Text = "Reports Currency Decimals:"
        '
        'cboCurrencyDecimal
        '
        Me.cboCurrencyDecimal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyDecimal.FormattingEnabled = True
        Me.cboCurrencyDecimal.Items.AddRange(New Object() {"0", "2"})
        Me.cboCurrencyDecimal.Location = New System.Drawing.Point(167, 17)
        Me.cboCurrencyDecimal.Name = "cboCurrencyDecimal"
        Me.cboCurrencyDecimal.Size = New System.Drawing.Size(40, 21)
        Me.cboCurrencyDecimal.TabIndex = 7
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.cboSpellMode)
        Me.GroupBox29.Location = New System.Drawing.Point(379, 8)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(431, 69)
        Me.GroupBox29.TabIndex = 1
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Spell Check Dictionary"
        '
        'cboSpellMode
        '
        Me.cboSpellMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpellMode.FormattingEnabled = True
        Me.cboSpellMode.Items.AddRange(New Object() {"English - United Kingdom (Default)", "Disabled (No Spell Check)", "English - Australia", "English - Canada", "English - United States"})
        Me.cboSpellMode.Location = New System.Drawing.Point(18, 19)
        Me.cboSpellMode.Name = "cboSpellMode"
        Me.cboSpellMode.Size = New System.Drawing.Size(247, 21)
        Me.cboSpellMode.TabIndex = 0
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label183)
        Me.GroupBox28.Controls.Add(Me.cboGLConsolidation)
        Me.GroupBox28.Location = New System.Drawing.Point(379, 83)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(431, 103)
        Me.GroupBox28.TabIndex = 3
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Ledger Entry Consolidation Mode"
        '
        'Label183
        '
        Me.Label183.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label183.Location = New System.Drawing.Point(15, 48)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(410, 51)
        Me.Label183.TabIndex = 1
        Me.Label183.Text = "Warning: Disabling consolidated entries will cause your reports and database size" & _
    " to grow to larger sizes more quickly." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboGLConsolidation
        '
        Me.cboGLConsolidation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGLConsolidation.FormattingEnabled = True
        Me.cboGLConsolidation.Items.AddRange(New Object() {"On - All Entries Consolidate", "Partial - Journal Entries not Consolidated", "Off - All Entries as Entered"})
        Me.cboGLConsolidation.Location = New System.Drawing.Point(18, 22)
        Me.cboGLConsolidation.Name = "cboGLConsolidation"
        Me.cboGLConsolidation.Size = New System.Drawing.Size(247, 21)
        Me.cboGLConsolidation.TabIndex = 0
        '
        'GroupBox18
        '
        Me.GroupBox18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox18.Controls.Add(Me.Label100)
        Me.GroupBox18.Controls.Add(Me.chkJEAllowLinked)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 83)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(365, 103)
        Me.GroupBox18.TabIndex = 2
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Journal Entry"
        '
        'Label100
        '
        Me.Label100.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label100.Location = New System.Drawing.Point(39, 39)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(304, 61)
        Me.Label100.TabIndex = 1
        Me.Label100.Text = "Warning: Allowing journal entries into linked accounts may cause your system to be" & _
    "come unstable. Use this function only to correct imbalances that may arise from " & _
    "changing linked accounts."
        '
        'chkJEAllowLinked
        '
        Me.chkJEAllowLinked.AutoSize = True
        Me.chkJEAllowLinked.Location = New System.Drawing.Point(22, 19)
        Me.chkJEAllowLinked.Name = "chkJEAllowLinked"
        Me.chkJEAllowLinked.Size = New System.Drawing.Size(245, 17)
        Me.chkJEAllowLinked.TabIndex = 0
        Me.chkJEAllowLinked.Text = "Allow Journal Entries into Linked Accounts"
        Me.chkJEAllowLinked.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.chkAllowTransInFuture)
        Me.GroupBox8.Controls.Add(Me.chkAllowSessionInFuture)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(365, 69)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Company Date Handling"
        '
        'chkAllowTransInFuture
        '
        Me.chkAllowTransInFuture.AutoSize = True
        Me.chkAllowTransInFuture.Location = New System.Drawing.Point(21, 19)
        Me.chkAllowTransInFuture.Name = "chkAllowTransInFuture"
        Me.chkAllowTransInFuture.Size = New System.Drawing.Size(308, 17)
        Me.chkAllowTransInFuture.TabIndex = 0
        Me.chkAllowTransInFuture.Text = "Allow Transactions in the Future (Beyond Session Date)"
        Me.chkAllowTransInFuture.UseVisualStyleBackColor = True
        '
        'chkAllowSessionInFuture
        '
        Me.chkAllowSessionInFuture.AutoSize = True
        Me.chkAllowSessionInFuture.Location = New System.Drawing.Point(21, 42)
        Me.chkAllowSessionInFuture.Name = "chkAllowSessionInFuture"
        Me.chkAllowSessionInFuture.Size = New System.Drawing.Size(194, 17)
        Me.chkAllowSessionInFuture.TabIndex = 1
        Me.chkAllowSessionInFuture.Text = "Allow Session Date in the Future"
        Me.chkAllowSessionInFuture.UseVisualStyleBackColor = True
        '
        'GroupBox56
        '
        Me.GroupBox56.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox56.Controls.Add(Me.chkWithholdingAR)
        Me.GroupBox56.Controls.Add(Me.chkWithholdingAP)
        Me.GroupBox56.Location = New System.Drawing.Point(379, 192)
        Me.GroupBox56.Name = "GroupBox56"
        Me.GroupBox56.Size = New System.Drawing.Size(431, 103)
        Me.GroupBox56.TabIndex = 5
        Me.GroupBox56.TabStop = False
        Me.GroupBox56.Text = "Withholding Tax"
        '
        'chkWithholdingAR
        '
        Me.chkWithholdingAR.AutoSize = True
        Me.chkWithholdingAR.Location = New System.Drawing.Point(21, 19)
        Me.chkWithholdingAR.Name = "chkWithholdingAR"
        Me.chkWithholdingAR.Size = New System.Drawing.Size(268, 17)
        Me.chkWithholdingAR.TabIndex = 0
        Me.chkWithholdingAR.Text = "Apply Withholding Tax to Accounts Receivables"
        Me.chkWithholdingAR.UseVisualStyleBackColor = True
        '
        'chkWithholdingAP
        '
        Me.chkWithholdingAP.AutoSize = True
        Me.chkWithholdingAP.Location = New System.Drawing.Point(21, 45)
        Me.chkWithholdingAP.Name = "chkWithholdingAP"
        Me.chkWithholdingAP.Size = New System.Drawing.Size(248, 17)
        Me.chkWithholdingAP.TabIndex = 1
        Me.chkWithholdingAP.Text = "Apply Withholding Tax to Accounts Payable"
        Me.chkWithholdingAP.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.gbxEasyRoster)
        Me.TabPage8.Controls.Add(Me.GroupBox52)
        Me.TabPage8.Controls.Add(Me.GroupBox51)
        Me.TabPage8.Location = New System.Drawing.Point(4, 40)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage8.Size = New System.Drawing.Size(912, 590)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "General"
    End Sub


End Class
End Namespace
