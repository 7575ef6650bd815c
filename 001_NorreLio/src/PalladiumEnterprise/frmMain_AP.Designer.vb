Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_AP
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchases", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Payments", 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Payment Approvals", 0)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Browser", 0)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendors", 0)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Categories", 0)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Payables", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Aged", 0)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Transactions", 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendor Purchases", 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pending Orders", 0)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgMenu = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.tpgReports = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgMenu.SuspendLayout()
        Me.tpgReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(40, 35)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(65, 22)
        Me.txtFocus.TabIndex = 58
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 522)
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.Controls.Add(Me.tpgMenu)
        Me.C1DockingTab1.Controls.Add(Me.tpgReports)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.Size = New System.Drawing.Size(794, 522)
        '
        'tpgMenu
        '
        Me.tpgMenu.CaptionText = "Accounts Payable Menu"
        Me.tpgMenu.Controls.Add(Me.lvwMenu)
        Me.tpgMenu.Name = "tpgMenu"
        Me.tpgMenu.Size = New System.Drawing.Size(794, 496)
        Me.tpgMenu.Text = "Accounts Payable Menu"
        '
        'lvwMenu
        '
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Processing"
        ListViewGroup1.Name = "lvgProcessing"
        ListViewGroup2.Header = "Maintenance"
        ListViewGroup2.Name = "lvgMaintenance"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "frmPurchases"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "frmPayments"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "frmPaymentApprovals"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "frmBrowserAP"
        ListViewItem5.Group = ListViewGroup2
        ListViewItem5.Tag = "frmVendors"
        ListViewItem6.Group = ListViewGroup2
        ListViewItem6.Tag = "frmVendorCats"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(794, 496)
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        Me.lvwMenu.View = System.Windows.Forms.View.LargeIcon
        '
        'tpgReports
        '
        Me.tpgReports.CaptionText = "Accounts Payable Reports"
        Me.tpgReports.Controls.Add(Me.lvwReports)
        Me.tpgReports.Name = "tpgReports"
        Me.tpgReports.Size = New System.Drawing.Size(794, 496)
        Me.tpgReports.Text = "Accounts Payable Reports"
        '
        'lvwReports
        '
        Me.lvwReports.BackColor = System.Drawing.Color.White
        Me.lvwReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwReports.FullRowSelect = True
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwReports.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup3.Header = "Payables"
        ListViewGroup3.Name = "lvgPayables"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup3})
        ListViewItem7.Group = ListViewGroup3
        ListViewItem7.Tag = "frmRptVendorAgedRSet"
        ListViewItem8.Group = ListViewGroup3
        ListViewItem8.Tag = "frmRptVendorTransSetup"
        ListViewItem9.Group = ListViewGroup3
        ListViewItem9.Tag = "frmRptVendorPurchSetup"
        ListViewItem10.Group = ListViewGroup3
        ListViewItem10.Tag = "frmRptPendingPOSetup"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.lvwReports.MultiSelect = False
        Me.lvwReports.Name = "lvwReports"
        Me.lvwReports.Size = New System.Drawing.Size(794, 496)
        Me.lvwReports.UseCompatibleStateImageBehavior = False
        Me.lvwReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 300
        '
        'frmMain_AP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_AP"
        Me.Text = "Accounts Payable"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgMenu.ResumeLayout(False)
        Me.tpgReports.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpgMenu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents tpgReports As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
