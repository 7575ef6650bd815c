Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        Me.chkAddSignature.Location = New System.Drawing.Point(199, 19)
        Me.chkAddSignature.Name = "chkAddSignature"
        Me.chkAddSignature.Size = New System.Drawing.Size(120, 17)
        Me.chkAddSignature.TabIndex = 2
        Me.chkAddSignature.Text = "Append Signature"
        Me.chkAddSignature.UseVisualStyleBackColor = True
        '
        'chkEmailHighPriority
        '
        Me.chkEmailHighPriority.AutoSize = True
        Me.chkEmailHighPriority.Location = New System.Drawing.Point(22, 42)
        Me.chkEmailHighPriority.Name = "chkEmailHighPriority"
        Me.chkEmailHighPriority.Size = New System.Drawing.Size(90, 17)
        Me.chkEmailHighPriority.TabIndex = 1
        Me.chkEmailHighPriority.Text = "High Priority"
        Me.chkEmailHighPriority.UseVisualStyleBackColor = True
        '
        'chkEmailReadReceipt
        '
        Me.chkEmailReadReceipt.AutoSize = True
        Me.chkEmailReadReceipt.Location = New System.Drawing.Point(22, 19)
        Me.chkEmailReadReceipt.Name = "chkEmailReadReceipt"
        Me.chkEmailReadReceipt.Size = New System.Drawing.Size(151, 17)
        Me.chkEmailReadReceipt.TabIndex = 0
        Me.chkEmailReadReceipt.Text = "Read Receipt Requested"
        Me.chkEmailReadReceipt.UseVisualStyleBackColor = True
        '
        'optSendMailOutlook
        '
        Me.optSendMailOutlook.AutoSize = True
        Me.optSendMailOutlook.Checked = True
        Me.optSendMailOutlook.Location = New System.Drawing.Point(8, 8)
        Me.optSendMailOutlook.Name = "optSendMailOutlook"
        Me.optSendMailOutlook.Size = New System.Drawing.Size(191, 17)
        Me.optSendMailOutlook.TabIndex = 0
        Me.optSendMailOutlook.TabStop = True
        Me.optSendMailOutlook.Text = "Send Mail via Microsoft Outlook"
        Me.optSendMailOutlook.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.GroupBox81)
        Me.TabPage11.Controls.Add(Me.gbxCenterEntry)
        Me.TabPage11.Location = New System.Drawing.Point(4, 40)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage11.Size = New System.Drawing.Size(912, 590)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Profit Centers"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'GroupBox81
        '
        Me.GroupBox81.Controls.Add(Me.chkCenterAllocPerc)
        Me.GroupBox81.Location = New System.Drawing.Point(8, 271)
        Me.GroupBox81.Name = "GroupBox81"
        Me.GroupBox81.Size = New System.Drawing.Size(477, 49)
        Me.GroupBox81.TabIndex = 1
        Me.GroupBox81.TabStop = False
        Me.GroupBox81.Text = "General"
        '
        'chkCenterAllocPerc
        '
        Me.chkCenterAllocPerc.AutoSize = True
        Me.chkCenterAllocPerc.Location = New System.Drawing.Point(21, 19)
        Me.chkCenterAllocPerc.Name = "chkCenterAllocPerc"
        Me.chkCenterAllocPerc.Size = New System.Drawing.Size(287, 17)
        Me.chkCenterAllocPerc.TabIndex = 0
        Me.chkCenterAllocPerc.Text = "Force Full Allocations on all Processing Documents"
        Me.chkCenterAllocPerc.UseVisualStyleBackColor = True
        '
        'gbxCenterEntry
        '
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterBM)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterInvIssReq)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterPOS)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterRecPayJnl)
        Me.gbxCenterEntry.Controls.Add(Me.Label83)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterPurchases)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterSales)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterInvAdj)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterJournal)
        Me.gbxCenterEntry.Location = New System.Drawing.Point(8, 8)
        Me.gbxCenterEntry.Name = "gbxCenterEntry"
        Me.gbxCenterEntry.Size = New System.Drawing.Size(477, 257)
        Me.gbxCenterEntry.TabIndex = 0
        Me.gbxCenterEntry.TabStop = False
        Me.gbxCenterEntry.Text = "Automatically Prompt User on Entry"
        '
        'chkCenterBM
        '
        Me.chkCenterBM.AutoSize = True
        Me.chkCenterBM.Location = New System.Drawing.Point(21, 180)
        Me.chkCenterBM.Name = "chkCenterBM"
        Me.chkCenterBM.Size = New System.Drawing.Size(101, 17)
        Me.chkCenterBM.TabIndex = 7
        Me.chkCenterBM.Text = "Bank Manager"
        Me.chkCenterBM.UseVisualStyleBackColor = True
        '
        'chkCenterInvIssReq
        '
        Me.chkCenterInvIssReq.AutoSize = True
        Me.chkCenterInvIssReq.Location = New System.Drawing.Point(21, 134)
        Me.chkCenterInvIssReq.Name = "chkCenterInvIssReq"
        Me.chkCenterInvIssReq.Size = New System.Drawing.Size(162, 17)
        Me.chkCenterInvIssReq.TabIndex = 5
        Me.chkCenterInvIssReq.Text = "Issue Internal Requisitions"
        Me.chkCenterInvIssReq.UseVisualStyleBackColor = True
        '
        'chkCenterPOS
        '
        Me.chkCenterPOS.AutoSize = True
        Me.chkCenterPOS.Location = New System.Drawing.Point(21, 157)
        Me.chkCenterPOS.Name = "chkCenterPOS"
        Me.chkCenterPOS.Size = New System.Drawing.Size(91, 17)
        Me.chkCenterPOS.TabIndex = 6
        Me.chkCenterPOS.Text = "Point of Sale"
        Me.chkCenterPOS.UseVisualStyleBackColor = True
        '
        'chkCenterRecPayJnl
        '
        Me.chkCenterRecPayJnl.AutoSize = True
        Me.chkCenterRecPayJnl.Location = New System.Drawing.Point(21, 42)
        Me.chkCenterRecPayJnl.Name = "chkCenterRecPayJnl"
        Me.chkCenterRecPayJnl.Size = New System.Drawing.Size(163, 17)
        Me.chkCenterRecPayJnl.TabIndex = 1
        Me.chkCenterRecPayJnl.Text = "Receipt && Payment Journal"
        Me.chkCenterRecPayJnl.UseVisualStyleBackColor = True
        '
        'Label83
        '
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label83.Location = New System.Drawing.Point(18, 204)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(465, 47)
        Me.Label83.TabIndex = 8
        Me.Label83.Text = resources.GetString("Label83.Text")
        '
        'chkCenterPurchases
        '
        Me.chkCenterPurchases.AutoSize = True
        Me.chkCenterPurchases.Location = New System.Drawing.Point(21, 65)
        Me.chkCenterPurchases.Name = "chkCenterPurchases"
        Me.chkCenterPurchases.Size = New System.Drawing.Size(77, 17)
        Me.chkCenterPurchases.TabIndex = 2
        Me.chkCenterPurchases.Text = "Purchases"
        Me.chkCenterPurchases.UseVisualStyleBackColor = True
        '
        'chkCenterSales
        '
        Me.chkCenterSales.AutoSize = True
        Me.chkCenterSales.Location = New System.Drawing.Point(21, 88)
        Me.chkCenterSales.Name = "chkCenterSales"
        Me.chkCenterSales.Size = New System.Drawing.Size(52, 17)
        Me.chkCenterSales.TabIndex = 3
        Me.chkCenterSales.Text = "Sales"
        Me.chkCenterSales.UseVisualStyleBackColor = True
        '
        'chkCenterInvAdj
        '
        Me.chkCenterInvAdj.AutoSize = True
        Me.chkCenterInvAdj.Location = New System.Drawing.Point(21, 111)
        Me.chkCenterInvAdj.Name = "chkCenterInvAdj"
        Me.chkCenterInvAdj.Size = New System.Drawing.Size(141, 17)
        Me.chkCenterInvAdj.TabIndex = 4
        Me.chkCenterInvAdj.Text = "Inventory Adjustments"
        Me.chkCenterInvAdj.UseVisualStyleBackColor = True
        '
        'chkCenterJournal
        '
        Me.chkCenterJournal.AutoSize = True
        Me.chkCenterJournal.Location = New System.Drawing.Point(21, 19)
        Me.chkCenterJournal.Name = "chkCenterJournal"
        Me.chkCenterJournal.Size = New System.Drawing.Size(93, 17)
        Me.chkCenterJournal.TabIndex = 0
        Me.chkCenterJournal.Text = "Journal Entry"
        Me.chkCenterJournal.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.TabControl4)
        Me.TabPage15.Location = New System.Drawing.Point(4, 40)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(912, 590)
        Me.TabPage15.TabIndex = 20
        Me.TabPage15.Text = "Projects"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage26)
        Me.TabControl4.Controls.Add(Me.TabPage27)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.ItemSize = New System.Drawing.Size(164, 18)
        Me.TabControl4.Location = New System.Drawing.Point(0, 0)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.Padding = New System.Drawing.Point(61, 3)
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(912, 590)
        Me.TabControl4.TabIndex = 2
        '
        'TabPage26
        '
        Me.TabPage26.Controls.Add(Me.GroupBox82)
        Me.TabPage26.Controls.Add(Me.GroupBox50)
        Me.TabPage26.Location = New System.Drawing.Point(4, 22)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage26.Size = New System.Drawing.Size(904, 564)
        Me.TabPage26.TabIndex = 0
        Me.TabPage26.Text = "Settings"
        Me.TabPage26.UseVisualStyleBackColor = True
        '
        'GroupBox82
        '
        Me.GroupBox82.Controls.Add(Me.chkProjAllowPosts)
        Me.GroupBox82.Location = New System.Drawing.Point(8, 363)
        Me.GroupBox82.Name = "GroupBox82"
        Me.GroupBox82.Size = New System.Drawing.Size(477, 50)
        Me.GroupBox82.TabIndex = 1
        Me.GroupBox82.TabStop = False
        Me.GroupBox82.Text = "General"
        '
        'chkProjAllowPosts
        '
        Me.chkProjAllowPosts.AutoSize = True
        Me.chkProjAllowPosts.Location = New System.Drawing.Point(21, 19)
        Me.chkProjAllowPosts.Name = "chkProjAllowPosts"
        Me.chkProjAllowPosts.Size = New System.Drawing.Size(184, 17)
        Me.chkProjAllowPosts.TabIndex = 0
        Me.chkProjAllowPosts.Text = "Allow Posts to Inactive Projects"
        Me.chkProjAllowPosts.UseVisualStyleBackColor = True
        '
        'GroupBox50
        '
        Me.GroupBox50.Controls.Add(Me.chkProjectBM)
        Me.GroupBox50.Controls.Add(Me.chkProjectInvRepack)
        Me.GroupBox50.Controls.Add(Me.chkProjectInvIntReq)
        Me.GroupBox50.Controls.Add(Me.chkProjectInvAdj)
        Me.GroupBox50.Controls.Add(Me.chkProjectInvIssReq)
        Me.GroupBox50.Controls.Add(Me.chkProjectDelAdvice)
        Me.GroupBox50.Controls.Add(Me.chkProjectJournal)
        Me.GroupBox50.Controls.Add(Me.chkProjectRecPayJnl)
        Me.GroupBox50.Controls.Add(Me.chkProjectFHQuotes)
        Me.GroupBox50.Controls.Add(Me.Label215)
        Me.GroupBox50.Controls.Add(Me.chkProjectPurchases)
        Me.GroupBox50.Controls.Add(Me.chkProjectSales)
        Me.GroupBox50.Controls.Add(Me.chkProjectGRV)
        Me.GroupBox50.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox50.Name = "GroupBox50"
        Me.GroupBox50.Size = New System.Drawing.Size(477, 349)
        Me.GroupBox50.TabIndex = 0
        Me.GroupBox50.TabStop = False
        Me.GroupBox50.Text = "Automatically Prompt User on Entry"
        '
        'chkProjectBM
        '
        Me.chkProjectBM.AutoSize = True
        Me.chkProjectBM.Location = New System.Drawing.Point(21, 272)
        Me.chkProjectBM.Name = "chkProjectBM"
        Me.chkProjectBM.Size = New System.Drawing.Size(101, 17)
        Me.chkProjectBM.TabIndex = 11
        Me.chkProjectBM.Text = "Bank Manager"
        Me.chkProjectBM.UseVisualStyleBackColor = True
        '
        'chkProjectInvRepack
        '
        Me.chkProjectInvRepack.AutoSize = True
        Me.chkProjectInvRepack.Location = New System.Drawing.Point(21, 249)
        Me.chkProjectInvRepack.Name = "chkProjectInvRepack"
        Me.chkProjectInvRepack.Size = New System.Drawing.Size(144, 17)
        Me.chkProjectInvRepack.TabIndex = 10
        Me.chkProjectInvRepack.Text = "Inventory Repackaging"
        Me.chkProjectInvRepack.UseVisualStyleBackColor = True
        '
        'chkProjectInvIntReq
        '
        Me.chkProjectInvIntReq.AutoSize = True
        Me.chkProjectInvIntReq.Location = New System.Drawing.Point(21, 226)
        Me.chkProjectInvIntReq.Name = "chkProjectInvIntReq"
        Me.chkProjectInvIntReq.Size = New System.Drawing.Size(169, 17)
        Me.chkProjectInvIntReq.TabIndex = 9
        Me.chkProjectInvIntReq.Text = "Create Internal Requisitions"
        Me.chkProjectInvIntReq.UseVisualStyleBackColor = True
        '
        'chkProjectInvAdj
        '
        Me.chkProjectInvAdj.AutoSize = True
        Me.chkProjectInvAdj.Location = New System.Drawing.Point(21, 180)
        Me.chkProjectInvAdj.Name = "chkProjectInvAdj"
        Me.chkProjectInvAdj.Size = New System.Drawing.Size(141, 17)
        Me.chkProjectInvAdj.TabIndex = 7
        Me.chkProjectInvAdj.Text = "Inventory Adjustments"
        Me.chkProjectInvAdj.UseVisualStyleBackColor = True
        '
        'chkProjectInvIssReq
        '
        Me.chkProjectInvIssReq.AutoSize = True
        Me.chkProjectInvIssReq.Location = New System.Drawing.Point(21, 203)
        Me.chkProjectInvIssReq.Name = "chkProjectInvIssReq"
        Me.chkProjectInvIssReq.Size = New System.Drawing.Size(162, 17)
        Me.chkProjectInvIssReq.TabIndex = 8
        Me.chkProjectInvIssReq.Text = "Issue Internal Requisitions"
        Me.chkProjectInvIssReq.UseVisualStyleBackColor = True
        '
        'chkProjectDelAdvice
        '
        Me.chkProjectDelAdvice.AutoSize = True
        Me.chkProjectDelAdvice.Location = New System.Drawing.Point(21, 134)
        Me.chkProjectDelAdvice.Name = "chkProjectDelAdvice"
        Me.chkProjectDelAdvice.Size = New System.Drawing.Size(107, 17)
        Me.chkProjectDelAdvice.TabIndex = 5
        Me.chkProjectDelAdvice.Text = "Delivery Advices"
        Me.chkProjectDelAdvice.UseVisualStyleBackColor = True
        '
        'chkProjectJournal
        '
        Me.chkProjectJournal.AutoSize = True
        Me.chkProjectJournal.Location = New System.Drawing.Point(21, 19)
        Me.chkProjectJournal.Name = "chkProjectJournal"
        Me.chkProjectJournal.Size = New System.Drawing.Size(93, 17)
        Me.chkProjectJournal.TabIndex = 0
        Me.chkProjectJournal.Text = "Journal Entry"
        Me.chkProjectJournal.UseVisualStyleBackColor = True
        '
        'chkProjectRecPayJnl
        '
        Me.chkProjectRecPayJnl.AutoSize = True
        Me.chkProjectRecPayJnl.Location = New System.Drawing.Point(21, 42)
        Me.chkProjectRecPayJnl.Name = "chkProjectRecPayJnl"
        Me.chkProjectRecPayJnl.Size = New System.Drawing.Size(163, 17)
        Me.chkProjectRecPayJnl.TabIndex = 1
        Me.chkProjectRecPayJnl.Text = "Receipt && Payment Journal"
        Me.chkProjectRecPayJnl.UseVisualStyleBackColor = True
        '
        'chkProjectFHQuotes
        '
        Me.chkProjectFHQuotes.AutoSize = True
        Me.chkProjectFHQuotes.Location = New System.Drawing.Point(21, 157)
        Me.chkProjectFHQuotes.Name = "chkProjectFHQuotes"
        Me.chkProjectFHQuotes.Size = New System.Drawing.Size(115, 17)
        Me.chkProjectFHQuotes.TabIndex = 6
        Me.chkProjectFHQuotes.Text = "Freehand Quotes"
        Me.chkProjectFHQuotes.UseVisualStyleBackColor = True
        '
        'Label215
        '
        Me.Label215.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label215.Location = New System.Drawing.Point(18, 296)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(442, 47)
        Me.Label215.TabIndex = 12
        Me.Label215.Text = resources.GetString("Label215.Text")
        '
        'chkProjectPurchases
        '
        Me.chkProjectPurchases.AutoSize = True
        Me.chkProjectPurchases.Location = New System.Drawing.Point(21, 65)
        Me.chkProjectPurchases.Name = "chkProjectPurchases"
        Me.chkProjectPurchases.Size = New System.Drawing.Size(77, 17)
        Me.chkProjectPurchases.TabIndex = 2
        Me.chkProjectPurchases.Text = "Purchases"
        Me.chkProjectPurchases.UseVisualStyleBackColor = True
        '
        'chkProjectSales
        '
        Me.chkProjectSales.AutoSize = True
        Me.chkProjectSales.Location = New System.Drawing.Point(21, 111)
        Me.chkProjectSales.Name = "chkProjectSales"
        Me.chkProjectSales.Size = New System.Drawing.Size(52, 17)
        Me.chkProjectSales.TabIndex = 4
        Me.chkProjectSales.Text = "Sales"
        Me.chkProjectSales.UseVisualStyleBackColor = True
        '
        'chkProjectGRV
        '
        Me.chkProjectGRV.AutoSize = True
        Me.chkProjectGRV.Location = New System.Drawing.Point(21, 88)
        Me.chkProjectGRV.Name = "chkProjectGRV"
        Me.chkProjectGRV.Size = New System.Drawing.Size(106, 17)
        Me.chkProjectGRV.TabIndex = 3
        Me.chkProjectGRV.Text = "Receiving (GRV)"
        Me.chkProjectGRV.UseVisualStyleBackColor = True
        '
        'TabPage27
        '
        Me.TabPage27.Controls.Add(Me.pnlPrjChkFieldsMain)
        Me.TabPage27.Controls.Add(Me.pnlPrjChkFieldsHeader)
        Me.TabPage27.Controls.Add(Me.tsPrjChk)
        Me.TabPage27.Location = New System.Drawing.Point(4, 22)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage27.Size = New System.Drawing.Size(904, 564)
        Me.TabPage27.TabIndex = 19
        Me.TabPage27.Text = "Check List"
        Me.TabPage27.UseVisualStyleBackColor = True
        '
        'pnlPrjChkFieldsMain
        '
        Me.pnlPrjChkFieldsMain.Controls.Add(Me.pnlPrjChkOptField)
        Me.pnlPrjChkFieldsMain.Controls.Add(Me.pnlPrjChkOptFieldList)
        Me.pnlPrjChkFieldsMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPrjChkFieldsMain.Location = New System.Drawing.Point(3, 266)
        Me.pnlPrjChkFieldsMain.Name = "pnlPrjChkFieldsMain"
        Me.pnlPrjChkFieldsMain.Size = New System.Drawing.Size(898, 268)
        Me.pnlPrjChkFieldsMain.TabIndex = 8
        '
        'pnlPrjChkOptField
        '
        Me.pnlPrjChkOptField.Controls.Add(Me.flxPrjChkFields)
        Me.pnlPrjChkOptField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPrjChkOptField.Location = New System.Drawing.Point(0, 0)
        Me.pnlPrjChkOptField.Name = "pnlPrjChkOptField"
        Me.pnlPrjChkOptField.Size = New System.Drawing.Size(898, 168)
        Me.pnlPrjChkOptField.TabIndex = 6
        '
        'flxPrjChkFields
        '
        Me.flxPrjChkFields.AllowDelete = True
        Me.flxPrjChkFields.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPrjChkFields.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPrjChkFields.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPrjChkFields.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPrjChkFields.ColumnInfo = resources.GetString("flxPrjChkFields.ColumnInfo")
        Me.flxPrjChkFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPrjChkFields.ExtendLastCol = True
        Me.flxPrjChkFields.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPrjChkFields.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPrjChkFields.Location = New System.Drawing.Point(0, 0)
        Me.flxPrjChkFields.Name = "flxPrjChkFields"
        Me.flxPrjChkFields.Rows.Count = 1
        Me.flxPrjChkFields.Rows.DefaultSize = 21
        Me.flxPrjChkFields.Size = New System.Drawing.Size(898, 168)
        Me.flxPrjChkFields.StyleInfo = resources.GetString("flxPrjChkFields.StyleInfo")
        Me.flxPrjChkFields.TabIndex = 0
        Me.flxPrjChkFields.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlPrjChkOptFieldList
        '
        Me.pnlPrjChkOptFieldList.Controls.Add(Me.flxPrjChkListMain)
        Me.pnlPrjChkOptFieldList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPrjChkOptFieldList.Location = New System.Drawing.Point(0, 168)
        Me.pnlPrjChkOptFieldList.Name = "pnlPrjChkOptFieldList"
        Me.pnlPrjChkOptFieldList.Size = New System.Drawing.Size(898, 100)
        Me.pnlPrjChkOptFieldList.TabIndex = 5
        Me.pnlPrjChkOptFieldList.Visible = False
        '
        'flxPrjChkListMain
        '
        Me.flxPrjChkListMain.AllowDelete = True
        Me.flxPrjChkListMain.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPrjChkListMain.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPrjChkListMain.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPrjChkListMain.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPrjChkListMain.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:""Drop-down List Items"";AllowDragging:Fa" & _
    "lse;AllowEditing:False;Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxPrjChkListMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPrjChkListMain.ExtendLastCol = True
        Me.flxPrjChkListMain.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPrjChkListMain.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPrjChkListMain.Location = New System.Drawing.Point(0, 0)
        Me.flxPrjChkListMain.Name = "flxPrjChkListMain"
        Me.flxPrjChkListMain.Rows.Count = 1
        Me.flxPrjChkListMain.Rows.DefaultSize = 21
        Me.flxPrjChkListMain.Size = New System.Drawing.Size(898, 100)
        Me.flxPrjChkListMain.StyleInfo = resources.GetString("flxPrjChkListMain.StyleInfo")
        Me.flxPrjChkListMain.TabIndex = 0
        Me.flxPrjChkListMain.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlPrjChkFieldsHeader
        '
        Me.pnlPrjChkFieldsHeader.Controls.Add(Me.gpxPrjChkFieldEdit)
        Me.pnlPrjChkFieldsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPrjChkFieldsHeader.Location = New System.Drawing.Point(3, 28)
        Me.pnlPrjChkFieldsHeader.Name = "pnlPrjChkFieldsHeader"
        Me.pnlPrjChkFieldsHeader.Size = New System.Drawing.Size(898, 238)
        Me.pnlPrjChkFieldsHeader.TabIndex = 9
        Me.pnlPrjChkFieldsHeader.Visible = False
        '
        'gpxPrjChkFieldEdit
        '
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.pnlPrjChkLines)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.lblPrjChkIndex)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.gpxPrjChkFieldType)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.chkPrjChkMandatory)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.lblPrjChkMandatory)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.cboPrjChkField)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.txtPrjChkHeading)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.lblPrjChkFieldNumber)
        Me.gpxPrjChkFieldEdit.Controls.Add(Me.lblPrjChkHeading)
        Me.gpxPrjChkFieldEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpxPrjChkFieldEdit.Location = New System.Drawing.Point(0, 0)
        Me.gpxPrjChkFieldEdit.Name = "gpxPrjChkFieldEdit"
        Me.gpxPrjChkFieldEdit.Size = New System.Drawing.Size(898, 238)
        Me.gpxPrjChkFieldEdit.TabIndex = 0
        Me.gpxPrjChkFieldEdit.TabStop = False
        '
        'pnlPrjChkLines
        '
        Me.pnlPrjChkLines.Controls.Add(Me.flxPrjChkList)
        Me.pnlPrjChkLines.Controls.Add(Me.gpxPrjChkListEdit)
        Me.pnlPrjChkLines.Controls.Add(Me.tsPrjChkList)
        Me.pnlPrjChkLines.Location = New System.Drawing.Point(6, 105)
        Me.pnlPrjChkLines.Name = "pnlPrjChkLines"
        Me.pnlPrjChkLines.Size = New System.Drawing.Size(827, 166)
        Me.pnlPrjChkLines.TabIndex = 40
        Me.pnlPrjChkLines.Visible = False
        '
        'flxPrjChkList
        '
        Me.flxPrjChkList.AllowDelete = True
        Me.flxPrjChkList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPrjChkList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPrjChkList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPrjChkList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPrjChkList.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:""Drop-down List Items"";AllowDragging:Fa" & _
    "lse;AllowEditing:False;Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxPrjChkList.ExtendLastCol = True
        Me.flxPrjChkList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPrjChkList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPrjChkList.Location = New System.Drawing.Point(0, 77)
        Me.flxPrjChkList.Name = "flxPrjChkList"
        Me.flxPrjChkList.Rows.Count = 1
        Me.flxPrjChkList.Rows.DefaultSize = 21
        Me.flxPrjChkList.Size = New System.Drawing.Size(827, 76)
        Me.flxPrjChkList.StyleInfo = resources.GetString("flxPrjChkList.StyleInfo")
        Me.flxPrjChkList.TabIndex = 2
        Me.flxPrjChkList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gpxPrjChkListEdit
        '
        Me.gpxPrjChkListEdit.Controls.Add(Me.lblPrjChkListIndex)
        Me.gpxPrjChkListEdit.Controls.Add(Me.txtPrjChkListDesc)
        Me.gpxPrjChkListEdit.Controls.Add(Me.lblPrjChkListDescription)
        Me.gpxPrjChkListEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpxPrjChkListEdit.Location = New System.Drawing.Point(0, 25)
        Me.gpxPrjChkListEdit.Name = "gpxPrjChkListEdit"
        Me.gpxPrjChkListEdit.Size = New System.Drawing.Size(827, 52)
        Me.gpxPrjChkListEdit.TabIndex = 1
        Me.gpxPrjChkListEdit.TabStop = False
        Me.gpxPrjChkListEdit.Visible = False
        '
        'lblPrjChkListIndex
        '
        Me.lblPrjChkListIndex.AutoSize = True
        Me.lblPrjChkListIndex.Location = New System.Drawing.Point(712, 21)
        Me.lblPrjChkListIndex.Name = "lblPrjChkListIndex"
        Me.lblPrjChkListIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblPrjChkListIndex.TabIndex = 7
        Me.lblPrjChkListIndex.Text = "-1"
        Me.lblPrjChkListIndex.Visible = False
        '
        'txtPrjChkListDesc
        '
        Me.txtPrjChkListDesc.Location = New System.Drawing.Point(80, 18)
        Me.txtPrjChkListDesc.MaxLength = 100
        Me.txtPrjChkListDesc.Name = "txtPrjChkListDesc"
        Me.txtPrjChkListDesc.Size = New System.Drawing.Size(626, 22)
        Me.txtPrjChkListDesc.TabIndex = 1
        '
        'lblPrjChkListDescription
        '
        Me.lblPrjChkListDescription.AutoSize = True
        Me.lblPrjChkListDescription.Location = New System.Drawing.Point(5, 21)
        Me.lblPrjChkListDescription.Name = "lblPrjChkListDescription"
        Me.lblPrjChkListDescription.Size = New System.Drawing.Size(69, 13)
        Me.lblPrjChkListDescription.TabIndex = 0
        Me.lblPrjChkListDescription.Text = "Description:"
        '
        'tsPrjChkList
        '
        Me.tsPrjChkList.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsPrjChkList.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsPrjChkList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrjChkListNew, Me.btnPrjChkListEdit, Me.ToolStripSeparator5, Me.btnPrjChkListDelete, Me.btnPrjChkListSave, Me.btnPrjChkListCancel})
        Me.tsPrjChkList.Location = New System.Drawing.Point(0, 0)
        Me.tsPrjChkList.Name = "tsPrjChkList"
        Me.tsPrjChkList.Size = New System.Drawing.Size(827, 25)
        Me.tsPrjChkList.TabIndex = 0
        Me.tsPrjChkList.Text = "ToolStrip1"
        '
        'btnPrjChkListNew
        '
        Me.btnPrjChkListNew.Image = My.Resources.Resources._New
        Me.btnPrjChkListNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkListNew.Name = "btnPrjChkListNew"
        Me.btnPrjChkListNew.Size = New System.Drawing.Size(51, 22)
        Me.btnPrjChkListNew.Text = "New"
        '
        'btnPrjChkListEdit
        '
        Me.btnPrjChkListEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnPrjChkListEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkListEdit.Name = "btnPrjChkListEdit"
        Me.btnPrjChkListEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnPrjChkListEdit.Text = "Edit"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrjChkListDelete
        '
        Me.btnPrjChkListDelete.Image = My.Resources.Resources.Delete
        Me.btnPrjChkListDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkListDelete.Name = "btnPrjChkListDelete"
        Me.btnPrjChkListDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnPrjChkListDelete.Text = "Delete"
        '
        'btnPrjChkListSave
        '
        Me.btnPrjChkListSave.Image = My.Resources.Resources.Save
        Me.btnPrjChkListSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkListSave.Name = "btnPrjChkListSave"
        Me.btnPrjChkListSave.Size = New System.Drawing.Size(51, 22)
        Me.btnPrjChkListSave.Text = "Save"
        Me.btnPrjChkListSave.Visible = False
        '
        'btnPrjChkListCancel
        '
        Me.btnPrjChkListCancel.Image = My.Resources.Resources.Delete
        Me.btnPrjChkListCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkListCancel.Name = "btnPrjChkListCancel"
        Me.btnPrjChkListCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnPrjChkListCancel.Text = "Cancel"
        Me.btnPrjChkListCancel.Visible = False
        '
        'lblPrjChkIndex
        '
        Me.lblPrjChkIndex.AutoSize = True
        Me.lblPrjChkIndex.Location = New System.Drawing.Point(271, 85)
        Me.lblPrjChkIndex.Name = "lblPrjChkIndex"
        Me.lblPrjChkIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblPrjChkIndex.TabIndex = 6
        Me.lblPrjChkIndex.Text = "-1"
        Me.lblPrjChkIndex.Visible = False
        '
        'gpxPrjChkFieldType
        '
        Me.gpxPrjChkFieldType.Controls.Add(Me.optPrjChkDate)
        Me.gpxPrjChkFieldType.Controls.Add(Me.optPrjChkList)
        Me.gpxPrjChkFieldType.Controls.Add(Me.optPrjChkFreeText)
        Me.gpxPrjChkFieldType.Location = New System.Drawing.Point(379, 13)
        Me.gpxPrjChkFieldType.Name = "gpxPrjChkFieldType"
        Me.gpxPrjChkFieldType.Size = New System.Drawing.Size(454, 82)
        Me.gpxPrjChkFieldType.TabIndex = 7
        Me.gpxPrjChkFieldType.TabStop = False
        Me.gpxPrjChkFieldType.Text = "Field Type"
        '
        'optPrjChkDate
        '
        Me.optPrjChkDate.AutoSize = True
        Me.optPrjChkDate.Location = New System.Drawing.Point(16, 40)
        Me.optPrjChkDate.Name = "optPrjChkDate"
        Me.optPrjChkDate.Size = New System.Drawing.Size(49, 17)
        Me.optPrjChkDate.TabIndex = 1
        Me.optPrjChkDate.Text = "Date"
        Me.optPrjChkDate.UseVisualStyleBackColor = True
        '
        'optPrjChkList
        '
        Me.optPrjChkList.AutoSize = True
        Me.optPrjChkList.Location = New System.Drawing.Point(16, 59)
        Me.optPrjChkList.Name = "optPrjChkList"
        Me.optPrjChkList.Size = New System.Drawing.Size(105, 17)
        Me.optPrjChkList.TabIndex = 2
        Me.optPrjChkList.Text = "Drop-down List"
        Me.optPrjChkList.UseVisualStyleBackColor = True
        '
        'optPrjChkFreeText
        '
        Me.optPrjChkFreeText.AutoSize = True
        Me.optPrjChkFreeText.Checked = True
        Me.optPrjChkFreeText.Location = New System.Drawing.Point(16, 21)
        Me.optPrjChkFreeText.Name = "optPrjChkFreeText"
        Me.optPrjChkFreeText.Size = New System.Drawing.Size(70, 17)
        Me.optPrjChkFreeText.TabIndex = 0
        Me.optPrjChkFreeText.TabStop = True
        Me.optPrjChkFreeText.Text = "Free Text"
        Me.optPrjChkFreeText.UseVisualStyleBackColor = True
        '
        'chkPrjChkMandatory
        '
        Me.chkPrjChkMandatory.AutoSize = True
        Me.chkPrjChkMandatory.Location = New System.Drawing.Point(82, 85)
        Me.chkPrjChkMandatory.Name = "chkPrjChkMandatory"
        Me.chkPrjChkMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkPrjChkMandatory.TabIndex = 5
        Me.chkPrjChkMandatory.UseVisualStyleBackColor = True
        '
        'lblPrjChkMandatory
        '
        Me.lblPrjChkMandatory.AutoSize = True
        Me.lblPrjChkMandatory.Location = New System.Drawing.Point(6, 85)
        Me.lblPrjChkMandatory.Name = "lblPrjChkMandatory"
        Me.lblPrjChkMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblPrjChkMandatory.TabIndex = 4
        Me.lblPrjChkMandatory.Text = "Mandatory:"
        '
        'cboPrjChkField
        '
        Me.cboPrjChkField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrjChkField.FormattingEnabled = True
        Me.cboPrjChkField.Items.AddRange(New Object() {"Field 1", "Field 2", "Field 3", "Field 4", "Field 5", "Field 6", "Field 7", "Field 8", "Field 9", "Field 10", "Field 11", "Field 12"})
        Me.cboPrjChkField.Location = New System.Drawing.Point(83, 21)
        Me.cboPrjChkField.Name = "cboPrjChkField"
        Me.cboPrjChkField.Size = New System.Drawing.Size(121, 21)
        Me.cboPrjChkField.TabIndex = 1
        '
        'txtPrjChkHeading
        '
        Me.txtPrjChkHeading.Location = New System.Drawing.Point(83, 51)
        Me.txtPrjChkHeading.MaxLength = 20
        Me.txtPrjChkHeading.Name = "txtPrjChkHeading"
        Me.txtPrjChkHeading.Size = New System.Drawing.Size(271, 22)
        Me.txtPrjChkHeading.TabIndex = 3
        '
        'lblPrjChkFieldNumber
        '
        Me.lblPrjChkFieldNumber.AutoSize = True
        Me.lblPrjChkFieldNumber.Location = New System.Drawing.Point(6, 24)
        Me.lblPrjChkFieldNumber.Name = "lblPrjChkFieldNumber"
        Me.lblPrjChkFieldNumber.Size = New System.Drawing.Size(35, 13)
        Me.lblPrjChkFieldNumber.TabIndex = 0
        Me.lblPrjChkFieldNumber.Text = "Field:"
        '
        'lblPrjChkHeading
        '
        Me.lblPrjChkHeading.AutoSize = True
        Me.lblPrjChkHeading.Location = New System.Drawing.Point(6, 54)
        Me.lblPrjChkHeading.Name = "lblPrjChkHeading"
        Me.lblPrjChkHeading.Size = New System.Drawing.Size(54, 13)
        Me.lblPrjChkHeading.TabIndex = 2
        Me.lblPrjChkHeading.Text = "Heading:"
        '
        'tsPrjChk
        '
        Me.tsPrjChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsPrjChk.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsPrjChk.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrjChkNew, Me.btnPrjChkEdit, Me.ToolStripSeparator9, Me.btnPrjChkDelete, Me.btnPrjChkSave, Me.btnPrjChkCancel})
        Me.tsPrjChk.Location = New System.Drawing.Point(3, 3)
        Me.tsPrjChk.Name = "tsPrjChk"
        Me.tsPrjChk.Size = New System.Drawing.Size(898, 25)
        Me.tsPrjChk.TabIndex = 10
        Me.tsPrjChk.Text = "ToolStrip1"
        '
        'btnPrjChkNew
        '
        Me.btnPrjChkNew.Image = My.Resources.Resources._New
        Me.btnPrjChkNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkNew.Name = "btnPrjChkNew"
        Me.btnPrjChkNew.Size = New System.Drawing.Size(51, 22)
        Me.btnPrjChkNew.Text = "New"
        '
        'btnPrjChkEdit
        '
        Me.btnPrjChkEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnPrjChkEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkEdit.Name = "btnPrjChkEdit"
        Me.btnPrjChkEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnPrjChkEdit.Text = "Edit"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrjChkDelete
        '
        Me.btnPrjChkDelete.Image = My.Resources.Resources.Delete
        Me.btnPrjChkDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkDelete.Name = "btnPrjChkDelete"
        Me.btnPrjChkDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnPrjChkDelete.Text = "Delete"
        '
        'btnPrjChkSave
        '
        Me.btnPrjChkSave.Image = My.Resources.Resources.Save
        Me.btnPrjChkSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkSave.Name = "btnPrjChkSave"
        Me.btnPrjChkSave.Size = New System.Drawing.Size(51, 22)
        Me.btnPrjChkSave.Text = "Save"
        Me.btnPrjChkSave.Visible = False
        '
        'btnPrjChkCancel
        '
        Me.btnPrjChkCancel.Image = My.Resources.Resources.Delete
        Me.btnPrjChkCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrjChkCancel.Name = "btnPrjChkCancel"
        Me.btnPrjChkCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnPrjChkCancel.Text = "Cancel"
        Me.btnPrjChkCancel.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.txtAutoRQ)
        Me.TabPage6.Controls.Add(Me.Label32)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.txtAutoPO)
        Me.TabPage6.Controls.Add(Me.txtAutoPI)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.txtAutoInvoices)
        Me.TabPage6.Controls.Add(Me.txtAutoQuotes)
        Me.TabPage6.Controls.Add(Me.txtAutoSO)
        Me.TabPage6.Controls.Add(Me.Label29)
        Me.TabPage6.Controls.Add(Me.Label28)
        Me.TabPage6.Controls.Add(Me.Label27)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Size = New System.Drawing.Size(912, 590)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Auto Notes"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(8, 338)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(79, 40)
        Me.Label75.TabIndex = 11
        Me.Label75.Text = "Purchase Requisitions:"
        '
        'txtAutoRQ
        '
        Me.txtAutoRQ.AcceptsReturn = True
        Me.txtAutoRQ.Location = New System.Drawing.Point(93, 338)
        Me.txtAutoRQ.MaxLength = 500
        Me.txtAutoRQ.Multiline = True
        Me.txtAutoRQ.Name = "txtAutoRQ"
        Me.txtAutoRQ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoRQ.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoRQ.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 275)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 40)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "Purchase Orders:"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 209)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 40)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Purchase Invoices:"
        '
        'txtAutoPO
        '
        Me.txtAutoPO.AcceptsReturn = True
        Me.txtAutoPO.Location = New System.Drawing.Point(93, 272)
        Me.txtAutoPO.MaxLength = 500
        Me.txtAutoPO.Multiline = True
        Me.txtAutoPO.Name = "txtAutoPO"
        Me.txtAutoPO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoPO.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoPO.TabIndex = 4
        '
        'txtAutoPI
        '
        Me.txtAutoPI.AcceptsReturn = True
        Me.txtAutoPI.Location = New System.Drawing.Point(93, 206)
        Me.txtAutoPI.MaxLength = 500
        Me.txtAutoPI.Multiline = True
        Me.txtAutoPI.Name = "txtAutoPI"
        Me.txtAutoPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoPI.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoPI.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label30.Location = New System.Drawing.Point(705, 413)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(156, 13)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "Appears on New Documents"
        '
        'txtAutoInvoices
        '
        Me.txtAutoInvoices.AcceptsReturn = True
        Me.txtAutoInvoices.Location = New System.Drawing.Point(93, 8)
        Me.txtAutoInvoices.MaxLength = 500
        Me.txtAutoInvoices.Multiline = True
        Me.txtAutoInvoices.Name = "txtAutoInvoices"
        Me.txtAutoInvoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoInvoices.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoInvoices.TabIndex = 0
        '
        'txtAutoQuotes
        '
        Me.txtAutoQuotes.AcceptsReturn = True
        Me.txtAutoQuotes.Location = New System.Drawing.Point(93, 140)
        Me.txtAutoQuotes.MaxLength = 500
        Me.txtAutoQuotes.Multiline = True
        Me.txtAutoQuotes.Name = "txtAutoQuotes"
        Me.txtAutoQuotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoQuotes.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoQuotes.TabIndex = 2
        '
        'txtAutoSO
        '
        Me.txtAutoSO.AcceptsReturn = True
        Me.txtAutoSO.Location = New System.Drawing.Point(93, 74)
        Me.txtAutoSO.MaxLength = 500
        Me.txtAutoSO.Multiline = True
        Me.txtAutoSO.Name = "txtAutoSO"
        Me.txtAutoSO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoSO.Size = New System.Drawing.Size(768, 60)
        Me.txtAutoSO.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 77)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Sales Orders:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 143)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Quotes:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 40)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Sales Invoices:"
        '
        'tpgOptional
        '
        Me.tpgOptional.Controls.Add(Me.GroupBox64)
        Me.tpgOptional.Controls.Add(Me.GroupBox26)
        Me.tpgOptional.Controls.Add(Me.GroupBox12)
        Me.tpgOptional.Controls.Add(Me.GroupBox9)
        Me.tpgOptional.Location = New System.Drawing.Point(4, 40)
        Me.tpgOptional.Name = "tpgOptional"
        Me.tpgOptional.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgOptional.Size = New System.Drawing.Size(912, 590)
        Me.tpgOptional.TabIndex = 6
        Me.tpgOptional.Text = "Optional"
        Me.tpgOptional.UseVisualStyleBackColor = True
        '
        'GroupBox64
        '
        Me.GroupBox64.Controls.Add(Me.chkFA12)
        Me.GroupBox64.Controls.Add(Me.chkFA11)
        Me.GroupBox64.Controls.Add(Me.chkFA10)
        Me.GroupBox64.Controls.Add(Me.chkFA9)
        Me.GroupBox64.Controls.Add(Me.chkFA8)
        Me.GroupBox64.Controls.Add(Me.chkFA7)
        Me.GroupBox64.Controls.Add(Me.chkFA6)
        Me.GroupBox64.Controls.Add(Me.chkFA5)
        Me.GroupBox64.Controls.Add(Me.chkFA4)
        Me.GroupBox64.Controls.Add(Me.chkFA3)
        Me.GroupBox64.Controls.Add(Me.chkFA2)
        Me.GroupBox64.Controls.Add(Me.chkFA1)
        Me.GroupBox64.Controls.Add(Me.txtFA12)
        Me.GroupBox64.Controls.Add(Me.txtFA7)
        Me.GroupBox64.Controls.Add(Me.Label134)
        Me.GroupBox64.Controls.Add(Me.Label136)
        Me.GroupBox64.Controls.Add(Me.txtFA11)
        Me.GroupBox64.Controls.Add(Me.Label137)
        Me.GroupBox64.Controls.Add(Me.Label138)
        Me.GroupBox64.Controls.Add(Me.txtFA8)
        Me.GroupBox64.Controls.Add(Me.txtFA10)
        Me.GroupBox64.Controls.Add(Me.Label139)
        Me.GroupBox64.Controls.Add(Me.Label140)
        Me.GroupBox64.Controls.Add(Me.txtFA9)
        Me.GroupBox64.Controls.Add(Me.txtFA6)
        Me.GroupBox64.Controls.Add(Me.txtFA1)
        Me.GroupBox64.Controls.Add(Me.Label141)
        Me.GroupBox64.Controls.Add(Me.Label142)
        Me.GroupBox64.Controls.Add(Me.txtFA5)
        Me.GroupBox64.Controls.Add(Me.Label143)
        Me.GroupBox64.Controls.Add(Me.Label145)
        Me.GroupBox64.Controls.Add(Me.txtFA2)
        Me.GroupBox64.Controls.Add(Me.txtFA4)
        Me.GroupBox64.Controls.Add(Me.Label147)
        Me.GroupBox64.Controls.Add(Me.Label148)
        Me.GroupBox64.Controls.Add(Me.txtFA3)
        Me.GroupBox64.Location = New System.Drawing.Point(8, 314)
        Me.GroupBox64.Name = "GroupBox64"
        Me.GroupBox64.Size = New System.Drawing.Size(853, 136)
        Me.GroupBox64.TabIndex = 3
        Me.GroupBox64.TabStop = False
        Me.GroupBox64.Text = "Fixed Asset Names:"
        '
        'chkFA12
        '
        Me.chkFA12.AutoSize = True
        Me.chkFA12.Enabled = False
        Me.chkFA12.Location = New System.Drawing.Point(760, 100)
        Me.chkFA12.Name = "chkFA12"
        Me.chkFA12.Size = New System.Drawing.Size(82, 17)
        Me.chkFA12.TabIndex = 35
        Me.chkFA12.Text = "Mandatory"
        Me.chkFA12.UseVisualStyleBackColor = True
        '
        'chkFA11
        '
        Me.chkFA11.AutoSize = True
        Me.chkFA11.Enabled = False
        Me.chkFA11.Location = New System.Drawing.Point(760, 74)
        Me.chkFA11.Name = "chkFA11"
        Me.chkFA11.Size = New System.Drawing.Size(82, 17)
        Me.chkFA11.TabIndex = 32
        Me.chkFA11.Text = "Mandatory"
        Me.chkFA11.UseVisualStyleBackColor = True
        '
        'chkFA10
        '
        Me.chkFA10.AutoSize = True
        Me.chkFA10.Enabled = False
        Me.chkFA10.Location = New System.Drawing.Point(760, 48)
        Me.chkFA10.Name = "chkFA10"
        Me.chkFA10.Size = New System.Drawing.Size(82, 17)
        Me.chkFA10.TabIndex = 29
        Me.chkFA10.Text = "Mandatory"
        Me.chkFA10.UseVisualStyleBackColor = True
        '
        'chkFA9
        '
        Me.chkFA9.AutoSize = True
        Me.chkFA9.Enabled = False
        Me.chkFA9.Location = New System.Drawing.Point(760, 22)
        Me.chkFA9.Name = "chkFA9"
        Me.chkFA9.Size = New System.Drawing.Size(82, 17)
        Me.chkFA9.TabIndex = 26
        Me.chkFA9.Text = "Mandatory"
        Me.chkFA9.UseVisualStyleBackColor = True
        '
        'chkFA8
        '
        Me.chkFA8.AutoSize = True
        Me.chkFA8.Enabled = False
        Me.chkFA8.Location = New System.Drawing.Point(456, 100)
        Me.chkFA8.Name = "chkFA8"
        Me.chkFA8.Size = New System.Drawing.Size(82, 17)
        Me.chkFA8.TabIndex = 23
        Me.chkFA8.Text = "Mandatory"
        Me.chkFA8.UseVisualStyleBackColor = True
        '
        'chkFA7
        '
        Me.chkFA7.AutoSize = True
        Me.chkFA7.Enabled = False
        Me.chkFA7.Location = New System.Drawing.Point(456, 74)
        Me.chkFA7.Name = "chkFA7"
        Me.chkFA7.Size = New System.Drawing.Size(82, 17)
        Me.chkFA7.TabIndex = 20
        Me.chkFA7.Text = "Mandatory"
        Me.chkFA7.UseVisualStyleBackColor = True
        '
        'chkFA6
        '
        Me.chkFA6.AutoSize = True
        Me.chkFA6.Enabled = False
        Me.chkFA6.Location = New System.Drawing.Point(456, 48)
        Me.chkFA6.Name = "chkFA6"
        Me.chkFA6.Size = New System.Drawing.Size(82, 17)
        Me.chkFA6.TabIndex = 17
        Me.chkFA6.Text = "Mandatory"
        Me.chkFA6.UseVisualStyleBackColor = True
        '
        'chkFA5
        '
        Me.chkFA5.AutoSize = True
        Me.chkFA5.Enabled = False
        Me.chkFA5.Location = New System.Drawing.Point(456, 22)
        Me.chkFA5.Name = "chkFA5"
        Me.chkFA5.Size = New System.Drawing.Size(82, 17)
        Me.chkFA5.TabIndex = 14
        Me.chkFA5.Text = "Mandatory"
        Me.chkFA5.UseVisualStyleBackColor = True
        '
        'chkFA4
        '
        Me.chkFA4.AutoSize = True
        Me.chkFA4.Enabled = False
        Me.chkFA4.Location = New System.Drawing.Point(163, 100)
        Me.chkFA4.Name = "chkFA4"
        Me.chkFA4.Size = New System.Drawing.Size(82, 17)
        Me.chkFA4.TabIndex = 11
        Me.chkFA4.Text = "Mandatory"
        Me.chkFA4.UseVisualStyleBackColor = True
        '
        'chkFA3
        '
        Me.chkFA3.AutoSize = True
        Me.chkFA3.Enabled = False
        Me.chkFA3.Location = New System.Drawing.Point(163, 74)
        Me.chkFA3.Name = "chkFA3"
        Me.chkFA3.Size = New System.Drawing.Size(82, 17)
        Me.chkFA3.TabIndex = 8
        Me.chkFA3.Text = "Mandatory"
        Me.chkFA3.UseVisualStyleBackColor = True
        '
        'chkFA2
        '
        Me.chkFA2.AutoSize = True
        Me.chkFA2.Enabled = False
        Me.chkFA2.Location = New System.Drawing.Point(163, 48)
        Me.chkFA2.Name = "chkFA2"
        Me.chkFA2.Size = New System.Drawing.Size(82, 17)
        Me.chkFA2.TabIndex = 5
        Me.chkFA2.Text = "Mandatory"
        Me.chkFA2.UseVisualStyleBackColor = True
        '
        'chkFA1
        '
        Me.chkFA1.AutoSize = True
        Me.chkFA1.Enabled = False
        Me.chkFA1.Location = New System.Drawing.Point(163, 22)
        Me.chkFA1.Name = "chkFA1"
        Me.chkFA1.Size = New System.Drawing.Size(82, 17)
        Me.chkFA1.TabIndex = 2
        Me.chkFA1.Text = "Mandatory"
        Me.chkFA1.UseVisualStyleBackColor = True
        '
        'txtFA12
        '
        Me.txtFA12.Location = New System.Drawing.Point(654, 98)
        Me.txtFA12.MaxLength = 20
        Me.txtFA12.Name = "txtFA12"
        Me.txtFA12.Size = New System.Drawing.Size(100, 22)
        Me.txtFA12.TabIndex = 34
        '
        'txtFA7
        '
        Me.txtFA7.Location = New System.Drawing.Point(350, 72)
        Me.txtFA7.MaxLength = 20
        Me.txtFA7.Name = "txtFA7"
        Me.txtFA7.Size = New System.Drawing.Size(100, 22)
        Me.txtFA7.TabIndex = 19
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(603, 101)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(50, 13)
        Me.Label134.TabIndex = 33
        Me.Label134.Text = "Field 12:"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(299, 75)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(44, 13)
        Me.Label136.TabIndex = 18
        Me.Label136.Text = "Field 7:"
        '
        'txtFA11
        '
        Me.txtFA11.Location = New System.Drawing.Point(654, 72)
        Me.txtFA11.MaxLength = 20
        Me.txtFA11.Name = "txtFA11"
        Me.txtFA11.Size = New System.Drawing.Size(100, 22)
        Me.txtFA11.TabIndex = 31
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(299, 101)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(44, 13)
        Me.Label137.TabIndex = 21
        Me.Label137.Text = "Field 8:"
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(603, 75)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(50, 13)
        Me.Label138.TabIndex = 30
        Me.Label138.Text = "Field 11:"
        '
        'txtFA8
        '
        Me.txtFA8.Location = New System.Drawing.Point(350, 98)
        Me.txtFA8.MaxLength = 20
        Me.txtFA8.Name = "txtFA8"
        Me.txtFA8.Size = New System.Drawing.Size(100, 22)
        Me.txtFA8.TabIndex = 22
        '
        'txtFA10
        '
        Me.txtFA10.Location = New System.Drawing.Point(654, 46)
        Me.txtFA10.MaxLength = 20
        Me.txtFA10.Name = "txtFA10"
        Me.txtFA10.Size = New System.Drawing.Size(100, 22)
        Me.txtFA10.TabIndex = 28
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(603, 23)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(44, 13)
        Me.Label139.TabIndex = 24
        Me.Label139.Text = "Field 9:"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(603, 49)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(50, 13)
        Me.Label140.TabIndex = 27
        Me.Label140.Text = "Field 10:"
        '
        'txtFA9
        '
        Me.txtFA9.Location = New System.Drawing.Point(654, 20)
        Me.txtFA9.MaxLength = 20
        Me.txtFA9.Name = "txtFA9"
        Me.txtFA9.Size = New System.Drawing.Size(100, 22)
        Me.txtFA9.TabIndex = 25
        '
        'txtFA6
        '
        Me.txtFA6.Location = New System.Drawing.Point(350, 46)
        Me.txtFA6.MaxLength = 20
        Me.txtFA6.Name = "txtFA6"
        Me.txtFA6.Size = New System.Drawing.Size(100, 22)
        Me.txtFA6.TabIndex = 16
        '
        'txtFA1
        '
        Me.txtFA1.Location = New System.Drawing.Point(57, 20)
        Me.txtFA1.MaxLength = 20
        Me.txtFA1.Name = "txtFA1"
        Me.txtFA1.Size = New System.Drawing.Size(100, 22)
        Me.txtFA1.TabIndex = 1
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(299, 49)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(44, 13)
        Me.Label141.TabIndex = 15
        Me.Label141.Text = "Field 6:"
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(6, 23)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(44, 13)
        Me.Label142.TabIndex = 0
        Me.Label142.Text = "Field 1:"
        '
        'txtFA5
        '
        Me.txtFA5.Location = New System.Drawing.Point(350, 20)
        Me.txtFA5.MaxLength = 20
        Me.txtFA5.Name = "txtFA5"
        Me.txtFA5.Size = New System.Drawing.Size(100, 22)
        Me.txtFA5.TabIndex = 13
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(6, 49)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(44, 13)
        Me.Label143.TabIndex = 3
        Me.Label143.Text = "Field 2:"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(299, 23)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(44, 13)
        Me.Label145.TabIndex = 12
        Me.Label145.Text = "Field 5:"
        '
        'txtFA2
        '
        Me.txtFA2.Location = New System.Drawing.Point(57, 46)
        Me.txtFA2.MaxLength = 20
        Me.txtFA2.Name = "txtFA2"
        Me.txtFA2.Size = New System.Drawing.Size(100, 22)
        Me.txtFA2.TabIndex = 4
        '
        'txtFA4
        '
        Me.txtFA4.Location = New System.Drawing.Point(57, 98)
        Me.txtFA4.MaxLength = 20
        Me.txtFA4.Name = "txtFA4"
        Me.txtFA4.Size = New System.Drawing.Size(100, 22)
        Me.txtFA4.TabIndex = 10
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(6, 75)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(44, 13)
        Me.Label147.TabIndex = 6
        Me.Label147.Text = "Field 3:"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(6, 101)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(44, 13)
        Me.Label148.TabIndex = 9
        Me.Label148.Text = "Field 4:"
        '
        'txtFA3
        '
        Me.txtFA3.Location = New System.Drawing.Point(57, 72)
        Me.txtFA3.MaxLength = 20
        Me.txtFA3.Name = "txtFA3"
        Me.txtFA3.Size = New System.Drawing.Size(100, 22)
        Me.txtFA3.TabIndex = 7
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.chkProj12)
        Me.GroupBox26.Controls.Add(Me.chkProj11)
        Me.GroupBox26.Controls.Add(Me.chkProj10)
        Me.GroupBox26.Controls.Add(Me.chkProj9)
        Me.GroupBox26.Controls.Add(Me.chkProj8)
        Me.GroupBox26.Controls.Add(Me.chkProj7)
        Me.GroupBox26.Controls.Add(Me.chkProj6)
        Me.GroupBox26.Controls.Add(Me.chkProj5)
        Me.GroupBox26.Controls.Add(Me.chkProj4)
        Me.GroupBox26.Controls.Add(Me.chkProj3)
        Me.GroupBox26.Controls.Add(Me.chkProj2)
        Me.GroupBox26.Controls.Add(Me.chkProj1)
        Me.GroupBox26.Controls.Add(Me.txtProj12)
        Me.GroupBox26.Controls.Add(Me.txtProj7)
        Me.GroupBox26.Controls.Add(Me.Label166)
        Me.GroupBox26.Controls.Add(Me.Label167)
        Me.GroupBox26.Controls.Add(Me.txtProj11)
        Me.GroupBox26.Controls.Add(Me.Label168)
        Me.GroupBox26.Controls.Add(Me.Label169)
        Me.GroupBox26.Controls.Add(Me.txtProj8)
        Me.GroupBox26.Controls.Add(Me.txtProj10)
        Me.GroupBox26.Controls.Add(Me.Label170)
        Me.GroupBox26.Controls.Add(Me.Label171)
        Me.GroupBox26.Controls.Add(Me.txtProj9)
        Me.GroupBox26.Controls.Add(Me.txtProj6)
        Me.GroupBox26.Controls.Add(Me.txtProj1)
        Me.GroupBox26.Controls.Add(Me.Label172)
        Me.GroupBox26.Controls.Add(Me.Label173)
        Me.GroupBox26.Controls.Add(Me.txtProj5)
        Me.GroupBox26.Controls.Add(Me.Label174)
        Me.GroupBox26.Controls.Add(Me.Label175)
        Me.GroupBox26.Controls.Add(Me.txtProj2)
        Me.GroupBox26.Controls.Add(Me.txtProj4)
        Me.GroupBox26.Controls.Add(Me.Label176)
        Me.GroupBox26.Controls.Add(Me.Label177)
        Me.GroupBox26.Controls.Add(Me.txtProj3)
        Me.GroupBox26.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(853, 136)
        Me.GroupBox26.TabIndex = 2
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Project Field Names:"
        '
        'chkProj12
        '
        Me.chkProj12.AutoSize = True
        Me.chkProj12.Enabled = False
        Me.chkProj12.Location = New System.Drawing.Point(760, 100)
        Me.chkProj12.Name = "chkProj12"
        Me.chkProj12.Size = New System.Drawing.Size(82, 17)
        Me.chkProj12.TabIndex = 35
        Me.chkProj12.Text = "Mandatory"
        Me.chkProj12.UseVisualStyleBackColor = True
        '
        'chkProj11
        '
        Me.chkProj11.AutoSize = True
        Me.chkProj11.Enabled = False
        Me.chkProj11.Location = New System.Drawing.Point(760, 74)
        Me.chkProj11.Name = "chkProj11"
        Me.chkProj11.Size = New System.Drawing.Size(82, 17)
        Me.chkProj11.TabIndex = 32
        Me.chkProj11.Text = "Mandatory"
    End Sub

End Class
End Namespace
