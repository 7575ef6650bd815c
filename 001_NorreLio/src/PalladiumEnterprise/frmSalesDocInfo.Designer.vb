Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesDocInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesDocInfo))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSendStatement = New System.Windows.Forms.Label
        Me.chkAttachedPODs = New System.Windows.Forms.CheckBox
        Me.cboEmail = New System.Windows.Forms.ComboBox
        Me.btnEmail = New System.Windows.Forms.Button
        Me.txtCustName = New System.Windows.Forms.TextBox
        Me.txtCustNumber = New System.Windows.Forms.TextBox
        Me.lblCust = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.flxSalesDocs = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flxSalesDocsAdv = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnCollapseExpand = New System.Windows.Forms.ToolStripButton
        Me.Panel1.SuspendLayout()
        CType(Me.flxSalesDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxSalesDocsAdv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblSendStatement)
        Me.Panel1.Controls.Add(Me.chkAttachedPODs)
        Me.Panel1.Controls.Add(Me.cboEmail)
        Me.Panel1.Controls.Add(Me.btnEmail)
        Me.Panel1.Controls.Add(Me.txtCustName)
        Me.Panel1.Controls.Add(Me.txtCustNumber)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel1.Size = New System.Drawing.Size(1101, 54)
        Me.Panel1.TabIndex = 0
        '
        'lblSendStatement
        '
        Me.lblSendStatement.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSendStatement.AutoSize = True
        Me.lblSendStatement.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendStatement.Location = New System.Drawing.Point(757, 8)
        Me.lblSendStatement.Name = "lblSendStatement"
        Me.lblSendStatement.Size = New System.Drawing.Size(96, 13)
        Me.lblSendStatement.TabIndex = 26
        Me.lblSendStatement.Text = "Send Statements:"
        '
        'chkAttachedPODs
        '
        Me.chkAttachedPODs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAttachedPODs.AutoSize = True
        Me.chkAttachedPODs.Location = New System.Drawing.Point(859, 31)
        Me.chkAttachedPODs.Name = "chkAttachedPODs"
        Me.chkAttachedPODs.Size = New System.Drawing.Size(90, 17)
        Me.chkAttachedPODs.TabIndex = 2
        Me.chkAttachedPODs.Text = "Attach PODs"
        Me.chkAttachedPODs.UseVisualStyleBackColor = True
        '
        'cboEmail
        '
        Me.cboEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEmail.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboEmail.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmail.FormattingEnabled = True
        Me.cboEmail.Items.AddRange(New Object() {"All Invoices", "Overdue Invoices"})
        Me.cboEmail.Location = New System.Drawing.Point(859, 4)
        Me.cboEmail.Name = "cboEmail"
        Me.cboEmail.Size = New System.Drawing.Size(164, 21)
        Me.cboEmail.TabIndex = 0
        '
        'btnEmail
        '
        Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmail.Image = My.Resources.Resources.Email
        Me.btnEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEmail.Location = New System.Drawing.Point(1029, 3)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(60, 23)
        Me.btnEmail.TabIndex = 1
        Me.btnEmail.Text = "Email"
        Me.btnEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmail.UseVisualStyleBackColor = True
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(68, 27)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(175, 22)
        Me.txtCustName.TabIndex = 4
        Me.txtCustName.TabStop = False
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(68, 4)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(175, 22)
        Me.txtCustNumber.TabIndex = 3
        Me.txtCustNumber.TabStop = False
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCust.Location = New System.Drawing.Point(3, 8)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 5
        Me.lblCust.Text = "#Cust#:"
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(0, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1101, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Double Click Item To View Document"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'flxSalesDocs
        '
        Me.flxSalesDocs.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSalesDocs.AllowEditing = False
        Me.flxSalesDocs.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSalesDocs.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSalesDocs.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxSalesDocs.ColumnInfo = resources.GetString("flxSalesDocs.ColumnInfo")
        Me.flxSalesDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSalesDocs.ExtendLastCol = True
        Me.flxSalesDocs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxSalesDocs.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSalesDocs.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxSalesDocs.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSalesDocs.Location = New System.Drawing.Point(0, 79)
        Me.flxSalesDocs.Name = "flxSalesDocs"
        Me.flxSalesDocs.Rows.Count = 1
        Me.flxSalesDocs.Rows.DefaultSize = 21
        Me.flxSalesDocs.Size = New System.Drawing.Size(1101, 592)
        Me.flxSalesDocs.StyleInfo = resources.GetString("flxSalesDocs.StyleInfo")
        Me.flxSalesDocs.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.flxSalesDocs.TabIndex = 1
        Me.flxSalesDocs.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxSalesDocsAdv
        '
        Me.flxSalesDocsAdv.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSalesDocsAdv.AllowEditing = False
        Me.flxSalesDocsAdv.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSalesDocsAdv.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSalesDocsAdv.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxSalesDocsAdv.ColumnInfo = resources.GetString("flxSalesDocsAdv.ColumnInfo")
        Me.flxSalesDocsAdv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSalesDocsAdv.ExtendLastCol = True
        Me.flxSalesDocsAdv.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSalesDocsAdv.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxSalesDocsAdv.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSalesDocsAdv.Location = New System.Drawing.Point(0, 79)
        Me.flxSalesDocsAdv.Name = "flxSalesDocsAdv"
        Me.flxSalesDocsAdv.Rows.Count = 1
        Me.flxSalesDocsAdv.Rows.DefaultSize = 21
        Me.flxSalesDocsAdv.Size = New System.Drawing.Size(1101, 592)
        Me.flxSalesDocsAdv.StyleInfo = resources.GetString("flxSalesDocsAdv.StyleInfo")
        Me.flxSalesDocsAdv.TabIndex = 2
        Me.flxSalesDocsAdv.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCollapseExpand})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1101, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnCollapseExpand
        '
        Me.btnCollapseExpand.Image = My.Resources.Resources.Tree_View
        Me.btnCollapseExpand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCollapseExpand.Name = "btnCollapseExpand"
        Me.btnCollapseExpand.Size = New System.Drawing.Size(82, 22)
        Me.btnCollapseExpand.Text = "Expand All"
        '
        'frmSalesDocInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1101, 671)
        Me.Controls.Add(Me.flxSalesDocsAdv)
        Me.Controls.Add(Me.flxSalesDocs)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesDocInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Overdue Invoices"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.flxSalesDocs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxSalesDocsAdv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents flxSalesDocs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents flxSalesDocsAdv As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCollapseExpand As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents cboEmail As System.Windows.Forms.ComboBox
    Friend WithEvents chkAttachedPODs As System.Windows.Forms.CheckBox
    Friend WithEvents lblSendStatement As System.Windows.Forms.Label

End Class
End Namespace
