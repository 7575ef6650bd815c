Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesReOrderPicker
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lvwPurchDocs = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chLocation = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDepartment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDiscPerc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tsFilter = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cboLocation = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboDepartment = New System.Windows.Forms.ToolStripComboBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnAdvancedSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslVend = New System.Windows.Forms.ToolStripLabel()
        Me.txtVendName = New System.Windows.Forms.ToolStripLabel()
        Me.btnVendLookup = New System.Windows.Forms.ToolStripButton()
        Me.tssBookmarks = New System.Windows.Forms.ToolStripSeparator()
        Me.btnBookmarks = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cboSort = New System.Windows.Forms.ToolStripComboBox()
        Me.tssShowQuotes = New System.Windows.Forms.ToolStripSeparator()
        Me.lblShowQuotes = New System.Windows.Forms.ToolStripLabel()
        Me.cboShowQuotes = New System.Windows.Forms.ToolStripComboBox()
        Me.lvwPurchDocsCopy = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chLocationCopy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDepartmentCopy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDiscPercCopy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tsFilter.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(812, 501)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lvwPurchDocs
        '
        Me.lvwPurchDocs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwPurchDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader5, Me.chLocation, Me.chDepartment, Me.chDiscPerc, Me.ColumnHeader4})
        Me.lvwPurchDocs.FullRowSelect = True
        Me.lvwPurchDocs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPurchDocs.HideSelection = False
        Me.lvwPurchDocs.Location = New System.Drawing.Point(12, 66)
        Me.lvwPurchDocs.MultiSelect = False
        Me.lvwPurchDocs.Name = "lvwPurchDocs"
        Me.lvwPurchDocs.Size = New System.Drawing.Size(946, 420)
        Me.lvwPurchDocs.TabIndex = 0
        Me.lvwPurchDocs.UseCompatibleStateImageBehavior = False
        Me.lvwPurchDocs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 85
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Document Number"
        Me.ColumnHeader3.Width = 140
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Reference"
        Me.ColumnHeader5.Width = 150
        '
        'chLocation
        '
        Me.chLocation.Text = "Location"
        Me.chLocation.Width = 86
        '
        'chDepartment
        '
        Me.chDepartment.Text = "Department"
        Me.chDepartment.Width = 90
        '
        'chDiscPerc
        '
        Me.chDiscPerc.Text = "Disc Perc"
        Me.chDiscPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chDiscPerc.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Amount"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 130
        '
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.Panel1)
        Me.pnlDates.Controls.Add(Me.cmdRefresh)
        Me.pnlDates.Controls.Add(Me.dtpEnd)
        Me.pnlDates.Controls.Add(Me.Label3)
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDates.Location = New System.Drawing.Point(0, 25)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(970, 35)
        Me.pnlDates.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.tsFilter)
        Me.Panel1.Location = New System.Drawing.Point(449, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(521, 31)
        Me.Panel1.TabIndex = 5
        '
        'tsFilter
        '
        Me.tsFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsFilter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsFilter.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.cboLocation, Me.ToolStripSeparator6, Me.cboDepartment})
        Me.tsFilter.Location = New System.Drawing.Point(0, 0)
        Me.tsFilter.Name = "tsFilter"
        Me.tsFilter.Size = New System.Drawing.Size(521, 25)
        Me.tsFilter.TabIndex = 6
        Me.tsFilter.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel2.Text = "Filter:"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(142, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 150
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(190, 25)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = My.Resources.Resources.Refresh
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(371, 5)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(72, 23)
        Me.cmdRefresh.TabIndex = 2
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(230, 6)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(135, 22)
        Me.dtpEnd.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(195, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "End:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(54, 6)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(135, 22)
        Me.dtpStart.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.btnAdvancedSearch, Me.ToolStripSeparator1, Me.tslVend, Me.txtVendName, Me.btnVendLookup, Me.tssBookmarks, Me.btnBookmarks, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.cboSort, Me.tssShowQuotes, Me.lblShowQuotes, Me.cboShowQuotes})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(970, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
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
        'btnAdvancedSearch
        '
        Me.btnAdvancedSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdvancedSearch.Image = My.Resources.Resources.Symbol_Find
        Me.btnAdvancedSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdvancedSearch.Name = "btnAdvancedSearch"
        Me.btnAdvancedSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnAdvancedSearch.Text = "Advanced Search"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tslVend
        '
        Me.tslVend.Name = "tslVend"
        Me.tslVend.Size = New System.Drawing.Size(51, 22)
        Me.tslVend.Text = "#Vend#:"
        '
        'txtVendName
        '
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.Size = New System.Drawing.Size(0, 22)
        '
        'btnVendLookup
        '
        Me.btnVendLookup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVendLookup.Image = My.Resources.Resources.User_Business_Female_Find
        Me.btnVendLookup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVendLookup.Name = "btnVendLookup"
        Me.btnVendLookup.Size = New System.Drawing.Size(23, 22)
        Me.btnVendLookup.Text = "Filter"
        '
        'tssBookmarks
        '
        Me.tssBookmarks.Name = "tssBookmarks"
        Me.tssBookmarks.Size = New System.Drawing.Size(6, 25)
        Me.tssBookmarks.Visible = False
        '
        'btnBookmarks
        '
        Me.btnBookmarks.Image = My.Resources.Resources.Ping
        Me.btnBookmarks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBookmarks.Name = "btnBookmarks"
        Me.btnBookmarks.Size = New System.Drawing.Size(114, 22)
        Me.btnBookmarks.Text = "Bookmarks Only"
        Me.btnBookmarks.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripLabel3.Text = "Sort:"
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Items.AddRange(New Object() {"Number", "Name", "Date", "Document", "Vend Invoice", "Amount"})
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(110, 25)
        '
        'tssShowQuotes
        '
        Me.tssShowQuotes.Name = "tssShowQuotes"
        Me.tssShowQuotes.Size = New System.Drawing.Size(6, 25)
        '
        'lblShowQuotes
        '
        Me.lblShowQuotes.Name = "lblShowQuotes"
        Me.lblShowQuotes.Size = New System.Drawing.Size(58, 22)
        Me.lblShowQuotes.Text = "Selection:"
        '
        'cboShowQuotes
        '
        Me.cboShowQuotes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowQuotes.DropDownWidth = 150
        Me.cboShowQuotes.Items.AddRange(New Object() {"Open Quotes Only", "All Quotes"})
        Me.cboShowQuotes.Name = "cboShowQuotes"
        Me.cboShowQuotes.Size = New System.Drawing.Size(150, 25)
        '
        'lvwPurchDocsCopy
        '
        Me.lvwPurchDocsCopy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.chLocationCopy, Me.chDepartmentCopy, Me.chDiscPercCopy, Me.ColumnHeader12})
        Me.lvwPurchDocsCopy.FullRowSelect = True
        Me.lvwPurchDocsCopy.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPurchDocsCopy.HideSelection = False
        Me.lvwPurchDocsCopy.Location = New System.Drawing.Point(12, 91)
        Me.lvwPurchDocsCopy.MultiSelect = False
        Me.lvwPurchDocsCopy.Name = "lvwPurchDocsCopy"
        Me.lvwPurchDocsCopy.Size = New System.Drawing.Size(724, 250)
        Me.lvwPurchDocsCopy.TabIndex = 4
        Me.lvwPurchDocsCopy.UseCompatibleStateImageBehavior = False
        Me.lvwPurchDocsCopy.View = System.Windows.Forms.View.Details
        Me.lvwPurchDocsCopy.Visible = False
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Number"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "#Vend#"
        Me.ColumnHeader8.Width = 140
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Date"
        Me.ColumnHeader9.Width = 85
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Document Number"
        Me.ColumnHeader10.Width = 140
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Vend Invoice"
        Me.ColumnHeader11.Width = 110
        '
        'chLocationCopy
        '
        Me.chLocationCopy.Text = "Location"
        Me.chLocationCopy.Width = 86
        '
        'chDepartmentCopy
        '
        Me.chDepartmentCopy.Text = "Department"
        Me.chDepartmentCopy.Width = 90
        '
        'chDiscPercCopy
        '
        Me.chDiscPercCopy.Text = "Disc Perc"
        Me.chDiscPercCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chDiscPercCopy.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Amount"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 130
        '
        'frmPurchasesReOrderPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(970, 542)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.lvwPurchDocs)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lvwPurchDocsCopy)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchasesReOrderPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Document to Open..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlDates.ResumeLayout(False)
        Me.pnlDates.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tsFilter.ResumeLayout(False)
        Me.tsFilter.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lvwPurchDocs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tslVend As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtVendName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btnVendLookup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboSort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tssBookmarks As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnBookmarks As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwPurchDocsCopy As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tssShowQuotes As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblShowQuotes As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboShowQuotes As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnAdvancedSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents chLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDepartment As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tsFilter As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboLocation As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboDepartment As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents chLocationCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDepartmentCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDiscPerc As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDiscPercCopy As System.Windows.Forms.ColumnHeader
End Class
End Namespace
