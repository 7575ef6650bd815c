Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvSerialNumberType))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.gbSerialType = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudMaximum = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudMinimum = New System.Windows.Forms.NumericUpDown()
        Me.gbPrint = New System.Windows.Forms.GroupBox()
        Me.optPrintYes = New System.Windows.Forms.RadioButton()
        Me.optPrintNo = New System.Windows.Forms.RadioButton()
        Me.gbMethod = New System.Windows.Forms.GroupBox()
        Me.optReceiving = New System.Windows.Forms.RadioButton()
        Me.lblIssue = New System.Windows.Forms.Label()
        Me.lblReceiving = New System.Windows.Forms.Label()
        Me.optIssue = New System.Windows.Forms.RadioButton()
        Me.gbAttribute = New System.Windows.Forms.GroupBox()
        Me.cboAutoCreateLotNoFormat = New System.Windows.Forms.ComboBox()
        Me.cboFormat = New System.Windows.Forms.ComboBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.gbType = New System.Windows.Forms.GroupBox()
        Me.optSerial = New System.Windows.Forms.RadioButton()
        Me.optLot = New System.Windows.Forms.RadioButton()
        Me.gbExpiryDate = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.daysExpire = New System.Windows.Forms.NumericUpDown()
        Me.optTrackYes = New System.Windows.Forms.RadioButton()
        Me.optTrackNo = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.gbLotExpired = New System.Windows.Forms.GroupBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.optAuthTRBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthTRWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthTRAllow = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optAuthASBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthASWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthASAllow = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optAuthADBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthADWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthADAllow = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optAuthCNBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthCNWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthCNAllow = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optAuthSIBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthSIWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthSIAllow = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.optAuthDABlock = New System.Windows.Forms.RadioButton()
        Me.optAuthDAWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthDAAllow = New System.Windows.Forms.RadioButton()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optAuthDNBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthDNWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthDNAllow = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optAuthPIBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthPIWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthPIAllow = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optAuthGRVBlock = New System.Windows.Forms.RadioButton()
        Me.optAuthGRVWarn = New System.Windows.Forms.RadioButton()
        Me.optAuthGRVAllow = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbBCMatched = New System.Windows.Forms.GroupBox()
        Me.pnlBCBreakdown = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optBCPipe = New System.Windows.Forms.RadioButton()
        Me.optBCSpace = New System.Windows.Forms.RadioButton()
        Me.chkBCEnable5 = New System.Windows.Forms.CheckBox()
        Me.gbBCEnabled5 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.nudBCEndPos5 = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.nudBCStartPos5 = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboBCSelection5 = New System.Windows.Forms.ComboBox()
        Me.chkBCEnable4 = New System.Windows.Forms.CheckBox()
        Me.gbBCEnabled4 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nudBCEndPos4 = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nudBCStartPos4 = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboBCSelection4 = New System.Windows.Forms.ComboBox()
        Me.chkBCEnable3 = New System.Windows.Forms.CheckBox()
        Me.gbBCEnabled3 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudBCEndPos3 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudBCStartPos3 = New System.Windows.Forms.NumericUpDown()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboBCSelection3 = New System.Windows.Forms.ComboBox()
        Me.chkBCEnable2 = New System.Windows.Forms.CheckBox()
        Me.gbBCEnabled2 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudBCEndPos2 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.nudBCStartPos2 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboBCSelection2 = New System.Windows.Forms.ComboBox()
        Me.chkBCEnable1 = New System.Windows.Forms.CheckBox()
        Me.lblBCFlagChars = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.txtBCFlag = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.gbBCEnabled1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudBCEndPos1 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.nudBCStartPos1 = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboBCSelection1 = New System.Windows.Forms.ComboBox()
        Me.pnlBCEnable = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.chkBCEnabled = New System.Windows.Forms.CheckBox()
        Me.gbDimensions = New System.Windows.Forms.GroupBox()
        Me.cboDimensionProfile = New System.Windows.Forms.ComboBox()
        Me.chkDPSingleSN = New System.Windows.Forms.CheckBox()
        Me.gbAutoCreateLotNo = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.numNextLotNumber = New System.Windows.Forms.NumericUpDown()
        Me.optAutoCreateLotNoNo = New System.Windows.Forms.RadioButton()
        Me.optAutoCreateLotNoYes = New System.Windows.Forms.RadioButton()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSerialType.SuspendLayout()
        CType(Me.nudMaximum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMinimum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPrint.SuspendLayout()
        Me.gbMethod.SuspendLayout()
        Me.gbAttribute.SuspendLayout()
        Me.gbType.SuspendLayout()
        Me.gbExpiryDate.SuspendLayout()
        CType(Me.daysExpire, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLotExpired.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbBCMatched.SuspendLayout()
        Me.pnlBCBreakdown.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbBCEnabled5.SuspendLayout()
        CType(Me.nudBCEndPos5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBCStartPos5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBCEnabled4.SuspendLayout()
        CType(Me.nudBCEndPos4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBCStartPos4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBCEnabled3.SuspendLayout()
        CType(Me.nudBCEndPos3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBCStartPos3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBCEnabled2.SuspendLayout()
        CType(Me.nudBCEndPos2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBCStartPos2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbBCEnabled1.SuspendLayout()
        CType(Me.nudBCEndPos1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBCStartPos1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBCEnable.SuspendLayout()
        Me.gbDimensions.SuspendLayout()
        Me.gbAutoCreateLotNo.SuspendLayout()
        CType(Me.numNextLotNumber, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(788, 641)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 12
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
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(155, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 26)
        Me.txtDesc.TabIndex = 1
        '
        'txtType
        '
        Me.txtType.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtType.Location = New System.Drawing.Point(155, 13)
        Me.txtType.MaxLength = 20
        Me.txtType.Name = "txtType"
        Me.txtType.Size = New System.Drawing.Size(154, 26)
        Me.txtType.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(81, 19)
        Me.lblDesc.TabIndex = 14
        Me.lblDesc.Text = "Description:"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(79, 16)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(62, 19)
        Me.lblType.TabIndex = 13
        Me.lblType.Text = "Number:"
        '
        'gbSerialType
        '
        Me.gbSerialType.Controls.Add(Me.Label2)
        Me.gbSerialType.Controls.Add(Me.nudMaximum)
        Me.gbSerialType.Controls.Add(Me.Label1)
        Me.gbSerialType.Controls.Add(Me.nudMinimum)
        Me.gbSerialType.Location = New System.Drawing.Point(12, 308)
        Me.gbSerialType.Name = "gbSerialType"
        Me.gbSerialType.Size = New System.Drawing.Size(175, 81)
        Me.gbSerialType.TabIndex = 5
        Me.gbSerialType.TabStop = False
        Me.gbSerialType.Text = "Characters"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 19)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Maximum:"
        '
        'nudMaximum
        '
        Me.nudMaximum.Location = New System.Drawing.Point(88, 47)
        Me.nudMaximum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMaximum.Name = "nudMaximum"
        Me.nudMaximum.Size = New System.Drawing.Size(65, 26)
        Me.nudMaximum.TabIndex = 1
        Me.nudMaximum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMaximum.ThousandsSeparator = True
        Me.nudMaximum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 19)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Minimum:"
        '
        'nudMinimum
        '
        Me.nudMinimum.Location = New System.Drawing.Point(88, 19)
        Me.nudMinimum.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMinimum.Name = "nudMinimum"
        Me.nudMinimum.Size = New System.Drawing.Size(65, 26)
        Me.nudMinimum.TabIndex = 0
        Me.nudMinimum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudMinimum.ThousandsSeparator = True
        Me.nudMinimum.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'gbPrint
        '
        Me.gbPrint.Controls.Add(Me.optPrintYes)
        Me.gbPrint.Controls.Add(Me.optPrintNo)
        Me.gbPrint.Location = New System.Drawing.Point(239, 70)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New System.Drawing.Size(167, 48)
        Me.gbPrint.TabIndex = 3
        Me.gbPrint.TabStop = False
        Me.gbPrint.Text = "Print On Documents"
        '
        'optPrintYes
        '
        Me.optPrintYes.AutoSize = True
        Me.optPrintYes.Location = New System.Drawing.Point(19, 19)
        Me.optPrintYes.Name = "optPrintYes"
        Me.optPrintYes.Size = New System.Drawing.Size(50, 23)
        Me.optPrintYes.TabIndex = 0
        Me.optPrintYes.Text = "Yes"
        Me.optPrintYes.UseVisualStyleBackColor = True
        '
        'optPrintNo
        '
        Me.optPrintNo.AutoSize = True
        Me.optPrintNo.Checked = True
        Me.optPrintNo.Location = New System.Drawing.Point(77, 19)
        Me.optPrintNo.Name = "optPrintNo"
        Me.optPrintNo.Size = New System.Drawing.Size(48, 23)
        Me.optPrintNo.TabIndex = 1
        Me.optPrintNo.TabStop = True
        Me.optPrintNo.Text = "No"
        Me.optPrintNo.UseVisualStyleBackColor = True
        '
        'gbMethod
        '
        Me.gbMethod.Controls.Add(Me.optReceiving)
        Me.gbMethod.Controls.Add(Me.lblIssue)
        Me.gbMethod.Controls.Add(Me.lblReceiving)
        Me.gbMethod.Controls.Add(Me.optIssue)
        Me.gbMethod.Location = New System.Drawing.Point(12, 124)
        Me.gbMethod.Name = "gbMethod"
        Me.gbMethod.Size = New System.Drawing.Size(175, 106)
        Me.gbMethod.TabIndex = 4
        Me.gbMethod.TabStop = False
        Me.gbMethod.Text = "Assignment Method"
        '
        'optReceiving
        '
        Me.optReceiving.AutoSize = True
        Me.optReceiving.Checked = True
        Me.optReceiving.Location = New System.Drawing.Point(13, 20)
        Me.optReceiving.Name = "optReceiving"
        Me.optReceiving.Size = New System.Drawing.Size(139, 23)
        Me.optReceiving.TabIndex = 0
        Me.optReceiving.TabStop = True
        Me.optReceiving.Text = "Time Of Receiving"
        Me.optReceiving.UseVisualStyleBackColor = True
        '
        'lblIssue
        '
        Me.lblIssue.AutoSize = True
        Me.lblIssue.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIssue.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblIssue.Location = New System.Drawing.Point(31, 81)
        Me.lblIssue.Name = "lblIssue"
        Me.lblIssue.Size = New System.Drawing.Size(78, 15)
        Me.lblIssue.TabIndex = 3
        Me.lblIssue.Text = "(Selling Only)"
        '
        'lblReceiving
        '
        Me.lblReceiving.AutoSize = True
        Me.lblReceiving.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiving.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblReceiving.Location = New System.Drawing.Point(31, 41)
        Me.lblReceiving.Name = "lblReceiving"
        Me.lblReceiving.Size = New System.Drawing.Size(127, 15)
        Me.lblReceiving.TabIndex = 2
        Me.lblReceiving.Text = "(Receiving and Selling)"
        '
        'optIssue
        '
        Me.optIssue.AutoSize = True
        Me.optIssue.Location = New System.Drawing.Point(13, 59)
        Me.optIssue.Name = "optIssue"
        Me.optIssue.Size = New System.Drawing.Size(106, 23)
        Me.optIssue.TabIndex = 1
        Me.optIssue.TabStop = True
        Me.optIssue.Text = "Time Of Sale"
        Me.optIssue.UseVisualStyleBackColor = True
        '
        'gbAttribute
        '
        Me.gbAttribute.Controls.Add(Me.cboAutoCreateLotNoFormat)
        Me.gbAttribute.Controls.Add(Me.cboFormat)
        Me.gbAttribute.Location = New System.Drawing.Point(193, 236)
        Me.gbAttribute.Name = "gbAttribute"
        Me.gbAttribute.Size = New System.Drawing.Size(213, 66)
        Me.gbAttribute.TabIndex = 8
        Me.gbAttribute.TabStop = False
        Me.gbAttribute.Text = "Format"
        '
        'cboAutoCreateLotNoFormat
        '
        Me.cboAutoCreateLotNoFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoCreateLotNoFormat.FormattingEnabled = True
        Me.cboAutoCreateLotNoFormat.Items.AddRange(New Object() {"Numbers Only", "Date/Number", "Number/Date"})
        Me.cboAutoCreateLotNoFormat.Location = New System.Drawing.Point(18, 30)
        Me.cboAutoCreateLotNoFormat.Name = "cboAutoCreateLotNoFormat"
        Me.cboAutoCreateLotNoFormat.Size = New System.Drawing.Size(161, 27)
        Me.cboAutoCreateLotNoFormat.TabIndex = 1
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Items.AddRange(New Object() {"All Characters", "Alpha", "Alpha-Numeric", "Numeric"})
        Me.cboFormat.Location = New System.Drawing.Point(18, 30)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(161, 27)
        Me.cboFormat.TabIndex = 0
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 642)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(78, 23)
        Me.chkInactive.TabIndex = 11
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'gbType
        '
        Me.gbType.Controls.Add(Me.optSerial)
        Me.gbType.Controls.Add(Me.optLot)
        Me.gbType.Location = New System.Drawing.Point(12, 70)
        Me.gbType.Name = "gbType"
        Me.gbType.Size = New System.Drawing.Size(221, 48)
        Me.gbType.TabIndex = 2
        Me.gbType.TabStop = False
        Me.gbType.Text = "Type"
        '
        'optSerial
        '
        Me.optSerial.AutoSize = True
        Me.optSerial.Checked = True
        Me.optSerial.Location = New System.Drawing.Point(19, 19)
        Me.optSerial.Name = "optSerial"
        Me.optSerial.Size = New System.Drawing.Size(116, 23)
        Me.optSerial.TabIndex = 0
        Me.optSerial.TabStop = True
        Me.optSerial.Text = "Serial Number"
        Me.optSerial.UseVisualStyleBackColor = True
        '
        'optLot
        '
        Me.optLot.AutoSize = True
        Me.optLot.Location = New System.Drawing.Point(122, 19)
        Me.optLot.Name = "optLot"
        Me.optLot.Size = New System.Drawing.Size(100, 23)
        Me.optLot.TabIndex = 1
        Me.optLot.TabStop = True
        Me.optLot.Text = "Lot Control"
        Me.optLot.UseVisualStyleBackColor = True
        '
        'gbExpiryDate
        '
        Me.gbExpiryDate.Controls.Add(Me.Label30)
        Me.gbExpiryDate.Controls.Add(Me.Label29)
        Me.gbExpiryDate.Controls.Add(Me.daysExpire)
        Me.gbExpiryDate.Controls.Add(Me.optTrackYes)
        Me.gbExpiryDate.Controls.Add(Me.optTrackNo)
        Me.gbExpiryDate.Location = New System.Drawing.Point(193, 124)
        Me.gbExpiryDate.Name = "gbExpiryDate"
        Me.gbExpiryDate.Size = New System.Drawing.Size(213, 106)
        Me.gbExpiryDate.TabIndex = 7
        Me.gbExpiryDate.TabStop = False
        Me.gbExpiryDate.Text = "Track Expiry Date"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Segoe UI", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label30.Location = New System.Drawing.Point(122, 53)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(68, 15)
        Me.Label30.TabIndex = 6
        Me.Label30.Text = "(Days Only)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 53)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(130, 19)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "Default Expiry Days:"
        '
        'daysExpire
        '
        Me.daysExpire.Location = New System.Drawing.Point(18, 74)
        Me.daysExpire.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.daysExpire.Name = "daysExpire"
        Me.daysExpire.Size = New System.Drawing.Size(161, 26)
        Me.daysExpire.TabIndex = 0
        Me.daysExpire.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'optTrackYes
        '
        Me.optTrackYes.AutoSize = True
        Me.optTrackYes.Location = New System.Drawing.Point(19, 23)
        Me.optTrackYes.Name = "optTrackYes"
        Me.optTrackYes.Size = New System.Drawing.Size(50, 23)
        Me.optTrackYes.TabIndex = 0
        Me.optTrackYes.Text = "Yes"
        Me.optTrackYes.UseVisualStyleBackColor = True
        '
        'optTrackNo
        '
        Me.optTrackNo.AutoSize = True
        Me.optTrackNo.Checked = True
        Me.optTrackNo.Location = New System.Drawing.Point(75, 23)
        Me.optTrackNo.Name = "optTrackNo"
        Me.optTrackNo.Size = New System.Drawing.Size(48, 23)
        Me.optTrackNo.TabIndex = 1
        Me.optTrackNo.TabStop = True
        Me.optTrackNo.Text = "No"
        Me.optTrackNo.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(19, 21)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(41, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Yes"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'gbLotExpired
        '
        Me.gbLotExpired.Controls.Add(Me.Panel8)
        Me.gbLotExpired.Controls.Add(Me.Panel7)
        Me.gbLotExpired.Controls.Add(Me.Panel6)
        Me.gbLotExpired.Controls.Add(Me.Panel5)
        Me.gbLotExpired.Controls.Add(Me.Panel3)
        Me.gbLotExpired.Controls.Add(Me.Panel9)
        Me.gbLotExpired.Controls.Add(Me.Panel4)
        Me.gbLotExpired.Controls.Add(Me.Panel1)
        Me.gbLotExpired.Controls.Add(Me.Panel2)
        Me.gbLotExpired.Enabled = False
        Me.gbLotExpired.Location = New System.Drawing.Point(12, 395)
        Me.gbLotExpired.Name = "gbLotExpired"
        Me.gbLotExpired.Size = New System.Drawing.Size(394, 232)
        Me.gbLotExpired.TabIndex = 9
        Me.gbLotExpired.TabStop = False
        Me.gbLotExpired.Text = "Expiry Date Authentication"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optAuthTRBlock)
        Me.Panel8.Controls.Add(Me.optAuthTRWarn)
        Me.Panel8.Controls.Add(Me.optAuthTRAllow)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 198)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(388, 22)
        Me.Panel8.TabIndex = 8
        '
        'optAuthTRBlock
        '
        Me.optAuthTRBlock.AutoSize = True
        Me.optAuthTRBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthTRBlock.Name = "optAuthTRBlock"
        Me.optAuthTRBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthTRBlock.TabIndex = 3
        Me.optAuthTRBlock.Text = "Block"
        Me.optAuthTRBlock.UseVisualStyleBackColor = True
        '
        'optAuthTRWarn
        '
        Me.optAuthTRWarn.AutoSize = True
        Me.optAuthTRWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthTRWarn.Name = "optAuthTRWarn"
        Me.optAuthTRWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthTRWarn.TabIndex = 2
        Me.optAuthTRWarn.Text = "Notify"
        Me.optAuthTRWarn.UseVisualStyleBackColor = True
        '
        'optAuthTRAllow
        '
        Me.optAuthTRAllow.AutoSize = True
        Me.optAuthTRAllow.Checked = True
        Me.optAuthTRAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthTRAllow.Name = "optAuthTRAllow"
        Me.optAuthTRAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthTRAllow.TabIndex = 1
        Me.optAuthTRAllow.TabStop = True
        Me.optAuthTRAllow.Text = "Allow"
        Me.optAuthTRAllow.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 19)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Inventory Transfer"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optAuthASBlock)
        Me.Panel7.Controls.Add(Me.optAuthASWarn)
        Me.Panel7.Controls.Add(Me.optAuthASAllow)
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 176)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(388, 22)
        Me.Panel7.TabIndex = 7
        '
        'optAuthASBlock
        '
        Me.optAuthASBlock.AutoSize = True
        Me.optAuthASBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthASBlock.Name = "optAuthASBlock"
        Me.optAuthASBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthASBlock.TabIndex = 3
        Me.optAuthASBlock.Text = "Block"
        Me.optAuthASBlock.UseVisualStyleBackColor = True
        '
        'optAuthASWarn
        '
        Me.optAuthASWarn.AutoSize = True
        Me.optAuthASWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthASWarn.Name = "optAuthASWarn"
        Me.optAuthASWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthASWarn.TabIndex = 2
        Me.optAuthASWarn.Text = "Notify"
        Me.optAuthASWarn.UseVisualStyleBackColor = True
        '
        'optAuthASAllow
        '
        Me.optAuthASAllow.AutoSize = True
        Me.optAuthASAllow.Checked = True
        Me.optAuthASAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthASAllow.Name = "optAuthASAllow"
        Me.optAuthASAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthASAllow.TabIndex = 1
        Me.optAuthASAllow.TabStop = True
        Me.optAuthASAllow.Text = "Allow"
        Me.optAuthASAllow.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(130, 19)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Inventory Assembly"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optAuthADBlock)
        Me.Panel6.Controls.Add(Me.optAuthADWarn)
        Me.Panel6.Controls.Add(Me.optAuthADAllow)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 154)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(388, 22)
        Me.Panel6.TabIndex = 6
        '
        'optAuthADBlock
        '
        Me.optAuthADBlock.AutoSize = True
        Me.optAuthADBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthADBlock.Name = "optAuthADBlock"
        Me.optAuthADBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthADBlock.TabIndex = 3
        Me.optAuthADBlock.Text = "Block"
        Me.optAuthADBlock.UseVisualStyleBackColor = True
        '
        'optAuthADWarn
        '
        Me.optAuthADWarn.AutoSize = True
        Me.optAuthADWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthADWarn.Name = "optAuthADWarn"
        Me.optAuthADWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthADWarn.TabIndex = 2
        Me.optAuthADWarn.Text = "Notify"
        Me.optAuthADWarn.UseVisualStyleBackColor = True
        '
        'optAuthADAllow
        '
        Me.optAuthADAllow.AutoSize = True
        Me.optAuthADAllow.Checked = True
        Me.optAuthADAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthADAllow.Name = "optAuthADAllow"
        Me.optAuthADAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthADAllow.TabIndex = 1
        Me.optAuthADAllow.TabStop = True
        Me.optAuthADAllow.Text = "Allow"
        Me.optAuthADAllow.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(143, 19)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Inventory Adjustment"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optAuthCNBlock)
        Me.Panel5.Controls.Add(Me.optAuthCNWarn)
        Me.Panel5.Controls.Add(Me.optAuthCNAllow)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 132)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(388, 22)
        Me.Panel5.TabIndex = 5
        '
        'optAuthCNBlock
        '
        Me.optAuthCNBlock.AutoSize = True
        Me.optAuthCNBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthCNBlock.Name = "optAuthCNBlock"
        Me.optAuthCNBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthCNBlock.TabIndex = 3
        Me.optAuthCNBlock.Text = "Block"
        Me.optAuthCNBlock.UseVisualStyleBackColor = True
        '
        'optAuthCNWarn
        '
        Me.optAuthCNWarn.AutoSize = True
        Me.optAuthCNWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthCNWarn.Name = "optAuthCNWarn"
        Me.optAuthCNWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthCNWarn.TabIndex = 2
        Me.optAuthCNWarn.Text = "Notify"
        Me.optAuthCNWarn.UseVisualStyleBackColor = True
        '
        'optAuthCNAllow
        '
        Me.optAuthCNAllow.AutoSize = True
        Me.optAuthCNAllow.Checked = True
        Me.optAuthCNAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthCNAllow.Name = "optAuthCNAllow"
        Me.optAuthCNAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthCNAllow.TabIndex = 1
        Me.optAuthCNAllow.TabStop = True
        Me.optAuthCNAllow.Text = "Allow"
        Me.optAuthCNAllow.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 19)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Credit Note"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optAuthSIBlock)
        Me.Panel3.Controls.Add(Me.optAuthSIWarn)
        Me.Panel3.Controls.Add(Me.optAuthSIAllow)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(388, 22)
        Me.Panel3.TabIndex = 4
        '
        'optAuthSIBlock
        '
        Me.optAuthSIBlock.AutoSize = True
        Me.optAuthSIBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthSIBlock.Name = "optAuthSIBlock"
        Me.optAuthSIBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthSIBlock.TabIndex = 3
        Me.optAuthSIBlock.Text = "Block"
        Me.optAuthSIBlock.UseVisualStyleBackColor = True
        '
        'optAuthSIWarn
        '
        Me.optAuthSIWarn.AutoSize = True
        Me.optAuthSIWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthSIWarn.Name = "optAuthSIWarn"
        Me.optAuthSIWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthSIWarn.TabIndex = 2
        Me.optAuthSIWarn.Text = "Notify"
        Me.optAuthSIWarn.UseVisualStyleBackColor = True
        '
        'optAuthSIAllow
        '
        Me.optAuthSIAllow.AutoSize = True
        Me.optAuthSIAllow.Checked = True
        Me.optAuthSIAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthSIAllow.Name = "optAuthSIAllow"
        Me.optAuthSIAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthSIAllow.TabIndex = 1
        Me.optAuthSIAllow.TabStop = True
        Me.optAuthSIAllow.Text = "Allow"
        Me.optAuthSIAllow.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Sales Invoice"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.optAuthDABlock)
        Me.Panel9.Controls.Add(Me.optAuthDAWarn)
        Me.Panel9.Controls.Add(Me.optAuthDAAllow)
        Me.Panel9.Controls.Add(Me.Label27)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(3, 88)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(388, 22)
        Me.Panel9.TabIndex = 3
        '
        'optAuthDABlock
        '
        Me.optAuthDABlock.AutoSize = True
        Me.optAuthDABlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthDABlock.Name = "optAuthDABlock"
        Me.optAuthDABlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthDABlock.TabIndex = 3
        Me.optAuthDABlock.Text = "Block"
        Me.optAuthDABlock.UseVisualStyleBackColor = True
        '
        'optAuthDAWarn
        '
        Me.optAuthDAWarn.AutoSize = True
        Me.optAuthDAWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthDAWarn.Name = "optAuthDAWarn"
        Me.optAuthDAWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthDAWarn.TabIndex = 2
        Me.optAuthDAWarn.Text = "Notify"
        Me.optAuthDAWarn.UseVisualStyleBackColor = True
        '
        'optAuthDAAllow
        '
        Me.optAuthDAAllow.AutoSize = True
        Me.optAuthDAAllow.Checked = True
        Me.optAuthDAAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthDAAllow.Name = "optAuthDAAllow"
        Me.optAuthDAAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthDAAllow.TabIndex = 1
        Me.optAuthDAAllow.TabStop = True
        Me.optAuthDAAllow.Text = "Allow"
        Me.optAuthDAAllow.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(102, 19)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Delivery Advice"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optAuthDNBlock)
        Me.Panel4.Controls.Add(Me.optAuthDNWarn)
        Me.Panel4.Controls.Add(Me.optAuthDNAllow)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(3, 66)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(388, 22)
        Me.Panel4.TabIndex = 2
        '
        'optAuthDNBlock
        '
        Me.optAuthDNBlock.AutoSize = True
        Me.optAuthDNBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthDNBlock.Name = "optAuthDNBlock"
        Me.optAuthDNBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthDNBlock.TabIndex = 3
        Me.optAuthDNBlock.Text = "Block"
        Me.optAuthDNBlock.UseVisualStyleBackColor = True
        '
        'optAuthDNWarn
        '
        Me.optAuthDNWarn.AutoSize = True
        Me.optAuthDNWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthDNWarn.Name = "optAuthDNWarn"
        Me.optAuthDNWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthDNWarn.TabIndex = 2
        Me.optAuthDNWarn.Text = "Notify"
        Me.optAuthDNWarn.UseVisualStyleBackColor = True
        '
        'optAuthDNAllow
        '
        Me.optAuthDNAllow.AutoSize = True
        Me.optAuthDNAllow.Checked = True
        Me.optAuthDNAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthDNAllow.Name = "optAuthDNAllow"
        Me.optAuthDNAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthDNAllow.TabIndex = 1
        Me.optAuthDNAllow.TabStop = True
        Me.optAuthDNAllow.Text = "Allow"
        Me.optAuthDNAllow.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 19)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Returns"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optAuthPIBlock)
        Me.Panel1.Controls.Add(Me.optAuthPIWarn)
        Me.Panel1.Controls.Add(Me.optAuthPIAllow)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(388, 22)
        Me.Panel1.TabIndex = 1
        '
        'optAuthPIBlock
        '
        Me.optAuthPIBlock.AutoSize = True
        Me.optAuthPIBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthPIBlock.Name = "optAuthPIBlock"
        Me.optAuthPIBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthPIBlock.TabIndex = 3
        Me.optAuthPIBlock.Text = "Block"
        Me.optAuthPIBlock.UseVisualStyleBackColor = True
        '
        'optAuthPIWarn
        '
        Me.optAuthPIWarn.AutoSize = True
        Me.optAuthPIWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthPIWarn.Name = "optAuthPIWarn"
        Me.optAuthPIWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthPIWarn.TabIndex = 2
        Me.optAuthPIWarn.Text = "Notify"
        Me.optAuthPIWarn.UseVisualStyleBackColor = True
        '
        'optAuthPIAllow
        '
        Me.optAuthPIAllow.AutoSize = True
        Me.optAuthPIAllow.Checked = True
        Me.optAuthPIAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthPIAllow.Name = "optAuthPIAllow"
        Me.optAuthPIAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthPIAllow.TabIndex = 1
        Me.optAuthPIAllow.TabStop = True
        Me.optAuthPIAllow.Text = "Allow"
        Me.optAuthPIAllow.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Purchase Invoice"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optAuthGRVBlock)
        Me.Panel2.Controls.Add(Me.optAuthGRVWarn)
        Me.Panel2.Controls.Add(Me.optAuthGRVAllow)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 22)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(388, 22)
        Me.Panel2.TabIndex = 0
        '
        'optAuthGRVBlock
        '
        Me.optAuthGRVBlock.AutoSize = True
        Me.optAuthGRVBlock.Location = New System.Drawing.Point(305, 2)
        Me.optAuthGRVBlock.Name = "optAuthGRVBlock"
        Me.optAuthGRVBlock.Size = New System.Drawing.Size(62, 23)
        Me.optAuthGRVBlock.TabIndex = 3
        Me.optAuthGRVBlock.Text = "Block"
        Me.optAuthGRVBlock.UseVisualStyleBackColor = True
        '
        'optAuthGRVWarn
        '
        Me.optAuthGRVWarn.AutoSize = True
        Me.optAuthGRVWarn.Location = New System.Drawing.Point(230, 2)
        Me.optAuthGRVWarn.Name = "optAuthGRVWarn"
        Me.optAuthGRVWarn.Size = New System.Drawing.Size(67, 23)
        Me.optAuthGRVWarn.TabIndex = 2
        Me.optAuthGRVWarn.Text = "Notify"
        Me.optAuthGRVWarn.UseVisualStyleBackColor = True
        '
        'optAuthGRVAllow
        '
        Me.optAuthGRVAllow.AutoSize = True
        Me.optAuthGRVAllow.Checked = True
        Me.optAuthGRVAllow.Location = New System.Drawing.Point(151, 2)
        Me.optAuthGRVAllow.Name = "optAuthGRVAllow"
        Me.optAuthGRVAllow.Size = New System.Drawing.Size(63, 23)
        Me.optAuthGRVAllow.TabIndex = 1
        Me.optAuthGRVAllow.TabStop = True
        Me.optAuthGRVAllow.Text = "Allow"
        Me.optAuthGRVAllow.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "GRV"
        '
        'gbBCMatched
        '
        Me.gbBCMatched.Controls.Add(Me.pnlBCBreakdown)
        Me.gbBCMatched.Controls.Add(Me.pnlBCEnable)
        Me.gbBCMatched.Location = New System.Drawing.Point(409, 70)
        Me.gbBCMatched.Name = "gbBCMatched"
        Me.gbBCMatched.Size = New System.Drawing.Size(525, 560)
        Me.gbBCMatched.TabIndex = 10
        Me.gbBCMatched.TabStop = False
        Me.gbBCMatched.Text = "Barcode Breakdown"
        '
        'pnlBCBreakdown
        '
        Me.pnlBCBreakdown.Controls.Add(Me.GroupBox1)
        Me.pnlBCBreakdown.Controls.Add(Me.chkBCEnable5)
        Me.pnlBCBreakdown.Controls.Add(Me.gbBCEnabled5)
        Me.pnlBCBreakdown.Controls.Add(Me.chkBCEnable4)
        Me.pnlBCBreakdown.Controls.Add(Me.gbBCEnabled4)
        Me.pnlBCBreakdown.Controls.Add(Me.chkBCEnable3)
        Me.pnlBCBreakdown.Controls.Add(Me.gbBCEnabled3)
        Me.pnlBCBreakdown.Controls.Add(Me.chkBCEnable2)
        Me.pnlBCBreakdown.Controls.Add(Me.gbBCEnabled2)
        Me.pnlBCBreakdown.Controls.Add(Me.chkBCEnable1)
        Me.pnlBCBreakdown.Controls.Add(Me.lblBCFlagChars)
        Me.pnlBCBreakdown.Controls.Add(Me.Label96)
        Me.pnlBCBreakdown.Controls.Add(Me.Label85)
        Me.pnlBCBreakdown.Controls.Add(Me.txtBCFlag)
        Me.pnlBCBreakdown.Controls.Add(Me.Label84)
        Me.pnlBCBreakdown.Controls.Add(Me.gbBCEnabled1)
        Me.pnlBCBreakdown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBCBreakdown.Enabled = False
        Me.pnlBCBreakdown.Location = New System.Drawing.Point(3, 98)
        Me.pnlBCBreakdown.Name = "pnlBCBreakdown"
        Me.pnlBCBreakdown.Size = New System.Drawing.Size(519, 459)
        Me.pnlBCBreakdown.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optBCPipe)
        Me.GroupBox1.Controls.Add(Me.optBCSpace)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(237, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Format"
        '
        'optBCPipe
        '
        Me.optBCPipe.AutoSize = True
        Me.optBCPipe.Location = New System.Drawing.Point(127, 19)
        Me.optBCPipe.Name = "optBCPipe"
        Me.optBCPipe.Size = New System.Drawing.Size(115, 23)
        Me.optBCPipe.TabIndex = 1
        Me.optBCPipe.Text = "Pipe Delimiter"
        Me.optBCPipe.UseVisualStyleBackColor = True
        '
        'optBCSpace
        '
        Me.optBCSpace.AutoSize = True
        Me.optBCSpace.Location = New System.Drawing.Point(13, 19)
        Me.optBCSpace.Name = "optBCSpace"
        Me.optBCSpace.Size = New System.Drawing.Size(119, 23)
        Me.optBCSpace.TabIndex = 0
        Me.optBCSpace.Text = "Space Padding"
        Me.optBCSpace.UseVisualStyleBackColor = True
        '
        'chkBCEnable5
        '
        Me.chkBCEnable5.AutoSize = True
        Me.chkBCEnable5.Location = New System.Drawing.Point(13, 324)
        Me.chkBCEnable5.Name = "chkBCEnable5"
        Me.chkBCEnable5.Size = New System.Drawing.Size(71, 23)
        Me.chkBCEnable5.TabIndex = 13
        Me.chkBCEnable5.Text = "Enable"
        Me.chkBCEnable5.UseVisualStyleBackColor = True
        '
        'gbBCEnabled5
        '
        Me.gbBCEnabled5.Controls.Add(Me.Label23)
        Me.gbBCEnabled5.Controls.Add(Me.nudBCEndPos5)
        Me.gbBCEnabled5.Controls.Add(Me.Label24)
        Me.gbBCEnabled5.Controls.Add(Me.nudBCStartPos5)
        Me.gbBCEnabled5.Controls.Add(Me.Label25)
        Me.gbBCEnabled5.Controls.Add(Me.cboBCSelection5)
        Me.gbBCEnabled5.Enabled = False
        Me.gbBCEnabled5.Location = New System.Drawing.Point(80, 309)
        Me.gbBCEnabled5.Name = "gbBCEnabled5"
        Me.gbBCEnabled5.Size = New System.Drawing.Size(436, 42)
        Me.gbBCEnabled5.TabIndex = 14
        Me.gbBCEnabled5.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(5, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 19)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "Selection:"
        '
        'nudBCEndPos5
        '
        Me.nudBCEndPos5.Location = New System.Drawing.Point(387, 14)
        Me.nudBCEndPos5.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCEndPos5.Name = "nudBCEndPos5"
        Me.nudBCEndPos5.Size = New System.Drawing.Size(42, 26)
        Me.nudBCEndPos5.TabIndex = 2
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(306, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(87, 19)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "End Position:"
        '
        'nudBCStartPos5
        '
        Me.nudBCStartPos5.Location = New System.Drawing.Point(258, 14)
        Me.nudBCStartPos5.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCStartPos5.Name = "nudBCStartPos5"
        Me.nudBCStartPos5.Size = New System.Drawing.Size(42, 26)
        Me.nudBCStartPos5.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(173, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(93, 19)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Start Position:"
        '
        'cboBCSelection5
        '
        Me.cboBCSelection5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCSelection5.FormattingEnabled = True
        Me.cboBCSelection5.Location = New System.Drawing.Point(68, 15)
        Me.cboBCSelection5.Name = "cboBCSelection5"
        Me.cboBCSelection5.Size = New System.Drawing.Size(99, 27)
        Me.cboBCSelection5.TabIndex = 0
        '
        'chkBCEnable4
        '
        Me.chkBCEnable4.AutoSize = True
        Me.chkBCEnable4.Location = New System.Drawing.Point(13, 276)
        Me.chkBCEnable4.Name = "chkBCEnable4"
        Me.chkBCEnable4.Size = New System.Drawing.Size(71, 23)
        Me.chkBCEnable4.TabIndex = 11
        Me.chkBCEnable4.Text = "Enable"
        Me.chkBCEnable4.UseVisualStyleBackColor = True
        '
        'gbBCEnabled4
        '
        Me.gbBCEnabled4.Controls.Add(Me.Label17)
        Me.gbBCEnabled4.Controls.Add(Me.nudBCEndPos4)
        Me.gbBCEnabled4.Controls.Add(Me.Label18)
        Me.gbBCEnabled4.Controls.Add(Me.nudBCStartPos4)
        Me.gbBCEnabled4.Controls.Add(Me.Label22)
        Me.gbBCEnabled4.Controls.Add(Me.cboBCSelection4)
        Me.gbBCEnabled4.Enabled = False
        Me.gbBCEnabled4.Location = New System.Drawing.Point(80, 261)
        Me.gbBCEnabled4.Name = "gbBCEnabled4"
        Me.gbBCEnabled4.Size = New System.Drawing.Size(436, 42)
        Me.gbBCEnabled4.TabIndex = 12
        Me.gbBCEnabled4.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(66, 19)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Selection:"
        '
        'nudBCEndPos4
        '
        Me.nudBCEndPos4.Location = New System.Drawing.Point(387, 14)
        Me.nudBCEndPos4.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCEndPos4.Name = "nudBCEndPos4"
        Me.nudBCEndPos4.Size = New System.Drawing.Size(42, 26)
        Me.nudBCEndPos4.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(306, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 19)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "End Position:"
        '
        'nudBCStartPos4
        '
        Me.nudBCStartPos4.Location = New System.Drawing.Point(258, 14)
        Me.nudBCStartPos4.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCStartPos4.Name = "nudBCStartPos4"
        Me.nudBCStartPos4.Size = New System.Drawing.Size(42, 26)
        Me.nudBCStartPos4.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(173, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(93, 19)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Start Position:"
        '
        'cboBCSelection4
        '
        Me.cboBCSelection4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCSelection4.FormattingEnabled = True
        Me.cboBCSelection4.Location = New System.Drawing.Point(68, 15)
        Me.cboBCSelection4.Name = "cboBCSelection4"
        Me.cboBCSelection4.Size = New System.Drawing.Size(99, 27)
        Me.cboBCSelection4.TabIndex = 0
        '
        'chkBCEnable3
        '
        Me.chkBCEnable3.AutoSize = True
        Me.chkBCEnable3.Location = New System.Drawing.Point(13, 225)
        Me.chkBCEnable3.Name = "chkBCEnable3"
        Me.chkBCEnable3.Size = New System.Drawing.Size(71, 23)
        Me.chkBCEnable3.TabIndex = 9
        Me.chkBCEnable3.Text = "Enable"
        Me.chkBCEnable3.UseVisualStyleBackColor = True
        '
        'gbBCEnabled3
        '
        Me.gbBCEnabled3.Controls.Add(Me.Label14)
        Me.gbBCEnabled3.Controls.Add(Me.nudBCEndPos3)
        Me.gbBCEnabled3.Controls.Add(Me.Label15)
        Me.gbBCEnabled3.Controls.Add(Me.nudBCStartPos3)
        Me.gbBCEnabled3.Controls.Add(Me.Label16)
        Me.gbBCEnabled3.Controls.Add(Me.cboBCSelection3)
        Me.gbBCEnabled3.Enabled = False
        Me.gbBCEnabled3.Location = New System.Drawing.Point(80, 210)
        Me.gbBCEnabled3.Name = "gbBCEnabled3"
        Me.gbBCEnabled3.Size = New System.Drawing.Size(436, 42)
        Me.gbBCEnabled3.TabIndex = 10
        Me.gbBCEnabled3.TabStop = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 19)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Selection:"
        '
        'nudBCEndPos3
        '
        Me.nudBCEndPos3.Location = New System.Drawing.Point(387, 14)
        Me.nudBCEndPos3.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCEndPos3.Name = "nudBCEndPos3"
        Me.nudBCEndPos3.Size = New System.Drawing.Size(42, 26)
        Me.nudBCEndPos3.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(306, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 19)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "End Position:"
        '
        'nudBCStartPos3
        '
        Me.nudBCStartPos3.Location = New System.Drawing.Point(258, 14)
        Me.nudBCStartPos3.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCStartPos3.Name = "nudBCStartPos3"
        Me.nudBCStartPos3.Size = New System.Drawing.Size(42, 26)
        Me.nudBCStartPos3.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(173, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 19)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Start Position:"
        '
        'cboBCSelection3
        '
        Me.cboBCSelection3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCSelection3.FormattingEnabled = True
        Me.cboBCSelection3.Location = New System.Drawing.Point(68, 15)
        Me.cboBCSelection3.Name = "cboBCSelection3"
        Me.cboBCSelection3.Size = New System.Drawing.Size(99, 27)
        Me.cboBCSelection3.TabIndex = 0
        '
        'chkBCEnable2
        '
        Me.chkBCEnable2.AutoSize = True
        Me.chkBCEnable2.Location = New System.Drawing.Point(13, 175)
        Me.chkBCEnable2.Name = "chkBCEnable2"
        Me.chkBCEnable2.Size = New System.Drawing.Size(71, 23)
        Me.chkBCEnable2.TabIndex = 7
        Me.chkBCEnable2.Text = "Enable"
        Me.chkBCEnable2.UseVisualStyleBackColor = True
        '
        'gbBCEnabled2
        '
        Me.gbBCEnabled2.Controls.Add(Me.Label11)
        Me.gbBCEnabled2.Controls.Add(Me.nudBCEndPos2)
        Me.gbBCEnabled2.Controls.Add(Me.Label12)
        Me.gbBCEnabled2.Controls.Add(Me.nudBCStartPos2)
        Me.gbBCEnabled2.Controls.Add(Me.Label13)
        Me.gbBCEnabled2.Controls.Add(Me.cboBCSelection2)
        Me.gbBCEnabled2.Enabled = False
        Me.gbBCEnabled2.Location = New System.Drawing.Point(80, 160)
        Me.gbBCEnabled2.Name = "gbBCEnabled2"
        Me.gbBCEnabled2.Size = New System.Drawing.Size(436, 42)
        Me.gbBCEnabled2.TabIndex = 8
        Me.gbBCEnabled2.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(66, 19)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Selection:"
        '
        'nudBCEndPos2
        '
        Me.nudBCEndPos2.Location = New System.Drawing.Point(387, 14)
        Me.nudBCEndPos2.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCEndPos2.Name = "nudBCEndPos2"
        Me.nudBCEndPos2.Size = New System.Drawing.Size(42, 26)
        Me.nudBCEndPos2.TabIndex = 2
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(306, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 19)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "End Position:"
        '
        'nudBCStartPos2
        '
        Me.nudBCStartPos2.Location = New System.Drawing.Point(258, 14)
        Me.nudBCStartPos2.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCStartPos2.Name = "nudBCStartPos2"
        Me.nudBCStartPos2.Size = New System.Drawing.Size(42, 26)
        Me.nudBCStartPos2.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(173, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 19)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Start Position:"
        '
        'cboBCSelection2
        '
        Me.cboBCSelection2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCSelection2.FormattingEnabled = True
        Me.cboBCSelection2.Location = New System.Drawing.Point(68, 15)
        Me.cboBCSelection2.Name = "cboBCSelection2"
        Me.cboBCSelection2.Size = New System.Drawing.Size(99, 27)
        Me.cboBCSelection2.TabIndex = 0
        '
        'chkBCEnable1
        '
        Me.chkBCEnable1.AutoSize = True
        Me.chkBCEnable1.Location = New System.Drawing.Point(13, 124)
        Me.chkBCEnable1.Name = "chkBCEnable1"
        Me.chkBCEnable1.Size = New System.Drawing.Size(71, 23)
        Me.chkBCEnable1.TabIndex = 5
        Me.chkBCEnable1.Text = "Enable"
        Me.chkBCEnable1.UseVisualStyleBackColor = True
        '
        'lblBCFlagChars
        '
        Me.lblBCFlagChars.AutoSize = True
        Me.lblBCFlagChars.Location = New System.Drawing.Point(256, 71)
        Me.lblBCFlagChars.Name = "lblBCFlagChars"
        Me.lblBCFlagChars.Size = New System.Drawing.Size(94, 19)
        Me.lblBCFlagChars.TabIndex = 3
        Me.lblBCFlagChars.Text = "(0 Characters)"
        '
        'Label96
        '
        Me.Label96.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label96.Location = New System.Drawing.Point(10, 368)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(507, 29)
        Me.Label96.TabIndex = 15
        Me.Label96.Text = "IF BARCODE IS ENABLED – ENSURE THAT NO BARCODES ARE USED WITH FLAGS THAT ARE NOT M" & _
    "ATCHED, ELSE UNPREDICTABLE RESULTS MAY OCCUR."
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label85.Location = New System.Drawing.Point(20, 91)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(505, 19)
        Me.Label85.TabIndex = 4
        Me.Label85.Text = "Any scanned barcode beginning with these characters will be treated as matched."
        '
        'txtBCFlag
        '
        Me.txtBCFlag.Location = New System.Drawing.Point(140, 68)
        Me.txtBCFlag.MaxLength = 50
        Me.txtBCFlag.Name = "txtBCFlag"
        Me.txtBCFlag.Size = New System.Drawing.Size(110, 26)
        Me.txtBCFlag.TabIndex = 1
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(10, 71)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(147, 19)
        Me.Label84.TabIndex = 2
        Me.Label84.Text = "Start Characters (Flag):"
        '
        'gbBCEnabled1
        '
        Me.gbBCEnabled1.Controls.Add(Me.Label21)
        Me.gbBCEnabled1.Controls.Add(Me.nudBCEndPos1)
        Me.gbBCEnabled1.Controls.Add(Me.Label19)
        Me.gbBCEnabled1.Controls.Add(Me.nudBCStartPos1)
        Me.gbBCEnabled1.Controls.Add(Me.Label20)
        Me.gbBCEnabled1.Controls.Add(Me.cboBCSelection1)
        Me.gbBCEnabled1.Enabled = False
        Me.gbBCEnabled1.Location = New System.Drawing.Point(80, 109)
        Me.gbBCEnabled1.Name = "gbBCEnabled1"
        Me.gbBCEnabled1.Size = New System.Drawing.Size(436, 42)
        Me.gbBCEnabled1.TabIndex = 6
        Me.gbBCEnabled1.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(66, 19)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Selection:"
        '
        'nudBCEndPos1
        '
        Me.nudBCEndPos1.Location = New System.Drawing.Point(387, 14)
        Me.nudBCEndPos1.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCEndPos1.Name = "nudBCEndPos1"
        Me.nudBCEndPos1.Size = New System.Drawing.Size(42, 26)
        Me.nudBCEndPos1.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(306, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 19)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "End Position:"
        '
        'nudBCStartPos1
        '
        Me.nudBCStartPos1.Location = New System.Drawing.Point(258, 14)
        Me.nudBCStartPos1.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudBCStartPos1.Name = "nudBCStartPos1"
        Me.nudBCStartPos1.Size = New System.Drawing.Size(42, 26)
        Me.nudBCStartPos1.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(173, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 19)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Start Position:"
        '
        'cboBCSelection1
        '
        Me.cboBCSelection1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCSelection1.FormattingEnabled = True
        Me.cboBCSelection1.Location = New System.Drawing.Point(68, 15)
        Me.cboBCSelection1.Name = "cboBCSelection1"
        Me.cboBCSelection1.Size = New System.Drawing.Size(99, 27)
        Me.cboBCSelection1.TabIndex = 0
        '
        'pnlBCEnable
        '
        Me.pnlBCEnable.Controls.Add(Me.Label26)
        Me.pnlBCEnable.Controls.Add(Me.chkBCEnabled)
        Me.pnlBCEnable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBCEnable.Location = New System.Drawing.Point(3, 22)
        Me.pnlBCEnable.Name = "pnlBCEnable"
        Me.pnlBCEnable.Size = New System.Drawing.Size(519, 76)
        Me.pnlBCEnable.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label26.Location = New System.Drawing.Point(20, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(497, 44)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = resources.GetString("Label26.Text")
        '
        'chkBCEnabled
        '
        Me.chkBCEnabled.AutoSize = True
        Me.chkBCEnabled.Location = New System.Drawing.Point(13, 3)
        Me.chkBCEnabled.Name = "chkBCEnabled"
        Me.chkBCEnabled.Size = New System.Drawing.Size(188, 23)
        Me.chkBCEnabled.TabIndex = 0
        Me.chkBCEnabled.Text = "Enable Barcode Capability"
        Me.chkBCEnabled.UseVisualStyleBackColor = True
        '
        'gbDimensions
        '
        Me.gbDimensions.Controls.Add(Me.cboDimensionProfile)
        Me.gbDimensions.Controls.Add(Me.chkDPSingleSN)
        Me.gbDimensions.Location = New System.Drawing.Point(193, 308)
        Me.gbDimensions.Name = "gbDimensions"
        Me.gbDimensions.Size = New System.Drawing.Size(213, 81)
        Me.gbDimensions.TabIndex = 6
        Me.gbDimensions.TabStop = False
        Me.gbDimensions.Text = "Dimension Profile"
        '
        'cboDimensionProfile
        '
        Me.cboDimensionProfile.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDimensionProfile.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDimensionProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDimensionProfile.FormattingEnabled = True
        Me.cboDimensionProfile.Location = New System.Drawing.Point(19, 45)
        Me.cboDimensionProfile.Name = "cboDimensionProfile"
        Me.cboDimensionProfile.Size = New System.Drawing.Size(161, 27)
        Me.cboDimensionProfile.TabIndex = 1
        '
        'chkDPSingleSN
        '
        Me.chkDPSingleSN.Location = New System.Drawing.Point(19, 15)
        Me.chkDPSingleSN.Name = "chkDPSingleSN"
        Me.chkDPSingleSN.Size = New System.Drawing.Size(168, 31)
        Me.chkDPSingleSN.TabIndex = 0
        Me.chkDPSingleSN.Text = "Single Serial Number per Sales Document Line"
        Me.chkDPSingleSN.UseVisualStyleBackColor = True
        '
        'gbAutoCreateLotNo
        '
        Me.gbAutoCreateLotNo.Controls.Add(Me.Label28)
        Me.gbAutoCreateLotNo.Controls.Add(Me.numNextLotNumber)
        Me.gbAutoCreateLotNo.Controls.Add(Me.optAutoCreateLotNoNo)
        Me.gbAutoCreateLotNo.Controls.Add(Me.optAutoCreateLotNoYes)
        Me.gbAutoCreateLotNo.Enabled = False
        Me.gbAutoCreateLotNo.Location = New System.Drawing.Point(12, 236)
        Me.gbAutoCreateLotNo.Name = "gbAutoCreateLotNo"
        Me.gbAutoCreateLotNo.Size = New System.Drawing.Size(175, 66)
        Me.gbAutoCreateLotNo.TabIndex = 15
        Me.gbAutoCreateLotNo.TabStop = False
        Me.gbAutoCreateLotNo.Text = "Auto-Create Lot Number"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(77, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(94, 19)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Next Number:"
        '
        'numNextLotNumber
        '
        Me.numNextLotNumber.Location = New System.Drawing.Point(80, 36)
        Me.numNextLotNumber.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.numNextLotNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNextLotNumber.Name = "numNextLotNumber"
        Me.numNextLotNumber.Size = New System.Drawing.Size(89, 26)
        Me.numNextLotNumber.TabIndex = 3
        Me.numNextLotNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numNextLotNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'optAutoCreateLotNoNo
        '
        Me.optAutoCreateLotNoNo.AutoSize = True
        Me.optAutoCreateLotNoNo.Checked = True
        Me.optAutoCreateLotNoNo.Location = New System.Drawing.Point(13, 41)
        Me.optAutoCreateLotNoNo.Name = "optAutoCreateLotNoNo"
        Me.optAutoCreateLotNoNo.Size = New System.Drawing.Size(48, 23)
        Me.optAutoCreateLotNoNo.TabIndex = 2
        Me.optAutoCreateLotNoNo.TabStop = True
        Me.optAutoCreateLotNoNo.Text = "No"
        Me.optAutoCreateLotNoNo.UseVisualStyleBackColor = True
        '
        'optAutoCreateLotNoYes
        '
        Me.optAutoCreateLotNoYes.AutoSize = True
        Me.optAutoCreateLotNoYes.Location = New System.Drawing.Point(13, 18)
        Me.optAutoCreateLotNoYes.Name = "optAutoCreateLotNoYes"
        Me.optAutoCreateLotNoYes.Size = New System.Drawing.Size(50, 23)
        Me.optAutoCreateLotNoYes.TabIndex = 1
        Me.optAutoCreateLotNoYes.Text = "Yes"
        Me.optAutoCreateLotNoYes.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'frmInvSerialNumberType
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(946, 682)
        Me.Controls.Add(Me.gbAttribute)
        Me.Controls.Add(Me.gbAutoCreateLotNo)
        Me.Controls.Add(Me.gbDimensions)
        Me.Controls.Add(Me.gbBCMatched)
        Me.Controls.Add(Me.gbLotExpired)
        Me.Controls.Add(Me.gbExpiryDate)
        Me.Controls.Add(Me.gbType)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.gbMethod)
        Me.Controls.Add(Me.gbPrint)
        Me.Controls.Add(Me.gbSerialType)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvSerialNumberType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Serial / Lot Types"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSerialType.ResumeLayout(False)
        Me.gbSerialType.PerformLayout()
        CType(Me.nudMaximum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMinimum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPrint.ResumeLayout(False)
        Me.gbPrint.PerformLayout()
        Me.gbMethod.ResumeLayout(False)
        Me.gbMethod.PerformLayout()
        Me.gbAttribute.ResumeLayout(False)
        Me.gbType.ResumeLayout(False)
        Me.gbType.PerformLayout()
        Me.gbExpiryDate.ResumeLayout(False)
        Me.gbExpiryDate.PerformLayout()
        CType(Me.daysExpire, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLotExpired.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbBCMatched.ResumeLayout(False)
        Me.pnlBCBreakdown.ResumeLayout(False)
        Me.pnlBCBreakdown.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbBCEnabled5.ResumeLayout(False)
        Me.gbBCEnabled5.PerformLayout()
        CType(Me.nudBCEndPos5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBCStartPos5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBCEnabled4.ResumeLayout(False)
        Me.gbBCEnabled4.PerformLayout()
        CType(Me.nudBCEndPos4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBCStartPos4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBCEnabled3.ResumeLayout(False)
        Me.gbBCEnabled3.PerformLayout()
        CType(Me.nudBCEndPos3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBCStartPos3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBCEnabled2.ResumeLayout(False)
        Me.gbBCEnabled2.PerformLayout()
        CType(Me.nudBCEndPos2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBCStartPos2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbBCEnabled1.ResumeLayout(False)
        Me.gbBCEnabled1.PerformLayout()
        CType(Me.nudBCEndPos1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBCStartPos1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBCEnable.ResumeLayout(False)
        Me.pnlBCEnable.PerformLayout()
        Me.gbDimensions.ResumeLayout(False)
        Me.gbAutoCreateLotNo.ResumeLayout(False)
        Me.gbAutoCreateLotNo.PerformLayout()
        CType(Me.numNextLotNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
