Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesBulkRFQSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchasesBulkRFQSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optAllVend = New System.Windows.Forms.RadioButton()
        Me.optSelectedVend = New System.Windows.Forms.RadioButton()
        Me.txtSearchVend = New System.Windows.Forms.TextBox()
        Me.optSearchVend = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllVend = New System.Windows.Forms.Button()
        Me.lvwVendors = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(563, 371)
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optAllVend)
        Me.GroupBox3.Controls.Add(Me.optSelectedVend)
        Me.GroupBox3.Controls.Add(Me.txtSearchVend)
        Me.GroupBox3.Controls.Add(Me.optSearchVend)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(336, 73)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Vend#s"
        '
        'optAllVend
        '
        Me.optAllVend.AutoSize = True
        Me.optAllVend.Location = New System.Drawing.Point(16, 19)
        Me.optAllVend.Name = "optAllVend"
        Me.optAllVend.Size = New System.Drawing.Size(83, 17)
        Me.optAllVend.TabIndex = 0
        Me.optAllVend.TabStop = True
        Me.optAllVend.Text = "All #Vend#s"
        Me.optAllVend.UseVisualStyleBackColor = True
        '
        'optSelectedVend
        '
        Me.optSelectedVend.AutoSize = True
        Me.optSelectedVend.Location = New System.Drawing.Point(122, 19)
        Me.optSelectedVend.Name = "optSelectedVend"
        Me.optSelectedVend.Size = New System.Drawing.Size(114, 17)
        Me.optSelectedVend.TabIndex = 1
        Me.optSelectedVend.TabStop = True
        Me.optSelectedVend.Text = "Selected #Vend#s"
        Me.optSelectedVend.UseVisualStyleBackColor = True
        '
        'txtSearchVend
        '
        Me.txtSearchVend.Enabled = False
        Me.txtSearchVend.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchVend.Name = "txtSearchVend"
        Me.txtSearchVend.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchVend.TabIndex = 3
        '
        'optSearchVend
        '
        Me.optSearchVend.AutoSize = True
        Me.optSearchVend.Location = New System.Drawing.Point(16, 42)
        Me.optSearchVend.Name = "optSearchVend"
        Me.optSearchVend.Size = New System.Drawing.Size(62, 17)
        Me.optSearchVend.TabIndex = 2
        Me.optSearchVend.TabStop = True
        Me.optSearchVend.Text = "Search:"
        Me.optSearchVend.UseVisualStyleBackColor = True
        '
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(354, 374)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 5
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = True
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(354, 93)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(354, 268)
        Me.lvwItems.TabIndex = 3
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 122
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 200
        '
        'cmdSelectAllVend
        '
        Me.cmdSelectAllVend.Location = New System.Drawing.Point(12, 374)
        Me.cmdSelectAllVend.Name = "cmdSelectAllVend"
        Me.cmdSelectAllVend.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllVend.TabIndex = 4
        Me.cmdSelectAllVend.Text = "Select All"
        Me.cmdSelectAllVend.UseVisualStyleBackColor = True
        '
        'lvwVendors
        '
        Me.lvwVendors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader1})
        Me.lvwVendors.FullRowSelect = True
        Me.lvwVendors.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwVendors.HideSelection = False
        Me.lvwVendors.Location = New System.Drawing.Point(12, 93)
        Me.lvwVendors.Name = "lvwVendors"
        Me.lvwVendors.Size = New System.Drawing.Size(336, 268)
        Me.lvwVendors.TabIndex = 2
        Me.lvwVendors.UseCompatibleStateImageBehavior = False
        Me.lvwVendors.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Number"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 210
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optItem)
        Me.GroupBox2.Controls.Add(Me.optAllItems)
        Me.GroupBox2.Controls.Add(Me.optService)
        Me.GroupBox2.Location = New System.Drawing.Point(354, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(354, 73)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Items"
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(16, 19)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(45, 17)
        Me.optItem.TabIndex = 0
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(106, 19)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(36, 17)
        Me.optAllItems.TabIndex = 2
        Me.optAllItems.Text = "All"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(16, 42)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(61, 17)
        Me.optService.TabIndex = 1
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = True
        '
        'frmPurchasesBulkRFQSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(721, 409)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.cmdSelectAllVend)
        Me.Controls.Add(Me.lvwVendors)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchasesBulkRFQSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bulk Request For Quotations"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedVend As System.Windows.Forms.RadioButton
    Friend WithEvents optAllVend As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchVend As System.Windows.Forms.TextBox
    Friend WithEvents optSearchVend As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllVend As System.Windows.Forms.Button
    Friend WithEvents lvwVendors As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton

End Class
End Namespace
