Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSMarketing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSMSMarketing))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSendNow = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboFieldData = New System.Windows.Forms.ComboBox()
        Me.cboFieldName = New System.Windows.Forms.ComboBox()
        Me.optOptionalFields = New System.Windows.Forms.RadioButton()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.optPricelist = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optBetweenWithout = New System.Windows.Forms.RadioButton()
        Me.optBetween = New System.Windows.Forms.RadioButton()
        Me.cmdGetCustomers = New System.Windows.Forms.Button()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkALL = New System.Windows.Forms.CheckBox()
        Me.lblCust = New System.Windows.Forms.Label()
        Me.lblCreditsReq = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.flxCustCell = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.flxCustCell, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome, Me.ToolStripSeparator1, Me.btnSendNow})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(678, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnSendNow
        '
        Me.btnSendNow.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSendNow.Image = My.Resources.Resources.Restart
        Me.btnSendNow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSendNow.Name = "btnSendNow"
        Me.btnSendNow.Size = New System.Drawing.Size(81, 22)
        Me.btnSendNow.Text = "Send Now"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.chkALL)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Controls.Add(Me.lblCreditsReq)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtMessage)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(678, 241)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboFieldData)
        Me.GroupBox1.Controls.Add(Me.cboFieldName)
        Me.GroupBox1.Controls.Add(Me.optOptionalFields)
        Me.GroupBox1.Controls.Add(Me.cboPricelist)
        Me.GroupBox1.Controls.Add(Me.optPricelist)
        Me.GroupBox1.Controls.Add(Me.optAll)
        Me.GroupBox1.Controls.Add(Me.optBetweenWithout)
        Me.GroupBox1.Controls.Add(Me.optBetween)
        Me.GroupBox1.Controls.Add(Me.cmdGetCustomers)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(556, 144)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "#Cust#s"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(271, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Equal to"
        '
        'cboFieldData
        '
        Me.cboFieldData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldData.FormattingEnabled = True
        Me.cboFieldData.Location = New System.Drawing.Point(323, 110)
        Me.cboFieldData.MaxDropDownItems = 20
        Me.cboFieldData.Name = "cboFieldData"
        Me.cboFieldData.Size = New System.Drawing.Size(203, 21)
        Me.cboFieldData.TabIndex = 9
        '
        'cboFieldName
        '
        Me.cboFieldName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldName.FormattingEnabled = True
        Me.cboFieldName.Location = New System.Drawing.Point(134, 110)
        Me.cboFieldName.MaxDropDownItems = 20
        Me.cboFieldName.Name = "cboFieldName"
        Me.cboFieldName.Size = New System.Drawing.Size(131, 21)
        Me.cboFieldName.TabIndex = 8
        '
        'optOptionalFields
        '
        Me.optOptionalFields.AutoSize = True
        Me.optOptionalFields.Location = New System.Drawing.Point(16, 111)
        Me.optOptionalFields.Name = "optOptionalFields"
        Me.optOptionalFields.Size = New System.Drawing.Size(93, 17)
        Me.optOptionalFields.TabIndex = 7
        Me.optOptionalFields.TabStop = True
        Me.optOptionalFields.Text = "#Cust#s with"
        Me.optOptionalFields.UseVisualStyleBackColor = True
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(215, 41)
        Me.cboPricelist.MaxDropDownItems = 20
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(172, 21)
        Me.cboPricelist.TabIndex = 2
        '
        'optPricelist
        '
        Me.optPricelist.AutoSize = True
        Me.optPricelist.Location = New System.Drawing.Point(16, 42)
        Me.optPricelist.Name = "optPricelist"
        Me.optPricelist.Size = New System.Drawing.Size(171, 17)
        Me.optPricelist.TabIndex = 1
        Me.optPricelist.TabStop = True
        Me.optPricelist.Text = "#Cust#s on Specific Pricelist:"
        Me.optPricelist.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(197, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All #Cust#s with Mobile Numbers"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'optBetweenWithout
        '
        Me.optBetweenWithout.AutoSize = True
        Me.optBetweenWithout.Location = New System.Drawing.Point(16, 88)
        Me.optBetweenWithout.Name = "optBetweenWithout"
        Me.optBetweenWithout.Size = New System.Drawing.Size(173, 17)
        Me.optBetweenWithout.TabIndex = 4
        Me.optBetweenWithout.Text = "Without Purchases Between:"
        Me.optBetweenWithout.UseVisualStyleBackColor = True
        '
        'optBetween
        '
        Me.optBetween.AutoSize = True
        Me.optBetween.Location = New System.Drawing.Point(16, 65)
        Me.optBetween.Name = "optBetween"
        Me.optBetween.Size = New System.Drawing.Size(157, 17)
        Me.optBetween.TabIndex = 3
        Me.optBetween.Text = "Who Purchased Between:"
        Me.optBetween.UseVisualStyleBackColor = True
        '
        'cmdGetCustomers
        '
        Me.cmdGetCustomers.Location = New System.Drawing.Point(446, 16)
        Me.cmdGetCustomers.Name = "cmdGetCustomers"
        Me.cmdGetCustomers.Size = New System.Drawing.Size(95, 23)
        Me.cmdGetCustomers.TabIndex = 10
        Me.cmdGetCustomers.Text = "Get #Cust#s"
        Me.cmdGetCustomers.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Enabled = False
        Me.dtpStart.Location = New System.Drawing.Point(213, 74)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(138, 22)
        Me.dtpStart.TabIndex = 5
        '
        'dtpFinish
        '
        Me.dtpFinish.Enabled = False
        Me.dtpFinish.Location = New System.Drawing.Point(388, 74)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(138, 22)
        Me.dtpFinish.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(357, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "and"
        '
        'chkALL
        '
        Me.chkALL.AutoSize = True
        Me.chkALL.Location = New System.Drawing.Point(175, 221)
        Me.chkALL.Name = "chkALL"
        Me.chkALL.Size = New System.Drawing.Size(72, 17)
        Me.chkALL.TabIndex = 2
        Me.chkALL.Text = "Select All"
        Me.chkALL.UseVisualStyleBackColor = True
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Location = New System.Drawing.Point(9, 222)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(142, 13)
        Me.lblCust.TabIndex = 6
        Me.lblCust.Text = "Select #Cust#s to Send to:"
        '
        'lblCreditsReq
        '
        Me.lblCreditsReq.Location = New System.Drawing.Point(549, 187)
        Me.lblCreditsReq.Name = "lblCreditsReq"
        Me.lblCreditsReq.Size = New System.Drawing.Size(88, 23)
        Me.lblCreditsReq.TabIndex = 5
        Me.lblCreditsReq.Text = "0"
        Me.lblCreditsReq.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(549, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Credits Required:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Message:"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(68, 168)
        Me.txtMessage.MaxLength = 160
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(452, 45)
        Me.txtMessage.TabIndex = 1
        '
        'flxCustCell
        '
        Me.flxCustCell.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCustCell.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxCustCell.ColumnInfo = resources.GetString("flxCustCell.ColumnInfo")
        Me.flxCustCell.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCustCell.ExtendLastCol = True
        Me.flxCustCell.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxCustCell.Location = New System.Drawing.Point(5, 5)
        Me.flxCustCell.Name = "flxCustCell"
        Me.flxCustCell.Rows.Count = 1
        Me.flxCustCell.Rows.DefaultSize = 21
        Me.flxCustCell.Size = New System.Drawing.Size(668, 215)
        Me.flxCustCell.StyleInfo = resources.GetString("flxCustCell.StyleInfo")
        Me.flxCustCell.TabIndex = 0
        Me.flxCustCell.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.flxCustCell)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 266)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel2.Size = New System.Drawing.Size(678, 225)
        Me.Panel2.TabIndex = 1
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 491)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(678, 22)
        Me.stsCompany.TabIndex = 50
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(526, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(375, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(298, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Country Telephone Code is Required in the Cell Number"
        '
        'frmSMSMarketing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(678, 513)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSMSMarketing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMS Marketing"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.flxCustCell, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSendNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents optBetween As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents flxCustCell As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdGetCustomers As System.Windows.Forms.Button
    Friend WithEvents lblCreditsReq As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkALL As System.Windows.Forms.CheckBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents optBetweenWithout As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents optPricelist As System.Windows.Forms.RadioButton
    Friend WithEvents optOptionalFields As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboFieldData As System.Windows.Forms.ComboBox
    Friend WithEvents cboFieldName As System.Windows.Forms.ComboBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
End Namespace
