' Builds the Accounts window: a toolbar of account actions, a year picker, type legend, class
' filter, search box and inactive toggle, over a horizontal split that shows the grouped accounts
' list above a departments list, with a status strip at the bottom. InitializeComponent creates
' every control, suspends layout while it sets properties and wires the controls together, then
' resumes layout once. Both list views draw their icons from one ImageList owned by the components
' container, which Dispose releases.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAccounts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend, so other code in the assembly can read it; it holds Nothing until assigned.
    ''' </summary>
    Friend AccountNumberAdded As String

    ''' <summary>
    ''' Neither field is created here, so both stay Nothing until assigned.
    ''' </summary>
    Private dal As DAL
    Private lstAccountClass As List(Of String)

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container owns ImageList1, which both list views share, so disposing it
        ' frees their row icons.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs after the components are freed, and disposes the child controls as well.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccounts))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("ASSETS", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("LIABILITIES", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("EQUITY", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("REVENUE", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("EXPENSE", System.Windows.Forms.HorizontalAlignment.Left)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCheck = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboYear = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cboAccountType = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cboAccountClass = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnGlobalSecurity = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.clhNumber = New System.Windows.Forms.ColumnHeader()
        Me.clhDesc = New System.Windows.Forms.ColumnHeader()
        Me.clhGroup = New System.Windows.Forms.ColumnHeader()
        Me.clhSubBalance = New System.Windows.Forms.ColumnHeader()
        Me.clhBalance = New System.Windows.Forms.ColumnHeader()
        Me.clhAssLiabEqExp = New System.Windows.Forms.ColumnHeader()
        Me.clhGroupCode = New System.Windows.Forms.ColumnHeader()
        Me.clhAcctClass = New System.Windows.Forms.ColumnHeader()
        Me.lvwAccounts = New System.Windows.Forms.ListView()
        Me.clhActAcctNumber = New System.Windows.Forms.ColumnHeader()
        Me.clhForeign = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lvwDepartments = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnCopy, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator2, Me.btnCheck, Me.ToolStripSeparator5, Me.cboYear, Me.ToolStripSeparator4, Me.btnHome, Me.ToolStripLabel3, Me.cboAccountType, Me.ToolStripLabel2, Me.cboAccountClass, Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator3, Me.btnGlobalSecurity, Me.ToolStripSeparator6, Me.btnInactive})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1242, 28)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 25)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(59, 25)
        Me.btnEdit.Text = "Edit"
        '
        'btnCopy
        '
        Me.btnCopy.Image = My.Resources.Resources.Copy
        Me.btnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(67, 25)
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.ToolTipText = "Copy Accounts to Previous Year"
        Me.btnCopy.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(77, 25)
        Me.btnDelete.Text = "Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'btnCheck
        '
        Me.btnCheck.Image = My.Resources.Resources.Symbol_Check
        Me.btnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(72, 25)
        Me.btnCheck.Text = "Check"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 28)
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Items.AddRange(New Object() {"Current Year", "Previous Year"})
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(100, 28)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 28)
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 25)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(61, 25)
        Me.ToolStripLabel3.Text = "Legend:"
        '
        'cboAccountType
        '
        Me.cboAccountType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountType.Items.AddRange(New Object() {"--Select--", "Asset", "Liability", "Equity", "Revenue", "Expense"})
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(90, 28)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(103, 25)
        Me.ToolStripLabel2.Text = "Account Class:"
        '
        'cboAccountClass
        '
        Me.cboAccountClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountClass.Name = "cboAccountClass"
        Me.cboAccountClass.Size = New System.Drawing.Size(175, 28)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 25)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 28)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 25)
        Me.btnSearch.Text = "Search"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'btnGlobalSecurity
        '
        Me.btnGlobalSecurity.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnGlobalSecurity.Image = CType(resources.GetObject("btnGlobalSecurity.Image"), System.Drawing.Image)
        Me.btnGlobalSecurity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGlobalSecurity.Name = "btnGlobalSecurity"
        Me.btnGlobalSecurity.Size = New System.Drawing.Size(113, 25)
        Me.btnGlobalSecurity.Text = "Global Security"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 28)
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = True
        Me.btnInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInactive.Image = My.Resources.Resources.Accounts_Restricted
        Me.btnInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(24, 25)
        Me.btnInactive.Text = "Show Inactive"
        '
        'clhNumber
        '
        Me.clhNumber.Text = "Account Number"
        Me.clhNumber.Width = 350
        '
        'clhDesc
        '
        Me.clhDesc.Text = "Account Description"
        Me.clhDesc.Width = 300
        '
        'clhGroup
        '
        Me.clhGroup.Text = "Group"
        Me.clhGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clhGroup.Width = 45
        '
        'clhSubBalance
        '
        Me.clhSubBalance.Text = ""
        Me.clhSubBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSubBalance.Width = 120
        '
        'clhBalance
        '
        Me.clhBalance.Text = ""
        Me.clhBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhBalance.Width = 130
        '
        'clhAssLiabEqExp
        '
        Me.clhAssLiabEqExp.Text = ""
        Me.clhAssLiabEqExp.Width = 0
        '
        'clhGroupCode
        '
        Me.clhGroupCode.Text = ""
        Me.clhGroupCode.Width = 0
        '
        'clhAcctClass
        '
        Me.clhAcctClass.Text = ""
        Me.clhAcctClass.Width = 0
        '
        'lvwAccounts
        '
        Me.lvwAccounts.BackColor = System.Drawing.SystemColors.Window
        Me.lvwAccounts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhNumber, Me.clhDesc, Me.clhGroup, Me.clhSubBalance, Me.clhBalance, Me.clhAssLiabEqExp, Me.clhGroupCode, Me.clhAcctClass, Me.clhActAcctNumber, Me.clhForeign, Me.ColumnHeader1})
        Me.lvwAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAccounts.FullRowSelect = True
        ListViewGroup1.Header = "ASSETS"
        ListViewGroup1.Name = "grpAssets"
        ListViewGroup2.Header = "LIABILITIES"
        ListViewGroup2.Name = "grpLiabilities"
        ListViewGroup3.Header = "EQUITY"
        ListViewGroup3.Name = "grpEquity"
        ListViewGroup4.Header = "REVENUE"
        ListViewGroup4.Name = "grpRevenue"
        ListViewGroup5.Header = "EXPENSE"
        ListViewGroup5.Name = "grpExpense"
        Me.lvwAccounts.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5})
        Me.lvwAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.Location = New System.Drawing.Point(0, 0)
        Me.lvwAccounts.MultiSelect = False
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.Size = New System.Drawing.Size(1242, 521)
        Me.lvwAccounts.SmallImageList = Me.ImageList1
        Me.lvwAccounts.TabIndex = 1
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'clhActAcctNumber
        '
        Me.clhActAcctNumber.Text = ""
        Me.clhActAcctNumber.Width = 0
        '
        'clhForeign
        '
        Me.clhForeign.Text = "Foreign Balance"
        Me.clhForeign.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhForeign.Width = 130
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "clhCurrency"
        Me.ColumnHeader1.Width = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Accounts.png")
        Me.ImageList1.Images.SetKeyName(1, "General Ledger.png")
        Me.ImageList1.Images.SetKeyName(2, "Money USD Stack.png")
        Me.ImageList1.Images.SetKeyName(3, "Accounts Add.png")
        Me.ImageList1.Images.SetKeyName(4, "Accounts Restricted.png")
        Me.ImageList1.Images.SetKeyName(5, "Money USD Stack Restricted.png")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 28)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwAccounts)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwDepartments)
        Me.SplitContainer1.Size = New System.Drawing.Size(1242, 700)
        Me.SplitContainer1.SplitterDistance = 521
        Me.SplitContainer1.TabIndex = 2
        '
        'lvwDepartments
        '
        Me.lvwDepartments.BackColor = System.Drawing.SystemColors.Window
        Me.lvwDepartments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvwDepartments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDepartments.FullRowSelect = True
        Me.lvwDepartments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDepartments.HideSelection = False
        Me.lvwDepartments.Location = New System.Drawing.Point(0, 0)
        Me.lvwDepartments.MultiSelect = False
        Me.lvwDepartments.Name = "lvwDepartments"
        Me.lvwDepartments.Size = New System.Drawing.Size(1242, 175)
        Me.lvwDepartments.SmallImageList = Me.ImageList1
        Me.lvwDepartments.TabIndex = 0
        Me.lvwDepartments.UseCompatibleStateImageBehavior = False
        Me.lvwDepartments.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Department"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Description"
        Me.ColumnHeader8.Width = 215
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Balance"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 300
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Foreign Balance"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 130
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 728)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1242, 25)
        Me.stsCompany.TabIndex = 3
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(1054, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(173, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'frmAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1242, 753)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1092, 602)
        Me.Name = "frmAccounts"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.Text = "Accounts"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnNew As ToolStripButton
    Friend WithEvents btnEdit As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnCheck As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    ''' <summary>
    ''' Right alignment keeps this button at the strip's far end, although it is listed mid-way
    ''' among the items.
    ''' </summary>
    Friend WithEvents btnHome As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents txtSearch As ToolStripTextBox
    Friend WithEvents btnSearch As ToolStripButton
    Friend WithEvents clhNumber As ColumnHeader
    Friend WithEvents clhDesc As ColumnHeader
    Friend WithEvents clhGroup As ColumnHeader
    Friend WithEvents clhSubBalance As ColumnHeader
    Friend WithEvents clhBalance As ColumnHeader
    Friend WithEvents clhAssLiabEqExp As ColumnHeader
    Friend WithEvents clhGroupCode As ColumnHeader
    Friend WithEvents clhAcctClass As ColumnHeader
    ''' <summary>
    ''' Subitem indices follow the column AddRange order, not this field order. Indices 5 to 8 and
    ''' 10 have zero width and hold values that are never shown.
    ''' </summary>
    Friend WithEvents lvwAccounts As ListView
    Friend WithEvents clhActAcctNumber As ColumnHeader
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    ''' <summary>
    ''' DropDownList allows only the two listed entries, and no index is set here, so it starts with
    ''' SelectedIndex -1.
    ''' </summary>
    Friend WithEvents cboYear As ToolStripComboBox
    Friend WithEvents clhForeign As ColumnHeader
    ''' <summary>
    ''' Added to Controls before stsCompany and ToolStrip1, so it is docked last and its Fill takes
    ''' only the space between the two strips; changing the Add order would let them overlap.
    ''' </summary>
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents lvwDepartments As ListView
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents ColumnHeader10 As ColumnHeader
    ''' <summary>
    ''' Last zero-width column of lvwAccounts, at index 10. Its header text reads clhCurrency.
    ''' </summary>
    Friend WithEvents ColumnHeader1 As ColumnHeader
    ''' <summary>
    ''' Starts hidden, so it shows only if code sets Visible to True.
    ''' </summary>
    Friend WithEvents btnCopy As ToolStripButton
    Friend WithEvents stsCompany As StatusStrip
    ''' <summary>
    ''' Spring makes this label take the width that tslCoName leaves over, which pushes the company
    ''' name to the right edge.
    ''' </summary>
    Friend WithEvents tslStatus As ToolStripStatusLabel
    Friend WithEvents tslCoName As ToolStripStatusLabel
    ''' <summary>
    ''' Rows refer to images by index 0 to 5, so reordering the stream shifts every icon.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents btnGlobalSecurity As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    ''' <summary>
    ''' Gets no items at design time, so it is empty until filled in code.
    ''' </summary>
    Friend WithEvents cboAccountClass As ToolStripComboBox
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    ''' <summary>
    ''' Index 0 is the "--Select--" placeholder. Indices 1 to 5 match the group order.
    ''' </summary>
    Friend WithEvents cboAccountType As ToolStripComboBox
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    ''' <summary>
    ''' CheckOnClick means each click flips Checked.
    ''' </summary>
    Friend WithEvents btnInactive As ToolStripButton
End Class
End Namespace
