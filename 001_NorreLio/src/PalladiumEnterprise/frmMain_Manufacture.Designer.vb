Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Manufacture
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
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Works Order", 2)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Process Jobs", 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Close Jobs", 9)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Transfer Jobs", 8)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Production Schedule", 6)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Issue Work In Progress", 7)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bill Of Materials", 3)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Work Centres", 1)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Labour", 5)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Machinery", 4)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Manufacture))
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Transactions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Work In Progress", "Work In Progress by Work Centres"}, 0)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Production Variance", "Compare Assembled Items Original Quantities to Actual Quantities"}, 0)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Manufacturing Variance", "Compare Components Original Quantities to Actual Quantities"}, 0)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Work Centre Transfers", "Shows all the Work Centre Transfers for the Selected Jobs"}, 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Job Status", "Shows the Status for all Jobs"}, 0)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"MRP Report", "Materials and Resource Requirement Planning"}, 0)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Bill Of Materials", "List of Bill Of Materials by Location"}, 0)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Resources", "Detail of all the Resources (Machine and Labour)"}, 0)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Item Where Used ", "Items Used in Manufacturing Bill of Material"}, 0)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Serial / Lot Numbers", "Serial / Lot Numbers out of Sequence"}, 0)
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tpgReports = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lvwReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgMenu = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tpgReports.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgMenu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Processing"
        ListViewGroup1.Name = "lvgProcessing"
        ListViewGroup2.Header = "Maintenance"
        ListViewGroup2.Name = "lvgBusiness"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "WorkOrders"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "Jobs"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "CloseJobs"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "TransferJobs"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "ProductionSchedule"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "PostWIP"
        ListViewItem7.Group = ListViewGroup2
        ListViewItem7.Tag = "BillOfMaterial"
        ListViewItem8.Group = ListViewGroup2
        ListViewItem8.Tag = "WorkCentres"
        ListViewItem9.Group = ListViewGroup2
        ListViewItem9.Tag = "Labour"
        ListViewItem10.Group = ListViewGroup2
        ListViewItem10.Tag = "Machinery"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(784, 535)
        Me.lvwMenu.TabIndex = 1
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Performance.png")
        Me.ImageList1.Images.SetKeyName(1, "Under_Construction.png")
        Me.ImageList1.Images.SetKeyName(2, "Workorder.png")
        Me.ImageList1.Images.SetKeyName(3, "Technology.png")
        Me.ImageList1.Images.SetKeyName(4, "Tools.png")
        Me.ImageList1.Images.SetKeyName(5, "User Group Labor.png")
        Me.ImageList1.Images.SetKeyName(6, "Calendar 2 Events.png")
        Me.ImageList1.Images.SetKeyName(7, "Super_Computer.png")
        Me.ImageList1.Images.SetKeyName(8, "Performance_Network.png")
        Me.ImageList1.Images.SetKeyName(9, "Performance_Stop.png")
        '
        'tpgReports
        '
        Me.tpgReports.CaptionText = "Business Reports"
        Me.tpgReports.Controls.Add(Me.Panel3)
        Me.tpgReports.Location = New System.Drawing.Point(0, 0)
        Me.tpgReports.Name = "tpgReports"
        Me.tpgReports.Size = New System.Drawing.Size(784, 535)
        Me.tpgReports.TabIndex = 1
        Me.tpgReports.Text = "Manufacturing Reports"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwReports)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(784, 535)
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
        ListViewGroup3.Header = "Transactions"
        ListViewGroup3.Name = "lvgTransactions"
        ListViewGroup4.Header = "Lists"
        ListViewGroup4.Name = "lvgLists"
        ListViewGroup5.Header = "Custom Reports"
        ListViewGroup5.Name = "lvgCustom"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup3, ListViewGroup4, ListViewGroup5})
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem11.Group = ListViewGroup3
        ListViewItem11.Tag = "MANWIP"
        ListViewItem12.Group = ListViewGroup3
        ListViewItem12.Tag = "MANPRODVAR"
        ListViewItem13.Group = ListViewGroup3
        ListViewItem13.Tag = "MANVAR"
        ListViewItem14.Group = ListViewGroup3
        ListViewItem14.Tag = "MANWCTFR"
        ListViewItem15.Group = ListViewGroup3
        ListViewItem15.Tag = "MANJS"
        ListViewItem16.Group = ListViewGroup3
        ListViewItem16.Tag = "MANMRP"
        ListViewItem17.Group = ListViewGroup4
        ListViewItem17.Tag = "MANBOM"
        ListViewItem18.Group = ListViewGroup4
        ListViewItem18.Tag = "MANRES"
        ListViewItem19.Group = ListViewGroup4
        ListViewItem19.Tag = "MANIWU"
        ListViewItem20.Group = ListViewGroup4
        ListViewItem20.Tag = "MANSLS"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20})
        Me.lvwReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwReports.MultiSelect = False
        Me.lvwReports.Name = "lvwReports"
        Me.lvwReports.Size = New System.Drawing.Size(784, 535)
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
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(21, 30)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(54, 22)
        Me.txtFocus.TabIndex = 0
        Me.txtFocus.Text = "Powered by NorreLio (Pty) Ltd® - ©2017 (www.obberen.co.za)"
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.tpgMenu)
        Me.C1DockingTab1.Controls.Add(Me.tpgReports)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(784, 561)
        Me.C1DockingTab1.TabIndex = 1
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tpgMenu
        '
        Me.tpgMenu.CaptionText = "Business Menu"
        Me.tpgMenu.Controls.Add(Me.Panel2)
        Me.tpgMenu.Location = New System.Drawing.Point(0, 0)
        Me.tpgMenu.Name = "tpgMenu"
        Me.tpgMenu.Size = New System.Drawing.Size(784, 535)
        Me.tpgMenu.TabIndex = 0
        Me.tpgMenu.Text = "Manufacturing Menu"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwMenu)
        Me.Panel2.Controls.Add(Me.txtFocus)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 535)
        Me.Panel2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 561)
        Me.Panel1.TabIndex = 1
        '
        'frmMain_Manufacture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Manufacture"
        Me.Text = "Manufacturing (WIP)"
        Me.tpgReports.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgMenu.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpgReports As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpgMenu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
End Namespace
