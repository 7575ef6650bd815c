Namespace NorreLio.PalladiumEnterprise
Partial Class frmAccount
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblDescReq = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblAccTypeReq = New System.Windows.Forms.Label()
        Me.lblReconReq2 = New System.Windows.Forms.Label()
        Me.lblReconReq1 = New System.Windows.Forms.Label()
        Me.lblAccClassReq = New System.Windows.Forms.Label()
        Me.lblSecurityReq = New System.Windows.Forms.Label()
        Me.cmdSegmentAccNoBuild = New System.Windows.Forms.Button()
        Me.mskAccountNumber = New System.Windows.Forms.MaskedTextBox()
        Me.cmdAddSegmentCodes = New System.Windows.Forms.Button()
        Me.lblNumberReq = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label23 = New System.Windows.Forms.Label()
        Me.pnlBudget = New System.Windows.Forms.Panel()
        Me.chkBudget = New System.Windows.Forms.CheckBox()
        Me.pnlBudgetInner = New System.Windows.Forms.Panel()
        Me.nudBudget8 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget7 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget12 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget6 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget11 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget2 = New System.Windows.Forms.Label()
        Me.nudBudget10 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget3 = New System.Windows.Forms.Label()
        Me.nudBudget9 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget4 = New System.Windows.Forms.Label()
        Me.nudBudget4 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget5 = New System.Windows.Forms.Label()
        Me.nudBudget3 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget6 = New System.Windows.Forms.Label()
        Me.nudBudget2 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget7 = New System.Windows.Forms.Label()
        Me.nudBudget1 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget8 = New System.Windows.Forms.Label()
        Me.cmdAllocate = New System.Windows.Forms.Button()
        Me.lblBudget9 = New System.Windows.Forms.Label()
        Me.lblBudget1 = New System.Windows.Forms.Label()
        Me.lblBudget10 = New System.Windows.Forms.Label()
        Me.nudTotalBudget = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblBudget12 = New System.Windows.Forms.Label()
        Me.nudBudget5 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetReq = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblOpenBalance = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSubTotal = New System.Windows.Forms.RadioButton()
        Me.optSubAcct = New System.Windows.Forms.RadioButton()
        Me.optFull = New System.Windows.Forms.RadioButton()
        Me.optGroupHead = New System.Windows.Forms.RadioButton()
        Me.optGroupTotal = New System.Windows.Forms.RadioButton()
        Me.lblAccountClass = New System.Windows.Forms.Label()
        Me.cboClassAsset = New System.Windows.Forms.ComboBox()
        Me.cboClassLiab = New System.Windows.Forms.ComboBox()
        Me.cboClassEquit = New System.Windows.Forms.ComboBox()
        Me.cboClassRev = New System.Windows.Forms.ComboBox()
        Me.cboClassExp = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgAccount = New System.Windows.Forms.TabPage()
        Me.tpgReconciliation = New System.Windows.Forms.TabPage()
        Me.pnlRecon = New System.Windows.Forms.Panel()
        Me.chkRecon = New System.Windows.Forms.CheckBox()
        Me.nudOpenBalanceHome = New System.Windows.Forms.NumericUpDown()
        Me.pnlReconDisable = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.pnlReconInner = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdFind2 = New System.Windows.Forms.Button()
        Me.txtDesc2 = New System.Windows.Forms.TextBox()
        Me.txtAcct2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.tpgOptionalFields = New System.Windows.Forms.TabPage()
        Me.txtField6 = New System.Windows.Forms.TextBox()
        Me.txtField1 = New System.Windows.Forms.TextBox()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.txtField5 = New System.Windows.Forms.TextBox()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.txtField2 = New System.Windows.Forms.TextBox()
        Me.txtField4 = New System.Windows.Forms.TextBox()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.txtField3 = New System.Windows.Forms.TextBox()
        Me.pnlOptFieldsDisable = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.tpgHistorical = New System.Windows.Forms.TabPage()
        Me.lvwHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tpgSecurity = New System.Windows.Forms.TabPage()
        Me.chkEnableSecurity = New System.Windows.Forms.CheckBox()
        Me.lblAllowed = New System.Windows.Forms.Label()
        Me.lstAllowed = New System.Windows.Forms.ListBox()
        Me.lblNoAccess = New System.Windows.Forms.Label()
        Me.lstNoAccess = New System.Windows.Forms.ListBox()
        Me.cmdRemoveAll = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAddAll = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.pnlSecurityDisable = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudAcctNumber = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdBuild = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.tpgFiles = New System.Windows.Forms.TabPage()
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.clhSize = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.nudChequeNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblCheque = New System.Windows.Forms.Label()
        Me.gbxBankCash = New System.Windows.Forms.GroupBox()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tpgDepartments = New System.Windows.Forms.TabPage()
        Me.lblDepartments = New System.Windows.Forms.Label()
        Me.lvwDepartments = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.chkAllowProfitCenters = New System.Windows.Forms.CheckBox()
        Me.nudOpenBalanceF = New System.Windows.Forms.NumericUpDown()
        Me.lblOpenBalanceF = New System.Windows.Forms.Label()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.lvwLegend = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        Me.ColumnHeader1.Text = "Year"
        Me.ColumnHeader1.Width = 110
        Me.ColumnHeader2.Text = "Account"
        Me.ColumnHeader2.Width = 110
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 110
        Me.ColumnHeader4.Text = "Opening Balance"
        Me.ColumnHeader4.Width = 110
        Me.ColumnHeader5.Text = "Closing Balance"
        Me.ColumnHeader5.Width = 110
        Me.ColumnHeader6.Text = "Department"
        Me.ColumnHeader6.Width = 110
        Me.ColumnHeader7.Text = "Description"
        Me.ColumnHeader7.Width = 110
        Me.ColumnHeader8.Text = "From"
        Me.ColumnHeader8.Width = 110
        Me.ColumnHeader9.Text = "Range"
        Me.ColumnHeader9.Width = 110
        Me.ColumnHeader14.Text = "Type"
        Me.ColumnHeader14.Width = 110
        Me.ColumnHeader10.Text = "File Name"
        Me.ColumnHeader10.Width = 110
        Me.ColumnHeader11.Text = "Modified"
        Me.ColumnHeader11.Width = 110
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 110
        Me.clhSize.Text = "Size"
        Me.clhSize.Width = 110
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 110
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Text = "Add"
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Text = "Extract"
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Text = "Eject"
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Text = "Delete"
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Text = "Encryption"
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Text = "Password:"
        Me.txtFPassword.Name = "txtFPassword"
        Me.btnFEncryption.CheckOnClick = True
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.imgFiles.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgFiles.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgFiles.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.imgFiles.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.infoProvider.ContainerControl = Me
        Me.errorProvider.ContainerControl = Me
        Me.OpenFileDialog1.Multiselect = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(420, 452)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(168, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.Controls.Add(Me.TableLayoutPanel1)
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Size = New System.Drawing.Size(78, 24)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Text = "OK"
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Enabled = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(87, 3)
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 24)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Location = New System.Drawing.Point(290, 455)
        Me.cmdAddAnother.Size = New System.Drawing.Size(120, 24)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.Controls.Add(Me.cmdAddAnother)
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(12, 455)
        Me.cmdPrevious.Size = New System.Drawing.Size(80, 24)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.Visible = False
        Me.Controls.Add(Me.cmdPrevious)
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(98, 455)
        Me.cmdNext.Size = New System.Drawing.Size(80, 24)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Text = "Next"
        Me.cmdNext.Visible = False
        Me.Controls.Add(Me.cmdNext)
        '
        'lblRequired
        '
        Me.lblRequired.Location = New System.Drawing.Point(12, 430)
        Me.lblRequired.Size = New System.Drawing.Size(400, 18)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Text = ""
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.Controls.Add(Me.lblRequired)
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(6, 6)
        Me.TabControl1.Size = New System.Drawing.Size(584, 418)
        Me.TabControl1.Name = "TabControl1"
        Me.Controls.Add(Me.TabControl1)
        '
        'tpgAccount
        '
        Me.tpgAccount.Name = "tpgAccount"
        Me.tpgAccount.Text = "Account"
        Me.TabControl1.TabPages.Add(Me.tpgAccount)
        '
        'tpgReconciliation
        '
        Me.tpgReconciliation.Name = "tpgReconciliation"
        Me.tpgReconciliation.Text = "Reconciliation / Budget"
        Me.TabControl1.TabPages.Add(Me.tpgReconciliation)
        '
        'tpgOptionalFields
        '
        Me.tpgOptionalFields.Name = "tpgOptionalFields"
        Me.tpgOptionalFields.Text = "Optional Fields"
        Me.TabControl1.TabPages.Add(Me.tpgOptionalFields)
        '
        'tpgDepartments
        '
        Me.tpgDepartments.Name = "tpgDepartments"
        Me.tpgDepartments.Text = "Departments"
        Me.TabControl1.TabPages.Add(Me.tpgDepartments)
        '
        'tpgHistorical
        '
        Me.tpgHistorical.Name = "tpgHistorical"
        Me.tpgHistorical.Text = "Historical"
        Me.TabControl1.TabPages.Add(Me.tpgHistorical)
        '
        'tpgSecurity
        '
        Me.tpgSecurity.Name = "tpgSecurity"
        Me.tpgSecurity.Text = "Security"
        Me.TabControl1.TabPages.Add(Me.tpgSecurity)
        '
        'tpgFiles
        '
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Text = "Files"
        Me.TabControl1.TabPages.Add(Me.tpgFiles)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Size = New System.Drawing.Size(110, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Account Number:"
        Me.tpgAccount.Controls.Add(Me.Label1)
        '
        'mskAccountNumber
        '
        Me.mskAccountNumber.Location = New System.Drawing.Point(120, 9)
        Me.mskAccountNumber.Size = New System.Drawing.Size(120, 22)
        Me.mskAccountNumber.Name = "mskAccountNumber"
        Me.mskAccountNumber.Mask = "0000"
        Me.tpgAccount.Controls.Add(Me.mskAccountNumber)
        '
        'nudAcctNumber
        '
        Me.nudAcctNumber.Location = New System.Drawing.Point(120, 9)
        Me.nudAcctNumber.Size = New System.Drawing.Size(120, 22)
        Me.nudAcctNumber.Name = "nudAcctNumber"
        Me.nudAcctNumber.Visible = False
        Me.nudAcctNumber.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.tpgAccount.Controls.Add(Me.nudAcctNumber)
        '
        'lblNumberReq
        '
        Me.lblNumberReq.Location = New System.Drawing.Point(244, 12)
        Me.lblNumberReq.Size = New System.Drawing.Size(12, 16)
        Me.lblNumberReq.Name = "lblNumberReq"
        Me.lblNumberReq.Text = "*"
        Me.lblNumberReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumberReq.Visible = False
        Me.tpgAccount.Controls.Add(Me.lblNumberReq)
        '
        'cmdBuild
        '
        Me.cmdBuild.Location = New System.Drawing.Point(258, 8)
        Me.cmdBuild.Size = New System.Drawing.Size(60, 24)
        Me.cmdBuild.Name = "cmdBuild"
        Me.cmdBuild.Text = "Build"
        Me.cmdBuild.Visible = False
        Me.tpgAccount.Controls.Add(Me.cmdBuild)
        '
        'cmdSegmentAccNoBuild
        '
        Me.cmdSegmentAccNoBuild.Location = New System.Drawing.Point(258, 8)
        Me.cmdSegmentAccNoBuild.Size = New System.Drawing.Size(60, 24)
        Me.cmdSegmentAccNoBuild.Name = "cmdSegmentAccNoBuild"
        Me.cmdSegmentAccNoBuild.Text = "Build"
        Me.tpgAccount.Controls.Add(Me.cmdSegmentAccNoBuild)
        '
        'cmdAddSegmentCodes
        '
        Me.cmdAddSegmentCodes.Location = New System.Drawing.Point(322, 8)
        Me.cmdAddSegmentCodes.Size = New System.Drawing.Size(110, 24)
        Me.cmdAddSegmentCodes.Name = "cmdAddSegmentCodes"
        Me.cmdAddSegmentCodes.Text = "Segment Codes"
        Me.tpgAccount.Controls.Add(Me.cmdAddSegmentCodes)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Size = New System.Drawing.Size(110, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Description:"
        Me.tpgAccount.Controls.Add(Me.Label2)
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(120, 37)
        Me.txtDesc.Size = New System.Drawing.Size(300, 22)
        Me.txtDesc.Name = "txtDesc"
        Me.tpgAccount.Controls.Add(Me.txtDesc)
        '
        'lblDescReq
        '
        Me.lblDescReq.Location = New System.Drawing.Point(424, 40)
        Me.lblDescReq.Size = New System.Drawing.Size(12, 16)
        Me.lblDescReq.Name = "lblDescReq"
        Me.lblDescReq.Text = "*"
        Me.lblDescReq.ForeColor = System.Drawing.Color.Red
        Me.lblDescReq.Visible = False
        Me.tpgAccount.Controls.Add(Me.lblDescReq)
        '
        'chkInactive
        '
        Me.chkInactive.Location = New System.Drawing.Point(440, 38)
        Me.chkInactive.Size = New System.Drawing.Size(100, 20)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Text = "Inactive"
        Me.tpgAccount.Controls.Add(Me.chkInactive)
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 66)
        Me.GroupBox2.Size = New System.Drawing.Size(200, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Account Type"
        Me.tpgAccount.Controls.Add(Me.GroupBox2)
        '
        'optFull
        '
        Me.optFull.Location = New System.Drawing.Point(10, 18)
        Me.optFull.Size = New System.Drawing.Size(180, 20)
        Me.optFull.Name = "optFull"
        Me.optFull.Text = "Full Account (G)"
        Me.GroupBox2.Controls.Add(Me.optFull)
        '
        'optSubAcct
        '
        Me.optSubAcct.Location = New System.Drawing.Point(10, 41)
        Me.optSubAcct.Size = New System.Drawing.Size(180, 20)
        Me.optSubAcct.Name = "optSubAcct"
        Me.optSubAcct.Text = "Sub Account (A)"
        Me.GroupBox2.Controls.Add(Me.optSubAcct)
        '
        'optSubTotal
        '
        Me.optSubTotal.Location = New System.Drawing.Point(10, 64)
        Me.optSubTotal.Size = New System.Drawing.Size(180, 20)
        Me.optSubTotal.Name = "optSubTotal"
        Me.optSubTotal.Text = "Subtotal (S)"
        Me.GroupBox2.Controls.Add(Me.optSubTotal)
        '
        'optGroupHead
        '
        Me.optGroupHead.Location = New System.Drawing.Point(10, 87)
        Me.optGroupHead.Size = New System.Drawing.Size(180, 20)
        Me.optGroupHead.Name = "optGroupHead"
        Me.optGroupHead.Text = "Group Heading (H)"
        Me.GroupBox2.Controls.Add(Me.optGroupHead)
        '
        'optGroupTotal
        '
        Me.optGroupTotal.Location = New System.Drawing.Point(10, 110)
        Me.optGroupTotal.Size = New System.Drawing.Size(180, 20)
        Me.optGroupTotal.Name = "optGroupTotal"
        Me.optGroupTotal.Text = "Group Total (T)"
        Me.GroupBox2.Controls.Add(Me.optGroupTotal)
        '
        'lblAccTypeReq
        '
        Me.lblAccTypeReq.Location = New System.Drawing.Point(210, 70)
        Me.lblAccTypeReq.Size = New System.Drawing.Size(12, 16)
        Me.lblAccTypeReq.Name = "lblAccTypeReq"
        Me.lblAccTypeReq.Text = "*"
        Me.lblAccTypeReq.ForeColor = System.Drawing.Color.Red
        Me.lblAccTypeReq.Visible = False
        Me.tpgAccount.Controls.Add(Me.lblAccTypeReq)
        '
        'lblAccountClass
        '
        Me.lblAccountClass.Location = New System.Drawing.Point(226, 70)
        Me.lblAccountClass.Size = New System.Drawing.Size(100, 18)
        Me.lblAccountClass.Name = "lblAccountClass"
        Me.lblAccountClass.Text = "Account Class:"
        Me.tpgAccount.Controls.Add(Me.lblAccountClass)
        '
        'cboClassAsset
        '
        Me.cboClassAsset.Location = New System.Drawing.Point(330, 67)
        Me.cboClassAsset.Size = New System.Drawing.Size(220, 22)
        Me.cboClassAsset.Name = "cboClassAsset"
        Me.cboClassAsset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassAsset.Visible = False
        Me.tpgAccount.Controls.Add(Me.cboClassAsset)
        '
        'cboClassLiab
        '
        Me.cboClassLiab.Location = New System.Drawing.Point(330, 67)
        Me.cboClassLiab.Size = New System.Drawing.Size(220, 22)
        Me.cboClassLiab.Name = "cboClassLiab"
        Me.cboClassLiab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassLiab.Visible = False
        Me.tpgAccount.Controls.Add(Me.cboClassLiab)
        '
        'cboClassEquit
        '
        Me.cboClassEquit.Location = New System.Drawing.Point(330, 67)
        Me.cboClassEquit.Size = New System.Drawing.Size(220, 22)
        Me.cboClassEquit.Name = "cboClassEquit"
        Me.cboClassEquit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassEquit.Visible = False
        Me.tpgAccount.Controls.Add(Me.cboClassEquit)
        '
        'cboClassRev
        '
        Me.cboClassRev.Location = New System.Drawing.Point(330, 67)
        Me.cboClassRev.Size = New System.Drawing.Size(220, 22)
        Me.cboClassRev.Name = "cboClassRev"
        Me.cboClassRev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassRev.Visible = False
        Me.tpgAccount.Controls.Add(Me.cboClassRev)
        '
        'cboClassExp
        '
        Me.cboClassExp.Location = New System.Drawing.Point(330, 67)
        Me.cboClassExp.Size = New System.Drawing.Size(220, 22)
        Me.cboClassExp.Name = "cboClassExp"
        Me.cboClassExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassExp.Visible = False
        Me.tpgAccount.Controls.Add(Me.cboClassExp)
        '
        'lblAccClassReq
        '
        Me.lblAccClassReq.Location = New System.Drawing.Point(554, 70)
        Me.lblAccClassReq.Size = New System.Drawing.Size(12, 16)
        Me.lblAccClassReq.Name = "lblAccClassReq"
        Me.lblAccClassReq.Text = "*"
        Me.lblAccClassReq.ForeColor = System.Drawing.Color.Red
        Me.lblAccClassReq.Visible = False
        Me.tpgAccount.Controls.Add(Me.lblAccClassReq)
        '
        'lblOpenBalance
        '
        Me.lblOpenBalance.Location = New System.Drawing.Point(226, 100)
        Me.lblOpenBalance.Size = New System.Drawing.Size(160, 18)
        Me.lblOpenBalance.Name = "lblOpenBalance"
        Me.lblOpenBalance.Text = "Opening Balance:"
        Me.tpgAccount.Controls.Add(Me.lblOpenBalance)
        '
        'nudOpenBalanceHome
        '
        Me.nudOpenBalanceHome.Location = New System.Drawing.Point(390, 97)
        Me.nudOpenBalanceHome.Size = New System.Drawing.Size(160, 22)
        Me.nudOpenBalanceHome.Name = "nudOpenBalanceHome"
        Me.nudOpenBalanceHome.DecimalPlaces = 2
        Me.nudOpenBalanceHome.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudOpenBalanceHome.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.tpgAccount.Controls.Add(Me.nudOpenBalanceHome)
        '
        'lblOpenBalanceF
        '
        Me.lblOpenBalanceF.Location = New System.Drawing.Point(226, 126)
        Me.lblOpenBalanceF.Size = New System.Drawing.Size(160, 18)
        Me.lblOpenBalanceF.Name = "lblOpenBalanceF"
        Me.lblOpenBalanceF.Text = "Opening Balance:"
        Me.tpgAccount.Controls.Add(Me.lblOpenBalanceF)
        '
        'nudOpenBalanceF
        '
        Me.nudOpenBalanceF.Location = New System.Drawing.Point(390, 123)
        Me.nudOpenBalanceF.Size = New System.Drawing.Size(160, 22)
        Me.nudOpenBalanceF.Name = "nudOpenBalanceF"
        Me.nudOpenBalanceF.DecimalPlaces = 2
        Me.nudOpenBalanceF.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudOpenBalanceF.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.tpgAccount.Controls.Add(Me.nudOpenBalanceF)
        '
        'chkAllowProfitCenters
        '
        Me.chkAllowProfitCenters.Location = New System.Drawing.Point(226, 152)
        Me.chkAllowProfitCenters.Size = New System.Drawing.Size(220, 20)
        Me.chkAllowProfitCenters.Name = "chkAllowProfitCenters"
        Me.chkAllowProfitCenters.Text = "Allow Profit Centres"
        Me.tpgAccount.Controls.Add(Me.chkAllowProfitCenters)
        '
        'gbxBankCash
        '
        Me.gbxBankCash.Location = New System.Drawing.Point(8, 212)
        Me.gbxBankCash.Size = New System.Drawing.Size(300, 80)
        Me.gbxBankCash.Name = "gbxBankCash"
        Me.gbxBankCash.Text = "Bank / Cash"
        Me.tpgAccount.Controls.Add(Me.gbxBankCash)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 22)
        Me.Label13.Size = New System.Drawing.Size(80, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Currency:"
        Me.gbxBankCash.Controls.Add(Me.Label13)
        '
        'cboCurrency
        '
        Me.cboCurrency.Location = New System.Drawing.Point(110, 19)
        Me.cboCurrency.Size = New System.Drawing.Size(180, 22)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.gbxBankCash.Controls.Add(Me.cboCurrency)
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(110, 19)
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(180, 22)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Visible = False
        Me.gbxBankCash.Controls.Add(Me.cboCurrencyCodes)
        '
        'lblCheque
        '
        Me.lblCheque.Location = New System.Drawing.Point(8, 50)
        Me.lblCheque.Size = New System.Drawing.Size(100, 18)
        Me.lblCheque.Name = "lblCheque"
        Me.lblCheque.Text = "Next Cheque Number:"
        Me.gbxBankCash.Controls.Add(Me.lblCheque)
        '
        'nudChequeNumber
        '
        Me.nudChequeNumber.Location = New System.Drawing.Point(110, 47)
        Me.nudChequeNumber.Size = New System.Drawing.Size(120, 22)
        Me.nudChequeNumber.Name = "nudChequeNumber"
        Me.nudChequeNumber.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.gbxBankCash.Controls.Add(Me.nudChequeNumber)
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(316, 212)
        Me.GroupBox3.Size = New System.Drawing.Size(256, 170)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "Account Legend"
        Me.tpgAccount.Controls.Add(Me.GroupBox3)
        '
        'lvwLegend
        '
        Me.lvwLegend.Location = New System.Drawing.Point(6, 18)
        Me.lvwLegend.Size = New System.Drawing.Size(244, 146)
        Me.lvwLegend.Name = "lvwLegend"
        Me.lvwLegend.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader14})
        Me.lvwLegend.View = System.Windows.Forms.View.Details
        Me.lvwLegend.FullRowSelect = True
        Me.GroupBox3.Controls.Add(Me.lvwLegend)
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 300)
        Me.Label17.Size = New System.Drawing.Size(300, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Headings and totals carry no balances."
        Me.Label17.Visible = False
        Me.tpgAccount.Controls.Add(Me.Label17)
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 330)
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.tpgAccount.Controls.Add(Me.PictureBox1)
        '
        'pnlRecon
        '
        Me.pnlRecon.Location = New System.Drawing.Point(4, 4)
        Me.pnlRecon.Size = New System.Drawing.Size(568, 120)
        Me.pnlRecon.Name = "pnlRecon"
        Me.tpgReconciliation.Controls.Add(Me.pnlRecon)
        '
        'chkRecon
        '
        Me.chkRecon.Location = New System.Drawing.Point(4, 4)
        Me.chkRecon.Size = New System.Drawing.Size(300, 20)
        Me.chkRecon.Name = "chkRecon"
        Me.chkRecon.Text = "Reconcile this account"
        Me.pnlRecon.Controls.Add(Me.chkRecon)
        '
        'pnlReconInner
        '
        Me.pnlReconInner.Location = New System.Drawing.Point(4, 28)
        Me.pnlReconInner.Size = New System.Drawing.Size(560, 88)
        Me.pnlReconInner.Name = "pnlReconInner"
        Me.pnlRecon.Controls.Add(Me.pnlReconInner)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 8)
        Me.Label10.Size = New System.Drawing.Size(110, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Interest Income:"
        Me.pnlReconInner.Controls.Add(Me.Label10)
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(118, 5)
        Me.txtAcct1.Size = New System.Drawing.Size(90, 22)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.pnlReconInner.Controls.Add(Me.txtAcct1)
        '
        'cmdFind1
        '
        Me.cmdFind1.Location = New System.Drawing.Point(212, 4)
        Me.cmdFind1.Size = New System.Drawing.Size(30, 24)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Text = "..."
        Me.pnlReconInner.Controls.Add(Me.cmdFind1)
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(246, 5)
        Me.txtDesc1.Size = New System.Drawing.Size(280, 22)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.pnlReconInner.Controls.Add(Me.txtDesc1)
        '
        'lblReconReq1
        '
        Me.lblReconReq1.Location = New System.Drawing.Point(530, 8)
        Me.lblReconReq1.Size = New System.Drawing.Size(12, 16)
        Me.lblReconReq1.Name = "lblReconReq1"
        Me.lblReconReq1.Text = "*"
        Me.lblReconReq1.ForeColor = System.Drawing.Color.Red
        Me.lblReconReq1.Visible = False
        Me.pnlReconInner.Controls.Add(Me.lblReconReq1)
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 40)
        Me.Label11.Size = New System.Drawing.Size(110, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Interest Expense:"
        Me.pnlReconInner.Controls.Add(Me.Label11)
        '
        'txtAcct2
        '
        Me.txtAcct2.Location = New System.Drawing.Point(118, 37)
        Me.txtAcct2.Size = New System.Drawing.Size(90, 22)
        Me.txtAcct2.Name = "txtAcct2"
        Me.txtAcct2.ReadOnly = True
        Me.pnlReconInner.Controls.Add(Me.txtAcct2)
        '
        'cmdFind2
        '
        Me.cmdFind2.Location = New System.Drawing.Point(212, 36)
        Me.cmdFind2.Size = New System.Drawing.Size(30, 24)
        Me.cmdFind2.Name = "cmdFind2"
        Me.cmdFind2.Text = "..."
        Me.pnlReconInner.Controls.Add(Me.cmdFind2)
        '
        'txtDesc2
        '
        Me.txtDesc2.Location = New System.Drawing.Point(246, 37)
        Me.txtDesc2.Size = New System.Drawing.Size(280, 22)
        Me.txtDesc2.Name = "txtDesc2"
        Me.txtDesc2.ReadOnly = True
        Me.pnlReconInner.Controls.Add(Me.txtDesc2)
        '
        'lblReconReq2
        '
        Me.lblReconReq2.Location = New System.Drawing.Point(530, 40)
        Me.lblReconReq2.Size = New System.Drawing.Size(12, 16)
        Me.lblReconReq2.Name = "lblReconReq2"
        Me.lblReconReq2.Text = "*"
        Me.lblReconReq2.ForeColor = System.Drawing.Color.Red
        Me.lblReconReq2.Visible = False
        Me.pnlReconInner.Controls.Add(Me.lblReconReq2)
        '
        'pnlReconDisable
        '
        Me.pnlReconDisable.Location = New System.Drawing.Point(4, 28)
        Me.pnlReconDisable.Size = New System.Drawing.Size(560, 88)
        Me.pnlReconDisable.Name = "pnlReconDisable"
        Me.pnlReconDisable.Visible = False
        Me.pnlRecon.Controls.Add(Me.pnlReconDisable)
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(4, 8)
        Me.Label22.Size = New System.Drawing.Size(400, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Reconciliation is not available for this account."
        Me.pnlReconDisable.Controls.Add(Me.Label22)
        '
        'pnlBudget
        '
        Me.pnlBudget.Location = New System.Drawing.Point(4, 128)
        Me.pnlBudget.Size = New System.Drawing.Size(568, 250)
        Me.pnlBudget.Name = "pnlBudget"
        Me.tpgReconciliation.Controls.Add(Me.pnlBudget)
        '
        'chkBudget
        '
        Me.chkBudget.Location = New System.Drawing.Point(4, 4)
        Me.chkBudget.Size = New System.Drawing.Size(200, 20)
        Me.chkBudget.Name = "chkBudget"
        Me.chkBudget.Text = "Budget this account"
        Me.pnlBudget.Controls.Add(Me.chkBudget)
        '
        'lblBudgetReq
        '
        Me.lblBudgetReq.Location = New System.Drawing.Point(210, 6)
        Me.lblBudgetReq.Size = New System.Drawing.Size(12, 16)
        Me.lblBudgetReq.Name = "lblBudgetReq"
        Me.lblBudgetReq.Text = "*"
        Me.lblBudgetReq.ForeColor = System.Drawing.Color.Red
        Me.lblBudgetReq.Visible = False
        Me.pnlBudget.Controls.Add(Me.lblBudgetReq)
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(230, 6)
        Me.Label23.Size = New System.Drawing.Size(300, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = ""
        Me.pnlBudget.Controls.Add(Me.Label23)
        '
        'pnlBudgetInner
        '
        Me.pnlBudgetInner.Location = New System.Drawing.Point(4, 28)
        Me.pnlBudgetInner.Size = New System.Drawing.Size(560, 218)
        Me.pnlBudgetInner.Name = "pnlBudgetInner"
        Me.pnlBudget.Controls.Add(Me.pnlBudgetInner)
        '
        'lblBudget1
        '
        Me.lblBudget1.Location = New System.Drawing.Point(4, 6)
        Me.lblBudget1.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget1.Name = "lblBudget1"
        Me.lblBudget1.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget1)
        '
        'nudBudget1
        '
        Me.nudBudget1.Location = New System.Drawing.Point(108, 3)
        Me.nudBudget1.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget1.Name = "nudBudget1"
        Me.nudBudget1.DecimalPlaces = 2
        Me.nudBudget1.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget1.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget1)
        '
        'lblBudget2
        '
        Me.lblBudget2.Location = New System.Drawing.Point(4, 36)
        Me.lblBudget2.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget2.Name = "lblBudget2"
        Me.lblBudget2.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget2)
        '
        'nudBudget2
        '
        Me.nudBudget2.Location = New System.Drawing.Point(108, 33)
        Me.nudBudget2.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget2.Name = "nudBudget2"
        Me.nudBudget2.DecimalPlaces = 2
        Me.nudBudget2.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget2.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget2)
        '
        'lblBudget3
        '
        Me.lblBudget3.Location = New System.Drawing.Point(4, 66)
        Me.lblBudget3.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget3.Name = "lblBudget3"
        Me.lblBudget3.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget3)
        '
        'nudBudget3
        '
        Me.nudBudget3.Location = New System.Drawing.Point(108, 63)
        Me.nudBudget3.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget3.Name = "nudBudget3"
        Me.nudBudget3.DecimalPlaces = 2
        Me.nudBudget3.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget3.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget3)
        '
        'lblBudget4
        '
        Me.lblBudget4.Location = New System.Drawing.Point(4, 96)
        Me.lblBudget4.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget4.Name = "lblBudget4"
        Me.lblBudget4.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget4)
        '
        'nudBudget4
        '
        Me.nudBudget4.Location = New System.Drawing.Point(108, 93)
        Me.nudBudget4.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget4.Name = "nudBudget4"
        Me.nudBudget4.DecimalPlaces = 2
        Me.nudBudget4.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget4.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget4)
        '
        'lblBudget5
        '
        Me.lblBudget5.Location = New System.Drawing.Point(4, 126)
        Me.lblBudget5.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget5.Name = "lblBudget5"
        Me.lblBudget5.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget5)
        '
        'nudBudget5
        '
        Me.nudBudget5.Location = New System.Drawing.Point(108, 123)
        Me.nudBudget5.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget5.Name = "nudBudget5"
        Me.nudBudget5.DecimalPlaces = 2
        Me.nudBudget5.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget5.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget5)
        '
        'lblBudget6
        '
        Me.lblBudget6.Location = New System.Drawing.Point(4, 156)
        Me.lblBudget6.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget6.Name = "lblBudget6"
        Me.lblBudget6.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget6)
        '
        'nudBudget6
        '
        Me.nudBudget6.Location = New System.Drawing.Point(108, 153)
        Me.nudBudget6.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget6.Name = "nudBudget6"
        Me.nudBudget6.DecimalPlaces = 2
        Me.nudBudget6.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget6.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget6)
        '
        'lblBudget7
        '
        Me.lblBudget7.Location = New System.Drawing.Point(284, 6)
        Me.lblBudget7.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget7.Name = "lblBudget7"
        Me.lblBudget7.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget7)
        '
        'nudBudget7
        '
        Me.nudBudget7.Location = New System.Drawing.Point(388, 3)
        Me.nudBudget7.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget7.Name = "nudBudget7"
        Me.nudBudget7.DecimalPlaces = 2
        Me.nudBudget7.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget7.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget7)
        '
        'lblBudget8
        '
        Me.lblBudget8.Location = New System.Drawing.Point(284, 36)
        Me.lblBudget8.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget8.Name = "lblBudget8"
        Me.lblBudget8.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget8)
        '
        'nudBudget8
        '
        Me.nudBudget8.Location = New System.Drawing.Point(388, 33)
        Me.nudBudget8.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget8.Name = "nudBudget8"
        Me.nudBudget8.DecimalPlaces = 2
        Me.nudBudget8.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget8.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget8)
        '
        'lblBudget9
        '
        Me.lblBudget9.Location = New System.Drawing.Point(284, 66)
        Me.lblBudget9.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget9.Name = "lblBudget9"
        Me.lblBudget9.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget9)
        '
        'nudBudget9
        '
        Me.nudBudget9.Location = New System.Drawing.Point(388, 63)
        Me.nudBudget9.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget9.Name = "nudBudget9"
        Me.nudBudget9.DecimalPlaces = 2
        Me.nudBudget9.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget9.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget9)
        '
        'lblBudget10
        '
        Me.lblBudget10.Location = New System.Drawing.Point(284, 96)
        Me.lblBudget10.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget10.Name = "lblBudget10"
        Me.lblBudget10.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget10)
        '
        'nudBudget10
        '
        Me.nudBudget10.Location = New System.Drawing.Point(388, 93)
        Me.nudBudget10.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget10.Name = "nudBudget10"
        Me.nudBudget10.DecimalPlaces = 2
        Me.nudBudget10.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget10.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget10)
        '
        'lblBudget11
        '
        Me.lblBudget11.Location = New System.Drawing.Point(284, 126)
        Me.lblBudget11.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget11.Name = "lblBudget11"
        Me.lblBudget11.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget11)
        '
        'nudBudget11
        '
        Me.nudBudget11.Location = New System.Drawing.Point(388, 123)
        Me.nudBudget11.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget11.Name = "nudBudget11"
        Me.nudBudget11.DecimalPlaces = 2
        Me.nudBudget11.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget11.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget11)
        '
        'lblBudget12
        '
        Me.lblBudget12.Location = New System.Drawing.Point(284, 156)
        Me.lblBudget12.Size = New System.Drawing.Size(100, 18)
        Me.lblBudget12.Name = "lblBudget12"
        Me.lblBudget12.Text = ""
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget12)
        '
        'nudBudget12
        '
        Me.nudBudget12.Location = New System.Drawing.Point(388, 153)
        Me.nudBudget12.Size = New System.Drawing.Size(150, 22)
        Me.nudBudget12.Name = "nudBudget12"
        Me.nudBudget12.DecimalPlaces = 2
        Me.nudBudget12.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudBudget12.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget12)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(4, 190)
        Me.Label9.Size = New System.Drawing.Size(100, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Total:"
        Me.pnlBudgetInner.Controls.Add(Me.Label9)
        '
        'nudTotalBudget
        '
        Me.nudTotalBudget.Location = New System.Drawing.Point(108, 187)
        Me.nudTotalBudget.Size = New System.Drawing.Size(150, 22)
        Me.nudTotalBudget.Name = "nudTotalBudget"
        Me.nudTotalBudget.DecimalPlaces = 2
        Me.nudTotalBudget.Maximum = New Decimal(New Integer() {-727379969, 232, 0, 0})
        Me.nudTotalBudget.Minimum = New Decimal(New Integer() {-727379969, 232, 0, -2147483648})
        Me.pnlBudgetInner.Controls.Add(Me.nudTotalBudget)
        '
        'cmdAllocate
        '
        Me.cmdAllocate.Location = New System.Drawing.Point(264, 186)
        Me.cmdAllocate.Size = New System.Drawing.Size(100, 24)
        Me.cmdAllocate.Name = "cmdAllocate"
        Me.cmdAllocate.Text = "Allocate"
        Me.pnlBudgetInner.Controls.Add(Me.cmdAllocate)
        '
        'lblField1
        '
        Me.lblField1.Location = New System.Drawing.Point(8, 12)
        Me.lblField1.Size = New System.Drawing.Size(140, 18)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Text = "Field 1:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField1)
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(150, 9)
        Me.txtField1.Size = New System.Drawing.Size(300, 22)
        Me.txtField1.Name = "txtField1"
        Me.tpgOptionalFields.Controls.Add(Me.txtField1)
        '
        'lblField2
        '
        Me.lblField2.Location = New System.Drawing.Point(8, 42)
        Me.lblField2.Size = New System.Drawing.Size(140, 18)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Text = "Field 2:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField2)
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(150, 39)
        Me.txtField2.Size = New System.Drawing.Size(300, 22)
        Me.txtField2.Name = "txtField2"
        Me.tpgOptionalFields.Controls.Add(Me.txtField2)
        '
        'lblField3
        '
        Me.lblField3.Location = New System.Drawing.Point(8, 72)
        Me.lblField3.Size = New System.Drawing.Size(140, 18)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Text = "Field 3:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField3)
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(150, 69)
        Me.txtField3.Size = New System.Drawing.Size(300, 22)
        Me.txtField3.Name = "txtField3"
        Me.tpgOptionalFields.Controls.Add(Me.txtField3)
        '
        'lblField4
        '
        Me.lblField4.Location = New System.Drawing.Point(8, 102)
        Me.lblField4.Size = New System.Drawing.Size(140, 18)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Text = "Field 4:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField4)
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(150, 99)
        Me.txtField4.Size = New System.Drawing.Size(300, 22)
        Me.txtField4.Name = "txtField4"
        Me.tpgOptionalFields.Controls.Add(Me.txtField4)
        '
        'lblField5
        '
        Me.lblField5.Location = New System.Drawing.Point(8, 132)
        Me.lblField5.Size = New System.Drawing.Size(140, 18)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Text = "Field 5:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField5)
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(150, 129)
        Me.txtField5.Size = New System.Drawing.Size(300, 22)
        Me.txtField5.Name = "txtField5"
        Me.tpgOptionalFields.Controls.Add(Me.txtField5)
        '
        'lblField6
        '
        Me.lblField6.Location = New System.Drawing.Point(8, 162)
        Me.lblField6.Size = New System.Drawing.Size(140, 18)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Text = "Field 6:"
        Me.tpgOptionalFields.Controls.Add(Me.lblField6)
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(150, 159)
        Me.txtField6.Size = New System.Drawing.Size(300, 22)
        Me.txtField6.Name = "txtField6"
        Me.tpgOptionalFields.Controls.Add(Me.txtField6)
        '
        'pnlOptFieldsDisable
        '
        Me.pnlOptFieldsDisable.Location = New System.Drawing.Point(0, 0)
        Me.pnlOptFieldsDisable.Size = New System.Drawing.Size(576, 390)
        Me.pnlOptFieldsDisable.Name = "pnlOptFieldsDisable"
        Me.pnlOptFieldsDisable.Visible = False
        Me.tpgOptionalFields.Controls.Add(Me.pnlOptFieldsDisable)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 12)
        Me.Label4.Size = New System.Drawing.Size(400, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Optional fields are not available for this account."
        Me.pnlOptFieldsDisable.Controls.Add(Me.Label4)
        '
        'lblDepartments
        '
        Me.lblDepartments.Location = New System.Drawing.Point(8, 8)
        Me.lblDepartments.Size = New System.Drawing.Size(300, 18)
        Me.lblDepartments.Name = "lblDepartments"
        Me.lblDepartments.Text = "Departments this account is used in:"
        Me.tpgDepartments.Controls.Add(Me.lblDepartments)
        '
        'lvwDepartments
        '
        Me.lvwDepartments.Location = New System.Drawing.Point(8, 30)
        Me.lvwDepartments.Size = New System.Drawing.Size(560, 340)
        Me.lvwDepartments.Name = "lvwDepartments"
        Me.lvwDepartments.CheckBoxes = True
        Me.lvwDepartments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvwDepartments.View = System.Windows.Forms.View.Details
        Me.tpgDepartments.Controls.Add(Me.lvwDepartments)
        '
        'lvwHistory
        '
        Me.lvwHistory.Location = New System.Drawing.Point(8, 8)
        Me.lvwHistory.Size = New System.Drawing.Size(560, 360)
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        Me.tpgHistorical.Controls.Add(Me.lvwHistory)
        '
        'chkEnableSecurity
        '
        Me.chkEnableSecurity.Location = New System.Drawing.Point(8, 8)
        Me.chkEnableSecurity.Size = New System.Drawing.Size(300, 20)
        Me.chkEnableSecurity.Name = "chkEnableSecurity"
        Me.chkEnableSecurity.Text = "Enable security on this account"
        Me.tpgSecurity.Controls.Add(Me.chkEnableSecurity)
        '
        'lblSecurityReq
        '
        Me.lblSecurityReq.Location = New System.Drawing.Point(310, 10)
        Me.lblSecurityReq.Size = New System.Drawing.Size(12, 16)
        Me.lblSecurityReq.Name = "lblSecurityReq"
        Me.lblSecurityReq.Text = "*"
        Me.lblSecurityReq.ForeColor = System.Drawing.Color.Red
        Me.lblSecurityReq.Visible = False
        Me.tpgSecurity.Controls.Add(Me.lblSecurityReq)
        '
        'lblAllowed
        '
        Me.lblAllowed.Location = New System.Drawing.Point(8, 36)
        Me.lblAllowed.Size = New System.Drawing.Size(200, 18)
        Me.lblAllowed.Name = "lblAllowed"
        Me.lblAllowed.Text = "Allowed:"
        Me.tpgSecurity.Controls.Add(Me.lblAllowed)
        '
        'lstAllowed
        '
        Me.lstAllowed.Location = New System.Drawing.Point(8, 56)
        Me.lstAllowed.Size = New System.Drawing.Size(220, 300)
        Me.lstAllowed.Name = "lstAllowed"
        Me.tpgSecurity.Controls.Add(Me.lstAllowed)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(236, 90)
        Me.cmdAdd.Size = New System.Drawing.Size(100, 24)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Text = "<"
        Me.tpgSecurity.Controls.Add(Me.cmdAdd)
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Location = New System.Drawing.Point(236, 120)
        Me.cmdAddAll.Size = New System.Drawing.Size(100, 24)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Text = "<<"
        Me.tpgSecurity.Controls.Add(Me.cmdAddAll)
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(236, 150)
        Me.cmdRemove.Size = New System.Drawing.Size(100, 24)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Text = ">"
        Me.tpgSecurity.Controls.Add(Me.cmdRemove)
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.Location = New System.Drawing.Point(236, 180)
        Me.cmdRemoveAll.Size = New System.Drawing.Size(100, 24)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Text = ">>"
        Me.tpgSecurity.Controls.Add(Me.cmdRemoveAll)
        '
        'lblNoAccess
        '
        Me.lblNoAccess.Location = New System.Drawing.Point(344, 36)
        Me.lblNoAccess.Size = New System.Drawing.Size(200, 18)
        Me.lblNoAccess.Name = "lblNoAccess"
        Me.lblNoAccess.Text = "No Access:"
        Me.tpgSecurity.Controls.Add(Me.lblNoAccess)
        '
        'lstNoAccess
        '
        Me.lstNoAccess.Location = New System.Drawing.Point(344, 56)
        Me.lstNoAccess.Size = New System.Drawing.Size(220, 300)
        Me.lstNoAccess.Name = "lstNoAccess"
        Me.tpgSecurity.Controls.Add(Me.lstNoAccess)
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 360)
        Me.Label14.Size = New System.Drawing.Size(400, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = ""
        Me.tpgSecurity.Controls.Add(Me.Label14)
        '
        'pnlSecurityDisable
        '
        Me.pnlSecurityDisable.Location = New System.Drawing.Point(0, 0)
        Me.pnlSecurityDisable.Size = New System.Drawing.Size(576, 390)
        Me.pnlSecurityDisable.Name = "pnlSecurityDisable"
        Me.pnlSecurityDisable.Visible = False
        Me.tpgSecurity.Controls.Add(Me.pnlSecurityDisable)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 12)
        Me.Label15.Size = New System.Drawing.Size(400, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Security is not available for this account."
        Me.pnlSecurityDisable.Controls.Add(Me.Label15)
        '
        'tbarFiles
        '
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        '
        'lvwFiles
        '
        Me.lvwFiles.Location = New System.Drawing.Point(0, 28)
        Me.lvwFiles.Size = New System.Drawing.Size(576, 360)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        '
        'frmAccount
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(596, 488)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
