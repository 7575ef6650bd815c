Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvWorkOrdersPicker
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvWorkOrdersPicker))
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.lvwDocs = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.colReference = New System.Windows.Forms.ColumnHeader()
        Me.colWorkCentre = New System.Windows.Forms.ColumnHeader()
        Me.colTotJob = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.tssNew = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cboSort = New System.Windows.Forms.ToolStripComboBox()
        Me.lblSelection = New System.Windows.Forms.ToolStripLabel()
        Me.cboSelection = New System.Windows.Forms.ToolStripComboBox()
        Me.tssWorkCentre = New System.Windows.Forms.ToolStripSeparator()
        Me.lblWorkCentre = New System.Windows.Forms.ToolStripLabel()
        Me.cboWorkCentre = New System.Windows.Forms.ToolStripComboBox()
        Me.cboWorkCentreSelected = New System.Windows.Forms.ToolStripComboBox()
        Me.lvwDocsCopy = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Document Number"
        Me.ColumnHeader3.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        '
        'lvwDocs
        '
        Me.lvwDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader2, Me.ColumnHeader5, Me.ColumnHeader4, Me.colReference, Me.colWorkCentre, Me.colTotJob})
        Me.lvwDocs.FullRowSelect = True
        Me.lvwDocs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocs.HideSelection = False
        Me.lvwDocs.Location = New System.Drawing.Point(12, 72)
        Me.lvwDocs.MultiSelect = False
        Me.lvwDocs.Name = "lvwDocs"
        Me.lvwDocs.Size = New System.Drawing.Size(843, 407)
        Me.lvwDocs.SmallImageList = Me.ImageList1
        Me.lvwDocs.TabIndex = 2
        Me.lvwDocs.UseCompatibleStateImageBehavior = False
        Me.lvwDocs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Start Date"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Due Date"
        Me.ColumnHeader4.Width = 90
        '
        'colReference
        '
        Me.colReference.Text = "Reference"
        Me.colReference.Width = 140
        '
        'colWorkCentre
        '
        Me.colWorkCentre.Text = "Work Centre"
        Me.colWorkCentre.Width = 145
        '
        'colTotJob
        '
        Me.colTotJob.Text = "Total Jobs"
        Me.colTotJob.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTotJob.Width = 120
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Workorder.png")
        Me.ImageList1.Images.SetKeyName(1, "Calendar 2 Events small.png")
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(230, 6)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(135, 22)
        Me.dtpEnd.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(712, 493)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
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
        'cmdRefresh
        '
        Me.cmdRefresh.Image = My.Resources.Resources.Refresh
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(371, 5)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(71, 23)
        Me.cmdRefresh.TabIndex = 2
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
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
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.cmdRefresh)
        Me.pnlDates.Controls.Add(Me.dtpEnd)
        Me.pnlDates.Controls.Add(Me.Label3)
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDates.Location = New System.Drawing.Point(0, 25)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(870, 35)
        Me.pnlDates.TabIndex = 1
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.tssNew, Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator1, Me.ToolStripLabel3, Me.cboSort, Me.lblSelection, Me.cboSelection, Me.tssWorkCentre, Me.lblWorkCentre, Me.cboWorkCentre, Me.cboWorkCentreSelected})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(870, 25)
        Me.ToolStrip1.TabIndex = 0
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
        'tssNew
        '
        Me.tssNew.Name = "tssNew"
        Me.tssNew.Size = New System.Drawing.Size(6, 25)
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
        Me.cboSort.Items.AddRange(New Object() {"Document", "Date", "Start Date", "Due Date", "Reference", "Total Jobs"})
        Me.cboSort.Name = "cboSort"
        Me.cboSort.Size = New System.Drawing.Size(100, 25)
        '
        'lblSelection
        '
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(58, 22)
        Me.lblSelection.Text = "Selection:"
        '
        'cboSelection
        '
        Me.cboSelection.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSelection.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelection.Items.AddRange(New Object() {"Open Works Orders Only", "All Works Orders"})
        Me.cboSelection.Name = "cboSelection"
        Me.cboSelection.Size = New System.Drawing.Size(158, 25)
        '
        'tssWorkCentre
        '
        Me.tssWorkCentre.Name = "tssWorkCentre"
        Me.tssWorkCentre.Size = New System.Drawing.Size(6, 25)
        '
        'lblWorkCentre
        '
        Me.lblWorkCentre.Name = "lblWorkCentre"
        Me.lblWorkCentre.Size = New System.Drawing.Size(76, 22)
        Me.lblWorkCentre.Text = "Work Centre:"
        '
        'cboWorkCentre
        '
        Me.cboWorkCentre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboWorkCentre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentre.DropDownWidth = 200
        Me.cboWorkCentre.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboWorkCentre.IntegralHeight = False
        Me.cboWorkCentre.Name = "cboWorkCentre"
        Me.cboWorkCentre.Size = New System.Drawing.Size(180, 25)
        '
        'cboWorkCentreSelected
        '
        Me.cboWorkCentreSelected.Name = "cboWorkCentreSelected"
        Me.cboWorkCentreSelected.Size = New System.Drawing.Size(75, 23)
        Me.cboWorkCentreSelected.Visible = False
        '
        'lvwDocsCopy
        '
        Me.lvwDocsCopy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader9})
        Me.lvwDocsCopy.FullRowSelect = True
        Me.lvwDocsCopy.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwDocsCopy.HideSelection = False
        Me.lvwDocsCopy.Location = New System.Drawing.Point(12, 72)
        Me.lvwDocsCopy.MultiSelect = False
        Me.lvwDocsCopy.Name = "lvwDocsCopy"
        Me.lvwDocsCopy.Size = New System.Drawing.Size(377, 143)
        Me.lvwDocsCopy.SmallImageList = Me.ImageList1
        Me.lvwDocsCopy.TabIndex = 4
        Me.lvwDocsCopy.UseCompatibleStateImageBehavior = False
        Me.lvwDocsCopy.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Document Number"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Date"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Start Date"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Due Date"
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Reference"
        Me.ColumnHeader10.Width = 140
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Work Centre"
        Me.ColumnHeader11.Width = 145
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Total Jobs"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmInvWorkOrdersPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(870, 534)
        Me.Controls.Add(Me.lvwDocs)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lvwDocsCopy)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvWorkOrdersPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Document to Open..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlDates.ResumeLayout(False)
        Me.pnlDates.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwDocs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboSort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblSelection As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboSelection As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents colReference As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwDocsCopy As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssNew As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents colTotJob As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboWorkCentreSelected As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboWorkCentre As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tssWorkCentre As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblWorkCentre As System.Windows.Forms.ToolStripLabel
    Friend WithEvents colWorkCentre As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader

End Class
End Namespace
