Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptInvOpenReqSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptInvOpenReqSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkOverBudgetItems = New System.Windows.Forms.CheckBox()
        Me.chkBudgetQty = New System.Windows.Forms.CheckBox()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpFilterBy = New System.Windows.Forms.GroupBox()
        Me.optFilterByItems = New System.Windows.Forms.RadioButton()
        Me.optFilterByApprover = New System.Windows.Forms.RadioButton()
        Me.optFilterByEmp = New System.Windows.Forms.RadioButton()
        Me.optFilterByDept = New System.Windows.Forms.RadioButton()
        Me.optFilterByLocation = New System.Windows.Forms.RadioButton()
        Me.grpFilter = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.grpReportBy = New System.Windows.Forms.GroupBox()
        Me.optIssueReq = New System.Windows.Forms.RadioButton()
        Me.optOpenReq = New System.Windows.Forms.RadioButton()
        Me.optFilterByProfitCenter = New System.Windows.Forms.RadioButton()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.pnlMainGrid = New System.Windows.Forms.Panel()
        Me.pnlProfitCenter = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.txtLevel = New System.Windows.Forms.TextBox()
        Me.btnLevelBack = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpFilterBy.SuspendLayout()
        Me.grpFilter.SuspendLayout()
        Me.grpReportBy.SuspendLayout()
        Me.pnlMainGrid.SuspendLayout()
        Me.pnlProfitCenter.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(355, 481)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Enabled = False
        Me.cmdSelectAll.Location = New System.Drawing.Point(17, 481)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkOverBudgetItems)
        Me.GroupBox2.Controls.Add(Me.chkBudgetQty)
        Me.GroupBox2.Controls.Add(Me.dtpStart)
        Me.GroupBox2.Controls.Add(Me.dtpFinish)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(484, 93)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'chkOverBudgetItems
        '
        Me.chkOverBudgetItems.AutoSize = True
        Me.chkOverBudgetItems.Location = New System.Drawing.Point(209, 60)
        Me.chkOverBudgetItems.Name = "chkOverBudgetItems"
        Me.chkOverBudgetItems.Size = New System.Drawing.Size(180, 17)
        Me.chkOverBudgetItems.TabIndex = 6
        Me.chkOverBudgetItems.Text = "Show Over Budget Items Only"
        Me.chkOverBudgetItems.UseVisualStyleBackColor = True
        '
        'chkBudgetQty
        '
        Me.chkBudgetQty.AutoSize = True
        Me.chkBudgetQty.Location = New System.Drawing.Point(16, 60)
        Me.chkBudgetQty.Name = "chkBudgetQty"
        Me.chkBudgetQty.Size = New System.Drawing.Size(104, 17)
        Me.chkBudgetQty.TabIndex = 5
        Me.chkBudgetQty.Text = "Display Budget"
        Me.chkBudgetQty.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(53, 17)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 1
        Me.dtpStart.Value = New Date(2018, 2, 8, 0, 0, 0, 0)
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(253, 17)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 2
        Me.dtpFinish.Value = New Date(2018, 2, 8, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Start:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(206, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Finish:"
        '
        'grpFilterBy
        '
        Me.grpFilterBy.Controls.Add(Me.optFilterByProfitCenter)
        Me.grpFilterBy.Controls.Add(Me.optFilterByItems)
        Me.grpFilterBy.Controls.Add(Me.optFilterByApprover)
        Me.grpFilterBy.Controls.Add(Me.optFilterByEmp)
        Me.grpFilterBy.Controls.Add(Me.optFilterByDept)
        Me.grpFilterBy.Controls.Add(Me.optFilterByLocation)
        Me.grpFilterBy.Location = New System.Drawing.Point(17, 167)
        Me.grpFilterBy.Name = "grpFilterBy"
        Me.grpFilterBy.Size = New System.Drawing.Size(209, 89)
        Me.grpFilterBy.TabIndex = 2
        Me.grpFilterBy.TabStop = False
        Me.grpFilterBy.Text = "Filter By"
        '
        'optFilterByItems
        '
        Me.optFilterByItems.AutoSize = True
        Me.optFilterByItems.Location = New System.Drawing.Point(16, 65)
        Me.optFilterByItems.Name = "optFilterByItems"
        Me.optFilterByItems.Size = New System.Drawing.Size(52, 17)
        Me.optFilterByItems.TabIndex = 4
        Me.optFilterByItems.Text = "Items"
        Me.optFilterByItems.UseVisualStyleBackColor = True
        '
        'optFilterByApprover
        '
        Me.optFilterByApprover.AutoSize = True
        Me.optFilterByApprover.Location = New System.Drawing.Point(123, 65)
        Me.optFilterByApprover.Name = "optFilterByApprover"
        Me.optFilterByApprover.Size = New System.Drawing.Size(77, 17)
        Me.optFilterByApprover.TabIndex = 3
        Me.optFilterByApprover.Text = "Approvers"
        Me.optFilterByApprover.UseVisualStyleBackColor = True
        '
        'optFilterByEmp
        '
        Me.optFilterByEmp.AutoSize = True
        Me.optFilterByEmp.Location = New System.Drawing.Point(123, 19)
        Me.optFilterByEmp.Name = "optFilterByEmp"
        Me.optFilterByEmp.Size = New System.Drawing.Size(79, 17)
        Me.optFilterByEmp.TabIndex = 1
        Me.optFilterByEmp.Text = "Employees"
        Me.optFilterByEmp.UseVisualStyleBackColor = True
        '
        'optFilterByDept
        '
        Me.optFilterByDept.AutoSize = True
        Me.optFilterByDept.Location = New System.Drawing.Point(16, 42)
        Me.optFilterByDept.Name = "optFilterByDept"
        Me.optFilterByDept.Size = New System.Drawing.Size(91, 17)
        Me.optFilterByDept.TabIndex = 2
        Me.optFilterByDept.Text = "Departments"
        Me.optFilterByDept.UseVisualStyleBackColor = True
        '
        'optFilterByLocation
        '
        Me.optFilterByLocation.AutoSize = True
        Me.optFilterByLocation.Location = New System.Drawing.Point(16, 19)
        Me.optFilterByLocation.Name = "optFilterByLocation"
        Me.optFilterByLocation.Size = New System.Drawing.Size(74, 17)
        Me.optFilterByLocation.TabIndex = 0
        Me.optFilterByLocation.Text = "Locations"
        Me.optFilterByLocation.UseVisualStyleBackColor = True
        '
        'grpFilter
        '
        Me.grpFilter.Controls.Add(Me.optSelected)
        Me.grpFilter.Controls.Add(Me.optAll)
        Me.grpFilter.Controls.Add(Me.txtSearch)
        Me.grpFilter.Controls.Add(Me.optSearch)
        Me.grpFilter.Location = New System.Drawing.Point(232, 167)
        Me.grpFilter.Name = "grpFilter"
        Me.grpFilter.Size = New System.Drawing.Size(269, 89)
        Me.grpFilter.TabIndex = 3
        Me.grpFilter.TabStop = False
        Me.grpFilter.Text = "Filter"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(136, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(68, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.Tag = "15"
        Me.optSelected.Text = "Selected"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(38, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.Tag = "14"
        Me.optAll.Text = "All"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 3
        Me.txtSearch.Tag = "17"
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 2
        Me.optSearch.Tag = "16"
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwNames.Enabled = False
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(0, 0)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(486, 177)
        Me.lvwNames.TabIndex = 4
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 150
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 310
        '
        'grpReportBy
        '
        Me.grpReportBy.Controls.Add(Me.optIssueReq)
        Me.grpReportBy.Controls.Add(Me.optOpenReq)
        Me.grpReportBy.Location = New System.Drawing.Point(17, 12)
        Me.grpReportBy.Name = "grpReportBy"
        Me.grpReportBy.Size = New System.Drawing.Size(484, 50)
        Me.grpReportBy.TabIndex = 0
        Me.grpReportBy.TabStop = False
        Me.grpReportBy.Text = "Report By"
        '
        'optIssueReq
        '
        Me.optIssueReq.AutoSize = True
        Me.optIssueReq.Location = New System.Drawing.Point(113, 21)
        Me.optIssueReq.Name = "optIssueReq"
        Me.optIssueReq.Size = New System.Drawing.Size(56, 17)
        Me.optIssueReq.TabIndex = 1
        Me.optIssueReq.Text = "Issues"
        Me.optIssueReq.UseVisualStyleBackColor = True
        '
        'optOpenReq
        '
        Me.optOpenReq.AutoSize = True
        Me.optOpenReq.Checked = True
        Me.optOpenReq.Location = New System.Drawing.Point(16, 21)
        Me.optOpenReq.Name = "optOpenReq"
        Me.optOpenReq.Size = New System.Drawing.Size(89, 17)
        Me.optOpenReq.TabIndex = 0
        Me.optOpenReq.TabStop = True
        Me.optOpenReq.Text = "Requisitions"
        Me.optOpenReq.UseVisualStyleBackColor = True
        '
        'optFilterByProfitCenter
        '
        Me.optFilterByProfitCenter.AutoSize = True
        Me.optFilterByProfitCenter.Location = New System.Drawing.Point(123, 42)
        Me.optFilterByProfitCenter.Name = "optFilterByProfitCenter"
        Me.optFilterByProfitCenter.Size = New System.Drawing.Size(59, 17)
        Me.optFilterByProfitCenter.TabIndex = 5
        Me.optFilterByProfitCenter.Text = "Center"
        Me.optFilterByProfitCenter.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Location = New System.Drawing.Point(98, 481)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(75, 23)
        Me.btnOpen.TabIndex = 5
        Me.btnOpen.Text = "Open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'pnlMainGrid
        '
        Me.pnlMainGrid.Controls.Add(Me.Panel2)
        Me.pnlMainGrid.Controls.Add(Me.pnlProfitCenter)
        Me.pnlMainGrid.Location = New System.Drawing.Point(17, 262)
        Me.pnlMainGrid.Name = "pnlMainGrid"
        Me.pnlMainGrid.Size = New System.Drawing.Size(486, 213)
        Me.pnlMainGrid.TabIndex = 7
        '
        'pnlProfitCenter
        '
        Me.pnlProfitCenter.Controls.Add(Me.btnLevelBack)
        Me.pnlProfitCenter.Controls.Add(Me.txtLevel)
        Me.pnlProfitCenter.Controls.Add(Me.lblLevel)
        Me.pnlProfitCenter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlProfitCenter.Location = New System.Drawing.Point(0, 0)
        Me.pnlProfitCenter.Name = "pnlProfitCenter"
        Me.pnlProfitCenter.Size = New System.Drawing.Size(486, 36)
        Me.pnlProfitCenter.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwNames)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 36)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(486, 177)
        Me.Panel2.TabIndex = 1
        '
        'lblLevel
        '
        Me.lblLevel.AutoSize = True
        Me.lblLevel.Location = New System.Drawing.Point(-4, 11)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.Size = New System.Drawing.Size(35, 13)
        Me.lblLevel.TabIndex = 0
        Me.lblLevel.Text = "Level:"
        '
        'txtLevel
        '
        Me.txtLevel.Location = New System.Drawing.Point(42, 7)
        Me.txtLevel.Name = "txtLevel"
        Me.txtLevel.Size = New System.Drawing.Size(371, 22)
        Me.txtLevel.TabIndex = 1
        '
        'btnLevelBack
        '
        Me.btnLevelBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLevelBack.Location = New System.Drawing.Point(426, 7)
        Me.btnLevelBack.Name = "btnLevelBack"
        Me.btnLevelBack.Size = New System.Drawing.Size(60, 23)
        Me.btnLevelBack.TabIndex = 6
        Me.btnLevelBack.Text = "<<<"
        Me.btnLevelBack.UseVisualStyleBackColor = True
        '
        'frmRptInvOpenReqSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(515, 518)
        Me.Controls.Add(Me.pnlMainGrid)
        Me.Controls.Add(Me.grpReportBy)
        Me.Controls.Add(Me.grpFilter)
        Me.Controls.Add(Me.grpFilterBy)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptInvOpenReqSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Issue"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpFilterBy.ResumeLayout(False)
        Me.grpFilterBy.PerformLayout()
        Me.grpFilter.ResumeLayout(False)
        Me.grpFilter.PerformLayout()
        Me.grpReportBy.ResumeLayout(False)
        Me.grpReportBy.PerformLayout()
        Me.pnlMainGrid.ResumeLayout(False)
        Me.pnlProfitCenter.ResumeLayout(False)
        Me.pnlProfitCenter.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grpFilterBy As System.Windows.Forms.GroupBox
    Friend WithEvents optFilterByApprover As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterByEmp As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterByDept As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterByLocation As System.Windows.Forms.RadioButton
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents optFilterByItems As System.Windows.Forms.RadioButton
    Friend WithEvents grpReportBy As System.Windows.Forms.GroupBox
    Friend WithEvents optIssueReq As System.Windows.Forms.RadioButton
    Friend WithEvents optOpenReq As System.Windows.Forms.RadioButton
    Friend WithEvents chkOverBudgetItems As System.Windows.Forms.CheckBox
    Friend WithEvents chkBudgetQty As System.Windows.Forms.CheckBox
    Friend WithEvents optFilterByProfitCenter As System.Windows.Forms.RadioButton
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents pnlMainGrid As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents pnlProfitCenter As Panel
    Friend WithEvents btnLevelBack As Button
    Friend WithEvents txtLevel As TextBox
    Friend WithEvents lblLevel As Label
End Class
End Namespace
