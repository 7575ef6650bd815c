Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTaxCode
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.lblAllowedIn = New System.Windows.Forms.Label()
        Me.cboAllowedIn = New System.Windows.Forms.ComboBox()
        Me.chkVendors = New System.Windows.Forms.CheckBox()
        Me.chkCustomers = New System.Windows.Forms.CheckBox()
        Me.chkPayments = New System.Windows.Forms.CheckBox()
        Me.chkReceipts = New System.Windows.Forms.CheckBox()
        Me.lvwTaxInCode = New System.Windows.Forms.ListView()
        Me.cboTaxName = New System.Windows.Forms.ComboBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.txtRate = New System.Windows.Forms.TextBox()
        Me.chkIncluded = New System.Windows.Forms.CheckBox()
        Me.chkRefundable = New System.Windows.Forms.CheckBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.clhTax = New System.Windows.Forms.ColumnHeader()
        Me.clhStatus = New System.Windows.Forms.ColumnHeader()
        Me.clhRate = New System.Windows.Forms.ColumnHeader()
        Me.clhIncluded = New System.Windows.Forms.ColumnHeader()
        Me.clhRefundable = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(12, 15)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(80, 13)
        Me.lblCode.TabIndex = 0
        Me.lblCode.Text = "Tax Code:"
        '
        'txtCode
        '
        Me.txtCode.MaxLength = 100
        Me.txtCode.Location = New System.Drawing.Point(100, 12)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(120, 20)
        Me.txtCode.TabIndex = 1
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 41)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(80, 13)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = "Description:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(100, 38)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(300, 20)
        Me.txtDesc.TabIndex = 3
        '
        'lblAllowedIn
        '
        Me.lblAllowedIn.AutoSize = True
        Me.lblAllowedIn.Location = New System.Drawing.Point(12, 67)
        Me.lblAllowedIn.Name = "lblAllowedIn"
        Me.lblAllowedIn.Size = New System.Drawing.Size(80, 13)
        Me.lblAllowedIn.TabIndex = 4
        Me.lblAllowedIn.Text = "Allowed In:"
        '
        'cboAllowedIn
        '
        Me.cboAllowedIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllowedIn.Items.AddRange(New Object() {"All Journals", "Sales Journals", "Purchases Journals"})
        Me.cboAllowedIn.Location = New System.Drawing.Point(100, 64)
        Me.cboAllowedIn.Name = "cboAllowedIn"
        Me.cboAllowedIn.Size = New System.Drawing.Size(160, 21)
        Me.cboAllowedIn.TabIndex = 5
        '
        'chkVendors
        '
        Me.chkVendors.AutoSize = True
        Me.chkVendors.Location = New System.Drawing.Point(12, 94)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(190, 17)
        Me.chkVendors.TabIndex = 6
        Me.chkVendors.Text = "Default for Vendors"
        '
        'chkCustomers
        '
        Me.chkCustomers.AutoSize = True
        Me.chkCustomers.Location = New System.Drawing.Point(210, 94)
        Me.chkCustomers.Name = "chkCustomers"
        Me.chkCustomers.Size = New System.Drawing.Size(190, 17)
        Me.chkCustomers.TabIndex = 7
        Me.chkCustomers.Text = "Default for Customers"
        '
        'chkPayments
        '
        Me.chkPayments.AutoSize = True
        Me.chkPayments.Location = New System.Drawing.Point(12, 117)
        Me.chkPayments.Name = "chkPayments"
        Me.chkPayments.Size = New System.Drawing.Size(190, 17)
        Me.chkPayments.TabIndex = 8
        Me.chkPayments.Text = "Default for Payment Journals"
        '
        'chkReceipts
        '
        Me.chkReceipts.AutoSize = True
        Me.chkReceipts.Location = New System.Drawing.Point(210, 117)
        Me.chkReceipts.Name = "chkReceipts"
        Me.chkReceipts.Size = New System.Drawing.Size(190, 17)
        Me.chkReceipts.TabIndex = 9
        Me.chkReceipts.Text = "Default for Receipt Journals"
        '
        'lvwTaxInCode
        '
        Me.lvwTaxInCode.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhTax, Me.clhStatus, Me.clhRate, Me.clhIncluded, Me.clhRefundable})
        Me.lvwTaxInCode.FullRowSelect = True
        Me.lvwTaxInCode.HideSelection = False
        Me.lvwTaxInCode.MultiSelect = False
        Me.lvwTaxInCode.UseCompatibleStateImageBehavior = False
        Me.lvwTaxInCode.View = System.Windows.Forms.View.Details
        Me.lvwTaxInCode.Location = New System.Drawing.Point(12, 144)
        Me.lvwTaxInCode.Name = "lvwTaxInCode"
        Me.lvwTaxInCode.Size = New System.Drawing.Size(388, 130)
        Me.lvwTaxInCode.TabIndex = 10
        '
        'cboTaxName
        '
        Me.cboTaxName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxName.Location = New System.Drawing.Point(12, 282)
        Me.cboTaxName.Name = "cboTaxName"
        Me.cboTaxName.Size = New System.Drawing.Size(120, 21)
        Me.cboTaxName.TabIndex = 11
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Items.AddRange(New Object() {"Taxable", "Exempt", "Non-Taxable"})
        Me.cboStatus.Location = New System.Drawing.Point(138, 282)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(90, 21)
        Me.cboStatus.TabIndex = 12
        '
        'txtRate
        '
        Me.txtRate.Text = "0"
        Me.txtRate.Location = New System.Drawing.Point(234, 282)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(50, 20)
        Me.txtRate.TabIndex = 13
        '
        'chkIncluded
        '
        Me.chkIncluded.AutoSize = True
        Me.chkIncluded.Location = New System.Drawing.Point(290, 284)
        Me.chkIncluded.Name = "chkIncluded"
        Me.chkIncluded.Size = New System.Drawing.Size(70, 17)
        Me.chkIncluded.TabIndex = 14
        Me.chkIncluded.Text = "Included"
        '
        'chkRefundable
        '
        Me.chkRefundable.AutoSize = True
        Me.chkRefundable.Location = New System.Drawing.Point(12, 309)
        Me.chkRefundable.Name = "chkRefundable"
        Me.chkRefundable.Size = New System.Drawing.Size(90, 17)
        Me.chkRefundable.TabIndex = 15
        Me.chkRefundable.Text = "Refundable"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(244, 306)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 16
        Me.cmdAdd.Text = "Add"
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(325, 306)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemove.TabIndex = 17
        Me.cmdRemove.Text = "Remove"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(244, 340)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 18
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(325, 340)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 19
        Me.Cancel_Button.Text = "Cancel"
        '
        'clhTax
        '
        Me.clhTax.Text = "Tax"
        Me.clhTax.Width = 110
        '
        'clhStatus
        '
        Me.clhStatus.Text = "Status"
        Me.clhStatus.Width = 80
        '
        'clhRate
        '
        Me.clhRate.Text = "Rate"
        Me.clhRate.Width = 60
        '
        'clhIncluded
        '
        Me.clhIncluded.Text = "Included"
        Me.clhIncluded.Width = 60
        '
        'clhRefundable
        '
        Me.clhRefundable.Text = "Refundable"
        Me.clhRefundable.Width = 70
        '
        'frmTaxCode
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(412, 375)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.lblAllowedIn)
        Me.Controls.Add(Me.cboAllowedIn)
        Me.Controls.Add(Me.chkVendors)
        Me.Controls.Add(Me.chkCustomers)
        Me.Controls.Add(Me.chkPayments)
        Me.Controls.Add(Me.chkReceipts)
        Me.Controls.Add(Me.lvwTaxInCode)
        Me.Controls.Add(Me.cboTaxName)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.chkIncluded)
        Me.Controls.Add(Me.chkRefundable)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxCode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblAllowedIn As System.Windows.Forms.Label
    Friend WithEvents cboAllowedIn As System.Windows.Forms.ComboBox
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkPayments As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceipts As System.Windows.Forms.CheckBox
    Friend WithEvents lvwTaxInCode As System.Windows.Forms.ListView
    Friend WithEvents cboTaxName As System.Windows.Forms.ComboBox
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents chkIncluded As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefundable As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents clhTax As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhIncluded As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhRefundable As System.Windows.Forms.ColumnHeader
End Class
End Namespace
