Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        Me.txtAssetLocationLabel1.Location = New System.Drawing.Point(617, 184)
        Me.txtAssetLocationLabel1.MaxLength = 22
        Me.txtAssetLocationLabel1.Name = "txtAssetLocationLabel1"
        Me.txtAssetLocationLabel1.Size = New System.Drawing.Size(217, 22)
        Me.txtAssetLocationLabel1.TabIndex = 25
        Me.txtUnitCost.Location = New System.Drawing.Point(113, 373)
        Me.txtUnitCost.MaxLength = 10
        Me.txtUnitCost.Name = "txtUnitCost"
        Me.txtUnitCost.Size = New System.Drawing.Size(217, 22)
        Me.txtUnitCost.TabIndex = 17
        Me.txtBuyoutCostEdit.Location = New System.Drawing.Point(113, 346)
        Me.txtBuyoutCostEdit.MaxLength = 20
        Me.txtBuyoutCostEdit.Name = "txtBuyoutCostEdit"
        Me.txtBuyoutCostEdit.Size = New System.Drawing.Size(217, 22)
        Me.txtBuyoutCostEdit.TabIndex = 16
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(12, 378)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(58, 13)
        Me.Label254.TabIndex = 45
        Me.Label254.Text = "Unit Cost:"
        Me.Label253.AutoSize = True
        Me.Label253.Location = New System.Drawing.Point(12, 351)
        Me.Label253.Name = "Label253"
        Me.Label253.Size = New System.Drawing.Size(96, 13)
        Me.Label253.TabIndex = 44
        Me.Label253.Text = "Buyout Cost Edit:"
        Me.Label247.AutoSize = True
        Me.Label247.Location = New System.Drawing.Point(12, 324)
        Me.Label247.Name = "Label247"
        Me.Label247.Size = New System.Drawing.Size(59, 13)
        Me.Label247.TabIndex = 43
        Me.Label247.Text = "Contact 2:"
        Me.txtContact2.Location = New System.Drawing.Point(113, 319)
        Me.txtContact2.MaxLength = 10
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Size = New System.Drawing.Size(217, 22)
        Me.txtContact2.TabIndex = 15
        Me.Label246.AutoSize = True
        Me.Label246.Location = New System.Drawing.Point(12, 297)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New System.Drawing.Size(59, 13)
        Me.Label246.TabIndex = 42
        Me.Label246.Text = "Contact 1:"
        Me.txtContact.Location = New System.Drawing.Point(113, 292)
        Me.txtContact.MaxLength = 10
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(217, 22)
        Me.txtContact.TabIndex = 14
        Me.chkBusinessNoMandatory.AutoSize = True
        Me.chkBusinessNoMandatory.Location = New System.Drawing.Point(248, 107)
        Me.chkBusinessNoMandatory.Name = "chkBusinessNoMandatory"
        Me.chkBusinessNoMandatory.Size = New System.Drawing.Size(82, 17)
        Me.chkBusinessNoMandatory.TabIndex = 7
        Me.chkBusinessNoMandatory.Text = "Mandatory"
        Me.chkBusinessNoMandatory.UseVisualStyleBackColor = True
        Me.chkPostalMandatory.AutoSize = True
        Me.chkPostalMandatory.Location = New System.Drawing.Point(248, 80)
        Me.chkPostalMandatory.Name = "chkPostalMandatory"
        Me.chkPostalMandatory.Size = New System.Drawing.Size(82, 17)
        Me.chkPostalMandatory.TabIndex = 5
        Me.chkPostalMandatory.Text = "Mandatory"
        Me.chkPostalMandatory.UseVisualStyleBackColor = True
        Me.chkStateProvMandatory.AutoSize = True
        Me.chkStateProvMandatory.Location = New System.Drawing.Point(248, 26)
        Me.chkStateProvMandatory.Name = "chkStateProvMandatory"
        Me.chkStateProvMandatory.Size = New System.Drawing.Size(82, 17)
        Me.chkStateProvMandatory.TabIndex = 1
        Me.chkStateProvMandatory.Text = "Mandatory"
        Me.chkStateProvMandatory.UseVisualStyleBackColor = True
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(441, 162)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(91, 13)
        Me.Label153.TabIndex = 52
        Me.Label153.Text = "Asset Register 5:"
        Me.txtNameDepMethod5.Location = New System.Drawing.Point(617, 157)
        Me.txtNameDepMethod5.MaxLength = 22
        Me.txtNameDepMethod5.Name = "txtNameDepMethod5"
        Me.txtNameDepMethod5.Size = New System.Drawing.Size(217, 22)
        Me.txtNameDepMethod5.TabIndex = 24
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(441, 135)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(91, 13)
        Me.Label149.TabIndex = 51
        Me.Label149.Text = "Asset Register 4:"
        Me.txtNameDepMethod4.Location = New System.Drawing.Point(617, 130)
        Me.txtNameDepMethod4.MaxLength = 22
        Me.txtNameDepMethod4.Name = "txtNameDepMethod4"
        Me.txtNameDepMethod4.Size = New System.Drawing.Size(217, 22)
        Me.txtNameDepMethod4.TabIndex = 23
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(441, 108)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(91, 13)
        Me.Label150.TabIndex = 50
        Me.Label150.Text = "Asset Register 3:"
        Me.txtNameDepMethod3.Location = New System.Drawing.Point(617, 103)
        Me.txtNameDepMethod3.MaxLength = 22
        Me.txtNameDepMethod3.Name = "txtNameDepMethod3"
        Me.txtNameDepMethod3.Size = New System.Drawing.Size(217, 22)
        Me.txtNameDepMethod3.TabIndex = 22
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(441, 81)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(91, 13)
        Me.Label151.TabIndex = 49
        Me.Label151.Text = "Asset Register 2:"
        Me.txtNameDepMethod2.Location = New System.Drawing.Point(617, 76)
        Me.txtNameDepMethod2.MaxLength = 22
        Me.txtNameDepMethod2.Name = "txtNameDepMethod2"
        Me.txtNameDepMethod2.Size = New System.Drawing.Size(217, 22)
        Me.txtNameDepMethod2.TabIndex = 21
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(441, 54)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(91, 13)
        Me.Label152.TabIndex = 48
        Me.Label152.Text = "Asset Register 1:"
        Me.txtNameDepMethod1.Location = New System.Drawing.Point(617, 49)
        Me.txtNameDepMethod1.MaxLength = 22
        Me.txtNameDepMethod1.Name = "txtNameDepMethod1"
        Me.txtNameDepMethod1.Size = New System.Drawing.Size(217, 22)
        Me.txtNameDepMethod1.TabIndex = 20
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(441, 27)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(52, 13)
        Me.Label132.TabIndex = 47
        Me.Label132.Text = "Voucher:"
        Me.txtNameVoucher.Location = New System.Drawing.Point(617, 22)
        Me.txtNameVoucher.MaxLength = 10
        Me.txtNameVoucher.Name = "txtNameVoucher"
        Me.txtNameVoucher.Size = New System.Drawing.Size(217, 22)
        Me.txtNameVoucher.TabIndex = 19
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(12, 405)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(64, 13)
        Me.Label218.TabIndex = 46
        Me.Label218.Text = "Vend Inv #:"
        Me.txtNameVendInv.Location = New System.Drawing.Point(113, 400)
        Me.txtNameVendInv.MaxLength = 10
        Me.txtNameVendInv.Name = "txtNameVendInv"
        Me.txtNameVendInv.Size = New System.Drawing.Size(217, 22)
        Me.txtNameVendInv.TabIndex = 18
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(12, 270)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(96, 13)
        Me.Label219.TabIndex = 41
        Me.Label219.Text = "Open (Company):"
        Me.txtNameOpen.Location = New System.Drawing.Point(113, 265)
        Me.txtNameOpen.MaxLength = 10
        Me.txtNameOpen.Name = "txtNameOpen"
        Me.txtNameOpen.Size = New System.Drawing.Size(217, 22)
        Me.txtNameOpen.TabIndex = 13
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(12, 162)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(46, 13)
        Me.Label214.TabIndex = 37
        Me.Label214.Text = "Record:"
        Me.txtNameRecord.Location = New System.Drawing.Point(113, 157)
        Me.txtNameRecord.MaxLength = 10
        Me.txtNameRecord.Name = "txtNameRecord"
        Me.txtNameRecord.Size = New System.Drawing.Size(217, 22)
        Me.txtNameRecord.TabIndex = 9
        Me.Label162.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label162.AutoSize = True
        Me.Label162.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label162.Location = New System.Drawing.Point(688, 409)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(148, 13)
        Me.Label162.TabIndex = 60
        Me.Label162.Text = "Takes Effect on Next Restart"
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(12, 135)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(50, 13)
        Me.Label161.TabIndex = 36
        Me.Label161.Text = "Cheque:"
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(12, 108)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(76, 13)
        Me.Label160.TabIndex = 35
        Me.Label160.Text = "Business No.:"
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(12, 216)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(47, 13)
        Me.Label159.TabIndex = 39
        Me.Label159.Text = "Vendor:"
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(12, 189)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(59, 13)
        Me.Label158.TabIndex = 38
        Me.Label158.Text = "Customer:"
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(12, 81)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(62, 13)
        Me.Label157.TabIndex = 34
        Me.Label157.Text = "Post Code:"
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(12, 27)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(89, 13)
        Me.Label156.TabIndex = 32
        Me.Label156.Text = "State / Province:"
        Me.txtNameVendors.Location = New System.Drawing.Point(113, 211)
        Me.txtNameVendors.MaxLength = 10
        Me.txtNameVendors.Name = "txtNameVendors"
        Me.txtNameVendors.Size = New System.Drawing.Size(217, 22)
        Me.txtNameVendors.TabIndex = 11
        Me.txtNameCustomers.Location = New System.Drawing.Point(113, 184)
        Me.txtNameCustomers.MaxLength = 10
        Me.txtNameCustomers.Name = "txtNameCustomers"
        Me.txtNameCustomers.Size = New System.Drawing.Size(217, 22)
        Me.txtNameCustomers.TabIndex = 10
        Me.txtNameCheque.Location = New System.Drawing.Point(113, 130)
        Me.txtNameCheque.MaxLength = 10
        Me.txtNameCheque.Name = "txtNameCheque"
        Me.txtNameCheque.Size = New System.Drawing.Size(217, 22)
        Me.txtNameCheque.TabIndex = 8
        Me.txtNameBusiness.Location = New System.Drawing.Point(113, 103)
        Me.txtNameBusiness.MaxLength = 10
        Me.txtNameBusiness.Name = "txtNameBusiness"
        Me.txtNameBusiness.Size = New System.Drawing.Size(129, 22)
        Me.txtNameBusiness.TabIndex = 6
        Me.txtNamePostal.Location = New System.Drawing.Point(113, 76)
        Me.txtNamePostal.MaxLength = 10
        Me.txtNamePostal.Name = "txtNamePostal"
        Me.txtNamePostal.Size = New System.Drawing.Size(129, 22)
        Me.txtNamePostal.TabIndex = 4
        Me.txtNameState.Location = New System.Drawing.Point(113, 22)
        Me.txtNameState.MaxLength = 10
        Me.txtNameState.Name = "txtNameState"
        Me.txtNameState.Size = New System.Drawing.Size(129, 22)
        Me.txtNameState.TabIndex = 0
        Me.tbAcctClassNamingConventions.Controls.Add(Me.GroupBox107)
        Me.tbAcctClassNamingConventions.Location = New System.Drawing.Point(4, 22)
        Me.tbAcctClassNamingConventions.Name = "tbAcctClassNamingConventions"
        Me.tbAcctClassNamingConventions.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAcctClassNamingConventions.Size = New System.Drawing.Size(898, 558)
        Me.tbAcctClassNamingConventions.TabIndex = 1
        Me.tbAcctClassNamingConventions.Text = "Account Class Naming Conventions"
        Me.tbAcctClassNamingConventions.UseVisualStyleBackColor = True
        Me.GroupBox107.Controls.Add(Me.flxNamingConventions)
        Me.GroupBox107.Controls.Add(Me.Label315)
        Me.GroupBox107.Location = New System.Drawing.Point(19, 11)
        Me.GroupBox107.Name = "GroupBox107"
        Me.GroupBox107.Size = New System.Drawing.Size(855, 508)
        Me.GroupBox107.TabIndex = 7
        Me.GroupBox107.TabStop = False
        Me.GroupBox107.Text = "Naming Conventions"
        Me.flxNamingConventions.AllowDelete = True
        Me.flxNamingConventions.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxNamingConventions.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxNamingConventions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxNamingConventions.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxNamingConventions.ColumnInfo = resources.GetString("flxNamingConventions.ColumnInfo")
        Me.flxNamingConventions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxNamingConventions.ExtendLastCol = True
        Me.flxNamingConventions.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxNamingConventions.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxNamingConventions.Location = New System.Drawing.Point(3, 18)
        Me.flxNamingConventions.Name = "flxNamingConventions"
        Me.flxNamingConventions.Rows.Count = 1
        Me.flxNamingConventions.Rows.DefaultSize = 21
        Me.flxNamingConventions.Size = New System.Drawing.Size(849, 487)
        Me.flxNamingConventions.StyleInfo = resources.GetString("flxNamingConventions.StyleInfo")
        Me.flxNamingConventions.TabIndex = 48
        Me.flxNamingConventions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        Me.Label315.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label315.AutoSize = True
        Me.Label315.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label315.Location = New System.Drawing.Point(700, 481)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(148, 13)
        Me.Label315.TabIndex = 47
        Me.Label315.Text = "Takes Effect on Next Restart"
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStatus.Images.SetKeyName(0, "Symbol Restricted 2.png")
        Me.imgStatus.Images.SetKeyName(1, "Symbol Check 2.png")
        Me.cmsBagSizes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRow})
        Me.cmsBagSizes.Name = "cmsBagSizes"
        Me.cmsBagSizes.Size = New System.Drawing.Size(134, 26)
        Me.DeleteRow.Name = "DeleteRow"
        Me.DeleteRow.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRow.Text = "Delete Row"
        Me.cmsContractTypes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteContractType})
        Me.cmsContractTypes.Name = "cmsContractTypes"
        Me.cmsContractTypes.Size = New System.Drawing.Size(134, 26)
        Me.DeleteContractType.Name = "DeleteContractType"
        Me.DeleteContractType.Size = New System.Drawing.Size(133, 22)
        Me.DeleteContractType.Text = "Delete Row"
        Me.GroupBox111.Controls.Add(Me.GroupBox112)
        Me.GroupBox111.Controls.Add(Me.chkIRApprovalEmpLimit)
        Me.GroupBox111.Controls.Add(Me.chkIRApprovalDocLimit)
        Me.GroupBox111.Controls.Add(Me.numIREmpLimit)
        Me.GroupBox111.Controls.Add(Me.numIRDocLimit)
        Me.GroupBox111.Controls.Add(Me.chkIRApprovals)
        Me.GroupBox111.Location = New System.Drawing.Point(371, 382)
        Me.GroupBox111.Name = "GroupBox111"
        Me.GroupBox111.Size = New System.Drawing.Size(517, 123)
        Me.GroupBox111.TabIndex = 10
        Me.GroupBox111.TabStop = False
        Me.GroupBox111.Text = "Inventory Requisition Approvals"
        Me.GroupBox112.Controls.Add(Me.optEmpDocLevel)
        Me.GroupBox112.Controls.Add(Me.optEmpLineLevel)
        Me.GroupBox112.Location = New System.Drawing.Point(338, 42)
        Me.GroupBox112.Name = "GroupBox112"
        Me.GroupBox112.Size = New System.Drawing.Size(144, 67)
        Me.GroupBox112.TabIndex = 5
        Me.GroupBox112.TabStop = False
        Me.GroupBox112.Text = "Employee Processing"
        Me.optEmpDocLevel.AutoSize = True
        Me.optEmpDocLevel.Location = New System.Drawing.Point(17, 17)
        Me.optEmpDocLevel.Name = "optEmpDocLevel"
        Me.optEmpDocLevel.Size = New System.Drawing.Size(106, 17)
        Me.optEmpDocLevel.TabIndex = 0
        Me.optEmpDocLevel.TabStop = True
        Me.optEmpDocLevel.Text = "Document Level"
        Me.optEmpDocLevel.UseVisualStyleBackColor = True
        Me.optEmpLineLevel.AutoSize = True
        Me.optEmpLineLevel.Location = New System.Drawing.Point(17, 40)
        Me.optEmpLineLevel.Name = "optEmpLineLevel"
        Me.optEmpLineLevel.Size = New System.Drawing.Size(74, 17)
        Me.optEmpLineLevel.TabIndex = 1
        Me.optEmpLineLevel.TabStop = True
        Me.optEmpLineLevel.Text = "Line Level"
        Me.optEmpLineLevel.UseVisualStyleBackColor = True
        Me.chkIRApprovalEmpLimit.Location = New System.Drawing.Point(18, 78)
        Me.chkIRApprovalEmpLimit.Name = "chkIRApprovalEmpLimit"
        Me.chkIRApprovalEmpLimit.Size = New System.Drawing.Size(204, 24)
        Me.chkIRApprovalEmpLimit.TabIndex = 3
        Me.chkIRApprovalEmpLimit.Text = "Default Monthly Employee Limits:"
        Me.chkIRApprovalDocLimit.Location = New System.Drawing.Point(18, 50)
        Me.chkIRApprovalDocLimit.Name = "chkIRApprovalDocLimit"
        Me.chkIRApprovalDocLimit.Size = New System.Drawing.Size(193, 24)
        Me.chkIRApprovalDocLimit.TabIndex = 1
        Me.chkIRApprovalDocLimit.Text = "Default User Document Limits:"
        Me.numIREmpLimit.DecimalPlaces = 2
        Me.numIREmpLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numIREmpLimit.Location = New System.Drawing.Point(226, 78)
        Me.numIREmpLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numIREmpLimit.Name = "numIREmpLimit"
        Me.numIREmpLimit.Size = New System.Drawing.Size(84, 22)
        Me.numIREmpLimit.TabIndex = 4
        Me.numIREmpLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numIREmpLimit.ThousandsSeparator = True
        Me.numIRDocLimit.DecimalPlaces = 2
        Me.numIRDocLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numIRDocLimit.Location = New System.Drawing.Point(226, 50)
        Me.numIRDocLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numIRDocLimit.Name = "numIRDocLimit"
        Me.numIRDocLimit.Size = New System.Drawing.Size(84, 22)
        Me.numIRDocLimit.TabIndex = 2
        Me.numIRDocLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numIRDocLimit.ThousandsSeparator = True
        Me.chkIRApprovals.Location = New System.Drawing.Point(18, 22)
        Me.chkIRApprovals.Name = "chkIRApprovals"
        Me.chkIRApprovals.Size = New System.Drawing.Size(229, 24)
        Me.chkIRApprovals.TabIndex = 0
        Me.chkIRApprovals.Text = "Enable Inventory Requisition Approvals"
        Me.gbxEasyRoster.Controls.Add(Me.ERConnection_Button)
        Me.gbxEasyRoster.Controls.Add(Me.txtERDatabase)
        Me.gbxEasyRoster.Controls.Add(Me.Label300)
        Me.gbxEasyRoster.Controls.Add(Me.chkERDatabaseUpdate)
        Me.gbxEasyRoster.Controls.Add(Me.txtERPassword)
        Me.gbxEasyRoster.Controls.Add(Me.Label301)
        Me.gbxEasyRoster.Controls.Add(Me.txtERUsername)
        Me.gbxEasyRoster.Controls.Add(Me.Label302)
        Me.gbxEasyRoster.Controls.Add(Me.txtERServerName)
        Me.gbxEasyRoster.Controls.Add(Me.Label303)
        Me.gbxEasyRoster.Location = New System.Drawing.Point(8, 253)
        Me.gbxEasyRoster.Name = "gbxEasyRoster"
        Me.gbxEasyRoster.Size = New System.Drawing.Size(431, 201)
        Me.gbxEasyRoster.TabIndex = 2
        Me.gbxEasyRoster.TabStop = False
        Me.gbxEasyRoster.Text = "Easy Roster"
        Me.ERConnection_Button.Enabled = False
        Me.ERConnection_Button.Location = New System.Drawing.Point(136, 161)
        Me.ERConnection_Button.Name = "ERConnection_Button"
        Me.ERConnection_Button.Size = New System.Drawing.Size(102, 23)
        Me.ERConnection_Button.TabIndex = 5
        Me.ERConnection_Button.Text = "Test Connection"
        Me.ERConnection_Button.UseVisualStyleBackColor = True
        Me.txtERDatabase.Enabled = False
        Me.txtERDatabase.Location = New System.Drawing.Point(136, 77)
        Me.txtERDatabase.MaxLength = 50
        Me.txtERDatabase.Name = "txtERDatabase"
        Me.txtERDatabase.Size = New System.Drawing.Size(173, 22)
        Me.txtERDatabase.TabIndex = 2
        Me.Label300.AutoSize = True
        Me.Label300.Location = New System.Drawing.Point(43, 80)
        Me.Label300.Name = "Label300"
        Me.Label300.Size = New System.Drawing.Size(90, 13)
        Me.Label300.TabIndex = 7
        Me.Label300.Text = "Database Name:"
        Me.chkERDatabaseUpdate.AutoSize = True
        Me.chkERDatabaseUpdate.Location = New System.Drawing.Point(21, 21)
        Me.chkERDatabaseUpdate.Name = "chkERDatabaseUpdate"
        Me.chkERDatabaseUpdate.Size = New System.Drawing.Size(209, 17)
        Me.chkERDatabaseUpdate.TabIndex = 0
        Me.chkERDatabaseUpdate.Text = "Update Employees from Easy Roster"
        Me.chkERDatabaseUpdate.UseVisualStyleBackColor = True
        Me.txtERPassword.Enabled = False
        Me.txtERPassword.Location = New System.Drawing.Point(136, 133)
        Me.txtERPassword.MaxLength = 50
        Me.txtERPassword.Name = "txtERPassword"
        Me.txtERPassword.Size = New System.Drawing.Size(173, 22)
        Me.txtERPassword.TabIndex = 4
        Me.txtERPassword.UseSystemPasswordChar = True
        Me.Label301.AutoSize = True
        Me.Label301.Location = New System.Drawing.Point(43, 136)
        Me.Label301.Name = "Label301"
        Me.Label301.Size = New System.Drawing.Size(59, 13)
        Me.Label301.TabIndex = 9
        Me.Label301.Text = "Password:"
        Me.txtERUsername.Enabled = False
        Me.txtERUsername.Location = New System.Drawing.Point(136, 105)
        Me.txtERUsername.MaxLength = 50
        Me.txtERUsername.Name = "txtERUsername"
        Me.txtERUsername.Size = New System.Drawing.Size(173, 22)
        Me.txtERUsername.TabIndex = 3
        Me.Label302.AutoSize = True
        Me.Label302.Location = New System.Drawing.Point(43, 108)
        Me.Label302.Name = "Label302"
        Me.Label302.Size = New System.Drawing.Size(61, 13)
        Me.Label302.TabIndex = 8
        Me.Label302.Text = "Username:"
        Me.txtERServerName.Enabled = False
        Me.txtERServerName.Location = New System.Drawing.Point(136, 49)
        Me.txtERServerName.MaxLength = 50
        Me.txtERServerName.Name = "txtERServerName"
        Me.txtERServerName.Size = New System.Drawing.Size(173, 22)
        Me.txtERServerName.TabIndex = 1
        Me.Label303.AutoSize = True
        Me.Label303.Location = New System.Drawing.Point(43, 52)
        Me.Label303.Name = "Label303"
        Me.Label303.Size = New System.Drawing.Size(73, 13)
        Me.Label303.TabIndex = 6
        Me.Label303.Text = "Server Name:"
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(944, 693)
        Me.Controls.Add(Me.ta)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ta.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox99.ResumeLayout(False)
        Me.GroupBox99.PerformLayout()
        Me.GroupBox98.ResumeLayout(False)
        Me.GroupBox98.PerformLayout()
        Me.GroupBox94.ResumeLayout(False)
        Me.GroupBox93.ResumeLayout(False)
        Me.GroupBox93.PerformLayout()
        Me.GroupBox58.ResumeLayout(False)
        Me.GroupBox58.PerformLayout()
        CType(Me.nudReportTimeoutVPN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReportTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox56.ResumeLayout(False)
        Me.GroupBox56.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox52.ResumeLayout(False)
        Me.GroupBox52.PerformLayout()
        Me.GroupBox51.ResumeLayout(False)
        Me.GroupBox51.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.grpPRO.ResumeLayout(False)
        Me.grpPRO.PerformLayout()
        Me.GroupBox96.ResumeLayout(False)
        Me.GroupBox96.PerformLayout()
        CType(Me.numWarnPurchaseOver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.numVendorLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDocLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox63.ResumeLayout(False)
        Me.GroupBox63.PerformLayout()
        Me.gbVendorCodeCon.ResumeLayout(False)
        Me.gbVendorCodeCon.PerformLayout()
        CType(Me.nudPayCodeConSeg2CharCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayCodeConSeg1CharCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox53.ResumeLayout(False)
        Me.GroupBox53.PerformLayout()
        Me.GroupBox49.ResumeLayout(False)
        Me.GroupBox49.PerformLayout()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage24.ResumeLayout(False)
        Me.GroupBox73.ResumeLayout(False)
        Me.GroupBox73.PerformLayout()
        CType(Me.nudPayReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage19.ResumeLayout(False)
        Me.grpAccuralProcessing.ResumeLayout(False)
        Me.grpAccuralProcessing.PerformLayout()
        Me.GroupBox74.ResumeLayout(False)
        Me.GroupBox74.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox40.PerformLayout()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.GroupBox101.ResumeLayout(False)
        Me.GroupBox68.ResumeLayout(False)
        Me.GroupBox68.PerformLayout()
        CType(Me.nudAROverCreditLimitSO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox100.ResumeLayout(False)
        Me.GroupBox100.PerformLayout()
        CType(Me.nudAROverCreditLimitSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbARCustVAT.ResumeLayout(False)
        Me.gbARCustVAT.PerformLayout()
        CType(Me.nudARMinValueForVAT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox62.ResumeLayout(False)
        Me.GroupBox62.PerformLayout()
        Me.GroupBox61.ResumeLayout(False)
        Me.GroupBox61.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox55.ResumeLayout(False)
        Me.GroupBox69.ResumeLayout(False)
        Me.GroupBox69.PerformLayout()
        CType(Me.nudCreditBlockSO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox67.ResumeLayout(False)
        Me.GroupBox67.PerformLayout()
        CType(Me.nudCreditBlockSI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox48.ResumeLayout(False)
        Me.GroupBox48.PerformLayout()
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox38.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.gbxCreditControl.ResumeLayout(False)
        Me.gbxCreditControl.PerformLayout()
        Me.GroupBox65.ResumeLayout(False)
        Me.GroupBox65.PerformLayout()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudR3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage17.ResumeLayout(False)
        Me.GroupBox109.ResumeLayout(False)
        Me.GroupBox109.PerformLayout()
        Me.GroupBox110.ResumeLayout(False)
        Me.GroupBox110.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox75.ResumeLayout(False)
        Me.GroupBox75.PerformLayout()
        CType(Me.nudRecReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox71.ResumeLayout(False)
        Me.GroupBox71.PerformLayout()
        Me.GroupBox70.ResumeLayout(False)
        Me.GroupBox70.PerformLayout()
        Me.GroupBox66.ResumeLayout(False)
        Me.GroupBox66.PerformLayout()
        Me.gbxGPLocation.ResumeLayout(False)
        Me.gbxGPLocation.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        CType(Me.nudQSPct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCustomerCodeCon.ResumeLayout(False)
        Me.gbCustomerCodeCon.PerformLayout()
        CType(Me.nudRecCodeConSeg2CharCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRecCodeConSeg1CharCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage22.ResumeLayout(False)
        Me.GroupBox108.ResumeLayout(False)
        Me.GroupBox108.PerformLayout()
        Me.GroupBox103.ResumeLayout(False)
        Me.GroupBox103.PerformLayout()
        Me.GroupBox105.ResumeLayout(False)
        Me.GroupBox105.PerformLayout()
        Me.GroupBox104.ResumeLayout(False)
        Me.GroupBox104.PerformLayout()
        CType(Me.nudSSPPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxWeightandDimension.ResumeLayout(False)
        Me.gbxWeightandDimension.PerformLayout()
        CType(Me.nudFactorCL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox97.ResumeLayout(False)
        Me.GroupBox97.PerformLayout()
        Me.GroupBox84.ResumeLayout(False)
        Me.GroupBox84.PerformLayout()
        Me.GroupBox83.ResumeLayout(False)
        Me.GroupBox83.PerformLayout()
        Me.GroupBox47.ResumeLayout(False)
        Me.GroupBox47.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.gbxNegInv.ResumeLayout(False)
        Me.gbxNegInv.PerformLayout()
        Me.GroupBox76.ResumeLayout(False)
        Me.GroupBox76.PerformLayout()
        Me.TabPage23.ResumeLayout(False)
        Me.GroupBox59.ResumeLayout(False)
        Me.GroupBox60.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox57.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.GroupBox91.ResumeLayout(False)
        Me.GroupBox91.PerformLayout()
        Me.GroupBox77.ResumeLayout(False)
        Me.GroupBox77.PerformLayout()
        Me.TabPage21.ResumeLayout(False)
        Me.GroupBox106.ResumeLayout(False)
        Me.GroupBox106.PerformLayout()
        Me.grpBagSizes.ResumeLayout(False)
        CType(Me.flxBagSizes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbXMLNumbers.ResumeLayout(False)
        Me.gbXMLNumbers.PerformLayout()
        CType(Me.nudProcessJobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInventoryTransfers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInventoryServices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPromtekFTP.ResumeLayout(False)
        Me.gbPromtekFTP.PerformLayout()
        Me.gbPalladiumFTP.ResumeLayout(False)
        Me.gbPalladiumFTP.PerformLayout()
        Me.GroupBox95.ResumeLayout(False)
        Me.GroupBox95.PerformLayout()
        Me.GroupBox88.ResumeLayout(False)
        Me.GroupBox88.PerformLayout()
        Me.GroupBox86.ResumeLayout(False)
        Me.GroupBox86.PerformLayout()
        Me.GroupBox85.ResumeLayout(False)
        Me.GroupBox85.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.GroupBox78.ResumeLayout(False)
        Me.GroupBox78.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.nudDenom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox79.ResumeLayout(False)
        Me.GroupBox79.PerformLayout()
        Me.GroupBox46.ResumeLayout(False)
        Me.GroupBox46.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox89.ResumeLayout(False)
        Me.GroupBox89.PerformLayout()
        Me.grpERPSettings.ResumeLayout(False)
        Me.grpERPSettings.PerformLayout()
        CType(Me.nudHoursFromLastSynch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpERPAllow.ResumeLayout(False)
        Me.grpERPAllow.PerformLayout()
        Me.GroupBox80.ResumeLayout(False)
        Me.GroupBox80.PerformLayout()
        Me.GroupBox72.ResumeLayout(False)
        Me.GroupBox72.PerformLayout()
        Me.GroupBox45.ResumeLayout(False)
        Me.GroupBox45.PerformLayout()
        Me.gbxPOS6.ResumeLayout(False)
        Me.gbxPOS6.PerformLayout()
        Me.gbxPOS7.ResumeLayout(False)
        Me.gbxPOS7.PerformLayout()
        Me.gbxPOS5.ResumeLayout(False)
        Me.gbxPOS5.PerformLayout()
        Me.gbxPOS4.ResumeLayout(False)
        Me.gbxPOS4.PerformLayout()
        CType(Me.nudPOSReq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSWarn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxPOS2.ResumeLayout(False)
        Me.gbxPOS2.PerformLayout()
        Me.gbxPOS3.ResumeLayout(False)
        Me.gbxPOS3.PerformLayout()
        Me.gbxPOS1.ResumeLayout(False)
        Me.gbxPOS1.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.gbxPOSEEmbedded.ResumeLayout(False)
        Me.gbxPOSEEmbedded.PerformLayout()
        CType(Me.nudPOSEPriceDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEQtyDecimals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEPriceEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEPriceStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEQtyEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEQtyStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEBarEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPOSEBarStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox102.ResumeLayout(False)
        Me.GroupBox102.PerformLayout()
        CType(Me.nudBM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBMImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox87.ResumeLayout(False)
        Me.GroupBox87.PerformLayout()
        CType(Me.nudMFWIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMFJob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMFWorkOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox54.ResumeLayout(False)
        Me.GroupBox54.PerformLayout()
        CType(Me.nudInvWorkOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudProductionSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        CType(Me.nudMS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.nudJournalJE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.nudDepositSlip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nudPurchaseReorder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudGRV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBulkRFQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRequisition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDebitNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPurchaseInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPurchaseOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudContractBilling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDeliveryAdvice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCreditRequest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQuoteSys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCreditNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReceipts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQuotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.gbxDirect.ResumeLayout(False)
        Me.gbxDirect.PerformLayout()
        CType(Me.nudEmailSMTPPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxOutlook.ResumeLayout(False)
        Me.gbxOutlook.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.GroupBox81.ResumeLayout(False)
        Me.GroupBox81.PerformLayout()
        Me.gbxCenterEntry.ResumeLayout(False)
        Me.gbxCenterEntry.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage26.ResumeLayout(False)
        Me.GroupBox82.ResumeLayout(False)
        Me.GroupBox82.PerformLayout()
        Me.GroupBox50.ResumeLayout(False)
        Me.GroupBox50.PerformLayout()
        Me.TabPage27.ResumeLayout(False)
        Me.TabPage27.PerformLayout()
        Me.pnlPrjChkFieldsMain.ResumeLayout(False)
        Me.pnlPrjChkOptField.ResumeLayout(False)
        CType(Me.flxPrjChkFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPrjChkOptFieldList.ResumeLayout(False)
        CType(Me.flxPrjChkListMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPrjChkFieldsHeader.ResumeLayout(False)
        Me.gpxPrjChkFieldEdit.ResumeLayout(False)
        Me.gpxPrjChkFieldEdit.PerformLayout()
        Me.pnlPrjChkLines.ResumeLayout(False)
        Me.pnlPrjChkLines.PerformLayout()
        CType(Me.flxPrjChkList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpxPrjChkListEdit.ResumeLayout(False)
        Me.gpxPrjChkListEdit.PerformLayout()
        Me.tsPrjChkList.ResumeLayout(False)
        Me.tsPrjChkList.PerformLayout()
        Me.gpxPrjChkFieldType.ResumeLayout(False)
        Me.gpxPrjChkFieldType.PerformLayout()
        Me.tsPrjChk.ResumeLayout(False)
        Me.tsPrjChk.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.tpgOptional.ResumeLayout(False)
        Me.GroupBox64.ResumeLayout(False)
        Me.GroupBox64.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tpgOptionalA.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.tpgOptional2.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tpgOptional2A.ResumeLayout(False)
        Me.tcOptionalDocLines.ResumeLayout(False)
        Me.tpDocLinesPayables.ResumeLayout(False)
        Me.tpDocLinesPayables.PerformLayout()
        Me.pnlAROptFieldsMain.ResumeLayout(False)
        Me.pnlDocOptAPField.ResumeLayout(False)
        CType(Me.flxDocOptFieldsAP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDocOptFieldList.ResumeLayout(False)
        CType(Me.flxDocOptFieldsAPListMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAPOptFieldsHeader.ResumeLayout(False)
        Me.gpxDocOptFieldEdit.ResumeLayout(False)
        Me.gpxDocOptFieldEdit.PerformLayout()
        Me.pnlDocOptAPLines.ResumeLayout(False)
        Me.pnlDocOptAPLines.PerformLayout()
        CType(Me.flxDocOptFieldsAPList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpxDocOptAPListEdit.ResumeLayout(False)
        Me.gpxDocOptAPListEdit.PerformLayout()
        Me.tsDocOptLinesPayablesList.ResumeLayout(False)
        Me.tsDocOptLinesPayablesList.PerformLayout()
        Me.gpxDocOptAPFieldType.ResumeLayout(False)
        Me.gpxDocOptAPFieldType.PerformLayout()
        Me.tsDocLinesPayables.ResumeLayout(False)
        Me.tsDocLinesPayables.PerformLayout()
        Me.tpDocLinesReceivables.ResumeLayout(False)
        Me.tpDocLinesReceivables.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.pnlDocOptARField.ResumeLayout(False)
        CType(Me.flxDocOptFieldsAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDocOptFieldARList.ResumeLayout(False)
        CType(Me.flxDocOptFieldsARListMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAROptFieldsHeader.ResumeLayout(False)
        Me.gpxDocOptFieldEditAR.ResumeLayout(False)
        Me.gpxDocOptFieldEditAR.PerformLayout()
        Me.pnlDocOptARLines.ResumeLayout(False)
        Me.pnlDocOptARLines.PerformLayout()
        CType(Me.flxDocOptFieldsARList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpxDocOptARListEdit.ResumeLayout(False)
        Me.gpxDocOptARListEdit.PerformLayout()
        Me.tsDocOptLinesReceivablesList.ResumeLayout(False)
        Me.tsDocOptLinesReceivablesList.PerformLayout()
        Me.gpxDocOptARFieldType.ResumeLayout(False)
        Me.gpxDocOptARFieldType.PerformLayout()
        Me.tsDocLinesReceivables.ResumeLayout(False)
        Me.tsDocLinesReceivables.PerformLayout()
        Me.tpgDelivery.ResumeLayout(False)
        Me.GroupBox92.ResumeLayout(False)
        Me.GroupBox92.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.tpgAirtime.ResumeLayout(False)
        Me.tpgAirtime.PerformLayout()
        Me.gbxAirSettings.ResumeLayout(False)
        Me.gbxAirSettings.PerformLayout()
        Me.tabNamingConvention.ResumeLayout(False)
        Me.tbNamingConventions.ResumeLayout(False)
        Me.TabPage25.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.tbAcctClassNamingConventions.ResumeLayout(False)
        Me.GroupBox107.ResumeLayout(False)
        Me.GroupBox107.PerformLayout()
        CType(Me.flxNamingConventions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsBagSizes.ResumeLayout(False)
        Me.cmsContractTypes.ResumeLayout(False)
        Me.GroupBox111.ResumeLayout(False)
        Me.GroupBox112.ResumeLayout(False)
        Me.GroupBox112.PerformLayout()
        CType(Me.numIREmpLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numIRDocLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxEasyRoster.ResumeLayout(False)
        Me.gbxEasyRoster.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
