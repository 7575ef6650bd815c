Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerOrderFormSend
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerOrderFormSend))
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnSendNow = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.optEmail = New System.Windows.Forms.RadioButton()
        Me.optExportExcel = New System.Windows.Forms.RadioButton()
        Me.chkALL = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpExpiryDate = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFilterPriceListExpiryDate = New System.Windows.Forms.DateTimePicker()
        Me.chkOverridePriceListExpiryDate = New System.Windows.Forms.CheckBox()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.flxCustomers = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout
        Me.grpExpiryDate.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.stsCompany.SuspendLayout
        Me.ToolStrip1.SuspendLayout
        CType(Me.flxCustomers,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'btnSendNow
        '
        Me.btnSendNow.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSendNow.Image = My.Resources.Resources.Email
        Me.btnSendNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSendNow.Name = "btnSendNow"
        Me.btnSendNow.Size = New System.Drawing.Size(67, 22)
        Me.btnSendNow.Text = "Process"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 518)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 21)
        Me.Panel2.TabIndex = 7
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'optEmail
        '
        Me.optEmail.AutoSize = true
        Me.optEmail.Location = New System.Drawing.Point(108, 21)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.Size = New System.Drawing.Size(214, 17)
        Me.optEmail.TabIndex = 4
        Me.optEmail.Text = "Email (with address) else Export Excel"
        Me.optEmail.UseVisualStyleBackColor = true
        '
        'optExportExcel
        '
        Me.optExportExcel.AutoSize = true
        Me.optExportExcel.Checked = true
        Me.optExportExcel.Location = New System.Drawing.Point(16, 21)
        Me.optExportExcel.Name = "optExportExcel"
        Me.optExportExcel.Size = New System.Drawing.Size(86, 17)
        Me.optExportExcel.TabIndex = 2
        Me.optExportExcel.TabStop = true
        Me.optExportExcel.Text = "Export Excel"
        Me.optExportExcel.UseVisualStyleBackColor = true
        '
        'chkALL
        '
        Me.chkALL.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkALL.AutoSize = true
        Me.chkALL.FlatAppearance.BorderSize = 0
        Me.chkALL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkALL.Image = My.Resources.Resources.Symbol_Check
        Me.chkALL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkALL.Location = New System.Drawing.Point(8, 56)
        Me.chkALL.Name = "chkALL"
        Me.chkALL.Size = New System.Drawing.Size(80, 23)
        Me.chkALL.TabIndex = 2
        Me.chkALL.Text = "Check All"
        Me.chkALL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkALL.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optEmail)
        Me.GroupBox1.Controls.Add(Me.optExportExcel)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 44)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "Order Form Creation Method"
        '
        'grpExpiryDate
        '
        Me.grpExpiryDate.Controls.Add(Me.Label2)
        Me.grpExpiryDate.Controls.Add(Me.dtpFilterPriceListExpiryDate)
        Me.grpExpiryDate.Controls.Add(Me.chkOverridePriceListExpiryDate)
        Me.grpExpiryDate.Controls.Add(Me.cmdUpdate)
        Me.grpExpiryDate.Location = New System.Drawing.Point(486, 4)
        Me.grpExpiryDate.Name = "grpExpiryDate"
        Me.grpExpiryDate.Size = New System.Drawing.Size(293, 75)
        Me.grpExpiryDate.TabIndex = 0
        Me.grpExpiryDate.TabStop = false
        Me.grpExpiryDate.Text = "Excel Pricelist End Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(8, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Expiry Date:"
        '
        'dtpFilterPriceListExpiryDate
        '
        Me.dtpFilterPriceListExpiryDate.Location = New System.Drawing.Point(92, 16)
        Me.dtpFilterPriceListExpiryDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtpFilterPriceListExpiryDate.Name = "dtpFilterPriceListExpiryDate"
        Me.dtpFilterPriceListExpiryDate.Size = New System.Drawing.Size(191, 22)
        Me.dtpFilterPriceListExpiryDate.TabIndex = 14
        Me.dtpFilterPriceListExpiryDate.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'chkOverridePriceListExpiryDate
        '
        Me.chkOverridePriceListExpiryDate.AutoSize = true
        Me.chkOverridePriceListExpiryDate.FlatAppearance.BorderSize = 0
        Me.chkOverridePriceListExpiryDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOverridePriceListExpiryDate.Location = New System.Drawing.Point(11, 47)
        Me.chkOverridePriceListExpiryDate.Name = "chkOverridePriceListExpiryDate"
        Me.chkOverridePriceListExpiryDate.Size = New System.Drawing.Size(190, 17)
        Me.chkOverridePriceListExpiryDate.TabIndex = 16
        Me.chkOverridePriceListExpiryDate.Text = "Override Excel Pricelist End Date"
        Me.chkOverridePriceListExpiryDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkOverridePriceListExpiryDate.UseVisualStyleBackColor = true
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Enabled = false
        Me.cmdUpdate.Image = My.Resources.Resources.Refresh
        Me.cmdUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUpdate.Location = New System.Drawing.Point(212, 45)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(71, 23)
        Me.cmdUpdate.TabIndex = 13
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUpdate.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkALL)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.grpExpiryDate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(784, 85)
        Me.Panel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(433, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Pricelist:"
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21,Byte),Integer), CType(CType(66,Byte),Integer), CType(CType(139,Byte),Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(633, 17)
        Me.tslStatus.Spring = true
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 539)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(784, 22)
        Me.stsCompany.TabIndex = 8
        Me.stsCompany.Text = "StatusStrip1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator2, Me.btnHome, Me.ToolStripSeparator1, Me.btnSendNow, Me.btnInactive})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = true
        Me.btnInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInactive.Image = CType(resources.GetObject("btnInactive.Image"),System.Drawing.Image)
        Me.btnInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(23, 22)
        Me.btnInactive.Text = "Show Inactive"
        '
        'flxCustomers
        '
        Me.flxCustomers.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCustomers.AutoClipboard = true
        Me.flxCustomers.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxCustomers.ColumnInfo = resources.GetString("flxCustomers.ColumnInfo")
        Me.flxCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCustomers.ExtendLastCol = true
        Me.flxCustomers.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.flxCustomers.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxCustomers.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxCustomers.Location = New System.Drawing.Point(0, 110)
        Me.flxCustomers.Name = "flxCustomers"
        Me.flxCustomers.Rows.Count = 1
        Me.flxCustomers.Rows.DefaultSize = 21
        Me.flxCustomers.Size = New System.Drawing.Size(784, 408)
        Me.flxCustomers.StyleInfo = resources.GetString("flxCustomers.StyleInfo")
        Me.flxCustomers.TabIndex = 6
        Me.flxCustomers.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.FormattingEnabled = true
        Me.cboPricelist.Location = New System.Drawing.Point(488, 2)
        Me.cboPricelist.MaxDropDownItems = 25
        Me.cboPricelist.MaxLength = 100
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(176, 21)
        Me.cboPricelist.TabIndex = 10
        '
        'frmCustomerOrderFormSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.flxCustomers)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 214)
        Me.Name = "frmCustomerOrderFormSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send #Cust# Order Forms"
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.grpExpiryDate.ResumeLayout(false)
        Me.grpExpiryDate.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.stsCompany.ResumeLayout(false)
        Me.stsCompany.PerformLayout
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        CType(Me.flxCustomers,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSendNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents optEmail As System.Windows.Forms.RadioButton
    Friend WithEvents optExportExcel As System.Windows.Forms.RadioButton
    Friend WithEvents chkALL As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpExpiryDate As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents dtpFilterPriceListExpiryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkOverridePriceListExpiryDate As System.Windows.Forms.CheckBox
    Friend WithEvents flxCustomers As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
End Class
End Namespace
