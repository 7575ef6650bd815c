Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesDocPicker))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.pnlDates = New System.Windows.Forms.Panel
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox
        Me.btnSearch = New System.Windows.Forms.ToolStripButton
        Me.btnAdvancedSearch = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.txtCustName = New System.Windows.Forms.ToolStripLabel
        Me.btnCustLookup = New System.Windows.Forms.ToolStripButton
        Me.tssDeliveryRoute = New System.Windows.Forms.ToolStripSeparator
        Me.lblDeliveryRoute = New System.Windows.Forms.ToolStripLabel
        Me.txtDeliveryRoute = New System.Windows.Forms.ToolStripLabel
        Me.btnDeliveryRouteLookup = New System.Windows.Forms.ToolStripButton
        Me.tssBookmarks = New System.Windows.Forms.ToolStripSeparator
        Me.btnBookmarks = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.cboSort = New System.Windows.Forms.ToolStripComboBox
        Me.tssShowQuotes = New System.Windows.Forms.ToolStripSeparator
        Me.lblShowQuotes = New System.Windows.Forms.ToolStripLabel
        Me.cboShowQuotes = New System.Windows.Forms.ToolStripComboBox
        Me.tssFilter = New System.Windows.Forms.ToolStripSeparator
        Me.lblFilter = New System.Windows.Forms.ToolStripLabel
        Me.cboLocation = New System.Windows.Forms.ToolStripComboBox
        Me.tssLocDept = New System.Windows.Forms.ToolStripSeparator
        Me.cboDepartment = New System.Windows.Forms.ToolStripComboBox
        Me.btnExpandCollapse = New System.Windows.Forms.ToolStripButton
        Me.chkOrigInvoices = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.flxSalesDoc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flxPicker = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tmrCapture = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.flxSalesDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPicker, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(733, 501)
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
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.cmdRefresh)
        Me.pnlDates.Controls.Add(Me.dtpEnd)
        Me.pnlDates.Controls.Add(Me.Label3)
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDates.Location = New System.Drawing.Point(0, 28)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(891, 35)
        Me.pnlDates.TabIndex = 3
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = CType(resources.GetObject("cmdRefresh.Image"), System.Drawing.Image)
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(371, 6)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(71, 23)
        Me.cmdRefresh.TabIndex = 2
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(230, 6)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(135, 26)
        Me.dtpEnd.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(195, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "End:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(54, 6)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(135, 26)
        Me.dtpStart.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.btnAdvancedSearch, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.txtCustName, Me.btnCustLookup, Me.tssDeliveryRoute, Me.lblDeliveryRoute, Me.txtDeliveryRoute, Me.btnDeliveryRouteLookup, Me.tssBookmarks, Me.btnBookmarks, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.cboSort, Me.tssShowQuotes, Me.lblShowQuotes, Me.cboShowQuotes, Me.tssFilter, Me.lblFilter, Me.cboLocation, Me.tssLocDept, Me.cboDepartment, Me.btnExpandCollapse})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(891, 28)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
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
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 28)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 25)
        Me.btnSearch.Text = "Search"
        '
        'btnAdvancedSearch
        '
        Me.btnAdvancedSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdvancedSearch.Image = CType(resources.GetObject("btnAdvancedSearch.Image"), System.Drawing.Image)
        Me.btnAdvancedSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdvancedSearch.Name = "btnAdvancedSearch"
        Me.btnAdvancedSearch.Size = New System.Drawing.Size(24, 25)
        Me.btnAdvancedSearch.Text = "Advanced Search"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(58, 25)
        Me.ToolStripLabel2.Text = "#Cust#:"
        '
        'txtCustName
        '
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Size = New System.Drawing.Size(0, 25)
        '
        'btnCustLookup
        '
        Me.btnCustLookup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCustLookup.Image = CType(resources.GetObject("btnCustLookup.Image"), System.Drawing.Image)
        Me.btnCustLookup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCustLookup.Name = "btnCustLookup"
        Me.btnCustLookup.Size = New System.Drawing.Size(24, 25)
        Me.btnCustLookup.Text = "Filter"
        '
        'tssDeliveryRoute
        '
        Me.tssDeliveryRoute.Name = "tssDeliveryRoute"
        Me.tssDeliveryRoute.Size = New System.Drawing.Size(6, 32)
        Me.tssDeliveryRoute.Visible = False
        '
        'lblDeliveryRoute
        '
        Me.lblDeliveryRoute.Name = "lblDeliveryRoute"
        Me.lblDeliveryRoute.Size = New System.Drawing.Size(109, 29)
        Me.lblDeliveryRoute.Text = "Delivery Route:"
        Me.lblDeliveryRoute.Visible = False
        '
        'txtDeliveryRoute
        '
        Me.txtDeliveryRoute.Name = "txtDeliveryRoute"
        Me.txtDeliveryRoute.Size = New System.Drawing.Size(0, 29)
        Me.txtDeliveryRoute.Visible = False
        '
        'btnDeliveryRouteLookup
        '
        Me.btnDeliveryRouteLookup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDeliveryRouteLookup.Image = CType(resources.GetObject("btnDeliveryRouteLookup.Image"), System.Drawing.Image)
        Me.btnDeliveryRouteLookup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeliveryRouteLookup.Name = "btnDeliveryRouteLookup"
        Me.btnDeliveryRouteLookup.Size = New System.Drawing.Size(24, 29)
        Me.btnDeliveryRouteLookup.Text = "Filter"
        Me.btnDeliveryRouteLookup.Visible = False
        '
        'tssBookmarks
        '
        Me.tssBookmarks.Name = "tssBookmarks"
        Me.tssBookmarks.Size = New System.Drawing.Size(6, 32)
        Me.tssBookmarks.Visible = False
        '
        'btnBookmarks
        '
        Me.btnBookmarks.Image = CType(resources.GetObject("btnBookmarks.Image"), System.Drawing.Image)
        Me.btnBookmarks.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBookmarks.Name = "btnBookmarks"
        Me.btnBookmarks.Size = New System.Drawing.Size(140, 29)
        Me.btnBookmarks.Text = "Bookmarks Only"
        Me.btnBookmarks.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(39, 25)
        Me.ToolStripLabel3.Text = "Sort:"
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Items.AddRange(New Object() {"Number", "Name", "Date", "Document", "Reference", "Amount"})
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(130, 28)
        '
        'tssShowQuotes
        '
        Me.tssShowQuotes.Name = "tssShowQuotes"
        Me.tssShowQuotes.Size = New System.Drawing.Size(6, 28)
        '
        'lblShowQuotes
        '
        Me.lblShowQuotes.Name = "lblShowQuotes"
        Me.lblShowQuotes.Size = New System.Drawing.Size(73, 25)
        Me.lblShowQuotes.Text = "Selection:"
        '
        'cboShowQuotes
        '
        Me.cboShowQuotes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowQuotes.DropDownWidth = 160
        Me.cboShowQuotes.Items.AddRange(New Object() {"Open Quotes Only", "All Quotes"})
        Me.cboShowQuotes.Name = "cboShowQuotes"
        Me.cboShowQuotes.Size = New System.Drawing.Size(160, 28)
        '
        'tssFilter
        '
        Me.tssFilter.Name = "tssFilter"
        Me.tssFilter.Size = New System.Drawing.Size(6, 32)
        Me.tssFilter.Visible = False
        '
        'lblFilter
        '
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(45, 29)
        Me.lblFilter.Text = "Filter:"
        Me.lblFilter.Visible = False
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(140, 32)
        Me.cboLocation.Visible = False
        '
        'tssLocDept
        '
        Me.tssLocDept.Name = "tssLocDept"
        Me.tssLocDept.Size = New System.Drawing.Size(6, 32)
        Me.tssLocDept.Visible = False
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(190, 28)
        Me.cboDepartment.Visible = False
        '
        'btnExpandCollapse
        '
        Me.btnExpandCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnExpandCollapse.Image = CType(resources.GetObject("btnExpandCollapse.Image"), System.Drawing.Image)
        Me.btnExpandCollapse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExpandCollapse.Name = "btnExpandCollapse"
        Me.btnExpandCollapse.Size = New System.Drawing.Size(118, 25)
        Me.btnExpandCollapse.Text = "Detail Selection"
        Me.btnExpandCollapse.ToolTipText = "Sales Orders Only"
        '
        'chkOrigInvoices
        '
        Me.chkOrigInvoices.AutoSize = True
        Me.chkOrigInvoices.Location = New System.Drawing.Point(12, 501)
        Me.chkOrigInvoices.Name = "chkOrigInvoices"
        Me.chkOrigInvoices.Size = New System.Drawing.Size(207, 23)
        Me.chkOrigInvoices.TabIndex = 4
        Me.chkOrigInvoices.Text = "Select From Original Invoices"
        Me.chkOrigInvoices.UseVisualStyleBackColor = True
        Me.chkOrigInvoices.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.flxSalesDoc)
        Me.Panel1.Location = New System.Drawing.Point(13, 67)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(866, 428)
        Me.Panel1.TabIndex = 6
        Me.Panel1.Visible = False
        '
        'flxSalesDoc
        '
        Me.flxSalesDoc.AllowDelete = True
        Me.flxSalesDoc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSalesDoc.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSalesDoc.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSalesDoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxSalesDoc.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSalesDoc.ColumnInfo = resources.GetString("flxSalesDoc.ColumnInfo")
        Me.flxSalesDoc.ExtendLastCol = True
        Me.flxSalesDoc.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSalesDoc.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSalesDoc.Location = New System.Drawing.Point(0, 6)
        Me.flxSalesDoc.Name = "flxSalesDoc"
        Me.flxSalesDoc.Rows.Count = 1
        Me.flxSalesDoc.Rows.DefaultSize = 25
        Me.flxSalesDoc.Size = New System.Drawing.Size(867, 419)
        Me.flxSalesDoc.StyleInfo = resources.GetString("flxSalesDoc.StyleInfo")
        Me.flxSalesDoc.TabIndex = 51
        Me.flxSalesDoc.Visible = False
        Me.flxSalesDoc.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxPicker
        '
        Me.flxPicker.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPicker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxPicker.AutoClipboard = True
        Me.flxPicker.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPicker.ColumnInfo = resources.GetString("flxPicker.ColumnInfo")
        Me.flxPicker.ExtendLastCol = True
        Me.flxPicker.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPicker.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPicker.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPicker.Location = New System.Drawing.Point(12, 67)
        Me.flxPicker.Name = "flxPicker"
        Me.flxPicker.Rows.Count = 2
        Me.flxPicker.Rows.DefaultSize = 25
        Me.flxPicker.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxPicker.Size = New System.Drawing.Size(867, 428)
        Me.flxPicker.StyleInfo = resources.GetString("flxPicker.StyleInfo")
        Me.flxPicker.TabIndex = 8
        Me.flxPicker.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tmrCapture
        '
        Me.tmrCapture.Interval = 500
        '
        'frmSalesDocPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(891, 542)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.chkOrigInvoices)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.flxPicker)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesDocPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Document to Open..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlDates.ResumeLayout(False)
        Me.pnlDates.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.flxSalesDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPicker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
