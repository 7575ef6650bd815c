' frmFormsSetup's InitializeComponent did not come with the form (its fields are declared in the
' other designer pieces). It is written from the controls the form's code uses: each document's
' form path, e-mail message and printer (a printer or the default) on the tab pages the Load removes
' by name, the invoice, order and label document grids by the columns LoadTheForm fills (name, type,
' default, form, printer, the default-printer flag), the document types it lists, the
' pick-tickets-by-location grid and the panels it locks when there is no global set.
Namespace NorreLio.PalladiumEnterprise
Partial Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpgReceivables = New System.Windows.Forms.TabPage()
        Me.tpgRecInvoices = New System.Windows.Forms.TabPage()
        Me.tpgRecQS = New System.Windows.Forms.TabPage()
        Me.tpgRecCollection = New System.Windows.Forms.TabPage()
        Me.tpgRecEmail = New System.Windows.Forms.TabPage()
        Me.tpgPrintersREC = New System.Windows.Forms.TabPage()
        Me.tpgPayables = New System.Windows.Forms.TabPage()
        Me.tpgPayEmail = New System.Windows.Forms.TabPage()
        Me.tpgPrintersPay = New System.Windows.Forms.TabPage()
        Me.tpgWarehouse = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tpgWHEmail = New System.Windows.Forms.TabPage()
        Me.tpgWHPrinters = New System.Windows.Forms.TabPage()
        Me.TabPagePTbL = New System.Windows.Forms.TabPage()
        Me.tpgInventory = New System.Windows.Forms.TabPage()
        Me.tpgInventoryPrinters = New System.Windows.Forms.TabPage()
        Me.tpgManufacturing = New System.Windows.Forms.TabPage()
        Me.tpgManufacturingPrinters = New System.Windows.Forms.TabPage()
        Me.tpgPOSPrinters = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tpgDelAdvice = New System.Windows.Forms.TabPage()
        Me.flxInvDoc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxSODoc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxLabelDoc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgPTbL = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlRecDocs = New System.Windows.Forms.Panel()
        Me.pnlRecDocsMsg = New System.Windows.Forms.Panel()
        Me.pnlInvDoc = New System.Windows.Forms.Panel()
        Me.pnlSalesOrderDocs = New System.Windows.Forms.Panel()
        Me.pnlSODocsMsg = New System.Windows.Forms.Panel()
        Me.pnlSODoc = New System.Windows.Forms.Panel()
        Me.pnlLabelDocs = New System.Windows.Forms.Panel()
        Me.pnlLabelDocsMsg = New System.Windows.Forms.Panel()
        Me.pnlLabelDoc = New System.Windows.Forms.Panel()
        Me.gbxColPrinters = New System.Windows.Forms.GroupBox()
        Me.tsLabelDoc = New System.Windows.Forms.ToolStrip()
        Me.btnLabelDocNew = New System.Windows.Forms.ToolStripButton()
        Me.btnLabelDocEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnLabelDocDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnLabelDocSave = New System.Windows.Forms.ToolStripButton()
        Me.btnLabelDocCancel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdClearLcl = New System.Windows.Forms.Button()
        Me.cmdClearAllLcl = New System.Windows.Forms.Button()
        Me.cmdFindDA = New System.Windows.Forms.Button()
        Me.cmdFindLabelDoc = New System.Windows.Forms.Button()
        Me.ofdLocations = New System.Windows.Forms.OpenFileDialog()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblDocDA = New System.Windows.Forms.Label()
        Me.lblPrinterDA = New System.Windows.Forms.Label()
        Me.lblInvDocPrinter = New System.Windows.Forms.Label()
        Me.lblSODocPrinter = New System.Windows.Forms.Label()
        Me.lblLabelDocPrinter = New System.Windows.Forms.Label()
        Me.txtDN = New System.Windows.Forms.TextBox()
        Me.txtDA = New System.Windows.Forms.TextBox()
        Me.txtHP = New System.Windows.Forms.TextBox()
        Me.txtHPCS = New System.Windows.Forms.TextBox()
        Me.txtST = New System.Windows.Forms.TextBox()
        Me.txtSTBBF = New System.Windows.Forms.TextBox()
        Me.txtSTSLS = New System.Windows.Forms.TextBox()
        Me.txtOSOS = New System.Windows.Forms.TextBox()
        Me.txtRC = New System.Windows.Forms.TextBox()
        Me.txtAir = New System.Windows.Forms.TextBox()
        Me.txtPOS = New System.Windows.Forms.TextBox()
        Me.txtCol1 = New System.Windows.Forms.TextBox()
        Me.txtCol2 = New System.Windows.Forms.TextBox()
        Me.txtCol3 = New System.Windows.Forms.TextBox()
        Me.txtPO = New System.Windows.Forms.TextBox()
        Me.txtPI = New System.Windows.Forms.TextBox()
        Me.txtRM = New System.Windows.Forms.TextBox()
        Me.txtRQ = New System.Windows.Forms.TextBox()
        Me.txtRFQ = New System.Windows.Forms.TextBox()
        Me.txtRMApproved = New System.Windows.Forms.TextBox()
        Me.txtGR = New System.Windows.Forms.TextBox()
        Me.txtTK = New System.Windows.Forms.TextBox()
        Me.txtSP = New System.Windows.Forms.TextBox()
        Me.txtSH = New System.Windows.Forms.TextBox()
        Me.txtMS = New System.Windows.Forms.TextBox()
        Me.txtSHLBL = New System.Windows.Forms.TextBox()
        Me.txtMSLBL = New System.Windows.Forms.TextBox()
        Me.txtInvPL = New System.Windows.Forms.TextBox()
        Me.txtInvADJ = New System.Windows.Forms.TextBox()
        Me.txtInvIntReq = New System.Windows.Forms.TextBox()
        Me.txtInvIssReq = New System.Windows.Forms.TextBox()
        Me.txtInvBT = New System.Windows.Forms.TextBox()
        Me.txtInvBTO = New System.Windows.Forms.TextBox()
        Me.txtInvBTR = New System.Windows.Forms.TextBox()
        Me.txtInvTRF = New System.Windows.Forms.TextBox()
        Me.txtInvWO = New System.Windows.Forms.TextBox()
        Me.txtManJob = New System.Windows.Forms.TextBox()
        Me.txtManWIP = New System.Windows.Forms.TextBox()
        Me.txtRecMessageSI = New System.Windows.Forms.TextBox()
        Me.txtRecMessageSO = New System.Windows.Forms.TextBox()
        Me.txtRecMessageSQ = New System.Windows.Forms.TextBox()
        Me.txtRecMessageFQ = New System.Windows.Forms.TextBox()
        Me.txtRecMessageCN = New System.Windows.Forms.TextBox()
        Me.txtRecMessageCR = New System.Windows.Forms.TextBox()
        Me.txtRecMessageRC = New System.Windows.Forms.TextBox()
        Me.txtRecMessageCL = New System.Windows.Forms.TextBox()
        Me.txtRecMessagePL = New System.Windows.Forms.TextBox()
        Me.txtRecMessageST = New System.Windows.Forms.TextBox()
        Me.txtRecMessageOverdueInvoices = New System.Windows.Forms.TextBox()
        Me.txtRecMessageOSOS = New System.Windows.Forms.TextBox()
        Me.txtRecMessageDA = New System.Windows.Forms.TextBox()
        Me.txtPayMessagePI = New System.Windows.Forms.TextBox()
        Me.txtPayMessagePO = New System.Windows.Forms.TextBox()
        Me.txtPayMessagePQ = New System.Windows.Forms.TextBox()
        Me.txtPayMessageDN = New System.Windows.Forms.TextBox()
        Me.txtPayMessagePY = New System.Windows.Forms.TextBox()
        Me.txtPayMessagePYA = New System.Windows.Forms.TextBox()
        Me.txtWHMessageGRV = New System.Windows.Forms.TextBox()
        Me.txtWHMessageSP = New System.Windows.Forms.TextBox()
        Me.txtWHMessagePS = New System.Windows.Forms.TextBox()
        Me.txtWHMessageMF = New System.Windows.Forms.TextBox()
        Me.txtWHMessageBL = New System.Windows.Forms.TextBox()
        Me.txtInvDocName = New System.Windows.Forms.TextBox()
        Me.txtSODocName = New System.Windows.Forms.TextBox()
        Me.txtLabelDocName = New System.Windows.Forms.TextBox()
        Me.txtLabelDocForm = New System.Windows.Forms.TextBox()
        Me.chkDN = New System.Windows.Forms.CheckBox()
        Me.cboDN = New System.Windows.Forms.ComboBox()
        Me.chkDA = New System.Windows.Forms.CheckBox()
        Me.cboDA = New System.Windows.Forms.ComboBox()
        Me.chkHP = New System.Windows.Forms.CheckBox()
        Me.cboHP = New System.Windows.Forms.ComboBox()
        Me.chkHPCS = New System.Windows.Forms.CheckBox()
        Me.cboHPCS = New System.Windows.Forms.ComboBox()
        Me.chkST = New System.Windows.Forms.CheckBox()
        Me.cboST = New System.Windows.Forms.ComboBox()
        Me.chkSTBBF = New System.Windows.Forms.CheckBox()
        Me.cboSTBBF = New System.Windows.Forms.ComboBox()
        Me.chkSTSLS = New System.Windows.Forms.CheckBox()
        Me.cboSTSLS = New System.Windows.Forms.ComboBox()
        Me.chkSTORD = New System.Windows.Forms.CheckBox()
        Me.cboSTORD = New System.Windows.Forms.ComboBox()
        Me.chkRC = New System.Windows.Forms.CheckBox()
        Me.cboRC = New System.Windows.Forms.ComboBox()
        Me.chkAir = New System.Windows.Forms.CheckBox()
        Me.cboAir = New System.Windows.Forms.ComboBox()
        Me.chkPO = New System.Windows.Forms.CheckBox()
        Me.cboPO = New System.Windows.Forms.ComboBox()
        Me.chkPI = New System.Windows.Forms.CheckBox()
        Me.cboPI = New System.Windows.Forms.ComboBox()
        Me.chkRM = New System.Windows.Forms.CheckBox()
        Me.cboRM = New System.Windows.Forms.ComboBox()
        Me.chkRQ = New System.Windows.Forms.CheckBox()
        Me.cboRQ = New System.Windows.Forms.ComboBox()
        Me.chkRFQ = New System.Windows.Forms.CheckBox()
        Me.cboRFQ = New System.Windows.Forms.ComboBox()
        Me.chkRMApproved = New System.Windows.Forms.CheckBox()
        Me.cboRMApproved = New System.Windows.Forms.ComboBox()
        Me.chkGR = New System.Windows.Forms.CheckBox()
        Me.cboGR = New System.Windows.Forms.ComboBox()
        Me.chkLBL = New System.Windows.Forms.CheckBox()
        Me.cboLBL = New System.Windows.Forms.ComboBox()
        Me.chkTK = New System.Windows.Forms.CheckBox()
        Me.cboTK = New System.Windows.Forms.ComboBox()
        Me.chkSP = New System.Windows.Forms.CheckBox()
        Me.cboSP = New System.Windows.Forms.ComboBox()
        Me.chkSH = New System.Windows.Forms.CheckBox()
        Me.cboSH = New System.Windows.Forms.ComboBox()
        Me.chkMS = New System.Windows.Forms.CheckBox()
        Me.cboMS = New System.Windows.Forms.ComboBox()
        Me.chkSHLBL = New System.Windows.Forms.CheckBox()
        Me.cboSHLBL = New System.Windows.Forms.ComboBox()
        Me.chkMSLBL = New System.Windows.Forms.CheckBox()
        Me.cboMSLBL = New System.Windows.Forms.ComboBox()
        Me.chkInvPL = New System.Windows.Forms.CheckBox()
        Me.cboInvPL = New System.Windows.Forms.ComboBox()
        Me.chkInvADJ = New System.Windows.Forms.CheckBox()
        Me.cboInvADJ = New System.Windows.Forms.ComboBox()
        Me.chkInvIntReq = New System.Windows.Forms.CheckBox()
        Me.cboInvIntReq = New System.Windows.Forms.ComboBox()
        Me.chkInvIssReq = New System.Windows.Forms.CheckBox()
        Me.cboInvIssReq = New System.Windows.Forms.ComboBox()
        Me.chkInvBT = New System.Windows.Forms.CheckBox()
        Me.cboInvBT = New System.Windows.Forms.ComboBox()
        Me.chkInvBTO = New System.Windows.Forms.CheckBox()
        Me.cboInvBTO = New System.Windows.Forms.ComboBox()
        Me.chkInvBTR = New System.Windows.Forms.CheckBox()
        Me.cboInvBTR = New System.Windows.Forms.ComboBox()
        Me.chkInvTRF = New System.Windows.Forms.CheckBox()
        Me.cboInvTRF = New System.Windows.Forms.ComboBox()
        Me.chkInvWO = New System.Windows.Forms.CheckBox()
        Me.cboInvWO = New System.Windows.Forms.ComboBox()
        Me.chkManJob = New System.Windows.Forms.CheckBox()
        Me.cboManJob = New System.Windows.Forms.ComboBox()
        Me.chkManWIP = New System.Windows.Forms.CheckBox()
        Me.cboManWIP = New System.Windows.Forms.ComboBox()
        Me.chkPOS = New System.Windows.Forms.CheckBox()
        Me.cboPOS = New System.Windows.Forms.ComboBox()
        Me.chkCol1 = New System.Windows.Forms.CheckBox()
        Me.cboCol1 = New System.Windows.Forms.ComboBox()
        Me.chkCol2 = New System.Windows.Forms.CheckBox()
        Me.cboCol2 = New System.Windows.Forms.ComboBox()
        Me.chkCol3 = New System.Windows.Forms.CheckBox()
        Me.cboCol3 = New System.Windows.Forms.ComboBox()
        Me.cboInvDocName = New System.Windows.Forms.ComboBox()
        Me.cboInvDocType = New System.Windows.Forms.ComboBox()
        Me.cboInvDocPrinter = New System.Windows.Forms.ComboBox()
        Me.cboSODocName = New System.Windows.Forms.ComboBox()
        Me.cboSODocType = New System.Windows.Forms.ComboBox()
        Me.cboSODocPrinter = New System.Windows.Forms.ComboBox()
        Me.cboLabelDocName = New System.Windows.Forms.ComboBox()
        Me.cboLabelDocPrinter = New System.Windows.Forms.ComboBox()
        Me.chkInvDocPrinterDefault = New System.Windows.Forms.CheckBox()
        Me.chkSODocPrinterDefault = New System.Windows.Forms.CheckBox()
        Me.chkLabelDocPrinterDefault = New System.Windows.Forms.CheckBox()
        Me.chkTKDisplayTotals = New System.Windows.Forms.CheckBox()
        Me.chkSPDisplayTotals = New System.Windows.Forms.CheckBox()
        CType(Me.flxInvDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxSODoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxLabelDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgPTbL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgReceivables)
        Me.TabControl1.Controls.Add(Me.tpgRecInvoices)
        Me.TabControl1.Controls.Add(Me.tpgRecQS)
        Me.TabControl1.Controls.Add(Me.tpgRecCollection)
        Me.TabControl1.Controls.Add(Me.tpgRecEmail)
        Me.TabControl1.Controls.Add(Me.tpgPrintersREC)
        Me.TabControl1.Controls.Add(Me.tpgPayables)
        Me.TabControl1.Controls.Add(Me.tpgPayEmail)
        Me.TabControl1.Controls.Add(Me.tpgPrintersPay)
        Me.TabControl1.Controls.Add(Me.tpgWarehouse)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.tpgWHEmail)
        Me.TabControl1.Controls.Add(Me.tpgWHPrinters)
        Me.TabControl1.Controls.Add(Me.TabPagePTbL)
        Me.TabControl1.Controls.Add(Me.tpgInventory)
        Me.TabControl1.Controls.Add(Me.tpgInventoryPrinters)
        Me.TabControl1.Controls.Add(Me.tpgManufacturing)
        Me.TabControl1.Controls.Add(Me.tpgManufacturingPrinters)
        Me.TabControl1.Controls.Add(Me.tpgPOSPrinters)
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 470)
        Me.TabControl1.TabIndex = 0
        '
        'tpgReceivables
        '
        Me.tpgReceivables.Name = "tpgReceivables"
        Me.tpgReceivables.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReceivables.Text = "Receivables"
        Me.tpgReceivables.UseVisualStyleBackColor = True
        '
        'tpgRecInvoices
        '
        Me.tpgRecInvoices.Name = "tpgRecInvoices"
        Me.tpgRecInvoices.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRecInvoices.Text = "Invoices"
        Me.tpgRecInvoices.UseVisualStyleBackColor = True
        '
        'tpgRecQS
        '
        Me.tpgRecQS.Name = "tpgRecQS"
        Me.tpgRecQS.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRecQS.Text = "Orders && Quotes"
        Me.tpgRecQS.UseVisualStyleBackColor = True
        '
        'tpgRecCollection
        '
        Me.tpgRecCollection.Name = "tpgRecCollection"
        Me.tpgRecCollection.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRecCollection.Text = "Collection"
        Me.tpgRecCollection.UseVisualStyleBackColor = True
        '
        'tpgRecEmail
        '
        Me.tpgRecEmail.Name = "tpgRecEmail"
        Me.tpgRecEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRecEmail.Text = "Receivables E-mail"
        Me.tpgRecEmail.UseVisualStyleBackColor = True
        '
        'tpgPrintersREC
        '
        Me.tpgPrintersREC.Name = "tpgPrintersREC"
        Me.tpgPrintersREC.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPrintersREC.Text = "Receivables Printers"
        Me.tpgPrintersREC.UseVisualStyleBackColor = True
        '
        'tpgPayables
        '
        Me.tpgPayables.Name = "tpgPayables"
        Me.tpgPayables.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPayables.Text = "Payables"
        Me.tpgPayables.UseVisualStyleBackColor = True
        '
        'tpgPayEmail
        '
        Me.tpgPayEmail.Name = "tpgPayEmail"
        Me.tpgPayEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPayEmail.Text = "Payables E-mail"
        Me.tpgPayEmail.UseVisualStyleBackColor = True
        '
        'tpgPrintersPay
        '
        Me.tpgPrintersPay.Name = "tpgPrintersPay"
        Me.tpgPrintersPay.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPrintersPay.Text = "Payables Printers"
        Me.tpgPrintersPay.UseVisualStyleBackColor = True
        '
        'tpgWarehouse
        '
        Me.tpgWarehouse.Name = "tpgWarehouse"
        Me.tpgWarehouse.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgWarehouse.Text = "Warehouse"
        Me.tpgWarehouse.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Text = "Labels"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'tpgWHEmail
        '
        Me.tpgWHEmail.Name = "tpgWHEmail"
        Me.tpgWHEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgWHEmail.Text = "Warehouse E-mail"
        Me.tpgWHEmail.UseVisualStyleBackColor = True
        '
        'tpgWHPrinters
        '
        Me.tpgWHPrinters.Name = "tpgWHPrinters"
        Me.tpgWHPrinters.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgWHPrinters.Text = "Warehouse Printers"
        Me.tpgWHPrinters.UseVisualStyleBackColor = True
        '
        'TabPagePTbL
        '
        Me.TabPagePTbL.Name = "TabPagePTbL"
        Me.TabPagePTbL.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePTbL.Text = "Pick Tickets by Location"
        Me.TabPagePTbL.UseVisualStyleBackColor = True
        '
        'tpgInventory
        '
        Me.tpgInventory.Name = "tpgInventory"
        Me.tpgInventory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventory.Text = "Inventory"
        Me.tpgInventory.UseVisualStyleBackColor = True
        '
        'tpgInventoryPrinters
        '
        Me.tpgInventoryPrinters.Name = "tpgInventoryPrinters"
        Me.tpgInventoryPrinters.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgInventoryPrinters.Text = "Inventory Printers"
        Me.tpgInventoryPrinters.UseVisualStyleBackColor = True
        '
        'tpgManufacturing
        '
        Me.tpgManufacturing.Name = "tpgManufacturing"
        Me.tpgManufacturing.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgManufacturing.Text = "Manufacturing"
        Me.tpgManufacturing.UseVisualStyleBackColor = True
        '
        'tpgManufacturingPrinters
        '
        Me.tpgManufacturingPrinters.Name = "tpgManufacturingPrinters"
        Me.tpgManufacturingPrinters.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgManufacturingPrinters.Text = "Manufacturing Printers"
        Me.tpgManufacturingPrinters.UseVisualStyleBackColor = True
        '
        'tpgPOSPrinters
        '
        Me.tpgPOSPrinters.Name = "tpgPOSPrinters"
        Me.tpgPOSPrinters.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPOSPrinters.Text = "POS Printers"
        Me.tpgPOSPrinters.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Text = "Messages"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'tpgDelAdvice
        '
        Me.tpgDelAdvice.Name = "tpgDelAdvice"
        Me.tpgDelAdvice.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDelAdvice.Text = "Delivery Advice"
        Me.tpgDelAdvice.UseVisualStyleBackColor = True
        '
        'txtDN
        '
        Me.txtDN.Location = New System.Drawing.Point(10, 10)
        Me.txtDN.Name = "txtDN"
        Me.txtDN.Size = New System.Drawing.Size(560, 21)
        Me.txtDN.TabIndex = 0
        Me.tpgReceivables.Controls.Add(Me.txtDN)
        '
        'lblDocDA
        '
        Me.lblDocDA.AutoSize = True
        Me.lblDocDA.Location = New System.Drawing.Point(10, 43)
        Me.lblDocDA.Name = "lblDocDA"
        Me.lblDocDA.Size = New System.Drawing.Size(120, 15)
        Me.lblDocDA.TabIndex = 101
        Me.tpgReceivables.Controls.Add(Me.lblDocDA)
        '
        'txtDA
        '
        Me.txtDA.Location = New System.Drawing.Point(140, 40)
        Me.txtDA.Name = "txtDA"
        Me.txtDA.Size = New System.Drawing.Size(430, 21)
        Me.txtDA.TabIndex = 1
        Me.tpgReceivables.Controls.Add(Me.txtDA)
        '
        'cmdFindDA
        '
        Me.cmdFindDA.Text = "..."
        Me.cmdFindDA.UseVisualStyleBackColor = True
        Me.cmdFindDA.Location = New System.Drawing.Point(580, 39)
        Me.cmdFindDA.Name = "cmdFindDA"
        Me.cmdFindDA.Size = New System.Drawing.Size(30, 23)
        Me.cmdFindDA.TabIndex = 51
        Me.tpgReceivables.Controls.Add(Me.cmdFindDA)
        '
        'txtHP
        '
        Me.txtHP.Location = New System.Drawing.Point(10, 70)
        Me.txtHP.Name = "txtHP"
        Me.txtHP.Size = New System.Drawing.Size(560, 21)
        Me.txtHP.TabIndex = 2
        Me.tpgReceivables.Controls.Add(Me.txtHP)
        '
        'txtHPCS
        '
        Me.txtHPCS.Location = New System.Drawing.Point(10, 100)
        Me.txtHPCS.Name = "txtHPCS"
        Me.txtHPCS.Size = New System.Drawing.Size(560, 21)
        Me.txtHPCS.TabIndex = 3
        Me.tpgReceivables.Controls.Add(Me.txtHPCS)
        '
        'txtST
        '
        Me.txtST.Location = New System.Drawing.Point(10, 130)
        Me.txtST.Name = "txtST"
        Me.txtST.Size = New System.Drawing.Size(560, 21)
        Me.txtST.TabIndex = 4
        Me.tpgReceivables.Controls.Add(Me.txtST)
        '
        'txtSTBBF
        '
        Me.txtSTBBF.Location = New System.Drawing.Point(10, 160)
        Me.txtSTBBF.Name = "txtSTBBF"
        Me.txtSTBBF.Size = New System.Drawing.Size(560, 21)
        Me.txtSTBBF.TabIndex = 5
        Me.tpgReceivables.Controls.Add(Me.txtSTBBF)
        '
        'txtSTSLS
        '
        Me.txtSTSLS.Location = New System.Drawing.Point(10, 190)
        Me.txtSTSLS.Name = "txtSTSLS"
        Me.txtSTSLS.Size = New System.Drawing.Size(560, 21)
        Me.txtSTSLS.TabIndex = 6
        Me.tpgReceivables.Controls.Add(Me.txtSTSLS)
        '
        'txtOSOS
        '
        Me.txtOSOS.Location = New System.Drawing.Point(10, 220)
        Me.txtOSOS.Name = "txtOSOS"
        Me.txtOSOS.Size = New System.Drawing.Size(560, 21)
        Me.txtOSOS.TabIndex = 7
        Me.tpgReceivables.Controls.Add(Me.txtOSOS)
        '
        'txtRC
        '
        Me.txtRC.Location = New System.Drawing.Point(10, 250)
        Me.txtRC.Name = "txtRC"
        Me.txtRC.Size = New System.Drawing.Size(560, 21)
        Me.txtRC.TabIndex = 8
        Me.tpgReceivables.Controls.Add(Me.txtRC)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 283)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 15)
        Me.Label23.TabIndex = 109
        Me.tpgReceivables.Controls.Add(Me.Label23)
        '
        'txtAir
        '
        Me.txtAir.Location = New System.Drawing.Point(140, 280)
        Me.txtAir.Name = "txtAir"
        Me.txtAir.Size = New System.Drawing.Size(430, 21)
        Me.txtAir.TabIndex = 9
        Me.tpgReceivables.Controls.Add(Me.txtAir)
        '
        'txtPOS
        '
        Me.txtPOS.Location = New System.Drawing.Point(10, 310)
        Me.txtPOS.Name = "txtPOS"
        Me.txtPOS.Size = New System.Drawing.Size(560, 21)
        Me.txtPOS.TabIndex = 10
        Me.tpgReceivables.Controls.Add(Me.txtPOS)
        '
        'txtCol1
        '
        Me.txtCol1.Location = New System.Drawing.Point(10, 10)
        Me.txtCol1.Name = "txtCol1"
        Me.txtCol1.Size = New System.Drawing.Size(560, 21)
        Me.txtCol1.TabIndex = 0
        Me.tpgRecCollection.Controls.Add(Me.txtCol1)
        '
        'txtCol2
        '
        Me.txtCol2.Location = New System.Drawing.Point(10, 40)
        Me.txtCol2.Name = "txtCol2"
        Me.txtCol2.Size = New System.Drawing.Size(560, 21)
        Me.txtCol2.TabIndex = 1
        Me.tpgRecCollection.Controls.Add(Me.txtCol2)
        '
        'txtCol3
        '
        Me.txtCol3.Location = New System.Drawing.Point(10, 70)
        Me.txtCol3.Name = "txtCol3"
        Me.txtCol3.Size = New System.Drawing.Size(560, 21)
        Me.txtCol3.TabIndex = 2
        Me.tpgRecCollection.Controls.Add(Me.txtCol3)
        '
        'txtPO
        '
        Me.txtPO.Location = New System.Drawing.Point(10, 10)
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(560, 21)
        Me.txtPO.TabIndex = 0
        Me.tpgPayables.Controls.Add(Me.txtPO)
        '
        'txtPI
        '
        Me.txtPI.Location = New System.Drawing.Point(10, 40)
        Me.txtPI.Name = "txtPI"
        Me.txtPI.Size = New System.Drawing.Size(560, 21)
        Me.txtPI.TabIndex = 1
        Me.tpgPayables.Controls.Add(Me.txtPI)
        '
        'txtRM
        '
        Me.txtRM.Location = New System.Drawing.Point(10, 70)
        Me.txtRM.Name = "txtRM"
        Me.txtRM.Size = New System.Drawing.Size(560, 21)
        Me.txtRM.TabIndex = 2
        Me.tpgPayables.Controls.Add(Me.txtRM)
        '
        'txtRQ
        '
        Me.txtRQ.Location = New System.Drawing.Point(10, 100)
        Me.txtRQ.Name = "txtRQ"
        Me.txtRQ.Size = New System.Drawing.Size(560, 21)
        Me.txtRQ.TabIndex = 3
        Me.tpgPayables.Controls.Add(Me.txtRQ)
        '
        'txtRFQ
        '
        Me.txtRFQ.Location = New System.Drawing.Point(10, 130)
        Me.txtRFQ.Name = "txtRFQ"
        Me.txtRFQ.Size = New System.Drawing.Size(560, 21)
        Me.txtRFQ.TabIndex = 4
        Me.tpgPayables.Controls.Add(Me.txtRFQ)
        '
        'txtRMApproved
        '
        Me.txtRMApproved.Location = New System.Drawing.Point(10, 160)
        Me.txtRMApproved.Name = "txtRMApproved"
        Me.txtRMApproved.Size = New System.Drawing.Size(560, 21)
        Me.txtRMApproved.TabIndex = 5
        Me.tpgPayables.Controls.Add(Me.txtRMApproved)
        '
        'txtGR
        '
        Me.txtGR.Location = New System.Drawing.Point(10, 10)
        Me.txtGR.Name = "txtGR"
        Me.txtGR.Size = New System.Drawing.Size(560, 21)
        Me.txtGR.TabIndex = 0
        Me.tpgWarehouse.Controls.Add(Me.txtGR)
        '
        'txtTK
        '
        Me.txtTK.Location = New System.Drawing.Point(10, 40)
        Me.txtTK.Name = "txtTK"
        Me.txtTK.Size = New System.Drawing.Size(560, 21)
        Me.txtTK.TabIndex = 1
        Me.tpgWarehouse.Controls.Add(Me.txtTK)
        '
        'chkTKDisplayTotals
        '
        Me.chkTKDisplayTotals.Text = "Show Totals"
        Me.chkTKDisplayTotals.UseVisualStyleBackColor = True
        Me.chkTKDisplayTotals.Location = New System.Drawing.Point(580, 40)
        Me.chkTKDisplayTotals.Name = "chkTKDisplayTotals"
        Me.chkTKDisplayTotals.Size = New System.Drawing.Size(150, 21)
        Me.chkTKDisplayTotals.TabIndex = 51
        Me.tpgWarehouse.Controls.Add(Me.chkTKDisplayTotals)
        '
        'txtSP
        '
        Me.txtSP.Location = New System.Drawing.Point(10, 70)
        Me.txtSP.Name = "txtSP"
        Me.txtSP.Size = New System.Drawing.Size(560, 21)
        Me.txtSP.TabIndex = 2
        Me.tpgWarehouse.Controls.Add(Me.txtSP)
        '
        'chkSPDisplayTotals
        '
        Me.chkSPDisplayTotals.Text = "Show Totals"
        Me.chkSPDisplayTotals.UseVisualStyleBackColor = True
        Me.chkSPDisplayTotals.Location = New System.Drawing.Point(580, 70)
        Me.chkSPDisplayTotals.Name = "chkSPDisplayTotals"
        Me.chkSPDisplayTotals.Size = New System.Drawing.Size(150, 21)
        Me.chkSPDisplayTotals.TabIndex = 52
        Me.tpgWarehouse.Controls.Add(Me.chkSPDisplayTotals)
        '
        'txtSH
        '
        Me.txtSH.Location = New System.Drawing.Point(10, 100)
        Me.txtSH.Name = "txtSH"
        Me.txtSH.Size = New System.Drawing.Size(560, 21)
        Me.txtSH.TabIndex = 3
        Me.tpgWarehouse.Controls.Add(Me.txtSH)
        '
        'txtMS
        '
        Me.txtMS.Location = New System.Drawing.Point(10, 130)
        Me.txtMS.Name = "txtMS"
        Me.txtMS.Size = New System.Drawing.Size(560, 21)
        Me.txtMS.TabIndex = 4
        Me.tpgWarehouse.Controls.Add(Me.txtMS)
        '
        'txtSHLBL
        '
        Me.txtSHLBL.Location = New System.Drawing.Point(10, 160)
        Me.txtSHLBL.Name = "txtSHLBL"
        Me.txtSHLBL.Size = New System.Drawing.Size(560, 21)
        Me.txtSHLBL.TabIndex = 5
        Me.tpgWarehouse.Controls.Add(Me.txtSHLBL)
        '
        'txtMSLBL
        '
        Me.txtMSLBL.Location = New System.Drawing.Point(10, 190)
        Me.txtMSLBL.Name = "txtMSLBL"
        Me.txtMSLBL.Size = New System.Drawing.Size(560, 21)
        Me.txtMSLBL.TabIndex = 6
        Me.tpgWarehouse.Controls.Add(Me.txtMSLBL)
        '
        'txtInvPL
        '
        Me.txtInvPL.Location = New System.Drawing.Point(10, 10)
        Me.txtInvPL.Name = "txtInvPL"
        Me.txtInvPL.Size = New System.Drawing.Size(560, 21)
        Me.txtInvPL.TabIndex = 0
        Me.tpgInventory.Controls.Add(Me.txtInvPL)
        '
        'txtInvADJ
        '
        Me.txtInvADJ.Location = New System.Drawing.Point(10, 40)
        Me.txtInvADJ.Name = "txtInvADJ"
        Me.txtInvADJ.Size = New System.Drawing.Size(560, 21)
        Me.txtInvADJ.TabIndex = 1
        Me.tpgInventory.Controls.Add(Me.txtInvADJ)
        '
        'txtInvIntReq
        '
        Me.txtInvIntReq.Location = New System.Drawing.Point(10, 70)
        Me.txtInvIntReq.Name = "txtInvIntReq"
        Me.txtInvIntReq.Size = New System.Drawing.Size(560, 21)
        Me.txtInvIntReq.TabIndex = 2
        Me.tpgInventory.Controls.Add(Me.txtInvIntReq)
        '
        'txtInvIssReq
        '
        Me.txtInvIssReq.Location = New System.Drawing.Point(10, 100)
        Me.txtInvIssReq.Name = "txtInvIssReq"
        Me.txtInvIssReq.Size = New System.Drawing.Size(560, 21)
        Me.txtInvIssReq.TabIndex = 3
        Me.tpgInventory.Controls.Add(Me.txtInvIssReq)
        '
        'txtInvBT
        '
        Me.txtInvBT.Location = New System.Drawing.Point(10, 130)
        Me.txtInvBT.Name = "txtInvBT"
        Me.txtInvBT.Size = New System.Drawing.Size(560, 21)
        Me.txtInvBT.TabIndex = 4
        Me.tpgInventory.Controls.Add(Me.txtInvBT)
        '
        'txtInvBTO
        '
        Me.txtInvBTO.Location = New System.Drawing.Point(10, 160)
        Me.txtInvBTO.Name = "txtInvBTO"
        Me.txtInvBTO.Size = New System.Drawing.Size(560, 21)
        Me.txtInvBTO.TabIndex = 5
        Me.tpgInventory.Controls.Add(Me.txtInvBTO)
        '
        'txtInvBTR
        '
        Me.txtInvBTR.Location = New System.Drawing.Point(10, 190)
        Me.txtInvBTR.Name = "txtInvBTR"
        Me.txtInvBTR.Size = New System.Drawing.Size(560, 21)
        Me.txtInvBTR.TabIndex = 6
        Me.tpgInventory.Controls.Add(Me.txtInvBTR)
        '
        'txtInvTRF
        '
        Me.txtInvTRF.Location = New System.Drawing.Point(10, 220)
        Me.txtInvTRF.Name = "txtInvTRF"
        Me.txtInvTRF.Size = New System.Drawing.Size(560, 21)
        Me.txtInvTRF.TabIndex = 7
        Me.tpgInventory.Controls.Add(Me.txtInvTRF)
        '
        'txtInvWO
        '
        Me.txtInvWO.Location = New System.Drawing.Point(10, 250)
        Me.txtInvWO.Name = "txtInvWO"
        Me.txtInvWO.Size = New System.Drawing.Size(560, 21)
        Me.txtInvWO.TabIndex = 8
        Me.tpgInventory.Controls.Add(Me.txtInvWO)
        '
        'txtManJob
        '
        Me.txtManJob.Location = New System.Drawing.Point(10, 10)
        Me.txtManJob.Name = "txtManJob"
        Me.txtManJob.Size = New System.Drawing.Size(560, 21)
        Me.txtManJob.TabIndex = 0
        Me.tpgManufacturing.Controls.Add(Me.txtManJob)
        '
        'txtManWIP
        '
        Me.txtManWIP.Location = New System.Drawing.Point(10, 40)
        Me.txtManWIP.Name = "txtManWIP"
        Me.txtManWIP.Size = New System.Drawing.Size(560, 21)
        Me.txtManWIP.TabIndex = 1
        Me.tpgManufacturing.Controls.Add(Me.txtManWIP)
        '
        'cboDN
        '
        Me.cboDN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDN.FormattingEnabled = True
        Me.cboDN.Location = New System.Drawing.Point(10, 10)
        Me.cboDN.Name = "cboDN"
        Me.cboDN.Size = New System.Drawing.Size(400, 21)
        Me.cboDN.TabIndex = 1
        Me.tpgPrintersREC.Controls.Add(Me.cboDN)
        '
        'chkDN
        '
        Me.chkDN.Text = "Default"
        Me.chkDN.UseVisualStyleBackColor = True
        Me.chkDN.Location = New System.Drawing.Point(420, 10)
        Me.chkDN.Name = "chkDN"
        Me.chkDN.Size = New System.Drawing.Size(120, 21)
        Me.chkDN.TabIndex = 0
        Me.tpgPrintersREC.Controls.Add(Me.chkDN)
        '
        'lblPrinterDA
        '
        Me.lblPrinterDA.AutoSize = True
        Me.lblPrinterDA.Text = "Printer:"
        Me.lblPrinterDA.Location = New System.Drawing.Point(10, 43)
        Me.lblPrinterDA.Name = "lblPrinterDA"
        Me.lblPrinterDA.Size = New System.Drawing.Size(120, 15)
        Me.lblPrinterDA.TabIndex = 101
        Me.tpgPrintersREC.Controls.Add(Me.lblPrinterDA)
        '
        'cboDA
        '
        Me.cboDA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDA.FormattingEnabled = True
        Me.cboDA.Location = New System.Drawing.Point(140, 40)
        Me.cboDA.Name = "cboDA"
        Me.cboDA.Size = New System.Drawing.Size(270, 21)
        Me.cboDA.TabIndex = 3
        Me.tpgPrintersREC.Controls.Add(Me.cboDA)
        '
        'chkDA
        '
        Me.chkDA.Text = "Default"
        Me.chkDA.UseVisualStyleBackColor = True
        Me.chkDA.Location = New System.Drawing.Point(420, 40)
        Me.chkDA.Name = "chkDA"
        Me.chkDA.Size = New System.Drawing.Size(120, 21)
        Me.chkDA.TabIndex = 2
        Me.tpgPrintersREC.Controls.Add(Me.chkDA)
        '
        'cboHP
        '
        Me.cboHP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHP.FormattingEnabled = True
        Me.cboHP.Location = New System.Drawing.Point(10, 70)
        Me.cboHP.Name = "cboHP"
        Me.cboHP.Size = New System.Drawing.Size(400, 21)
        Me.cboHP.TabIndex = 5
        Me.tpgPrintersREC.Controls.Add(Me.cboHP)
        '
        'chkHP
        '
        Me.chkHP.Text = "Default"
        Me.chkHP.UseVisualStyleBackColor = True
        Me.chkHP.Location = New System.Drawing.Point(420, 70)
        Me.chkHP.Name = "chkHP"
        Me.chkHP.Size = New System.Drawing.Size(120, 21)
        Me.chkHP.TabIndex = 4
        Me.tpgPrintersREC.Controls.Add(Me.chkHP)
        '
        'cboHPCS
        '
        Me.cboHPCS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHPCS.FormattingEnabled = True
        Me.cboHPCS.Location = New System.Drawing.Point(10, 100)
        Me.cboHPCS.Name = "cboHPCS"
        Me.cboHPCS.Size = New System.Drawing.Size(400, 21)
        Me.cboHPCS.TabIndex = 7
        Me.tpgPrintersREC.Controls.Add(Me.cboHPCS)
        '
        'chkHPCS
        '
        Me.chkHPCS.Text = "Default"
        Me.chkHPCS.UseVisualStyleBackColor = True
        Me.chkHPCS.Location = New System.Drawing.Point(420, 100)
        Me.chkHPCS.Name = "chkHPCS"
        Me.chkHPCS.Size = New System.Drawing.Size(120, 21)
        Me.chkHPCS.TabIndex = 6
        Me.tpgPrintersREC.Controls.Add(Me.chkHPCS)
        '
        'cboST
        '
        Me.cboST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboST.FormattingEnabled = True
        Me.cboST.Location = New System.Drawing.Point(10, 130)
        Me.cboST.Name = "cboST"
        Me.cboST.Size = New System.Drawing.Size(400, 21)
        Me.cboST.TabIndex = 9
        Me.tpgPrintersREC.Controls.Add(Me.cboST)
        '
        'chkST
        '
        Me.chkST.Text = "Default"
        Me.chkST.UseVisualStyleBackColor = True
        Me.chkST.Location = New System.Drawing.Point(420, 130)
        Me.chkST.Name = "chkST"
        Me.chkST.Size = New System.Drawing.Size(120, 21)
        Me.chkST.TabIndex = 8
        Me.tpgPrintersREC.Controls.Add(Me.chkST)
        '
        'cboSTBBF
        '
        Me.cboSTBBF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTBBF.FormattingEnabled = True
        Me.cboSTBBF.Location = New System.Drawing.Point(10, 160)
        Me.cboSTBBF.Name = "cboSTBBF"
        Me.cboSTBBF.Size = New System.Drawing.Size(400, 21)
        Me.cboSTBBF.TabIndex = 11
        Me.tpgPrintersREC.Controls.Add(Me.cboSTBBF)
        '
        'chkSTBBF
        '
        Me.chkSTBBF.Text = "Default"
        Me.chkSTBBF.UseVisualStyleBackColor = True
        Me.chkSTBBF.Location = New System.Drawing.Point(420, 160)
        Me.chkSTBBF.Name = "chkSTBBF"
        Me.chkSTBBF.Size = New System.Drawing.Size(120, 21)
        Me.chkSTBBF.TabIndex = 10
        Me.tpgPrintersREC.Controls.Add(Me.chkSTBBF)
        '
        'cboSTSLS
        '
        Me.cboSTSLS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTSLS.FormattingEnabled = True
        Me.cboSTSLS.Location = New System.Drawing.Point(10, 190)
        Me.cboSTSLS.Name = "cboSTSLS"
        Me.cboSTSLS.Size = New System.Drawing.Size(400, 21)
        Me.cboSTSLS.TabIndex = 13
        Me.tpgPrintersREC.Controls.Add(Me.cboSTSLS)
        '
        'chkSTSLS
        '
        Me.chkSTSLS.Text = "Default"
        Me.chkSTSLS.UseVisualStyleBackColor = True
        Me.chkSTSLS.Location = New System.Drawing.Point(420, 190)
        Me.chkSTSLS.Name = "chkSTSLS"
        Me.chkSTSLS.Size = New System.Drawing.Size(120, 21)
        Me.chkSTSLS.TabIndex = 12
        Me.tpgPrintersREC.Controls.Add(Me.chkSTSLS)
        '
        'cboSTORD
        '
        Me.cboSTORD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTORD.FormattingEnabled = True
        Me.cboSTORD.Location = New System.Drawing.Point(10, 220)
        Me.cboSTORD.Name = "cboSTORD"
        Me.cboSTORD.Size = New System.Drawing.Size(400, 21)
        Me.cboSTORD.TabIndex = 15
        Me.tpgPrintersREC.Controls.Add(Me.cboSTORD)
        '
        'chkSTORD
        '
        Me.chkSTORD.Text = "Default"
        Me.chkSTORD.UseVisualStyleBackColor = True
        Me.chkSTORD.Location = New System.Drawing.Point(420, 220)
        Me.chkSTORD.Name = "chkSTORD"
        Me.chkSTORD.Size = New System.Drawing.Size(120, 21)
        Me.chkSTORD.TabIndex = 14
        Me.tpgPrintersREC.Controls.Add(Me.chkSTORD)
        '
        'cboRC
        '
        Me.cboRC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRC.FormattingEnabled = True
        Me.cboRC.Location = New System.Drawing.Point(10, 250)
        Me.cboRC.Name = "cboRC"
        Me.cboRC.Size = New System.Drawing.Size(400, 21)
        Me.cboRC.TabIndex = 17
        Me.tpgPrintersREC.Controls.Add(Me.cboRC)
        '
        'chkRC
        '
        Me.chkRC.Text = "Default"
        Me.chkRC.UseVisualStyleBackColor = True
        Me.chkRC.Location = New System.Drawing.Point(420, 250)
        Me.chkRC.Name = "chkRC"
        Me.chkRC.Size = New System.Drawing.Size(120, 21)
        Me.chkRC.TabIndex = 16
        Me.tpgPrintersREC.Controls.Add(Me.chkRC)
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 283)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 15)
        Me.Label25.TabIndex = 109
        Me.tpgPrintersREC.Controls.Add(Me.Label25)
        '
        'cboAir
        '
        Me.cboAir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAir.FormattingEnabled = True
        Me.cboAir.Location = New System.Drawing.Point(140, 280)
        Me.cboAir.Name = "cboAir"
        Me.cboAir.Size = New System.Drawing.Size(270, 21)
        Me.cboAir.TabIndex = 19
        Me.tpgPrintersREC.Controls.Add(Me.cboAir)
        '
        'chkAir
        '
        Me.chkAir.Text = "Default"
        Me.chkAir.UseVisualStyleBackColor = True
        Me.chkAir.Location = New System.Drawing.Point(420, 280)
        Me.chkAir.Name = "chkAir"
        Me.chkAir.Size = New System.Drawing.Size(120, 21)
        Me.chkAir.TabIndex = 18
        Me.tpgPrintersREC.Controls.Add(Me.chkAir)
        '
        'cboPO
        '
        Me.cboPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPO.FormattingEnabled = True
        Me.cboPO.Location = New System.Drawing.Point(10, 10)
        Me.cboPO.Name = "cboPO"
        Me.cboPO.Size = New System.Drawing.Size(400, 21)
        Me.cboPO.TabIndex = 1
        Me.tpgPrintersPay.Controls.Add(Me.cboPO)
        '
        'chkPO
        '
        Me.chkPO.Text = "Default"
        Me.chkPO.UseVisualStyleBackColor = True
        Me.chkPO.Location = New System.Drawing.Point(420, 10)
        Me.chkPO.Name = "chkPO"
        Me.chkPO.Size = New System.Drawing.Size(120, 21)
        Me.chkPO.TabIndex = 0
        Me.tpgPrintersPay.Controls.Add(Me.chkPO)
        '
        'cboPI
        '
        Me.cboPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPI.FormattingEnabled = True
        Me.cboPI.Location = New System.Drawing.Point(10, 40)
        Me.cboPI.Name = "cboPI"
        Me.cboPI.Size = New System.Drawing.Size(400, 21)
        Me.cboPI.TabIndex = 3
        Me.tpgPrintersPay.Controls.Add(Me.cboPI)
        '
        'chkPI
        '
        Me.chkPI.Text = "Default"
        Me.chkPI.UseVisualStyleBackColor = True
        Me.chkPI.Location = New System.Drawing.Point(420, 40)
        Me.chkPI.Name = "chkPI"
        Me.chkPI.Size = New System.Drawing.Size(120, 21)
        Me.chkPI.TabIndex = 2
        Me.tpgPrintersPay.Controls.Add(Me.chkPI)
        '
        'cboRM
        '
        Me.cboRM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRM.FormattingEnabled = True
        Me.cboRM.Location = New System.Drawing.Point(10, 70)
        Me.cboRM.Name = "cboRM"
        Me.cboRM.Size = New System.Drawing.Size(400, 21)
        Me.cboRM.TabIndex = 5
        Me.tpgPrintersPay.Controls.Add(Me.cboRM)
        '
        'chkRM
        '
        Me.chkRM.Text = "Default"
        Me.chkRM.UseVisualStyleBackColor = True
        Me.chkRM.Location = New System.Drawing.Point(420, 70)
        Me.chkRM.Name = "chkRM"
        Me.chkRM.Size = New System.Drawing.Size(120, 21)
        Me.chkRM.TabIndex = 4
        Me.tpgPrintersPay.Controls.Add(Me.chkRM)
        '
        'cboRQ
        '
        Me.cboRQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRQ.FormattingEnabled = True
        Me.cboRQ.Location = New System.Drawing.Point(10, 100)
        Me.cboRQ.Name = "cboRQ"
        Me.cboRQ.Size = New System.Drawing.Size(400, 21)
        Me.cboRQ.TabIndex = 7
        Me.tpgPrintersPay.Controls.Add(Me.cboRQ)
        '
        'chkRQ
        '
        Me.chkRQ.Text = "Default"
        Me.chkRQ.UseVisualStyleBackColor = True
        Me.chkRQ.Location = New System.Drawing.Point(420, 100)
        Me.chkRQ.Name = "chkRQ"
        Me.chkRQ.Size = New System.Drawing.Size(120, 21)
        Me.chkRQ.TabIndex = 6
        Me.tpgPrintersPay.Controls.Add(Me.chkRQ)
        '
        'cboRFQ
        '
        Me.cboRFQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFQ.FormattingEnabled = True
        Me.cboRFQ.Location = New System.Drawing.Point(10, 130)
        Me.cboRFQ.Name = "cboRFQ"
        Me.cboRFQ.Size = New System.Drawing.Size(400, 21)
        Me.cboRFQ.TabIndex = 9
        Me.tpgPrintersPay.Controls.Add(Me.cboRFQ)
        '
        'chkRFQ
        '
        Me.chkRFQ.Text = "Default"
        Me.chkRFQ.UseVisualStyleBackColor = True
        Me.chkRFQ.Location = New System.Drawing.Point(420, 130)
        Me.chkRFQ.Name = "chkRFQ"
        Me.chkRFQ.Size = New System.Drawing.Size(120, 21)
        Me.chkRFQ.TabIndex = 8
        Me.tpgPrintersPay.Controls.Add(Me.chkRFQ)
        '
        'cboRMApproved
        '
        Me.cboRMApproved.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRMApproved.FormattingEnabled = True
        Me.cboRMApproved.Location = New System.Drawing.Point(10, 160)
        Me.cboRMApproved.Name = "cboRMApproved"
        Me.cboRMApproved.Size = New System.Drawing.Size(400, 21)
        Me.cboRMApproved.TabIndex = 11
        Me.tpgPrintersPay.Controls.Add(Me.cboRMApproved)
        '
        'chkRMApproved
        '
        Me.chkRMApproved.Text = "Default"
        Me.chkRMApproved.UseVisualStyleBackColor = True
        Me.chkRMApproved.Location = New System.Drawing.Point(420, 160)
        Me.chkRMApproved.Name = "chkRMApproved"
        Me.chkRMApproved.Size = New System.Drawing.Size(120, 21)
        Me.chkRMApproved.TabIndex = 10
        Me.tpgPrintersPay.Controls.Add(Me.chkRMApproved)
        '
        'cboGR
        '
        Me.cboGR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGR.FormattingEnabled = True
        Me.cboGR.Location = New System.Drawing.Point(10, 10)
        Me.cboGR.Name = "cboGR"
        Me.cboGR.Size = New System.Drawing.Size(400, 21)
        Me.cboGR.TabIndex = 1
        Me.tpgWHPrinters.Controls.Add(Me.cboGR)
        '
        'chkGR
        '
        Me.chkGR.Text = "Default"
        Me.chkGR.UseVisualStyleBackColor = True
        Me.chkGR.Location = New System.Drawing.Point(420, 10)
        Me.chkGR.Name = "chkGR"
        Me.chkGR.Size = New System.Drawing.Size(120, 21)
        Me.chkGR.TabIndex = 0
        Me.tpgWHPrinters.Controls.Add(Me.chkGR)
        '
        'cboLBL
        '
        Me.cboLBL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLBL.FormattingEnabled = True
        Me.cboLBL.Location = New System.Drawing.Point(10, 40)
        Me.cboLBL.Name = "cboLBL"
        Me.cboLBL.Size = New System.Drawing.Size(400, 21)
        Me.cboLBL.TabIndex = 3
        Me.tpgWHPrinters.Controls.Add(Me.cboLBL)
        '
        'chkLBL
        '
        Me.chkLBL.Text = "Default"
        Me.chkLBL.UseVisualStyleBackColor = True
        Me.chkLBL.Location = New System.Drawing.Point(420, 40)
        Me.chkLBL.Name = "chkLBL"
        Me.chkLBL.Size = New System.Drawing.Size(120, 21)
        Me.chkLBL.TabIndex = 2
        Me.tpgWHPrinters.Controls.Add(Me.chkLBL)
        '
        'cboTK
        '
        Me.cboTK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTK.FormattingEnabled = True
        Me.cboTK.Location = New System.Drawing.Point(10, 70)
        Me.cboTK.Name = "cboTK"
        Me.cboTK.Size = New System.Drawing.Size(400, 21)
        Me.cboTK.TabIndex = 5
        Me.tpgWHPrinters.Controls.Add(Me.cboTK)
        '
        'chkTK
        '
        Me.chkTK.Text = "Default"
        Me.chkTK.UseVisualStyleBackColor = True
        Me.chkTK.Location = New System.Drawing.Point(420, 70)
        Me.chkTK.Name = "chkTK"
        Me.chkTK.Size = New System.Drawing.Size(120, 21)
        Me.chkTK.TabIndex = 4
        Me.tpgWHPrinters.Controls.Add(Me.chkTK)
        '
        'cboSP
        '
        Me.cboSP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSP.FormattingEnabled = True
        Me.cboSP.Location = New System.Drawing.Point(10, 100)
        Me.cboSP.Name = "cboSP"
        Me.cboSP.Size = New System.Drawing.Size(400, 21)
        Me.cboSP.TabIndex = 7
        Me.tpgWHPrinters.Controls.Add(Me.cboSP)
        '
        'chkSP
        '
        Me.chkSP.Text = "Default"
        Me.chkSP.UseVisualStyleBackColor = True
        Me.chkSP.Location = New System.Drawing.Point(420, 100)
        Me.chkSP.Name = "chkSP"
        Me.chkSP.Size = New System.Drawing.Size(120, 21)
        Me.chkSP.TabIndex = 6
        Me.tpgWHPrinters.Controls.Add(Me.chkSP)
        '
        'cboSH
        '
        Me.cboSH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSH.FormattingEnabled = True
        Me.cboSH.Location = New System.Drawing.Point(10, 130)
        Me.cboSH.Name = "cboSH"
        Me.cboSH.Size = New System.Drawing.Size(400, 21)
        Me.cboSH.TabIndex = 9
        Me.tpgWHPrinters.Controls.Add(Me.cboSH)
        '
        'chkSH
        '
        Me.chkSH.Text = "Default"
        Me.chkSH.UseVisualStyleBackColor = True
        Me.chkSH.Location = New System.Drawing.Point(420, 130)
        Me.chkSH.Name = "chkSH"
        Me.chkSH.Size = New System.Drawing.Size(120, 21)
        Me.chkSH.TabIndex = 8
        Me.tpgWHPrinters.Controls.Add(Me.chkSH)
        '
        'cboMS
        '
        Me.cboMS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMS.FormattingEnabled = True
        Me.cboMS.Location = New System.Drawing.Point(10, 160)
        Me.cboMS.Name = "cboMS"
        Me.cboMS.Size = New System.Drawing.Size(400, 21)
        Me.cboMS.TabIndex = 11
        Me.tpgWHPrinters.Controls.Add(Me.cboMS)
        '
        'chkMS
        '
        Me.chkMS.Text = "Default"
        Me.chkMS.UseVisualStyleBackColor = True
        Me.chkMS.Location = New System.Drawing.Point(420, 160)
        Me.chkMS.Name = "chkMS"
        Me.chkMS.Size = New System.Drawing.Size(120, 21)
        Me.chkMS.TabIndex = 10
        Me.tpgWHPrinters.Controls.Add(Me.chkMS)
        '
        'cboSHLBL
        '
        Me.cboSHLBL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSHLBL.FormattingEnabled = True
        Me.cboSHLBL.Location = New System.Drawing.Point(10, 190)
        Me.cboSHLBL.Name = "cboSHLBL"
        Me.cboSHLBL.Size = New System.Drawing.Size(400, 21)
        Me.cboSHLBL.TabIndex = 13
        Me.tpgWHPrinters.Controls.Add(Me.cboSHLBL)
        '
        'chkSHLBL
        '
        Me.chkSHLBL.Text = "Default"
        Me.chkSHLBL.UseVisualStyleBackColor = True
        Me.chkSHLBL.Location = New System.Drawing.Point(420, 190)
        Me.chkSHLBL.Name = "chkSHLBL"
        Me.chkSHLBL.Size = New System.Drawing.Size(120, 21)
        Me.chkSHLBL.TabIndex = 12
        Me.tpgWHPrinters.Controls.Add(Me.chkSHLBL)
        '
        'cboMSLBL
        '
        Me.cboMSLBL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMSLBL.FormattingEnabled = True
        Me.cboMSLBL.Location = New System.Drawing.Point(10, 220)
        Me.cboMSLBL.Name = "cboMSLBL"
        Me.cboMSLBL.Size = New System.Drawing.Size(400, 21)
        Me.cboMSLBL.TabIndex = 15
        Me.tpgWHPrinters.Controls.Add(Me.cboMSLBL)
        '
        'chkMSLBL
        '
        Me.chkMSLBL.Text = "Default"
        Me.chkMSLBL.UseVisualStyleBackColor = True
        Me.chkMSLBL.Location = New System.Drawing.Point(420, 220)
        Me.chkMSLBL.Name = "chkMSLBL"
        Me.chkMSLBL.Size = New System.Drawing.Size(120, 21)
        Me.chkMSLBL.TabIndex = 14
        Me.tpgWHPrinters.Controls.Add(Me.chkMSLBL)
        '
        'cboInvPL
        '
        Me.cboInvPL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvPL.FormattingEnabled = True
        Me.cboInvPL.Location = New System.Drawing.Point(10, 10)
        Me.cboInvPL.Name = "cboInvPL"
        Me.cboInvPL.Size = New System.Drawing.Size(400, 21)
        Me.cboInvPL.TabIndex = 1
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvPL)
        '
        'chkInvPL
        '
        Me.chkInvPL.Text = "Default"
        Me.chkInvPL.UseVisualStyleBackColor = True
        Me.chkInvPL.Location = New System.Drawing.Point(420, 10)
        Me.chkInvPL.Name = "chkInvPL"
        Me.chkInvPL.Size = New System.Drawing.Size(120, 21)
        Me.chkInvPL.TabIndex = 0
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvPL)
        '
        'cboInvADJ
        '
        Me.cboInvADJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvADJ.FormattingEnabled = True
        Me.cboInvADJ.Location = New System.Drawing.Point(10, 40)
        Me.cboInvADJ.Name = "cboInvADJ"
        Me.cboInvADJ.Size = New System.Drawing.Size(400, 21)
        Me.cboInvADJ.TabIndex = 3
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvADJ)
        '
        'chkInvADJ
        '
        Me.chkInvADJ.Text = "Default"
        Me.chkInvADJ.UseVisualStyleBackColor = True
        Me.chkInvADJ.Location = New System.Drawing.Point(420, 40)
        Me.chkInvADJ.Name = "chkInvADJ"
        Me.chkInvADJ.Size = New System.Drawing.Size(120, 21)
        Me.chkInvADJ.TabIndex = 2
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvADJ)
        '
        'cboInvIntReq
        '
        Me.cboInvIntReq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvIntReq.FormattingEnabled = True
        Me.cboInvIntReq.Location = New System.Drawing.Point(10, 70)
        Me.cboInvIntReq.Name = "cboInvIntReq"
        Me.cboInvIntReq.Size = New System.Drawing.Size(400, 21)
        Me.cboInvIntReq.TabIndex = 5
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvIntReq)
        '
        'chkInvIntReq
        '
        Me.chkInvIntReq.Text = "Default"
        Me.chkInvIntReq.UseVisualStyleBackColor = True
        Me.chkInvIntReq.Location = New System.Drawing.Point(420, 70)
        Me.chkInvIntReq.Name = "chkInvIntReq"
        Me.chkInvIntReq.Size = New System.Drawing.Size(120, 21)
        Me.chkInvIntReq.TabIndex = 4
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvIntReq)
        '
        'cboInvIssReq
        '
        Me.cboInvIssReq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvIssReq.FormattingEnabled = True
        Me.cboInvIssReq.Location = New System.Drawing.Point(10, 100)
        Me.cboInvIssReq.Name = "cboInvIssReq"
        Me.cboInvIssReq.Size = New System.Drawing.Size(400, 21)
        Me.cboInvIssReq.TabIndex = 7
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvIssReq)
        '
        'chkInvIssReq
        '
        Me.chkInvIssReq.Text = "Default"
        Me.chkInvIssReq.UseVisualStyleBackColor = True
        Me.chkInvIssReq.Location = New System.Drawing.Point(420, 100)
        Me.chkInvIssReq.Name = "chkInvIssReq"
        Me.chkInvIssReq.Size = New System.Drawing.Size(120, 21)
        Me.chkInvIssReq.TabIndex = 6
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvIssReq)
        '
        'cboInvBT
        '
        Me.cboInvBT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvBT.FormattingEnabled = True
        Me.cboInvBT.Location = New System.Drawing.Point(10, 130)
        Me.cboInvBT.Name = "cboInvBT"
        Me.cboInvBT.Size = New System.Drawing.Size(400, 21)
        Me.cboInvBT.TabIndex = 9
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvBT)
        '
        'chkInvBT
        '
        Me.chkInvBT.Text = "Default"
        Me.chkInvBT.UseVisualStyleBackColor = True
        Me.chkInvBT.Location = New System.Drawing.Point(420, 130)
        Me.chkInvBT.Name = "chkInvBT"
        Me.chkInvBT.Size = New System.Drawing.Size(120, 21)
        Me.chkInvBT.TabIndex = 8
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvBT)
        '
        'cboInvBTO
        '
        Me.cboInvBTO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvBTO.FormattingEnabled = True
        Me.cboInvBTO.Location = New System.Drawing.Point(10, 160)
        Me.cboInvBTO.Name = "cboInvBTO"
        Me.cboInvBTO.Size = New System.Drawing.Size(400, 21)
        Me.cboInvBTO.TabIndex = 11
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvBTO)
        '
        'chkInvBTO
        '
        Me.chkInvBTO.Text = "Default"
        Me.chkInvBTO.UseVisualStyleBackColor = True
        Me.chkInvBTO.Location = New System.Drawing.Point(420, 160)
        Me.chkInvBTO.Name = "chkInvBTO"
        Me.chkInvBTO.Size = New System.Drawing.Size(120, 21)
        Me.chkInvBTO.TabIndex = 10
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvBTO)
        '
        'cboInvBTR
        '
        Me.cboInvBTR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvBTR.FormattingEnabled = True
        Me.cboInvBTR.Location = New System.Drawing.Point(10, 190)
        Me.cboInvBTR.Name = "cboInvBTR"
        Me.cboInvBTR.Size = New System.Drawing.Size(400, 21)
        Me.cboInvBTR.TabIndex = 13
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvBTR)
        '
        'chkInvBTR
        '
        Me.chkInvBTR.Text = "Default"
        Me.chkInvBTR.UseVisualStyleBackColor = True
        Me.chkInvBTR.Location = New System.Drawing.Point(420, 190)
        Me.chkInvBTR.Name = "chkInvBTR"
        Me.chkInvBTR.Size = New System.Drawing.Size(120, 21)
        Me.chkInvBTR.TabIndex = 12
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvBTR)
        '
        'cboInvTRF
        '
        Me.cboInvTRF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvTRF.FormattingEnabled = True
        Me.cboInvTRF.Location = New System.Drawing.Point(10, 220)
        Me.cboInvTRF.Name = "cboInvTRF"
        Me.cboInvTRF.Size = New System.Drawing.Size(400, 21)
        Me.cboInvTRF.TabIndex = 15
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvTRF)
        '
        'chkInvTRF
        '
        Me.chkInvTRF.Text = "Default"
        Me.chkInvTRF.UseVisualStyleBackColor = True
        Me.chkInvTRF.Location = New System.Drawing.Point(420, 220)
        Me.chkInvTRF.Name = "chkInvTRF"
        Me.chkInvTRF.Size = New System.Drawing.Size(120, 21)
        Me.chkInvTRF.TabIndex = 14
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvTRF)
        '
        'cboInvWO
        '
        Me.cboInvWO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvWO.FormattingEnabled = True
        Me.cboInvWO.Location = New System.Drawing.Point(10, 250)
        Me.cboInvWO.Name = "cboInvWO"
        Me.cboInvWO.Size = New System.Drawing.Size(400, 21)
        Me.cboInvWO.TabIndex = 17
        Me.tpgInventoryPrinters.Controls.Add(Me.cboInvWO)
        '
        'chkInvWO
        '
        Me.chkInvWO.Text = "Default"
        Me.chkInvWO.UseVisualStyleBackColor = True
        Me.chkInvWO.Location = New System.Drawing.Point(420, 250)
        Me.chkInvWO.Name = "chkInvWO"
        Me.chkInvWO.Size = New System.Drawing.Size(120, 21)
        Me.chkInvWO.TabIndex = 16
        Me.tpgInventoryPrinters.Controls.Add(Me.chkInvWO)
        '
        'cboManJob
        '
        Me.cboManJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManJob.FormattingEnabled = True
        Me.cboManJob.Location = New System.Drawing.Point(10, 10)
        Me.cboManJob.Name = "cboManJob"
        Me.cboManJob.Size = New System.Drawing.Size(400, 21)
        Me.cboManJob.TabIndex = 1
        Me.tpgManufacturingPrinters.Controls.Add(Me.cboManJob)
        '
        'chkManJob
        '
        Me.chkManJob.Text = "Default"
        Me.chkManJob.UseVisualStyleBackColor = True
        Me.chkManJob.Location = New System.Drawing.Point(420, 10)
        Me.chkManJob.Name = "chkManJob"
        Me.chkManJob.Size = New System.Drawing.Size(120, 21)
        Me.chkManJob.TabIndex = 0
        Me.tpgManufacturingPrinters.Controls.Add(Me.chkManJob)
        '
        'cboManWIP
        '
        Me.cboManWIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManWIP.FormattingEnabled = True
        Me.cboManWIP.Location = New System.Drawing.Point(10, 40)
        Me.cboManWIP.Name = "cboManWIP"
        Me.cboManWIP.Size = New System.Drawing.Size(400, 21)
        Me.cboManWIP.TabIndex = 3
        Me.tpgManufacturingPrinters.Controls.Add(Me.cboManWIP)
        '
        'chkManWIP
        '
        Me.chkManWIP.Text = "Default"
        Me.chkManWIP.UseVisualStyleBackColor = True
        Me.chkManWIP.Location = New System.Drawing.Point(420, 40)
        Me.chkManWIP.Name = "chkManWIP"
        Me.chkManWIP.Size = New System.Drawing.Size(120, 21)
        Me.chkManWIP.TabIndex = 2
        Me.tpgManufacturingPrinters.Controls.Add(Me.chkManWIP)
        '
        'cboPOS
        '
        Me.cboPOS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOS.FormattingEnabled = True
        Me.cboPOS.Location = New System.Drawing.Point(10, 10)
        Me.cboPOS.Name = "cboPOS"
        Me.cboPOS.Size = New System.Drawing.Size(400, 21)
        Me.cboPOS.TabIndex = 1
        Me.tpgPOSPrinters.Controls.Add(Me.cboPOS)
        '
        'chkPOS
        '
        Me.chkPOS.Text = "Default"
        Me.chkPOS.UseVisualStyleBackColor = True
        Me.chkPOS.Location = New System.Drawing.Point(420, 10)
        Me.chkPOS.Name = "chkPOS"
        Me.chkPOS.Size = New System.Drawing.Size(120, 21)
        Me.chkPOS.TabIndex = 0
        Me.tpgPOSPrinters.Controls.Add(Me.chkPOS)
        '
        'gbxColPrinters
        '
        Me.gbxColPrinters.Location = New System.Drawing.Point(10, 110)
        Me.gbxColPrinters.Name = "gbxColPrinters"
        Me.gbxColPrinters.Size = New System.Drawing.Size(560, 120)
        Me.gbxColPrinters.TabIndex = 10
        Me.gbxColPrinters.TabStop = False
        Me.gbxColPrinters.Text = "Printers"
        Me.tpgRecCollection.Controls.Add(Me.gbxColPrinters)
        '
        'cboCol1
        '
        Me.cboCol1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol1.FormattingEnabled = True
        Me.cboCol1.Location = New System.Drawing.Point(10, 20)
        Me.cboCol1.Name = "cboCol1"
        Me.cboCol1.Size = New System.Drawing.Size(390, 21)
        Me.cboCol1.TabIndex = 1
        Me.gbxColPrinters.Controls.Add(Me.cboCol1)
        '
        'chkCol1
        '
        Me.chkCol1.Text = "Default"
        Me.chkCol1.UseVisualStyleBackColor = True
        Me.chkCol1.Location = New System.Drawing.Point(420, 20)
        Me.chkCol1.Name = "chkCol1"
        Me.chkCol1.Size = New System.Drawing.Size(120, 21)
        Me.chkCol1.TabIndex = 0
        Me.gbxColPrinters.Controls.Add(Me.chkCol1)
        '
        'cboCol2
        '
        Me.cboCol2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol2.FormattingEnabled = True
        Me.cboCol2.Location = New System.Drawing.Point(10, 50)
        Me.cboCol2.Name = "cboCol2"
        Me.cboCol2.Size = New System.Drawing.Size(390, 21)
        Me.cboCol2.TabIndex = 3
        Me.gbxColPrinters.Controls.Add(Me.cboCol2)
        '
        'chkCol2
        '
        Me.chkCol2.Text = "Default"
        Me.chkCol2.UseVisualStyleBackColor = True
        Me.chkCol2.Location = New System.Drawing.Point(420, 50)
        Me.chkCol2.Name = "chkCol2"
        Me.chkCol2.Size = New System.Drawing.Size(120, 21)
        Me.chkCol2.TabIndex = 2
        Me.gbxColPrinters.Controls.Add(Me.chkCol2)
        '
        'cboCol3
        '
        Me.cboCol3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol3.FormattingEnabled = True
        Me.cboCol3.Location = New System.Drawing.Point(10, 80)
        Me.cboCol3.Name = "cboCol3"
        Me.cboCol3.Size = New System.Drawing.Size(390, 21)
        Me.cboCol3.TabIndex = 5
        Me.gbxColPrinters.Controls.Add(Me.cboCol3)
        '
        'chkCol3
        '
        Me.chkCol3.Text = "Default"
        Me.chkCol3.UseVisualStyleBackColor = True
        Me.chkCol3.Location = New System.Drawing.Point(420, 80)
        Me.chkCol3.Name = "chkCol3"
        Me.chkCol3.Size = New System.Drawing.Size(120, 21)
        Me.chkCol3.TabIndex = 4
        Me.gbxColPrinters.Controls.Add(Me.chkCol3)
        '
        'txtRecMessageSI
        '
        Me.txtRecMessageSI.Multiline = True
        Me.txtRecMessageSI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageSI.Location = New System.Drawing.Point(10, 10)
        Me.txtRecMessageSI.Name = "txtRecMessageSI"
        Me.txtRecMessageSI.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageSI.TabIndex = 0
        Me.TabPage1.Controls.Add(Me.txtRecMessageSI)
        '
        'txtRecMessageSO
        '
        Me.txtRecMessageSO.Multiline = True
        Me.txtRecMessageSO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageSO.Location = New System.Drawing.Point(10, 43)
        Me.txtRecMessageSO.Name = "txtRecMessageSO"
        Me.txtRecMessageSO.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageSO.TabIndex = 1
        Me.TabPage1.Controls.Add(Me.txtRecMessageSO)
        '
        'txtRecMessageSQ
        '
        Me.txtRecMessageSQ.Multiline = True
        Me.txtRecMessageSQ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageSQ.Location = New System.Drawing.Point(10, 76)
        Me.txtRecMessageSQ.Name = "txtRecMessageSQ"
        Me.txtRecMessageSQ.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageSQ.TabIndex = 2
        Me.TabPage1.Controls.Add(Me.txtRecMessageSQ)
        '
        'txtRecMessageFQ
        '
        Me.txtRecMessageFQ.Multiline = True
        Me.txtRecMessageFQ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageFQ.Location = New System.Drawing.Point(10, 109)
        Me.txtRecMessageFQ.Name = "txtRecMessageFQ"
        Me.txtRecMessageFQ.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageFQ.TabIndex = 3
        Me.TabPage1.Controls.Add(Me.txtRecMessageFQ)
        '
        'txtRecMessageCN
        '
        Me.txtRecMessageCN.Multiline = True
        Me.txtRecMessageCN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageCN.Location = New System.Drawing.Point(10, 142)
        Me.txtRecMessageCN.Name = "txtRecMessageCN"
        Me.txtRecMessageCN.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageCN.TabIndex = 4
        Me.TabPage1.Controls.Add(Me.txtRecMessageCN)
        '
        'txtRecMessageCR
        '
        Me.txtRecMessageCR.Multiline = True
        Me.txtRecMessageCR.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageCR.Location = New System.Drawing.Point(10, 175)
        Me.txtRecMessageCR.Name = "txtRecMessageCR"
        Me.txtRecMessageCR.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageCR.TabIndex = 5
        Me.TabPage1.Controls.Add(Me.txtRecMessageCR)
        '
        'txtRecMessageRC
        '
        Me.txtRecMessageRC.Multiline = True
        Me.txtRecMessageRC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageRC.Location = New System.Drawing.Point(10, 208)
        Me.txtRecMessageRC.Name = "txtRecMessageRC"
        Me.txtRecMessageRC.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageRC.TabIndex = 6
        Me.TabPage1.Controls.Add(Me.txtRecMessageRC)
        '
        'txtRecMessageCL
        '
        Me.txtRecMessageCL.Multiline = True
        Me.txtRecMessageCL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageCL.Location = New System.Drawing.Point(10, 241)
        Me.txtRecMessageCL.Name = "txtRecMessageCL"
        Me.txtRecMessageCL.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageCL.TabIndex = 7
        Me.TabPage1.Controls.Add(Me.txtRecMessageCL)
        '
        'txtRecMessagePL
        '
        Me.txtRecMessagePL.Multiline = True
        Me.txtRecMessagePL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessagePL.Location = New System.Drawing.Point(10, 274)
        Me.txtRecMessagePL.Name = "txtRecMessagePL"
        Me.txtRecMessagePL.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessagePL.TabIndex = 8
        Me.TabPage1.Controls.Add(Me.txtRecMessagePL)
        '
        'txtRecMessageST
        '
        Me.txtRecMessageST.Multiline = True
        Me.txtRecMessageST.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageST.Location = New System.Drawing.Point(10, 307)
        Me.txtRecMessageST.Name = "txtRecMessageST"
        Me.txtRecMessageST.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageST.TabIndex = 9
        Me.TabPage1.Controls.Add(Me.txtRecMessageST)
        '
        'txtRecMessageOverdueInvoices
        '
        Me.txtRecMessageOverdueInvoices.Multiline = True
        Me.txtRecMessageOverdueInvoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageOverdueInvoices.Location = New System.Drawing.Point(10, 340)
        Me.txtRecMessageOverdueInvoices.Name = "txtRecMessageOverdueInvoices"
        Me.txtRecMessageOverdueInvoices.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageOverdueInvoices.TabIndex = 10
        Me.TabPage1.Controls.Add(Me.txtRecMessageOverdueInvoices)
        '
        'txtRecMessageOSOS
        '
        Me.txtRecMessageOSOS.Multiline = True
        Me.txtRecMessageOSOS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessageOSOS.Location = New System.Drawing.Point(10, 373)
        Me.txtRecMessageOSOS.Name = "txtRecMessageOSOS"
        Me.txtRecMessageOSOS.Size = New System.Drawing.Size(700, 28)
        Me.txtRecMessageOSOS.TabIndex = 11
        Me.TabPage1.Controls.Add(Me.txtRecMessageOSOS)
        '
        'txtRecMessageDA
        '
        Me.txtRecMessageDA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRecMessageDA.Multiline = True
        Me.txtRecMessageDA.Location = New System.Drawing.Point(3, 3)
        Me.txtRecMessageDA.Name = "txtRecMessageDA"
        Me.txtRecMessageDA.Size = New System.Drawing.Size(700, 380)
        Me.txtRecMessageDA.TabIndex = 0
        Me.tpgDelAdvice.Controls.Add(Me.txtRecMessageDA)
        '
        'txtPayMessagePI
        '
        Me.txtPayMessagePI.Multiline = True
        Me.txtPayMessagePI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessagePI.Location = New System.Drawing.Point(10, 10)
        Me.txtPayMessagePI.Name = "txtPayMessagePI"
        Me.txtPayMessagePI.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessagePI.TabIndex = 0
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessagePI)
        '
        'txtPayMessagePO
        '
        Me.txtPayMessagePO.Multiline = True
        Me.txtPayMessagePO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessagePO.Location = New System.Drawing.Point(10, 70)
        Me.txtPayMessagePO.Name = "txtPayMessagePO"
        Me.txtPayMessagePO.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessagePO.TabIndex = 1
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessagePO)
        '
        'txtPayMessagePQ
        '
        Me.txtPayMessagePQ.Multiline = True
        Me.txtPayMessagePQ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessagePQ.Location = New System.Drawing.Point(10, 130)
        Me.txtPayMessagePQ.Name = "txtPayMessagePQ"
        Me.txtPayMessagePQ.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessagePQ.TabIndex = 2
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessagePQ)
        '
        'txtPayMessageDN
        '
        Me.txtPayMessageDN.Multiline = True
        Me.txtPayMessageDN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessageDN.Location = New System.Drawing.Point(10, 190)
        Me.txtPayMessageDN.Name = "txtPayMessageDN"
        Me.txtPayMessageDN.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessageDN.TabIndex = 3
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessageDN)
        '
        'txtPayMessagePY
        '
        Me.txtPayMessagePY.Multiline = True
        Me.txtPayMessagePY.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessagePY.Location = New System.Drawing.Point(10, 250)
        Me.txtPayMessagePY.Name = "txtPayMessagePY"
        Me.txtPayMessagePY.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessagePY.TabIndex = 4
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessagePY)
        '
        'txtPayMessagePYA
        '
        Me.txtPayMessagePYA.Multiline = True
        Me.txtPayMessagePYA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessagePYA.Location = New System.Drawing.Point(10, 310)
        Me.txtPayMessagePYA.Name = "txtPayMessagePYA"
        Me.txtPayMessagePYA.Size = New System.Drawing.Size(700, 55)
        Me.txtPayMessagePYA.TabIndex = 5
        Me.tpgPayEmail.Controls.Add(Me.txtPayMessagePYA)
        '
        'txtWHMessageGRV
        '
        Me.txtWHMessageGRV.Multiline = True
        Me.txtWHMessageGRV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWHMessageGRV.Location = New System.Drawing.Point(10, 10)
        Me.txtWHMessageGRV.Name = "txtWHMessageGRV"
        Me.txtWHMessageGRV.Size = New System.Drawing.Size(700, 55)
        Me.txtWHMessageGRV.TabIndex = 0
        Me.tpgWHEmail.Controls.Add(Me.txtWHMessageGRV)
        '
        'txtWHMessageSP
        '
        Me.txtWHMessageSP.Multiline = True
        Me.txtWHMessageSP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWHMessageSP.Location = New System.Drawing.Point(10, 70)
        Me.txtWHMessageSP.Name = "txtWHMessageSP"
        Me.txtWHMessageSP.Size = New System.Drawing.Size(700, 55)
        Me.txtWHMessageSP.TabIndex = 1
        Me.tpgWHEmail.Controls.Add(Me.txtWHMessageSP)
        '
        'txtWHMessagePS
        '
        Me.txtWHMessagePS.Multiline = True
        Me.txtWHMessagePS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWHMessagePS.Location = New System.Drawing.Point(10, 130)
        Me.txtWHMessagePS.Name = "txtWHMessagePS"
        Me.txtWHMessagePS.Size = New System.Drawing.Size(700, 55)
        Me.txtWHMessagePS.TabIndex = 2
        Me.tpgWHEmail.Controls.Add(Me.txtWHMessagePS)
        '
        'txtWHMessageMF
        '
        Me.txtWHMessageMF.Multiline = True
        Me.txtWHMessageMF.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWHMessageMF.Location = New System.Drawing.Point(10, 190)
        Me.txtWHMessageMF.Name = "txtWHMessageMF"
        Me.txtWHMessageMF.Size = New System.Drawing.Size(700, 55)
        Me.txtWHMessageMF.TabIndex = 3
        Me.tpgWHEmail.Controls.Add(Me.txtWHMessageMF)
        '
        'txtWHMessageBL
        '
        Me.txtWHMessageBL.Multiline = True
        Me.txtWHMessageBL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWHMessageBL.Location = New System.Drawing.Point(10, 250)
        Me.txtWHMessageBL.Name = "txtWHMessageBL"
        Me.txtWHMessageBL.Size = New System.Drawing.Size(700, 55)
        Me.txtWHMessageBL.TabIndex = 4
        Me.tpgWHEmail.Controls.Add(Me.txtWHMessageBL)
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.tpgDelAdvice)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.TabIndex = 0
        Me.tpgRecEmail.Controls.Add(Me.TabControl2)
        '
        'pnlRecDocs
        '
        Me.pnlRecDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecDocs.Name = "pnlRecDocs"
        Me.pnlRecDocs.TabIndex = 0
        Me.tpgRecInvoices.Controls.Add(Me.pnlRecDocs)
        '
        'pnlRecDocsMsg
        '
        Me.pnlRecDocsMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRecDocsMsg.Name = "pnlRecDocsMsg"
        Me.pnlRecDocsMsg.Size = New System.Drawing.Size(700, 30)
        Me.pnlRecDocsMsg.TabIndex = 1
        Me.pnlRecDocsMsg.Visible = False
        Me.tpgRecInvoices.Controls.Add(Me.pnlRecDocsMsg)
        '
        'flxInvDoc
        '
        Me.flxInvDoc.ColumnInfo = "6,0,0,0,0,105,Columns:" & _
            "0{Caption:""Name"";Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Caption:""Type"";Width:130;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Caption:""Default"";Width:60;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Caption:""Form"";Width:300;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Caption:""Printer"";Width:150;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Caption:"""";Width:0;DataType:System.Boolean;Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxInvDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInvDoc.Name = "flxInvDoc"
        Me.flxInvDoc.Rows.Count = 1
        Me.flxInvDoc.TabIndex = 0
        Me.pnlRecDocs.Controls.Add(Me.flxInvDoc)
        '
        'pnlInvDoc
        '
        Me.pnlInvDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInvDoc.Name = "pnlInvDoc"
        Me.pnlInvDoc.Size = New System.Drawing.Size(700, 70)
        Me.pnlInvDoc.TabIndex = 1
        Me.pnlRecDocs.Controls.Add(Me.pnlInvDoc)
        '
        'txtInvDocName
        '
        Me.txtInvDocName.Location = New System.Drawing.Point(10, 8)
        Me.txtInvDocName.Name = "txtInvDocName"
        Me.txtInvDocName.Size = New System.Drawing.Size(220, 21)
        Me.txtInvDocName.TabIndex = 0
        Me.pnlInvDoc.Controls.Add(Me.txtInvDocName)
        '
        'cboInvDocName
        '
        Me.cboInvDocName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvDocName.FormattingEnabled = True
        Me.cboInvDocName.Location = New System.Drawing.Point(10, 8)
        Me.cboInvDocName.Name = "cboInvDocName"
        Me.cboInvDocName.Size = New System.Drawing.Size(220, 21)
        Me.cboInvDocName.TabIndex = 1
        Me.pnlInvDoc.Controls.Add(Me.cboInvDocName)
        '
        'cboInvDocType
        '
        Me.cboInvDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvDocType.FormattingEnabled = True
        Me.cboInvDocType.Items.AddRange(New Object() {"Sales Invoice", "Sales Invoice Copy"})
        Me.cboInvDocType.Location = New System.Drawing.Point(240, 8)
        Me.cboInvDocType.Name = "cboInvDocType"
        Me.cboInvDocType.Size = New System.Drawing.Size(160, 21)
        Me.cboInvDocType.TabIndex = 2
        Me.pnlInvDoc.Controls.Add(Me.cboInvDocType)
        '
        'lblInvDocPrinter
        '
        Me.lblInvDocPrinter.AutoSize = True
        Me.lblInvDocPrinter.Text = "Printer:"
        Me.lblInvDocPrinter.Location = New System.Drawing.Point(10, 42)
        Me.lblInvDocPrinter.Name = "lblInvDocPrinter"
        Me.lblInvDocPrinter.Size = New System.Drawing.Size(60, 15)
        Me.lblInvDocPrinter.TabIndex = 3
        Me.pnlInvDoc.Controls.Add(Me.lblInvDocPrinter)
        '
        'cboInvDocPrinter
        '
        Me.cboInvDocPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvDocPrinter.FormattingEnabled = True
        Me.cboInvDocPrinter.Location = New System.Drawing.Point(80, 38)
        Me.cboInvDocPrinter.Name = "cboInvDocPrinter"
        Me.cboInvDocPrinter.Size = New System.Drawing.Size(320, 21)
        Me.cboInvDocPrinter.TabIndex = 4
        Me.pnlInvDoc.Controls.Add(Me.cboInvDocPrinter)
        '
        'chkInvDocPrinterDefault
        '
        Me.chkInvDocPrinterDefault.Text = "Default"
        Me.chkInvDocPrinterDefault.UseVisualStyleBackColor = True
        Me.chkInvDocPrinterDefault.Location = New System.Drawing.Point(420, 38)
        Me.chkInvDocPrinterDefault.Name = "chkInvDocPrinterDefault"
        Me.chkInvDocPrinterDefault.Size = New System.Drawing.Size(120, 21)
        Me.chkInvDocPrinterDefault.TabIndex = 5
        Me.pnlInvDoc.Controls.Add(Me.chkInvDocPrinterDefault)
        '
        'pnlSalesOrderDocs
        '
        Me.pnlSalesOrderDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSalesOrderDocs.Name = "pnlSalesOrderDocs"
        Me.pnlSalesOrderDocs.TabIndex = 0
        Me.tpgRecQS.Controls.Add(Me.pnlSalesOrderDocs)
        '
        'pnlSODocsMsg
        '
        Me.pnlSODocsMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSODocsMsg.Name = "pnlSODocsMsg"
        Me.pnlSODocsMsg.Size = New System.Drawing.Size(700, 30)
        Me.pnlSODocsMsg.TabIndex = 1
        Me.pnlSODocsMsg.Visible = False
        Me.tpgRecQS.Controls.Add(Me.pnlSODocsMsg)
        '
        'flxSODoc
        '
        Me.flxSODoc.ColumnInfo = "6,0,0,0,0,105,Columns:" & _
            "0{Caption:""Name"";Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Caption:""Type"";Width:130;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Caption:""Default"";Width:60;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Caption:""Form"";Width:300;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Caption:""Printer"";Width:150;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Caption:"""";Width:0;DataType:System.Boolean;Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxSODoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSODoc.Name = "flxSODoc"
        Me.flxSODoc.Rows.Count = 1
        Me.flxSODoc.TabIndex = 0
        Me.pnlSalesOrderDocs.Controls.Add(Me.flxSODoc)
        '
        'pnlSODoc
        '
        Me.pnlSODoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSODoc.Name = "pnlSODoc"
        Me.pnlSODoc.Size = New System.Drawing.Size(700, 70)
        Me.pnlSODoc.TabIndex = 1
        Me.pnlSalesOrderDocs.Controls.Add(Me.pnlSODoc)
        '
        'txtSODocName
        '
        Me.txtSODocName.Location = New System.Drawing.Point(10, 8)
        Me.txtSODocName.Name = "txtSODocName"
        Me.txtSODocName.Size = New System.Drawing.Size(220, 21)
        Me.txtSODocName.TabIndex = 0
        Me.pnlSODoc.Controls.Add(Me.txtSODocName)
        '
        'cboSODocName
        '
        Me.cboSODocName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSODocName.FormattingEnabled = True
        Me.cboSODocName.Location = New System.Drawing.Point(10, 8)
        Me.cboSODocName.Name = "cboSODocName"
        Me.cboSODocName.Size = New System.Drawing.Size(220, 21)
        Me.cboSODocName.TabIndex = 1
        Me.pnlSODoc.Controls.Add(Me.cboSODocName)
        '
        'cboSODocType
        '
        Me.cboSODocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSODocType.FormattingEnabled = True
        Me.cboSODocType.Items.AddRange(New Object() {"Sales Order", "Sales Quote", "Credit Request", "Freehand Quote"})
        Me.cboSODocType.Location = New System.Drawing.Point(240, 8)
        Me.cboSODocType.Name = "cboSODocType"
        Me.cboSODocType.Size = New System.Drawing.Size(160, 21)
        Me.cboSODocType.TabIndex = 2
        Me.pnlSODoc.Controls.Add(Me.cboSODocType)
        '
        'lblSODocPrinter
        '
        Me.lblSODocPrinter.AutoSize = True
        Me.lblSODocPrinter.Text = "Printer:"
        Me.lblSODocPrinter.Location = New System.Drawing.Point(10, 42)
        Me.lblSODocPrinter.Name = "lblSODocPrinter"
        Me.lblSODocPrinter.Size = New System.Drawing.Size(60, 15)
        Me.lblSODocPrinter.TabIndex = 3
        Me.pnlSODoc.Controls.Add(Me.lblSODocPrinter)
        '
        'cboSODocPrinter
        '
        Me.cboSODocPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSODocPrinter.FormattingEnabled = True
        Me.cboSODocPrinter.Location = New System.Drawing.Point(80, 38)
        Me.cboSODocPrinter.Name = "cboSODocPrinter"
        Me.cboSODocPrinter.Size = New System.Drawing.Size(320, 21)
        Me.cboSODocPrinter.TabIndex = 4
        Me.pnlSODoc.Controls.Add(Me.cboSODocPrinter)
        '
        'chkSODocPrinterDefault
        '
        Me.chkSODocPrinterDefault.Text = "Default"
        Me.chkSODocPrinterDefault.UseVisualStyleBackColor = True
        Me.chkSODocPrinterDefault.Location = New System.Drawing.Point(420, 38)
        Me.chkSODocPrinterDefault.Name = "chkSODocPrinterDefault"
        Me.chkSODocPrinterDefault.Size = New System.Drawing.Size(120, 21)
        Me.chkSODocPrinterDefault.TabIndex = 5
        Me.pnlSODoc.Controls.Add(Me.chkSODocPrinterDefault)
        '
        'pnlLabelDocs
        '
        Me.pnlLabelDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLabelDocs.Name = "pnlLabelDocs"
        Me.pnlLabelDocs.TabIndex = 0
        Me.TabPage2.Controls.Add(Me.pnlLabelDocs)
        '
        'pnlLabelDocsMsg
        '
        Me.pnlLabelDocsMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLabelDocsMsg.Name = "pnlLabelDocsMsg"
        Me.pnlLabelDocsMsg.Size = New System.Drawing.Size(700, 30)
        Me.pnlLabelDocsMsg.TabIndex = 1
        Me.pnlLabelDocsMsg.Visible = False
        Me.TabPage2.Controls.Add(Me.pnlLabelDocsMsg)
        '
        'flxLabelDoc
        '
        Me.flxLabelDoc.ColumnInfo = "5,0,0,0,0,105,Columns:" & _
            "0{Caption:""Name"";Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Caption:""Default"";Width:60;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Caption:""Form"";Width:330;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Caption:""Printer"";Width:150;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Caption:"""";Width:0;DataType:System.Boolean;Visible:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxLabelDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxLabelDoc.Name = "flxLabelDoc"
        Me.flxLabelDoc.Rows.Count = 1
        Me.flxLabelDoc.TabIndex = 0
        Me.pnlLabelDocs.Controls.Add(Me.flxLabelDoc)
        '
        'pnlLabelDoc
        '
        Me.pnlLabelDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLabelDoc.Name = "pnlLabelDoc"
        Me.pnlLabelDoc.Size = New System.Drawing.Size(700, 70)
        Me.pnlLabelDoc.TabIndex = 1
        Me.pnlLabelDocs.Controls.Add(Me.pnlLabelDoc)
        '
        'txtLabelDocName
        '
        Me.txtLabelDocName.Location = New System.Drawing.Point(10, 8)
        Me.txtLabelDocName.Name = "txtLabelDocName"
        Me.txtLabelDocName.Size = New System.Drawing.Size(220, 21)
        Me.txtLabelDocName.TabIndex = 0
        Me.pnlLabelDoc.Controls.Add(Me.txtLabelDocName)
        '
        'cboLabelDocName
        '
        Me.cboLabelDocName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelDocName.FormattingEnabled = True
        Me.cboLabelDocName.Location = New System.Drawing.Point(10, 8)
        Me.cboLabelDocName.Name = "cboLabelDocName"
        Me.cboLabelDocName.Size = New System.Drawing.Size(220, 21)
        Me.cboLabelDocName.TabIndex = 1
        Me.pnlLabelDoc.Controls.Add(Me.cboLabelDocName)
        '
        'txtLabelDocForm
        '
        Me.txtLabelDocForm.Location = New System.Drawing.Point(240, 8)
        Me.txtLabelDocForm.Name = "txtLabelDocForm"
        Me.txtLabelDocForm.Size = New System.Drawing.Size(400, 21)
        Me.txtLabelDocForm.TabIndex = 2
        Me.pnlLabelDoc.Controls.Add(Me.txtLabelDocForm)
        '
        'cmdFindLabelDoc
        '
        Me.cmdFindLabelDoc.Text = "..."
        Me.cmdFindLabelDoc.UseVisualStyleBackColor = True
        Me.cmdFindLabelDoc.Location = New System.Drawing.Point(650, 7)
        Me.cmdFindLabelDoc.Name = "cmdFindLabelDoc"
        Me.cmdFindLabelDoc.Size = New System.Drawing.Size(30, 23)
        Me.cmdFindLabelDoc.TabIndex = 3
        Me.pnlLabelDoc.Controls.Add(Me.cmdFindLabelDoc)
        '
        'lblLabelDocPrinter
        '
        Me.lblLabelDocPrinter.AutoSize = True
        Me.lblLabelDocPrinter.Text = "Printer:"
        Me.lblLabelDocPrinter.Location = New System.Drawing.Point(10, 42)
        Me.lblLabelDocPrinter.Name = "lblLabelDocPrinter"
        Me.lblLabelDocPrinter.Size = New System.Drawing.Size(60, 15)
        Me.lblLabelDocPrinter.TabIndex = 4
        Me.pnlLabelDoc.Controls.Add(Me.lblLabelDocPrinter)
        '
        'cboLabelDocPrinter
        '
        Me.cboLabelDocPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelDocPrinter.FormattingEnabled = True
        Me.cboLabelDocPrinter.Location = New System.Drawing.Point(80, 38)
        Me.cboLabelDocPrinter.Name = "cboLabelDocPrinter"
        Me.cboLabelDocPrinter.Size = New System.Drawing.Size(320, 21)
        Me.cboLabelDocPrinter.TabIndex = 5
        Me.pnlLabelDoc.Controls.Add(Me.cboLabelDocPrinter)
        '
        'chkLabelDocPrinterDefault
        '
        Me.chkLabelDocPrinterDefault.Text = "Default"
        Me.chkLabelDocPrinterDefault.UseVisualStyleBackColor = True
        Me.chkLabelDocPrinterDefault.Location = New System.Drawing.Point(420, 38)
        Me.chkLabelDocPrinterDefault.Name = "chkLabelDocPrinterDefault"
        Me.chkLabelDocPrinterDefault.Size = New System.Drawing.Size(120, 21)
        Me.chkLabelDocPrinterDefault.TabIndex = 6
        Me.pnlLabelDoc.Controls.Add(Me.chkLabelDocPrinterDefault)
        '
        'tsLabelDoc
        '
        Me.tsLabelDoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnLabelDocNew, Me.btnLabelDocEdit, Me.ToolStripSeparator3, Me.btnLabelDocDelete, Me.btnLabelDocSave, Me.btnLabelDocCancel})
        Me.tsLabelDoc.Name = "tsLabelDoc"
        Me.tsLabelDoc.TabIndex = 2
        Me.pnlLabelDocs.Controls.Add(Me.tsLabelDoc)
        '
        'btnLabelDocNew
        '
        Me.btnLabelDocNew.Name = "btnLabelDocNew"
        Me.btnLabelDocNew.Text = "New"
        '
        'btnLabelDocEdit
        '
        Me.btnLabelDocEdit.Name = "btnLabelDocEdit"
        Me.btnLabelDocEdit.Text = "Edit"
        '
        'btnLabelDocDelete
        '
        Me.btnLabelDocDelete.Name = "btnLabelDocDelete"
        Me.btnLabelDocDelete.Text = "Delete"
        '
        'btnLabelDocSave
        '
        Me.btnLabelDocSave.Name = "btnLabelDocSave"
        Me.btnLabelDocSave.Text = "Save"
        '
        'btnLabelDocCancel
        '
        Me.btnLabelDocCancel.Name = "btnLabelDocCancel"
        Me.btnLabelDocCancel.Text = "Cancel"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'fgPTbL
        '
        Me.fgPTbL.ColumnInfo = "2,0,0,0,0,105,Columns:" & _
            "0{Caption:""Location"";Width:200;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Caption:""Description"";Width:300;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgPTbL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgPTbL.Name = "fgPTbL"
        Me.fgPTbL.Rows.Count = 1
        Me.fgPTbL.TabIndex = 0
        Me.TabPagePTbL.Controls.Add(Me.fgPTbL)
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(616, 488)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(697, 488)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'cmdClearLcl
        '
        Me.cmdClearLcl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearLcl.Location = New System.Drawing.Point(12, 488)
        Me.cmdClearLcl.Name = "cmdClearLcl"
        Me.cmdClearLcl.Size = New System.Drawing.Size(75, 23)
        Me.cmdClearLcl.TabIndex = 3
        Me.cmdClearLcl.Text = "Clear"
        Me.cmdClearLcl.UseVisualStyleBackColor = True
        '
        'cmdClearAllLcl
        '
        Me.cmdClearAllLcl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearAllLcl.Location = New System.Drawing.Point(93, 488)
        Me.cmdClearAllLcl.Name = "cmdClearAllLcl"
        Me.cmdClearAllLcl.Size = New System.Drawing.Size(75, 23)
        Me.cmdClearAllLcl.TabIndex = 4
        Me.cmdClearAllLcl.Text = "Clear All"
        Me.cmdClearAllLcl.UseVisualStyleBackColor = True
        '
        'ofdLocations
        '
        Me.ofdLocations.Filter = "Reports|*.rpt;*.rdlx|All files|*.*"
        CType(Me.flxInvDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxSODoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxLabelDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgPTbL, System.ComponentModel.ISupportInitialize).EndInit()
        '
        'frmFormsSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(784, 521)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.cmdClearLcl)
        Me.Controls.Add(Me.cmdClearAllLcl)
        Me.Name = "frmFormsSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Forms Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
