Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportSimply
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.chkGL = New System.Windows.Forms.CheckBox()
        Me.chkAccountSets = New System.Windows.Forms.CheckBox()
        Me.chkTaxCodes = New System.Windows.Forms.CheckBox()
        Me.chkPricelists = New System.Windows.Forms.CheckBox()
        Me.chkCustomers = New System.Windows.Forms.CheckBox()
        Me.chkVendors = New System.Windows.Forms.CheckBox()
        Me.chkInventory = New System.Windows.Forms.CheckBox()
        Me.chkLinkSets = New System.Windows.Forms.CheckBox()
        Me.lblCustomerTerm = New System.Windows.Forms.Label()
        Me.cboCustomerTerm = New System.Windows.Forms.ComboBox()
        Me.lblVendorTerm = New System.Windows.Forms.Label()
        Me.cboVendorTerm = New System.Windows.Forms.ComboBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.lblAcctSetInv = New System.Windows.Forms.Label()
        Me.cboAcctSetInv = New System.Windows.Forms.ComboBox()
        Me.lblAcctSetServ = New System.Windows.Forms.Label()
        Me.cboAcctSetServ = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(12, 15)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(110, 17)
        Me.lblLocation.TabIndex = 0
        Me.lblLocation.Text = "Simply Company File:"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(128, 12)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(300, 23)
        Me.txtLocation.TabIndex = 1
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(434, 10)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "Browse..."
        '
        'chkGL
        '
        Me.chkGL.Location = New System.Drawing.Point(12, 45)
        Me.chkGL.Name = "chkGL"
        Me.chkGL.Size = New System.Drawing.Size(200, 17)
        Me.chkGL.TabIndex = 3
        Me.chkGL.Text = "Chart of Accounts"
        '
        'chkAccountSets
        '
        Me.chkAccountSets.Location = New System.Drawing.Point(12, 68)
        Me.chkAccountSets.Name = "chkAccountSets"
        Me.chkAccountSets.Size = New System.Drawing.Size(200, 17)
        Me.chkAccountSets.TabIndex = 4
        Me.chkAccountSets.Text = "Account Sets"
        '
        'chkTaxCodes
        '
        Me.chkTaxCodes.Location = New System.Drawing.Point(12, 91)
        Me.chkTaxCodes.Name = "chkTaxCodes"
        Me.chkTaxCodes.Size = New System.Drawing.Size(200, 17)
        Me.chkTaxCodes.TabIndex = 5
        Me.chkTaxCodes.Text = "Tax Codes"
        '
        'chkPricelists
        '
        Me.chkPricelists.Location = New System.Drawing.Point(12, 114)
        Me.chkPricelists.Name = "chkPricelists"
        Me.chkPricelists.Size = New System.Drawing.Size(200, 17)
        Me.chkPricelists.TabIndex = 6
        Me.chkPricelists.Text = "Price Lists"
        '
        'chkCustomers
        '
        Me.chkCustomers.Location = New System.Drawing.Point(260, 45)
        Me.chkCustomers.Name = "chkCustomers"
        Me.chkCustomers.Size = New System.Drawing.Size(200, 17)
        Me.chkCustomers.TabIndex = 7
        Me.chkCustomers.Text = "Customers"
        '
        'chkVendors
        '
        Me.chkVendors.Location = New System.Drawing.Point(260, 68)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(200, 17)
        Me.chkVendors.TabIndex = 8
        Me.chkVendors.Text = "Vendors"
        '
        'chkInventory
        '
        Me.chkInventory.Location = New System.Drawing.Point(260, 91)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(200, 17)
        Me.chkInventory.TabIndex = 9
        Me.chkInventory.Text = "Inventory and Services"
        '
        'chkLinkSets
        '
        Me.chkLinkSets.Location = New System.Drawing.Point(260, 114)
        Me.chkLinkSets.Name = "chkLinkSets"
        Me.chkLinkSets.Size = New System.Drawing.Size(200, 17)
        Me.chkLinkSets.TabIndex = 10
        Me.chkLinkSets.Text = "Link Account Sets"
        '
        'lblCustomerTerm
        '
        Me.lblCustomerTerm.Location = New System.Drawing.Point(12, 150)
        Me.lblCustomerTerm.Name = "lblCustomerTerm"
        Me.lblCustomerTerm.Size = New System.Drawing.Size(110, 17)
        Me.lblCustomerTerm.TabIndex = 11
        Me.lblCustomerTerm.Text = "Customer Term:"
        '
        'cboCustomerTerm
        '
        Me.cboCustomerTerm.Location = New System.Drawing.Point(128, 147)
        Me.cboCustomerTerm.Name = "cboCustomerTerm"
        Me.cboCustomerTerm.Size = New System.Drawing.Size(200, 23)
        Me.cboCustomerTerm.TabIndex = 12
        Me.cboCustomerTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblVendorTerm
        '
        Me.lblVendorTerm.Location = New System.Drawing.Point(12, 177)
        Me.lblVendorTerm.Name = "lblVendorTerm"
        Me.lblVendorTerm.Size = New System.Drawing.Size(110, 17)
        Me.lblVendorTerm.TabIndex = 13
        Me.lblVendorTerm.Text = "Vendor Term:"
        '
        'cboVendorTerm
        '
        Me.cboVendorTerm.Location = New System.Drawing.Point(128, 174)
        Me.cboVendorTerm.Name = "cboVendorTerm"
        Me.cboVendorTerm.Size = New System.Drawing.Size(200, 23)
        Me.cboVendorTerm.TabIndex = 14
        Me.cboVendorTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblCategory
        '
        Me.lblCategory.Location = New System.Drawing.Point(12, 204)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(110, 17)
        Me.lblCategory.TabIndex = 15
        Me.lblCategory.Text = "Category:"
        '
        'cboCategory
        '
        Me.cboCategory.Location = New System.Drawing.Point(128, 201)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(200, 23)
        Me.cboCategory.TabIndex = 16
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblAcctSetInv
        '
        Me.lblAcctSetInv.Location = New System.Drawing.Point(12, 231)
        Me.lblAcctSetInv.Name = "lblAcctSetInv"
        Me.lblAcctSetInv.Size = New System.Drawing.Size(110, 17)
        Me.lblAcctSetInv.TabIndex = 17
        Me.lblAcctSetInv.Text = "Inventory Account Set:"
        '
        'cboAcctSetInv
        '
        Me.cboAcctSetInv.Location = New System.Drawing.Point(128, 228)
        Me.cboAcctSetInv.Name = "cboAcctSetInv"
        Me.cboAcctSetInv.Size = New System.Drawing.Size(200, 23)
        Me.cboAcctSetInv.TabIndex = 18
        Me.cboAcctSetInv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblAcctSetServ
        '
        Me.lblAcctSetServ.Location = New System.Drawing.Point(12, 258)
        Me.lblAcctSetServ.Name = "lblAcctSetServ"
        Me.lblAcctSetServ.Size = New System.Drawing.Size(110, 17)
        Me.lblAcctSetServ.TabIndex = 19
        Me.lblAcctSetServ.Text = "Service Account Set:"
        '
        'cboAcctSetServ
        '
        Me.cboAcctSetServ.Location = New System.Drawing.Point(128, 255)
        Me.cboAcctSetServ.Name = "cboAcctSetServ"
        Me.cboAcctSetServ.Size = New System.Drawing.Size(200, 23)
        Me.cboAcctSetServ.TabIndex = 20
        Me.cboAcctSetServ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(353, 290)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 21
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(434, 290)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 22
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmImportSimply
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(521, 325)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.chkGL)
        Me.Controls.Add(Me.chkAccountSets)
        Me.Controls.Add(Me.chkTaxCodes)
        Me.Controls.Add(Me.chkPricelists)
        Me.Controls.Add(Me.chkCustomers)
        Me.Controls.Add(Me.chkVendors)
        Me.Controls.Add(Me.chkInventory)
        Me.Controls.Add(Me.chkLinkSets)
        Me.Controls.Add(Me.lblCustomerTerm)
        Me.Controls.Add(Me.cboCustomerTerm)
        Me.Controls.Add(Me.lblVendorTerm)
        Me.Controls.Add(Me.cboVendorTerm)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.lblAcctSetInv)
        Me.Controls.Add(Me.cboAcctSetInv)
        Me.Controls.Add(Me.lblAcctSetServ)
        Me.Controls.Add(Me.cboAcctSetServ)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportSimply"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import ACCPAC Simply"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents chkGL As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountSets As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPricelists As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
    Friend WithEvents chkLinkSets As System.Windows.Forms.CheckBox
    Friend WithEvents lblCustomerTerm As System.Windows.Forms.Label
    Friend WithEvents cboCustomerTerm As System.Windows.Forms.ComboBox
    Friend WithEvents lblVendorTerm As System.Windows.Forms.Label
    Friend WithEvents cboVendorTerm As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblAcctSetInv As System.Windows.Forms.Label
    Friend WithEvents cboAcctSetInv As System.Windows.Forms.ComboBox
    Friend WithEvents lblAcctSetServ As System.Windows.Forms.Label
    Friend WithEvents cboAcctSetServ As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
