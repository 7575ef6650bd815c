Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJournalEntryApply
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJournalEntryApply))
        Me.cboSort = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnAdvancedSearch = New System.Windows.Forms.ToolStripButton()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.txtCustName = New System.Windows.Forms.ToolStripLabel()
        Me.tssCustomer = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lblCustomer = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboMultipleSelect = New System.Windows.Forms.ToolStripComboBox()
        Me.tssVendor = New System.Windows.Forms.ToolStripSeparator()
        Me.lblVendor = New System.Windows.Forms.ToolStripLabel()
        Me.txtVendName = New System.Windows.Forms.ToolStripLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.scAPARApply = New System.Windows.Forms.SplitContainer()
        Me.lvwAPARDocs = New System.Windows.Forms.ListView()
        Me.chNumber = New System.Windows.Forms.ColumnHeader()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chDate = New System.Windows.Forms.ColumnHeader()
        Me.chDocument = New System.Windows.Forms.ColumnHeader()
        Me.chReference = New System.Windows.Forms.ColumnHeader()
        Me.chAmount = New System.Windows.Forms.ColumnHeader()
        Me.chExchange = New System.Windows.Forms.ColumnHeader()
        Me.chLocalAmount = New System.Windows.Forms.ColumnHeader()
        Me.chAmtExclCur = New System.Windows.Forms.ColumnHeader()
        Me.chLocAmtExclCur = New System.Windows.Forms.ColumnHeader()
        Me.lvwAPARDocsCopy = New System.Windows.Forms.ListView()
        Me.chNumberCopy = New System.Windows.Forms.ColumnHeader()
        Me.chNameCopy = New System.Windows.Forms.ColumnHeader()
        Me.chDateCopy = New System.Windows.Forms.ColumnHeader()
        Me.chDocumentCopy = New System.Windows.Forms.ColumnHeader()
        Me.chReferenceCopy = New System.Windows.Forms.ColumnHeader()
        Me.chAmountCopy = New System.Windows.Forms.ColumnHeader()
        Me.chExchangeCopy = New System.Windows.Forms.ColumnHeader()
        Me.chLocalAmountCopy = New System.Windows.Forms.ColumnHeader()
        Me.chAmtExclCurCopy = New System.Windows.Forms.ColumnHeader()
        Me.chLocAmtExclCurCopy = New System.Windows.Forms.ColumnHeader()
        Me.flxAPARApplied = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlLabel = New System.Windows.Forms.Panel()
        Me.lblSelectedHeading = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.scAPARApply, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scAPARApply.Panel1.SuspendLayout()
        Me.scAPARApply.Panel2.SuspendLayout()
        Me.scAPARApply.SuspendLayout()
        CType(Me.flxAPARApplied, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboSort
        '
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Items.AddRange(New Object() {"Number", "Name", "Date", "Document", "Reference", "Amount"})
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(130, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripLabel3.Text = "Sort:"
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
        'btnAdvancedSearch
        '
        Me.btnAdvancedSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdvancedSearch.Image = My.Resources.Resources.Symbol_Find
        Me.btnAdvancedSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdvancedSearch.Name = "btnAdvancedSearch"
        Me.btnAdvancedSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnAdvancedSearch.Text = "Advanced Search"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'txtCustName
        '
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.Size = New System.Drawing.Size(0, 22)
        '
        'tssCustomer
        '
        Me.tssCustomer.Name = "tssCustomer"
        Me.tssCustomer.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'lblCustomer
        '
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(48, 22)
        Me.lblCustomer.Text = "#Cust#:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.btnAdvancedSearch, Me.ToolStripSeparator1, Me.cboMultipleSelect, Me.tssCustomer, Me.lblCustomer, Me.txtCustName, Me.tssVendor, Me.lblVendor, Me.txtVendName, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.cboSort})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(884, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'cboMultipleSelect
        '
        Me.cboMultipleSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMultipleSelect.Items.AddRange(New Object() {"Single Select", "Multiple Select"})
        Me.cboMultipleSelect.Name = "cboMultipleSelect"
        Me.cboMultipleSelect.Size = New System.Drawing.Size(121, 25)
        Me.cboMultipleSelect.Visible = False
        '
        'tssVendor
        '
        Me.tssVendor.Name = "tssVendor"
        Me.tssVendor.Size = New System.Drawing.Size(6, 25)
        '
        'lblVendor
        '
        Me.lblVendor.Name = "lblVendor"
        Me.lblVendor.Size = New System.Drawing.Size(51, 22)
        Me.lblVendor.Text = "#Vend#:"
        '
        'txtVendName
        '
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.Size = New System.Drawing.Size(0, 22)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 488)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 54)
        Me.Panel1.TabIndex = 12
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(726, 13)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'scAPARApply
        '
        Me.scAPARApply.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scAPARApply.Location = New System.Drawing.Point(0, 25)
        Me.scAPARApply.Name = "scAPARApply"
        Me.scAPARApply.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scAPARApply.Panel1
        '
        Me.scAPARApply.Panel1.Controls.Add(Me.lvwAPARDocs)
        Me.scAPARApply.Panel1.Controls.Add(Me.lvwAPARDocsCopy)
        '
        'scAPARApply.Panel2
        '
        Me.scAPARApply.Panel2.Controls.Add(Me.flxAPARApplied)
        Me.scAPARApply.Panel2.Controls.Add(Me.pnlLabel)
        Me.scAPARApply.Size = New System.Drawing.Size(884, 463)
        Me.scAPARApply.SplitterDistance = 296
        Me.scAPARApply.TabIndex = 13
        '
        'lvwAPARDocs
        '
        Me.lvwAPARDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNumber, Me.chName, Me.chDate, Me.chDocument, Me.chReference, Me.chAmount, Me.chExchange, Me.chLocalAmount, Me.chAmtExclCur, Me.chLocAmtExclCur})
        Me.lvwAPARDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAPARDocs.FullRowSelect = True
        Me.lvwAPARDocs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAPARDocs.HideSelection = False
        Me.lvwAPARDocs.Location = New System.Drawing.Point(0, 0)
        Me.lvwAPARDocs.MultiSelect = False
        Me.lvwAPARDocs.Name = "lvwAPARDocs"
        Me.lvwAPARDocs.Size = New System.Drawing.Size(884, 296)
        Me.lvwAPARDocs.TabIndex = 12
        Me.lvwAPARDocs.UseCompatibleStateImageBehavior = False
        Me.lvwAPARDocs.View = System.Windows.Forms.View.Details
        '
        'chNumber
        '
        Me.chNumber.Text = "Number"
        Me.chNumber.Width = 100
        '
        'chName
        '
        Me.chName.Text = "#CustVend#"
        Me.chName.Width = 150
        '
        'chDate
        '
        Me.chDate.Text = "Date"
        Me.chDate.Width = 100
        '
        'chDocument
        '
        Me.chDocument.Text = "Document"
        Me.chDocument.Width = 100
        '
        'chReference
        '
        Me.chReference.Text = "Reference"
        Me.chReference.Width = 120
        '
        'chAmount
        '
        Me.chAmount.Text = "Amount"
        Me.chAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chAmount.Width = 100
        '
        'chExchange
        '
        Me.chExchange.Text = "Exchange"
        Me.chExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chExchange.Width = 80
        '
        'chLocalAmount
        '
        Me.chLocalAmount.Text = "Local Amount"
        Me.chLocalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLocalAmount.Width = 100
        '
        'chAmtExclCur
        '
        Me.chAmtExclCur.Text = "Amount Exclude Currency"
        Me.chAmtExclCur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chAmtExclCur.Width = 0
        '
        'chLocAmtExclCur
        '
        Me.chLocAmtExclCur.Text = "Local Amount Exclude Currency"
        Me.chLocAmtExclCur.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLocAmtExclCur.Width = 0
        '
        'lvwAPARDocsCopy
        '
        Me.lvwAPARDocsCopy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chNumberCopy, Me.chNameCopy, Me.chDateCopy, Me.chDocumentCopy, Me.chReferenceCopy, Me.chAmountCopy, Me.chExchangeCopy, Me.chLocalAmountCopy, Me.chAmtExclCurCopy, Me.chLocAmtExclCurCopy})
        Me.lvwAPARDocsCopy.FullRowSelect = True
        Me.lvwAPARDocsCopy.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAPARDocsCopy.HideSelection = False
        Me.lvwAPARDocsCopy.Location = New System.Drawing.Point(52, 21)
        Me.lvwAPARDocsCopy.MultiSelect = False
        Me.lvwAPARDocsCopy.Name = "lvwAPARDocsCopy"
        Me.lvwAPARDocsCopy.Size = New System.Drawing.Size(678, 127)
        Me.lvwAPARDocsCopy.TabIndex = 13
        Me.lvwAPARDocsCopy.UseCompatibleStateImageBehavior = False
        Me.lvwAPARDocsCopy.View = System.Windows.Forms.View.Details
        Me.lvwAPARDocsCopy.Visible = False
        '
        'chNumberCopy
        '
        Me.chNumberCopy.Text = "Number"
        Me.chNumberCopy.Width = 90
        '
        'chNameCopy
        '
        Me.chNameCopy.Text = "#CustVend#"
        Me.chNameCopy.Width = 140
        '
        'chDateCopy
        '
        Me.chDateCopy.Text = "Date"
        Me.chDateCopy.Width = 85
        '
        'chDocumentCopy
        '
        Me.chDocumentCopy.Text = "Document"
        Me.chDocumentCopy.Width = 140
        '
        'chReferenceCopy
        '
        Me.chReferenceCopy.Text = "Reference"
        Me.chReferenceCopy.Width = 110
        '
        'chAmountCopy
        '
        Me.chAmountCopy.Text = "Amount"
        Me.chAmountCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chAmountCopy.Width = 130
        '
        'chExchangeCopy
        '
        Me.chExchangeCopy.Text = "Exchange"
        Me.chExchangeCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chExchangeCopy.Width = 0
        '
        'chLocalAmountCopy
        '
        Me.chLocalAmountCopy.Text = "Local Amount"
        Me.chLocalAmountCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLocalAmountCopy.Width = 0
        '
        'chAmtExclCurCopy
        '
        Me.chAmtExclCurCopy.Text = "Amount Exclude Currency"
        Me.chAmtExclCurCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chAmtExclCurCopy.Width = 0
        '
        'chLocAmtExclCurCopy
        '
        Me.chLocAmtExclCurCopy.Text = "Local Amount Exclude Currency"
        Me.chLocAmtExclCurCopy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chLocAmtExclCurCopy.Width = 0
        '
        'flxAPARApplied
        '
        Me.flxAPARApplied.AllowDelete = True
        Me.flxAPARApplied.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAPARApplied.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxAPARApplied.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxAPARApplied.ColumnInfo = resources.GetString("flxAPARApplied.ColumnInfo")
        Me.flxAPARApplied.ContextMenuStrip = Me.cmsDelete
        Me.flxAPARApplied.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAPARApplied.ExtendLastCol = True
        Me.flxAPARApplied.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxAPARApplied.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxAPARApplied.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxAPARApplied.Location = New System.Drawing.Point(0, 20)
        Me.flxAPARApplied.Name = "flxAPARApplied"
        Me.flxAPARApplied.Rows.Count = 1
        Me.flxAPARApplied.Rows.DefaultSize = 21
        Me.flxAPARApplied.Size = New System.Drawing.Size(884, 143)
        Me.flxAPARApplied.StyleInfo = resources.GetString("flxAPARApplied.StyleInfo")
        Me.flxAPARApplied.TabIndex = 13
        Me.flxAPARApplied.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'pnlLabel
        '
        Me.pnlLabel.Controls.Add(Me.lblSelectedHeading)
        Me.pnlLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLabel.Location = New System.Drawing.Point(0, 0)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(884, 20)
        Me.pnlLabel.TabIndex = 12
        '
        'lblSelectedHeading
        '
        Me.lblSelectedHeading.AutoSize = True
        Me.lblSelectedHeading.Location = New System.Drawing.Point(3, 3)
        Me.lblSelectedHeading.Name = "lblSelectedHeading"
        Me.lblSelectedHeading.Size = New System.Drawing.Size(83, 13)
        Me.lblSelectedHeading.TabIndex = 10
        Me.lblSelectedHeading.Text = "Selected Items:"
        '
        'frmJournalEntryApply
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(884, 542)
        Me.Controls.Add(Me.scAPARApply)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(890, 571)
        Me.Name = "frmJournalEntryApply"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Documents to Apply..."
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.scAPARApply.Panel1.ResumeLayout(False)
        Me.scAPARApply.Panel2.ResumeLayout(False)
        CType(Me.scAPARApply, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scAPARApply.ResumeLayout(False)
        CType(Me.flxAPARApplied, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlLabel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboSort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdvancedSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtCustName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tssCustomer As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblCustomer As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents scAPARApply As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwAPARDocs As System.Windows.Forms.ListView
    Friend WithEvents chNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDocument As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReference As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwAPARDocsCopy As System.Windows.Forms.ListView
    Friend WithEvents chNumberCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chNameCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDateCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDocumentCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReferenceCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAmountCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblVendor As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tssVendor As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtVendName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents lblSelectedHeading As System.Windows.Forms.Label
    Friend WithEvents cboMultipleSelect As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents flxAPARApplied As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chExchange As System.Windows.Forms.ColumnHeader
    Friend WithEvents chExchangeCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLocalAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLocalAmountCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAmtExclCur As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLocAmtExclCur As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAmtExclCurCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLocAmtExclCurCopy As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmsDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
