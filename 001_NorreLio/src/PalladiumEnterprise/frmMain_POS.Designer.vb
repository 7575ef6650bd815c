Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_POS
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Drawers", 0)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Point of Sale", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Up", 0)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Variance", 0)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Closing", 0)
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
        Me.tpgMenu.CaptionText = "Point of Sale Menu"
        Me.tpgMenu.Controls.Add(Me.lvwMenu)
        Me.tpgMenu.Name = "tpgMenu"
        Me.tpgMenu.Size = New System.Drawing.Size(794, 496)
        Me.tpgMenu.Text = "Point of Sale Menu"
        '
        'lvwMenu
        '
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Processing"
        ListViewGroup1.Name = "lvgProcessing"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "frmPOSSales"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "POSDrawers"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2})
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(794, 496)
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        Me.lvwMenu.View = System.Windows.Forms.View.LargeIcon
        '
        'tpgReports
        '
        Me.tpgReports.CaptionText = "Point of Sale Reports"
        Me.tpgReports.Controls.Add(Me.lvwReports)
        Me.tpgReports.Name = "tpgReports"
        Me.tpgReports.Size = New System.Drawing.Size(794, 496)
        Me.tpgReports.Text = "Point of Sale Reports"
        '
        'lvwReports
        '
        Me.lvwReports.BackColor = System.Drawing.Color.White
        Me.lvwReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwReports.FullRowSelect = True
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwReports.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup2.Header = "Point of Sale"
        ListViewGroup2.Name = "lvgPointofSale"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup2})
        ListViewItem4.Group = ListViewGroup2
        ListViewItem4.Tag = "frmRptCashUpSet"
        ListViewItem5.Group = ListViewGroup2
        ListViewItem5.Tag = "frmRptPOSVarSetup"
        ListViewItem6.Group = ListViewGroup2
        ListViewItem6.Tag = "frmRptPOSClosingSetup"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem4, ListViewItem5, ListViewItem6})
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
        'frmMain_POS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_POS"
        Me.Text = "Point of Sale"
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
