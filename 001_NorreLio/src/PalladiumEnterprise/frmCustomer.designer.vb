Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomer))
        Me.lblCoRegReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoRegReq.ForeColor = System.Drawing.Color.Red
        Me.lblCoRegReq.Location = New System.Drawing.Point(3, 375)
        Me.lblCoRegReq.Name = "lblCoRegReq"
        Me.lblCoRegReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCoRegReq.TabIndex = 39
        Me.lblCoRegReq.Text = "*"
        Me.lblCoRegReq.Visible = False
        '
        'lblPostReq
        '
        Me.lblPostReq.AutoSize = True
        Me.lblPostReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostReq.ForeColor = System.Drawing.Color.Red
        Me.lblPostReq.Location = New System.Drawing.Point(3, 212)
        Me.lblPostReq.Name = "lblPostReq"
        Me.lblPostReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPostReq.TabIndex = 35
        Me.lblPostReq.Text = "*"
        Me.lblPostReq.Visible = False
        '
        'lblProvReq
        '
        Me.lblProvReq.AutoSize = True
        Me.lblProvReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvReq.ForeColor = System.Drawing.Color.Red
        Me.lblProvReq.Location = New System.Drawing.Point(3, 185)
        Me.lblProvReq.Name = "lblProvReq"
        Me.lblProvReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProvReq.TabIndex = 33
        Me.lblProvReq.Text = "*"
        Me.lblProvReq.Visible = False
        '
        'lblNationalAccount
        '
        Me.lblNationalAccount.AutoSize = True
        Me.lblNationalAccount.Location = New System.Drawing.Point(371, 398)
        Me.lblNationalAccount.Name = "lblNationalAccount"
        Me.lblNationalAccount.Size = New System.Drawing.Size(193, 13)
        Me.lblNationalAccount.TabIndex = 44
        Me.lblNationalAccount.Text = "National Account: <<Parent Cust>>"
        '
        'txtCell
        '
        Me.txtCell.Location = New System.Drawing.Point(483, 42)
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(248, 22)
        Me.txtCell.TabIndex = 16
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.DropDownWidth = 300
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(89, 237)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(205, 21)
        Me.cboCountry.TabIndex = 10
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(301, 154)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(24, 23)
        Me.btnLocation.TabIndex = 6
        Me.toolTip.SetToolTip(Me.btnLocation, "Opens the location in Google Maps")
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtEmailOso)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtEmailStatements)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtEmailInvoice)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtEmail)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(374, 152)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(531, 134)
        Me.GroupBox4.TabIndex = 22
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Email Addresses:"
        '
        'txtEmailOso
        '
        Me.txtEmailOso.Location = New System.Drawing.Point(109, 102)
        Me.txtEmailOso.MaxLength = 250
        Me.txtEmailOso.Name = "txtEmailOso"
        Me.txtEmailOso.Size = New System.Drawing.Size(411, 22)
        Me.txtEmailOso.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 102)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(92, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Orders / Quotes:"
        '
        'txtEmailStatements
        '
        Me.txtEmailStatements.Location = New System.Drawing.Point(109, 74)
        Me.txtEmailStatements.MaxLength = 250
        Me.txtEmailStatements.Name = "txtEmailStatements"
        Me.txtEmailStatements.Size = New System.Drawing.Size(411, 22)
        Me.txtEmailStatements.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Statements:"
        '
        'txtEmailInvoice
        '
        Me.txtEmailInvoice.Location = New System.Drawing.Point(109, 46)
        Me.txtEmailInvoice.MaxLength = 250
        Me.txtEmailInvoice.Name = "txtEmailInvoice"
        Me.txtEmailInvoice.Size = New System.Drawing.Size(411, 22)
        Me.txtEmailInvoice.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Invoices:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 240)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 13)
        Me.Label29.TabIndex = 37
        Me.Label29.Text = "Country:"
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.Location = New System.Drawing.Point(480, 376)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(46, 13)
        Me.lblLastUpdated.TabIndex = 43
        Me.lblLastUpdated.Text = "Label21"
        '
        'dtpSince
        '
        Me.dtpSince.Location = New System.Drawing.Point(483, 348)
        Me.dtpSince.Name = "dtpSince"
        Me.dtpSince.Size = New System.Drawing.Size(194, 22)
        Me.dtpSince.TabIndex = 24
        Me.dtpSince.Value = New Date(2007, 10, 16, 0, 0, 0, 0)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(371, 376)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 13)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Last Updated:"
        '
        'lblCustSince
        '
        Me.lblCustSince.AutoSize = True
        Me.lblCustSince.Location = New System.Drawing.Point(371, 352)
        Me.lblCustSince.Name = "lblCustSince"
        Me.lblCustSince.Size = New System.Drawing.Size(77, 13)
        Me.lblCustSince.TabIndex = 45
        Me.lblCustSince.Text = "#Cust# Since:"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(89, 14)
        Me.txtContact.MaxLength = 100
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(205, 22)
        Me.txtContact.TabIndex = 0
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Location = New System.Drawing.Point(14, 17)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(55, 13)
        Me.lblContact.TabIndex = 25
        Me.lblContact.Text = "#Cont1#:"
        Me.lblContact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tpgPrices
        '
        Me.tpgPrices.Controls.Add(Me.flxItemCustomers)
        Me.tpgPrices.Controls.Add(Me.tbarCustomerPrice)
        Me.tpgPrices.Location = New System.Drawing.Point(4, 22)
        Me.tpgPrices.Name = "tpgPrices"
        Me.tpgPrices.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPrices.Size = New System.Drawing.Size(1232, 475)
        Me.tpgPrices.TabIndex = 12
        Me.tpgPrices.Text = "#Cust# Items"
        Me.tpgPrices.UseVisualStyleBackColor = True
        '
        'flxItemCustomers
        '
        Me.flxItemCustomers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemCustomers.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemCustomers.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemCustomers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemCustomers.ColumnInfo = resources.GetString("flxItemCustomers.ColumnInfo")
        Me.flxItemCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemCustomers.ExtendLastCol = True
        Me.flxItemCustomers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemCustomers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemCustomers.Location = New System.Drawing.Point(3, 28)
        Me.flxItemCustomers.Name = "flxItemCustomers"
        Me.flxItemCustomers.Rows.Count = 1
        Me.flxItemCustomers.Rows.DefaultSize = 21
        Me.flxItemCustomers.Size = New System.Drawing.Size(1226, 444)
        Me.flxItemCustomers.StyleInfo = resources.GetString("flxItemCustomers.StyleInfo")
        Me.flxItemCustomers.TabIndex = 13
        Me.flxItemCustomers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tbarCustomerPrice
        '
        Me.tbarCustomerPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarCustomerPrice.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarCustomerPrice.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarCustomerPrice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCustomerPriceNew, Me.ToolStripSeparator6, Me.btnCustomerPriceDelete})
        Me.tbarCustomerPrice.Location = New System.Drawing.Point(3, 3)
        Me.tbarCustomerPrice.Name = "tbarCustomerPrice"
        Me.tbarCustomerPrice.Size = New System.Drawing.Size(1226, 25)
        Me.tbarCustomerPrice.TabIndex = 12
        Me.tbarCustomerPrice.Text = "ToolStrip2"
        '
        'btnCustomerPriceNew
        '
        Me.btnCustomerPriceNew.Image = My.Resources.Resources._New
        Me.btnCustomerPriceNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCustomerPriceNew.Name = "btnCustomerPriceNew"
        Me.btnCustomerPriceNew.Size = New System.Drawing.Size(51, 22)
        Me.btnCustomerPriceNew.Text = "New"
        Me.btnCustomerPriceNew.ToolTipText = "New"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnCustomerPriceDelete
        '
        Me.btnCustomerPriceDelete.Image = My.Resources.Resources.Delete
        Me.btnCustomerPriceDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCustomerPriceDelete.Name = "btnCustomerPriceDelete"
        Me.btnCustomerPriceDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnCustomerPriceDelete.Text = "Delete"
        Me.btnCustomerPriceDelete.ToolTipText = "Delete"
        '
        'tpgContacts
        '
        Me.tpgContacts.Controls.Add(Me.lvwContacts)
        Me.tpgContacts.Controls.Add(Me.ToolStrip2)
        Me.tpgContacts.Location = New System.Drawing.Point(4, 22)
        Me.tpgContacts.Name = "tpgContacts"
        Me.tpgContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgContacts.Size = New System.Drawing.Size(1232, 475)
        Me.tpgContacts.TabIndex = 10
        Me.tpgContacts.Text = "Contacts"
        Me.tpgContacts.UseVisualStyleBackColor = True
        '
        'lvwContacts
        '
        Me.lvwContacts.AllowDrop = True
        Me.lvwContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23})
        Me.lvwContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwContacts.FullRowSelect = True
        Me.lvwContacts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwContacts.HideSelection = False
        Me.lvwContacts.Location = New System.Drawing.Point(3, 28)
        Me.lvwContacts.Name = "lvwContacts"
        Me.lvwContacts.Size = New System.Drawing.Size(1226, 444)
        Me.lvwContacts.SmallImageList = Me.imgFiles
        Me.lvwContacts.TabIndex = 6
        Me.lvwContacts.UseCompatibleStateImageBehavior = False
        Me.lvwContacts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.DisplayIndex = 6
        Me.ColumnHeader17.Width = 10
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.DisplayIndex = 0
        Me.ColumnHeader18.Text = "Name"
        Me.ColumnHeader18.Width = 112
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.DisplayIndex = 1
        Me.ColumnHeader19.Text = "Job Title"
        Me.ColumnHeader19.Width = 140
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.DisplayIndex = 2
        Me.ColumnHeader20.Text = "Email"
        Me.ColumnHeader20.Width = 134
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.DisplayIndex = 3
        Me.ColumnHeader21.Text = "Telephone No."
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 114
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.DisplayIndex = 4
        Me.ColumnHeader22.Text = "Fax No."
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader22.Width = 92
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.DisplayIndex = 5
        Me.ColumnHeader23.Text = "Mobile No."
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader23.Width = 102
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnContactAdd, Me.btnContactEdit, Me.ToolStripSeparator5, Me.ToolStripButton3})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1226, 25)
        Me.ToolStrip2.TabIndex = 10
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'btnContactAdd
        '
        Me.btnContactAdd.Image = My.Resources.Resources._New
        Me.btnContactAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnContactAdd.Name = "btnContactAdd"
        Me.btnContactAdd.Size = New System.Drawing.Size(51, 22)
        Me.btnContactAdd.Text = "New"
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
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.Delete
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton3.Text = "Delete"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lvwLocations)
        Me.TabPage6.Controls.Add(Me.ToolStrip1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Shipping Locations"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lvwLocations
        '
        Me.lvwLocations.BackColor = System.Drawing.SystemColors.Window
        Me.lvwLocations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader29, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader15, Me.ColumnHeader30, Me.ColumnHeader31, Me.ColumnHeader16, Me.ColumnHeader27, Me.ColumnHeader28, Me.ColumnHeader24})
        Me.lvwLocations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwLocations.FullRowSelect = True
        Me.lvwLocations.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLocations.HideSelection = False
        Me.lvwLocations.Location = New System.Drawing.Point(3, 28)
        Me.lvwLocations.MultiSelect = False
        Me.lvwLocations.Name = "lvwLocations"
        Me.lvwLocations.ShowGroups = False
        Me.lvwLocations.Size = New System.Drawing.Size(1226, 444)
        Me.lvwLocations.TabIndex = 1
        Me.lvwLocations.UseCompatibleStateImageBehavior = False
        Me.lvwLocations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Location Name"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Number"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Street 1"
        Me.ColumnHeader7.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Street 2"
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "#City#"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "#Prov#"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "#Post#"
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Country"
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Latitude"
        Me.ColumnHeader30.Width = 100
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Longitude"
        Me.ColumnHeader31.Width = 100
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Delivery Route"
        Me.ColumnHeader16.Width = 100
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Delivery Method"
        Me.ColumnHeader27.Width = 100
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Distance"
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Sales Person"
        Me.ColumnHeader24.Width = 90
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1226, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.grpPDepositAcc)
        Me.TabPage2.Controls.Add(Me.grpAccReceivables)
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.gbxInvWorkflow)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.GroupBox39)
        Me.TabPage2.Controls.Add(Me.gbxTenderType)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.gbxCurrency)
        Me.TabPage2.Controls.Add(Me.gbxDepartments)
        Me.TabPage2.Controls.Add(Me.gbxPayTerms)
        Me.TabPage2.Controls.Add(Me.gbxSalesPerson)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.gbxCreditControl)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lblWebstoreEmailReq)
        Me.GroupBox14.Controls.Add(Me.txtWebstoreEmail)
        Me.GroupBox14.Controls.Add(Me.Label54)
        Me.GroupBox14.Controls.Add(Me.chkSynctowebstore)
        Me.GroupBox14.Location = New System.Drawing.Point(711, 197)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(358, 75)
        Me.GroupBox14.TabIndex = 20
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Webstore Settings"
        '
        'lblWebstoreEmailReq
        '
        Me.lblWebstoreEmailReq.AutoSize = True
        Me.lblWebstoreEmailReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebstoreEmailReq.ForeColor = System.Drawing.Color.Red
        Me.lblWebstoreEmailReq.Location = New System.Drawing.Point(4, 44)
        Me.lblWebstoreEmailReq.Name = "lblWebstoreEmailReq"
        Me.lblWebstoreEmailReq.Size = New System.Drawing.Size(12, 13)
        Me.lblWebstoreEmailReq.TabIndex = 6
        Me.lblWebstoreEmailReq.Text = "*"
        Me.lblWebstoreEmailReq.Visible = False
        '
        'txtWebstoreEmail
        '
        Me.txtWebstoreEmail.Enabled = False
        Me.txtWebstoreEmail.Location = New System.Drawing.Point(114, 42)
        Me.txtWebstoreEmail.MaxLength = 250
        Me.txtWebstoreEmail.Name = "txtWebstoreEmail"
        Me.txtWebstoreEmail.Size = New System.Drawing.Size(237, 22)
        Me.txtWebstoreEmail.TabIndex = 3
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(18, 45)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(90, 13)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = "Webstore Email:"
        '
        'chkSynctowebstore
        '
        Me.chkSynctowebstore.AutoSize = True
        Me.chkSynctowebstore.Location = New System.Drawing.Point(7, 22)
        Me.chkSynctowebstore.Name = "chkSynctowebstore"
        Me.chkSynctowebstore.Size = New System.Drawing.Size(116, 17)
        Me.chkSynctowebstore.TabIndex = 1
        Me.chkSynctowebstore.Text = "Sync to Webstore"
        Me.chkSynctowebstore.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtDocPassword)
        Me.GroupBox13.Location = New System.Drawing.Point(480, 359)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(225, 50)
        Me.GroupBox13.TabIndex = 16
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Document Password"
        '
        'txtDocPassword
        '
        Me.txtDocPassword.Location = New System.Drawing.Point(20, 18)
        Me.txtDocPassword.Name = "txtDocPassword"
        Me.txtDocPassword.Size = New System.Drawing.Size(188, 22)
        Me.txtDocPassword.TabIndex = 0
        '
        'grpPDepositAcc
        '
        Me.grpPDepositAcc.Controls.Add(Me.cmdFindDepositc)
        Me.grpPDepositAcc.Controls.Add(Me.txtDescDepositc)
        Me.grpPDepositAcc.Controls.Add(Me.txtAcctDepositc)
        Me.grpPDepositAcc.Location = New System.Drawing.Point(711, 141)
        Me.grpPDepositAcc.Name = "grpPDepositAcc"
        Me.grpPDepositAcc.Size = New System.Drawing.Size(358, 53)
        Me.grpPDepositAcc.TabIndex = 19
        Me.grpPDepositAcc.TabStop = False
        Me.grpPDepositAcc.Text = "Deposit Account"
        '
        'cmdFindDepositc
        '
        Me.cmdFindDepositc.Image = CType(resources.GetObject("cmdFindDepositc.Image"), System.Drawing.Image)
        Me.cmdFindDepositc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDepositc.Location = New System.Drawing.Point(312, 18)
        Me.cmdFindDepositc.Name = "cmdFindDepositc"
        Me.cmdFindDepositc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDepositc.TabIndex = 15
        Me.cmdFindDepositc.UseVisualStyleBackColor = True
        '
        'txtDescDepositc
        '
        Me.txtDescDepositc.Location = New System.Drawing.Point(136, 18)
        Me.txtDescDepositc.Name = "txtDescDepositc"
        Me.txtDescDepositc.ReadOnly = True
        Me.txtDescDepositc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDepositc.TabIndex = 17
        Me.txtDescDepositc.TabStop = False
        '
        'txtAcctDepositc
        '
        Me.txtAcctDepositc.Location = New System.Drawing.Point(7, 18)
        Me.txtAcctDepositc.Name = "txtAcctDepositc"
        Me.txtAcctDepositc.ReadOnly = True
        Me.txtAcctDepositc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDepositc.TabIndex = 16
        Me.txtAcctDepositc.TabStop = False
        '
        'grpAccReceivables
        '
        Me.grpAccReceivables.Controls.Add(Me.txtAcctARc)
        Me.grpAccReceivables.Controls.Add(Me.txtDescARc)
        Me.grpAccReceivables.Controls.Add(Me.cmdFindARc)
        Me.grpAccReceivables.Location = New System.Drawing.Point(711, 85)
        Me.grpAccReceivables.Name = "grpAccReceivables"
        Me.grpAccReceivables.Size = New System.Drawing.Size(358, 53)
        Me.grpAccReceivables.TabIndex = 18
        Me.grpAccReceivables.TabStop = False
        Me.grpAccReceivables.Text = "Accounts Receivable Account"
        '
        'txtAcctARc
        '
        Me.txtAcctARc.Location = New System.Drawing.Point(7, 19)
        Me.txtAcctARc.Name = "txtAcctARc"
        Me.txtAcctARc.ReadOnly = True
        Me.txtAcctARc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctARc.TabIndex = 14
        Me.txtAcctARc.TabStop = False
        '
        'txtDescARc
        '
        Me.txtDescARc.Location = New System.Drawing.Point(136, 19)
        Me.txtDescARc.Name = "txtDescARc"
        Me.txtDescARc.ReadOnly = True
        Me.txtDescARc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescARc.TabIndex = 15
        Me.txtDescARc.TabStop = False
        '
        'cmdFindARc
        '
        Me.cmdFindARc.Image = CType(resources.GetObject("cmdFindARc.Image"), System.Drawing.Image)
        Me.cmdFindARc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindARc.Location = New System.Drawing.Point(312, 19)
        Me.cmdFindARc.Name = "cmdFindARc"
        Me.cmdFindARc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindARc.TabIndex = 13
        Me.cmdFindARc.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.lblDeliveryMethodReq)
        Me.GroupBox11.Controls.Add(Me.cboDeliveryMethod)
        Me.GroupBox11.Location = New System.Drawing.Point(263, 359)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(211, 50)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Delivery Method"
        '
        'lblDeliveryMethodReq
        '
        Me.lblDeliveryMethodReq.AutoSize = True
        Me.lblDeliveryMethodReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeliveryMethodReq.ForeColor = System.Drawing.Color.Red
        Me.lblDeliveryMethodReq.Location = New System.Drawing.Point(4, 17)
        Me.lblDeliveryMethodReq.Name = "lblDeliveryMethodReq"
        Me.lblDeliveryMethodReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDeliveryMethodReq.TabIndex = 1
        Me.lblDeliveryMethodReq.Text = "*"
        Me.lblDeliveryMethodReq.Visible = False
        '
        'cboDeliveryMethod
        '
        Me.cboDeliveryMethod.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryMethod.DropDownWidth = 280
        Me.cboDeliveryMethod.FormattingEnabled = True
        Me.cboDeliveryMethod.Location = New System.Drawing.Point(19, 19)
        Me.cboDeliveryMethod.MaxDropDownItems = 12
        Me.cboDeliveryMethod.Name = "cboDeliveryMethod"
        Me.cboDeliveryMethod.Size = New System.Drawing.Size(173, 21)
        Me.cboDeliveryMethod.TabIndex = 0
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.txtRSTSync)
        Me.GroupBox10.Location = New System.Drawing.Point(711, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(210, 76)
        Me.GroupBox10.TabIndex = 17
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Remote Sales Terminal Sync"
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label33.Location = New System.Drawing.Point(16, 43)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(126, 30)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Terminal Numbers: 1,2,3 or 4-10"
        '
        'txtRSTSync
        '
        Me.txtRSTSync.Location = New System.Drawing.Point(19, 18)
        Me.txtRSTSync.Name = "txtRSTSync"
        Me.txtRSTSync.Size = New System.Drawing.Size(140, 22)
        Me.txtRSTSync.TabIndex = 0
        '
        'gbxInvWorkflow
        '
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowSO)
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowDA)
        Me.gbxInvWorkflow.Controls.Add(Me.chkInvWorkflowNew)
        Me.gbxInvWorkflow.Location = New System.Drawing.Point(16, 303)
        Me.gbxInvWorkflow.Name = "gbxInvWorkflow"
        Me.gbxInvWorkflow.Size = New System.Drawing.Size(241, 106)
        Me.gbxInvWorkflow.TabIndex = 5
        Me.gbxInvWorkflow.TabStop = False
        Me.gbxInvWorkflow.Text = "Create #Cust# Invoice Methods"
        '
        'chkInvWorkflowSO
        '
        Me.chkInvWorkflowSO.AutoSize = True
        Me.chkInvWorkflowSO.Location = New System.Drawing.Point(19, 69)
        Me.chkInvWorkflowSO.Name = "chkInvWorkflowSO"
        Me.chkInvWorkflowSO.Size = New System.Drawing.Size(155, 17)
        Me.chkInvWorkflowSO.TabIndex = 2
        Me.chkInvWorkflowSO.Text = "Convert from Sales Order"
        Me.chkInvWorkflowSO.UseVisualStyleBackColor = True
        '
        'chkInvWorkflowDA
        '
        Me.chkInvWorkflowDA.AutoSize = True
        Me.chkInvWorkflowDA.Location = New System.Drawing.Point(19, 46)
        Me.chkInvWorkflowDA.Name = "chkInvWorkflowDA"
        Me.chkInvWorkflowDA.Size = New System.Drawing.Size(172, 17)
        Me.chkInvWorkflowDA.TabIndex = 1
        Me.chkInvWorkflowDA.Text = "Convert from Delivery Advice"
        Me.chkInvWorkflowDA.UseVisualStyleBackColor = True
        '
        'chkInvWorkflowNew
        '
        Me.chkInvWorkflowNew.AutoSize = True
        Me.chkInvWorkflowNew.Location = New System.Drawing.Point(19, 23)
        Me.chkInvWorkflowNew.Name = "chkInvWorkflowNew"
        Me.chkInvWorkflowNew.Size = New System.Drawing.Size(124, 17)
        Me.chkInvWorkflowNew.TabIndex = 0
        Me.chkInvWorkflowNew.Text = "Create New Invoice"
        Me.chkInvWorkflowNew.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cmdProfitCenter)
        Me.GroupBox9.Controls.Add(Me.txtProfitCenter)
        Me.GroupBox9.Location = New System.Drawing.Point(16, 250)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(241, 50)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Profit Center"
        '
        'cmdProfitCenter
        '
        Me.cmdProfitCenter.Image = CType(resources.GetObject("cmdProfitCenter.Image"), System.Drawing.Image)
        Me.cmdProfitCenter.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProfitCenter.Location = New System.Drawing.Point(197, 19)
        Me.cmdProfitCenter.Name = "cmdProfitCenter"
        Me.cmdProfitCenter.Size = New System.Drawing.Size(27, 21)
        Me.cmdProfitCenter.TabIndex = 1
        Me.cmdProfitCenter.UseVisualStyleBackColor = True
        '
        'txtProfitCenter
        '
        Me.txtProfitCenter.Location = New System.Drawing.Point(19, 19)
        Me.txtProfitCenter.Name = "txtProfitCenter"
        Me.txtProfitCenter.ReadOnly = True
        Me.txtProfitCenter.Size = New System.Drawing.Size(172, 22)
        Me.txtProfitCenter.TabIndex = 0
        Me.txtProfitCenter.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblContPriceReq)
        Me.GroupBox1.Controls.Add(Me.cboContractPricing)
        Me.GroupBox1.Location = New System.Drawing.Point(263, 303)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(211, 50)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Contract Pricing"
        '
        'lblContPriceReq
        '
        Me.lblContPriceReq.AutoSize = True
        Me.lblContPriceReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContPriceReq.ForeColor = System.Drawing.Color.Red
        Me.lblContPriceReq.Location = New System.Drawing.Point(4, 17)
        Me.lblContPriceReq.Name = "lblContPriceReq"
        Me.lblContPriceReq.Size = New System.Drawing.Size(12, 13)
        Me.lblContPriceReq.TabIndex = 2
        Me.lblContPriceReq.Text = "*"
        Me.lblContPriceReq.Visible = False
        '
        'cboContractPricing
        '
        Me.cboContractPricing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboContractPricing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContractPricing.DropDownWidth = 280
        Me.cboContractPricing.FormattingEnabled = True
        Me.cboContractPricing.Location = New System.Drawing.Point(19, 19)
        Me.cboContractPricing.MaxDropDownItems = 12
        Me.cboContractPricing.Name = "cboContractPricing"
        Me.cboContractPricing.Size = New System.Drawing.Size(173, 21)
        Me.cboContractPricing.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblOrdDocFormReq)
        Me.GroupBox8.Controls.Add(Me.cboOrdDocForm)
        Me.GroupBox8.Location = New System.Drawing.Point(480, 141)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(225, 53)
        Me.GroupBox8.TabIndex = 13
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Order Document Form"
        '
        'lblOrdDocFormReq
        '
        Me.lblOrdDocFormReq.AutoSize = True
        Me.lblOrdDocFormReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdDocFormReq.ForeColor = System.Drawing.Color.Red
        Me.lblOrdDocFormReq.Location = New System.Drawing.Point(4, 17)
        Me.lblOrdDocFormReq.Name = "lblOrdDocFormReq"
        Me.lblOrdDocFormReq.Size = New System.Drawing.Size(12, 13)
        Me.lblOrdDocFormReq.TabIndex = 1
        Me.lblOrdDocFormReq.Text = "*"
        Me.lblOrdDocFormReq.Visible = False
        '
        'cboOrdDocForm
        '
        Me.cboOrdDocForm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOrdDocForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrdDocForm.DropDownWidth = 280
        Me.cboOrdDocForm.FormattingEnabled = True
        Me.cboOrdDocForm.Location = New System.Drawing.Point(19, 19)
        Me.cboOrdDocForm.MaxDropDownItems = 12
        Me.cboOrdDocForm.Name = "cboOrdDocForm"
        Me.cboOrdDocForm.Size = New System.Drawing.Size(188, 21)
        Me.cboOrdDocForm.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblInvDocFormReq)
        Me.GroupBox7.Controls.Add(Me.cboInvDocForm)
        Me.GroupBox7.Location = New System.Drawing.Point(480, 85)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 53)
        Me.GroupBox7.TabIndex = 12
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Invoice Document Form"
        '
        'lblInvDocFormReq
        '
        Me.lblInvDocFormReq.AutoSize = True
        Me.lblInvDocFormReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvDocFormReq.ForeColor = System.Drawing.Color.Red
        Me.lblInvDocFormReq.Location = New System.Drawing.Point(4, 17)
        Me.lblInvDocFormReq.Name = "lblInvDocFormReq"
        Me.lblInvDocFormReq.Size = New System.Drawing.Size(12, 13)
        Me.lblInvDocFormReq.TabIndex = 1
        Me.lblInvDocFormReq.Text = "*"
        Me.lblInvDocFormReq.Visible = False
        '
        'cboInvDocForm
        '
        Me.cboInvDocForm.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboInvDocForm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvDocForm.DropDownWidth = 280
        Me.cboInvDocForm.FormattingEnabled = True
        Me.cboInvDocForm.Location = New System.Drawing.Point(19, 19)
        Me.cboInvDocForm.MaxDropDownItems = 12
        Me.cboInvDocForm.Name = "cboInvDocForm"
        Me.cboInvDocForm.Size = New System.Drawing.Size(188, 21)
        Me.cboInvDocForm.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblTradeDiscReq)
        Me.GroupBox6.Controls.Add(Me.optFixed)
        Me.GroupBox6.Controls.Add(Me.optMatrixType)
        Me.GroupBox6.Controls.Add(Me.cboMatrixType)
        Me.GroupBox6.Controls.Add(Me.nudTradeDiscPerc)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(480, 197)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(225, 103)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Trade Discount"
        '
        'lblTradeDiscReq
        '
        Me.lblTradeDiscReq.AutoSize = True
        Me.lblTradeDiscReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTradeDiscReq.ForeColor = System.Drawing.Color.Red
        Me.lblTradeDiscReq.Location = New System.Drawing.Point(4, 70)
        Me.lblTradeDiscReq.Name = "lblTradeDiscReq"
        Me.lblTradeDiscReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTradeDiscReq.TabIndex = 5
        Me.lblTradeDiscReq.Text = "*"
        Me.lblTradeDiscReq.Visible = False
        '
        'optFixed
        '
        Me.optFixed.AutoSize = True
        Me.optFixed.Checked = True
        Me.optFixed.Location = New System.Drawing.Point(19, 20)
        Me.optFixed.Name = "optFixed"
        Me.optFixed.Size = New System.Drawing.Size(52, 17)
        Me.optFixed.TabIndex = 0
        Me.optFixed.TabStop = True
        Me.optFixed.Text = "Fixed"
        Me.optFixed.UseVisualStyleBackColor = True
        '
        'optMatrixType
        '
        Me.optMatrixType.AutoSize = True
        Me.optMatrixType.Location = New System.Drawing.Point(19, 49)
        Me.optMatrixType.Name = "optMatrixType"
        Me.optMatrixType.Size = New System.Drawing.Size(83, 17)
        Me.optMatrixType.TabIndex = 2
        Me.optMatrixType.Text = "Matrix Type"
        Me.optMatrixType.UseVisualStyleBackColor = True
        '
        'cboMatrixType
        '
        Me.cboMatrixType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMatrixType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMatrixType.DropDownWidth = 280
        Me.cboMatrixType.Enabled = False
        Me.cboMatrixType.FormattingEnabled = True
        Me.cboMatrixType.Location = New System.Drawing.Point(19, 72)
        Me.cboMatrixType.MaxDropDownItems = 12
        Me.cboMatrixType.Name = "cboMatrixType"
        Me.cboMatrixType.Size = New System.Drawing.Size(187, 21)
        Me.cboMatrixType.TabIndex = 3
        '
        'nudTradeDiscPerc
        '
        Me.nudTradeDiscPerc.DecimalPlaces = 2
        Me.nudTradeDiscPerc.Location = New System.Drawing.Point(92, 18)
        Me.nudTradeDiscPerc.Name = "nudTradeDiscPerc"
        Me.nudTradeDiscPerc.Size = New System.Drawing.Size(75, 22)
        Me.nudTradeDiscPerc.TabIndex = 1
        Me.nudTradeDiscPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(170, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "%"
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.optBackordersCancel)
        Me.GroupBox39.Controls.Add(Me.optBackordersAllow)
        Me.GroupBox39.Controls.Add(Me.optBackordersWarning)
        Me.GroupBox39.Location = New System.Drawing.Point(480, 303)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(225, 50)
        Me.GroupBox39.TabIndex = 15
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "Allow Backorders (Partial Deliveries)"
        '
        'optBackordersCancel
        '
        Me.optBackordersCancel.AutoSize = True
        Me.optBackordersCancel.Location = New System.Drawing.Point(155, 20)
        Me.optBackordersCancel.Name = "optBackordersCancel"
        Me.optBackordersCancel.Size = New System.Drawing.Size(59, 17)
        Me.optBackordersCancel.TabIndex = 2
        Me.optBackordersCancel.TabStop = True
        Me.optBackordersCancel.Text = "Cancel"
        Me.optBackordersCancel.UseVisualStyleBackColor = True
        '
        'optBackordersAllow
        '
        Me.optBackordersAllow.AutoSize = True
        Me.optBackordersAllow.Location = New System.Drawing.Point(19, 20)
        Me.optBackordersAllow.Name = "optBackordersAllow"
        Me.optBackordersAllow.Size = New System.Drawing.Size(54, 17)
        Me.optBackordersAllow.TabIndex = 0
        Me.optBackordersAllow.TabStop = True
        Me.optBackordersAllow.Text = "Allow"
        Me.optBackordersAllow.UseVisualStyleBackColor = True
        '
        'optBackordersWarning
        '
        Me.optBackordersWarning.AutoSize = True
        Me.optBackordersWarning.Location = New System.Drawing.Point(79, 20)
        Me.optBackordersWarning.Name = "optBackordersWarning"
        Me.optBackordersWarning.Size = New System.Drawing.Size(70, 17)
        Me.optBackordersWarning.TabIndex = 1
        Me.optBackordersWarning.TabStop = True
        Me.optBackordersWarning.Text = "Warning"
        Me.optBackordersWarning.UseVisualStyleBackColor = True
        '
        'gbxTenderType
        '
        Me.gbxTenderType.Controls.Add(Me.cboTenderTypes)
        Me.gbxTenderType.Location = New System.Drawing.Point(263, 85)
        Me.gbxTenderType.Name = "gbxTenderType"
        Me.gbxTenderType.Size = New System.Drawing.Size(210, 53)
        Me.gbxTenderType.TabIndex = 6
        Me.gbxTenderType.TabStop = False
        Me.gbxTenderType.Text = "Default Tender Type"
        '
        'cboTenderTypes
        '
        Me.cboTenderTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTenderTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenderTypes.DropDownWidth = 280
        Me.cboTenderTypes.FormattingEnabled = True
        Me.cboTenderTypes.Location = New System.Drawing.Point(19, 19)
        Me.cboTenderTypes.MaxDropDownItems = 12
        Me.cboTenderTypes.Name = "cboTenderTypes"
        Me.cboTenderTypes.Size = New System.Drawing.Size(172, 21)
        Me.cboTenderTypes.Sorted = True
        Me.cboTenderTypes.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblCategoryReq)
        Me.GroupBox5.Controls.Add(Me.cboCategory)
        Me.GroupBox5.Controls.Add(Me.cmdCategory)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 197)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(241, 50)
        Me.GroupBox5.TabIndex = 3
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
        'gbxCurrency
        '
        Me.gbxCurrency.Controls.Add(Me.lblCurrencyReq)
        Me.gbxCurrency.Controls.Add(Me.cboCurrency)
        Me.gbxCurrency.Location = New System.Drawing.Point(263, 141)
        Me.gbxCurrency.Name = "gbxCurrency"
        Me.gbxCurrency.Size = New System.Drawing.Size(211, 53)
        Me.gbxCurrency.TabIndex = 7
        Me.gbxCurrency.TabStop = False
        Me.gbxCurrency.Text = "Currency"
        '
        'lblCurrencyReq
        '
        Me.lblCurrencyReq.AutoSize = True
        Me.lblCurrencyReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrencyReq.ForeColor = System.Drawing.Color.Red
        Me.lblCurrencyReq.Location = New System.Drawing.Point(4, 20)
        Me.lblCurrencyReq.Name = "lblCurrencyReq"
        Me.lblCurrencyReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCurrencyReq.TabIndex = 1
        Me.lblCurrencyReq.Text = "*"
        Me.lblCurrencyReq.Visible = False
        '
        'cboCurrency
        '
        Me.cboCurrency.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrency.DropDownWidth = 280
        Me.cboCurrency.FormattingEnabled = True
        Me.cboCurrency.Location = New System.Drawing.Point(19, 19)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(173, 21)
        Me.cboCurrency.TabIndex = 0
        '
        'gbxDepartments
        '
        Me.gbxDepartments.Controls.Add(Me.lblDepartmentReq)
        Me.gbxDepartments.Controls.Add(Me.cboDepartment)
        Me.gbxDepartments.Location = New System.Drawing.Point(263, 250)
        Me.gbxDepartments.Name = "gbxDepartments"
        Me.gbxDepartments.Size = New System.Drawing.Size(211, 50)
        Me.gbxDepartments.TabIndex = 9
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
        Me.cboDepartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 280
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(19, 19)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(173, 21)
        Me.cboDepartment.TabIndex = 0
        '
        'gbxPayTerms
        '
        Me.gbxPayTerms.Controls.Add(Me.lblTermReq)
        Me.gbxPayTerms.Controls.Add(Me.cboTerms)
        Me.gbxPayTerms.Location = New System.Drawing.Point(16, 85)
        Me.gbxPayTerms.Name = "gbxPayTerms"
        Me.gbxPayTerms.Size = New System.Drawing.Size(241, 53)
        Me.gbxPayTerms.TabIndex = 1
        Me.gbxPayTerms.TabStop = False
        Me.gbxPayTerms.Text = "Payment Terms"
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
        'gbxSalesPerson
        '
        Me.gbxSalesPerson.Controls.Add(Me.lblSalesPersonReq)
        Me.gbxSalesPerson.Controls.Add(Me.cboSalesPerson)
        Me.gbxSalesPerson.Location = New System.Drawing.Point(16, 141)
        Me.gbxSalesPerson.Name = "gbxSalesPerson"
        Me.gbxSalesPerson.Size = New System.Drawing.Size(241, 53)
        Me.gbxSalesPerson.TabIndex = 2
        Me.gbxSalesPerson.TabStop = False
        Me.gbxSalesPerson.Text = "Sales Person"
        '
        'lblSalesPersonReq
        '
        Me.lblSalesPersonReq.AutoSize = True
        Me.lblSalesPersonReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesPersonReq.ForeColor = System.Drawing.Color.Red
        Me.lblSalesPersonReq.Location = New System.Drawing.Point(4, 17)
        Me.lblSalesPersonReq.Name = "lblSalesPersonReq"
        Me.lblSalesPersonReq.Size = New System.Drawing.Size(12, 13)
        Me.lblSalesPersonReq.TabIndex = 3
        Me.lblSalesPersonReq.Text = "*"
        Me.lblSalesPersonReq.Visible = False
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.DropDownWidth = 280
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(19, 19)
        Me.cboSalesPerson.MaxDropDownItems = 12
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(205, 21)
        Me.cboSalesPerson.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblPricelistReq)
        Me.GroupBox3.Controls.Add(Me.cboPricelist)
        Me.GroupBox3.Location = New System.Drawing.Point(263, 197)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(211, 50)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Pricelist"
        '
        'lblPricelistReq
        '
        Me.lblPricelistReq.AutoSize = True
        Me.lblPricelistReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPricelistReq.ForeColor = System.Drawing.Color.Red
        Me.lblPricelistReq.Location = New System.Drawing.Point(4, 17)
        Me.lblPricelistReq.Name = "lblPricelistReq"
        Me.lblPricelistReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPricelistReq.TabIndex = 1
        Me.lblPricelistReq.Text = "*"
        Me.lblPricelistReq.Visible = False
        '
        'cboPricelist
        '
        Me.cboPricelist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.DropDownWidth = 280
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(19, 19)
        Me.cboPricelist.MaxDropDownItems = 12
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(173, 21)
        Me.cboPricelist.TabIndex = 0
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
        Me.TabPage3.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Taxes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gbxWithholdTax
        '
        Me.gbxWithholdTax.Controls.Add(Me.pnlWithholdTax)
        Me.gbxWithholdTax.Location = New System.Drawing.Point(17, 145)
        Me.gbxWithholdTax.Name = "gbxWithholdTax"
        Me.gbxWithholdTax.Size = New System.Drawing.Size(551, 189)
        Me.gbxWithholdTax.TabIndex = 37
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
        Me.Label27.Size = New System.Drawing.Size(141, 13)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "Withhold Tax on Receipts:"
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
        Me.lblWTTaxReq.TabIndex = 40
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
    End Sub
End Class
End Namespace
