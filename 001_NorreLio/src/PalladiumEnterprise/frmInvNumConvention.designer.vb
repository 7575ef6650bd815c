Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvNumConvention
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvNumConvention))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.gbSegments = New System.Windows.Forms.GroupBox()
        Me.gbSegment1 = New System.Windows.Forms.GroupBox()
        Me.btnSegment1 = New System.Windows.Forms.Button()
        Me.pnlSegments1 = New System.Windows.Forms.Panel()
        Me.nudSeg1StartAt = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optTypeSystemSeg1 = New System.Windows.Forms.RadioButton()
        Me.optTypeManualSeg1 = New System.Windows.Forms.RadioButton()
        Me.txtSeg1Name = New System.Windows.Forms.TextBox()
        Me.Label223 = New System.Windows.Forms.Label()
        Me.chkSeg1 = New System.Windows.Forms.CheckBox()
        Me.cboSeg1Attribute = New System.Windows.Forms.ComboBox()
        Me.Label216 = New System.Windows.Forms.Label()
        Me.nudSeg1Places = New System.Windows.Forms.NumericUpDown()
        Me.Label215 = New System.Windows.Forms.Label()
        Me.gbSegment2 = New System.Windows.Forms.GroupBox()
        Me.btnSegment2 = New System.Windows.Forms.Button()
        Me.pnlSegments2 = New System.Windows.Forms.Panel()
        Me.nudSeg2StartAt = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSeg2 = New System.Windows.Forms.CheckBox()
        Me.optTypeSystemSeg2 = New System.Windows.Forms.RadioButton()
        Me.optTypeManualSeg2 = New System.Windows.Forms.RadioButton()
        Me.txtSeg2Name = New System.Windows.Forms.TextBox()
        Me.Label218 = New System.Windows.Forms.Label()
        Me.Label224 = New System.Windows.Forms.Label()
        Me.nudSeg2Places = New System.Windows.Forms.NumericUpDown()
        Me.Label217 = New System.Windows.Forms.Label()
        Me.cboSeg2Attribute = New System.Windows.Forms.ComboBox()
        Me.gbSegment3 = New System.Windows.Forms.GroupBox()
        Me.btnSegment3 = New System.Windows.Forms.Button()
        Me.pnlSegments3 = New System.Windows.Forms.Panel()
        Me.optTypeSystemSeg3 = New System.Windows.Forms.RadioButton()
        Me.optTypeManualSeg3 = New System.Windows.Forms.RadioButton()
        Me.nudSeg3StartAt = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSeg3Name = New System.Windows.Forms.TextBox()
        Me.Label220 = New System.Windows.Forms.Label()
        Me.nudSeg3Places = New System.Windows.Forms.NumericUpDown()
        Me.Label225 = New System.Windows.Forms.Label()
        Me.Label219 = New System.Windows.Forms.Label()
        Me.cboSeg3Attribute = New System.Windows.Forms.ComboBox()
        Me.chkSeg3 = New System.Windows.Forms.CheckBox()
        Me.gbSegment4 = New System.Windows.Forms.GroupBox()
        Me.pnlSegments4 = New System.Windows.Forms.Panel()
        Me.nudSeg4StartAt = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSeg4Name = New System.Windows.Forms.TextBox()
        Me.optTypeSystemSeg4 = New System.Windows.Forms.RadioButton()
        Me.chkSeg4 = New System.Windows.Forms.CheckBox()
        Me.optTypeManualSeg4 = New System.Windows.Forms.RadioButton()
        Me.nudSeg4Places = New System.Windows.Forms.NumericUpDown()
        Me.Label226 = New System.Windows.Forms.Label()
        Me.Label222 = New System.Windows.Forms.Label()
        Me.cboSeg4Attribute = New System.Windows.Forms.ComboBox()
        Me.Label221 = New System.Windows.Forms.Label()
        Me.btnSegment4 = New System.Windows.Forms.Button()
        Me.pnlGrp = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optTypeLookup = New System.Windows.Forms.RadioButton()
        Me.optTypeFree = New System.Windows.Forms.RadioButton()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.optTypeBuyout = New System.Windows.Forms.RadioButton()
        Me.optTypeBoth = New System.Windows.Forms.RadioButton()
        Me.optTypeService = New System.Windows.Forms.RadioButton()
        Me.optTypeItem = New System.Windows.Forms.RadioButton()
        Me.txtInvNumConv = New System.Windows.Forms.TextBox()
        Me.lblItemNumBuildCnt = New System.Windows.Forms.Label()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.pnlSegments = New System.Windows.Forms.Panel()
        Me.chkAllowHyphens = New System.Windows.Forms.CheckBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSegments.SuspendLayout()
        Me.gbSegment1.SuspendLayout()
        Me.pnlSegments1.SuspendLayout()
        CType(Me.nudSeg1StartAt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSeg1Places, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSegment2.SuspendLayout()
        Me.pnlSegments2.SuspendLayout()
        CType(Me.nudSeg2StartAt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSeg2Places, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSegment3.SuspendLayout()
        Me.pnlSegments3.SuspendLayout()
        CType(Me.nudSeg3StartAt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSeg3Places, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSegment4.SuspendLayout()
        Me.pnlSegments4.SuspendLayout()
        CType(Me.nudSeg4StartAt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSeg4Places, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGrp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.pnlSegments.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(570, 700)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(157, 16)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(307, 22)
        Me.txtDesc.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(81, 19)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 5
        Me.lblDesc.Text = "Description:"
        '
        'gbSegments
        '
        Me.gbSegments.Controls.Add(Me.gbSegment1)
        Me.gbSegments.Controls.Add(Me.gbSegment2)
        Me.gbSegments.Controls.Add(Me.gbSegment3)
        Me.gbSegments.Controls.Add(Me.gbSegment4)
        Me.gbSegments.Controls.Add(Me.pnlGrp)
        Me.gbSegments.Controls.Add(Me.txtInvNumConv)
        Me.gbSegments.Controls.Add(Me.lblItemNumBuildCnt)
        Me.gbSegments.Controls.Add(Me.Label214)
        Me.gbSegments.Controls.Add(Me.pnlSegments)
        Me.gbSegments.Location = New System.Drawing.Point(12, 68)
        Me.gbSegments.Name = "gbSegments"
        Me.gbSegments.Size = New System.Drawing.Size(704, 607)
        Me.gbSegments.TabIndex = 2
        Me.gbSegments.TabStop = False
        '
        'gbSegment1
        '
        Me.gbSegment1.Controls.Add(Me.btnSegment1)
        Me.gbSegment1.Controls.Add(Me.pnlSegments1)
        Me.gbSegment1.Location = New System.Drawing.Point(6, 98)
        Me.gbSegment1.Name = "gbSegment1"
        Me.gbSegment1.Size = New System.Drawing.Size(692, 110)
        Me.gbSegment1.TabIndex = 68
        Me.gbSegment1.TabStop = False
        Me.gbSegment1.Text = "Segment 1"
        '
        'btnSegment1
        '
        Me.btnSegment1.Location = New System.Drawing.Point(650, 48)
        Me.btnSegment1.Name = "btnSegment1"
        Me.btnSegment1.Size = New System.Drawing.Size(40, 23)
        Me.btnSegment1.TabIndex = 1
        Me.btnSegment1.Tag = "1"
        Me.btnSegment1.Text = "..."
        Me.btnSegment1.UseVisualStyleBackColor = True
        '
        'pnlSegments1
        '
        Me.pnlSegments1.Controls.Add(Me.nudSeg1StartAt)
        Me.pnlSegments1.Controls.Add(Me.Label4)
        Me.pnlSegments1.Controls.Add(Me.optTypeSystemSeg1)
        Me.pnlSegments1.Controls.Add(Me.optTypeManualSeg1)
        Me.pnlSegments1.Controls.Add(Me.txtSeg1Name)
        Me.pnlSegments1.Controls.Add(Me.Label223)
        Me.pnlSegments1.Controls.Add(Me.chkSeg1)
        Me.pnlSegments1.Controls.Add(Me.cboSeg1Attribute)
        Me.pnlSegments1.Controls.Add(Me.Label216)
        Me.pnlSegments1.Controls.Add(Me.nudSeg1Places)
        Me.pnlSegments1.Controls.Add(Me.Label215)
        Me.pnlSegments1.Location = New System.Drawing.Point(6, 15)
        Me.pnlSegments1.Name = "pnlSegments1"
        Me.pnlSegments1.Size = New System.Drawing.Size(638, 90)
        Me.pnlSegments1.TabIndex = 0
        '
        'nudSeg1StartAt
        '
        Me.nudSeg1StartAt.Enabled = False
        Me.nudSeg1StartAt.Location = New System.Drawing.Point(173, 63)
        Me.nudSeg1StartAt.Maximum = New Decimal(New Integer() {268435455, 1042612833, 542101086, 0})
        Me.nudSeg1StartAt.Name = "nudSeg1StartAt"
        Me.nudSeg1StartAt.Size = New System.Drawing.Size(130, 22)
        Me.nudSeg1StartAt.TabIndex = 78
        Me.nudSeg1StartAt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(119, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Start At:"
        '
        'optTypeSystemSeg1
        '
        Me.optTypeSystemSeg1.AutoSize = True
        Me.optTypeSystemSeg1.Location = New System.Drawing.Point(88, 12)
        Me.optTypeSystemSeg1.Name = "optTypeSystemSeg1"
        Me.optTypeSystemSeg1.Size = New System.Drawing.Size(117, 17)
        Me.optTypeSystemSeg1.TabIndex = 75
        Me.optTypeSystemSeg1.Text = "System Generated"
        Me.optTypeSystemSeg1.UseVisualStyleBackColor = True
        '
        'optTypeManualSeg1
        '
        Me.optTypeManualSeg1.AutoSize = True
        Me.optTypeManualSeg1.Location = New System.Drawing.Point(6, 12)
        Me.optTypeManualSeg1.Name = "optTypeManualSeg1"
        Me.optTypeManualSeg1.Size = New System.Drawing.Size(64, 17)
        Me.optTypeManualSeg1.TabIndex = 76
        Me.optTypeManualSeg1.Text = "Manual"
        Me.optTypeManualSeg1.UseVisualStyleBackColor = True
        '
        'txtSeg1Name
        '
        Me.txtSeg1Name.Enabled = False
        Me.txtSeg1Name.Location = New System.Drawing.Point(173, 35)
        Me.txtSeg1Name.MaxLength = 15
        Me.txtSeg1Name.Name = "txtSeg1Name"
        Me.txtSeg1Name.Size = New System.Drawing.Size(130, 22)
        Me.txtSeg1Name.TabIndex = 55
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(131, 37)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(39, 13)
        Me.Label223.TabIndex = 58
        Me.Label223.Text = "Name:"
        '
        'chkSeg1
        '
        Me.chkSeg1.AutoSize = True
        Me.chkSeg1.Location = New System.Drawing.Point(6, 36)
        Me.chkSeg1.Name = "chkSeg1"
        Me.chkSeg1.Size = New System.Drawing.Size(118, 17)
        Me.chkSeg1.TabIndex = 54
        Me.chkSeg1.Text = "Enable Segment 1"
        Me.chkSeg1.UseVisualStyleBackColor = True
        '
        'cboSeg1Attribute
        '
        Me.cboSeg1Attribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeg1Attribute.Enabled = False
        Me.cboSeg1Attribute.FormattingEnabled = True
        Me.cboSeg1Attribute.Items.AddRange(New Object() {"Alpha", "Alpha-Numeric", "Numeric"})
        Me.cboSeg1Attribute.Location = New System.Drawing.Point(370, 35)
        Me.cboSeg1Attribute.Name = "cboSeg1Attribute"
        Me.cboSeg1Attribute.Size = New System.Drawing.Size(107, 21)
        Me.cboSeg1Attribute.TabIndex = 56
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(318, 36)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(46, 13)
        Me.Label216.TabIndex = 59
        Me.Label216.Text = "Format:"
        '
        'nudSeg1Places
        '
        Me.nudSeg1Places.Enabled = False
        Me.nudSeg1Places.Location = New System.Drawing.Point(590, 34)
        Me.nudSeg1Places.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSeg1Places.Name = "nudSeg1Places"
        Me.nudSeg1Places.Size = New System.Drawing.Size(39, 22)
        Me.nudSeg1Places.TabIndex = 57
        Me.nudSeg1Places.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(491, 36)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(93, 13)
        Me.Label215.TabIndex = 60
        Me.Label215.Text = "Character Places:"
        '
        'gbSegment2
        '
        Me.gbSegment2.Controls.Add(Me.btnSegment2)
        Me.gbSegment2.Controls.Add(Me.pnlSegments2)
        Me.gbSegment2.Location = New System.Drawing.Point(6, 211)
        Me.gbSegment2.Name = "gbSegment2"
        Me.gbSegment2.Size = New System.Drawing.Size(692, 110)
        Me.gbSegment2.TabIndex = 67
        Me.gbSegment2.TabStop = False
        Me.gbSegment2.Text = "Segment 2"
        '
        'btnSegment2
        '
        Me.btnSegment2.Location = New System.Drawing.Point(650, 49)
        Me.btnSegment2.Name = "btnSegment2"
        Me.btnSegment2.Size = New System.Drawing.Size(40, 23)
        Me.btnSegment2.TabIndex = 2
        Me.btnSegment2.Tag = "2"
        Me.btnSegment2.Text = "..."
        Me.btnSegment2.UseVisualStyleBackColor = True
        '
        'pnlSegments2
        '
        Me.pnlSegments2.Controls.Add(Me.nudSeg2StartAt)
        Me.pnlSegments2.Controls.Add(Me.Label3)
        Me.pnlSegments2.Controls.Add(Me.chkSeg2)
        Me.pnlSegments2.Controls.Add(Me.optTypeSystemSeg2)
        Me.pnlSegments2.Controls.Add(Me.optTypeManualSeg2)
        Me.pnlSegments2.Controls.Add(Me.txtSeg2Name)
        Me.pnlSegments2.Controls.Add(Me.Label218)
        Me.pnlSegments2.Controls.Add(Me.Label224)
        Me.pnlSegments2.Controls.Add(Me.nudSeg2Places)
        Me.pnlSegments2.Controls.Add(Me.Label217)
        Me.pnlSegments2.Controls.Add(Me.cboSeg2Attribute)
        Me.pnlSegments2.Location = New System.Drawing.Point(6, 15)
        Me.pnlSegments2.Name = "pnlSegments2"
        Me.pnlSegments2.Size = New System.Drawing.Size(638, 90)
        Me.pnlSegments2.TabIndex = 0
        '
        'nudSeg2StartAt
        '
        Me.nudSeg2StartAt.Enabled = False
        Me.nudSeg2StartAt.Location = New System.Drawing.Point(173, 64)
        Me.nudSeg2StartAt.Maximum = New Decimal(New Integer() {268435455, 1042612833, 542101086, 0})
        Me.nudSeg2StartAt.Name = "nudSeg2StartAt"
        Me.nudSeg2StartAt.Size = New System.Drawing.Size(130, 22)
        Me.nudSeg2StartAt.TabIndex = 76
        Me.nudSeg2StartAt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(119, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Start At:"
        '
        'chkSeg2
        '
        Me.chkSeg2.AutoSize = True
        Me.chkSeg2.Enabled = False
        Me.chkSeg2.Location = New System.Drawing.Point(4, 38)
        Me.chkSeg2.Name = "chkSeg2"
        Me.chkSeg2.Size = New System.Drawing.Size(118, 17)
        Me.chkSeg2.TabIndex = 4
        Me.chkSeg2.Text = "Enable Segment 2"
        Me.chkSeg2.UseVisualStyleBackColor = True
        '
        'optTypeSystemSeg2
        '
        Me.optTypeSystemSeg2.AutoSize = True
        Me.optTypeSystemSeg2.Location = New System.Drawing.Point(85, 9)
        Me.optTypeSystemSeg2.Name = "optTypeSystemSeg2"
        Me.optTypeSystemSeg2.Size = New System.Drawing.Size(117, 17)
        Me.optTypeSystemSeg2.TabIndex = 73
        Me.optTypeSystemSeg2.Text = "System Generated"
        Me.optTypeSystemSeg2.UseVisualStyleBackColor = True
        '
        'optTypeManualSeg2
        '
        Me.optTypeManualSeg2.AutoSize = True
        Me.optTypeManualSeg2.Location = New System.Drawing.Point(3, 9)
        Me.optTypeManualSeg2.Name = "optTypeManualSeg2"
        Me.optTypeManualSeg2.Size = New System.Drawing.Size(64, 17)
        Me.optTypeManualSeg2.TabIndex = 74
        Me.optTypeManualSeg2.Text = "Manual"
        Me.optTypeManualSeg2.UseVisualStyleBackColor = True
        '
        'txtSeg2Name
        '
        Me.txtSeg2Name.Enabled = False
        Me.txtSeg2Name.Location = New System.Drawing.Point(173, 36)
        Me.txtSeg2Name.MaxLength = 15
        Me.txtSeg2Name.Name = "txtSeg2Name"
        Me.txtSeg2Name.Size = New System.Drawing.Size(130, 22)
        Me.txtSeg2Name.TabIndex = 5
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(491, 38)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(93, 13)
        Me.Label218.TabIndex = 56
        Me.Label218.Text = "Character Places:"
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(128, 38)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(39, 13)
        Me.Label224.TabIndex = 54
        Me.Label224.Text = "Name:"
        '
        'nudSeg2Places
        '
        Me.nudSeg2Places.Enabled = False
        Me.nudSeg2Places.Location = New System.Drawing.Point(590, 36)
        Me.nudSeg2Places.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSeg2Places.Name = "nudSeg2Places"
        Me.nudSeg2Places.Size = New System.Drawing.Size(39, 22)
        Me.nudSeg2Places.TabIndex = 7
        Me.nudSeg2Places.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(318, 38)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(46, 13)
        Me.Label217.TabIndex = 55
        Me.Label217.Text = "Format:"
        '
        'cboSeg2Attribute
        '
        Me.cboSeg2Attribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeg2Attribute.Enabled = False
        Me.cboSeg2Attribute.FormattingEnabled = True
        Me.cboSeg2Attribute.Items.AddRange(New Object() {"Alpha", "Alpha-Numeric", "Numeric"})
        Me.cboSeg2Attribute.Location = New System.Drawing.Point(370, 36)
        Me.cboSeg2Attribute.Name = "cboSeg2Attribute"
        Me.cboSeg2Attribute.Size = New System.Drawing.Size(107, 21)
        Me.cboSeg2Attribute.TabIndex = 6
        '
        'gbSegment3
        '
        Me.gbSegment3.Controls.Add(Me.btnSegment3)
        Me.gbSegment3.Controls.Add(Me.pnlSegments3)
        Me.gbSegment3.Location = New System.Drawing.Point(6, 324)
        Me.gbSegment3.Name = "gbSegment3"
        Me.gbSegment3.Size = New System.Drawing.Size(692, 110)
        Me.gbSegment3.TabIndex = 66
        Me.gbSegment3.TabStop = False
        Me.gbSegment3.Text = "Segment 3"
        '
        'btnSegment3
        '
        Me.btnSegment3.Location = New System.Drawing.Point(650, 47)
        Me.btnSegment3.Name = "btnSegment3"
        Me.btnSegment3.Size = New System.Drawing.Size(40, 23)
        Me.btnSegment3.TabIndex = 3
        Me.btnSegment3.Tag = "3"
        Me.btnSegment3.Text = "..."
        Me.btnSegment3.UseVisualStyleBackColor = True
        '
        'pnlSegments3
        '
        Me.pnlSegments3.Controls.Add(Me.optTypeSystemSeg3)
        Me.pnlSegments3.Controls.Add(Me.optTypeManualSeg3)
        Me.pnlSegments3.Controls.Add(Me.nudSeg3StartAt)
        Me.pnlSegments3.Controls.Add(Me.Label2)
        Me.pnlSegments3.Controls.Add(Me.txtSeg3Name)
        Me.pnlSegments3.Controls.Add(Me.Label220)
        Me.pnlSegments3.Controls.Add(Me.nudSeg3Places)
        Me.pnlSegments3.Controls.Add(Me.Label225)
        Me.pnlSegments3.Controls.Add(Me.Label219)
        Me.pnlSegments3.Controls.Add(Me.cboSeg3Attribute)
        Me.pnlSegments3.Controls.Add(Me.chkSeg3)
        Me.pnlSegments3.Location = New System.Drawing.Point(6, 15)
        Me.pnlSegments3.Name = "pnlSegments3"
        Me.pnlSegments3.Size = New System.Drawing.Size(638, 90)
        Me.pnlSegments3.TabIndex = 0
        '
        'optTypeSystemSeg3
        '
        Me.optTypeSystemSeg3.AutoSize = True
        Me.optTypeSystemSeg3.Location = New System.Drawing.Point(85, 6)
        Me.optTypeSystemSeg3.Name = "optTypeSystemSeg3"
        Me.optTypeSystemSeg3.Size = New System.Drawing.Size(117, 17)
        Me.optTypeSystemSeg3.TabIndex = 71
        Me.optTypeSystemSeg3.Text = "System Generated"
        Me.optTypeSystemSeg3.UseVisualStyleBackColor = True
        '
        'optTypeManualSeg3
        '
        Me.optTypeManualSeg3.AutoSize = True
        Me.optTypeManualSeg3.Location = New System.Drawing.Point(3, 6)
        Me.optTypeManualSeg3.Name = "optTypeManualSeg3"
        Me.optTypeManualSeg3.Size = New System.Drawing.Size(64, 17)
        Me.optTypeManualSeg3.TabIndex = 72
        Me.optTypeManualSeg3.Text = "Manual"
        Me.optTypeManualSeg3.UseVisualStyleBackColor = True
        '
        'nudSeg3StartAt
        '
        Me.nudSeg3StartAt.Enabled = False
        Me.nudSeg3StartAt.Location = New System.Drawing.Point(173, 62)
        Me.nudSeg3StartAt.Maximum = New Decimal(New Integer() {268435455, 1042612833, 542101086, 0})
        Me.nudSeg3StartAt.Name = "nudSeg3StartAt"
        Me.nudSeg3StartAt.Size = New System.Drawing.Size(130, 22)
        Me.nudSeg3StartAt.TabIndex = 70
        Me.nudSeg3StartAt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(119, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Start At:"
        '
        'txtSeg3Name
        '
        Me.txtSeg3Name.Enabled = False
        Me.txtSeg3Name.Location = New System.Drawing.Point(173, 34)
        Me.txtSeg3Name.MaxLength = 15
        Me.txtSeg3Name.Name = "txtSeg3Name"
        Me.txtSeg3Name.Size = New System.Drawing.Size(130, 22)
        Me.txtSeg3Name.TabIndex = 9
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(491, 36)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(93, 13)
        Me.Label220.TabIndex = 59
        Me.Label220.Text = "Character Places:"
        '
        'nudSeg3Places
        '
        Me.nudSeg3Places.Enabled = False
        Me.nudSeg3Places.Location = New System.Drawing.Point(590, 34)
        Me.nudSeg3Places.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSeg3Places.Name = "nudSeg3Places"
        Me.nudSeg3Places.Size = New System.Drawing.Size(39, 22)
        Me.nudSeg3Places.TabIndex = 11
        Me.nudSeg3Places.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(128, 36)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(39, 13)
        Me.Label225.TabIndex = 57
        Me.Label225.Text = "Name:"
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(318, 36)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(46, 13)
        Me.Label219.TabIndex = 58
        Me.Label219.Text = "Format:"
        '
        'cboSeg3Attribute
        '
        Me.cboSeg3Attribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeg3Attribute.Enabled = False
        Me.cboSeg3Attribute.FormattingEnabled = True
        Me.cboSeg3Attribute.Items.AddRange(New Object() {"Alpha", "Alpha-Numeric", "Numeric"})
        Me.cboSeg3Attribute.Location = New System.Drawing.Point(370, 34)
        Me.cboSeg3Attribute.Name = "cboSeg3Attribute"
        Me.cboSeg3Attribute.Size = New System.Drawing.Size(107, 21)
        Me.cboSeg3Attribute.TabIndex = 10
        '
        'chkSeg3
        '
        Me.chkSeg3.AutoSize = True
        Me.chkSeg3.Enabled = False
        Me.chkSeg3.Location = New System.Drawing.Point(3, 35)
        Me.chkSeg3.Name = "chkSeg3"
        Me.chkSeg3.Size = New System.Drawing.Size(118, 17)
        Me.chkSeg3.TabIndex = 8
        Me.chkSeg3.Text = "Enable Segment 3"
        Me.chkSeg3.UseVisualStyleBackColor = True
        '
        'gbSegment4
        '
        Me.gbSegment4.Controls.Add(Me.pnlSegments4)
        Me.gbSegment4.Controls.Add(Me.btnSegment4)
        Me.gbSegment4.Location = New System.Drawing.Point(6, 440)
        Me.gbSegment4.Name = "gbSegment4"
        Me.gbSegment4.Size = New System.Drawing.Size(692, 110)
        Me.gbSegment4.TabIndex = 65
        Me.gbSegment4.TabStop = False
        Me.gbSegment4.Text = "Segment 4"
        '
        'pnlSegments4
        '
        Me.pnlSegments4.Controls.Add(Me.nudSeg4StartAt)
        Me.pnlSegments4.Controls.Add(Me.Label1)
        Me.pnlSegments4.Controls.Add(Me.txtSeg4Name)
        Me.pnlSegments4.Controls.Add(Me.optTypeSystemSeg4)
        Me.pnlSegments4.Controls.Add(Me.chkSeg4)
        Me.pnlSegments4.Controls.Add(Me.optTypeManualSeg4)
        Me.pnlSegments4.Controls.Add(Me.nudSeg4Places)
        Me.pnlSegments4.Controls.Add(Me.Label226)
        Me.pnlSegments4.Controls.Add(Me.Label222)
        Me.pnlSegments4.Controls.Add(Me.cboSeg4Attribute)
        Me.pnlSegments4.Controls.Add(Me.Label221)
        Me.pnlSegments4.Location = New System.Drawing.Point(6, 15)
        Me.pnlSegments4.Name = "pnlSegments4"
        Me.pnlSegments4.Size = New System.Drawing.Size(638, 90)
        Me.pnlSegments4.TabIndex = 63
        '
        'nudSeg4StartAt
        '
        Me.nudSeg4StartAt.Enabled = False
        Me.nudSeg4StartAt.Location = New System.Drawing.Point(173, 62)
        Me.nudSeg4StartAt.Maximum = New Decimal(New Integer() {268435455, 1042612833, 542101086, 0})
        Me.nudSeg4StartAt.Name = "nudSeg4StartAt"
        Me.nudSeg4StartAt.Size = New System.Drawing.Size(130, 22)
        Me.nudSeg4StartAt.TabIndex = 68
        Me.nudSeg4StartAt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(119, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Start At:"
        '
        'txtSeg4Name
        '
        Me.txtSeg4Name.Enabled = False
        Me.txtSeg4Name.Location = New System.Drawing.Point(173, 35)
        Me.txtSeg4Name.MaxLength = 15
        Me.txtSeg4Name.Name = "txtSeg4Name"
        Me.txtSeg4Name.Size = New System.Drawing.Size(130, 22)
        Me.txtSeg4Name.TabIndex = 13
        '
        'optTypeSystemSeg4
        '
        Me.optTypeSystemSeg4.AutoSize = True
        Me.optTypeSystemSeg4.Location = New System.Drawing.Point(85, 8)
        Me.optTypeSystemSeg4.Name = "optTypeSystemSeg4"
        Me.optTypeSystemSeg4.Size = New System.Drawing.Size(117, 17)
        Me.optTypeSystemSeg4.TabIndex = 1
        Me.optTypeSystemSeg4.Text = "System Generated"
        Me.optTypeSystemSeg4.UseVisualStyleBackColor = True
        '
        'chkSeg4
        '
        Me.chkSeg4.AutoSize = True
        Me.chkSeg4.Enabled = False
        Me.chkSeg4.Location = New System.Drawing.Point(3, 36)
        Me.chkSeg4.Name = "chkSeg4"
        Me.chkSeg4.Size = New System.Drawing.Size(118, 17)
        Me.chkSeg4.TabIndex = 12
        Me.chkSeg4.Text = "Enable Segment 4"
        Me.chkSeg4.UseVisualStyleBackColor = True
        '
        'optTypeManualSeg4
        '
        Me.optTypeManualSeg4.AutoSize = True
        Me.optTypeManualSeg4.Location = New System.Drawing.Point(3, 8)
        Me.optTypeManualSeg4.Name = "optTypeManualSeg4"
        Me.optTypeManualSeg4.Size = New System.Drawing.Size(64, 17)
        Me.optTypeManualSeg4.TabIndex = 1
        Me.optTypeManualSeg4.Text = "Manual"
        Me.optTypeManualSeg4.UseVisualStyleBackColor = True
        '
        'nudSeg4Places
        '
        Me.nudSeg4Places.Enabled = False
        Me.nudSeg4Places.Location = New System.Drawing.Point(590, 35)
        Me.nudSeg4Places.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudSeg4Places.Name = "nudSeg4Places"
        Me.nudSeg4Places.Size = New System.Drawing.Size(39, 22)
        Me.nudSeg4Places.TabIndex = 15
        Me.nudSeg4Places.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(128, 37)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(39, 13)
        Me.Label226.TabIndex = 60
        Me.Label226.Text = "Name:"
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(491, 37)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(93, 13)
        Me.Label222.TabIndex = 62
        Me.Label222.Text = "Character Places:"
        '
        'cboSeg4Attribute
        '
        Me.cboSeg4Attribute.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeg4Attribute.Enabled = False
        Me.cboSeg4Attribute.FormattingEnabled = True
        Me.cboSeg4Attribute.Items.AddRange(New Object() {"Alpha", "Alpha-Numeric", "Numeric"})
        Me.cboSeg4Attribute.Location = New System.Drawing.Point(370, 35)
        Me.cboSeg4Attribute.Name = "cboSeg4Attribute"
        Me.cboSeg4Attribute.Size = New System.Drawing.Size(107, 21)
        Me.cboSeg4Attribute.TabIndex = 14
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(318, 37)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(46, 13)
        Me.Label221.TabIndex = 61
        Me.Label221.Text = "Format:"
        '
        'btnSegment4
        '
        Me.btnSegment4.Location = New System.Drawing.Point(650, 48)
        Me.btnSegment4.Name = "btnSegment4"
        Me.btnSegment4.Size = New System.Drawing.Size(40, 23)
        Me.btnSegment4.TabIndex = 3
        Me.btnSegment4.Tag = "4"
        Me.btnSegment4.Text = "..."
        Me.btnSegment4.UseVisualStyleBackColor = True
        '
        'pnlGrp
        '
        Me.pnlGrp.Controls.Add(Me.GroupBox1)
        Me.pnlGrp.Controls.Add(Me.GroupBox37)
        Me.pnlGrp.Location = New System.Drawing.Point(6, 13)
        Me.pnlGrp.Name = "pnlGrp"
        Me.pnlGrp.Size = New System.Drawing.Size(643, 53)
        Me.pnlGrp.TabIndex = 35
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optTypeLookup)
        Me.GroupBox1.Controls.Add(Me.optTypeFree)
        Me.GroupBox1.Location = New System.Drawing.Point(288, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(245, 46)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Number Type"
        '
        'optTypeLookup
        '
        Me.optTypeLookup.AutoSize = True
        Me.optTypeLookup.Location = New System.Drawing.Point(125, 18)
        Me.optTypeLookup.Name = "optTypeLookup"
        Me.optTypeLookup.Size = New System.Drawing.Size(93, 17)
        Me.optTypeLookup.TabIndex = 1
        Me.optTypeLookup.Text = "Lookup Table"
        Me.optTypeLookup.UseVisualStyleBackColor = True
        '
        'optTypeFree
        '
        Me.optTypeFree.AutoSize = True
        Me.optTypeFree.Location = New System.Drawing.Point(19, 18)
        Me.optTypeFree.Name = "optTypeFree"
        Me.optTypeFree.Size = New System.Drawing.Size(86, 17)
        Me.optTypeFree.TabIndex = 0
        Me.optTypeFree.Text = "Free Format"
        Me.optTypeFree.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.optTypeBuyout)
        Me.GroupBox37.Controls.Add(Me.optTypeBoth)
        Me.GroupBox37.Controls.Add(Me.optTypeService)
        Me.GroupBox37.Controls.Add(Me.optTypeItem)
        Me.GroupBox37.Location = New System.Drawing.Point(9, 4)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(273, 46)
        Me.GroupBox37.TabIndex = 0
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Item Type"
        '
        'optTypeBuyout
        '
        Me.optTypeBuyout.AutoSize = True
        Me.optTypeBuyout.Location = New System.Drawing.Point(144, 18)
        Me.optTypeBuyout.Name = "optTypeBuyout"
        Me.optTypeBuyout.Size = New System.Drawing.Size(62, 17)
        Me.optTypeBuyout.TabIndex = 2
        Me.optTypeBuyout.TabStop = True
        Me.optTypeBuyout.Text = "Buyout"
        Me.optTypeBuyout.UseVisualStyleBackColor = True
        '
        'optTypeBoth
        '
        Me.optTypeBoth.AutoSize = True
        Me.optTypeBoth.Location = New System.Drawing.Point(217, 18)
        Me.optTypeBoth.Name = "optTypeBoth"
        Me.optTypeBoth.Size = New System.Drawing.Size(38, 17)
        Me.optTypeBoth.TabIndex = 3
        Me.optTypeBoth.TabStop = True
        Me.optTypeBoth.Text = "All"
        Me.optTypeBoth.UseVisualStyleBackColor = True
        '
        'optTypeService
        '
        Me.optTypeService.AutoSize = True
        Me.optTypeService.Location = New System.Drawing.Point(73, 18)
        Me.optTypeService.Name = "optTypeService"
        Me.optTypeService.Size = New System.Drawing.Size(60, 17)
        Me.optTypeService.TabIndex = 1
        Me.optTypeService.TabStop = True
        Me.optTypeService.Text = "Service"
        Me.optTypeService.UseVisualStyleBackColor = True
        '
        'optTypeItem
        '
        Me.optTypeItem.AutoSize = True
        Me.optTypeItem.Location = New System.Drawing.Point(15, 18)
        Me.optTypeItem.Name = "optTypeItem"
        Me.optTypeItem.Size = New System.Drawing.Size(47, 17)
        Me.optTypeItem.TabIndex = 0
        Me.optTypeItem.Text = "Item"
        Me.optTypeItem.UseVisualStyleBackColor = True
        '
        'txtInvNumConv
        '
        Me.txtInvNumConv.Location = New System.Drawing.Point(0, 560)
        Me.txtInvNumConv.Name = "txtInvNumConv"
        Me.txtInvNumConv.ReadOnly = True
        Me.txtInvNumConv.Size = New System.Drawing.Size(358, 22)
        Me.txtInvNumConv.TabIndex = 50
        '
        'lblItemNumBuildCnt
        '
        Me.lblItemNumBuildCnt.AutoSize = True
        Me.lblItemNumBuildCnt.Location = New System.Drawing.Point(361, 563)
        Me.lblItemNumBuildCnt.Name = "lblItemNumBuildCnt"
        Me.lblItemNumBuildCnt.Size = New System.Drawing.Size(76, 13)
        Me.lblItemNumBuildCnt.TabIndex = 63
        Me.lblItemNumBuildCnt.Text = "(0 Characters)"
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label214.Location = New System.Drawing.Point(-3, 585)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(242, 13)
        Me.Label214.TabIndex = 64
        Me.Label214.Text = "Maximum of 50 characters including hyphens."
        '
        'pnlSegments
        '
        Me.pnlSegments.Controls.Add(Me.chkAllowHyphens)
        Me.pnlSegments.Location = New System.Drawing.Point(6, 65)
        Me.pnlSegments.Name = "pnlSegments"
        Me.pnlSegments.Size = New System.Drawing.Size(643, 30)
        Me.pnlSegments.TabIndex = 33
        '
        'chkAllowHyphens
        '
        Me.chkAllowHyphens.AutoSize = True
        Me.chkAllowHyphens.Location = New System.Drawing.Point(9, 7)
        Me.chkAllowHyphens.Name = "chkAllowHyphens"
        Me.chkAllowHyphens.Size = New System.Drawing.Size(150, 17)
        Me.chkAllowHyphens.TabIndex = 33
        Me.chkAllowHyphens.Text = "Use Hyphens in Number"
        Me.chkAllowHyphens.UseVisualStyleBackColor = True
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(18, 682)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Location = New System.Drawing.Point(157, 45)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(64, 17)
        Me.chkDefault.TabIndex = 1
        Me.chkDefault.Text = "Default"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'frmInvNumConvention
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(728, 741)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.gbSegments)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvNumConvention"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Numbering Convention"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSegments.ResumeLayout(False)
        Me.gbSegments.PerformLayout()
        Me.gbSegment1.ResumeLayout(False)
        Me.pnlSegments1.ResumeLayout(False)
        Me.pnlSegments1.PerformLayout()
        CType(Me.nudSeg1StartAt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSeg1Places, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSegment2.ResumeLayout(False)
        Me.pnlSegments2.ResumeLayout(False)
        Me.pnlSegments2.PerformLayout()
        CType(Me.nudSeg2StartAt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSeg2Places, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSegment3.ResumeLayout(False)
        Me.pnlSegments3.ResumeLayout(False)
        Me.pnlSegments3.PerformLayout()
        CType(Me.nudSeg3StartAt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSeg3Places, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSegment4.ResumeLayout(False)
        Me.pnlSegments4.ResumeLayout(False)
        Me.pnlSegments4.PerformLayout()
        CType(Me.nudSeg4StartAt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSeg4Places, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGrp.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.pnlSegments.ResumeLayout(False)
        Me.pnlSegments.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
