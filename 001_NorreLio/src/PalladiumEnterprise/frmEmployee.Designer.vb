Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmployee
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmployee))
        Me.lblEmployeeName = New System.Windows.Forms.Label()
        Me.txtEmployeeName = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.gbApprover = New System.Windows.Forms.GroupBox()
        Me.lblApproverReq = New System.Windows.Forms.Label()
        Me.cboApprover = New System.Windows.Forms.ComboBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.hostImage = New System.Windows.Forms.Integration.ElementHost()
        Me.lblProvReq = New System.Windows.Forms.Label()
        Me.txtTagNo = New System.Windows.Forms.TextBox()
        Me.cboTitle = New System.Windows.Forms.ComboBox()
        Me.dtpSince = New System.Windows.Forms.DateTimePicker()
        Me.lblEmpSince = New System.Windows.Forms.Label()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.lblLU = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtSurname = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblSurname = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblTagNo = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.cmdCustLookup = New System.Windows.Forms.Button()
        Me.gbProfitCentre = New System.Windows.Forms.GroupBox()
        Me.txtProfitCenter = New System.Windows.Forms.TextBox()
        Me.lblProfitCentreReq = New System.Windows.Forms.Label()
        Me.cmdProfitCentre = New System.Windows.Forms.Button()
        Me.gbxDepartments = New System.Windows.Forms.GroupBox()
        Me.lblDepartmentReq = New System.Windows.Forms.Label()
        Me.cboDepartment = New System.Windows.Forms.ComboBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtField12 = New System.Windows.Forms.TextBox()
        Me.lblField12 = New System.Windows.Forms.Label()
        Me.txtField6 = New System.Windows.Forms.TextBox()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.txtField11 = New System.Windows.Forms.TextBox()
        Me.lblField11 = New System.Windows.Forms.Label()
        Me.txtField5 = New System.Windows.Forms.TextBox()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.txtField10 = New System.Windows.Forms.TextBox()
        Me.lblField10 = New System.Windows.Forms.Label()
        Me.txtField4 = New System.Windows.Forms.TextBox()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.txtField9 = New System.Windows.Forms.TextBox()
        Me.lblField9 = New System.Windows.Forms.Label()
        Me.txtField3 = New System.Windows.Forms.TextBox()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.txtField8 = New System.Windows.Forms.TextBox()
        Me.lblField8 = New System.Windows.Forms.Label()
        Me.txtField2 = New System.Windows.Forms.TextBox()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.txtField7 = New System.Windows.Forms.TextBox()
        Me.lblField7 = New System.Windows.Forms.Label()
        Me.txtField1 = New System.Windows.Forms.TextBox()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.tgpItemBudget = New System.Windows.Forms.TabPage()
        Me.chkReferenceNo = New System.Windows.Forms.CheckBox()
        Me.grpBudgetDate = New System.Windows.Forms.GroupBox()
        Me.dtpBudgetDate = New System.Windows.Forms.DateTimePicker()
        Me.lblBudgetDate = New System.Windows.Forms.Label()
        Me.flxItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboProfile = New System.Windows.Forms.ComboBox()
        Me.optProfile = New System.Windows.Forms.RadioButton()
        Me.optManual = New System.Windows.Forms.RadioButton()
        Me.tgpSecurity1 = New System.Windows.Forms.TabPage()
        Me.lblPinConfReq = New System.Windows.Forms.Label()
        Me.lblPinReq = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.txtRePinNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpFingerprints = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.hostImageFingerprint = New System.Windows.Forms.Integration.ElementHost()
        Me.txtPinNo = New System.Windows.Forms.TextBox()
        Me.lblPinNo = New System.Windows.Forms.Label()
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.txtEmployeeNumber = New System.Windows.Forms.TextBox()
        Me.lblEmployeeNumber = New System.Windows.Forms.Label()
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.infoProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.errorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblNumReq = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.pbEmployee = New System.Windows.Forms.PictureBox()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.gbApprover.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbProfitCentre.SuspendLayout()
        Me.gbxDepartments.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tgpItemBudget.SuspendLayout()
        Me.grpBudgetDate.SuspendLayout()
        CType(Me.flxItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tgpSecurity1.SuspendLayout()
        Me.grpFingerprints.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEmployeeName
        '
        Me.lblEmployeeName.AutoSize = True
        Me.lblEmployeeName.Location = New System.Drawing.Point(76, 41)
        Me.lblEmployeeName.Name = "lblEmployeeName"
        Me.lblEmployeeName.Size = New System.Drawing.Size(39, 13)
        Me.lblEmployeeName.TabIndex = 11
        Me.lblEmployeeName.Text = "Name:"
        '
        'txtEmployeeName
        '
        Me.txtEmployeeName.Location = New System.Drawing.Point(129, 38)
        Me.txtEmployeeName.MaxLength = 200
        Me.txtEmployeeName.Name = "txtEmployeeName"
        Me.txtEmployeeName.Size = New System.Drawing.Size(322, 22)
        Me.txtEmployeeName.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 474)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(117, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Inactive Employee"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'gbApprover
        '
        Me.gbApprover.Controls.Add(Me.lblApproverReq)
        Me.gbApprover.Controls.Add(Me.cboApprover)
        Me.gbApprover.Location = New System.Drawing.Point(13, 15)
        Me.gbApprover.Name = "gbApprover"
        Me.gbApprover.Size = New System.Drawing.Size(241, 53)
        Me.gbApprover.TabIndex = 0
        Me.gbApprover.TabStop = False
        Me.gbApprover.Text = "Internal Requisition Approver"
        '
        'lblApproverReq
        '
        Me.lblApproverReq.AutoSize = True
        Me.lblApproverReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApproverReq.ForeColor = System.Drawing.Color.Red
        Me.lblApproverReq.Location = New System.Drawing.Point(4, 17)
        Me.lblApproverReq.Name = "lblApproverReq"
        Me.lblApproverReq.Size = New System.Drawing.Size(12, 13)
        Me.lblApproverReq.TabIndex = 1
        Me.lblApproverReq.Text = "*"
        Me.lblApproverReq.Visible = False
        '
        'cboApprover
        '
        Me.cboApprover.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprover.DropDownWidth = 280
        Me.cboApprover.FormattingEnabled = True
        Me.cboApprover.Location = New System.Drawing.Point(19, 19)
        Me.cboApprover.MaxDropDownItems = 20
        Me.cboApprover.Name = "cboApprover"
        Me.cboApprover.Size = New System.Drawing.Size(205, 21)
        Me.cboApprover.TabIndex = 0
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(640, 468)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 6
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(721, 468)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tgpItemBudget)
        Me.TabControl1.Controls.Add(Me.tgpSecurity1)
        Me.TabControl1.Location = New System.Drawing.Point(10, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(16, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(786, 385)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.lblProvReq)
        Me.TabPage1.Controls.Add(Me.txtTagNo)
        Me.TabPage1.Controls.Add(Me.cboTitle)
        Me.TabPage1.Controls.Add(Me.dtpSince)
        Me.TabPage1.Controls.Add(Me.lblEmpSince)
        Me.TabPage1.Controls.Add(Me.lblLastUpdated)
        Me.TabPage1.Controls.Add(Me.lblLU)
        Me.TabPage1.Controls.Add(Me.lblTitle)
        Me.TabPage1.Controls.Add(Me.txtSurname)
        Me.TabPage1.Controls.Add(Me.lblPhone)
        Me.TabPage1.Controls.Add(Me.lblSurname)
        Me.TabPage1.Controls.Add(Me.lblEmail)
        Me.TabPage1.Controls.Add(Me.lblTagNo)
        Me.TabPage1.Controls.Add(Me.txtPhone)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(778, 359)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Employee Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Location = New System.Drawing.Point(432, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox2.Size = New System.Drawing.Size(317, 295)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Photo"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.hostImage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(307, 270)
        Me.Panel2.TabIndex = 0
        '
        'hostImage
        '
        Me.hostImage.Location = New System.Drawing.Point(0, 0)
        Me.hostImage.Name = "hostImage"
        Me.hostImage.Size = New System.Drawing.Size(304, 267)
        Me.hostImage.TabIndex = 2
        Me.hostImage.Text = "hostImage"
        Me.hostImage.Child = Nothing
        '
        'lblProvReq
        '
        Me.lblProvReq.AutoSize = True
        Me.lblProvReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvReq.ForeColor = System.Drawing.Color.Red
        Me.lblProvReq.Location = New System.Drawing.Point(3, 30)
        Me.lblProvReq.Name = "lblProvReq"
        Me.lblProvReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProvReq.TabIndex = 22
        Me.lblProvReq.Text = "*"
        Me.lblProvReq.Visible = False
        '
        'txtTagNo
        '
        Me.txtTagNo.Location = New System.Drawing.Point(80, 149)
        Me.txtTagNo.Name = "txtTagNo"
        Me.txtTagNo.Size = New System.Drawing.Size(215, 22)
        Me.txtTagNo.TabIndex = 6
        '
        'cboTitle
        '
        Me.cboTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitle.DropDownWidth = 300
        Me.cboTitle.FormattingEnabled = True
        Me.cboTitle.Items.AddRange(New Object() {"Dr.", "Mr.", "Mrs.", "Miss"})
        Me.cboTitle.Location = New System.Drawing.Point(80, 26)
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(215, 21)
        Me.cboTitle.TabIndex = 2
        '
        'dtpSince
        '
        Me.dtpSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpSince.Location = New System.Drawing.Point(530, 327)
        Me.dtpSince.Name = "dtpSince"
        Me.dtpSince.Size = New System.Drawing.Size(219, 22)
        Me.dtpSince.TabIndex = 7
        Me.dtpSince.Value = New Date(2007, 10, 16, 0, 0, 0, 0)
        '
        'lblEmpSince
        '
        Me.lblEmpSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEmpSince.AutoSize = True
        Me.lblEmpSince.Location = New System.Drawing.Point(432, 330)
        Me.lblEmpSince.Name = "lblEmpSince"
        Me.lblEmpSince.Size = New System.Drawing.Size(89, 13)
        Me.lblEmpSince.TabIndex = 37
        Me.lblEmpSince.Text = "Employee Since:"
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.Location = New System.Drawing.Point(99, 336)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(46, 13)
        Me.lblLastUpdated.TabIndex = 36
        Me.lblLastUpdated.Text = "Label21"
        '
        'lblLU
        '
        Me.lblLU.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLU.AutoSize = True
        Me.lblLU.Location = New System.Drawing.Point(19, 336)
        Me.lblLU.Name = "lblLU"
        Me.lblLU.Size = New System.Drawing.Size(78, 13)
        Me.lblLU.TabIndex = 35
        Me.lblLU.Text = "Last Updated:"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(15, 30)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(31, 13)
        Me.lblTitle.TabIndex = 18
        Me.lblTitle.Text = "Title:"
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(80, 55)
        Me.txtSurname.MaxLength = 100
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(215, 22)
        Me.txtSurname.TabIndex = 3
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(15, 121)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(43, 13)
        Me.lblPhone.TabIndex = 27
        Me.lblPhone.Text = "Phone:"
        '
        'lblSurname
        '
        Me.lblSurname.AutoSize = True
        Me.lblSurname.Location = New System.Drawing.Point(15, 58)
        Me.lblSurname.Name = "lblSurname"
        Me.lblSurname.Size = New System.Drawing.Size(55, 13)
        Me.lblSurname.TabIndex = 19
        Me.lblSurname.Text = "Surname:"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(15, 89)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(37, 13)
        Me.lblEmail.TabIndex = 31
        Me.lblEmail.Text = "Email:"
        '
        'lblTagNo
        '
        Me.lblTagNo.AutoSize = True
        Me.lblTagNo.Location = New System.Drawing.Point(15, 152)
        Me.lblTagNo.Name = "lblTagNo"
        Me.lblTagNo.Size = New System.Drawing.Size(48, 13)
        Me.lblTagNo.TabIndex = 28
        Me.lblTagNo.Text = "Tag No.:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(80, 118)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(215, 22)
        Me.txtPhone.TabIndex = 5
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(80, 86)
        Me.txtEmail.MaxLength = 250
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(215, 22)
        Me.txtEmail.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.gbProfitCentre)
        Me.TabPage2.Controls.Add(Me.gbxDepartments)
        Me.TabPage2.Controls.Add(Me.gbApprover)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(778, 359)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCustName)
        Me.GroupBox1.Controls.Add(Me.txtCustNumber)
        Me.GroupBox1.Controls.Add(Me.cmdCustLookup)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 203)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(403, 53)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customer"
        Me.toolTip.SetToolTip(Me.GroupBox1, "Assigning an Employee to a Customer will allow you to Invoice Inventory Issues to" & _
        " the Customer")
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(108, 20)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(253, 22)
        Me.txtCustName.TabIndex = 3
        Me.txtCustName.TabStop = False
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(19, 20)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(83, 22)
        Me.txtCustNumber.TabIndex = 0
        Me.txtCustNumber.TabStop = False
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = CType(resources.GetObject("cmdCustLookup.Image"), System.Drawing.Image)
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(367, 19)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdCustLookup.TabIndex = 1
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'gbProfitCentre
        '
        Me.gbProfitCentre.Controls.Add(Me.txtProfitCenter)
        Me.gbProfitCentre.Controls.Add(Me.lblProfitCentreReq)
        Me.gbProfitCentre.Controls.Add(Me.cmdProfitCentre)
        Me.gbProfitCentre.Location = New System.Drawing.Point(13, 74)
        Me.gbProfitCentre.Name = "gbProfitCentre"
        Me.gbProfitCentre.Size = New System.Drawing.Size(241, 53)
        Me.gbProfitCentre.TabIndex = 1
        Me.gbProfitCentre.TabStop = False
        Me.gbProfitCentre.Text = "Profit Centre"
        '
        'txtProfitCenter
        '
        Me.txtProfitCenter.Location = New System.Drawing.Point(19, 19)
        Me.txtProfitCenter.Name = "txtProfitCenter"
        Me.txtProfitCenter.ReadOnly = True
        Me.txtProfitCenter.Size = New System.Drawing.Size(172, 22)
        Me.txtProfitCenter.TabIndex = 0
        Me.txtProfitCenter.TabStop = False
        '
        'lblProfitCentreReq
        '
        Me.lblProfitCentreReq.AutoSize = True
        Me.lblProfitCentreReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProfitCentreReq.ForeColor = System.Drawing.Color.Red
        Me.lblProfitCentreReq.Location = New System.Drawing.Point(4, 17)
        Me.lblProfitCentreReq.Name = "lblProfitCentreReq"
        Me.lblProfitCentreReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProfitCentreReq.TabIndex = 2
        Me.lblProfitCentreReq.Text = "*"
        Me.lblProfitCentreReq.Visible = False
        '
        'cmdProfitCentre
        '
        Me.cmdProfitCentre.Image = CType(resources.GetObject("cmdProfitCentre.Image"), System.Drawing.Image)
        Me.cmdProfitCentre.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProfitCentre.Location = New System.Drawing.Point(197, 19)
        Me.cmdProfitCentre.Name = "cmdProfitCentre"
        Me.cmdProfitCentre.Size = New System.Drawing.Size(27, 21)
        Me.cmdProfitCentre.TabIndex = 1
        Me.cmdProfitCentre.UseVisualStyleBackColor = True
        '
        'gbxDepartments
        '
        Me.gbxDepartments.Controls.Add(Me.lblDepartmentReq)
        Me.gbxDepartments.Controls.Add(Me.cboDepartment)
        Me.gbxDepartments.Location = New System.Drawing.Point(13, 133)
        Me.gbxDepartments.Name = "gbxDepartments"
        Me.gbxDepartments.Size = New System.Drawing.Size(241, 53)
        Me.gbxDepartments.TabIndex = 2
        Me.gbxDepartments.TabStop = False
        Me.gbxDepartments.Text = "Department"
        '
        'lblDepartmentReq
        '
        Me.lblDepartmentReq.AutoSize = True
        Me.lblDepartmentReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartmentReq.ForeColor = System.Drawing.Color.Red
        Me.lblDepartmentReq.Location = New System.Drawing.Point(4, 17)
        Me.lblDepartmentReq.Name = "lblDepartmentReq"
        Me.lblDepartmentReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDepartmentReq.TabIndex = 1
        Me.lblDepartmentReq.Text = "*"
        Me.lblDepartmentReq.Visible = False
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 280
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(19, 19)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(205, 21)
        Me.cboDepartment.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtField12)
        Me.TabPage3.Controls.Add(Me.lblField12)
        Me.TabPage3.Controls.Add(Me.txtField6)
        Me.TabPage3.Controls.Add(Me.lblField6)
        Me.TabPage3.Controls.Add(Me.txtField11)
        Me.TabPage3.Controls.Add(Me.lblField11)
        Me.TabPage3.Controls.Add(Me.txtField5)
        Me.TabPage3.Controls.Add(Me.lblField5)
        Me.TabPage3.Controls.Add(Me.txtField10)
        Me.TabPage3.Controls.Add(Me.lblField10)
        Me.TabPage3.Controls.Add(Me.txtField4)
        Me.TabPage3.Controls.Add(Me.lblField4)
        Me.TabPage3.Controls.Add(Me.txtField9)
        Me.TabPage3.Controls.Add(Me.lblField9)
        Me.TabPage3.Controls.Add(Me.txtField3)
        Me.TabPage3.Controls.Add(Me.lblField3)
        Me.TabPage3.Controls.Add(Me.txtField8)
        Me.TabPage3.Controls.Add(Me.lblField8)
        Me.TabPage3.Controls.Add(Me.txtField2)
        Me.TabPage3.Controls.Add(Me.lblField2)
        Me.TabPage3.Controls.Add(Me.txtField7)
        Me.TabPage3.Controls.Add(Me.lblField7)
        Me.TabPage3.Controls.Add(Me.txtField1)
        Me.TabPage3.Controls.Add(Me.lblField1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(778, 359)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Optional Fields"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtField12
        '
        Me.txtField12.Location = New System.Drawing.Point(424, 183)
        Me.txtField12.MaxLength = 100
        Me.txtField12.Name = "txtField12"
        Me.txtField12.Size = New System.Drawing.Size(215, 22)
        Me.txtField12.TabIndex = 42
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(359, 187)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 43
        Me.lblField12.Text = "Field 12:"
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(82, 183)
        Me.txtField6.MaxLength = 100
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(215, 22)
        Me.txtField6.TabIndex = 30
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(17, 187)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 41
        Me.lblField6.Text = "Field 6:"
        '
        'txtField11
        '
        Me.txtField11.Location = New System.Drawing.Point(424, 151)
        Me.txtField11.MaxLength = 100
        Me.txtField11.Name = "txtField11"
        Me.txtField11.Size = New System.Drawing.Size(215, 22)
        Me.txtField11.TabIndex = 40
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(359, 155)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 39
        Me.lblField11.Text = "Field 11:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(82, 151)
        Me.txtField5.MaxLength = 100
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(215, 22)
        Me.txtField5.TabIndex = 28
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(17, 155)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 37
        Me.lblField5.Text = "Field 5:"
        '
        'txtField10
        '
        Me.txtField10.Location = New System.Drawing.Point(424, 116)
        Me.txtField10.MaxLength = 100
        Me.txtField10.Name = "txtField10"
        Me.txtField10.Size = New System.Drawing.Size(215, 22)
        Me.txtField10.TabIndex = 38
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(359, 120)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 35
        Me.lblField10.Text = "Field 10:"
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(82, 116)
        Me.txtField4.MaxLength = 100
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(215, 22)
        Me.txtField4.TabIndex = 26
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(17, 120)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 33
        Me.lblField4.Text = "Field 4:"
        '
        'txtField9
        '
        Me.txtField9.Location = New System.Drawing.Point(424, 83)
        Me.txtField9.MaxLength = 100
        Me.txtField9.Name = "txtField9"
        Me.txtField9.Size = New System.Drawing.Size(215, 22)
        Me.txtField9.TabIndex = 36
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(359, 87)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 31
        Me.lblField9.Text = "Field 9:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(82, 83)
        Me.txtField3.MaxLength = 100
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(215, 22)
        Me.txtField3.TabIndex = 24
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(17, 87)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 29
        Me.lblField3.Text = "Field 3:"
        '
        'txtField8
        '
        Me.txtField8.Location = New System.Drawing.Point(424, 48)
        Me.txtField8.MaxLength = 100
        Me.txtField8.Name = "txtField8"
        Me.txtField8.Size = New System.Drawing.Size(215, 22)
        Me.txtField8.TabIndex = 34
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(359, 52)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 27
        Me.lblField8.Text = "Field 8:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(82, 48)
        Me.txtField2.MaxLength = 100
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(215, 22)
        Me.txtField2.TabIndex = 22
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(17, 52)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 25
        Me.lblField2.Text = "Field 2:"
        '
        'txtField7
        '
        Me.txtField7.Location = New System.Drawing.Point(424, 14)
        Me.txtField7.MaxLength = 100
        Me.txtField7.Name = "txtField7"
        Me.txtField7.Size = New System.Drawing.Size(215, 22)
        Me.txtField7.TabIndex = 32
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(359, 18)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 23
        Me.lblField7.Text = "Field 7:"
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(82, 14)
        Me.txtField1.MaxLength = 100
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(215, 22)
        Me.txtField1.TabIndex = 20
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(17, 18)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 21
        Me.lblField1.Text = "Field 1:"
        '
        'tgpItemBudget
        '
        Me.tgpItemBudget.Controls.Add(Me.chkReferenceNo)
        Me.tgpItemBudget.Controls.Add(Me.grpBudgetDate)
        Me.tgpItemBudget.Controls.Add(Me.flxItems)
        Me.tgpItemBudget.Controls.Add(Me.GroupBox3)
        Me.tgpItemBudget.Location = New System.Drawing.Point(4, 22)
        Me.tgpItemBudget.Name = "tgpItemBudget"
        Me.tgpItemBudget.Padding = New System.Windows.Forms.Padding(3)
        Me.tgpItemBudget.Size = New System.Drawing.Size(778, 359)
        Me.tgpItemBudget.TabIndex = 3
        Me.tgpItemBudget.Text = "Item Budget"
        Me.tgpItemBudget.UseVisualStyleBackColor = True
        '
        'chkReferenceNo
        '
        Me.chkReferenceNo.AutoSize = True
        Me.chkReferenceNo.Location = New System.Drawing.Point(15, 325)
        Me.chkReferenceNo.Name = "chkReferenceNo"
        Me.chkReferenceNo.Size = New System.Drawing.Size(374, 17)
        Me.chkReferenceNo.TabIndex = 10
        Me.chkReferenceNo.Text = "Non-Budgeted Items Require Additional Internal Reference Number"
        Me.chkReferenceNo.UseVisualStyleBackColor = True
        '
        'grpBudgetDate
        '
        Me.grpBudgetDate.Controls.Add(Me.dtpBudgetDate)
        Me.grpBudgetDate.Controls.Add(Me.lblBudgetDate)
        Me.grpBudgetDate.Location = New System.Drawing.Point(403, 6)
        Me.grpBudgetDate.Name = "grpBudgetDate"
        Me.grpBudgetDate.Size = New System.Drawing.Size(369, 60)
        Me.grpBudgetDate.TabIndex = 9
        Me.grpBudgetDate.TabStop = False
        '
        'dtpBudgetDate
        '
        Me.dtpBudgetDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpBudgetDate.Location = New System.Drawing.Point(121, 22)
        Me.dtpBudgetDate.Name = "dtpBudgetDate"
        Me.dtpBudgetDate.Size = New System.Drawing.Size(169, 22)
        Me.dtpBudgetDate.TabIndex = 5
        Me.dtpBudgetDate.TabStop = False
        Me.dtpBudgetDate.Value = New Date(2020, 6, 8, 12, 12, 40, 0)
        '
        'lblBudgetDate
        '
        Me.lblBudgetDate.AutoSize = True
        Me.lblBudgetDate.Location = New System.Drawing.Point(12, 26)
        Me.lblBudgetDate.Name = "lblBudgetDate"
        Me.lblBudgetDate.Size = New System.Drawing.Size(102, 13)
        Me.lblBudgetDate.TabIndex = 0
        Me.lblBudgetDate.Text = "Budget Start Date:"
        '
        'flxItems
        '
        Me.flxItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItems.AutoClipboard = True
        Me.flxItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItems.ColumnInfo = resources.GetString("flxItems.ColumnInfo")
        Me.flxItems.ContextMenuStrip = Me.cmsDelete
        Me.flxItems.ExtendLastCol = True
        Me.flxItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItems.Location = New System.Drawing.Point(3, 72)
        Me.flxItems.Name = "flxItems"
        Me.flxItems.Rows.Count = 2
        Me.flxItems.Rows.DefaultSize = 21
        Me.flxItems.Size = New System.Drawing.Size(772, 231)
        Me.flxItems.StyleInfo = resources.GetString("flxItems.StyleInfo")
        Me.flxItems.TabIndex = 8
        Me.flxItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDelete
        '
        Me.cmsDelete.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboProfile)
        Me.GroupBox3.Controls.Add(Me.optProfile)
        Me.GroupBox3.Controls.Add(Me.optManual)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(369, 60)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'cboProfile
        '
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.FormattingEnabled = True
        Me.cboProfile.Location = New System.Drawing.Point(147, 35)
        Me.cboProfile.MaxDropDownItems = 20
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(216, 21)
        Me.cboProfile.TabIndex = 51
        '
        'optProfile
        '
        Me.optProfile.AutoSize = True
        Me.optProfile.Location = New System.Drawing.Point(9, 35)
        Me.optProfile.Name = "optProfile"
        Me.optProfile.Size = New System.Drawing.Size(135, 17)
        Me.optProfile.TabIndex = 1
        Me.optProfile.TabStop = True
        Me.optProfile.Text = "Material Issue Profile:"
        Me.optProfile.UseVisualStyleBackColor = True
        '
        'optManual
        '
        Me.optManual.AutoSize = True
        Me.optManual.Checked = True
        Me.optManual.Location = New System.Drawing.Point(9, 12)
        Me.optManual.Name = "optManual"
        Me.optManual.Size = New System.Drawing.Size(64, 17)
        Me.optManual.TabIndex = 0
        Me.optManual.TabStop = True
        Me.optManual.Text = "Manual"
        Me.optManual.UseVisualStyleBackColor = True
        '
        'tgpSecurity1
        '
        Me.tgpSecurity1.Controls.Add(Me.lblPinConfReq)
        Me.tgpSecurity1.Controls.Add(Me.lblPinReq)
        Me.tgpSecurity1.Controls.Add(Me.lblError)
        Me.tgpSecurity1.Controls.Add(Me.txtRePinNo)
        Me.tgpSecurity1.Controls.Add(Me.Label2)
        Me.tgpSecurity1.Controls.Add(Me.Label1)
        Me.tgpSecurity1.Controls.Add(Me.grpFingerprints)
        Me.tgpSecurity1.Controls.Add(Me.txtPinNo)
        Me.tgpSecurity1.Controls.Add(Me.lblPinNo)
        Me.tgpSecurity1.Location = New System.Drawing.Point(4, 22)
        Me.tgpSecurity1.Name = "tgpSecurity1"
        Me.tgpSecurity1.Padding = New System.Windows.Forms.Padding(3)
        Me.tgpSecurity1.Size = New System.Drawing.Size(778, 359)
        Me.tgpSecurity1.TabIndex = 4
        Me.tgpSecurity1.Text = "Security"
        Me.tgpSecurity1.UseVisualStyleBackColor = True
        '
        'lblPinConfReq
        '
        Me.lblPinConfReq.AutoSize = True
        Me.lblPinConfReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPinConfReq.ForeColor = System.Drawing.Color.Red
        Me.lblPinConfReq.Location = New System.Drawing.Point(6, 57)
        Me.lblPinConfReq.Name = "lblPinConfReq"
        Me.lblPinConfReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPinConfReq.TabIndex = 45
        Me.lblPinConfReq.Text = "*"
        Me.lblPinConfReq.Visible = False
        '
        'lblPinReq
        '
        Me.lblPinReq.AutoSize = True
        Me.lblPinReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPinReq.ForeColor = System.Drawing.Color.Red
        Me.lblPinReq.Location = New System.Drawing.Point(6, 19)
        Me.lblPinReq.Name = "lblPinReq"
        Me.lblPinReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPinReq.TabIndex = 44
        Me.lblPinReq.Text = "*"
        Me.lblPinReq.Visible = False
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(112, 78)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(233, 26)
        Me.lblError.TabIndex = 43
        Me.lblError.Text = "Pin Numbers do not match. Please try again." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblError.Visible = False
        '
        'txtRePinNo
        '
        Me.txtRePinNo.Location = New System.Drawing.Point(114, 53)
        Me.txtRePinNo.MaxLength = 4
        Me.txtRePinNo.Name = "txtRePinNo"
        Me.txtRePinNo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtRePinNo.Size = New System.Drawing.Size(223, 22)
        Me.txtRePinNo.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(91, 13)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Confirm Pin No.:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(362, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 345)
        Me.Label1.TabIndex = 40
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpFingerprints
        '
        Me.grpFingerprints.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFingerprints.Controls.Add(Me.Panel1)
        Me.grpFingerprints.Location = New System.Drawing.Point(410, 7)
        Me.grpFingerprints.Name = "grpFingerprints"
        Me.grpFingerprints.Padding = New System.Windows.Forms.Padding(5)
        Me.grpFingerprints.Size = New System.Drawing.Size(345, 346)
        Me.grpFingerprints.TabIndex = 39
        Me.grpFingerprints.TabStop = False
        Me.grpFingerprints.Text = "Fingerprints"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.hostImageFingerprint)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(5, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(335, 321)
        Me.Panel1.TabIndex = 0
        '
        'hostImageFingerprint
        '
        Me.hostImageFingerprint.Location = New System.Drawing.Point(0, 0)
        Me.hostImageFingerprint.Name = "hostImageFingerprint"
        Me.hostImageFingerprint.Size = New System.Drawing.Size(332, 310)
        Me.hostImageFingerprint.TabIndex = 2
        Me.hostImageFingerprint.Text = "ElementHost1"
        Me.hostImageFingerprint.Child = Nothing
        '
        'txtPinNo
        '
        Me.txtPinNo.Location = New System.Drawing.Point(114, 15)
        Me.txtPinNo.MaxLength = 4
        Me.txtPinNo.Name = "txtPinNo"
        Me.txtPinNo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPinNo.Size = New System.Drawing.Size(223, 22)
        Me.txtPinNo.TabIndex = 0
        '
        'lblPinNo
        '
        Me.lblPinNo.AutoSize = True
        Me.lblPinNo.Location = New System.Drawing.Point(17, 19)
        Me.lblPinNo.Name = "lblPinNo"
        Me.lblPinNo.Size = New System.Drawing.Size(77, 13)
        Me.lblPinNo.TabIndex = 4
        Me.lblPinNo.Text = "Enter Pin No.:"
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'txtEmployeeNumber
        '
        Me.txtEmployeeNumber.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmployeeNumber.Location = New System.Drawing.Point(129, 12)
        Me.txtEmployeeNumber.MaxLength = 20
        Me.txtEmployeeNumber.Name = "txtEmployeeNumber"
        Me.txtEmployeeNumber.Size = New System.Drawing.Size(180, 22)
        Me.txtEmployeeNumber.TabIndex = 0
        '
        'lblEmployeeNumber
        '
        Me.lblEmployeeNumber.AutoSize = True
        Me.lblEmployeeNumber.Location = New System.Drawing.Point(76, 15)
        Me.lblEmployeeNumber.Name = "lblEmployeeNumber"
        Me.lblEmployeeNumber.Size = New System.Drawing.Size(51, 13)
        Me.lblEmployeeNumber.TabIndex = 10
        Me.lblEmployeeNumber.Text = "Number:"
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(resources.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'lblNumReq
        '
        Me.lblNumReq.AutoSize = True
        Me.lblNumReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumReq.Location = New System.Drawing.Point(67, 15)
        Me.lblNumReq.Name = "lblNumReq"
        Me.lblNumReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNumReq.TabIndex = 33
        Me.lblNumReq.Text = "*"
        Me.lblNumReq.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(552, 12)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(244, 13)
        Me.lblRequired.TabIndex = 34
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRequired.Visible = False
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(67, 41)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 35
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'pbEmployee
        '
        Me.pbEmployee.Image = CType(resources.GetObject("pbEmployee.Image"), System.Drawing.Image)
        Me.pbEmployee.Location = New System.Drawing.Point(12, 12)
        Me.pbEmployee.Name = "pbEmployee"
        Me.pbEmployee.Size = New System.Drawing.Size(48, 48)
        Me.pbEmployee.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbEmployee.TabIndex = 13
        Me.pbEmployee.TabStop = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(295, 470)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 4
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(376, 470)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'frmEmployee
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(810, 505)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.lblNumReq)
        Me.Controls.Add(Me.pbEmployee)
        Me.Controls.Add(Me.txtEmployeeNumber)
        Me.Controls.Add(Me.lblEmployeeNumber)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lblEmployeeName)
        Me.Controls.Add(Me.txtEmployeeName)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmployee"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee"
        Me.gbApprover.ResumeLayout(False)
        Me.gbApprover.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbProfitCentre.ResumeLayout(False)
        Me.gbProfitCentre.PerformLayout()
        Me.gbxDepartments.ResumeLayout(False)
        Me.gbxDepartments.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tgpItemBudget.ResumeLayout(False)
        Me.tgpItemBudget.PerformLayout()
        Me.grpBudgetDate.ResumeLayout(False)
        Me.grpBudgetDate.PerformLayout()
        CType(Me.flxItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tgpSecurity1.ResumeLayout(False)
        Me.tgpSecurity1.PerformLayout()
        Me.grpFingerprints.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmployeeName As System.Windows.Forms.Label
    Friend WithEvents txtEmployeeName As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents gbApprover As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cboApprover As System.Windows.Forms.ComboBox
    Friend WithEvents gbxDepartments As System.Windows.Forms.GroupBox
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents txtEmployeeNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployeeNumber As System.Windows.Forms.Label
    Friend WithEvents pbEmployee As System.Windows.Forms.PictureBox
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents gbProfitCentre As System.Windows.Forms.GroupBox
    Friend WithEvents cmdProfitCentre As System.Windows.Forms.Button
    Friend WithEvents infoProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents errorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblNumReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents lblApproverReq As System.Windows.Forms.Label
    Friend WithEvents lblDepartmentReq As System.Windows.Forms.Label
    Friend WithEvents lblProfitCentreReq As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents txtField11 As System.Windows.Forms.TextBox
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents txtField10 As System.Windows.Forms.TextBox
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents txtField9 As System.Windows.Forms.TextBox
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents txtField8 As System.Windows.Forms.TextBox
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents txtField7 As System.Windows.Forms.TextBox
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents txtField12 As System.Windows.Forms.TextBox
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents txtProfitCenter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents hostImage As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents lblProvReq As Label
    Friend WithEvents txtTagNo As TextBox
    Friend WithEvents cboTitle As ComboBox
    Friend WithEvents dtpSince As DateTimePicker
    Friend WithEvents lblEmpSince As Label
    Friend WithEvents lblLastUpdated As Label
    Friend WithEvents lblLU As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents txtSurname As TextBox
    Friend WithEvents lblPhone As Label
    Friend WithEvents lblSurname As Label
    Friend WithEvents lblEmail As Label
    Friend WithEvents lblTagNo As Label
    Friend WithEvents txtPhone As TextBox
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents tgpItemBudget As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optProfile As System.Windows.Forms.RadioButton
    Friend WithEvents optManual As System.Windows.Forms.RadioButton
    Friend WithEvents flxItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents cmsDelete As ContextMenuStrip
    Friend WithEvents DeleteRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents grpBudgetDate As GroupBox
    Friend WithEvents lblBudgetDate As Label
    Friend WithEvents dtpBudgetDate As DateTimePicker
    Friend WithEvents chkReferenceNo As CheckBox
    Friend WithEvents tgpSecurity1 As TabPage
    Friend WithEvents txtPinNo As TextBox
    Friend WithEvents lblPinNo As Label
    Friend WithEvents grpFingerprints As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents hostImageFingerprint As Integration.ElementHost
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRePinNo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lblError As Label
    Friend WithEvents lblPinReq As Label
    Friend WithEvents lblPinConfReq As Label
End Class
End Namespace
