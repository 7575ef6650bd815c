Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReasonCodes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReasonCodes))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpCreditNoteReasons = New System.Windows.Forms.TabPage()
        Me.lvwCNReason = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tpAuthorizationReasons = New System.Windows.Forms.TabPage()
        Me.lvwAuthReason = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpCancellationReasons = New System.Windows.Forms.TabPage()
        Me.lvwCancelReason = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpRepackagingReasons = New System.Windows.Forms.TabPage()
        Me.lvwRepackagingReasons = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tpRequisitionReasons = New System.Windows.Forms.TabPage()
        Me.lvwRequisitionReasons = New System.Windows.Forms.ListView()
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpCreditNoteReasons.SuspendLayout()
        Me.tpAuthorizationReasons.SuspendLayout()
        Me.tpCancellationReasons.SuspendLayout()
        Me.tpRepackagingReasons.SuspendLayout()
        Me.tpRequisitionReasons.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator2, Me.btnInactive})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(580, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = True
        Me.btnInactive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInactive.Image = CType(resources.GetObject("btnInactive.Image"), System.Drawing.Image)
        Me.btnInactive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Size = New System.Drawing.Size(23, 22)
        Me.btnInactive.Text = "Show Inactive"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 363)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(580, 22)
        Me.stsCompany.TabIndex = 3
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(429, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpCreditNoteReasons)
        Me.TabControl1.Controls.Add(Me.tpAuthorizationReasons)
        Me.TabControl1.Controls.Add(Me.tpCancellationReasons)
        Me.TabControl1.Controls.Add(Me.tpRepackagingReasons)
        Me.TabControl1.Controls.Add(Me.tpRequisitionReasons)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(14, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(580, 338)
        Me.TabControl1.TabIndex = 4
        '
        'tpCreditNoteReasons
        '
        Me.tpCreditNoteReasons.Controls.Add(Me.lvwCNReason)
        Me.tpCreditNoteReasons.Location = New System.Drawing.Point(4, 22)
        Me.tpCreditNoteReasons.Name = "tpCreditNoteReasons"
        Me.tpCreditNoteReasons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCreditNoteReasons.Size = New System.Drawing.Size(572, 312)
        Me.tpCreditNoteReasons.TabIndex = 0
        Me.tpCreditNoteReasons.Text = "Credit Note"
        Me.tpCreditNoteReasons.UseVisualStyleBackColor = True
        '
        'lvwCNReason
        '
        Me.lvwCNReason.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCNReason.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwCNReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCNReason.FullRowSelect = True
        Me.lvwCNReason.HideSelection = False
        Me.lvwCNReason.Location = New System.Drawing.Point(3, 3)
        Me.lvwCNReason.MultiSelect = False
        Me.lvwCNReason.Name = "lvwCNReason"
        Me.lvwCNReason.ShowGroups = False
        Me.lvwCNReason.Size = New System.Drawing.Size(566, 306)
        Me.lvwCNReason.SmallImageList = Me.ImageList1
        Me.lvwCNReason.TabIndex = 2
        Me.lvwCNReason.UseCompatibleStateImageBehavior = False
        Me.lvwCNReason.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Code"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 250
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Status"
        Me.ColumnHeader3.Width = 90
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Loop (3).png")
        Me.ImageList1.Images.SetKeyName(1, "Loop Restricted.png")
        '
        'tpAuthorizationReasons
        '
        Me.tpAuthorizationReasons.Controls.Add(Me.lvwAuthReason)
        Me.tpAuthorizationReasons.Location = New System.Drawing.Point(4, 22)
        Me.tpAuthorizationReasons.Name = "tpAuthorizationReasons"
        Me.tpAuthorizationReasons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAuthorizationReasons.Size = New System.Drawing.Size(572, 312)
        Me.tpAuthorizationReasons.TabIndex = 1
        Me.tpAuthorizationReasons.Text = "Authorization"
        Me.tpAuthorizationReasons.UseVisualStyleBackColor = True
        '
        'lvwAuthReason
        '
        Me.lvwAuthReason.BackColor = System.Drawing.SystemColors.Window
        Me.lvwAuthReason.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwAuthReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAuthReason.FullRowSelect = True
        Me.lvwAuthReason.HideSelection = False
        Me.lvwAuthReason.Location = New System.Drawing.Point(3, 3)
        Me.lvwAuthReason.MultiSelect = False
        Me.lvwAuthReason.Name = "lvwAuthReason"
        Me.lvwAuthReason.ShowGroups = False
        Me.lvwAuthReason.Size = New System.Drawing.Size(566, 306)
        Me.lvwAuthReason.SmallImageList = Me.ImageList1
        Me.lvwAuthReason.TabIndex = 2
        Me.lvwAuthReason.UseCompatibleStateImageBehavior = False
        Me.lvwAuthReason.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Code"
        Me.ColumnHeader4.Width = 150
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Description"
        Me.ColumnHeader5.Width = 250
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Status"
        Me.ColumnHeader6.Width = 90
        '
        'tpCancellationReasons
        '
        Me.tpCancellationReasons.Controls.Add(Me.lvwCancelReason)
        Me.tpCancellationReasons.Location = New System.Drawing.Point(4, 22)
        Me.tpCancellationReasons.Name = "tpCancellationReasons"
        Me.tpCancellationReasons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCancellationReasons.Size = New System.Drawing.Size(572, 312)
        Me.tpCancellationReasons.TabIndex = 3
        Me.tpCancellationReasons.Text = "Cancellation"
        Me.tpCancellationReasons.UseVisualStyleBackColor = True
        '
        'lvwCancelReason
        '
        Me.lvwCancelReason.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCancelReason.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvwCancelReason.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCancelReason.FullRowSelect = True
        Me.lvwCancelReason.HideSelection = False
        Me.lvwCancelReason.Location = New System.Drawing.Point(3, 3)
        Me.lvwCancelReason.MultiSelect = False
        Me.lvwCancelReason.Name = "lvwCancelReason"
        Me.lvwCancelReason.ShowGroups = False
        Me.lvwCancelReason.Size = New System.Drawing.Size(566, 306)
        Me.lvwCancelReason.SmallImageList = Me.ImageList1
        Me.lvwCancelReason.TabIndex = 5
        Me.lvwCancelReason.UseCompatibleStateImageBehavior = False
        Me.lvwCancelReason.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Code"
        Me.ColumnHeader10.Width = 150
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Description"
        Me.ColumnHeader11.Width = 250
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Status"
        Me.ColumnHeader12.Width = 90
        '
        'tpRepackagingReasons
        '
        Me.tpRepackagingReasons.Controls.Add(Me.lvwRepackagingReasons)
        Me.tpRepackagingReasons.Location = New System.Drawing.Point(4, 22)
        Me.tpRepackagingReasons.Name = "tpRepackagingReasons"
        Me.tpRepackagingReasons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRepackagingReasons.Size = New System.Drawing.Size(572, 312)
        Me.tpRepackagingReasons.TabIndex = 2
        Me.tpRepackagingReasons.Text = "Repackaging"
        Me.tpRepackagingReasons.UseVisualStyleBackColor = True
        '
        'lvwRepackagingReasons
        '
        Me.lvwRepackagingReasons.BackColor = System.Drawing.SystemColors.Window
        Me.lvwRepackagingReasons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvwRepackagingReasons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRepackagingReasons.FullRowSelect = True
        Me.lvwRepackagingReasons.HideSelection = False
        Me.lvwRepackagingReasons.Location = New System.Drawing.Point(3, 3)
        Me.lvwRepackagingReasons.MultiSelect = False
        Me.lvwRepackagingReasons.Name = "lvwRepackagingReasons"
        Me.lvwRepackagingReasons.ShowGroups = False
        Me.lvwRepackagingReasons.Size = New System.Drawing.Size(566, 306)
        Me.lvwRepackagingReasons.SmallImageList = Me.ImageList1
        Me.lvwRepackagingReasons.TabIndex = 2
        Me.lvwRepackagingReasons.UseCompatibleStateImageBehavior = False
        Me.lvwRepackagingReasons.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Code"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Description"
        Me.ColumnHeader8.Width = 250
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Status"
        Me.ColumnHeader9.Width = 90
        '
        'tpRequisitionReasons
        '
        Me.tpRequisitionReasons.Controls.Add(Me.lvwRequisitionReasons)
        Me.tpRequisitionReasons.Location = New System.Drawing.Point(4, 22)
        Me.tpRequisitionReasons.Name = "tpRequisitionReasons"
        Me.tpRequisitionReasons.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRequisitionReasons.Size = New System.Drawing.Size(572, 312)
        Me.tpRequisitionReasons.TabIndex = 4
        Me.tpRequisitionReasons.Text = "Requisition"
        Me.tpRequisitionReasons.UseVisualStyleBackColor = True
        '
        'lvwRequisitionReasons
        '
        Me.lvwRequisitionReasons.BackColor = System.Drawing.SystemColors.Window
        Me.lvwRequisitionReasons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.lvwRequisitionReasons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwRequisitionReasons.FullRowSelect = True
        Me.lvwRequisitionReasons.HideSelection = False
        Me.lvwRequisitionReasons.Location = New System.Drawing.Point(3, 3)
        Me.lvwRequisitionReasons.MultiSelect = False
        Me.lvwRequisitionReasons.Name = "lvwRequisitionReasons"
        Me.lvwRequisitionReasons.ShowGroups = False
        Me.lvwRequisitionReasons.Size = New System.Drawing.Size(566, 306)
        Me.lvwRequisitionReasons.SmallImageList = Me.ImageList1
        Me.lvwRequisitionReasons.TabIndex = 3
        Me.lvwRequisitionReasons.UseCompatibleStateImageBehavior = False
        Me.lvwRequisitionReasons.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Code"
        Me.ColumnHeader13.Width = 150
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Description"
        Me.ColumnHeader14.Width = 250
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Status"
        Me.ColumnHeader15.Width = 90
        '
        'frmReasonCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(580, 385)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReasonCodes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reason Codes"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpCreditNoteReasons.ResumeLayout(False)
        Me.tpAuthorizationReasons.ResumeLayout(False)
        Me.tpCancellationReasons.ResumeLayout(False)
        Me.tpRepackagingReasons.ResumeLayout(False)
        Me.tpRequisitionReasons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpCreditNoteReasons As System.Windows.Forms.TabPage
    Friend WithEvents tpAuthorizationReasons As System.Windows.Forms.TabPage
    Friend WithEvents tpRepackagingReasons As System.Windows.Forms.TabPage
    Friend WithEvents lvwCNReason As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwRepackagingReasons As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwAuthReason As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tpCancellationReasons As System.Windows.Forms.TabPage
    Friend WithEvents lvwCancelReason As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpRequisitionReasons As System.Windows.Forms.TabPage
    Friend WithEvents lvwRequisitionReasons As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
