Namespace NorreLio.PalladiumEnterprise
Partial Class frmPOAppSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabApprovers As System.Windows.Forms.TabControl
    Friend WithEvents tabVendors As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewVendors As System.Windows.Forms.ToolStripButton
    Friend WithEvents btneditVendors As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteVendors As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grdVendors As DevExpress.XtraGrid.GridControl
    Friend WithEvents VendorView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents EmployeeView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents VendorID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strVendorName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents MonthlyDeptLimitIncl As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strVendDesc As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabIRUsers As System.Windows.Forms.TabPage
    Friend WithEvents tabEmployee As System.Windows.Forms.TabPage
    Friend WithEvents tabIRNotifications As System.Windows.Forms.TabPage
    Friend WithEvents grdIRApprover As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdEmployees As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblIREmailNotification As System.Windows.Forms.Label
    Friend WithEvents txtIRDefSMS As System.Windows.Forms.TextBox
    Friend WithEvents txtIRDefEmail As System.Windows.Forms.TextBox
    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewIRUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditIRUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteIRUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IRUserView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNewEmployees As System.Windows.Forms.ToolStripButton
End Class
End Namespace
