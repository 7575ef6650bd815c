Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Assets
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
        Me.components = New System.ComponentModel.Container()
        Dim lvgProcessing As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim lvgBusiness As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Run Depreciation", 5)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Assets", 0)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Asset Types", 4)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Depreciation Methods", 2)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Expense Types", 3)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Disposal Reasons", 1)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Assets Disposal", 7)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Locations", 6)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Assets))
        Dim lvgTransactions As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Transactions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim lvgLists As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Dim lvgCustom As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Asset Summary ", "Asset Summary Report"}, 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Disposals", "Profit and Loss on Sale Report"}, 0)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Purchases", "Asset Purchase Report"}, 0)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Asset Efficiency", "Asset Efficiency Report"}, 0)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Asset Listing", "Asset Listing by Location and Type"}, 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Asset Register", "Asset Register Summary"}, 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Depreciation", "Depreciation Periodic Report"}, 0)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgMenu = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.tpgFAReports = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lvwReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgMenu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tpgFAReports.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 562)
        Me.Panel1.TabIndex = 0
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.tpgMenu)
        Me.C1DockingTab1.Controls.Add(Me.tpgFAReports)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(784, 562)
        Me.C1DockingTab1.TabIndex = 1
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2010
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'tpgMenu
        '
        Me.tpgMenu.CaptionText = "Business Menu"
        Me.tpgMenu.Controls.Add(Me.Panel2)
        Me.tpgMenu.Location = New System.Drawing.Point(0, 0)
        Me.tpgMenu.Name = "tpgMenu"
        Me.tpgMenu.Size = New System.Drawing.Size(784, 536)
        Me.tpgMenu.TabIndex = 0
        Me.tpgMenu.Text = "Fixed Assets Menu"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwMenu)
        Me.Panel2.Controls.Add(Me.txtFocus)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 536)
        Me.Panel2.TabIndex = 0
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        lvgProcessing.Header = "Processing"
        lvgProcessing.Name = "lvgProcessing"
        lvgBusiness.Header = "Maintenance"
        lvgBusiness.Name = "lvgBusiness"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {lvgProcessing, lvgBusiness})
        ListViewItem28.Group = lvgProcessing
        ListViewItem28.Tag = "Depreciate"
        ListViewItem29.Group = lvgBusiness
        ListViewItem29.Tag = "Assets"
        ListViewItem30.Group = lvgBusiness
        ListViewItem30.Tag = "AssetTypes"
        ListViewItem31.Group = lvgBusiness
        ListViewItem31.Tag = "DepreMethod"
        ListViewItem32.Group = lvgBusiness
        ListViewItem32.Tag = "CostTypes"
        ListViewItem33.Group = lvgBusiness
        ListViewItem33.Tag = "DisposalMethods"
        ListViewItem39.Group = lvgProcessing
        ListViewItem39.Tag = "AssetsDisposal"
        ListViewItem40.Group = lvgBusiness
        ListViewItem40.Tag = "AssetsBuilding"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem39, ListViewItem40})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(784, 536)
        Me.lvwMenu.TabIndex = 1
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'ColumnHeader1
        '
        '
        'ColumnHeader2
        '
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Commercial_Building.png")
        Me.ImageList1.Images.SetKeyName(1, "Paper Shredder.png")
        Me.ImageList1.Images.SetKeyName(2, "Depreciation.png")
        Me.ImageList1.Images.SetKeyName(3, "Cash Stack.png")
        Me.ImageList1.Images.SetKeyName(4, "Website Poll.png")
        Me.ImageList1.Images.SetKeyName(5, "Hour Glass.png")
        Me.ImageList1.Images.SetKeyName(6, "Region.png")
        Me.ImageList1.Images.SetKeyName(7, "Trash_Can.png")
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(21, 30)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(54, 22)
        Me.txtFocus.TabIndex = 0
        Me.txtFocus.Text = "Powered by Contoso Systems Ltd® - ©2017 (www.contoso.example)"
        '
        'tpgFAReports
        '
        Me.tpgFAReports.CaptionText = "Business Reports"
        Me.tpgFAReports.Controls.Add(Me.Panel3)
        Me.tpgFAReports.Location = New System.Drawing.Point(0, 0)
        Me.tpgFAReports.Name = "tpgFAReports"
        Me.tpgFAReports.Size = New System.Drawing.Size(784, 536)
        Me.tpgFAReports.TabIndex = 1
        Me.tpgFAReports.Text = "Fixed Assets Reports"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwReports)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(784, 536)
        Me.Panel3.TabIndex = 0
        '
        'lvwReports
        '
        Me.lvwReports.BackColor = System.Drawing.Color.White
        Me.lvwReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader11})
        Me.lvwReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwReports.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwReports.FullRowSelect = True
        lvgTransactions.Header = "Transactions"
        lvgTransactions.Name = "lvgTransactions"
        lvgLists.Header = "Lists"
        lvgLists.Name = "lvgLists"
        lvgCustom.Header = "Custom Reports"
        lvgCustom.Name = "lvgCustom"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {lvgTransactions, lvgLists, lvgCustom})
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.Group = lvgTransactions
        ListViewItem1.Tag = "Summary"
        ListViewItem2.Group = lvgTransactions
        ListViewItem2.Tag = "Disposals"
        ListViewItem27.Group = lvgTransactions
        ListViewItem27.Tag = "Purchases"
        ListViewItem34.Group = lvgTransactions
        ListViewItem34.Tag = "Efficiency"
        ListViewItem5.Group = lvgLists
        ListViewItem5.Tag = "AssetListing"
        ListViewItem9.Group = lvgTransactions
        ListViewItem9.Tag = "Register"
        ListViewItem10.Group = lvgTransactions
        ListViewItem10.Tag = "DepreciationListing"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem27, ListViewItem34, ListViewItem5, ListViewItem9, ListViewItem10})
        Me.lvwReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwReports.MultiSelect = False
        Me.lvwReports.Name = "lvwReports"
        Me.lvwReports.Size = New System.Drawing.Size(784, 536)
        Me.lvwReports.SmallImageList = Me.ImageList2
        Me.lvwReports.TabIndex = 6
        Me.lvwReports.TabStop = False
        Me.lvwReports.UseCompatibleStateImageBehavior = False
        Me.lvwReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Name"
        Me.ColumnHeader7.Width = 200
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Description"
        Me.ColumnHeader8.Width = 365
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Location"
        Me.ColumnHeader11.Width = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Document_Black_List.png")
        Me.ImageList2.Images.SetKeyName(1, "Document_Black_List_Configuration.png")
        '
        'frmMain_Assets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Assets"
        Me.Text = "Fixed Assets"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgMenu.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tpgFAReports.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpgMenu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents tpgFAReports As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
End Namespace
