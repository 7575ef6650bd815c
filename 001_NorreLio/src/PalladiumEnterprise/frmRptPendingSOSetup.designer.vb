Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptPendingSOSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptPendingSOSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtIBTOrders = New System.Windows.Forms.RadioButton()
        Me.rbtCustomerOrders = New System.Windows.Forms.RadioButton()
        Me.rbtAllOrders = New System.Windows.Forms.RadioButton()
        Me.grpLocations = New System.Windows.Forms.GroupBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.rbtSearch = New System.Windows.Forms.RadioButton()
        Me.rbtAll = New System.Windows.Forms.RadioButton()
        Me.rbtShippingStore = New System.Windows.Forms.RadioButton()
        Me.lblOrderOption = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpLocations.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(236, 423)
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
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 424)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 2
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(12, 234)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(366, 172)
        Me.lvwNames.TabIndex = 1
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 255
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDetail)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = True
        Me.optDetail.Location = New System.Drawing.Point(93, 19)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Location = New System.Drawing.Point(16, 19)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtIBTOrders)
        Me.GroupBox2.Controls.Add(Me.rbtCustomerOrders)
        Me.GroupBox2.Controls.Add(Me.rbtAllOrders)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(366, 53)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Orders"
        '
        'rbtIBTOrders
        '
        Me.rbtIBTOrders.AutoSize = True
        Me.rbtIBTOrders.Location = New System.Drawing.Point(248, 22)
        Me.rbtIBTOrders.Name = "rbtIBTOrders"
        Me.rbtIBTOrders.Size = New System.Drawing.Size(78, 17)
        Me.rbtIBTOrders.TabIndex = 2
        Me.rbtIBTOrders.TabStop = True
        Me.rbtIBTOrders.Text = "IBT Orders"
        Me.rbtIBTOrders.UseVisualStyleBackColor = True
        '
        'rbtCustomerOrders
        '
        Me.rbtCustomerOrders.AutoSize = True
        Me.rbtCustomerOrders.Location = New System.Drawing.Point(120, 22)
        Me.rbtCustomerOrders.Name = "rbtCustomerOrders"
        Me.rbtCustomerOrders.Size = New System.Drawing.Size(112, 17)
        Me.rbtCustomerOrders.TabIndex = 1
        Me.rbtCustomerOrders.TabStop = True
        Me.rbtCustomerOrders.Text = "Customer Orders"
        Me.rbtCustomerOrders.UseVisualStyleBackColor = True
        '
        'rbtAllOrders
        '
        Me.rbtAllOrders.AutoSize = True
        Me.rbtAllOrders.Location = New System.Drawing.Point(16, 22)
        Me.rbtAllOrders.Name = "rbtAllOrders"
        Me.rbtAllOrders.Size = New System.Drawing.Size(76, 17)
        Me.rbtAllOrders.TabIndex = 0
        Me.rbtAllOrders.TabStop = True
        Me.rbtAllOrders.Text = "All Orders"
        Me.rbtAllOrders.UseVisualStyleBackColor = True
        '
        'grpLocations
        '
        Me.grpLocations.Controls.Add(Me.txtSearch)
        Me.grpLocations.Controls.Add(Me.rbtSearch)
        Me.grpLocations.Controls.Add(Me.rbtAll)
        Me.grpLocations.Controls.Add(Me.rbtShippingStore)
        Me.grpLocations.Location = New System.Drawing.Point(12, 119)
        Me.grpLocations.Name = "grpLocations"
        Me.grpLocations.Size = New System.Drawing.Size(366, 84)
        Me.grpLocations.TabIndex = 15
        Me.grpLocations.TabStop = False
        Me.grpLocations.Text = "Filter Locations"
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(85, 52)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 14
        '
        'rbtSearch
        '
        Me.rbtSearch.AutoSize = True
        Me.rbtSearch.Location = New System.Drawing.Point(20, 52)
        Me.rbtSearch.Name = "rbtSearch"
        Me.rbtSearch.Size = New System.Drawing.Size(62, 17)
        Me.rbtSearch.TabIndex = 15
        Me.rbtSearch.TabStop = True
        Me.rbtSearch.Text = "Search:"
        Me.rbtSearch.UseVisualStyleBackColor = True
        '
        'rbtAll
        '
        Me.rbtAll.AutoSize = True
        Me.rbtAll.Location = New System.Drawing.Point(20, 21)
        Me.rbtAll.Name = "rbtAll"
        Me.rbtAll.Size = New System.Drawing.Size(90, 17)
        Me.rbtAll.TabIndex = 13
        Me.rbtAll.TabStop = True
        Me.rbtAll.Text = "All Locations"
        Me.rbtAll.UseVisualStyleBackColor = True
        '
        'rbtShippingStore
        '
        Me.rbtShippingStore.AutoSize = True
        Me.rbtShippingStore.Location = New System.Drawing.Point(120, 21)
        Me.rbtShippingStore.Name = "rbtShippingStore"
        Me.rbtShippingStore.Size = New System.Drawing.Size(120, 17)
        Me.rbtShippingStore.TabIndex = 12
        Me.rbtShippingStore.TabStop = True
        Me.rbtShippingStore.Text = "Selected Locations"
        Me.rbtShippingStore.UseVisualStyleBackColor = True
        '
        'lblOrderOption
        '
        Me.lblOrderOption.AutoSize = True
        Me.lblOrderOption.Location = New System.Drawing.Point(14, 211)
        Me.lblOrderOption.Name = "lblOrderOption"
        Me.lblOrderOption.Size = New System.Drawing.Size(0, 13)
        Me.lblOrderOption.TabIndex = 16
        '
        'frmRptPendingSOSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(394, 464)
        Me.Controls.Add(Me.lblOrderOption)
        Me.Controls.Add(Me.grpLocations)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptPendingSOSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Sales Orders"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpLocations.ResumeLayout(False)
        Me.grpLocations.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtCustomerOrders As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAllOrders As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIBTOrders As System.Windows.Forms.RadioButton
    Friend WithEvents grpLocations As System.Windows.Forms.GroupBox
    Friend WithEvents rbtAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbtShippingStore As System.Windows.Forms.RadioButton
    Friend WithEvents lblOrderOption As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents rbtSearch As System.Windows.Forms.RadioButton
End Class
End Namespace
