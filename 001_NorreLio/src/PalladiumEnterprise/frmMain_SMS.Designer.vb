Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_SMS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_SMS))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Messages", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Reminders", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Marketing", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Debt Collection", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Send Bulk", 4)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Credits", 5)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("SMS", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"SMS Log", "View SMS Send / Replies Received (Excludes Marketing / Bulk Module)"}, 0)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.imgReports = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgMenu = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpgSMSReports = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgMenu.SuspendLayout()
        Me.tpgSMSReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Symbol Chat.png")
        Me.ImageList1.Images.SetKeyName(1, "User Home Female Chat.png")
        Me.ImageList1.Images.SetKeyName(2, "User Group Home Chat.png")
        Me.ImageList1.Images.SetKeyName(3, "Invoice Chat.png")
        Me.ImageList1.Images.SetKeyName(4, "Presentation Chat.png")
        Me.ImageList1.Images.SetKeyName(5, "Coins Chat.png")
        '
        'imgReports
        '
        Me.imgReports.ImageStream = CType(resources.GetObject("imgReports.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgReports.TransparentColor = System.Drawing.Color.Transparent
        Me.imgReports.Images.SetKeyName(0, "Document_Black_List.png")
        Me.imgReports.Images.SetKeyName(1, "Document_Black_List_Configuration.png")
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(40, 35)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(65, 22)
        Me.txtFocus.TabIndex = 58
        Me.txtFocus.Text = "Powered by Contoso Group - ©2017 (www.contoso.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(794, 522)
        Me.Panel1.TabIndex = 63
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.tpgMenu)
        Me.C1DockingTab1.Controls.Add(Me.tpgSMSReports)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(794, 522)
        Me.C1DockingTab1.TabIndex = 63
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2010
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'tpgMenu
        '
        Me.tpgMenu.CaptionText = "SMS Menu"
        Me.tpgMenu.Controls.Add(Me.lvwMenu)
        Me.tpgMenu.Location = New System.Drawing.Point(0, 0)
        Me.tpgMenu.Name = "tpgMenu"
        Me.tpgMenu.Size = New System.Drawing.Size(794, 496)
        Me.tpgMenu.TabIndex = 0
        Me.tpgMenu.Text = "SMS Menu"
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
        ListViewGroup2.Name = "lvgSMS"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "Messages"
        ListViewItem2.Group = ListViewGroup2
        ListViewItem2.Tag = "Reminders"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "Marketing"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "DebtCollection"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "SendBulk"
        ListViewItem6.Group = ListViewGroup2
        ListViewItem6.Tag = "Credits"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(794, 496)
        Me.lvwMenu.TabIndex = 56
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'tpgSMSReports
        '
        Me.tpgSMSReports.CaptionText = "SMS Reports"
        Me.tpgSMSReports.Controls.Add(Me.lvwReports)
        Me.tpgSMSReports.Location = New System.Drawing.Point(0, 0)
        Me.tpgSMSReports.Name = "tpgSMSReports"
        Me.tpgSMSReports.Size = New System.Drawing.Size(794, 496)
        Me.tpgSMSReports.TabIndex = 1
        Me.tpgSMSReports.Text = "SMS Reports"
        '
        'lvwReports
        '
        Me.lvwReports.BackColor = System.Drawing.Color.White
        Me.lvwReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17})
        Me.lvwReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwReports.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwReports.FullRowSelect = True
        ListViewGroup3.Header = "SMS"
        ListViewGroup3.Name = "lvgSMS"
        ListViewGroup4.Header = "Custom Reports"
        ListViewGroup4.Name = "lvgCustom"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup3, ListViewGroup4})
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem7.Group = ListViewGroup3
        ListViewItem7.StateImageIndex = 0
        ListViewItem7.Tag = "SL"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem7})
        Me.lvwReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwReports.MultiSelect = False
        Me.lvwReports.Name = "lvwReports"
        Me.lvwReports.Size = New System.Drawing.Size(794, 496)
        Me.lvwReports.SmallImageList = Me.imgReports
        Me.lvwReports.TabIndex = 3
        Me.lvwReports.TabStop = False
        Me.lvwReports.UseCompatibleStateImageBehavior = False
        Me.lvwReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Name"
        Me.ColumnHeader15.Width = 200
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Description"
        Me.ColumnHeader16.Width = 400
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Location"
        Me.ColumnHeader17.Width = 0
        '
        'frmMain_SMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(794, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_SMS"
        Me.Text = "SMS"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgMenu.ResumeLayout(False)
        Me.tpgSMSReports.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents imgReports As System.Windows.Forms.ImageList
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpgMenu As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpgSMSReports As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
