' frmPOAppSetup's InitializeComponent did not come with the form (its fields are declared in the
' other designer pieces). It is written from the controls the form's code uses: the approver
' groups' trees (purchase, credit request, journal), the vendor, requisition-approver and employee
' grids by the field names the code reads, the default notification texts and the tab pages by
' the names and TabIndex values the code selects and removes them by.
Namespace NorreLio.PalladiumEnterprise
Partial Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabApprovers = New System.Windows.Forms.TabControl()
        Me.tabUsers = New System.Windows.Forms.TabPage()
        Me.tabVendors = New System.Windows.Forms.TabPage()
        Me.tblPQNotification = New System.Windows.Forms.TabPage()
        Me.tabIRUsers = New System.Windows.Forms.TabPage()
        Me.tabEmployee = New System.Windows.Forms.TabPage()
        Me.tabIRNotifications = New System.Windows.Forms.TabPage()
        Me.tabApproversDOC = New System.Windows.Forms.TabControl()
        Me.tabPurchaseRequisitions = New System.Windows.Forms.TabPage()
        Me.tabCreditRequest = New System.Windows.Forms.TabPage()
        Me.tabGeneralLedgerJournals = New System.Windows.Forms.TabPage()
        Me.tabApproval = New System.Windows.Forms.TabPage()
        Me.tabApprovalDisapproval = New System.Windows.Forms.TabPage()
        Me.tabCRApprover = New System.Windows.Forms.TabPage()
        Me.tabCRNotification = New System.Windows.Forms.TabPage()
        Me.tabCRNotificationReq = New System.Windows.Forms.TabPage()
        Me.tabCRNotificationResp = New System.Windows.Forms.TabPage()
        Me.tabGLApprover = New System.Windows.Forms.TabPage()
        Me.tabGLNotification = New System.Windows.Forms.TabPage()
        Me.tabGLApproverReq = New System.Windows.Forms.TabPage()
        Me.tabGLApproverRes = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.tabCtrCRNotification = New System.Windows.Forms.TabControl()
        Me.tabCtrlGLApprover = New System.Windows.Forms.TabControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNewUsers = New System.Windows.Forms.ToolStripButton()
        Me.btnEditUsers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteUsers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.btnNewCR = New System.Windows.Forms.ToolStripButton()
        Me.btnEditCR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteCR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactiveCR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.btnNewGL = New System.Windows.Forms.ToolStripButton()
        Me.btnEditGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactiveGL = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.btnNewVendors = New System.Windows.Forms.ToolStripButton()
        Me.btneditVendors = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteVendors = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.btnNewIRUsers = New System.Windows.Forms.ToolStripButton()
        Me.btnEditIRUsers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteIRUsers = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.btnNewEmployees = New System.Windows.Forms.ToolStripButton()
        Me.btneditEmployee = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteEmployee = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.dataTreeApprovers = New C1FlexDataTree()
        Me.dataTreeApproversCR = New C1FlexDataTree()
        Me.dataTreeApproversGL = New C1FlexDataTree()
        Me.grdVendors = New DevExpress.XtraGrid.GridControl()
        Me.VendorView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.VendorID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strVendDesc = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.MonthlyDeptLimitIncl = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdIRApprover = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdEmployees = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.txtDefEmail = New System.Windows.Forms.TextBox()
        Me.txtDefSMS = New System.Windows.Forms.TextBox()
        Me.txtDefEmailForAction = New System.Windows.Forms.TextBox()
        Me.txtDefSMSForAction = New System.Windows.Forms.TextBox()
        Me.txtDefEmailCR = New System.Windows.Forms.TextBox()
        Me.txtDefSMSCR = New System.Windows.Forms.TextBox()
        Me.txtDefEmailResponseCR = New System.Windows.Forms.TextBox()
        Me.txtDefSMSResponseCR = New System.Windows.Forms.TextBox()
        Me.txtDefEmailGL = New System.Windows.Forms.TextBox()
        Me.txtDefSMSGL = New System.Windows.Forms.TextBox()
        Me.txtDefEmailResponseGL = New System.Windows.Forms.TextBox()
        Me.txtDefSMSResponseGL = New System.Windows.Forms.TextBox()
        Me.txtIRDefEmail = New System.Windows.Forms.TextBox()
        Me.txtIRDefSMS = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        '
        'tabApprovers
        '
        Me.tabApprovers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabApprovers.Name = "tabApprovers"
        Me.tabApprovers.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabUsers, Me.tabVendors, Me.tblPQNotification, Me.tabIRUsers, Me.tabEmployee, Me.tabIRNotifications})
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.TabIndex = 0
        Me.tabUsers.Text = "Approvers"
        Me.tabVendors.Name = "tabVendors"
        Me.tabVendors.TabIndex = 1
        Me.tabVendors.Text = "Vendors"
        Me.tblPQNotification.Name = "tblPQNotification"
        Me.tblPQNotification.TabIndex = 2
        Me.tblPQNotification.Text = "Notifications"
        Me.tabIRUsers.Name = "tabIRUsers"
        Me.tabIRUsers.TabIndex = 3
        Me.tabIRUsers.Text = "Requisition Approvers"
        Me.tabEmployee.Name = "tabEmployee"
        Me.tabEmployee.TabIndex = 4
        Me.tabEmployee.Text = "Employees"
        Me.tabIRNotifications.Name = "tabIRNotifications"
        Me.tabIRNotifications.TabIndex = 5
        Me.tabIRNotifications.Text = "Requisition Notifications"
        Me.tabApprovers.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabApprovers.Size = New System.Drawing.Size(784, 420)
        '
        'tabUsers: the purchase, credit request and journal approver groups
        '
        Me.tabApproversDOC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabApproversDOC.Name = "tabApproversDOC"
        Me.tabApproversDOC.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabPurchaseRequisitions, Me.tabCreditRequest, Me.tabGeneralLedgerJournals})
        Me.tabPurchaseRequisitions.Name = "tabPurchaseRequisitions"
        Me.tabPurchaseRequisitions.TabIndex = 0
        Me.tabPurchaseRequisitions.Text = "Purchase Requisitions"
        Me.tabCreditRequest.Name = "tabCreditRequest"
        Me.tabCreditRequest.TabIndex = 1
        Me.tabCreditRequest.Text = "Credit Requests"
        Me.tabGeneralLedgerJournals.Name = "tabGeneralLedgerJournals"
        Me.tabGeneralLedgerJournals.TabIndex = 2
        Me.tabGeneralLedgerJournals.Text = "General Ledger Journals"
        Me.tabUsers.Controls.Add(Me.tabApproversDOC)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewUsers, Me.btnEditUsers, Me.ToolStripSeparator1, Me.btnDeleteUsers, Me.ToolStripSeparator6, Me.btnInactive})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.btnNewUsers.Name = "btnNewUsers"
        Me.btnNewUsers.Text = "New"
        Me.btnEditUsers.Name = "btnEditUsers"
        Me.btnEditUsers.Text = "Edit"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.btnDeleteUsers.Name = "btnDeleteUsers"
        Me.btnDeleteUsers.Text = "Delete"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Text = "Show Inactive"
        Me.dataTreeApprovers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataTreeApprovers.Name = "dataTreeApprovers"
        Me.tabPurchaseRequisitions.Controls.Add(Me.dataTreeApprovers)
        Me.tabPurchaseRequisitions.Controls.Add(Me.ToolStrip1)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabCRApprover, Me.tabCRNotification})
        Me.tabCRApprover.Name = "tabCRApprover"
        Me.tabCRApprover.TabIndex = 0
        Me.tabCRApprover.Text = "Approvers"
        Me.tabCRNotification.Name = "tabCRNotification"
        Me.tabCRNotification.TabIndex = 1
        Me.tabCRNotification.Text = "Notifications"
        Me.tabCreditRequest.Controls.Add(Me.TabControl2)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewCR, Me.btnEditCR, Me.ToolStripSeparator9, Me.btnDeleteCR, Me.ToolStripSeparator10, Me.btnInactiveCR})
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.btnNewCR.Name = "btnNewCR"
        Me.btnNewCR.Text = "New"
        Me.btnEditCR.Name = "btnEditCR"
        Me.btnEditCR.Text = "Edit"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.btnDeleteCR.Name = "btnDeleteCR"
        Me.btnDeleteCR.Text = "Delete"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.btnInactiveCR.Name = "btnInactiveCR"
        Me.btnInactiveCR.Text = "Show Inactive"
        Me.dataTreeApproversCR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataTreeApproversCR.Name = "dataTreeApproversCR"
        Me.tabCRApprover.Controls.Add(Me.dataTreeApproversCR)
        Me.tabCRApprover.Controls.Add(Me.ToolStrip5)
        Me.tabCtrCRNotification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrCRNotification.Name = "tabCtrCRNotification"
        Me.tabCtrCRNotification.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabCRNotificationReq, Me.tabCRNotificationResp})
        Me.tabCRNotificationReq.Name = "tabCRNotificationReq"
        Me.tabCRNotificationReq.TabIndex = 0
        Me.tabCRNotificationReq.Text = "Approval Request"
        Me.tabCRNotificationResp.Name = "tabCRNotificationResp"
        Me.tabCRNotificationResp.TabIndex = 1
        Me.tabCRNotificationResp.Text = "Approval Response"
        Me.tabCRNotification.Controls.Add(Me.tabCtrCRNotification)
        Me.txtDefEmailCR.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmailCR.Name = "txtDefEmailCR"
        Me.txtDefEmailCR.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMSCR.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMSCR.Name = "txtDefSMSCR"
        Me.txtDefSMSCR.Size = New System.Drawing.Size(400, 20)
        Me.tabCRNotificationReq.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmailCR, Me.txtDefSMSCR})
        Me.txtDefEmailResponseCR.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmailResponseCR.Name = "txtDefEmailResponseCR"
        Me.txtDefEmailResponseCR.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMSResponseCR.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMSResponseCR.Name = "txtDefSMSResponseCR"
        Me.txtDefSMSResponseCR.Size = New System.Drawing.Size(400, 20)
        Me.tabCRNotificationResp.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmailResponseCR, Me.txtDefSMSResponseCR})
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGLApprover, Me.tabGLNotification})
        Me.tabGLApprover.Name = "tabGLApprover"
        Me.tabGLApprover.TabIndex = 0
        Me.tabGLApprover.Text = "Approvers"
        Me.tabGLNotification.Name = "tabGLNotification"
        Me.tabGLNotification.TabIndex = 1
        Me.tabGLNotification.Text = "Notifications"
        Me.tabGeneralLedgerJournals.Controls.Add(Me.TabControl3)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewGL, Me.btnEditGL, Me.ToolStripSeparator11, Me.btnDeleteGL, Me.ToolStripSeparator12, Me.btnInactiveGL})
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.btnNewGL.Name = "btnNewGL"
        Me.btnNewGL.Text = "New"
        Me.btnEditGL.Name = "btnEditGL"
        Me.btnEditGL.Text = "Edit"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.btnDeleteGL.Name = "btnDeleteGL"
        Me.btnDeleteGL.Text = "Delete"
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.btnInactiveGL.Name = "btnInactiveGL"
        Me.btnInactiveGL.Text = "Show Inactive"
        Me.dataTreeApproversGL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataTreeApproversGL.Name = "dataTreeApproversGL"
        Me.tabGLApprover.Controls.Add(Me.dataTreeApproversGL)
        Me.tabGLApprover.Controls.Add(Me.ToolStrip6)
        Me.tabCtrlGLApprover.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCtrlGLApprover.Name = "tabCtrlGLApprover"
        Me.tabCtrlGLApprover.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabGLApproverReq, Me.tabGLApproverRes})
        Me.tabGLApproverReq.Name = "tabGLApproverReq"
        Me.tabGLApproverReq.TabIndex = 0
        Me.tabGLApproverReq.Text = "Approval Request"
        Me.tabGLApproverRes.Name = "tabGLApproverRes"
        Me.tabGLApproverRes.TabIndex = 1
        Me.tabGLApproverRes.Text = "Approval Response"
        Me.tabGLNotification.Controls.Add(Me.tabCtrlGLApprover)
        Me.txtDefEmailGL.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmailGL.Name = "txtDefEmailGL"
        Me.txtDefEmailGL.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMSGL.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMSGL.Name = "txtDefSMSGL"
        Me.txtDefSMSGL.Size = New System.Drawing.Size(400, 20)
        Me.tabGLApproverReq.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmailGL, Me.txtDefSMSGL})
        Me.txtDefEmailResponseGL.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmailResponseGL.Name = "txtDefEmailResponseGL"
        Me.txtDefEmailResponseGL.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMSResponseGL.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMSResponseGL.Name = "txtDefSMSResponseGL"
        Me.txtDefSMSResponseGL.Size = New System.Drawing.Size(400, 20)
        Me.tabGLApproverRes.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmailResponseGL, Me.txtDefSMSResponseGL})
        '
        'tabVendors, tabIRUsers, tabEmployee
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewVendors, Me.btneditVendors, Me.ToolStripSeparator2, Me.btnDeleteVendors, Me.ToolStripSeparator3})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.btnNewVendors.Name = "btnNewVendors"
        Me.btnNewVendors.Text = "New"
        Me.btneditVendors.Name = "btneditVendors"
        Me.btneditVendors.Text = "Edit"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.btnDeleteVendors.Name = "btnDeleteVendors"
        Me.btnDeleteVendors.Text = "Delete"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.grdVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVendors.MainView = Me.VendorView
        Me.grdVendors.Name = "grdVendors"
        Me.grdVendors.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.VendorView})
        Me.VendorView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.VendorID, Me.strVendDesc, Me.MonthlyDeptLimitIncl})
        Me.VendorView.GridControl = Me.grdVendors
        Me.VendorView.Name = "VendorView"
        Me.VendorView.OptionsBehavior.Editable = False
        Me.VendorID.Caption = "Vendor"
        Me.VendorID.FieldName = "strVendorEmpName"
        Me.VendorID.Name = "VendorID"
        Me.VendorID.Visible = True
        Me.VendorID.VisibleIndex = 0
        Me.strVendDesc.Caption = "Description"
        Me.strVendDesc.FieldName = "strVendDesc"
        Me.strVendDesc.Name = "strVendDesc"
        Me.strVendDesc.Visible = True
        Me.strVendDesc.VisibleIndex = 1
        Me.MonthlyDeptLimitIncl.Caption = "Monthly Limit (Incl)"
        Me.MonthlyDeptLimitIncl.FieldName = "MonthlyDeptLimitIncl"
        Me.MonthlyDeptLimitIncl.Name = "MonthlyDeptLimitIncl"
        Me.MonthlyDeptLimitIncl.Visible = True
        Me.MonthlyDeptLimitIncl.VisibleIndex = 2
        Me.tabVendors.Controls.Add(Me.grdVendors)
        Me.tabVendors.Controls.Add(Me.ToolStrip2)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewIRUsers, Me.btnEditIRUsers, Me.ToolStripSeparator4, Me.btnDeleteIRUsers, Me.ToolStripSeparator5})
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.btnNewIRUsers.Name = "btnNewIRUsers"
        Me.btnNewIRUsers.Text = "New"
        Me.btnEditIRUsers.Name = "btnEditIRUsers"
        Me.btnEditIRUsers.Text = "Edit"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.btnDeleteIRUsers.Name = "btnDeleteIRUsers"
        Me.btnDeleteIRUsers.Text = "Delete"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.grdIRApprover.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdIRApprover.MainView = Me.GridView1
        Me.grdIRApprover.Name = "grdIRApprover"
        Me.grdIRApprover.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2})
        Me.GridView1.GridControl = Me.grdIRApprover
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridColumn1.Caption = "User"
        Me.GridColumn1.FieldName = "strUserName"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        Me.GridColumn2.Caption = "Notification"
        Me.GridColumn2.FieldName = "PreferredNotification"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        Me.tabIRUsers.Controls.Add(Me.grdIRApprover)
        Me.tabIRUsers.Controls.Add(Me.ToolStrip3)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNewEmployees, Me.btneditEmployee, Me.ToolStripSeparator7, Me.btnDeleteEmployee, Me.ToolStripSeparator8})
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.btnNewEmployees.Name = "btnNewEmployees"
        Me.btnNewEmployees.Text = "New"
        Me.btneditEmployee.Name = "btneditEmployee"
        Me.btneditEmployee.Text = "Edit"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.btnDeleteEmployee.Name = "btnDeleteEmployee"
        Me.btnDeleteEmployee.Text = "Delete"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.grdEmployees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEmployees.MainView = Me.GridView2
        Me.grdEmployees.Name = "grdEmployees"
        Me.grdEmployees.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn6, Me.GridColumn7})
        Me.GridView2.GridControl = Me.grdEmployees
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridColumn6.Caption = "Employee"
        Me.GridColumn6.FieldName = "strEmpNumber"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 0
        Me.GridColumn7.Caption = "Name"
        Me.GridColumn7.FieldName = "strEmpName"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 1
        Me.tabEmployee.Controls.Add(Me.grdEmployees)
        Me.tabEmployee.Controls.Add(Me.ToolStrip4)
        '
        'tblPQNotification, tabIRNotifications: the default e-mail and SMS texts
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabApproval, Me.tabApprovalDisapproval})
        Me.tabApproval.Name = "tabApproval"
        Me.tabApproval.TabIndex = 0
        Me.tabApproval.Text = "Approval Request"
        Me.tabApprovalDisapproval.Name = "tabApprovalDisapproval"
        Me.tabApprovalDisapproval.TabIndex = 1
        Me.tabApprovalDisapproval.Text = "Approval / Disapproval"
        Me.tblPQNotification.Controls.Add(Me.TabControl1)
        Me.txtDefEmail.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmail.Name = "txtDefEmail"
        Me.txtDefEmail.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMS.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMS.Name = "txtDefSMS"
        Me.txtDefSMS.Size = New System.Drawing.Size(400, 20)
        Me.tabApproval.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmail, Me.txtDefSMS})
        Me.txtDefEmailForAction.Location = New System.Drawing.Point(12, 12)
        Me.txtDefEmailForAction.Name = "txtDefEmailForAction"
        Me.txtDefEmailForAction.Size = New System.Drawing.Size(400, 20)
        Me.txtDefSMSForAction.Location = New System.Drawing.Point(12, 42)
        Me.txtDefSMSForAction.Name = "txtDefSMSForAction"
        Me.txtDefSMSForAction.Size = New System.Drawing.Size(400, 20)
        Me.tabApprovalDisapproval.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtDefEmailForAction, Me.txtDefSMSForAction})
        Me.txtIRDefEmail.Location = New System.Drawing.Point(12, 12)
        Me.txtIRDefEmail.Name = "txtIRDefEmail"
        Me.txtIRDefEmail.Size = New System.Drawing.Size(400, 20)
        Me.txtIRDefSMS.Location = New System.Drawing.Point(12, 42)
        Me.txtIRDefSMS.Name = "txtIRDefSMS"
        Me.txtIRDefSMS.Size = New System.Drawing.Size(400, 20)
        Me.tabIRNotifications.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtIRDefEmail, Me.txtIRDefSMS})
        '
        'btnOK, btnCancel
        '
        Me.btnOK.Location = New System.Drawing.Point(616, 430)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(697, 430)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Text = "Cancel"
        '
        'frmPOAppSetup
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(784, 462)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabApprovers)
        Me.Name = "frmPOAppSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Approvals Setup"
    End Sub

End Class
End Namespace
