Namespace NorreLio.PalladiumEnterprise
Partial Class frmPOSSales
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSSales))
        Dim VirtualKeyboardColorTable1 As DevComponents.DotNetBar.Keyboard.VirtualKeyboardColorTable = New DevComponents.DotNetBar.Keyboard.VirtualKeyboardColorTable()
        Dim FlatStyleRenderer1 As DevComponents.DotNetBar.Keyboard.FlatStyleRenderer = New DevComponents.DotNetBar.Keyboard.FlatStyleRenderer()
        Me.flxSales = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblCreditInfo = New System.Windows.Forms.Label()
        Me.lblChange = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblReturn = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInputDescription = New System.Windows.Forms.Label()
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.txtVATNo = New System.Windows.Forms.TextBox()
        Me.lblVATNo = New System.Windows.Forms.Label()
        Me.lblCNReason = New System.Windows.Forms.Label()
        Me.cboCNReason = New System.Windows.Forms.ComboBox()
        Me.txtPOSReference = New System.Windows.Forms.TextBox()
        Me.lblPOSRef = New System.Windows.Forms.Label()
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.kbNumPad = New DevComponents.DotNetBar.Keyboard.KeyboardControl()
        Me.lblChangeHeader = New System.Windows.Forms.Label()
        Me.lblTotalHeader = New System.Windows.Forms.Label()
        Me.cmdPriceCheck = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnConvertQuote = New System.Windows.Forms.Button()
        Me.cmdCloseDay = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdLock = New System.Windows.Forms.Button()
        Me.btnConvertOrder = New System.Windows.Forms.Button()
        Me.cmdVoid = New System.Windows.Forms.Button()
        Me.cmdRemoveItem = New System.Windows.Forms.Button()
        Me.cmdDiscount = New System.Windows.Forms.Button()
        Me.cmdReturns = New System.Windows.Forms.Button()
        Me.chkQuote = New System.Windows.Forms.CheckBox()
        Me.cmdRecord = New System.Windows.Forms.Button()
        Me.chkOrder = New System.Windows.Forms.CheckBox()
        Me.cmdQty = New System.Windows.Forms.Button()
        Me.chkInvoice = New System.Windows.Forms.CheckBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblShortcuts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCashier = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDrawer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslDocNumber = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TouchKeyboard1 = New DevComponents.DotNetBar.Keyboard.TouchKeyboard()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdProcessReturn = New System.Windows.Forms.Button()
        Me.btnEditBuyoutCost = New System.Windows.Forms.Button()
        Me.btnAccountPayment = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'flxSales
        '
        Me.flxSales.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSales.AllowEditing = False
        Me.flxSales.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSales.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Static]
        Me.flxSales.ColumnInfo = resources.GetString("flxSales.ColumnInfo")
        Me.flxSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSales.ExtendLastCol = True
        Me.flxSales.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxSales.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.flxSales.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSales.Location = New System.Drawing.Point(0, 0)
        Me.flxSales.Name = "flxSales"
        Me.flxSales.Rows.Count = 2
        Me.flxSales.Rows.DefaultSize = 28
        Me.flxSales.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.flxSales.Size = New System.Drawing.Size(834, 439)
        Me.flxSales.StyleInfo = resources.GetString("flxSales.StyleInfo")
        Me.flxSales.TabIndex = 1
        Me.flxSales.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'lblCreditInfo
        '
        Me.lblCreditInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreditInfo.AutoSize = True
        Me.lblCreditInfo.Location = New System.Drawing.Point(6, 208)
        Me.lblCreditInfo.Name = "lblCreditInfo"
        Me.lblCreditInfo.Size = New System.Drawing.Size(36, 13)
        Me.lblCreditInfo.TabIndex = 8
        Me.lblCreditInfo.Text = "Terms"
        '
        'lblChange
        '
        Me.lblChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChange.BackColor = System.Drawing.SystemColors.Window
        Me.lblChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChange.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChange.ForeColor = System.Drawing.Color.Green
        Me.lblChange.Location = New System.Drawing.Point(9, 153)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(356, 44)
        Me.lblChange.TabIndex = 5
        Me.lblChange.Text = "0.00"
        Me.lblChange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblTotal.Location = New System.Drawing.Point(9, 55)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(356, 52)
        Me.lblTotal.TabIndex = 4
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReturn
        '
        Me.lblReturn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReturn.AutoSize = True
        Me.lblReturn.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturn.ForeColor = System.Drawing.Color.Red
        Me.lblReturn.Location = New System.Drawing.Point(278, 340)
        Me.lblReturn.Name = "lblReturn"
        Me.lblReturn.Size = New System.Drawing.Size(87, 25)
        Me.lblReturn.TabIndex = 3
        Me.lblReturn.Text = "REFUND"
        Me.lblReturn.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lblInputDescription)
        Me.Panel2.Controls.Add(Me.txtInput)
        Me.Panel2.Controls.Add(Me.txtVATNo)
        Me.Panel2.Controls.Add(Me.lblVATNo)
        Me.Panel2.Controls.Add(Me.lblCNReason)
        Me.Panel2.Controls.Add(Me.cboCNReason)
        Me.Panel2.Controls.Add(Me.lblCreditInfo)
        Me.Panel2.Controls.Add(Me.txtPOSReference)
        Me.Panel2.Controls.Add(Me.lblTotal)
        Me.Panel2.Controls.Add(Me.lblChange)
        Me.Panel2.Controls.Add(Me.lblPOSRef)
        Me.Panel2.Controls.Add(Me.cboSalesPerson)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.lblReturn)
        Me.Panel2.Controls.Add(Me.kbNumPad)
        Me.Panel2.Controls.Add(Me.lblChangeHeader)
        Me.Panel2.Controls.Add(Me.lblTotalHeader)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(377, 753)
        Me.Panel2.TabIndex = 2
        '
        'lblInputDescription
        '
        Me.lblInputDescription.AutoSize = True
        Me.lblInputDescription.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputDescription.ForeColor = System.Drawing.Color.Red
        Me.lblInputDescription.Location = New System.Drawing.Point(6, 345)
        Me.lblInputDescription.Name = "lblInputDescription"
        Me.lblInputDescription.Size = New System.Drawing.Size(131, 20)
        Me.lblInputDescription.TabIndex = 25
        Me.lblInputDescription.Text = "Input Description"
        '
        'txtInput
        '
        Me.txtInput.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput.Location = New System.Drawing.Point(9, 368)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(356, 35)
        Me.txtInput.TabIndex = 24
        '
        'txtVATNo
        '
        Me.txtVATNo.Enabled = False
        Me.txtVATNo.Location = New System.Drawing.Point(107, 310)
        Me.txtVATNo.Name = "txtVATNo"
        Me.TouchKeyboard1.SetShowTouchKeyboard(Me.txtVATNo, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.Floating)
        Me.txtVATNo.Size = New System.Drawing.Size(166, 22)
        Me.txtVATNo.TabIndex = 23
        '
        'lblVATNo
        '
        Me.lblVATNo.AutoSize = True
        Me.lblVATNo.Location = New System.Drawing.Point(6, 313)
        Me.lblVATNo.Name = "lblVATNo"
        Me.lblVATNo.Size = New System.Drawing.Size(47, 13)
        Me.lblVATNo.TabIndex = 22
        Me.lblVATNo.Text = "VAT No:"
        '
        'lblCNReason
        '
        Me.lblCNReason.AutoSize = True
        Me.lblCNReason.Location = New System.Drawing.Point(6, 286)
        Me.lblCNReason.Name = "lblCNReason"
        Me.lblCNReason.Size = New System.Drawing.Size(82, 13)
        Me.lblCNReason.TabIndex = 18
        Me.lblCNReason.Text = "Credit Reason:"
        Me.lblCNReason.Visible = False
        '
        'cboCNReason
        '
        Me.cboCNReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCNReason.FormattingEnabled = True
        Me.cboCNReason.Location = New System.Drawing.Point(107, 283)
        Me.cboCNReason.MaxDropDownItems = 20
        Me.cboCNReason.Name = "cboCNReason"
        Me.cboCNReason.Size = New System.Drawing.Size(166, 21)
        Me.cboCNReason.TabIndex = 17
        Me.cboCNReason.Visible = False
        '
        'txtPOSReference
        '
        Me.txtPOSReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPOSReference.Location = New System.Drawing.Point(107, 255)
        Me.txtPOSReference.Name = "txtPOSReference"
        Me.TouchKeyboard1.SetShowTouchKeyboard(Me.txtPOSReference, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.Floating)
        Me.txtPOSReference.Size = New System.Drawing.Size(199, 22)
        Me.txtPOSReference.TabIndex = 1
        '
        'lblPOSRef
        '
        Me.lblPOSRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPOSRef.AutoSize = True
        Me.lblPOSRef.Location = New System.Drawing.Point(6, 258)
        Me.lblPOSRef.Name = "lblPOSRef"
        Me.lblPOSRef.Size = New System.Drawing.Size(71, 13)
        Me.lblPOSRef.TabIndex = 14
        Me.lblPOSRef.Text = "Reference #:"
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSalesPerson.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSalesPerson.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(107, 227)
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(258, 21)
        Me.cboSalesPerson.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 230)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Sales Person:"
        '
        'kbNumPad
        '
        Me.kbNumPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.kbNumPad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.kbNumPad.CaptionHeight = 0
        VirtualKeyboardColorTable1.BackgroundColor = System.Drawing.Color.Black
        VirtualKeyboardColorTable1.DarkKeysColor = System.Drawing.Color.FromArgb(CType(CType(29, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(33, Byte), Integer))
        VirtualKeyboardColorTable1.DownKeysColor = System.Drawing.Color.White
        VirtualKeyboardColorTable1.DownTextColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        VirtualKeyboardColorTable1.KeysColor = System.Drawing.Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(55, Byte), Integer))
        VirtualKeyboardColorTable1.LightKeysColor = System.Drawing.Color.FromArgb(CType(CType(69, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(76, Byte), Integer))
        VirtualKeyboardColorTable1.PressedKeysColor = System.Drawing.Color.FromArgb(CType(CType(16, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(81, Byte), Integer))
        VirtualKeyboardColorTable1.TextColor = System.Drawing.Color.White
        VirtualKeyboardColorTable1.ToggleTextColor = System.Drawing.Color.Green
        VirtualKeyboardColorTable1.TopBarTextColor = System.Drawing.Color.White
        Me.kbNumPad.ColorTable = VirtualKeyboardColorTable1
        Me.kbNumPad.IsTopBarVisible = False
        Me.kbNumPad.Location = New System.Drawing.Point(9, 409)
        Me.kbNumPad.Name = "kbNumPad"
        FlatStyleRenderer1.ColorTable = VirtualKeyboardColorTable1
        FlatStyleRenderer1.ForceAntiAlias = False
        Me.kbNumPad.Renderer = FlatStyleRenderer1
        Me.kbNumPad.Size = New System.Drawing.Size(356, 356)
        Me.kbNumPad.TabIndex = 16
        '
        'lblChangeHeader
        '
        Me.lblChangeHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChangeHeader.BackColor = System.Drawing.SystemColors.Window
        Me.lblChangeHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeHeader.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeHeader.ForeColor = System.Drawing.Color.Green
        Me.lblChangeHeader.Location = New System.Drawing.Point(9, 110)
        Me.lblChangeHeader.Name = "lblChangeHeader"
        Me.lblChangeHeader.Size = New System.Drawing.Size(356, 44)
        Me.lblChangeHeader.TabIndex = 26
        Me.lblChangeHeader.Text = "Change:"
        Me.lblChangeHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotalHeader
        '
        Me.lblTotalHeader.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalHeader.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotalHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalHeader.Font = New System.Drawing.Font("Segoe UI", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalHeader.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalHeader.Location = New System.Drawing.Point(9, 4)
        Me.lblTotalHeader.Name = "lblTotalHeader"
        Me.lblTotalHeader.Size = New System.Drawing.Size(356, 52)
        Me.lblTotalHeader.TabIndex = 27
        Me.lblTotalHeader.Text = "Total:"
        Me.lblTotalHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdPriceCheck
        '
        Me.cmdPriceCheck.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPriceCheck.ImageIndex = 5
        Me.cmdPriceCheck.ImageList = Me.ImageList1
        Me.cmdPriceCheck.Location = New System.Drawing.Point(366, 69)
        Me.cmdPriceCheck.Name = "cmdPriceCheck"
        Me.cmdPriceCheck.Size = New System.Drawing.Size(115, 59)
        Me.cmdPriceCheck.TabIndex = 9
        Me.cmdPriceCheck.Text = "F10: Price/Stock Check"
        Me.cmdPriceCheck.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPriceCheck.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Invoice.png")
        Me.ImageList1.Images.SetKeyName(1, "Medical_Invoice.png")
        Me.ImageList1.Images.SetKeyName(2, "Transaction.png")
        Me.ImageList1.Images.SetKeyName(3, "Medical_Invoice_Add.png")
        Me.ImageList1.Images.SetKeyName(4, "Transaction Add.png")
        Me.ImageList1.Images.SetKeyName(5, "Package Open Information.png")
        Me.ImageList1.Images.SetKeyName(6, "Money_USD_Singles_Progress.png")
        '
        'btnConvertQuote
        '
        Me.btnConvertQuote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConvertQuote.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConvertQuote.ImageIndex = 4
        Me.btnConvertQuote.ImageList = Me.ImageList1
        Me.btnConvertQuote.Location = New System.Drawing.Point(487, 3)
        Me.btnConvertQuote.Name = "btnConvertQuote"
        Me.btnConvertQuote.Size = New System.Drawing.Size(115, 60)
        Me.btnConvertQuote.TabIndex = 4
        Me.btnConvertQuote.Text = "Convert Quote"
        Me.btnConvertQuote.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConvertQuote.UseVisualStyleBackColor = True
        '
        'cmdCloseDay
        '
        Me.cmdCloseDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseDay.Image = CType(resources.GetObject("cmdCloseDay.Image"), System.Drawing.Image)
        Me.cmdCloseDay.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCloseDay.Location = New System.Drawing.Point(245, 69)
        Me.cmdCloseDay.Name = "cmdCloseDay"
        Me.cmdCloseDay.Size = New System.Drawing.Size(115, 60)
        Me.cmdCloseDay.TabIndex = 8
        Me.cmdCloseDay.Text = "F9: Cash Out Close Day"
        Me.cmdCloseDay.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCloseDay.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClose.Location = New System.Drawing.Point(124, 69)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(115, 60)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "F8: Finish Session"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdLock
        '
        Me.cmdLock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLock.Image = CType(resources.GetObject("cmdLock.Image"), System.Drawing.Image)
        Me.cmdLock.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLock.Location = New System.Drawing.Point(3, 69)
        Me.cmdLock.Name = "cmdLock"
        Me.cmdLock.Size = New System.Drawing.Size(115, 60)
        Me.cmdLock.TabIndex = 6
        Me.cmdLock.Text = "F7: Lock Station"
        Me.cmdLock.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLock.UseVisualStyleBackColor = True
        '
        'btnConvertOrder
        '
        Me.btnConvertOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConvertOrder.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConvertOrder.ImageIndex = 3
        Me.btnConvertOrder.ImageList = Me.ImageList1
        Me.btnConvertOrder.Location = New System.Drawing.Point(366, 3)
        Me.btnConvertOrder.Name = "btnConvertOrder"
        Me.btnConvertOrder.Size = New System.Drawing.Size(115, 60)
        Me.btnConvertOrder.TabIndex = 3
        Me.btnConvertOrder.Text = "Convert Order"
        Me.btnConvertOrder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConvertOrder.UseVisualStyleBackColor = True
        '
        'cmdVoid
        '
        Me.cmdVoid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoid.Image = CType(resources.GetObject("cmdVoid.Image"), System.Drawing.Image)
        Me.cmdVoid.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdVoid.Location = New System.Drawing.Point(487, 3)
        Me.cmdVoid.Name = "cmdVoid"
        Me.cmdVoid.Size = New System.Drawing.Size(115, 60)
        Me.cmdVoid.TabIndex = 4
        Me.cmdVoid.Text = "F5: Void Sale - Clear"
        Me.cmdVoid.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVoid.UseVisualStyleBackColor = True
        '
        'cmdRemoveItem
        '
        Me.cmdRemoveItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveItem.Image = CType(resources.GetObject("cmdRemoveItem.Image"), System.Drawing.Image)
        Me.cmdRemoveItem.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRemoveItem.Location = New System.Drawing.Point(124, 3)
        Me.cmdRemoveItem.Name = "cmdRemoveItem"
        Me.cmdRemoveItem.Size = New System.Drawing.Size(115, 60)
        Me.cmdRemoveItem.TabIndex = 2
        Me.cmdRemoveItem.Text = "F2: Remove Item"
        Me.cmdRemoveItem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRemoveItem.UseVisualStyleBackColor = True
        '
        'cmdDiscount
        '
        Me.cmdDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDiscount.Image = CType(resources.GetObject("cmdDiscount.Image"), System.Drawing.Image)
        Me.cmdDiscount.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDiscount.Location = New System.Drawing.Point(366, 3)
        Me.cmdDiscount.Name = "cmdDiscount"
        Me.cmdDiscount.Size = New System.Drawing.Size(115, 60)
        Me.cmdDiscount.TabIndex = 3
        Me.cmdDiscount.Text = "F4: Apply Discount"
        Me.cmdDiscount.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDiscount.UseVisualStyleBackColor = True
        '
        'cmdReturns
        '
        Me.cmdReturns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturns.Image = CType(resources.GetObject("cmdReturns.Image"), System.Drawing.Image)
        Me.cmdReturns.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdReturns.Location = New System.Drawing.Point(608, 3)
        Me.cmdReturns.Name = "cmdReturns"
        Me.cmdReturns.Size = New System.Drawing.Size(115, 60)
        Me.cmdReturns.TabIndex = 5
        Me.cmdReturns.Text = "F6: Process Refund"
        Me.cmdReturns.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdReturns.UseVisualStyleBackColor = True
        '
        'chkQuote
        '
        Me.chkQuote.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkQuote.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkQuote.ImageIndex = 2
        Me.chkQuote.ImageList = Me.ImageList1
        Me.chkQuote.Location = New System.Drawing.Point(245, 3)
        Me.chkQuote.Name = "chkQuote"
        Me.chkQuote.Size = New System.Drawing.Size(115, 60)
        Me.chkQuote.TabIndex = 2
        Me.chkQuote.Text = "&Quote"
        Me.chkQuote.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkQuote.UseVisualStyleBackColor = True
        '
        'cmdRecord
        '
        Me.cmdRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecord.Image = CType(resources.GetObject("cmdRecord.Image"), System.Drawing.Image)
        Me.cmdRecord.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRecord.Location = New System.Drawing.Point(3, 69)
        Me.cmdRecord.Name = "cmdRecord"
        Me.cmdRecord.Size = New System.Drawing.Size(236, 60)
        Me.cmdRecord.TabIndex = 11
        Me.cmdRecord.Text = "F12: Cash Tender"
        Me.cmdRecord.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRecord.UseVisualStyleBackColor = True
        '
        'chkOrder
        '
        Me.chkOrder.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOrder.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkOrder.ImageIndex = 1
        Me.chkOrder.ImageList = Me.ImageList1
        Me.chkOrder.Location = New System.Drawing.Point(124, 3)
        Me.chkOrder.Name = "chkOrder"
        Me.chkOrder.Size = New System.Drawing.Size(115, 60)
        Me.chkOrder.TabIndex = 1
        Me.chkOrder.Text = "&Order"
        Me.chkOrder.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkOrder.UseVisualStyleBackColor = True
        '
        'cmdQty
        '
        Me.cmdQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQty.Image = CType(resources.GetObject("cmdQty.Image"), System.Drawing.Image)
        Me.cmdQty.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdQty.Location = New System.Drawing.Point(3, 3)
        Me.cmdQty.Name = "cmdQty"
        Me.cmdQty.Size = New System.Drawing.Size(115, 60)
        Me.cmdQty.TabIndex = 0
        Me.cmdQty.Text = "F1: Enter Quantity"
        Me.cmdQty.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdQty.UseVisualStyleBackColor = True
        '
        'chkInvoice
        '
        Me.chkInvoice.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkInvoice.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkInvoice.ImageIndex = 0
        Me.chkInvoice.ImageList = Me.ImageList1
        Me.chkInvoice.Location = New System.Drawing.Point(3, 3)
        Me.chkInvoice.Name = "chkInvoice"
        Me.chkInvoice.Size = New System.Drawing.Size(115, 60)
        Me.chkInvoice.TabIndex = 0
        Me.chkInvoice.Text = "&Invoice"
        Me.chkInvoice.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkInvoice.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblShortcuts})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 731)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(834, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblShortcuts
        '
        Me.lblShortcuts.Name = "lblShortcuts"
        Me.lblShortcuts.Size = New System.Drawing.Size(83, 17)
        Me.lblShortcuts.Text = "Shortcut Label"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(50, 17)
        Me.ToolStripStatusLabel1.Text = "Cashier:"
        '
        'tslCashier
        '
        Me.tslCashier.Name = "tslCashier"
        Me.tslCashier.Size = New System.Drawing.Size(121, 17)
        Me.tslCashier.Text = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel3.Text = "Drawer:"
        '
        'tslDrawer
        '
        Me.tslDrawer.Name = "tslDrawer"
        Me.tslDrawer.Size = New System.Drawing.Size(121, 17)
        Me.tslDrawer.Text = "ToolStripStatusLabel4"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(37, 17)
        Me.ToolStripStatusLabel5.Text = "Date:"
        '
        'tslDate
        '
        Me.tslDate.Name = "tslDate"
        Me.tslDate.Size = New System.Drawing.Size(121, 17)
        Me.tslDate.Text = "ToolStripStatusLabel6"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(33, 17)
        Me.ToolStripStatusLabel7.Text = "Sale:"
        '
        'tslDocNumber
        '
        Me.tslDocNumber.Name = "tslDocNumber"
        Me.tslDocNumber.Size = New System.Drawing.Size(121, 17)
        Me.tslDocNumber.Text = "ToolStripStatusLabel8"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(834, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(377, 753)
        Me.Panel3.TabIndex = 4
        '
        'TouchKeyboard1
        '
        Me.TouchKeyboard1.FloatingLocation = New System.Drawing.Point(50, 350)
        Me.TouchKeyboard1.FloatingSize = New System.Drawing.Size(740, 250)
        Me.TouchKeyboard1.Location = New System.Drawing.Point(0, 0)
        Me.TouchKeyboard1.Size = New System.Drawing.Size(740, 250)
        Me.TouchKeyboard1.Text = ""
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdQty)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdRemoveItem)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdProcessReturn)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdDiscount)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdVoid)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdReturns)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdLock)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdCloseDay)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPriceCheck)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnEditBuyoutCost)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(834, 132)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'cmdProcessReturn
        '
        Me.cmdProcessReturn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProcessReturn.Image = CType(resources.GetObject("cmdProcessReturn.Image"), System.Drawing.Image)
        Me.cmdProcessReturn.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdProcessReturn.Location = New System.Drawing.Point(245, 3)
        Me.cmdProcessReturn.Name = "cmdProcessReturn"
        Me.cmdProcessReturn.Size = New System.Drawing.Size(115, 60)
        Me.cmdProcessReturn.TabIndex = 16
        Me.cmdProcessReturn.Text = "F3: Process Return"
        Me.cmdProcessReturn.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessReturn.UseVisualStyleBackColor = True
        '
        'btnEditBuyoutCost
        '
        Me.btnEditBuyoutCost.Enabled = False
        Me.btnEditBuyoutCost.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnEditBuyoutCost.ImageIndex = 6
        Me.btnEditBuyoutCost.ImageList = Me.ImageList1
        Me.btnEditBuyoutCost.Location = New System.Drawing.Point(487, 69)
        Me.btnEditBuyoutCost.Name = "btnEditBuyoutCost"
        Me.btnEditBuyoutCost.Size = New System.Drawing.Size(115, 59)
        Me.btnEditBuyoutCost.TabIndex = 17
        Me.btnEditBuyoutCost.Text = "Assign Buyout Cost"
        Me.btnEditBuyoutCost.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnEditBuyoutCost.UseVisualStyleBackColor = True
        '
        'btnAccountPayment
        '
        Me.btnAccountPayment.Image = CType(resources.GetObject("btnAccountPayment.Image"), System.Drawing.Image)
        Me.btnAccountPayment.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAccountPayment.Location = New System.Drawing.Point(608, 3)
        Me.btnAccountPayment.Name = "btnAccountPayment"
        Me.btnAccountPayment.Size = New System.Drawing.Size(115, 60)
        Me.btnAccountPayment.TabIndex = 10
        Me.btnAccountPayment.Text = "F11: Account Payment"
        Me.btnAccountPayment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAccountPayment.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.chkInvoice)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkOrder)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkQuote)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnConvertOrder)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnConvertQuote)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnAccountPayment)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdRecord)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 132)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(834, 132)
        Me.FlowLayoutPanel2.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 439)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(834, 292)
        Me.Panel4.TabIndex = 3
        '
        'frmPOSSales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1211, 753)
        Me.ControlBox = False
        Me.Controls.Add(Me.flxSales)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(740, 300)
        Me.Name = "frmPOSSales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sales"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.flxSales, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
