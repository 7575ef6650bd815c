Namespace NorreLio.PalladiumEnterprise
Partial Class frmDataCheck
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataCheck))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lblActInventoryBal = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblInvBal = New System.Windows.Forms.Label()
        Me.lblOpenPayInv = New System.Windows.Forms.Label()
        Me.lblAPBal = New System.Windows.Forms.Label()
        Me.lblARBal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblOpenRecInv = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTotalDebits = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotalCredits = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblStatusMessage = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPurchasePrepayments = New System.Windows.Forms.Label()
        Me.lblSalesDeposits = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDepositBalance = New System.Windows.Forms.Label()
        Me.lblPrePayBalance = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lvwInvSum = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdInvFix = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCheck6 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblCheck3 = New System.Windows.Forms.Label()
        Me.lblCheck5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblCheck1 = New System.Windows.Forms.Label()
        Me.lblCheck2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lvwAcct3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lvwAcct2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lvwAcct1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lvwSNDiffQty = New System.Windows.Forms.ListView()
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lvwSNDiffLocation = New System.Windows.Forms.ListView()
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lvwSNDupMove = New System.Windows.Forms.ListView()
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader36 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fgTransactions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnCorrectBinQuntity = New System.Windows.Forms.Button()
        Me.fgLocations = New C1FlexDataTree()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.C1FlexDataTree1 = New C1FlexDataTree()
        Me.pbxStop = New System.Windows.Forms.PictureBox()
        Me.pbxOk = New System.Windows.Forms.PictureBox()
        Me.cmdFixSP = New System.Windows.Forms.Button()
        Me.btnDO = New System.Windows.Forms.Button()
        Me.btnCS = New System.Windows.Forms.Button()
        Me.btnEN = New System.Windows.Forms.Button()
        Me.CachedcrAssetListing1 = New CachedcrAssetListing()
        Me.CachedcrAssetListing2 = New CachedcrAssetListing()
        Me.tmrCapture = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.fgLocations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.C1FlexDataTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxOk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(820, 426)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "Close"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'lblActInventoryBal
        '
        Me.lblActInventoryBal.AutoSize = True
        Me.lblActInventoryBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblActInventoryBal.Location = New System.Drawing.Point(642, 106)
        Me.lblActInventoryBal.Name = "lblActInventoryBal"
        Me.lblActInventoryBal.Size = New System.Drawing.Size(155, 22)
        Me.lblActInventoryBal.TabIndex = 26
        Me.lblActInventoryBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(403, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(232, 22)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Inventory On Hand:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInvBal
        '
        Me.lblInvBal.AutoSize = True
        Me.lblInvBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInvBal.Location = New System.Drawing.Point(243, 106)
        Me.lblInvBal.Name = "lblInvBal"
        Me.lblInvBal.Size = New System.Drawing.Size(153, 22)
        Me.lblInvBal.TabIndex = 20
        Me.lblInvBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpenPayInv
        '
        Me.lblOpenPayInv.AutoSize = True
        Me.lblOpenPayInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOpenPayInv.Location = New System.Drawing.Point(642, 64)
        Me.lblOpenPayInv.Name = "lblOpenPayInv"
        Me.lblOpenPayInv.Size = New System.Drawing.Size(155, 20)
        Me.lblOpenPayInv.TabIndex = 25
        Me.lblOpenPayInv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAPBal
        '
        Me.lblAPBal.AutoSize = True
        Me.lblAPBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAPBal.Location = New System.Drawing.Point(243, 64)
        Me.lblAPBal.Name = "lblAPBal"
        Me.lblAPBal.Size = New System.Drawing.Size(153, 20)
        Me.lblAPBal.TabIndex = 19
        Me.lblAPBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblARBal
        '
        Me.lblARBal.AutoSize = True
        Me.lblARBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblARBal.Location = New System.Drawing.Point(243, 22)
        Me.lblARBal.Name = "lblARBal"
        Me.lblARBal.Size = New System.Drawing.Size(153, 20)
        Me.lblARBal.TabIndex = 18
        Me.lblARBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(403, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 20)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Unpaid Invoices:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOpenRecInv
        '
        Me.lblOpenRecInv.AutoSize = True
        Me.lblOpenRecInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOpenRecInv.Location = New System.Drawing.Point(642, 22)
        Me.lblOpenRecInv.Name = "lblOpenRecInv"
        Me.lblOpenRecInv.Size = New System.Drawing.Size(155, 20)
        Me.lblOpenRecInv.TabIndex = 24
        Me.lblOpenRecInv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(403, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 20)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Unpaid Invoices:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 22)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Inventory Balance:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "AP Balance:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 20)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "AR Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalDebits
        '
        Me.lblTotalDebits.AutoSize = True
        Me.lblTotalDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalDebits.Location = New System.Drawing.Point(243, 1)
        Me.lblTotalDebits.Name = "lblTotalDebits"
        Me.lblTotalDebits.Size = New System.Drawing.Size(153, 20)
        Me.lblTotalDebits.TabIndex = 28
        Me.lblTotalDebits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(403, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 20)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Total Credits:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotalCredits
        '
        Me.lblTotalCredits.AutoSize = True
        Me.lblTotalCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalCredits.Location = New System.Drawing.Point(642, 1)
        Me.lblTotalCredits.Name = "lblTotalCredits"
        Me.lblTotalCredits.Size = New System.Drawing.Size(155, 20)
        Me.lblTotalCredits.TabIndex = 30
        Me.lblTotalCredits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(232, 20)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Total Debits:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatusMessage
        '
        Me.lblStatusMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatusMessage.AutoSize = True
        Me.lblStatusMessage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusMessage.Location = New System.Drawing.Point(47, 429)
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(115, 17)
        Me.lblStatusMessage.TabIndex = 4
        Me.lblStatusMessage.Text = "lblStatusMessage"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblPurchasePrepayments, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesDeposits, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDepositBalance, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPrePayBalance, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActInventoryBal, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalCredits, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenPayInv, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalDebits, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenRecInv, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInvBal, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAPBal, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblARBal, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(18, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(801, 129)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblPurchasePrepayments
        '
        Me.lblPurchasePrepayments.AutoSize = True
        Me.lblPurchasePrepayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPurchasePrepayments.Location = New System.Drawing.Point(642, 85)
        Me.lblPurchasePrepayments.Name = "lblPurchasePrepayments"
        Me.lblPurchasePrepayments.Size = New System.Drawing.Size(155, 20)
        Me.lblPurchasePrepayments.TabIndex = 39
        Me.lblPurchasePrepayments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesDeposits
        '
        Me.lblSalesDeposits.AutoSize = True
        Me.lblSalesDeposits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSalesDeposits.Location = New System.Drawing.Point(642, 43)
        Me.lblSalesDeposits.Name = "lblSalesDeposits"
        Me.lblSalesDeposits.Size = New System.Drawing.Size(155, 20)
        Me.lblSalesDeposits.TabIndex = 40
        Me.lblSalesDeposits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(4, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(232, 20)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "   Prepay Account Balance:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepositBalance
        '
        Me.lblDepositBalance.AutoSize = True
        Me.lblDepositBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDepositBalance.Location = New System.Drawing.Point(243, 43)
        Me.lblDepositBalance.Name = "lblDepositBalance"
        Me.lblDepositBalance.Size = New System.Drawing.Size(153, 20)
        Me.lblDepositBalance.TabIndex = 37
        Me.lblDepositBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrePayBalance
        '
        Me.lblPrePayBalance.AutoSize = True
        Me.lblPrePayBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrePayBalance.Location = New System.Drawing.Point(243, 85)
        Me.lblPrePayBalance.Name = "lblPrePayBalance"
        Me.lblPrePayBalance.Size = New System.Drawing.Size(153, 20)
        Me.lblPrePayBalance.TabIndex = 38
        Me.lblPrePayBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(403, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(232, 20)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "   Purchase Prepayments:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(232, 20)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "   Deposit Account Balance:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(403, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 20)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "   Sales Deposits:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Company Summary:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Inventory Summary:"
        '
        'lvwInvSum
        '
        Me.lvwInvSum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwInvSum.GridLines = True
        Me.lvwInvSum.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInvSum.HideSelection = False
        Me.lvwInvSum.Location = New System.Drawing.Point(18, 28)
        Me.lvwInvSum.MultiSelect = False
        Me.lvwInvSum.Name = "lvwInvSum"
        Me.lvwInvSum.Size = New System.Drawing.Size(800, 189)
        Me.lvwInvSum.TabIndex = 4
        Me.lvwInvSum.UseCompatibleStateImageBehavior = False
        Me.lvwInvSum.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Account"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Account Balance"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Inventory Balance"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 104
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Variance"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 110
        '
        'cmdInvFix
        '
        Me.cmdInvFix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvFix.Location = New System.Drawing.Point(520, 426)
        Me.cmdInvFix.Name = "cmdInvFix"
        Me.cmdInvFix.Size = New System.Drawing.Size(102, 23)
        Me.cmdInvFix.TabIndex = 1
        Me.cmdInvFix.Text = "Fix Inventory"
        Me.cmdInvFix.UseVisualStyleBackColor = True
        Me.cmdInvFix.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 220)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 13)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Inventory Integrity:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck6, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck5, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck2, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(18, 236)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(286, 122)
        Me.TableLayoutPanel2.TabIndex = 37
        '
        'lblCheck6
        '
        Me.lblCheck6.AutoSize = True
        Me.lblCheck6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheck6.Location = New System.Drawing.Point(174, 97)
        Me.lblCheck6.Name = "lblCheck6"
        Me.lblCheck6.Size = New System.Drawing.Size(108, 24)
        Me.lblCheck6.TabIndex = 41
        Me.lblCheck6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 97)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(163, 24)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Inventory Tracking Data:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 73)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(163, 23)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Orphaned Values:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheck3
        '
        Me.lblCheck3.AutoSize = True
        Me.lblCheck3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck3.Location = New System.Drawing.Point(174, 49)
        Me.lblCheck3.Name = "lblCheck3"
        Me.lblCheck3.Size = New System.Drawing.Size(108, 23)
        Me.lblCheck3.TabIndex = 37
        Me.lblCheck3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheck5
        '
        Me.lblCheck5.AutoSize = True
        Me.lblCheck5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck5.Location = New System.Drawing.Point(174, 73)
        Me.lblCheck5.Name = "lblCheck5"
        Me.lblCheck5.Size = New System.Drawing.Size(108, 23)
        Me.lblCheck5.TabIndex = 38
        Me.lblCheck5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(4, 1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(163, 23)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Unbalanced Inventory:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(4, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(163, 23)
        Me.Label23.TabIndex = 39
        Me.Label23.Text = "Service Values:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(4, 25)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(163, 23)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Negative Values:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheck1
        '
        Me.lblCheck1.AutoSize = True
        Me.lblCheck1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck1.Location = New System.Drawing.Point(174, 1)
        Me.lblCheck1.Name = "lblCheck1"
        Me.lblCheck1.Size = New System.Drawing.Size(108, 23)
        Me.lblCheck1.TabIndex = 28
        Me.lblCheck1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheck2
        '
        Me.lblCheck2.AutoSize = True
        Me.lblCheck2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck2.Location = New System.Drawing.Point(174, 25)
        Me.lblCheck2.Name = "lblCheck2"
        Me.lblCheck2.Size = New System.Drawing.Size(108, 23)
        Me.lblCheck2.TabIndex = 18
        Me.lblCheck2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(20, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(880, 402)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(872, 376)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company Summary"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.lvwAcct3)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.lvwAcct2)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.lvwAcct1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(872, 376)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Ledger Accounts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 250)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(386, 13)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Account Balances Not Matched to Journal Entries and Opening Balances:"
        '
        'lvwAcct3
        '
        Me.lvwAcct3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader21, Me.ColumnHeader20})
        Me.lvwAcct3.GridLines = True
        Me.lvwAcct3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct3.HideSelection = False
        Me.lvwAcct3.Location = New System.Drawing.Point(18, 266)
        Me.lvwAcct3.MultiSelect = False
        Me.lvwAcct3.Name = "lvwAcct3"
        Me.lvwAcct3.Size = New System.Drawing.Size(803, 100)
        Me.lvwAcct3.TabIndex = 10
        Me.lvwAcct3.UseCompatibleStateImageBehavior = False
        Me.lvwAcct3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Account"
        Me.ColumnHeader16.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Description"
        Me.ColumnHeader17.Width = 150
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Open Balance"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 100
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Balance"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 100
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Journal Entries"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 100
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Variance"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 100
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(15, 131)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(330, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Current Year Open Balance Not Matched to Previous Year End:"
        '
        'lvwAcct2
        '
        Me.lvwAcct2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.lvwAcct2.GridLines = True
        Me.lvwAcct2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct2.HideSelection = False
        Me.lvwAcct2.Location = New System.Drawing.Point(18, 147)
        Me.lvwAcct2.MultiSelect = False
        Me.lvwAcct2.Name = "lvwAcct2"
        Me.lvwAcct2.Size = New System.Drawing.Size(803, 100)
        Me.lvwAcct2.TabIndex = 8
        Me.lvwAcct2.UseCompatibleStateImageBehavior = False
        Me.lvwAcct2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Account"
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Description"
        Me.ColumnHeader12.Width = 150
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Open Balance"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 100
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "PY End Balance"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 100
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Variance"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 100
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(320, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Previous Year Balance Not Matched to Current Year Records:"
        '
        'lvwAcct1
        '
        Me.lvwAcct1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvwAcct1.GridLines = True
        Me.lvwAcct1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct1.HideSelection = False
        Me.lvwAcct1.Location = New System.Drawing.Point(18, 28)
        Me.lvwAcct1.MultiSelect = False
        Me.lvwAcct1.Name = "lvwAcct1"
        Me.lvwAcct1.Size = New System.Drawing.Size(803, 100)
        Me.lvwAcct1.TabIndex = 6
        Me.lvwAcct1.UseCompatibleStateImageBehavior = False
        Me.lvwAcct1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Account"
        Me.ColumnHeader6.Width = 70
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Description"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Ending Balance"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "PY Balance"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Variance"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 100
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage3.Controls.Add(Me.lvwInvSum)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(872, 376)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Inventory Ledger"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.lvwSNDiffQty)
        Me.TabPage4.Controls.Add(Me.Label26)
        Me.TabPage4.Controls.Add(Me.lvwSNDiffLocation)
        Me.TabPage4.Controls.Add(Me.Label27)
        Me.TabPage4.Controls.Add(Me.lvwSNDupMove)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(872, 376)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Serial / Lot Tracking"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(15, 250)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(285, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "On Hand Quantity not Equal to the Tracking Quantity:"
        '
        'lvwSNDiffQty
        '
        Me.lvwSNDiffQty.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader25, Me.ColumnHeader26})
        Me.lvwSNDiffQty.GridLines = True
        Me.lvwSNDiffQty.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSNDiffQty.HideSelection = False
        Me.lvwSNDiffQty.Location = New System.Drawing.Point(18, 266)
        Me.lvwSNDiffQty.MultiSelect = False
        Me.lvwSNDiffQty.Name = "lvwSNDiffQty"
        Me.lvwSNDiffQty.Size = New System.Drawing.Size(804, 100)
        Me.lvwSNDiffQty.TabIndex = 2
        Me.lvwSNDiffQty.UseCompatibleStateImageBehavior = False
        Me.lvwSNDiffQty.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Part Number"
        Me.ColumnHeader22.Width = 110
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Location"
        Me.ColumnHeader23.Width = 120
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Available (Actual)"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 100
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Available (Full Tracking)"
        Me.ColumnHeader25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader25.Width = 135
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Available (Quick Tracking)"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 150
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(15, 131)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(381, 13)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Next Location Differs from the Previous Location (Serial Numbers Only):"
        '
        'lvwSNDiffLocation
        '
        Me.lvwSNDiffLocation.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader28, Me.ColumnHeader29, Me.ColumnHeader30, Me.ColumnHeader31})
        Me.lvwSNDiffLocation.GridLines = True
        Me.lvwSNDiffLocation.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSNDiffLocation.HideSelection = False
        Me.lvwSNDiffLocation.Location = New System.Drawing.Point(18, 147)
        Me.lvwSNDiffLocation.MultiSelect = False
        Me.lvwSNDiffLocation.Name = "lvwSNDiffLocation"
        Me.lvwSNDiffLocation.Size = New System.Drawing.Size(804, 100)
        Me.lvwSNDiffLocation.TabIndex = 1
        Me.lvwSNDiffLocation.UseCompatibleStateImageBehavior = False
        Me.lvwSNDiffLocation.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Part Number"
        Me.ColumnHeader28.Width = 160
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Serial / Lot Number"
        Me.ColumnHeader29.Width = 210
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Original Location"
        Me.ColumnHeader30.Width = 120
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Next Location"
        Me.ColumnHeader31.Width = 120
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(15, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(244, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Duplicate Status Move (Serial Numbers Only):"
        '
        'lvwSNDupMove
        '
        Me.lvwSNDupMove.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader36})
        Me.lvwSNDupMove.GridLines = True
        Me.lvwSNDupMove.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSNDupMove.HideSelection = False
        Me.lvwSNDupMove.Location = New System.Drawing.Point(18, 28)
        Me.lvwSNDupMove.MultiSelect = False
        Me.lvwSNDupMove.Name = "lvwSNDupMove"
        Me.lvwSNDupMove.Size = New System.Drawing.Size(804, 100)
        Me.lvwSNDupMove.TabIndex = 0
        Me.lvwSNDupMove.UseCompatibleStateImageBehavior = False
        Me.lvwSNDupMove.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Part Number"
        Me.ColumnHeader33.Width = 160
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Serial / Lot Number"
        Me.ColumnHeader34.Width = 210
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Original Status"
        Me.ColumnHeader35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader35.Width = 120
        '
        'ColumnHeader36
        '
        Me.ColumnHeader36.Text = "Next Status"
        Me.ColumnHeader36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader36.Width = 120
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Transparent
        Me.TabPage6.Controls.Add(Me.Panel2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(872, 376)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Documents"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fgTransactions)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(866, 370)
        Me.Panel2.TabIndex = 6
        '
        'fgTransactions
        '
        Me.fgTransactions.AllowEditing = False
        Me.fgTransactions.AllowFiltering = True
        Me.fgTransactions.ClipboardCopyMode = C1.Win.C1FlexGrid.ClipboardCopyModeEnum.DataAndRowHeaders
        Me.fgTransactions.ColumnInfo = resources.GetString("fgTransactions.ColumnInfo")
        Me.fgTransactions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgTransactions.ExtendLastCol = True
        Me.fgTransactions.Location = New System.Drawing.Point(0, 65)
        Me.fgTransactions.Name = "fgTransactions"
        Me.fgTransactions.Rows.DefaultSize = 21
        Me.fgTransactions.Size = New System.Drawing.Size(866, 305)
        Me.fgTransactions.StyleInfo = resources.GetString("fgTransactions.StyleInfo")
        Me.fgTransactions.TabIndex = 3
        Me.fgTransactions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label30)
        Me.Panel4.Controls.Add(Me.dtpStart)
        Me.Panel4.Controls.Add(Me.txtSearch)
        Me.Panel4.Controls.Add(Me.Label29)
        Me.Panel4.Controls.Add(Me.cmdRefresh)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.dtpEnd)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 27)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(866, 38)
        Me.Panel4.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 12)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 13)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "Search:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(213, 8)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(140, 22)
        Me.dtpStart.TabIndex = 5
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(60, 9)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 22)
        Me.txtSearch.TabIndex = 10
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(175, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(34, 13)
        Me.Label29.TabIndex = 8
        Me.Label29.Text = "Start:"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Image = My.Resources.Resources.Refresh
        Me.cmdRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRefresh.Location = New System.Drawing.Point(558, 7)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(72, 23)
        Me.cmdRefresh.TabIndex = 7
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(365, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(30, 13)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "End:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(403, 7)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(140, 22)
        Me.dtpEnd.TabIndex = 6
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(866, 27)
        Me.Panel3.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(4, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(272, 15)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Document total Not Equal to summed line total:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnCorrectBinQuntity)
        Me.TabPage5.Controls.Add(Me.fgLocations)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(872, 376)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Bin Quantities"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnCorrectBinQuntity
        '
        Me.btnCorrectBinQuntity.Location = New System.Drawing.Point(696, 345)
        Me.btnCorrectBinQuntity.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnCorrectBinQuntity.Name = "btnCorrectBinQuntity"
        Me.btnCorrectBinQuntity.Size = New System.Drawing.Size(132, 23)
        Me.btnCorrectBinQuntity.TabIndex = 1
        Me.btnCorrectBinQuntity.Text = "Correct Bin Quantities"
        Me.btnCorrectBinQuntity.UseVisualStyleBackColor = True
        '
        'fgLocations
        '
        Me.fgLocations.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:42;Style:""ImageAlign:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgLocations.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgLocations.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.fgLocations.Location = New System.Drawing.Point(3, 3)
        Me.fgLocations.Name = "fgLocations"
        Me.fgLocations.Rows.DefaultSize = 21
        Me.fgLocations.Size = New System.Drawing.Size(834, 336)
        Me.fgLocations.StyleInfo = resources.GetString("fgLocations.StyleInfo")
        Me.fgLocations.TabIndex = 0
        Me.fgLocations.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.C1FlexDataTree1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(872, 376)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Bank Transactions"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'C1FlexDataTree1
        '
        Me.C1FlexDataTree1.AllowEditing = False
        Me.C1FlexDataTree1.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:42;Style:""ImageAlign:RightCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.C1FlexDataTree1.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.C1FlexDataTree1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1FlexDataTree1.Location = New System.Drawing.Point(3, 3)
        Me.C1FlexDataTree1.Name = "C1FlexDataTree1"
        Me.C1FlexDataTree1.Rows.DefaultSize = 21
        Me.C1FlexDataTree1.Size = New System.Drawing.Size(834, 336)
        Me.C1FlexDataTree1.StyleInfo = resources.GetString("C1FlexDataTree1.StyleInfo")
        Me.C1FlexDataTree1.TabIndex = 0
        Me.C1FlexDataTree1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'pbxStop
        '
        Me.pbxStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStop.Image = My.Resources.Resources.Symbol_Delete
        Me.pbxStop.Location = New System.Drawing.Point(9, 420)
        Me.pbxStop.Name = "pbxStop"
        Me.pbxStop.Size = New System.Drawing.Size(32, 32)
        Me.pbxStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxStop.TabIndex = 39
        Me.pbxStop.TabStop = False
        '
        'pbxOk
        '
        Me.pbxOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxOk.Image = My.Resources.Resources.Symbol_Check1
        Me.pbxOk.Location = New System.Drawing.Point(9, 420)
        Me.pbxOk.Name = "pbxOk"
        Me.pbxOk.Size = New System.Drawing.Size(32, 32)
        Me.pbxOk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxOk.TabIndex = 38
        Me.pbxOk.TabStop = False
        '
        'cmdFixSP
        '
        Me.cmdFixSP.Location = New System.Drawing.Point(628, 426)
        Me.cmdFixSP.Name = "cmdFixSP"
        Me.cmdFixSP.Size = New System.Drawing.Size(186, 23)
        Me.cmdFixSP.TabIndex = 2
        Me.cmdFixSP.Text = "Reinstall Stored Procedures"
        Me.cmdFixSP.UseVisualStyleBackColor = True
        '
        'btnDO
        '
        Me.btnDO.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDO.BackColor = System.Drawing.SystemColors.Control
        Me.btnDO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDO.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDO.Location = New System.Drawing.Point(348, 416)
        Me.btnDO.Name = "btnDO"
        Me.btnDO.Size = New System.Drawing.Size(50, 36)
        Me.btnDO.TabIndex = 40
        Me.btnDO.Text = "DO"
        Me.btnDO.UseVisualStyleBackColor = False
        Me.btnDO.Visible = False
        '
        'btnCS
        '
        Me.btnCS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCS.BackColor = System.Drawing.SystemColors.Control
        Me.btnCS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCS.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCS.Location = New System.Drawing.Point(404, 416)
        Me.btnCS.Name = "btnCS"
        Me.btnCS.Size = New System.Drawing.Size(50, 36)
        Me.btnCS.TabIndex = 41
        Me.btnCS.Text = "CS"
        Me.btnCS.UseVisualStyleBackColor = False
        Me.btnCS.Visible = False
        '
        'btnEN
        '
        Me.btnEN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEN.BackColor = System.Drawing.SystemColors.Control
        Me.btnEN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEN.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEN.Location = New System.Drawing.Point(460, 416)
        Me.btnEN.Name = "btnEN"
        Me.btnEN.Size = New System.Drawing.Size(50, 36)
        Me.btnEN.TabIndex = 42
        Me.btnEN.Text = "EN"
        Me.btnEN.UseVisualStyleBackColor = False
        Me.btnEN.Visible = False
        '
        'tmrCapture
        '
        Me.tmrCapture.Interval = 500
        '
        'frmDataCheck
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(899, 461)
        Me.Controls.Add(Me.cmdInvFix)
        Me.Controls.Add(Me.btnEN)
        Me.Controls.Add(Me.btnCS)
        Me.Controls.Add(Me.btnDO)
        Me.Controls.Add(Me.cmdFixSP)
        Me.Controls.Add(Me.pbxStop)
        Me.Controls.Add(Me.pbxOk)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.lblStatusMessage)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Check Data Integrity"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.fgTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.fgLocations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.C1FlexDataTree1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxOk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
