Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorPrice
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblLookup = New System.Windows.Forms.Label()
        Me.txtCurrName = New System.Windows.Forms.TextBox()
        Me.txtCurrency = New System.Windows.Forms.TextBox()
        Me.lblVendCurry = New System.Windows.Forms.Label()
        Me.gbxVendItemDetails = New System.Windows.Forms.GroupBox()
        Me.lblIDLabel = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.chkPreferred = New System.Windows.Forms.CheckBox()
        Me.lblPreferred = New System.Windows.Forms.Label()
        Me.cmdExchange = New System.Windows.Forms.Button()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.nudDiscountPerc = New System.Windows.Forms.NumericUpDown()
        Me.lblDiscountPerc = New System.Windows.Forms.Label()
        Me.nudWarrantyDays = New System.Windows.Forms.NumericUpDown()
        Me.lblWarrantyDays = New System.Windows.Forms.Label()
        Me.txtVendItemCode = New System.Windows.Forms.TextBox()
        Me.txtVendItemDesc = New System.Windows.Forms.TextBox()
        Me.lblVendItemDesc = New System.Windows.Forms.Label()
        Me.lblVendItemCode = New System.Windows.Forms.Label()
        Me.nudEstLandedCost = New System.Windows.Forms.NumericUpDown()
        Me.lblEstLC = New System.Windows.Forms.Label()
        Me.nudAdditionalCostFactor = New System.Windows.Forms.NumericUpDown()
        Me.lblLCFactor = New System.Windows.Forms.Label()
        Me.nudLocalPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblLocalPrice = New System.Windows.Forms.Label()
        Me.nudVendorPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblVendPrice = New System.Windows.Forms.Label()
        Me.cmdLookup = New System.Windows.Forms.Button()
        Me.lblReqInvOrVend = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxVendItemDetails.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWarrantyDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEstLandedCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAdditionalCostFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLocalPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudVendorPrice, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(375, 332)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(97, 40)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(215, 22)
        Me.txtDescription.TabIndex = 3
        Me.txtDescription.TabStop = False
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(97, 14)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.ReadOnly = True
        Me.txtNumber.Size = New System.Drawing.Size(215, 22)
        Me.txtNumber.TabIndex = 2
        Me.txtNumber.TabStop = False
        '
        'lblLookup
        '
        Me.lblLookup.AutoSize = True
        Me.lblLookup.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLookup.Location = New System.Drawing.Point(28, 17)
        Me.lblLookup.Name = "lblLookup"
        Me.lblLookup.Size = New System.Drawing.Size(32, 13)
        Me.lblLookup.TabIndex = 0
        Me.lblLookup.Text = "Item:"
        '
        'txtCurrName
        '
        Me.txtCurrName.Location = New System.Drawing.Point(206, 81)
        Me.txtCurrName.Name = "txtCurrName"
        Me.txtCurrName.ReadOnly = True
        Me.txtCurrName.Size = New System.Drawing.Size(184, 22)
        Me.txtCurrName.TabIndex = 8
        Me.txtCurrName.TabStop = False
        '
        'txtCurrency
        '
        Me.txtCurrency.Location = New System.Drawing.Point(162, 81)
        Me.txtCurrency.Name = "txtCurrency"
        Me.txtCurrency.ReadOnly = True
        Me.txtCurrency.Size = New System.Drawing.Size(38, 22)
        Me.txtCurrency.TabIndex = 7
        Me.txtCurrency.TabStop = False
        '
        'lblVendCurry
        '
        Me.lblVendCurry.AutoSize = True
        Me.lblVendCurry.Location = New System.Drawing.Point(6, 84)
        Me.lblVendCurry.Name = "lblVendCurry"
        Me.lblVendCurry.Size = New System.Drawing.Size(99, 13)
        Me.lblVendCurry.TabIndex = 6
        Me.lblVendCurry.Text = "#Vend# Currency:"
        '
        'gbxVendItemDetails
        '
        Me.gbxVendItemDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbxVendItemDetails.Controls.Add(Me.lblIDLabel)
        Me.gbxVendItemDetails.Controls.Add(Me.lblID)
        Me.gbxVendItemDetails.Controls.Add(Me.chkPreferred)
        Me.gbxVendItemDetails.Controls.Add(Me.lblPreferred)
        Me.gbxVendItemDetails.Controls.Add(Me.cmdExchange)
        Me.gbxVendItemDetails.Controls.Add(Me.lblExchange)
        Me.gbxVendItemDetails.Controls.Add(Me.nudExchange)
        Me.gbxVendItemDetails.Controls.Add(Me.nudDiscountPerc)
        Me.gbxVendItemDetails.Controls.Add(Me.lblDiscountPerc)
        Me.gbxVendItemDetails.Controls.Add(Me.nudWarrantyDays)
        Me.gbxVendItemDetails.Controls.Add(Me.lblWarrantyDays)
        Me.gbxVendItemDetails.Controls.Add(Me.txtVendItemCode)
        Me.gbxVendItemDetails.Controls.Add(Me.lblVendCurry)
        Me.gbxVendItemDetails.Controls.Add(Me.txtCurrName)
        Me.gbxVendItemDetails.Controls.Add(Me.txtVendItemDesc)
        Me.gbxVendItemDetails.Controls.Add(Me.txtCurrency)
        Me.gbxVendItemDetails.Controls.Add(Me.lblVendItemDesc)
        Me.gbxVendItemDetails.Controls.Add(Me.lblVendItemCode)
        Me.gbxVendItemDetails.Controls.Add(Me.nudEstLandedCost)
        Me.gbxVendItemDetails.Controls.Add(Me.lblEstLC)
        Me.gbxVendItemDetails.Controls.Add(Me.nudAdditionalCostFactor)
        Me.gbxVendItemDetails.Controls.Add(Me.lblLCFactor)
        Me.gbxVendItemDetails.Controls.Add(Me.nudLocalPrice)
        Me.gbxVendItemDetails.Controls.Add(Me.lblLocalPrice)
        Me.gbxVendItemDetails.Controls.Add(Me.nudVendorPrice)
        Me.gbxVendItemDetails.Controls.Add(Me.lblVendPrice)
        Me.gbxVendItemDetails.Location = New System.Drawing.Point(12, 66)
        Me.gbxVendItemDetails.Name = "gbxVendItemDetails"
        Me.gbxVendItemDetails.Size = New System.Drawing.Size(509, 260)
        Me.gbxVendItemDetails.TabIndex = 6
        Me.gbxVendItemDetails.TabStop = False
        Me.gbxVendItemDetails.Text = "#Vend# Item Details"
        '
        'lblIDLabel
        '
        Me.lblIDLabel.AutoSize = True
        Me.lblIDLabel.Location = New System.Drawing.Point(241, 234)
        Me.lblIDLabel.Name = "lblIDLabel"
        Me.lblIDLabel.Size = New System.Drawing.Size(21, 13)
        Me.lblIDLabel.TabIndex = 28
        Me.lblIDLabel.Text = "ID:"
        Me.lblIDLabel.Visible = False
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(371, 233)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(13, 13)
        Me.lblID.TabIndex = 29
        Me.lblID.Text = "0"
        Me.lblID.Visible = False
        '
        'chkPreferred
        '
        Me.chkPreferred.AutoSize = True
        Me.chkPreferred.Location = New System.Drawing.Point(139, 237)
        Me.chkPreferred.Name = "chkPreferred"
        Me.chkPreferred.Size = New System.Drawing.Size(15, 14)
        Me.chkPreferred.TabIndex = 27
        Me.chkPreferred.UseVisualStyleBackColor = True
        '
        'lblPreferred
        '
        Me.lblPreferred.AutoSize = True
        Me.lblPreferred.Location = New System.Drawing.Point(6, 237)
        Me.lblPreferred.Name = "lblPreferred"
        Me.lblPreferred.Size = New System.Drawing.Size(57, 13)
        Me.lblPreferred.TabIndex = 26
        Me.lblPreferred.Text = "Preferred:"
        '
        'cmdExchange
        '
        Me.cmdExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExchange.Image = My.Resources.Resources.Refresh
        Me.cmdExchange.Location = New System.Drawing.Point(473, 151)
        Me.cmdExchange.Name = "cmdExchange"
        Me.cmdExchange.Size = New System.Drawing.Size(30, 21)
        Me.cmdExchange.TabIndex = 16
        Me.cmdExchange.UseVisualStyleBackColor = True
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(241, 155)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 14
        Me.lblExchange.Text = "Exchange:"
        '
        'nudExchange
        '
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Location = New System.Drawing.Point(374, 153)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(93, 22)
        Me.nudExchange.TabIndex = 15
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudDiscountPerc
        '
        Me.nudDiscountPerc.DecimalPlaces = 2
        Me.nudDiscountPerc.Location = New System.Drawing.Point(374, 181)
        Me.nudDiscountPerc.Name = "nudDiscountPerc"
        Me.nudDiscountPerc.Size = New System.Drawing.Size(93, 22)
        Me.nudDiscountPerc.TabIndex = 21
        Me.nudDiscountPerc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscountPerc.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblDiscountPerc
        '
        Me.lblDiscountPerc.AutoSize = True
        Me.lblDiscountPerc.Location = New System.Drawing.Point(241, 183)
        Me.lblDiscountPerc.Name = "lblDiscountPerc"
        Me.lblDiscountPerc.Size = New System.Drawing.Size(68, 13)
        Me.lblDiscountPerc.TabIndex = 20
        Me.lblDiscountPerc.Text = "Discount %:"
        '
        'nudWarrantyDays
        '
        Me.nudWarrantyDays.Location = New System.Drawing.Point(139, 121)
        Me.nudWarrantyDays.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudWarrantyDays.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudWarrantyDays.Name = "nudWarrantyDays"
        Me.nudWarrantyDays.Size = New System.Drawing.Size(96, 22)
        Me.nudWarrantyDays.TabIndex = 10
        Me.nudWarrantyDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWarrantyDays.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblWarrantyDays
        '
        Me.lblWarrantyDays.AutoSize = True
        Me.lblWarrantyDays.Location = New System.Drawing.Point(6, 123)
        Me.lblWarrantyDays.Name = "lblWarrantyDays"
        Me.lblWarrantyDays.Size = New System.Drawing.Size(84, 13)
        Me.lblWarrantyDays.TabIndex = 9
        Me.lblWarrantyDays.Text = "Warranty Days:"
        '
        'txtVendItemCode
        '
        Me.txtVendItemCode.Location = New System.Drawing.Point(162, 21)
        Me.txtVendItemCode.MaxLength = 50
        Me.txtVendItemCode.Name = "txtVendItemCode"
        Me.txtVendItemCode.Size = New System.Drawing.Size(319, 22)
        Me.txtVendItemCode.TabIndex = 2
        '
        'txtVendItemDesc
        '
        Me.txtVendItemDesc.Location = New System.Drawing.Point(162, 53)
        Me.txtVendItemDesc.MaxLength = 500
        Me.txtVendItemDesc.Name = "txtVendItemDesc"
        Me.txtVendItemDesc.Size = New System.Drawing.Size(319, 22)
        Me.txtVendItemDesc.TabIndex = 5
        '
        'lblVendItemDesc
        '
        Me.lblVendItemDesc.AutoSize = True
        Me.lblVendItemDesc.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendItemDesc.Location = New System.Drawing.Point(6, 56)
        Me.lblVendItemDesc.Name = "lblVendItemDesc"
        Me.lblVendItemDesc.Size = New System.Drawing.Size(138, 13)
        Me.lblVendItemDesc.TabIndex = 3
        Me.lblVendItemDesc.Text = "#Vend# Item Description:"
        '
        'lblVendItemCode
        '
        Me.lblVendItemCode.AutoSize = True
        Me.lblVendItemCode.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendItemCode.Location = New System.Drawing.Point(6, 30)
        Me.lblVendItemCode.Name = "lblVendItemCode"
        Me.lblVendItemCode.Size = New System.Drawing.Size(106, 13)
        Me.lblVendItemCode.TabIndex = 0
        Me.lblVendItemCode.Text = "#Vend# Item Code:"
        '
        'nudEstLandedCost
        '
        Me.nudEstLandedCost.DecimalPlaces = 2
        Me.nudEstLandedCost.Enabled = False
        Me.nudEstLandedCost.Location = New System.Drawing.Point(374, 209)
        Me.nudEstLandedCost.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudEstLandedCost.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudEstLandedCost.Name = "nudEstLandedCost"
        Me.nudEstLandedCost.ReadOnly = True
        Me.nudEstLandedCost.Size = New System.Drawing.Size(93, 22)
        Me.nudEstLandedCost.TabIndex = 25
        Me.nudEstLandedCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEstLandedCost.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblEstLC
        '
        Me.lblEstLC.AutoSize = True
        Me.lblEstLC.Location = New System.Drawing.Point(241, 211)
        Me.lblEstLC.Name = "lblEstLC"
        Me.lblEstLC.Size = New System.Drawing.Size(127, 13)
        Me.lblEstLC.TabIndex = 24
        Me.lblEstLC.Text = "Estimated Landed Cost:"
        '
        'nudAdditionalCostFactor
        '
        Me.nudAdditionalCostFactor.DecimalPlaces = 2
        Me.nudAdditionalCostFactor.Location = New System.Drawing.Point(139, 209)
        Me.nudAdditionalCostFactor.Name = "nudAdditionalCostFactor"
        Me.nudAdditionalCostFactor.Size = New System.Drawing.Size(96, 22)
        Me.nudAdditionalCostFactor.TabIndex = 23
        Me.nudAdditionalCostFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAdditionalCostFactor.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblLCFactor
        '
        Me.lblLCFactor.AutoSize = True
        Me.lblLCFactor.Location = New System.Drawing.Point(6, 211)
        Me.lblLCFactor.Name = "lblLCFactor"
        Me.lblLCFactor.Size = New System.Drawing.Size(121, 13)
        Me.lblLCFactor.TabIndex = 22
        Me.lblLCFactor.Text = "Landed Cost Factor %:"
        '
        'nudLocalPrice
        '
        Me.nudLocalPrice.DecimalPlaces = 2
        Me.nudLocalPrice.Location = New System.Drawing.Point(139, 181)
        Me.nudLocalPrice.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudLocalPrice.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudLocalPrice.Name = "nudLocalPrice"
        Me.nudLocalPrice.Size = New System.Drawing.Size(96, 22)
        Me.nudLocalPrice.TabIndex = 19
        Me.nudLocalPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLocalPrice.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblLocalPrice
        '
        Me.lblLocalPrice.AutoSize = True
        Me.lblLocalPrice.Location = New System.Drawing.Point(6, 183)
        Me.lblLocalPrice.Name = "lblLocalPrice"
        Me.lblLocalPrice.Size = New System.Drawing.Size(63, 13)
        Me.lblLocalPrice.TabIndex = 17
        Me.lblLocalPrice.Text = "Local Price:"
        '
        'nudVendorPrice
        '
        Me.nudVendorPrice.DecimalPlaces = 2
        Me.nudVendorPrice.Location = New System.Drawing.Point(139, 153)
        Me.nudVendorPrice.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVendorPrice.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVendorPrice.Name = "nudVendorPrice"
        Me.nudVendorPrice.Size = New System.Drawing.Size(96, 22)
        Me.nudVendorPrice.TabIndex = 13
        Me.nudVendorPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVendorPrice.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblVendPrice
        '
        Me.lblVendPrice.AutoSize = True
        Me.lblVendPrice.Location = New System.Drawing.Point(6, 155)
        Me.lblVendPrice.Name = "lblVendPrice"
        Me.lblVendPrice.Size = New System.Drawing.Size(78, 13)
        Me.lblVendPrice.TabIndex = 11
        Me.lblVendPrice.Text = "#Vend# Price:"
        '
        'cmdLookup
        '
        Me.cmdLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLookup.Location = New System.Drawing.Point(318, 13)
        Me.cmdLookup.Name = "cmdLookup"
        Me.cmdLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdLookup.TabIndex = 4
        Me.cmdLookup.UseVisualStyleBackColor = True
        '
        'lblReqInvOrVend
        '
        Me.lblReqInvOrVend.AutoSize = True
        Me.lblReqInvOrVend.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReqInvOrVend.ForeColor = System.Drawing.Color.Red
        Me.lblReqInvOrVend.Location = New System.Drawing.Point(79, 9)
        Me.lblReqInvOrVend.Name = "lblReqInvOrVend"
        Me.lblReqInvOrVend.Size = New System.Drawing.Size(12, 13)
        Me.lblReqInvOrVend.TabIndex = 1
        Me.lblReqInvOrVend.Text = "*"
        Me.lblReqInvOrVend.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.AutoSize = True
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(459, 11)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(62, 13)
        Me.lblRequired.TabIndex = 5
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.Visible = False
        '
        'frmVendorPrice
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(533, 368)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.lblReqInvOrVend)
        Me.Controls.Add(Me.gbxVendItemDetails)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.cmdLookup)
        Me.Controls.Add(Me.lblLookup)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmVendorPrice"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "#Vend# Price"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxVendItemDetails.ResumeLayout(False)
        Me.gbxVendItemDetails.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscountPerc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWarrantyDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEstLandedCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAdditionalCostFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLocalPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudVendorPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents OK_Button As System.Windows.Forms.Button
    Public WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cmdLookup As System.Windows.Forms.Button
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblLookup As System.Windows.Forms.Label
    Friend WithEvents txtCurrName As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrency As System.Windows.Forms.TextBox
    Friend WithEvents lblVendCurry As System.Windows.Forms.Label
    Friend WithEvents gbxVendItemDetails As System.Windows.Forms.GroupBox
    Friend WithEvents nudVendorPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVendPrice As System.Windows.Forms.Label
    Friend WithEvents nudAdditionalCostFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLCFactor As System.Windows.Forms.Label
    Friend WithEvents nudLocalPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLocalPrice As System.Windows.Forms.Label
    Friend WithEvents nudEstLandedCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEstLC As System.Windows.Forms.Label
    Friend WithEvents txtVendItemCode As System.Windows.Forms.TextBox
    Friend WithEvents txtVendItemDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblVendItemDesc As System.Windows.Forms.Label
    Friend WithEvents lblVendItemCode As System.Windows.Forms.Label
    Friend WithEvents nudWarrantyDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWarrantyDays As System.Windows.Forms.Label
    Friend WithEvents nudDiscountPerc As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscountPerc As System.Windows.Forms.Label
    Friend WithEvents cmdExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPreferred As System.Windows.Forms.CheckBox
    Friend WithEvents lblPreferred As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblIDLabel As System.Windows.Forms.Label
    Friend WithEvents lblReqInvOrVend As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
End Class
End Namespace
