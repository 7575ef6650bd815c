Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvAdjustments))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pbEmpPhoto = New System.Windows.Forms.PictureBox()
        Me.txtEmpNumber = New System.Windows.Forms.TextBox()
        Me.cmdFindEmp = New System.Windows.Forms.Button()
        Me.txtEmpName = New System.Windows.Forms.TextBox()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.dtpRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.lblRequiredDate = New System.Windows.Forms.Label()
        Me.cboToLoc = New System.Windows.Forms.ComboBox()
        Me.lblToLoc = New System.Windows.Forms.Label()
        Me.cboLocationDesc = New System.Windows.Forms.ComboBox()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpBuildDate = New System.Windows.Forms.DateTimePicker()
        Me.gbxRevaluation = New System.Windows.Forms.GroupBox()
        Me.optRevaluation = New System.Windows.Forms.RadioButton()
        Me.optAdjustment = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDeliveryMethod = New System.Windows.Forms.Label()
        Me.cboDelMethods = New System.Windows.Forms.ComboBox()
        Me.lblRequisitionReason = New System.Windows.Forms.Label()
        Me.cboRequisitionReason = New System.Windows.Forms.ComboBox()
        Me.lblIssueType = New System.Windows.Forms.Label()
        Me.cmdStatusTypes = New System.Windows.Forms.ComboBox()
        Me.cboApprovers = New System.Windows.Forms.ComboBox()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.lblWHInfo = New System.Windows.Forms.Label()
        Me.lblDepartment = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDecline = New System.Windows.Forms.ToolStripButton()
        Me.btnApprove = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnLabels = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.btnProject = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.btnImportXMLFile = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdjustments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdjCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.lblDocNumber = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtAcctNumber = New System.Windows.Forms.ToolStripLabel()
        Me.txtAcctDesc = New System.Windows.Forms.ToolStripLabel()
        Me.cmdFindAcct = New System.Windows.Forms.ToolStripButton()
        Me.flxAdjustment = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxImport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.openXmlFile = New System.Windows.Forms.OpenFileDialog()
        Me.flxImportSN = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel3.SuspendLayout()
        CType(Me.pbEmpPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxRevaluation.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImportSN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.AllowDrop = True
        Me.Panel3.Controls.Add(Me.pbEmpPhoto)
        Me.Panel3.Controls.Add(Me.txtEmpNumber)
        Me.Panel3.Controls.Add(Me.cmdFindEmp)
        Me.Panel3.Controls.Add(Me.txtEmpName)
        Me.Panel3.Controls.Add(Me.lblEmployee)
        Me.Panel3.Controls.Add(Me.dtpRequiredDate)
        Me.Panel3.Controls.Add(Me.lblRequiredDate)
        Me.Panel3.Controls.Add(Me.cboToLoc)
        Me.Panel3.Controls.Add(Me.lblToLoc)
        Me.Panel3.Controls.Add(Me.cboLocationDesc)
        Me.Panel3.Controls.Add(Me.cboLocation)
        Me.Panel3.Controls.Add(Me.lblLoc)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.txtComment)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.dtpBuildDate)
        Me.Panel3.Controls.Add(Me.gbxRevaluation)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 82)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1067, 104)
        Me.Panel3.TabIndex = 0
        '
        'pbEmpPhoto
        '
        Me.pbEmpPhoto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbEmpPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbEmpPhoto.Location = New System.Drawing.Point(950, 1)
        Me.pbEmpPhoto.Name = "pbEmpPhoto"
        Me.pbEmpPhoto.Size = New System.Drawing.Size(112, 100)
        Me.pbEmpPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbEmpPhoto.TabIndex = 20
        Me.pbEmpPhoto.TabStop = False
        '
        'txtEmpNumber
        '
        Me.txtEmpNumber.Location = New System.Drawing.Point(77, 67)
        Me.txtEmpNumber.Name = "txtEmpNumber"
        Me.txtEmpNumber.Size = New System.Drawing.Size(119, 26)
        Me.txtEmpNumber.TabIndex = 3
        '
        'cmdFindEmp
        '
        Me.cmdFindEmp.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFindEmp.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindEmp.Location = New System.Drawing.Point(361, 68)
        Me.cmdFindEmp.Name = "cmdFindEmp"
        Me.cmdFindEmp.Size = New System.Drawing.Size(38, 20)
        Me.cmdFindEmp.TabIndex = 5
        Me.cmdFindEmp.UseVisualStyleBackColor = True
        '
        'txtEmpName
        '
        Me.txtEmpName.Location = New System.Drawing.Point(202, 67)
        Me.txtEmpName.Name = "txtEmpName"
        Me.txtEmpName.Size = New System.Drawing.Size(153, 26)
        Me.txtEmpName.TabIndex = 4
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(11, 72)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(71, 19)
        Me.lblEmployee.TabIndex = 12
        Me.lblEmployee.Text = "Employee:"
        '
        'dtpRequiredDate
        '
        Me.dtpRequiredDate.Location = New System.Drawing.Point(764, 39)
        Me.dtpRequiredDate.Name = "dtpRequiredDate"
        Me.dtpRequiredDate.Size = New System.Drawing.Size(146, 26)
        Me.dtpRequiredDate.TabIndex = 8
        Me.dtpRequiredDate.Visible = False
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.AutoSize = True
        Me.lblRequiredDate.Location = New System.Drawing.Point(671, 42)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(99, 19)
        Me.lblRequiredDate.TabIndex = 14
        Me.lblRequiredDate.Text = "Required Date:"
        Me.lblRequiredDate.Visible = False
        '
        'cboToLoc
        '
        Me.cboToLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToLoc.FormattingEnabled = True
        Me.cboToLoc.Location = New System.Drawing.Point(507, 39)
        Me.cboToLoc.Name = "cboToLoc"
        Me.cboToLoc.Size = New System.Drawing.Size(146, 27)
        Me.cboToLoc.TabIndex = 7
        Me.cboToLoc.Visible = False
        '
        'lblToLoc
        '
        Me.lblToLoc.AutoSize = True
        Me.lblToLoc.Location = New System.Drawing.Point(436, 42)
        Me.lblToLoc.Name = "lblToLoc"
        Me.lblToLoc.Size = New System.Drawing.Size(82, 19)
        Me.lblToLoc.TabIndex = 13
        Me.lblToLoc.Text = "To Location:"
        Me.lblToLoc.Visible = False
        '
        'cboLocationDesc
        '
        Me.cboLocationDesc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocationDesc.FormattingEnabled = True
        Me.cboLocationDesc.Location = New System.Drawing.Point(436, 13)
        Me.cboLocationDesc.Name = "cboLocationDesc"
        Me.cboLocationDesc.Size = New System.Drawing.Size(18, 27)
        Me.cboLocationDesc.TabIndex = 9
        Me.cboLocationDesc.Visible = False
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(284, 13)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(146, 27)
        Me.cboLocation.TabIndex = 1
        '
        'lblLoc
        '
        Me.lblLoc.AutoSize = True
        Me.lblLoc.Location = New System.Drawing.Point(227, 16)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(64, 19)
        Me.lblLoc.TabIndex = 10
        Me.lblLoc.Text = "Location:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 19)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(75, 39)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(355, 26)
        Me.txtComment.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 19)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Date:"
        '
        'dtpBuildDate
        '
        Me.dtpBuildDate.Location = New System.Drawing.Point(75, 13)
        Me.dtpBuildDate.Name = "dtpBuildDate"
        Me.dtpBuildDate.Size = New System.Drawing.Size(146, 26)
        Me.dtpBuildDate.TabIndex = 0
        '
        'gbxRevaluation
        '
        Me.gbxRevaluation.Controls.Add(Me.optRevaluation)
        Me.gbxRevaluation.Controls.Add(Me.optAdjustment)
        Me.gbxRevaluation.Location = New System.Drawing.Point(460, 9)
        Me.gbxRevaluation.Name = "gbxRevaluation"
        Me.gbxRevaluation.Size = New System.Drawing.Size(205, 52)
        Me.gbxRevaluation.TabIndex = 6
        Me.gbxRevaluation.TabStop = False
        Me.gbxRevaluation.Text = "Adjustment Type"
        '
        'optRevaluation
        '
        Me.optRevaluation.AutoSize = True
        Me.optRevaluation.Location = New System.Drawing.Point(111, 21)
        Me.optRevaluation.Name = "optRevaluation"
        Me.optRevaluation.Size = New System.Drawing.Size(101, 23)
        Me.optRevaluation.TabIndex = 1
        Me.optRevaluation.TabStop = True
        Me.optRevaluation.Text = "Revaluation"
        Me.optRevaluation.UseVisualStyleBackColor = True
        '
        'optAdjustment
        '
        Me.optAdjustment.AutoSize = True
        Me.optAdjustment.Location = New System.Drawing.Point(16, 21)
        Me.optAdjustment.Name = "optAdjustment"
        Me.optAdjustment.Size = New System.Drawing.Size(101, 23)
        Me.optAdjustment.TabIndex = 0
        Me.optAdjustment.TabStop = True
        Me.optAdjustment.Text = "Adjustment"
        Me.optAdjustment.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Controls.Add(Me.lblDeliveryMethod)
        Me.Panel1.Controls.Add(Me.cboDelMethods)
        Me.Panel1.Controls.Add(Me.lblRequisitionReason)
        Me.Panel1.Controls.Add(Me.cboRequisitionReason)
        Me.Panel1.Controls.Add(Me.lblIssueType)
        Me.Panel1.Controls.Add(Me.cmdStatusTypes)
        Me.Panel1.Controls.Add(Me.cboApprovers)
        Me.Panel1.Controls.Add(Me.lblApprovers)
        Me.Panel1.Controls.Add(Me.lblWHInfo)
        Me.Panel1.Controls.Add(Me.lblDepartment)
        Me.Panel1.Controls.Add(Me.cboDepartment)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 525)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1067, 72)
        Me.Panel1.TabIndex = 2
        '
        'lblDeliveryMethod
        '
        Me.lblDeliveryMethod.AutoSize = True
        Me.lblDeliveryMethod.Location = New System.Drawing.Point(477, 48)
        Me.lblDeliveryMethod.Name = "lblDeliveryMethod"
        Me.lblDeliveryMethod.Size = New System.Drawing.Size(114, 19)
        Me.lblDeliveryMethod.TabIndex = 13
        Me.lblDeliveryMethod.Text = "Delivery Method:"
        Me.lblDeliveryMethod.Visible = False
        '
        'cboDelMethods
        '
        Me.cboDelMethods.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethods.DropDownWidth = 180
        Me.cboDelMethods.FormattingEnabled = True
        Me.cboDelMethods.Location = New System.Drawing.Point(577, 44)
        Me.cboDelMethods.Name = "cboDelMethods"
        Me.cboDelMethods.Size = New System.Drawing.Size(130, 27)
        Me.cboDelMethods.TabIndex = 12
        Me.cboDelMethods.Visible = False
        '
        'lblRequisitionReason
        '
        Me.lblRequisitionReason.AutoSize = True
        Me.lblRequisitionReason.Location = New System.Drawing.Point(477, 21)
        Me.lblRequisitionReason.Name = "lblRequisitionReason"
        Me.lblRequisitionReason.Size = New System.Drawing.Size(56, 19)
        Me.lblRequisitionReason.TabIndex = 11
        Me.lblRequisitionReason.Text = "Reason:"
        '
        'cboRequisitionReason
        '
        Me.cboRequisitionReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRequisitionReason.FormattingEnabled = True
        Me.cboRequisitionReason.Location = New System.Drawing.Point(577, 17)
        Me.cboRequisitionReason.MaxDropDownItems = 20
        Me.cboRequisitionReason.Name = "cboRequisitionReason"
        Me.cboRequisitionReason.Size = New System.Drawing.Size(130, 27)
        Me.cboRequisitionReason.TabIndex = 4
        '
        'lblIssueType
        '
        Me.lblIssueType.AutoSize = True
        Me.lblIssueType.Location = New System.Drawing.Point(274, 21)
        Me.lblIssueType.Name = "lblIssueType"
        Me.lblIssueType.Size = New System.Drawing.Size(75, 19)
        Me.lblIssueType.TabIndex = 9
        Me.lblIssueType.Text = "Issue Type:"
        '
        'cmdStatusTypes
        '
        Me.cmdStatusTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdStatusTypes.FormattingEnabled = True
        Me.cmdStatusTypes.Location = New System.Drawing.Point(337, 18)
        Me.cmdStatusTypes.MaxDropDownItems = 20
        Me.cmdStatusTypes.Name = "cmdStatusTypes"
        Me.cmdStatusTypes.Size = New System.Drawing.Size(130, 27)
        Me.cmdStatusTypes.TabIndex = 2
        '
        'cboApprovers
        '
        Me.cboApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboApprovers.DisplayMember = "UserName"
        Me.cboApprovers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprovers.DropDownWidth = 140
        Me.cboApprovers.Enabled = False
        Me.cboApprovers.FormattingEnabled = True
        Me.cboApprovers.Location = New System.Drawing.Point(123, 18)
        Me.cboApprovers.MaxDropDownItems = 20
        Me.cboApprovers.Name = "cboApprovers"
        Me.cboApprovers.Size = New System.Drawing.Size(140, 27)
        Me.cboApprovers.TabIndex = 0
        Me.cboApprovers.ValueMember = "Username"
        '
        'lblApprovers
        '
        Me.lblApprovers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblApprovers.AutoSize = True
        Me.lblApprovers.Location = New System.Drawing.Point(9, 21)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(133, 19)
        Me.lblApprovers.TabIndex = 7
        Me.lblApprovers.Text = "Available Approvers:"
        Me.lblApprovers.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWHInfo
        '
        Me.lblWHInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWHInfo.Location = New System.Drawing.Point(3, 1)
        Me.lblWHInfo.Name = "lblWHInfo"
        Me.lblWHInfo.Size = New System.Drawing.Size(1061, 13)
        Me.lblWHInfo.TabIndex = 6
        Me.lblWHInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(9, 48)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(86, 19)
        Me.lblDepartment.TabIndex = 8
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(123, 45)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(140, 27)
        Me.cboDepartment.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(850, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.4!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(214, 28)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(89, 4)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(121, 26)
        Me.nudTotal.TabIndex = 0
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 26)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Total:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmsDelete
        '
        Me.cmsDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAboveToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(195, 52)
        '
        'InsertRowAboveToolStripMenuItem
        '
        Me.InsertRowAboveToolStripMenuItem.Name = "InsertRowAboveToolStripMenuItem"
        Me.InsertRowAboveToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.InsertRowAboveToolStripMenuItem.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnDecline, Me.btnApprove, Me.btnHome, Me.ToolStripSeparator5, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.btnLabels, Me.ToolStripSeparator3, Me.btnRecord, Me.btnOpen, Me.ToolStripSeparator2, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator1, Me.btnAdjust, Me.btnConvert, Me.ToolStripSeparator6, Me.btnCenters, Me.btnProject, Me.btnFiles, Me.btnImportXMLFile})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1067, 27)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 24)
        Me.btnNew.Text = "New"
        '
        'btnDecline
        '
        Me.btnDecline.AccessibleName = "btnDecline"
        Me.btnDecline.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDecline.Image = CType(resources.GetObject("btnDecline.Image"), System.Drawing.Image)
        Me.btnDecline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDecline.Name = "btnDecline"
        Me.btnDecline.Size = New System.Drawing.Size(83, 24)
        Me.btnDecline.Tag = "Decline"
        Me.btnDecline.Text = "Decline"
        Me.btnDecline.Visible = False
        '
        'btnApprove
        '
        Me.btnApprove.AccessibleName = "btnApprove"
        Me.btnApprove.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnApprove.Image = CType(resources.GetObject("btnApprove.Image"), System.Drawing.Image)
        Me.btnApprove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnApprove.Name = "btnApprove"
        Me.btnApprove.Size = New System.Drawing.Size(90, 24)
        Me.btnApprove.Tag = "Approve"
        Me.btnApprove.Text = "Approve"
        Me.btnApprove.Visible = False
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(24, 24)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(24, 24)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(78, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'btnLabels
        '
        Me.btnLabels.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnLabels.Image = My.Resources.Resources.Shipping_Label_Printer
        Me.btnLabels.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(75, 24)
        Me.btnLabels.Text = "Labels"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(75, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(69, 24)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(24, 24)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(24, 24)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnAdjust
        '
        Me.btnAdjust.Enabled = False
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(75, 24)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Repeat
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(84, 24)
        Me.btnConvert.Text = "Convert"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnCenters
        '
        Me.btnCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(82, 24)
        Me.btnCenters.Text = "Centers"
        Me.btnCenters.ToolTipText = "Centers (Allocate / View)"
        '
        'btnProject
        '
        Me.btnProject.Enabled = False
        Me.btnProject.Image = My.Resources.Resources.Hardhat
        Me.btnProject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProject.Name = "btnProject"
        Me.btnProject.Size = New System.Drawing.Size(79, 24)
        Me.btnProject.Text = "Project"
        Me.btnProject.ToolTipText = "Projects (Allocate / View)"
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(109, 24)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        '
        'btnImportXMLFile
        '
        Me.btnImportXMLFile.Image = My.Resources.Resources.Import
        Me.btnImportXMLFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImportXMLFile.Name = "btnImportXMLFile"
        Me.btnImportXMLFile.Size = New System.Drawing.Size(137, 24)
        Me.btnImportXMLFile.Text = "Promtek Import"
        Me.btnImportXMLFile.ToolTipText = "Import XML File"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate, Me.mnuAdjustments, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1067, 28)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFileRemove, Me.ToolStripSeparator7, Me.mnuFileImport, Me.ToolStripMenuItem2, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileRecord.Text = "#Rec# Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileRemove.Text = "Cancel Docu&ment…"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileImport
        '
        Me.mnuFileImport.Image = My.Resources.Resources.Import
        Me.mnuFileImport.Name = "mnuFileImport"
        Me.mnuFileImport.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileImport.Text = "&Import Transaction..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(250, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(250, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(247, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(250, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem3, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(301, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(304, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuAdjustments
        '
        Me.mnuAdjustments.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdjCenters})
        Me.mnuAdjustments.Name = "mnuAdjustments"
        Me.mnuAdjustments.Size = New System.Drawing.Size(103, 24)
        Me.mnuAdjustments.Text = "&Adjustments"
        '
        'mnuAdjCenters
        '
        Me.mnuAdjCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.mnuAdjCenters.Name = "mnuAdjCenters"
        Me.mnuAdjCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAdjCenters.Size = New System.Drawing.Size(340, 26)
        Me.mnuAdjCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(66, 24)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportJournalEntry
        '
        Me.mnuReportJournalEntry.Image = My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xls"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 597)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1067, 25)
        Me.stsCompany.TabIndex = 6
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(879, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(173, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.lblDocNumber, Me.ToolStripSeparator4, Me.ToolStripLabel1, Me.txtAcctNumber, Me.txtAcctDesc, Me.cmdFindAcct})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 55)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1067, 27)
        Me.ToolStrip2.TabIndex = 5
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(81, 24)
        Me.ToolStripLabel2.Text = "Document:"
        '
        'lblDocNumber
        '
        Me.lblDocNumber.Name = "lblDocNumber"
        Me.lblDocNumber.Size = New System.Drawing.Size(113, 24)
        Me.lblDocNumber.Text = "ToolStripLabel3"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(66, 24)
        Me.ToolStripLabel1.Text = "Expense:"
        '
        'txtAcctNumber
        '
        Me.txtAcctNumber.BackColor = System.Drawing.SystemColors.Control
        Me.txtAcctNumber.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.txtAcctNumber.Name = "txtAcctNumber"
        Me.txtAcctNumber.Size = New System.Drawing.Size(73, 24)
        Me.txtAcctNumber.Text = "00000000"
        '
        'txtAcctDesc
        '
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.Size = New System.Drawing.Size(63, 24)
        Me.txtAcctDesc.Text = "Account"
        '
        'cmdFindAcct
        '
        Me.cmdFindAcct.Image = My.Resources.Resources.Accounts
        Me.cmdFindAcct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFindAcct.Name = "cmdFindAcct"
        Me.cmdFindAcct.Size = New System.Drawing.Size(83, 24)
        Me.cmdFindAcct.Text = "Change"
        Me.cmdFindAcct.ToolTipText = "Change Account"
        '
        'flxAdjustment
        '
        Me.flxAdjustment.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxAdjustment.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxAdjustment.AutoClipboard = True
        Me.flxAdjustment.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxAdjustment.ColumnInfo = resources.GetString("flxAdjustment.ColumnInfo")
        Me.flxAdjustment.ContextMenuStrip = Me.cmsDelete
        Me.flxAdjustment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxAdjustment.ExtendLastCol = True
        Me.flxAdjustment.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxAdjustment.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxAdjustment.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxAdjustment.Location = New System.Drawing.Point(0, 186)
        Me.flxAdjustment.Name = "flxAdjustment"
        Me.flxAdjustment.Rows.Count = 2
        Me.flxAdjustment.Rows.DefaultSize = 25
        Me.flxAdjustment.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxAdjustment.Size = New System.Drawing.Size(1067, 339)
        Me.flxAdjustment.StyleInfo = resources.GetString("flxAdjustment.StyleInfo")
        Me.flxAdjustment.TabIndex = 1
        Me.flxAdjustment.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
        '
        'flxImport
        '
        Me.flxImport.AllowDelete = True
        Me.flxImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImport.AutoClipboard = True
        Me.flxImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxImport.ColumnInfo = "1,1,0,0,0,125,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;"";}" & ChrW(9)
        Me.flxImport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxImport.Location = New System.Drawing.Point(0, 258)
        Me.flxImport.Name = "flxImport"
        Me.flxImport.Rows.Count = 1
        Me.flxImport.Rows.DefaultSize = 25
        Me.flxImport.Size = New System.Drawing.Size(774, 127)
        Me.flxImport.StyleInfo = resources.GetString("flxImport.StyleInfo")
        Me.flxImport.TabIndex = 27
        Me.flxImport.Visible = False
        Me.flxImport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
        '
        'openXmlFile
        '
        Me.openXmlFile.DefaultExt = "xml"
        Me.openXmlFile.Filter = "XML Files | *.xml"
        Me.openXmlFile.Title = "Select XML File..."
        '
        'flxImportSN
        '
        Me.flxImportSN.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportSN.AutoClipboard = True
        Me.flxImportSN.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxImportSN.ColumnInfo = "0,0,0,0,0,125,Columns:"
        Me.flxImportSN.ExtendLastCol = True
        Me.flxImportSN.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImportSN.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxImportSN.Location = New System.Drawing.Point(202, 152)
        Me.flxImportSN.Name = "flxImportSN"
        Me.flxImportSN.Rows.Count = 1
        Me.flxImportSN.Rows.DefaultSize = 25
        Me.flxImportSN.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImportSN.Size = New System.Drawing.Size(252, 141)
        Me.flxImportSN.StyleInfo = resources.GetString("flxImportSN.StyleInfo")
        Me.flxImportSN.TabIndex = 28
        Me.flxImportSN.Visible = False
        Me.flxImportSN.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
        '
        'frmInvAdjustments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1067, 622)
        Me.Controls.Add(Me.flxAdjustment)
        Me.Controls.Add(Me.flxImport)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.flxImportSN)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1000, 350)
        Me.Name = "frmInvAdjustments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventory Adjustments & Revaluation"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.pbEmpPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxRevaluation.ResumeLayout(False)
        Me.gbxRevaluation.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImportSN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
