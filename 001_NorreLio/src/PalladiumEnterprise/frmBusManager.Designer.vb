Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBusManager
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Total Assets", ""}, -1)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Total Liabilities", ""}, -1)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "---------------------"}, -1)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Equity", ""}, -1)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Revenue YTD", ""}, -1)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Expense YTD", ""}, -1)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "---------------------"}, -1)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Profit YTD", ""}, -1)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBusManager))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpgSnapShot = New System.Windows.Forms.TabPage()
        Me.lvwCoSnapshot = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgSalesOrders = New System.Windows.Forms.TabPage()
        Me.lvwSO = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgPurchOrders = New System.Windows.Forms.TabPage()
        Me.lvwPO = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgTodayTrans = New System.Windows.Forms.TabPage()
        Me.lvwDayTrans = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabMain.SuspendLayout()
        Me.tpgSnapShot.SuspendLayout()
        Me.tpgSalesOrders.SuspendLayout()
        Me.tpgPurchOrders.SuspendLayout()
        Me.tpgTodayTrans.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpgSnapShot)
        Me.tabMain.Controls.Add(Me.tpgSalesOrders)
        Me.tabMain.Controls.Add(Me.tpgPurchOrders)
        Me.tabMain.Controls.Add(Me.tpgTodayTrans)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(10, 10)
        Me.tabMain.Multiline = True
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(47, 3)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(726, 335)
        Me.tabMain.TabIndex = 0
        '
        'tpgSnapShot
        '
        Me.tpgSnapShot.Controls.Add(Me.lvwCoSnapshot)
        Me.tpgSnapShot.Location = New System.Drawing.Point(4, 22)
        Me.tpgSnapShot.Name = "tpgSnapShot"
        Me.tpgSnapShot.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSnapShot.Size = New System.Drawing.Size(718, 309)
        Me.tpgSnapShot.TabIndex = 4
        Me.tpgSnapShot.Text = "Company Snapshot"
        Me.tpgSnapShot.UseVisualStyleBackColor = True
        '
        'lvwCoSnapshot
        '
        Me.lvwCoSnapshot.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader15})
        Me.lvwCoSnapshot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCoSnapshot.GridLines = True
        Me.lvwCoSnapshot.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCoSnapshot.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25})
        Me.lvwCoSnapshot.Location = New System.Drawing.Point(3, 3)
        Me.lvwCoSnapshot.MultiSelect = False
        Me.lvwCoSnapshot.Name = "lvwCoSnapshot"
        Me.lvwCoSnapshot.Size = New System.Drawing.Size(712, 303)
        Me.lvwCoSnapshot.TabIndex = 0
        Me.lvwCoSnapshot.UseCompatibleStateImageBehavior = False
        Me.lvwCoSnapshot.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Item"
        Me.ColumnHeader13.Width = 120
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Value"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 120
        '
        'tpgSalesOrders
        '
        Me.tpgSalesOrders.Controls.Add(Me.lvwSO)
        Me.tpgSalesOrders.Location = New System.Drawing.Point(4, 22)
        Me.tpgSalesOrders.Name = "tpgSalesOrders"
        Me.tpgSalesOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSalesOrders.Size = New System.Drawing.Size(718, 309)
        Me.tpgSalesOrders.TabIndex = 2
        Me.tpgSalesOrders.Text = "Sales Orders"
        Me.tpgSalesOrders.UseVisualStyleBackColor = True
        '
        'lvwSO
        '
        Me.lvwSO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvwSO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSO.GridLines = True
        Me.lvwSO.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSO.Location = New System.Drawing.Point(3, 3)
        Me.lvwSO.MultiSelect = False
        Me.lvwSO.Name = "lvwSO"
        Me.lvwSO.Size = New System.Drawing.Size(712, 303)
        Me.lvwSO.TabIndex = 0
        Me.lvwSO.UseCompatibleStateImageBehavior = False
        Me.lvwSO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Order #"
        Me.ColumnHeader7.Width = 130
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Date"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Required"
        Me.ColumnHeader10.Width = 90
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "#Cust# Number"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Order Total"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 120
        '
        'tpgPurchOrders
        '
        Me.tpgPurchOrders.Controls.Add(Me.lvwPO)
        Me.tpgPurchOrders.Location = New System.Drawing.Point(4, 22)
        Me.tpgPurchOrders.Name = "tpgPurchOrders"
        Me.tpgPurchOrders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPurchOrders.Size = New System.Drawing.Size(718, 309)
        Me.tpgPurchOrders.TabIndex = 5
        Me.tpgPurchOrders.Text = "Purchase Orders"
        Me.tpgPurchOrders.UseVisualStyleBackColor = True
        '
        'lvwPO
        '
        Me.lvwPO.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwPO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPO.GridLines = True
        Me.lvwPO.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPO.Location = New System.Drawing.Point(3, 3)
        Me.lvwPO.MultiSelect = False
        Me.lvwPO.Name = "lvwPO"
        Me.lvwPO.Size = New System.Drawing.Size(712, 303)
        Me.lvwPO.TabIndex = 1
        Me.lvwPO.UseCompatibleStateImageBehavior = False
        Me.lvwPO.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Order #"
        Me.ColumnHeader1.Width = 130
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Required"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "#Vend# Number"
        Me.ColumnHeader4.Width = 140
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Order Total"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 120
        '
        'tpgTodayTrans
        '
        Me.tpgTodayTrans.Controls.Add(Me.lvwDayTrans)
        Me.tpgTodayTrans.Location = New System.Drawing.Point(4, 22)
        Me.tpgTodayTrans.Name = "tpgTodayTrans"
        Me.tpgTodayTrans.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTodayTrans.Size = New System.Drawing.Size(718, 309)
        Me.tpgTodayTrans.TabIndex = 6
        Me.tpgTodayTrans.Text = "Day's Transactions"
        Me.tpgTodayTrans.UseVisualStyleBackColor = True
        '
        'lvwDayTrans
        '
        Me.lvwDayTrans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader8, Me.ColumnHeader14, Me.ColumnHeader16, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader17})
        Me.lvwDayTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDayTrans.GridLines = True
        Me.lvwDayTrans.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDayTrans.Location = New System.Drawing.Point(3, 3)
        Me.lvwDayTrans.MultiSelect = False
        Me.lvwDayTrans.Name = "lvwDayTrans"
        Me.lvwDayTrans.Size = New System.Drawing.Size(712, 303)
        Me.lvwDayTrans.TabIndex = 2
        Me.lvwDayTrans.UseCompatibleStateImageBehavior = False
        Me.lvwDayTrans.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Type"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Document"
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "System Date"
        Me.ColumnHeader14.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Journal Date"
        Me.ColumnHeader16.Width = 80
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "User"
        Me.ColumnHeader18.Width = 80
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "#Cust# / #Vend#"
        Me.ColumnHeader19.Width = 120
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Total"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 120
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(746, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tabMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel1.Size = New System.Drawing.Size(746, 355)
        Me.Panel1.TabIndex = 1
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 380)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(746, 22)
        Me.stsCompany.TabIndex = 11
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(594, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'frmBusManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(746, 402)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBusManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Business Manager"
        Me.tabMain.ResumeLayout(False)
        Me.tpgSnapShot.ResumeLayout(False)
        Me.tpgSalesOrders.ResumeLayout(False)
        Me.tpgPurchOrders.ResumeLayout(False)
        Me.tpgTodayTrans.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tpgSalesOrders As System.Windows.Forms.TabPage
    Friend WithEvents tpgSnapShot As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lvwSO As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwCoSnapshot As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpgPurchOrders As System.Windows.Forms.TabPage
    Friend WithEvents lvwPO As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpgTodayTrans As System.Windows.Forms.TabPage
    Friend WithEvents lvwDayTrans As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
End Class
End Namespace
