' Designer half of the control panel form: it builds a borderless, one-click list view of tasks in
' five groups, each item holding a caption, an icon index into ImageList1 and a Tag key. It also
' disposes the designer container along with the form.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain_Control
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The null check covers a form whose InitializeComponent never set components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form still disposes if the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Control))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Company Setup", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Company Administration", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("System Administrator", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Import & Export", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Data Conversion", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Setup", "This is a test report."}, 18)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Options", "This is a test report."}, 19)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Taxes / VAT", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Linked Accounts", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Terms", 27)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Currencies", 26)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Exchange Rates", 25)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Number & Date Formats", 20)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Forms Setup", 31)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Custom Reports", 21)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("POS Pole Displays", 28)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Budgets & Targets", 29)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Document Status Types", 35)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Reason Codes", 36)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Country Display Names", 37)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tender Types", 38)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Job Titles", 40)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Approver Setup", 44)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Check Data Integrity", 7)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Clear Data", 6)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Archive Data", 17)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Close Period", 14)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Perform Year End", 8)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Finish Entering History", 30)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Switch On History", 42)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Exclusive Mode", 22)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("View Users In Company", 15)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Users", 11)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Server Password", 12)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Import Template Examples", 24)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Opening Balances", 24)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Ledger Accounts", 24)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendors", 24)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Contacts", 10)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customers", 24)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customer Items", 24)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customer Contacts", 10)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customer Delivery", 24)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory", 24)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Locations", 24)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Bin Locations", "Import.png")
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Images", 10)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Container Items", 24)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Item Descriptions", 10)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Manufacture BOM", 24)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Pricelists", 10)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists", 24)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists Combined", 24)
        Dim ListViewItem49 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Data", 10)
        Dim ListViewItem50 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Serial / Lot Numbers", 10)
        Dim ListViewItem51 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Fixed Assets", 10)
        Dim ListViewItem52 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Contract Bill Invoice", 10)
        Dim ListViewItem53 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Employees", 10)
        Dim ListViewItem54 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ACCPAC Simply", 32)
        Dim ListViewItem55 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Data Importer Utility", 32)
        Dim ListViewItem56 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Data Extractor Utility"}, 32, System.Drawing.SystemColors.WindowText, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem57 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("CRM Activity Group", 49)
        Dim ListViewItem58 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("CRM Activity Status", 46)
        Dim ListViewItem59 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("CRM Action", 48)
        Dim ListViewItem60 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("CRM Action Status", 47)
        Dim ListViewItem61 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("CRM Activity Prority", 47)
        Dim ListViewItem62 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Report Designer", 45)
        Dim ListViewItem63 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Account Budgets", 10)
        Dim ListViewItem64 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Department Budgets", 10)
        Dim ListViewItem65 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("GAAP Integration", 50)
        Dim ListViewItem66 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Password Policy", 51)
        Dim ListViewItem67 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Quick Codes", 52)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(35, 33)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(99, 26)
        Me.txtFocus.TabIndex = 53
        Me.txtFocus.Text = "Powered by Northwind Systems (Pty) Ltd® - ©2017 (www.northwind.example)"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Bank Branch Edit.png")
        Me.ImageList1.Images.SetKeyName(1, "Bank Branch Configuration.png")
        Me.ImageList1.Images.SetKeyName(2, "Taxes.png")
        Me.ImageList1.Images.SetKeyName(3, "Accounts Information.png")
        Me.ImageList1.Images.SetKeyName(4, "Calendar 2 Events.png")
        Me.ImageList1.Images.SetKeyName(5, "Menu.png")
        Me.ImageList1.Images.SetKeyName(6, "Clean Up.png")
        Me.ImageList1.Images.SetKeyName(7, "Knowledge_Base_Check.png")
        Me.ImageList1.Images.SetKeyName(8, "Calendar 1 Refresh.png")
        Me.ImageList1.Images.SetKeyName(9, "Calendar 1 Check.png")
        Me.ImageList1.Images.SetKeyName(10, "Import.png")
        Me.ImageList1.Images.SetKeyName(11, "User Group Diverse.png")
        Me.ImageList1.Images.SetKeyName(12, "PC Workstation Security.png")
        Me.ImageList1.Images.SetKeyName(13, "Calendar 1 Restricted.png")
        Me.ImageList1.Images.SetKeyName(14, "Calendar 1 Security.png")
        Me.ImageList1.Images.SetKeyName(15, "User Group Diverse Find.png")
        Me.ImageList1.Images.SetKeyName(16, "Bank Branch Restricted.png")
        Me.ImageList1.Images.SetKeyName(17, "Change Rooms.png")
        Me.ImageList1.Images.SetKeyName(18, "Bank Head Office Edit.png")
        Me.ImageList1.Images.SetKeyName(19, "Window Group By.png")
        Me.ImageList1.Images.SetKeyName(20, "Sign Cent - Blue.png")
        Me.ImageList1.Images.SetKeyName(21, "Document_Black_List_Configuration.png")
        Me.ImageList1.Images.SetKeyName(22, "Bank Head Office Security.png")
        Me.ImageList1.Images.SetKeyName(23, "History.png")
        Me.ImageList1.Images.SetKeyName(24, "Import.png")
        Me.ImageList1.Images.SetKeyName(25, "Currency Conversion.png")
        Me.ImageList1.Images.SetKeyName(26, "Money Yen Singles.png")
        Me.ImageList1.Images.SetKeyName(27, "Settlement Method.png")
        Me.ImageList1.Images.SetKeyName(28, "Cash Register.png")
        Me.ImageList1.Images.SetKeyName(29, "Loan Approvals.png")
        Me.ImageList1.Images.SetKeyName(30, "Insurance.png")
        Me.ImageList1.Images.SetKeyName(31, "Medical_Report.png")
        Me.ImageList1.Images.SetKeyName(32, "Deployment.png")
        Me.ImageList1.Images.SetKeyName(33, "Deployment (2).png")
        Me.ImageList1.Images.SetKeyName(34, "Buy_Down.png")
        Me.ImageList1.Images.SetKeyName(35, "Status Flag Blue.png")
        Me.ImageList1.Images.SetKeyName(36, "Loop (2).png")
        Me.ImageList1.Images.SetKeyName(37, "Globe Configuration")
        Me.ImageList1.Images.SetKeyName(38, "Checkbook.png")
        Me.ImageList1.Images.SetKeyName(39, "Password_Generator.png")
        Me.ImageList1.Images.SetKeyName(40, "User Group.png")
        Me.ImageList1.Images.SetKeyName(41, "Notepad.png")
        Me.ImageList1.Images.SetKeyName(42, "Shield_Green.png")
        Me.ImageList1.Images.SetKeyName(43, "Mortgage.png")
        Me.ImageList1.Images.SetKeyName(44, "User Group Home Edit.png")
        Me.ImageList1.Images.SetKeyName(45, "Report Designer")
        Me.ImageList1.Images.SetKeyName(46, "Status Flag Black.png")
        Me.ImageList1.Images.SetKeyName(47, "Status Flag Yellow.png")
        Me.ImageList1.Images.SetKeyName(48, "Task.png")
        Me.ImageList1.Images.SetKeyName(49, "Menu (2).png")
        Me.ImageList1.Images.SetKeyName(50, "api.png")
        Me.ImageList1.Images.SetKeyName(51, "Safe Security.png")
        Me.ImageList1.Images.SetKeyName(52, "Symbol Chat.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lvwMenu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(826, 607)
        Me.Panel1.TabIndex = 54
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Company Setup"
        ListViewGroup1.Name = "lvgCompany"
        ListViewGroup2.Header = "Company Administration"
        ListViewGroup2.Name = "lvgAdministration"
        ListViewGroup3.Header = "System Administrator"
        ListViewGroup3.Name = "lvgSysAdmin"
        ListViewGroup4.Header = "Import & Export"
        ListViewGroup4.Name = "lvgImportExport"
        ListViewGroup5.Header = "Data Conversion"
        ListViewGroup5.Name = "lvgDataConversion"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5})
        Me.lvwMenu.HideSelection = False
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "CompanySetup"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "Company Options"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "Sales Taxes / VAT"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "Linked Accounts"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "Terms"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "Currencies"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "ExchangeRates"
        ListViewItem8.Group = ListViewGroup1
        ListViewItem8.Tag = "Number & Date Formats"
        ListViewItem9.Group = ListViewGroup1
        ListViewItem9.Tag = "Forms Setup"
        ListViewItem10.Group = ListViewGroup1
        ListViewItem10.Tag = "CustomReports"
        ListViewItem11.Group = ListViewGroup1
        ListViewItem11.Tag = "POSPoleDisplays"
        ListViewItem12.Group = ListViewGroup1
        ListViewItem12.Tag = "BudgetsTargets"
        ListViewItem13.Group = ListViewGroup1
        ListViewItem13.Tag = "StatusTypes"
        ListViewItem14.Group = ListViewGroup1
        ListViewItem14.Tag = "ReasonCodes"
        ListViewItem15.Group = ListViewGroup1
        ListViewItem15.Tag = "Countries"
        ListViewItem15.ToolTipText = "Country Display Names"
        ListViewItem16.Group = ListViewGroup1
        ListViewItem16.Tag = "PaymentTypes"
        ListViewItem16.ToolTipText = "Tender Types"
        ListViewItem17.Group = ListViewGroup1
        ListViewItem17.Tag = "JobTitles"
        ListViewItem18.Group = ListViewGroup1
        ListViewItem18.Tag = "POApprovalsSetup"
        ListViewItem19.Group = ListViewGroup2
        ListViewItem19.Tag = "Check Data Integrity"
        ListViewItem20.Group = ListViewGroup2
        ListViewItem20.Tag = "Clear Data"
        ListViewItem21.Group = ListViewGroup2
        ListViewItem21.Tag = "ArchiveData"
        ListViewItem22.Group = ListViewGroup2
        ListViewItem22.Tag = "PeriodClose"
        ListViewItem23.Group = ListViewGroup2
        ListViewItem23.Tag = "Perform Year End"
        ListViewItem24.Group = ListViewGroup2
        ListViewItem24.Tag = "Finish Entering History"
        ListViewItem25.Group = ListViewGroup2
        ListViewItem25.Tag = "Switch On History"
        ListViewItem26.Group = ListViewGroup2
        ListViewItem26.Tag = "ExclusiveMode"
        ListViewItem27.Group = ListViewGroup2
        ListViewItem27.Tag = "ViewUsersInCo"
        ListViewItem28.Group = ListViewGroup3
        ListViewItem28.Tag = "Users"
        ListViewItem29.Group = ListViewGroup3
        ListViewItem29.Tag = "ServerPwd"
        ListViewItem30.Group = ListViewGroup4
        ListViewItem30.Tag = "ImportExamples"
        ListViewItem31.Group = ListViewGroup4
        ListViewItem31.Tag = "OpeningBalances"
        ListViewItem32.Group = ListViewGroup4
        ListViewItem32.Tag = "LedgerAccounts"
        ListViewItem33.Group = ListViewGroup4
        ListViewItem33.Tag = "Vendors"
        ListViewItem34.Group = ListViewGroup4
        ListViewItem34.Tag = "VendorContacts"
        ListViewItem35.Group = ListViewGroup4
        ListViewItem35.Tag = "Customers"
        ListViewItem36.Group = ListViewGroup4
        ListViewItem36.Tag = "CustomerItems"
        ListViewItem37.Group = ListViewGroup4
        ListViewItem37.Tag = "CustomerContacts"
        ListViewItem38.Group = ListViewGroup4
        ListViewItem38.Tag = "CustomerDelivery"
        ListViewItem39.Group = ListViewGroup4
        ListViewItem39.Tag = "Inventory"
        ListViewItem40.Group = ListViewGroup4
        ListViewItem40.Tag = "InventoryLocations"
        ListViewItem41.Group = ListViewGroup4
        ListViewItem41.Tag = "InventoryBins"
        ListViewItem42.Group = ListViewGroup4
        ListViewItem42.Tag = "LoadInventoryImage"
        ListViewItem43.Group = ListViewGroup4
        ListViewItem43.Tag = "ContainerItems"
        ListViewItem44.Group = ListViewGroup4
        ListViewItem44.Tag = "ItemDescription"
        ListViewItem44.ToolTipText = "Inventory Item Descriptions"
        ListViewItem45.Group = ListViewGroup4
        ListViewItem45.Tag = "ManufactureBOM"
        ListViewItem46.Group = ListViewGroup4
        ListViewItem46.Tag = "InventoryVendors"
        ListViewItem47.Group = ListViewGroup4
        ListViewItem47.Tag = "Pricelists"
        ListViewItem48.Group = ListViewGroup4
        ListViewItem48.Tag = "PricelistsCombined"
        ListViewItem49.Group = ListViewGroup4
        ListViewItem49.Tag = "SalesData"
        ListViewItem50.Group = ListViewGroup4
        ListViewItem50.Tag = "SerialNumbers"
        ListViewItem51.Group = ListViewGroup4
        ListViewItem51.Tag = "FixedAssets"
        ListViewItem52.Group = ListViewGroup4
        ListViewItem52.Tag = "ContractBillInvoice"
        ListViewItem53.Group = ListViewGroup4
        ListViewItem53.Tag = "Employees"
        ListViewItem54.Group = ListViewGroup5
        ListViewItem54.Tag = "ACCPACSimply"
        ListViewItem55.Group = ListViewGroup5
        ListViewItem55.Tag = "PastelPartnerDataImporter"
        ListViewItem56.Group = ListViewGroup5
        ListViewItem56.Tag = "PastelPartnerDataExtractor"
        ListViewItem57.Group = ListViewGroup1
        ListViewItem57.Tag = "CRMActivityGroup"
        ListViewItem58.Group = ListViewGroup1
        ListViewItem58.Tag = "CRMActivityStatus"
        ListViewItem59.Group = ListViewGroup1
        ListViewItem59.Tag = "CRMActionType"
        ListViewItem60.Group = ListViewGroup1
        ListViewItem60.Tag = "CRMActionStatus"
        ListViewItem61.Group = ListViewGroup1
        ListViewItem61.Tag = "CRMActivityPrority"
        ListViewItem61.ToolTipText = "CRM Activity Prority"
        ListViewItem62.Group = ListViewGroup1
        ListViewItem62.Tag = "ReportDesigner"
        ListViewItem63.Group = ListViewGroup4
        ListViewItem63.Tag = "AccountBudgets"
        ListViewItem64.Group = ListViewGroup4
        ListViewItem64.Tag = "DepartmentBudgets"
        ListViewItem65.Group = ListViewGroup1
        ListViewItem65.Tag = "GAAPIntegration"
        ListViewItem65.ToolTipText = "GAAP Integration"
        ListViewItem66.Group = ListViewGroup1
        ListViewItem66.Tag = "PasswordPolicy"
        ListViewItem66.ToolTipText = "Password Policy"
        ListViewItem67.Group = ListViewGroup1
        ListViewItem67.Tag = "Abbreviations"
        ListViewItem67.ToolTipText = "Quick Codes"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48, ListViewItem49, ListViewItem50, ListViewItem51, ListViewItem52, ListViewItem53, ListViewItem54, ListViewItem55, ListViewItem56, ListViewItem57, ListViewItem58, ListViewItem59, ListViewItem60, ListViewItem61, ListViewItem62, ListViewItem63, ListViewItem64, ListViewItem65, ListViewItem66, ListViewItem67})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(826, 607)
        Me.lvwMenu.TabIndex = 55
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'frmMain_Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(826, 607)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Control"
        Me.Text = "Control Panel"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Added to the form beside Panel1, which fills the client area.
    ''' </summary>
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Menu items pick icons by index, so reordering these images changes which icons appear.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Docked to fill the form and holding lvwMenu, so the list covers the whole client area.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each item's Tag, not its caption, is the task key that opens a function, so captions may
    ''' change but Tags must stay.
    ''' </summary>
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
