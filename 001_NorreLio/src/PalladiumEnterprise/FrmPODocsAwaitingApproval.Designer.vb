Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPODocsAwaitingApproval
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPODocsAwaitingApproval))
        Me.grdPOApprovalDocs = New DevExpress.XtraGrid.GridControl()
        Me.DocsView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.docType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strDocID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.dteSystemDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strUserName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strVendName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strBoughtFrom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.decTotalF = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strReference = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strAddInfo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.strGroupName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemApprove = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ApprovalsTab = New System.Windows.Forms.TabControl()
        Me.MyDocumentsTabPage = New System.Windows.Forms.TabPage()
        Me.AllDocumentsTabPage = New System.Windows.Forms.TabPage()
        Me.grdPOAllApprovalDocs = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn6 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn7 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn8 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn9 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn10 = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.grdPOApprovalDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocsView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemApprove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ApprovalsTab.SuspendLayout()
        Me.MyDocumentsTabPage.SuspendLayout()
        Me.AllDocumentsTabPage.SuspendLayout()
        CType(Me.grdPOAllApprovalDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdPOApprovalDocs
        '
        Me.grdPOApprovalDocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPOApprovalDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPOApprovalDocs.Location = New System.Drawing.Point(3, 3)
        Me.grdPOApprovalDocs.MainView = Me.DocsView
        Me.grdPOApprovalDocs.Margin = New System.Windows.Forms.Padding(0)
        Me.grdPOApprovalDocs.Name = "grdPOApprovalDocs"
        Me.grdPOApprovalDocs.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemApprove})
        Me.grdPOApprovalDocs.Size = New System.Drawing.Size(961, 458)
        Me.grdPOApprovalDocs.TabIndex = 1
        Me.grdPOApprovalDocs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.DocsView})
        '
        'DocsView
        '
        Me.DocsView.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DocsView.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.DocsView.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.DocsView.Appearance.Empty.BackColor2 = System.Drawing.Color.White
        Me.DocsView.Appearance.Empty.Options.UseBackColor = True
        Me.DocsView.Appearance.EvenRow.BackColor = System.Drawing.Color.White
        Me.DocsView.Appearance.EvenRow.BackColor2 = System.Drawing.Color.White
        Me.DocsView.Appearance.EvenRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DocsView.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.DocsView.Appearance.EvenRow.Options.UseBackColor = True
        Me.DocsView.Appearance.EvenRow.Options.UseFont = True
        Me.DocsView.Appearance.EvenRow.Options.UseForeColor = True
        Me.DocsView.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.DocsView.Appearance.FocusedRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DocsView.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.DocsView.Appearance.FocusedRow.Options.UseBackColor = True
        Me.DocsView.Appearance.FocusedRow.Options.UseFont = True
        Me.DocsView.Appearance.FocusedRow.Options.UseForeColor = True
        Me.DocsView.Appearance.GroupPanel.BackColor = System.Drawing.SystemColors.Control
        Me.DocsView.Appearance.GroupPanel.BackColor2 = System.Drawing.SystemColors.Control
        Me.DocsView.Appearance.GroupPanel.Options.UseBackColor = True
        Me.DocsView.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.DocsView.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.DocsView.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.DocsView.Appearance.OddRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DocsView.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.DocsView.Appearance.OddRow.Options.UseBackColor = True
        Me.DocsView.Appearance.OddRow.Options.UseBorderColor = True
        Me.DocsView.Appearance.OddRow.Options.UseFont = True
        Me.DocsView.Appearance.OddRow.Options.UseForeColor = True
        Me.DocsView.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.docType, Me.strDocID, Me.dteSystemDate, Me.strUserName, Me.strVendName, Me.strBoughtFrom, Me.decTotalF, Me.strReference, Me.strAddInfo, Me.strGroupName})
        Me.DocsView.GridControl = Me.grdPOApprovalDocs
        Me.DocsView.Name = "DocsView"
        Me.DocsView.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.DocsView.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.DocsView.OptionsBehavior.Editable = False
        Me.DocsView.OptionsBehavior.ReadOnly = True
        Me.DocsView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.DocsView.OptionsView.EnableAppearanceEvenRow = True
        Me.DocsView.OptionsView.EnableAppearanceOddRow = True
        Me.DocsView.PaintStyleName = "Flat"
        '
        'docType
        '
        Me.docType.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.docType.AppearanceCell.Options.UseFont = True
        Me.docType.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.docType.AppearanceHeader.Options.UseFont = True
        Me.docType.Caption = "Type"
        Me.docType.FieldName = "docType"
        Me.docType.Name = "docType"
        Me.docType.Visible = True
        Me.docType.VisibleIndex = 0
        '
        'strDocID
        '
        Me.strDocID.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.strDocID.AppearanceCell.Options.UseFont = True
        Me.strDocID.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strDocID.AppearanceHeader.Options.UseFont = True
        Me.strDocID.Caption = "Document ID"
        Me.strDocID.FieldName = "strDocID"
        Me.strDocID.Name = "strDocID"
        Me.strDocID.Visible = True
        Me.strDocID.VisibleIndex = 1
        '
        'dteSystemDate
        '
        Me.dteSystemDate.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.dteSystemDate.AppearanceCell.Options.UseFont = True
        Me.dteSystemDate.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.dteSystemDate.AppearanceHeader.Options.UseFont = True
        Me.dteSystemDate.Caption = "Date"
        Me.dteSystemDate.FieldName = "dteSystemDate"
        Me.dteSystemDate.Name = "dteSystemDate"
        Me.dteSystemDate.Visible = True
        Me.dteSystemDate.VisibleIndex = 2
        '
        'strUserName
        '
        Me.strUserName.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strUserName.AppearanceCell.Options.UseFont = True
        Me.strUserName.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strUserName.AppearanceHeader.Options.UseFont = True
        Me.strUserName.Caption = "Username"
        Me.strUserName.FieldName = "strUserName"
        Me.strUserName.Name = "strUserName"
        Me.strUserName.Visible = True
        Me.strUserName.VisibleIndex = 3
        '
        'strVendName
        '
        Me.strVendName.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strVendName.AppearanceCell.Options.UseFont = True
        Me.strVendName.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strVendName.AppearanceHeader.Options.UseFont = True
        Me.strVendName.Caption = "Number"
        Me.strVendName.FieldName = "strVendEmpNumber"
        Me.strVendName.Name = "strVendName"
        Me.strVendName.Visible = True
        Me.strVendName.VisibleIndex = 4
        '
        'strBoughtFrom
        '
        Me.strBoughtFrom.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strBoughtFrom.AppearanceCell.Options.UseFont = True
        Me.strBoughtFrom.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.strBoughtFrom.AppearanceHeader.Options.UseFont = True
        Me.strBoughtFrom.Caption = "Name"
        Me.strBoughtFrom.FieldName = "strVendEmpName"
        Me.strBoughtFrom.Name = "strBoughtFrom"
        Me.strBoughtFrom.Visible = True
        Me.strBoughtFrom.VisibleIndex = 5
        '
        'decTotalF
        '
        Me.decTotalF.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.decTotalF.AppearanceCell.Options.UseFont = True
        Me.decTotalF.AppearanceCell.Options.UseTextOptions = True
        Me.decTotalF.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.decTotalF.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.decTotalF.AppearanceHeader.Options.UseFont = True
        Me.decTotalF.AppearanceHeader.Options.UseTextOptions = True
        Me.decTotalF.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.decTotalF.Caption = "Document Total"
        Me.decTotalF.DisplayFormat.FormatString = "#####,###.00"
        Me.decTotalF.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.decTotalF.FieldName = "decTotal"
        Me.decTotalF.Name = "decTotalF"
        Me.decTotalF.Visible = True
        Me.decTotalF.VisibleIndex = 8
        '
        'strReference
        '
        Me.strReference.Caption = "Reference #"
        Me.strReference.FieldName = "strReference"
        Me.strReference.MinWidth = 25
        Me.strReference.Name = "strReference"
        Me.strReference.Visible = True
        Me.strReference.VisibleIndex = 6
        Me.strReference.Width = 94
        '
        'strAddInfo
        '
        Me.strAddInfo.Caption = "Additional Info"
        Me.strAddInfo.FieldName = "strAddInfo"
        Me.strAddInfo.MinWidth = 25
        Me.strAddInfo.Name = "strAddInfo"
        Me.strAddInfo.Visible = True
        Me.strAddInfo.VisibleIndex = 7
        Me.strAddInfo.Width = 94
        '
        'strGroupName
        '
        Me.strGroupName.Caption = "Approver Name/Group"
        Me.strGroupName.FieldName = "strGroupName"
        Me.strGroupName.Name = "strGroupName"
        Me.strGroupName.Visible = True
        Me.strGroupName.VisibleIndex = 9
        '
        'RepositoryItemApprove
        '
        Me.RepositoryItemApprove.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.RepositoryItemApprove.AutoHeight = False
        Me.RepositoryItemApprove.DisplayFormat.FormatString = "APPROVE"
        Me.RepositoryItemApprove.EditFormat.FormatString = "APPROVE"
        Me.RepositoryItemApprove.Name = "RepositoryItemApprove"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(815, 526)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 24)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(200, 27)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch.Text = "Search"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(975, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(896, 526)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ApprovalsTab
        '
        Me.ApprovalsTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApprovalsTab.Controls.Add(Me.MyDocumentsTabPage)
        Me.ApprovalsTab.Controls.Add(Me.AllDocumentsTabPage)
        Me.ApprovalsTab.Location = New System.Drawing.Point(0, 27)
        Me.ApprovalsTab.Name = "ApprovalsTab"
        Me.ApprovalsTab.SelectedIndex = 0
        Me.ApprovalsTab.Size = New System.Drawing.Size(975, 490)
        Me.ApprovalsTab.TabIndex = 4
        '
        'MyDocumentsTabPage
        '
        Me.MyDocumentsTabPage.Controls.Add(Me.grdPOApprovalDocs)
        Me.MyDocumentsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.MyDocumentsTabPage.Name = "MyDocumentsTabPage"
        Me.MyDocumentsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.MyDocumentsTabPage.Size = New System.Drawing.Size(967, 464)
        Me.MyDocumentsTabPage.TabIndex = 0
        Me.MyDocumentsTabPage.Text = "My Documents"
        Me.MyDocumentsTabPage.UseVisualStyleBackColor = True
        '
        'AllDocumentsTabPage
        '
        Me.AllDocumentsTabPage.Controls.Add(Me.grdPOAllApprovalDocs)
        Me.AllDocumentsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.AllDocumentsTabPage.Name = "AllDocumentsTabPage"
        Me.AllDocumentsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.AllDocumentsTabPage.Size = New System.Drawing.Size(967, 464)
        Me.AllDocumentsTabPage.TabIndex = 1
        Me.AllDocumentsTabPage.Text = "All Documents"
        Me.AllDocumentsTabPage.UseVisualStyleBackColor = True
        '
        'grdPOAllApprovalDocs
        '
        Me.grdPOAllApprovalDocs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdPOAllApprovalDocs.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdPOAllApprovalDocs.Location = New System.Drawing.Point(3, 3)
        Me.grdPOAllApprovalDocs.MainView = Me.GridView1
        Me.grdPOAllApprovalDocs.Margin = New System.Windows.Forms.Padding(0)
        Me.grdPOAllApprovalDocs.Name = "grdPOAllApprovalDocs"
        Me.grdPOAllApprovalDocs.Size = New System.Drawing.Size(953, 458)
        Me.grdPOAllApprovalDocs.TabIndex = 2
        Me.grdPOAllApprovalDocs.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.ColumnFilterButton.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridView1.Appearance.ColumnFilterButton.Options.UseFont = True
        Me.GridView1.Appearance.Empty.BackColor = System.Drawing.Color.White
        Me.GridView1.Appearance.Empty.BackColor2 = System.Drawing.Color.White
        Me.GridView1.Appearance.Empty.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.White
        Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.White
        Me.GridView1.Appearance.EvenRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.Black
        Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseFont = True
        Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView1.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.Highlight
        Me.GridView1.Appearance.FocusedRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridView1.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.GridView1.Appearance.FocusedRow.Options.UseBackColor = True
        Me.GridView1.Appearance.FocusedRow.Options.UseFont = True
        Me.GridView1.Appearance.FocusedRow.Options.UseForeColor = True
        Me.GridView1.Appearance.GroupPanel.BackColor = System.Drawing.SystemColors.Control
        Me.GridView1.Appearance.GroupPanel.BackColor2 = System.Drawing.SystemColors.Control
        Me.GridView1.Appearance.GroupPanel.Options.UseBackColor = True
        Me.GridView1.Appearance.OddRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.GridView1.Appearance.OddRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.GridView1.Appearance.OddRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.GridView1.Appearance.OddRow.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridView1.Appearance.OddRow.ForeColor = System.Drawing.Color.Black
        Me.GridView1.Appearance.OddRow.Options.UseBackColor = True
        Me.GridView1.Appearance.OddRow.Options.UseBorderColor = True
        Me.GridView1.Appearance.OddRow.Options.UseFont = True
        Me.GridView1.Appearance.OddRow.Options.UseForeColor = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5, Me.GridColumn6, Me.GridColumn7, Me.GridColumn8, Me.GridColumn9, Me.GridColumn10})
        Me.GridView1.GridControl = Me.grdPOAllApprovalDocs
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsBehavior.ReadOnly = True
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.PaintStyleName = "Flat"
        '
        'GridColumn1
        '
        Me.GridColumn1.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridColumn1.AppearanceCell.Options.UseFont = True
        Me.GridColumn1.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn1.AppearanceHeader.Options.UseFont = True
        Me.GridColumn1.Caption = "Type"
        Me.GridColumn1.FieldName = "docType"
        Me.GridColumn1.Name = "GridColumn1"
        Me.GridColumn1.Visible = True
        Me.GridColumn1.VisibleIndex = 0
        '
        'GridColumn2
        '
        Me.GridColumn2.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridColumn2.AppearanceCell.Options.UseFont = True
        Me.GridColumn2.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn2.AppearanceHeader.Options.UseFont = True
        Me.GridColumn2.Caption = "Document ID"
        Me.GridColumn2.FieldName = "strDocID"
        Me.GridColumn2.Name = "GridColumn2"
        Me.GridColumn2.Visible = True
        Me.GridColumn2.VisibleIndex = 1
        '
        'GridColumn3
        '
        Me.GridColumn3.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn3.AppearanceCell.Options.UseFont = True
        Me.GridColumn3.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn3.AppearanceHeader.Options.UseFont = True
        Me.GridColumn3.Caption = "Date"
        Me.GridColumn3.FieldName = "dteSystemDate"
        Me.GridColumn3.Name = "GridColumn3"
        Me.GridColumn3.Visible = True
        Me.GridColumn3.VisibleIndex = 2
        '
        'GridColumn4
        '
        Me.GridColumn4.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn4.AppearanceCell.Options.UseFont = True
        Me.GridColumn4.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn4.AppearanceHeader.Options.UseFont = True
        Me.GridColumn4.Caption = "Username"
        Me.GridColumn4.FieldName = "strUserName"
        Me.GridColumn4.Name = "GridColumn4"
        Me.GridColumn4.Visible = True
        Me.GridColumn4.VisibleIndex = 3
        '
        'GridColumn5
        '
        Me.GridColumn5.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn5.AppearanceCell.Options.UseFont = True
        Me.GridColumn5.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn5.AppearanceHeader.Options.UseFont = True
        Me.GridColumn5.Caption = "Number"
        Me.GridColumn5.FieldName = "strVendEmpNumber"
        Me.GridColumn5.Name = "GridColumn5"
        Me.GridColumn5.Visible = True
        Me.GridColumn5.VisibleIndex = 4
        '
        'GridColumn6
        '
        Me.GridColumn6.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn6.AppearanceCell.Options.UseFont = True
        Me.GridColumn6.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn6.AppearanceHeader.Options.UseFont = True
        Me.GridColumn6.Caption = "Name"
        Me.GridColumn6.FieldName = "strVendEmpName"
        Me.GridColumn6.Name = "GridColumn6"
        Me.GridColumn6.Visible = True
        Me.GridColumn6.VisibleIndex = 5
        '
        'GridColumn7
        '
        Me.GridColumn7.AppearanceCell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn7.AppearanceCell.Options.UseFont = True
        Me.GridColumn7.AppearanceCell.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.GridColumn7.AppearanceHeader.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.GridColumn7.AppearanceHeader.Options.UseFont = True
        Me.GridColumn7.AppearanceHeader.Options.UseTextOptions = True
        Me.GridColumn7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.GridColumn7.Caption = "Document Total"
        Me.GridColumn7.DisplayFormat.FormatString = "#####,###.00"
        Me.GridColumn7.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.GridColumn7.FieldName = "decTotal"
        Me.GridColumn7.Name = "GridColumn7"
        Me.GridColumn7.Visible = True
        Me.GridColumn7.VisibleIndex = 8
        '
        'GridColumn8
        '
        Me.GridColumn8.Caption = "Reference #"
        Me.GridColumn8.FieldName = "strReference"
        Me.GridColumn8.MinWidth = 25
        Me.GridColumn8.Name = "GridColumn8"
        Me.GridColumn8.Visible = True
        Me.GridColumn8.VisibleIndex = 6
        Me.GridColumn8.Width = 94
        '
        'GridColumn9
        '
        Me.GridColumn9.Caption = "Additional Info"
        Me.GridColumn9.FieldName = "strAddInfo"
        Me.GridColumn9.MinWidth = 25
        Me.GridColumn9.Name = "GridColumn9"
        Me.GridColumn9.Visible = True
        Me.GridColumn9.VisibleIndex = 7
        Me.GridColumn9.Width = 94
        '
        'GridColumn10
        '
        Me.GridColumn10.Caption = "Approver Name/Group"
        Me.GridColumn10.FieldName = "strGroupName"
        Me.GridColumn10.Name = "GridColumn10"
        Me.GridColumn10.Visible = True
        Me.GridColumn10.VisibleIndex = 9
        '
        'FrmPODocsAwaitingApproval
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(975, 561)
        Me.Controls.Add(Me.ApprovalsTab)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "FrmPODocsAwaitingApproval"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Documents Awaiting Approval "
        CType(Me.grdPOApprovalDocs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocsView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemApprove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ApprovalsTab.ResumeLayout(False)
        Me.MyDocumentsTabPage.ResumeLayout(False)
        Me.AllDocumentsTabPage.ResumeLayout(False)
        CType(Me.grdPOAllApprovalDocs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdPOApprovalDocs As DevExpress.XtraGrid.GridControl
    Friend WithEvents DocsView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents docType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strOrdPDocID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents dteSystemDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strUserName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strVendName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strBoughtFrom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents decTotalF As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemApprove As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents strDocID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strReference As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strAddInfo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ApprovalsTab As TabControl
    Friend WithEvents MyDocumentsTabPage As TabPage
    Friend WithEvents AllDocumentsTabPage As TabPage
    Friend WithEvents grdPOAllApprovalDocs As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridColumn1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn3 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn4 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn5 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn6 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn7 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn8 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn9 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents strGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridColumn10 As DevExpress.XtraGrid.Columns.GridColumn
End Class
End Namespace
