Namespace NorreLio.PalladiumEnterprise
Partial Class frmAccountsLinked
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountsLinked))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdFindDefBkc = New System.Windows.Forms.Button()
        Me.txtDescDefBkc = New System.Windows.Forms.TextBox()
        Me.txtAcctDefBkc = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdFindCEc = New System.Windows.Forms.Button()
        Me.txtDescCEc = New System.Windows.Forms.TextBox()
        Me.txtAcctCEc = New System.Windows.Forms.TextBox()
        Me.cmdFindREc = New System.Windows.Forms.Button()
        Me.txtDescREc = New System.Windows.Forms.TextBox()
        Me.txtAcctREc = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdFindPurDiscc = New System.Windows.Forms.Button()
        Me.txtDescPurDiscc = New System.Windows.Forms.TextBox()
        Me.txtAcctPurDiscc = New System.Windows.Forms.TextBox()
        Me.cmdFindAPc = New System.Windows.Forms.Button()
        Me.txtDescAPc = New System.Windows.Forms.TextBox()
        Me.txtAcctAPc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdFindSalDiscc = New System.Windows.Forms.Button()
        Me.txtDescSalDiscc = New System.Windows.Forms.TextBox()
        Me.txtAcctSalDiscc = New System.Windows.Forms.TextBox()
        Me.cmdFindARc = New System.Windows.Forms.Button()
        Me.txtDescARc = New System.Windows.Forms.TextBox()
        Me.txtAcctARc = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdFindAdjustc = New System.Windows.Forms.Button()
        Me.txtDescAdjustc = New System.Windows.Forms.TextBox()
        Me.txtAcctAdjustc = New System.Windows.Forms.TextBox()
        Me.cmdFindAssemblyc = New System.Windows.Forms.Button()
        Me.txtDescAssemblyc = New System.Windows.Forms.TextBox()
        Me.txtAcctAssemblyc = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdFindExchange = New System.Windows.Forms.Button()
        Me.txtDescExchange = New System.Windows.Forms.TextBox()
        Me.txtAcctExchange = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmdFindAddCost = New System.Windows.Forms.Button()
        Me.txtDescAddCost = New System.Windows.Forms.TextBox()
        Me.txtAcctAddCost = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFindPrePayc = New System.Windows.Forms.Button()
        Me.txtDescPrePayc = New System.Windows.Forms.TextBox()
        Me.txtAcctPrePayc = New System.Windows.Forms.TextBox()
        Me.tpgReceivables = New System.Windows.Forms.TabPage()
        Me.cmdFindDAc = New System.Windows.Forms.Button()
        Me.txtDescDAc = New System.Windows.Forms.TextBox()
        Me.txtAcctDAc = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdFindDepositc = New System.Windows.Forms.Button()
        Me.txtDescDepositc = New System.Windows.Forms.TextBox()
        Me.txtAcctDepositc = New System.Windows.Forms.TextBox()
        Me.lblDAc = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cmdFindGoodsInTransitc = New System.Windows.Forms.Button()
        Me.txtDescGoodsInTransitc = New System.Windows.Forms.TextBox()
        Me.txtAcctGoodsInTransitc = New System.Windows.Forms.TextBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmdFindGRVc = New System.Windows.Forms.Button()
        Me.txtDescGRVc = New System.Windows.Forms.TextBox()
        Me.txtAcctGRVc = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lblMFSCVc = New System.Windows.Forms.Label()
        Me.txtAcctMFSCVc = New System.Windows.Forms.TextBox()
        Me.txtDescMFSCVc = New System.Windows.Forms.TextBox()
        Me.cmdFindMFSCVc = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtAcctMFWIPc = New System.Windows.Forms.TextBox()
        Me.txtDescMFWIPc = New System.Windows.Forms.TextBox()
        Me.cmdFindMFWIPc = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tpgCurrent = New System.Windows.Forms.TabPage()
        Me.tpgPrevious = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmdFindExchangel = New System.Windows.Forms.Button()
        Me.txtDescExchangel = New System.Windows.Forms.TextBox()
        Me.txtAcctExchangel = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdFindDefBkl = New System.Windows.Forms.Button()
        Me.txtAcctREl = New System.Windows.Forms.TextBox()
        Me.txtDescDefBkl = New System.Windows.Forms.TextBox()
        Me.txtDescREl = New System.Windows.Forms.TextBox()
        Me.txtAcctDefBkl = New System.Windows.Forms.TextBox()
        Me.cmdFindREl = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAcctCEl = New System.Windows.Forms.TextBox()
        Me.txtDescCEl = New System.Windows.Forms.TextBox()
        Me.cmdFindCEl = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cmdFindAddCostl = New System.Windows.Forms.Button()
        Me.txtDescAddCostl = New System.Windows.Forms.TextBox()
        Me.txtAcctAddCostl = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdFindPrePayl = New System.Windows.Forms.Button()
        Me.txtDescPrePayl = New System.Windows.Forms.TextBox()
        Me.txtAcctPrePayl = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAcctAPl = New System.Windows.Forms.TextBox()
        Me.cmdFindPurDiscl = New System.Windows.Forms.Button()
        Me.txtDescAPl = New System.Windows.Forms.TextBox()
        Me.txtDescPurDiscl = New System.Windows.Forms.TextBox()
        Me.cmdFindAPl = New System.Windows.Forms.Button()
        Me.txtAcctPurDiscl = New System.Windows.Forms.TextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.cmdFindDAl = New System.Windows.Forms.Button()
        Me.txtDescDAl = New System.Windows.Forms.TextBox()
        Me.txtAcctDAl = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdFindDepositl = New System.Windows.Forms.Button()
        Me.txtDescDepositl = New System.Windows.Forms.TextBox()
        Me.txtAcctDepositl = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtAcctARl = New System.Windows.Forms.TextBox()
        Me.cmdFindSalDiscl = New System.Windows.Forms.Button()
        Me.txtDescARl = New System.Windows.Forms.TextBox()
        Me.txtDescSalDiscl = New System.Windows.Forms.TextBox()
        Me.cmdFindARl = New System.Windows.Forms.Button()
        Me.txtAcctSalDiscl = New System.Windows.Forms.TextBox()
        Me.lblDAl = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtAcctAssemblyl = New System.Windows.Forms.TextBox()
        Me.cmdFindAdjustl = New System.Windows.Forms.Button()
        Me.txtDescAssemblyl = New System.Windows.Forms.TextBox()
        Me.txtDescAdjustl = New System.Windows.Forms.TextBox()
        Me.cmdFindAssemblyl = New System.Windows.Forms.Button()
        Me.txtAcctAdjustl = New System.Windows.Forms.TextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cmdFindGRVl = New System.Windows.Forms.Button()
        Me.txtDescGRVl = New System.Windows.Forms.TextBox()
        Me.txtAcctGRVl = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lblMFSCVl = New System.Windows.Forms.Label()
        Me.txtAcctMFSCVl = New System.Windows.Forms.TextBox()
        Me.txtDescMFSCVl = New System.Windows.Forms.TextBox()
        Me.cmdFindMFSCVl = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtAcctMFWIPl = New System.Windows.Forms.TextBox()
        Me.txtDescMFWIPl = New System.Windows.Forms.TextBox()
        Me.cmdFindMFWIPl = New System.Windows.Forms.Button()
        Me.lblNoteRec = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmdFindGoodsInTransitl = New System.Windows.Forms.Button()
        Me.txtDescGoodsInTransitl = New System.Windows.Forms.TextBox()
        Me.txtAcctGoodsInTransitl = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tpgReceivables.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpgCurrent.SuspendLayout()
        Me.tpgPrevious.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage6.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(403, 245)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Default Bank"
        '
        'cmdFindDefBkc
        '
        Me.cmdFindDefBkc.Image = CType(resources.GetObject("cmdFindDefBkc.Image"), System.Drawing.Image)
        Me.cmdFindDefBkc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDefBkc.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindDefBkc.Name = "cmdFindDefBkc"
        Me.cmdFindDefBkc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDefBkc.TabIndex = 2
        Me.cmdFindDefBkc.UseVisualStyleBackColor = True
        '
        'txtDescDefBkc
        '
        Me.txtDescDefBkc.Location = New System.Drawing.Point(270, 67)
        Me.txtDescDefBkc.Name = "txtDescDefBkc"
        Me.txtDescDefBkc.ReadOnly = True
        Me.txtDescDefBkc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDefBkc.TabIndex = 11
        Me.txtDescDefBkc.TabStop = False
        '
        'txtAcctDefBkc
        '
        Me.txtAcctDefBkc.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctDefBkc.Name = "txtAcctDefBkc"
        Me.txtAcctDefBkc.ReadOnly = True
        Me.txtAcctDefBkc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDefBkc.TabIndex = 8
        Me.txtAcctDefBkc.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Current Earnings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Retained Earnings"
        '
        'cmdFindCEc
        '
        Me.cmdFindCEc.Image = CType(resources.GetObject("cmdFindCEc.Image"), System.Drawing.Image)
        Me.cmdFindCEc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCEc.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindCEc.Name = "cmdFindCEc"
        Me.cmdFindCEc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindCEc.TabIndex = 1
        Me.cmdFindCEc.UseVisualStyleBackColor = True
        '
        'txtDescCEc
        '
        Me.txtDescCEc.Location = New System.Drawing.Point(270, 41)
        Me.txtDescCEc.Name = "txtDescCEc"
        Me.txtDescCEc.ReadOnly = True
        Me.txtDescCEc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescCEc.TabIndex = 10
        Me.txtDescCEc.TabStop = False
        '
        'txtAcctCEc
        '
        Me.txtAcctCEc.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctCEc.Name = "txtAcctCEc"
        Me.txtAcctCEc.ReadOnly = True
        Me.txtAcctCEc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctCEc.TabIndex = 7
        Me.txtAcctCEc.TabStop = False
        '
        'cmdFindREc
        '
        Me.cmdFindREc.Image = CType(resources.GetObject("cmdFindREc.Image"), System.Drawing.Image)
        Me.cmdFindREc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindREc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindREc.Name = "cmdFindREc"
        Me.cmdFindREc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindREc.TabIndex = 0
        Me.cmdFindREc.UseVisualStyleBackColor = True
        '
        'txtDescREc
        '
        Me.txtDescREc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescREc.Name = "txtDescREc"
        Me.txtDescREc.ReadOnly = True
        Me.txtDescREc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescREc.TabIndex = 9
        Me.txtDescREc.TabStop = False
        '
        'txtAcctREc
        '
        Me.txtAcctREc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctREc.Name = "txtAcctREc"
        Me.txtAcctREc.ReadOnly = True
        Me.txtAcctREc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctREc.TabIndex = 6
        Me.txtAcctREc.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Purchase Discount"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Accounts Payable"
        '
        'cmdFindPurDiscc
        '
        Me.cmdFindPurDiscc.Image = CType(resources.GetObject("cmdFindPurDiscc.Image"), System.Drawing.Image)
        Me.cmdFindPurDiscc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPurDiscc.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindPurDiscc.Name = "cmdFindPurDiscc"
        Me.cmdFindPurDiscc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPurDiscc.TabIndex = 1
        Me.cmdFindPurDiscc.UseVisualStyleBackColor = True
        '
        'txtDescPurDiscc
        '
        Me.txtDescPurDiscc.Location = New System.Drawing.Point(270, 41)
        Me.txtDescPurDiscc.Name = "txtDescPurDiscc"
        Me.txtDescPurDiscc.ReadOnly = True
        Me.txtDescPurDiscc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescPurDiscc.TabIndex = 13
        Me.txtDescPurDiscc.TabStop = False
        '
        'txtAcctPurDiscc
        '
        Me.txtAcctPurDiscc.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctPurDiscc.Name = "txtAcctPurDiscc"
        Me.txtAcctPurDiscc.ReadOnly = True
        Me.txtAcctPurDiscc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctPurDiscc.TabIndex = 9
        Me.txtAcctPurDiscc.TabStop = False
        '
        'cmdFindAPc
        '
        Me.cmdFindAPc.Image = CType(resources.GetObject("cmdFindAPc.Image"), System.Drawing.Image)
        Me.cmdFindAPc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAPc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindAPc.Name = "cmdFindAPc"
        Me.cmdFindAPc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAPc.TabIndex = 0
        Me.cmdFindAPc.UseVisualStyleBackColor = True
        '
        'txtDescAPc
        '
        Me.txtDescAPc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescAPc.Name = "txtDescAPc"
        Me.txtDescAPc.ReadOnly = True
        Me.txtDescAPc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAPc.TabIndex = 12
        Me.txtDescAPc.TabStop = False
        '
        'txtAcctAPc
        '
        Me.txtAcctAPc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctAPc.Name = "txtAcctAPc"
        Me.txtAcctAPc.ReadOnly = True
        Me.txtAcctAPc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAPc.TabIndex = 8
        Me.txtAcctAPc.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 44)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Sales Discount"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(111, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Accounts Receivable"
        '
        'cmdFindSalDiscc
        '
        Me.cmdFindSalDiscc.Image = CType(resources.GetObject("cmdFindSalDiscc.Image"), System.Drawing.Image)
        Me.cmdFindSalDiscc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindSalDiscc.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindSalDiscc.Name = "cmdFindSalDiscc"
        Me.cmdFindSalDiscc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindSalDiscc.TabIndex = 1
        Me.cmdFindSalDiscc.UseVisualStyleBackColor = True
        '
        'txtDescSalDiscc
        '
        Me.txtDescSalDiscc.Location = New System.Drawing.Point(270, 41)
        Me.txtDescSalDiscc.Name = "txtDescSalDiscc"
        Me.txtDescSalDiscc.ReadOnly = True
        Me.txtDescSalDiscc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescSalDiscc.TabIndex = 13
        Me.txtDescSalDiscc.TabStop = False
        '
        'txtAcctSalDiscc
        '
        Me.txtAcctSalDiscc.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctSalDiscc.Name = "txtAcctSalDiscc"
        Me.txtAcctSalDiscc.ReadOnly = True
        Me.txtAcctSalDiscc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctSalDiscc.TabIndex = 9
        Me.txtAcctSalDiscc.TabStop = False
        '
        'cmdFindARc
        '
        Me.cmdFindARc.Image = CType(resources.GetObject("cmdFindARc.Image"), System.Drawing.Image)
        Me.cmdFindARc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindARc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindARc.Name = "cmdFindARc"
        Me.cmdFindARc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindARc.TabIndex = 0
        Me.cmdFindARc.UseVisualStyleBackColor = True
        '
        'txtDescARc
        '
        Me.txtDescARc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescARc.Name = "txtDescARc"
        Me.txtDescARc.ReadOnly = True
        Me.txtDescARc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescARc.TabIndex = 12
        Me.txtDescARc.TabStop = False
        '
        'txtAcctARc
        '
        Me.txtAcctARc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctARc.Name = "txtAcctARc"
        Me.txtAcctARc.ReadOnly = True
        Me.txtAcctARc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctARc.TabIndex = 8
        Me.txtAcctARc.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 45)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Adjustment Write-Off"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Item Assembly Costs"
        '
        'cmdFindAdjustc
        '
        Me.cmdFindAdjustc.Image = CType(resources.GetObject("cmdFindAdjustc.Image"), System.Drawing.Image)
        Me.cmdFindAdjustc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAdjustc.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindAdjustc.Name = "cmdFindAdjustc"
        Me.cmdFindAdjustc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAdjustc.TabIndex = 1
        Me.cmdFindAdjustc.UseVisualStyleBackColor = True
        '
        'txtDescAdjustc
        '
        Me.txtDescAdjustc.Location = New System.Drawing.Point(270, 41)
        Me.txtDescAdjustc.Name = "txtDescAdjustc"
        Me.txtDescAdjustc.ReadOnly = True
        Me.txtDescAdjustc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAdjustc.TabIndex = 7
        Me.txtDescAdjustc.TabStop = False
        '
        'txtAcctAdjustc
        '
        Me.txtAcctAdjustc.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctAdjustc.Name = "txtAcctAdjustc"
        Me.txtAcctAdjustc.ReadOnly = True
        Me.txtAcctAdjustc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAdjustc.TabIndex = 5
        Me.txtAcctAdjustc.TabStop = False
        '
        'cmdFindAssemblyc
        '
        Me.cmdFindAssemblyc.Image = CType(resources.GetObject("cmdFindAssemblyc.Image"), System.Drawing.Image)
        Me.cmdFindAssemblyc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAssemblyc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindAssemblyc.Name = "cmdFindAssemblyc"
        Me.cmdFindAssemblyc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAssemblyc.TabIndex = 0
        Me.cmdFindAssemblyc.UseVisualStyleBackColor = True
        '
        'txtDescAssemblyc
        '
        Me.txtDescAssemblyc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescAssemblyc.Name = "txtDescAssemblyc"
        Me.txtDescAssemblyc.ReadOnly = True
        Me.txtDescAssemblyc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAssemblyc.TabIndex = 6
        Me.txtDescAssemblyc.TabStop = False
        '
        'txtAcctAssemblyc
        '
        Me.txtAcctAssemblyc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctAssemblyc.Name = "txtAcctAssemblyc"
        Me.txtAcctAssemblyc.ReadOnly = True
        Me.txtAcctAssemblyc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAssemblyc.TabIndex = 4
        Me.txtAcctAssemblyc.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.tpgReceivables)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(509, 157)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.cmdFindExchange)
        Me.TabPage4.Controls.Add(Me.txtDescExchange)
        Me.TabPage4.Controls.Add(Me.txtAcctExchange)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.cmdFindDefBkc)
        Me.TabPage4.Controls.Add(Me.txtAcctREc)
        Me.TabPage4.Controls.Add(Me.txtDescDefBkc)
        Me.TabPage4.Controls.Add(Me.txtDescREc)
        Me.TabPage4.Controls.Add(Me.txtAcctDefBkc)
        Me.TabPage4.Controls.Add(Me.cmdFindREc)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.txtAcctCEc)
        Me.TabPage4.Controls.Add(Me.txtDescCEc)
        Me.TabPage4.Controls.Add(Me.cmdFindCEc)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(501, 131)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "General"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 97)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 13)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Currency Exchange"
        '
        'cmdFindExchange
        '
        Me.cmdFindExchange.Image = CType(resources.GetObject("cmdFindExchange.Image"), System.Drawing.Image)
        Me.cmdFindExchange.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindExchange.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindExchange.Name = "cmdFindExchange"
        Me.cmdFindExchange.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindExchange.TabIndex = 3
        Me.cmdFindExchange.UseVisualStyleBackColor = True
        '
        'txtDescExchange
        '
        Me.txtDescExchange.Location = New System.Drawing.Point(270, 93)
        Me.txtDescExchange.Name = "txtDescExchange"
        Me.txtDescExchange.ReadOnly = True
        Me.txtDescExchange.Size = New System.Drawing.Size(170, 22)
        Me.txtDescExchange.TabIndex = 14
        Me.txtDescExchange.TabStop = False
        '
        'txtAcctExchange
        '
        Me.txtAcctExchange.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctExchange.Name = "txtAcctExchange"
        Me.txtAcctExchange.ReadOnly = True
        Me.txtAcctExchange.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctExchange.TabIndex = 13
        Me.txtAcctExchange.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.cmdFindAddCost)
        Me.TabPage1.Controls.Add(Me.txtDescAddCost)
        Me.TabPage1.Controls.Add(Me.txtAcctAddCost)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.cmdFindPrePayc)
        Me.TabPage1.Controls.Add(Me.txtDescPrePayc)
        Me.TabPage1.Controls.Add(Me.txtAcctPrePayc)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtAcctAPc)
        Me.TabPage1.Controls.Add(Me.cmdFindPurDiscc)
        Me.TabPage1.Controls.Add(Me.txtDescAPc)
        Me.TabPage1.Controls.Add(Me.txtDescPurDiscc)
        Me.TabPage1.Controls.Add(Me.cmdFindAPc)
        Me.TabPage1.Controls.Add(Me.txtAcctPurDiscc)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(501, 131)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Payables"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 95)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(87, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Additional Cost"
        '
        'cmdFindAddCost
        '
        Me.cmdFindAddCost.Image = CType(resources.GetObject("cmdFindAddCost.Image"), System.Drawing.Image)
        Me.cmdFindAddCost.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAddCost.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindAddCost.Name = "cmdFindAddCost"
        Me.cmdFindAddCost.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAddCost.TabIndex = 3
        Me.cmdFindAddCost.UseVisualStyleBackColor = True
        '
        'txtDescAddCost
        '
        Me.txtDescAddCost.Location = New System.Drawing.Point(270, 93)
        Me.txtDescAddCost.Name = "txtDescAddCost"
        Me.txtDescAddCost.ReadOnly = True
        Me.txtDescAddCost.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAddCost.TabIndex = 15
        Me.txtDescAddCost.TabStop = False
        '
        'txtAcctAddCost
        '
        Me.txtAcctAddCost.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctAddCost.Name = "txtAcctAddCost"
        Me.txtAcctAddCost.ReadOnly = True
        Me.txtAcctAddCost.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAddCost.TabIndex = 11
        Me.txtAcctAddCost.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Prepayments"
        '
        'cmdFindPrePayc
        '
        Me.cmdFindPrePayc.Image = CType(resources.GetObject("cmdFindPrePayc.Image"), System.Drawing.Image)
        Me.cmdFindPrePayc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPrePayc.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindPrePayc.Name = "cmdFindPrePayc"
        Me.cmdFindPrePayc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPrePayc.TabIndex = 2
        Me.cmdFindPrePayc.UseVisualStyleBackColor = True
        '
        'txtDescPrePayc
        '
        Me.txtDescPrePayc.Location = New System.Drawing.Point(270, 67)
        Me.txtDescPrePayc.Name = "txtDescPrePayc"
        Me.txtDescPrePayc.ReadOnly = True
        Me.txtDescPrePayc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescPrePayc.TabIndex = 14
        Me.txtDescPrePayc.TabStop = False
        '
        'txtAcctPrePayc
        '
        Me.txtAcctPrePayc.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctPrePayc.Name = "txtAcctPrePayc"
        Me.txtAcctPrePayc.ReadOnly = True
        Me.txtAcctPrePayc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctPrePayc.TabIndex = 10
        Me.txtAcctPrePayc.TabStop = False
        '
        'tpgReceivables
        '
        Me.tpgReceivables.Controls.Add(Me.cmdFindDAc)
        Me.tpgReceivables.Controls.Add(Me.txtDescDAc)
        Me.tpgReceivables.Controls.Add(Me.txtAcctDAc)
        Me.tpgReceivables.Controls.Add(Me.Label11)
        Me.tpgReceivables.Controls.Add(Me.cmdFindDepositc)
        Me.tpgReceivables.Controls.Add(Me.txtDescDepositc)
        Me.tpgReceivables.Controls.Add(Me.txtAcctDepositc)
        Me.tpgReceivables.Controls.Add(Me.Label7)
        Me.tpgReceivables.Controls.Add(Me.Label6)
        Me.tpgReceivables.Controls.Add(Me.txtAcctARc)
        Me.tpgReceivables.Controls.Add(Me.cmdFindSalDiscc)
        Me.tpgReceivables.Controls.Add(Me.txtDescARc)
        Me.tpgReceivables.Controls.Add(Me.txtDescSalDiscc)
        Me.tpgReceivables.Controls.Add(Me.cmdFindARc)
        Me.tpgReceivables.Controls.Add(Me.txtAcctSalDiscc)
        Me.tpgReceivables.Controls.Add(Me.lblDAc)
        Me.tpgReceivables.Location = New System.Drawing.Point(4, 22)
        Me.tpgReceivables.Name = "tpgReceivables"
        Me.tpgReceivables.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgReceivables.Size = New System.Drawing.Size(501, 131)
        Me.tpgReceivables.TabIndex = 1
        Me.tpgReceivables.Text = "Receivables"
        Me.tpgReceivables.UseVisualStyleBackColor = True
        '
        'cmdFindDAc
        '
        Me.cmdFindDAc.Image = CType(resources.GetObject("cmdFindDAc.Image"), System.Drawing.Image)
        Me.cmdFindDAc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDAc.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindDAc.Name = "cmdFindDAc"
        Me.cmdFindDAc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDAc.TabIndex = 3
        Me.cmdFindDAc.UseVisualStyleBackColor = True
        '
        'txtDescDAc
        '
        Me.txtDescDAc.Location = New System.Drawing.Point(270, 93)
        Me.txtDescDAc.Name = "txtDescDAc"
        Me.txtDescDAc.ReadOnly = True
        Me.txtDescDAc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDAc.TabIndex = 15
        Me.txtDescDAc.TabStop = False
        '
        'txtAcctDAc
        '
        Me.txtAcctDAc.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctDAc.Name = "txtAcctDAc"
        Me.txtAcctDAc.ReadOnly = True
        Me.txtAcctDAc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDAc.TabIndex = 11
        Me.txtAcctDAc.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Deposits"
        '
        'cmdFindDepositc
        '
        Me.cmdFindDepositc.Image = CType(resources.GetObject("cmdFindDepositc.Image"), System.Drawing.Image)
        Me.cmdFindDepositc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDepositc.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindDepositc.Name = "cmdFindDepositc"
        Me.cmdFindDepositc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDepositc.TabIndex = 2
        Me.cmdFindDepositc.UseVisualStyleBackColor = True
        '
        'txtDescDepositc
        '
        Me.txtDescDepositc.Location = New System.Drawing.Point(270, 67)
        Me.txtDescDepositc.Name = "txtDescDepositc"
        Me.txtDescDepositc.ReadOnly = True
        Me.txtDescDepositc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDepositc.TabIndex = 14
        Me.txtDescDepositc.TabStop = False
        '
        'txtAcctDepositc
        '
        Me.txtAcctDepositc.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctDepositc.Name = "txtAcctDepositc"
        Me.txtAcctDepositc.ReadOnly = True
        Me.txtAcctDepositc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDepositc.TabIndex = 10
        Me.txtAcctDepositc.TabStop = False
        '
        'lblDAc
        '
        Me.lblDAc.AutoSize = True
        Me.lblDAc.Location = New System.Drawing.Point(8, 96)
        Me.lblDAc.Name = "lblDAc"
        Me.lblDAc.Size = New System.Drawing.Size(123, 13)
        Me.lblDAc.TabIndex = 7
        Me.lblDAc.Text = "Delivery Advice Accrual"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.cmdFindGoodsInTransitc)
        Me.TabPage3.Controls.Add(Me.txtDescGoodsInTransitc)
        Me.TabPage3.Controls.Add(Me.txtAcctGoodsInTransitc)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.txtAcctAssemblyc)
        Me.TabPage3.Controls.Add(Me.cmdFindAdjustc)
        Me.TabPage3.Controls.Add(Me.txtDescAssemblyc)
        Me.TabPage3.Controls.Add(Me.txtDescAdjustc)
        Me.TabPage3.Controls.Add(Me.cmdFindAssemblyc)
        Me.TabPage3.Controls.Add(Me.txtAcctAdjustc)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(501, 131)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Inventory & Services"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 13)
        Me.Label33.TabIndex = 9
        Me.Label33.Text = "Goods In Transit"
        '
        'cmdFindGoodsInTransitc
        '
        Me.cmdFindGoodsInTransitc.Image = CType(resources.GetObject("cmdFindGoodsInTransitc.Image"), System.Drawing.Image)
        Me.cmdFindGoodsInTransitc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindGoodsInTransitc.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindGoodsInTransitc.Name = "cmdFindGoodsInTransitc"
        Me.cmdFindGoodsInTransitc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindGoodsInTransitc.TabIndex = 8
        Me.cmdFindGoodsInTransitc.UseVisualStyleBackColor = True
        '
        'txtDescGoodsInTransitc
        '
        Me.txtDescGoodsInTransitc.Location = New System.Drawing.Point(270, 67)
        Me.txtDescGoodsInTransitc.Name = "txtDescGoodsInTransitc"
        Me.txtDescGoodsInTransitc.ReadOnly = True
        Me.txtDescGoodsInTransitc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescGoodsInTransitc.TabIndex = 11
        Me.txtDescGoodsInTransitc.TabStop = False
        '
        'txtAcctGoodsInTransitc
        '
        Me.txtAcctGoodsInTransitc.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctGoodsInTransitc.Name = "txtAcctGoodsInTransitc"
        Me.txtAcctGoodsInTransitc.ReadOnly = True
        Me.txtAcctGoodsInTransitc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctGoodsInTransitc.TabIndex = 10
        Me.txtAcctGoodsInTransitc.TabStop = False
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Label25)
        Me.TabPage11.Controls.Add(Me.cmdFindGRVc)
        Me.TabPage11.Controls.Add(Me.txtDescGRVc)
        Me.TabPage11.Controls.Add(Me.txtAcctGRVc)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage11.Size = New System.Drawing.Size(501, 131)
        Me.TabPage11.TabIndex = 4
        Me.TabPage11.Text = "Warehouse"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(102, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Received Vouchers"
        '
        'cmdFindGRVc
        '
        Me.cmdFindGRVc.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFindGRVc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindGRVc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindGRVc.Name = "cmdFindGRVc"
        Me.cmdFindGRVc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindGRVc.TabIndex = 0
        Me.cmdFindGRVc.UseVisualStyleBackColor = True
        '
        'txtDescGRVc
        '
        Me.txtDescGRVc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescGRVc.Name = "txtDescGRVc"
        Me.txtDescGRVc.ReadOnly = True
        Me.txtDescGRVc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescGRVc.TabIndex = 1
        Me.txtDescGRVc.TabStop = False
        '
        'txtAcctGRVc
        '
        Me.txtAcctGRVc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctGRVc.Name = "txtAcctGRVc"
        Me.txtAcctGRVc.ReadOnly = True
        Me.txtAcctGRVc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctGRVc.TabIndex = 2
        Me.txtAcctGRVc.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lblMFSCVc)
        Me.TabPage5.Controls.Add(Me.txtAcctMFSCVc)
        Me.TabPage5.Controls.Add(Me.txtDescMFSCVc)
        Me.TabPage5.Controls.Add(Me.cmdFindMFSCVc)
        Me.TabPage5.Controls.Add(Me.Label29)
        Me.TabPage5.Controls.Add(Me.txtAcctMFWIPc)
        Me.TabPage5.Controls.Add(Me.txtDescMFWIPc)
        Me.TabPage5.Controls.Add(Me.cmdFindMFWIPc)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(501, 131)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Manufacturing"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lblMFSCVc
        '
        Me.lblMFSCVc.AutoSize = True
        Me.lblMFSCVc.Location = New System.Drawing.Point(8, 44)
        Me.lblMFSCVc.Name = "lblMFSCVc"
        Me.lblMFSCVc.Size = New System.Drawing.Size(126, 13)
        Me.lblMFSCVc.TabIndex = 3
        Me.lblMFSCVc.Text = "Standard Cost Variance"
        '
        'txtAcctMFSCVc
        '
        Me.txtAcctMFSCVc.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctMFSCVc.Name = "txtAcctMFSCVc"
        Me.txtAcctMFSCVc.ReadOnly = True
        Me.txtAcctMFSCVc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctMFSCVc.TabIndex = 5
        Me.txtAcctMFSCVc.TabStop = False
        '
        'txtDescMFSCVc
        '
        Me.txtDescMFSCVc.Location = New System.Drawing.Point(270, 41)
        Me.txtDescMFSCVc.Name = "txtDescMFSCVc"
        Me.txtDescMFSCVc.ReadOnly = True
        Me.txtDescMFSCVc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescMFSCVc.TabIndex = 7
        Me.txtDescMFSCVc.TabStop = False
        '
        'cmdFindMFSCVc
        '
        Me.cmdFindMFSCVc.Image = CType(resources.GetObject("cmdFindMFSCVc.Image"), System.Drawing.Image)
        Me.cmdFindMFSCVc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindMFSCVc.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindMFSCVc.Name = "cmdFindMFSCVc"
        Me.cmdFindMFSCVc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindMFSCVc.TabIndex = 1
        Me.cmdFindMFSCVc.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(95, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Work In Progress"
        '
        'txtAcctMFWIPc
        '
        Me.txtAcctMFWIPc.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctMFWIPc.Name = "txtAcctMFWIPc"
        Me.txtAcctMFWIPc.ReadOnly = True
        Me.txtAcctMFWIPc.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctMFWIPc.TabIndex = 4
        Me.txtAcctMFWIPc.TabStop = False
        '
        'txtDescMFWIPc
        '
        Me.txtDescMFWIPc.Location = New System.Drawing.Point(270, 15)
        Me.txtDescMFWIPc.Name = "txtDescMFWIPc"
        Me.txtDescMFWIPc.ReadOnly = True
        Me.txtDescMFWIPc.Size = New System.Drawing.Size(170, 22)
        Me.txtDescMFWIPc.TabIndex = 6
        Me.txtDescMFWIPc.TabStop = False
        '
        'cmdFindMFWIPc
        '
        Me.cmdFindMFWIPc.Image = CType(resources.GetObject("cmdFindMFWIPc.Image"), System.Drawing.Image)
        Me.cmdFindMFWIPc.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindMFWIPc.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindMFWIPc.Name = "cmdFindMFWIPc"
        Me.cmdFindMFWIPc.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindMFWIPc.TabIndex = 0
        Me.cmdFindMFWIPc.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpgCurrent)
        Me.TabControl2.Controls.Add(Me.tpgPrevious)
        Me.TabControl2.Location = New System.Drawing.Point(12, 12)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(27, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(537, 203)
        Me.TabControl2.TabIndex = 0
        '
        'tpgCurrent
        '
        Me.tpgCurrent.BackColor = System.Drawing.Color.Transparent
        Me.tpgCurrent.Controls.Add(Me.TabControl1)
        Me.tpgCurrent.Location = New System.Drawing.Point(4, 22)
        Me.tpgCurrent.Name = "tpgCurrent"
        Me.tpgCurrent.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgCurrent.Size = New System.Drawing.Size(529, 177)
        Me.tpgCurrent.TabIndex = 0
        Me.tpgCurrent.Text = "Current Year"
        Me.tpgCurrent.UseVisualStyleBackColor = True
        '
        'tpgPrevious
        '
        Me.tpgPrevious.BackColor = System.Drawing.Color.Transparent
        Me.tpgPrevious.Controls.Add(Me.TabControl3)
        Me.tpgPrevious.Location = New System.Drawing.Point(4, 22)
        Me.tpgPrevious.Name = "tpgPrevious"
        Me.tpgPrevious.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgPrevious.Size = New System.Drawing.Size(529, 177)
        Me.tpgPrevious.TabIndex = 1
        Me.tpgPrevious.Text = "Previous Year"
        Me.tpgPrevious.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage12)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(10, 10)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(509, 157)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label24)
        Me.TabPage7.Controls.Add(Me.cmdFindExchangel)
        Me.TabPage7.Controls.Add(Me.txtDescExchangel)
        Me.TabPage7.Controls.Add(Me.txtAcctExchangel)
        Me.TabPage7.Controls.Add(Me.Label12)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Controls.Add(Me.cmdFindDefBkl)
        Me.TabPage7.Controls.Add(Me.txtAcctREl)
        Me.TabPage7.Controls.Add(Me.txtDescDefBkl)
        Me.TabPage7.Controls.Add(Me.txtDescREl)
        Me.TabPage7.Controls.Add(Me.txtAcctDefBkl)
        Me.TabPage7.Controls.Add(Me.cmdFindREl)
        Me.TabPage7.Controls.Add(Me.Label14)
        Me.TabPage7.Controls.Add(Me.txtAcctCEl)
        Me.TabPage7.Controls.Add(Me.txtDescCEl)
        Me.TabPage7.Controls.Add(Me.cmdFindCEl)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage7.Size = New System.Drawing.Size(501, 131)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "General"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 97)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 13)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "Currency Exchange"
        '
        'cmdFindExchangel
        '
        Me.cmdFindExchangel.Image = CType(resources.GetObject("cmdFindExchangel.Image"), System.Drawing.Image)
        Me.cmdFindExchangel.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindExchangel.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindExchangel.Name = "cmdFindExchangel"
        Me.cmdFindExchangel.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindExchangel.TabIndex = 3
        Me.cmdFindExchangel.UseVisualStyleBackColor = True
        '
        'txtDescExchangel
        '
        Me.txtDescExchangel.Location = New System.Drawing.Point(270, 93)
        Me.txtDescExchangel.Name = "txtDescExchangel"
        Me.txtDescExchangel.ReadOnly = True
        Me.txtDescExchangel.Size = New System.Drawing.Size(170, 22)
        Me.txtDescExchangel.TabIndex = 18
        Me.txtDescExchangel.TabStop = False
        '
        'txtAcctExchangel
        '
        Me.txtAcctExchangel.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctExchangel.Name = "txtAcctExchangel"
        Me.txtAcctExchangel.ReadOnly = True
        Me.txtAcctExchangel.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctExchangel.TabIndex = 17
        Me.txtAcctExchangel.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Default Bank"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Retained Earnings"
        '
        'cmdFindDefBkl
        '
        Me.cmdFindDefBkl.Image = CType(resources.GetObject("cmdFindDefBkl.Image"), System.Drawing.Image)
        Me.cmdFindDefBkl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDefBkl.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindDefBkl.Name = "cmdFindDefBkl"
        Me.cmdFindDefBkl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDefBkl.TabIndex = 2
        Me.cmdFindDefBkl.UseVisualStyleBackColor = True
        '
        'txtAcctREl
        '
        Me.txtAcctREl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctREl.Name = "txtAcctREl"
        Me.txtAcctREl.ReadOnly = True
        Me.txtAcctREl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctREl.TabIndex = 6
        Me.txtAcctREl.TabStop = False
        '
        'txtDescDefBkl
        '
        Me.txtDescDefBkl.Location = New System.Drawing.Point(270, 67)
        Me.txtDescDefBkl.Name = "txtDescDefBkl"
        Me.txtDescDefBkl.ReadOnly = True
        Me.txtDescDefBkl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDefBkl.TabIndex = 11
        Me.txtDescDefBkl.TabStop = False
        '
        'txtDescREl
        '
        Me.txtDescREl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescREl.Name = "txtDescREl"
        Me.txtDescREl.ReadOnly = True
        Me.txtDescREl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescREl.TabIndex = 9
        Me.txtDescREl.TabStop = False
        '
        'txtAcctDefBkl
        '
        Me.txtAcctDefBkl.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctDefBkl.Name = "txtAcctDefBkl"
        Me.txtAcctDefBkl.ReadOnly = True
        Me.txtAcctDefBkl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDefBkl.TabIndex = 8
        Me.txtAcctDefBkl.TabStop = False
        '
        'cmdFindREl
        '
        Me.cmdFindREl.Image = CType(resources.GetObject("cmdFindREl.Image"), System.Drawing.Image)
        Me.cmdFindREl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindREl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindREl.Name = "cmdFindREl"
        Me.cmdFindREl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindREl.TabIndex = 0
        Me.cmdFindREl.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Current Earnings"
        '
        'txtAcctCEl
        '
        Me.txtAcctCEl.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctCEl.Name = "txtAcctCEl"
        Me.txtAcctCEl.ReadOnly = True
        Me.txtAcctCEl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctCEl.TabIndex = 7
        Me.txtAcctCEl.TabStop = False
        '
        'txtDescCEl
        '
        Me.txtDescCEl.Location = New System.Drawing.Point(270, 41)
        Me.txtDescCEl.Name = "txtDescCEl"
        Me.txtDescCEl.ReadOnly = True
        Me.txtDescCEl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescCEl.TabIndex = 10
        Me.txtDescCEl.TabStop = False
        '
        'cmdFindCEl
        '
        Me.cmdFindCEl.Image = CType(resources.GetObject("cmdFindCEl.Image"), System.Drawing.Image)
        Me.cmdFindCEl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCEl.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindCEl.Name = "cmdFindCEl"
        Me.cmdFindCEl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindCEl.TabIndex = 1
        Me.cmdFindCEl.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Label28)
        Me.TabPage8.Controls.Add(Me.cmdFindAddCostl)
        Me.TabPage8.Controls.Add(Me.txtDescAddCostl)
        Me.TabPage8.Controls.Add(Me.txtAcctAddCostl)
        Me.TabPage8.Controls.Add(Me.Label15)
        Me.TabPage8.Controls.Add(Me.cmdFindPrePayl)
        Me.TabPage8.Controls.Add(Me.txtDescPrePayl)
        Me.TabPage8.Controls.Add(Me.txtAcctPrePayl)
        Me.TabPage8.Controls.Add(Me.Label16)
        Me.TabPage8.Controls.Add(Me.Label17)
        Me.TabPage8.Controls.Add(Me.txtAcctAPl)
        Me.TabPage8.Controls.Add(Me.cmdFindPurDiscl)
        Me.TabPage8.Controls.Add(Me.txtDescAPl)
        Me.TabPage8.Controls.Add(Me.txtDescPurDiscl)
        Me.TabPage8.Controls.Add(Me.cmdFindAPl)
        Me.TabPage8.Controls.Add(Me.txtAcctPurDiscl)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage8.Size = New System.Drawing.Size(501, 131)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Payables"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 95)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(87, 13)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Additional Cost"
        '
        'cmdFindAddCostl
        '
        Me.cmdFindAddCostl.Image = CType(resources.GetObject("cmdFindAddCostl.Image"), System.Drawing.Image)
        Me.cmdFindAddCostl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAddCostl.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindAddCostl.Name = "cmdFindAddCostl"
        Me.cmdFindAddCostl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAddCostl.TabIndex = 3
        Me.cmdFindAddCostl.UseVisualStyleBackColor = True
        '
        'txtDescAddCostl
        '
        Me.txtDescAddCostl.Location = New System.Drawing.Point(270, 93)
        Me.txtDescAddCostl.Name = "txtDescAddCostl"
        Me.txtDescAddCostl.ReadOnly = True
        Me.txtDescAddCostl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAddCostl.TabIndex = 15
        Me.txtDescAddCostl.TabStop = False
        '
        'txtAcctAddCostl
        '
        Me.txtAcctAddCostl.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctAddCostl.Name = "txtAcctAddCostl"
        Me.txtAcctAddCostl.ReadOnly = True
        Me.txtAcctAddCostl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAddCostl.TabIndex = 11
        Me.txtAcctAddCostl.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Prepayments"
        '
        'cmdFindPrePayl
        '
        Me.cmdFindPrePayl.Image = CType(resources.GetObject("cmdFindPrePayl.Image"), System.Drawing.Image)
        Me.cmdFindPrePayl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPrePayl.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindPrePayl.Name = "cmdFindPrePayl"
        Me.cmdFindPrePayl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPrePayl.TabIndex = 2
        Me.cmdFindPrePayl.UseVisualStyleBackColor = True
        '
        'txtDescPrePayl
        '
        Me.txtDescPrePayl.Location = New System.Drawing.Point(270, 67)
        Me.txtDescPrePayl.Name = "txtDescPrePayl"
        Me.txtDescPrePayl.ReadOnly = True
        Me.txtDescPrePayl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescPrePayl.TabIndex = 14
        Me.txtDescPrePayl.TabStop = False
        '
        'txtAcctPrePayl
        '
        Me.txtAcctPrePayl.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctPrePayl.Name = "txtAcctPrePayl"
        Me.txtAcctPrePayl.ReadOnly = True
        Me.txtAcctPrePayl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctPrePayl.TabIndex = 10
        Me.txtAcctPrePayl.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(102, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Purchase Discount"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Accounts Payable"
        '
        'txtAcctAPl
        '
        Me.txtAcctAPl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctAPl.Name = "txtAcctAPl"
        Me.txtAcctAPl.ReadOnly = True
        Me.txtAcctAPl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAPl.TabIndex = 8
        Me.txtAcctAPl.TabStop = False
        '
        'cmdFindPurDiscl
        '
        Me.cmdFindPurDiscl.Image = CType(resources.GetObject("cmdFindPurDiscl.Image"), System.Drawing.Image)
        Me.cmdFindPurDiscl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPurDiscl.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindPurDiscl.Name = "cmdFindPurDiscl"
        Me.cmdFindPurDiscl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPurDiscl.TabIndex = 1
        Me.cmdFindPurDiscl.UseVisualStyleBackColor = True
        '
        'txtDescAPl
        '
        Me.txtDescAPl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescAPl.Name = "txtDescAPl"
        Me.txtDescAPl.ReadOnly = True
        Me.txtDescAPl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAPl.TabIndex = 12
        Me.txtDescAPl.TabStop = False
        '
        'txtDescPurDiscl
        '
        Me.txtDescPurDiscl.Location = New System.Drawing.Point(270, 41)
        Me.txtDescPurDiscl.Name = "txtDescPurDiscl"
        Me.txtDescPurDiscl.ReadOnly = True
        Me.txtDescPurDiscl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescPurDiscl.TabIndex = 13
        Me.txtDescPurDiscl.TabStop = False
        '
        'cmdFindAPl
        '
        Me.cmdFindAPl.Image = CType(resources.GetObject("cmdFindAPl.Image"), System.Drawing.Image)
        Me.cmdFindAPl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAPl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindAPl.Name = "cmdFindAPl"
        Me.cmdFindAPl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAPl.TabIndex = 0
        Me.cmdFindAPl.UseVisualStyleBackColor = True
        '
        'txtAcctPurDiscl
        '
        Me.txtAcctPurDiscl.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctPurDiscl.Name = "txtAcctPurDiscl"
        Me.txtAcctPurDiscl.ReadOnly = True
        Me.txtAcctPurDiscl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctPurDiscl.TabIndex = 9
        Me.txtAcctPurDiscl.TabStop = False
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.cmdFindDAl)
        Me.TabPage9.Controls.Add(Me.txtDescDAl)
        Me.TabPage9.Controls.Add(Me.txtAcctDAl)
        Me.TabPage9.Controls.Add(Me.Label18)
        Me.TabPage9.Controls.Add(Me.cmdFindDepositl)
        Me.TabPage9.Controls.Add(Me.txtDescDepositl)
        Me.TabPage9.Controls.Add(Me.txtAcctDepositl)
        Me.TabPage9.Controls.Add(Me.Label19)
        Me.TabPage9.Controls.Add(Me.Label20)
        Me.TabPage9.Controls.Add(Me.txtAcctARl)
        Me.TabPage9.Controls.Add(Me.cmdFindSalDiscl)
        Me.TabPage9.Controls.Add(Me.txtDescARl)
        Me.TabPage9.Controls.Add(Me.txtDescSalDiscl)
        Me.TabPage9.Controls.Add(Me.cmdFindARl)
        Me.TabPage9.Controls.Add(Me.txtAcctSalDiscl)
        Me.TabPage9.Controls.Add(Me.lblDAl)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage9.Size = New System.Drawing.Size(501, 131)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Receivables"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'cmdFindDAl
        '
        Me.cmdFindDAl.Image = CType(resources.GetObject("cmdFindDAl.Image"), System.Drawing.Image)
        Me.cmdFindDAl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDAl.Location = New System.Drawing.Point(446, 93)
        Me.cmdFindDAl.Name = "cmdFindDAl"
        Me.cmdFindDAl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDAl.TabIndex = 16
        Me.cmdFindDAl.UseVisualStyleBackColor = True
        '
        'txtDescDAl
        '
        Me.txtDescDAl.Location = New System.Drawing.Point(270, 93)
        Me.txtDescDAl.Name = "txtDescDAl"
        Me.txtDescDAl.ReadOnly = True
        Me.txtDescDAl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDAl.TabIndex = 19
        Me.txtDescDAl.TabStop = False
        '
        'txtAcctDAl
        '
        Me.txtAcctDAl.Location = New System.Drawing.Point(141, 93)
        Me.txtAcctDAl.Name = "txtAcctDAl"
        Me.txtAcctDAl.ReadOnly = True
        Me.txtAcctDAl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDAl.TabIndex = 18
        Me.txtAcctDAl.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Deposits"
        '
        'cmdFindDepositl
        '
        Me.cmdFindDepositl.Image = CType(resources.GetObject("cmdFindDepositl.Image"), System.Drawing.Image)
        Me.cmdFindDepositl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDepositl.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindDepositl.Name = "cmdFindDepositl"
        Me.cmdFindDepositl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindDepositl.TabIndex = 2
        Me.cmdFindDepositl.UseVisualStyleBackColor = True
        '
        'txtDescDepositl
        '
        Me.txtDescDepositl.Location = New System.Drawing.Point(270, 67)
        Me.txtDescDepositl.Name = "txtDescDepositl"
        Me.txtDescDepositl.ReadOnly = True
        Me.txtDescDepositl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescDepositl.TabIndex = 11
        Me.txtDescDepositl.TabStop = False
        '
        'txtAcctDepositl
        '
        Me.txtAcctDepositl.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctDepositl.Name = "txtAcctDepositl"
        Me.txtAcctDepositl.ReadOnly = True
        Me.txtAcctDepositl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctDepositl.TabIndex = 8
        Me.txtAcctDepositl.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Sales Discount"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(111, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Accounts Receivable"
        '
        'txtAcctARl
        '
        Me.txtAcctARl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctARl.Name = "txtAcctARl"
        Me.txtAcctARl.ReadOnly = True
        Me.txtAcctARl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctARl.TabIndex = 6
        Me.txtAcctARl.TabStop = False
        '
        'cmdFindSalDiscl
        '
        Me.cmdFindSalDiscl.Image = CType(resources.GetObject("cmdFindSalDiscl.Image"), System.Drawing.Image)
        Me.cmdFindSalDiscl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindSalDiscl.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindSalDiscl.Name = "cmdFindSalDiscl"
        Me.cmdFindSalDiscl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindSalDiscl.TabIndex = 1
        Me.cmdFindSalDiscl.UseVisualStyleBackColor = True
        '
        'txtDescARl
        '
        Me.txtDescARl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescARl.Name = "txtDescARl"
        Me.txtDescARl.ReadOnly = True
        Me.txtDescARl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescARl.TabIndex = 9
        Me.txtDescARl.TabStop = False
        '
        'txtDescSalDiscl
        '
        Me.txtDescSalDiscl.Location = New System.Drawing.Point(270, 41)
        Me.txtDescSalDiscl.Name = "txtDescSalDiscl"
        Me.txtDescSalDiscl.ReadOnly = True
        Me.txtDescSalDiscl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescSalDiscl.TabIndex = 10
        Me.txtDescSalDiscl.TabStop = False
        '
        'cmdFindARl
        '
        Me.cmdFindARl.Image = CType(resources.GetObject("cmdFindARl.Image"), System.Drawing.Image)
        Me.cmdFindARl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindARl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindARl.Name = "cmdFindARl"
        Me.cmdFindARl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindARl.TabIndex = 0
        Me.cmdFindARl.UseVisualStyleBackColor = True
        '
        'txtAcctSalDiscl
        '
        Me.txtAcctSalDiscl.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctSalDiscl.Name = "txtAcctSalDiscl"
        Me.txtAcctSalDiscl.ReadOnly = True
        Me.txtAcctSalDiscl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctSalDiscl.TabIndex = 7
        Me.txtAcctSalDiscl.TabStop = False
        '
        'lblDAl
        '
        Me.lblDAl.AutoSize = True
        Me.lblDAl.Location = New System.Drawing.Point(8, 96)
        Me.lblDAl.Name = "lblDAl"
        Me.lblDAl.Size = New System.Drawing.Size(123, 13)
        Me.lblDAl.TabIndex = 17
        Me.lblDAl.Text = "Delivery Advice Accrual"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label34)
        Me.TabPage10.Controls.Add(Me.cmdFindGoodsInTransitl)
        Me.TabPage10.Controls.Add(Me.txtDescGoodsInTransitl)
        Me.TabPage10.Controls.Add(Me.txtAcctGoodsInTransitl)
        Me.TabPage10.Controls.Add(Me.Label21)
        Me.TabPage10.Controls.Add(Me.Label22)
        Me.TabPage10.Controls.Add(Me.txtAcctAssemblyl)
        Me.TabPage10.Controls.Add(Me.cmdFindAdjustl)
        Me.TabPage10.Controls.Add(Me.txtDescAssemblyl)
        Me.TabPage10.Controls.Add(Me.txtDescAdjustl)
        Me.TabPage10.Controls.Add(Me.cmdFindAssemblyl)
        Me.TabPage10.Controls.Add(Me.txtAcctAdjustl)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage10.Size = New System.Drawing.Size(501, 131)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Inventory & Services"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 45)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(118, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Adjustment Write-Off"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(110, 13)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Item Assembly Costs"
        '
        'txtAcctAssemblyl
        '
        Me.txtAcctAssemblyl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctAssemblyl.Name = "txtAcctAssemblyl"
        Me.txtAcctAssemblyl.ReadOnly = True
        Me.txtAcctAssemblyl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAssemblyl.TabIndex = 4
        Me.txtAcctAssemblyl.TabStop = False
        '
        'cmdFindAdjustl
        '
        Me.cmdFindAdjustl.Image = CType(resources.GetObject("cmdFindAdjustl.Image"), System.Drawing.Image)
        Me.cmdFindAdjustl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAdjustl.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindAdjustl.Name = "cmdFindAdjustl"
        Me.cmdFindAdjustl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAdjustl.TabIndex = 1
        Me.cmdFindAdjustl.UseVisualStyleBackColor = True
        '
        'txtDescAssemblyl
        '
        Me.txtDescAssemblyl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescAssemblyl.Name = "txtDescAssemblyl"
        Me.txtDescAssemblyl.ReadOnly = True
        Me.txtDescAssemblyl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAssemblyl.TabIndex = 6
        Me.txtDescAssemblyl.TabStop = False
        '
        'txtDescAdjustl
        '
        Me.txtDescAdjustl.Location = New System.Drawing.Point(270, 41)
        Me.txtDescAdjustl.Name = "txtDescAdjustl"
        Me.txtDescAdjustl.ReadOnly = True
        Me.txtDescAdjustl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescAdjustl.TabIndex = 7
        Me.txtDescAdjustl.TabStop = False
        '
        'cmdFindAssemblyl
        '
        Me.cmdFindAssemblyl.Image = CType(resources.GetObject("cmdFindAssemblyl.Image"), System.Drawing.Image)
        Me.cmdFindAssemblyl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindAssemblyl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindAssemblyl.Name = "cmdFindAssemblyl"
        Me.cmdFindAssemblyl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindAssemblyl.TabIndex = 0
        Me.cmdFindAssemblyl.UseVisualStyleBackColor = True
        '
        'txtAcctAdjustl
        '
        Me.txtAcctAdjustl.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctAdjustl.Name = "txtAcctAdjustl"
        Me.txtAcctAdjustl.ReadOnly = True
        Me.txtAcctAdjustl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctAdjustl.TabIndex = 5
        Me.txtAcctAdjustl.TabStop = False
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label26)
        Me.TabPage12.Controls.Add(Me.cmdFindGRVl)
        Me.TabPage12.Controls.Add(Me.txtDescGRVl)
        Me.TabPage12.Controls.Add(Me.txtAcctGRVl)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage12.Size = New System.Drawing.Size(501, 131)
        Me.TabPage12.TabIndex = 4
        Me.TabPage12.Text = "Warehouse"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(102, 13)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Received Vouchers"
        '
        'cmdFindGRVl
        '
        Me.cmdFindGRVl.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFindGRVl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindGRVl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindGRVl.Name = "cmdFindGRVl"
        Me.cmdFindGRVl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindGRVl.TabIndex = 0
        Me.cmdFindGRVl.UseVisualStyleBackColor = True
        '
        'txtDescGRVl
        '
        Me.txtDescGRVl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescGRVl.Name = "txtDescGRVl"
        Me.txtDescGRVl.ReadOnly = True
        Me.txtDescGRVl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescGRVl.TabIndex = 1
        Me.txtDescGRVl.TabStop = False
        '
        'txtAcctGRVl
        '
        Me.txtAcctGRVl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctGRVl.Name = "txtAcctGRVl"
        Me.txtAcctGRVl.ReadOnly = True
        Me.txtAcctGRVl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctGRVl.TabIndex = 2
        Me.txtAcctGRVl.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lblMFSCVl)
        Me.TabPage6.Controls.Add(Me.txtAcctMFSCVl)
        Me.TabPage6.Controls.Add(Me.txtDescMFSCVl)
        Me.TabPage6.Controls.Add(Me.cmdFindMFSCVl)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.txtAcctMFWIPl)
        Me.TabPage6.Controls.Add(Me.txtDescMFWIPl)
        Me.TabPage6.Controls.Add(Me.cmdFindMFWIPl)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Size = New System.Drawing.Size(501, 131)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Manufacturing"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lblMFSCVl
        '
        Me.lblMFSCVl.AutoSize = True
        Me.lblMFSCVl.Location = New System.Drawing.Point(8, 44)
        Me.lblMFSCVl.Name = "lblMFSCVl"
        Me.lblMFSCVl.Size = New System.Drawing.Size(126, 13)
        Me.lblMFSCVl.TabIndex = 3
        Me.lblMFSCVl.Text = "Standard Cost Variance"
        '
        'txtAcctMFSCVl
        '
        Me.txtAcctMFSCVl.Location = New System.Drawing.Point(141, 41)
        Me.txtAcctMFSCVl.Name = "txtAcctMFSCVl"
        Me.txtAcctMFSCVl.ReadOnly = True
        Me.txtAcctMFSCVl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctMFSCVl.TabIndex = 5
        Me.txtAcctMFSCVl.TabStop = False
        '
        'txtDescMFSCVl
        '
        Me.txtDescMFSCVl.Location = New System.Drawing.Point(270, 41)
        Me.txtDescMFSCVl.Name = "txtDescMFSCVl"
        Me.txtDescMFSCVl.ReadOnly = True
        Me.txtDescMFSCVl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescMFSCVl.TabIndex = 7
        Me.txtDescMFSCVl.TabStop = False
        '
        'cmdFindMFSCVl
        '
        Me.cmdFindMFSCVl.Image = CType(resources.GetObject("cmdFindMFSCVl.Image"), System.Drawing.Image)
        Me.cmdFindMFSCVl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindMFSCVl.Location = New System.Drawing.Point(446, 41)
        Me.cmdFindMFSCVl.Name = "cmdFindMFSCVl"
        Me.cmdFindMFSCVl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindMFSCVl.TabIndex = 1
        Me.cmdFindMFSCVl.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(95, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "Work In Progress"
        '
        'txtAcctMFWIPl
        '
        Me.txtAcctMFWIPl.Location = New System.Drawing.Point(141, 15)
        Me.txtAcctMFWIPl.Name = "txtAcctMFWIPl"
        Me.txtAcctMFWIPl.ReadOnly = True
        Me.txtAcctMFWIPl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctMFWIPl.TabIndex = 4
        Me.txtAcctMFWIPl.TabStop = False
        '
        'txtDescMFWIPl
        '
        Me.txtDescMFWIPl.Location = New System.Drawing.Point(270, 15)
        Me.txtDescMFWIPl.Name = "txtDescMFWIPl"
        Me.txtDescMFWIPl.ReadOnly = True
        Me.txtDescMFWIPl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescMFWIPl.TabIndex = 6
        Me.txtDescMFWIPl.TabStop = False
        '
        'cmdFindMFWIPl
        '
        Me.cmdFindMFWIPl.Image = CType(resources.GetObject("cmdFindMFWIPl.Image"), System.Drawing.Image)
        Me.cmdFindMFWIPl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindMFWIPl.Location = New System.Drawing.Point(446, 15)
        Me.cmdFindMFWIPl.Name = "cmdFindMFWIPl"
        Me.cmdFindMFWIPl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindMFWIPl.TabIndex = 0
        Me.cmdFindMFWIPl.UseVisualStyleBackColor = True
        '
        'lblNoteRec
        '
        Me.lblNoteRec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNoteRec.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoteRec.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblNoteRec.Location = New System.Drawing.Point(9, 220)
        Me.lblNoteRec.Name = "lblNoteRec"
        Me.lblNoteRec.Size = New System.Drawing.Size(375, 56)
        Me.lblNoteRec.TabIndex = 17
        Me.lblNoteRec.Text = resources.GetString("lblNoteRec.Text")
        Me.lblNoteRec.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(90, 13)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Goods In Transit"
        '
        'cmdFindGoodsInTransitl
        '
        Me.cmdFindGoodsInTransitl.Image = CType(resources.GetObject("cmdFindGoodsInTransitl.Image"), System.Drawing.Image)
        Me.cmdFindGoodsInTransitl.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindGoodsInTransitl.Location = New System.Drawing.Point(446, 67)
        Me.cmdFindGoodsInTransitl.Name = "cmdFindGoodsInTransitl"
        Me.cmdFindGoodsInTransitl.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindGoodsInTransitl.TabIndex = 8
        Me.cmdFindGoodsInTransitl.UseVisualStyleBackColor = True
        '
        'txtDescGoodsInTransitl
        '
        Me.txtDescGoodsInTransitl.Location = New System.Drawing.Point(270, 67)
        Me.txtDescGoodsInTransitl.Name = "txtDescGoodsInTransitl"
        Me.txtDescGoodsInTransitl.ReadOnly = True
        Me.txtDescGoodsInTransitl.Size = New System.Drawing.Size(170, 22)
        Me.txtDescGoodsInTransitl.TabIndex = 11
        Me.txtDescGoodsInTransitl.TabStop = False
        '
        'txtAcctGoodsInTransitl
        '
        Me.txtAcctGoodsInTransitl.Location = New System.Drawing.Point(141, 67)
        Me.txtAcctGoodsInTransitl.Name = "txtAcctGoodsInTransitl"
        Me.txtAcctGoodsInTransitl.ReadOnly = True
        Me.txtAcctGoodsInTransitl.Size = New System.Drawing.Size(123, 22)
        Me.txtAcctGoodsInTransitl.TabIndex = 10
        Me.txtAcctGoodsInTransitl.TabStop = False
        '
        'frmAccountsLinked
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(561, 286)
        Me.Controls.Add(Me.lblNoteRec)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountsLinked"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Linked Accounts"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.tpgReceivables.ResumeLayout(False)
        Me.tpgReceivables.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.tpgCurrent.ResumeLayout(False)
        Me.tpgPrevious.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
End Namespace
