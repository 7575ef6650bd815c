Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.nudInventoryServices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInventoryServices.Name = "nudInventoryServices"
        Me.nudInventoryServices.Size = New System.Drawing.Size(105, 22)
        Me.nudInventoryServices.TabIndex = 0
        Me.nudInventoryServices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInventoryServices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblInventoryServices
        '
        Me.lblInventoryServices.AutoSize = True
        Me.lblInventoryServices.Location = New System.Drawing.Point(6, 22)
        Me.lblInventoryServices.Name = "lblInventoryServices"
        Me.lblInventoryServices.Size = New System.Drawing.Size(133, 13)
        Me.lblInventoryServices.TabIndex = 3
        Me.lblInventoryServices.Text = "Inventory && Services (AT):"
        Me.lblInventoryServices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbPromtekFTP
        '
        Me.gbPromtekFTP.Controls.Add(Me.txtPromtekFTPPath)
        Me.gbPromtekFTP.Controls.Add(Me.lblPromtekFTPPath)
        Me.gbPromtekFTP.Controls.Add(Me.lblPromtekFTPPassword)
        Me.gbPromtekFTP.Controls.Add(Me.txtPromtekFTPUserId)
        Me.gbPromtekFTP.Controls.Add(Me.txtPromtekFTPPassword)
        Me.gbPromtekFTP.Controls.Add(Me.lblPromtekFTPUserId)
        Me.gbPromtekFTP.Location = New System.Drawing.Point(17, 233)
        Me.gbPromtekFTP.Name = "gbPromtekFTP"
        Me.gbPromtekFTP.Size = New System.Drawing.Size(493, 108)
        Me.gbPromtekFTP.TabIndex = 11
        Me.gbPromtekFTP.TabStop = False
        Me.gbPromtekFTP.Text = "Download from Promtek"
        '
        'txtPromtekFTPPath
        '
        Me.txtPromtekFTPPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPromtekFTPPath.Enabled = False
        Me.txtPromtekFTPPath.Location = New System.Drawing.Point(147, 19)
        Me.txtPromtekFTPPath.Name = "txtPromtekFTPPath"
        Me.txtPromtekFTPPath.Size = New System.Drawing.Size(317, 22)
        Me.txtPromtekFTPPath.TabIndex = 0
        Me.txtPromtekFTPPath.TabStop = False
        '
        'lblPromtekFTPPath
        '
        Me.lblPromtekFTPPath.AutoSize = True
        Me.lblPromtekFTPPath.Location = New System.Drawing.Point(6, 22)
        Me.lblPromtekFTPPath.Name = "lblPromtekFTPPath"
        Me.lblPromtekFTPPath.Size = New System.Drawing.Size(98, 13)
        Me.lblPromtekFTPPath.TabIndex = 3
        Me.lblPromtekFTPPath.Text = "Promtek FTP Path:"
        Me.lblPromtekFTPPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPromtekFTPPassword
        '
        Me.lblPromtekFTPPassword.AutoSize = True
        Me.lblPromtekFTPPassword.Location = New System.Drawing.Point(6, 78)
        Me.lblPromtekFTPPassword.Name = "lblPromtekFTPPassword"
        Me.lblPromtekFTPPassword.Size = New System.Drawing.Size(124, 13)
        Me.lblPromtekFTPPassword.TabIndex = 5
        Me.lblPromtekFTPPassword.Text = "Promtek FTP Password:"
        Me.lblPromtekFTPPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPromtekFTPUserId
        '
        Me.txtPromtekFTPUserId.BackColor = System.Drawing.SystemColors.Window
        Me.txtPromtekFTPUserId.Enabled = False
        Me.txtPromtekFTPUserId.Location = New System.Drawing.Point(147, 47)
        Me.txtPromtekFTPUserId.Name = "txtPromtekFTPUserId"
        Me.txtPromtekFTPUserId.Size = New System.Drawing.Size(317, 22)
        Me.txtPromtekFTPUserId.TabIndex = 1
        Me.txtPromtekFTPUserId.TabStop = False
        '
        'txtPromtekFTPPassword
        '
        Me.txtPromtekFTPPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPromtekFTPPassword.Enabled = False
        Me.txtPromtekFTPPassword.Location = New System.Drawing.Point(147, 75)
        Me.txtPromtekFTPPassword.Name = "txtPromtekFTPPassword"
        Me.txtPromtekFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPromtekFTPPassword.Size = New System.Drawing.Size(317, 22)
        Me.txtPromtekFTPPassword.TabIndex = 2
        Me.txtPromtekFTPPassword.TabStop = False
        '
        'lblPromtekFTPUserId
        '
        Me.lblPromtekFTPUserId.AutoSize = True
        Me.lblPromtekFTPUserId.Location = New System.Drawing.Point(6, 50)
        Me.lblPromtekFTPUserId.Name = "lblPromtekFTPUserId"
        Me.lblPromtekFTPUserId.Size = New System.Drawing.Size(112, 13)
        Me.lblPromtekFTPUserId.TabIndex = 4
        Me.lblPromtekFTPUserId.Text = "Promtek FTP User ID:"
        Me.lblPromtekFTPUserId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbPalladiumFTP
        '
        Me.gbPalladiumFTP.Controls.Add(Me.txtPalladiumFTPPath)
        Me.gbPalladiumFTP.Controls.Add(Me.lblPalladiumFTPPassword)
        Me.gbPalladiumFTP.Controls.Add(Me.txtPalladiumFTPPassword)
        Me.gbPalladiumFTP.Controls.Add(Me.lblPalladiumFTPPath)
        Me.gbPalladiumFTP.Controls.Add(Me.txtPalladiumFTPUserID)
        Me.gbPalladiumFTP.Controls.Add(Me.lblPalladiumFTPUserId)
        Me.gbPalladiumFTP.Location = New System.Drawing.Point(20, 122)
        Me.gbPalladiumFTP.Name = "gbPalladiumFTP"
        Me.gbPalladiumFTP.Size = New System.Drawing.Size(490, 108)
        Me.gbPalladiumFTP.TabIndex = 10
        Me.gbPalladiumFTP.TabStop = False
        Me.gbPalladiumFTP.Text = "Upload to Palladium"
        '
        'txtPalladiumFTPPath
        '
        Me.txtPalladiumFTPPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtPalladiumFTPPath.Enabled = False
        Me.txtPalladiumFTPPath.Location = New System.Drawing.Point(147, 19)
        Me.txtPalladiumFTPPath.Name = "txtPalladiumFTPPath"
        Me.txtPalladiumFTPPath.Size = New System.Drawing.Size(317, 22)
        Me.txtPalladiumFTPPath.TabIndex = 0
        Me.txtPalladiumFTPPath.TabStop = False
        '
        'lblPalladiumFTPPassword
        '
        Me.lblPalladiumFTPPassword.AutoSize = True
        Me.lblPalladiumFTPPassword.Location = New System.Drawing.Point(6, 78)
        Me.lblPalladiumFTPPassword.Name = "lblPalladiumFTPPassword"
        Me.lblPalladiumFTPPassword.Size = New System.Drawing.Size(132, 13)
        Me.lblPalladiumFTPPassword.TabIndex = 5
        Me.lblPalladiumFTPPassword.Text = "Palladium FTP Password:"
        Me.lblPalladiumFTPPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPalladiumFTPPassword
        '
        Me.txtPalladiumFTPPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPalladiumFTPPassword.Enabled = False
        Me.txtPalladiumFTPPassword.Location = New System.Drawing.Point(147, 75)
        Me.txtPalladiumFTPPassword.Name = "txtPalladiumFTPPassword"
        Me.txtPalladiumFTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPalladiumFTPPassword.Size = New System.Drawing.Size(317, 22)
        Me.txtPalladiumFTPPassword.TabIndex = 2
        Me.txtPalladiumFTPPassword.TabStop = False
        '
        'lblPalladiumFTPPath
        '
        Me.lblPalladiumFTPPath.AutoSize = True
        Me.lblPalladiumFTPPath.Location = New System.Drawing.Point(6, 22)
        Me.lblPalladiumFTPPath.Name = "lblPalladiumFTPPath"
        Me.lblPalladiumFTPPath.Size = New System.Drawing.Size(106, 13)
        Me.lblPalladiumFTPPath.TabIndex = 3
        Me.lblPalladiumFTPPath.Text = "Palladium FTP Path:"
        Me.lblPalladiumFTPPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPalladiumFTPUserID
        '
        Me.txtPalladiumFTPUserID.BackColor = System.Drawing.SystemColors.Window
        Me.txtPalladiumFTPUserID.Enabled = False
        Me.txtPalladiumFTPUserID.Location = New System.Drawing.Point(147, 47)
        Me.txtPalladiumFTPUserID.Name = "txtPalladiumFTPUserID"
        Me.txtPalladiumFTPUserID.Size = New System.Drawing.Size(317, 22)
        Me.txtPalladiumFTPUserID.TabIndex = 1
        Me.txtPalladiumFTPUserID.TabStop = False
        '
        'lblPalladiumFTPUserId
        '
        Me.lblPalladiumFTPUserId.AutoSize = True
        Me.lblPalladiumFTPUserId.Location = New System.Drawing.Point(6, 50)
        Me.lblPalladiumFTPUserId.Name = "lblPalladiumFTPUserId"
        Me.lblPalladiumFTPUserId.Size = New System.Drawing.Size(120, 13)
        Me.lblPalladiumFTPUserId.TabIndex = 4
        Me.lblPalladiumFTPUserId.Text = "Palladium FTP User ID:"
        Me.lblPalladiumFTPUserId.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label289
        '
        Me.Label289.AutoSize = True
        Me.Label289.Location = New System.Drawing.Point(17, 94)
        Me.Label289.Name = "Label289"
        Me.Label289.Size = New System.Drawing.Size(88, 13)
        Me.Label289.TabIndex = 9
        Me.Label289.Text = "Company Code:"
        Me.Label289.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCompCode
        '
        Me.txtCompCode.Location = New System.Drawing.Point(158, 91)
        Me.txtCompCode.MaxLength = 50
        Me.txtCompCode.Name = "txtCompCode"
        Me.txtCompCode.Size = New System.Drawing.Size(317, 22)
        Me.txtCompCode.TabIndex = 6
        Me.txtCompCode.TabStop = False
        '
        'txtPrompLocation
        '
        Me.txtPrompLocation.Location = New System.Drawing.Point(158, 39)
        Me.txtPrompLocation.Name = "txtPrompLocation"
        Me.txtPrompLocation.ReadOnly = True
        Me.txtPrompLocation.Size = New System.Drawing.Size(317, 22)
        Me.txtPrompLocation.TabIndex = 2
        Me.txtPrompLocation.TabStop = False
        '
        'btnPromptekLocation
        '
        Me.btnPromptekLocation.Enabled = False
        Me.btnPromptekLocation.Image = My.Resources.Resources.Symbol_Find
        Me.btnPromptekLocation.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPromptekLocation.Location = New System.Drawing.Point(481, 39)
        Me.btnPromptekLocation.Name = "btnPromptekLocation"
        Me.btnPromptekLocation.Size = New System.Drawing.Size(29, 21)
        Me.btnPromptekLocation.TabIndex = 3
        Me.btnPromptekLocation.UseVisualStyleBackColor = True
        '
        'lbllocationWarehouse
        '
        Me.lbllocationWarehouse.AutoSize = True
        Me.lbllocationWarehouse.Location = New System.Drawing.Point(17, 42)
        Me.lbllocationWarehouse.Name = "lbllocationWarehouse"
        Me.lbllocationWarehouse.Size = New System.Drawing.Size(54, 13)
        Me.lbllocationWarehouse.TabIndex = 7
        Me.lbllocationWarehouse.Text = "Location:"
        Me.lbllocationWarehouse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSendPromtek
        '
        Me.btnSendPromtek.BackColor = System.Drawing.SystemColors.Control
        Me.btnSendPromtek.Enabled = False
        Me.btnSendPromtek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSendPromtek.Location = New System.Drawing.Point(419, 10)
        Me.btnSendPromtek.Name = "btnSendPromtek"
        Me.btnSendPromtek.Size = New System.Drawing.Size(91, 23)
        Me.btnSendPromtek.TabIndex = 1
        Me.btnSendPromtek.Text = "Send Promtek"
        Me.btnSendPromtek.UseVisualStyleBackColor = False
        Me.btnSendPromtek.Visible = False
        '
        'chkActivatePromptek
        '
        Me.chkActivatePromptek.AutoSize = True
        Me.chkActivatePromptek.Location = New System.Drawing.Point(17, 19)
        Me.chkActivatePromptek.Name = "chkActivatePromptek"
        Me.chkActivatePromptek.Size = New System.Drawing.Size(172, 17)
        Me.chkActivatePromptek.TabIndex = 0
        Me.chkActivatePromptek.Text = "Activate Promtek Integration"
        Me.chkActivatePromptek.UseVisualStyleBackColor = True
        '
        'GroupBox95
        '
        Me.GroupBox95.Controls.Add(Me.optManCloseJobSC)
        Me.GroupBox95.Controls.Add(Me.optManCloseJobAC)
        Me.GroupBox95.Location = New System.Drawing.Point(8, 202)
        Me.GroupBox95.Name = "GroupBox95"
        Me.GroupBox95.Size = New System.Drawing.Size(348, 50)
        Me.GroupBox95.TabIndex = 3
        Me.GroupBox95.TabStop = False
        Me.GroupBox95.Text = "Close Job Valuation Method"
        '
        'optManCloseJobSC
        '
        Me.optManCloseJobSC.AutoSize = True
        Me.optManCloseJobSC.Location = New System.Drawing.Point(126, 19)
        Me.optManCloseJobSC.Name = "optManCloseJobSC"
        Me.optManCloseJobSC.Size = New System.Drawing.Size(98, 17)
        Me.optManCloseJobSC.TabIndex = 1
        Me.optManCloseJobSC.TabStop = True
        Me.optManCloseJobSC.Text = "Standard Cost"
        Me.optManCloseJobSC.UseVisualStyleBackColor = True
        '
        'optManCloseJobAC
        '
        Me.optManCloseJobAC.AutoSize = True
        Me.optManCloseJobAC.Location = New System.Drawing.Point(17, 19)
        Me.optManCloseJobAC.Name = "optManCloseJobAC"
        Me.optManCloseJobAC.Size = New System.Drawing.Size(83, 17)
        Me.optManCloseJobAC.TabIndex = 0
        Me.optManCloseJobAC.TabStop = True
        Me.optManCloseJobAC.Text = "Actual Cost"
        Me.optManCloseJobAC.UseVisualStyleBackColor = True
        '
        'GroupBox88
        '
        Me.GroupBox88.Controls.Add(Me.optManAuthRCBlankWarning)
        Me.GroupBox88.Controls.Add(Me.optManAuthRCBlankError)
        Me.GroupBox88.Controls.Add(Me.optManAuthRCBlankAllow)
        Me.GroupBox88.Location = New System.Drawing.Point(8, 146)
        Me.GroupBox88.Name = "GroupBox88"
        Me.GroupBox88.Size = New System.Drawing.Size(348, 50)
        Me.GroupBox88.TabIndex = 2
        Me.GroupBox88.TabStop = False
        Me.GroupBox88.Text = "Blank Authorization Reason Codes"
        '
        'optManAuthRCBlankWarning
        '
        Me.optManAuthRCBlankWarning.AutoSize = True
        Me.optManAuthRCBlankWarning.Location = New System.Drawing.Point(86, 19)
        Me.optManAuthRCBlankWarning.Name = "optManAuthRCBlankWarning"
        Me.optManAuthRCBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optManAuthRCBlankWarning.TabIndex = 1
        Me.optManAuthRCBlankWarning.TabStop = True
        Me.optManAuthRCBlankWarning.Text = "Warning"
        Me.optManAuthRCBlankWarning.UseVisualStyleBackColor = True
        '
        'optManAuthRCBlankError
        '
        Me.optManAuthRCBlankError.AutoSize = True
        Me.optManAuthRCBlankError.Location = New System.Drawing.Point(171, 19)
        Me.optManAuthRCBlankError.Name = "optManAuthRCBlankError"
        Me.optManAuthRCBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optManAuthRCBlankError.TabIndex = 2
        Me.optManAuthRCBlankError.TabStop = True
        Me.optManAuthRCBlankError.Text = "Block"
        Me.optManAuthRCBlankError.UseVisualStyleBackColor = True
        '
        'optManAuthRCBlankAllow
        '
        Me.optManAuthRCBlankAllow.AutoSize = True
        Me.optManAuthRCBlankAllow.Location = New System.Drawing.Point(17, 19)
        Me.optManAuthRCBlankAllow.Name = "optManAuthRCBlankAllow"
        Me.optManAuthRCBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optManAuthRCBlankAllow.TabIndex = 0
        Me.optManAuthRCBlankAllow.TabStop = True
        Me.optManAuthRCBlankAllow.Text = "Allow"
        Me.optManAuthRCBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox86
        '
        Me.GroupBox86.Controls.Add(Me.Label248)
        Me.GroupBox86.Controls.Add(Me.txtMFImportFolder)
        Me.GroupBox86.Controls.Add(Me.cmdMFImportFolder)
        Me.GroupBox86.Controls.Add(Me.chkMFActivateScale)
        Me.GroupBox86.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox86.Name = "GroupBox86"
        Me.GroupBox86.Size = New System.Drawing.Size(348, 76)
        Me.GroupBox86.TabIndex = 0
        Me.GroupBox86.TabStop = False
        Me.GroupBox86.Text = "Activate Scale Imports for Inventory Issues"
        '
        'Label248
        '
        Me.Label248.AutoSize = True
        Me.Label248.Location = New System.Drawing.Point(14, 45)
        Me.Label248.Name = "Label248"
        Me.Label248.Size = New System.Drawing.Size(43, 13)
        Me.Label248.TabIndex = 3
        Me.Label248.Text = "Folder:"
        Me.Label248.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMFImportFolder
        '
        Me.txtMFImportFolder.Location = New System.Drawing.Point(63, 42)
        Me.txtMFImportFolder.Name = "txtMFImportFolder"
        Me.txtMFImportFolder.ReadOnly = True
        Me.txtMFImportFolder.Size = New System.Drawing.Size(240, 22)
        Me.txtMFImportFolder.TabIndex = 1
        Me.txtMFImportFolder.TabStop = False
        '
        'cmdMFImportFolder
        '
        Me.cmdMFImportFolder.Enabled = False
        Me.cmdMFImportFolder.Image = My.Resources.Resources.Symbol_Find
        Me.cmdMFImportFolder.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMFImportFolder.Location = New System.Drawing.Point(309, 42)
        Me.cmdMFImportFolder.Name = "cmdMFImportFolder"
        Me.cmdMFImportFolder.Size = New System.Drawing.Size(29, 21)
        Me.cmdMFImportFolder.TabIndex = 2
        Me.cmdMFImportFolder.UseVisualStyleBackColor = True
        '
        'chkMFActivateScale
        '
        Me.chkMFActivateScale.AutoSize = True
        Me.chkMFActivateScale.Location = New System.Drawing.Point(17, 19)
        Me.chkMFActivateScale.Name = "chkMFActivateScale"
        Me.chkMFActivateScale.Size = New System.Drawing.Size(132, 17)
        Me.chkMFActivateScale.TabIndex = 0
        Me.chkMFActivateScale.Text = "Activate Scale Import"
        Me.chkMFActivateScale.UseVisualStyleBackColor = True
        '
        'GroupBox85
        '
        Me.GroupBox85.Controls.Add(Me.chkMFOverUnder)
        Me.GroupBox85.Location = New System.Drawing.Point(8, 90)
        Me.GroupBox85.Name = "GroupBox85"
        Me.GroupBox85.Size = New System.Drawing.Size(348, 50)
        Me.GroupBox85.TabIndex = 1
        Me.GroupBox85.TabStop = False
        Me.GroupBox85.Text = "General"
        '
        'chkMFOverUnder
        '
        Me.chkMFOverUnder.AutoSize = True
        Me.chkMFOverUnder.Location = New System.Drawing.Point(17, 19)
        Me.chkMFOverUnder.Name = "chkMFOverUnder"
        Me.chkMFOverUnder.Size = New System.Drawing.Size(280, 17)
        Me.chkMFOverUnder.TabIndex = 0
        Me.chkMFOverUnder.Text = "Allow Over / Under Issue within Work In Progress"
        Me.chkMFOverUnder.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox78)
        Me.TabPage7.Controls.Add(Me.GroupBox21)
        Me.TabPage7.Controls.Add(Me.cmdDenomDelete)
        Me.TabPage7.Controls.Add(Me.Label116)
        Me.TabPage7.Controls.Add(Me.lvwDenominations)
        Me.TabPage7.Location = New System.Drawing.Point(4, 40)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage7.Size = New System.Drawing.Size(912, 590)
        Me.TabPage7.TabIndex = 14
        Me.TabPage7.Text = "Deposit Slips"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox78
        '
        Me.GroupBox78.Controls.Add(Me.chkDSValidateDailySales)
        Me.GroupBox78.Controls.Add(Me.chkDSAutoPrintInv)
        Me.GroupBox78.Location = New System.Drawing.Point(11, 342)
        Me.GroupBox78.Name = "GroupBox78"
        Me.GroupBox78.Size = New System.Drawing.Size(850, 71)
        Me.GroupBox78.TabIndex = 4
        Me.GroupBox78.TabStop = False
        Me.GroupBox78.Text = "General"
        '
        'chkDSValidateDailySales
        '
        Me.chkDSValidateDailySales.AutoSize = True
        Me.chkDSValidateDailySales.Location = New System.Drawing.Point(17, 19)
        Me.chkDSValidateDailySales.Name = "chkDSValidateDailySales"
        Me.chkDSValidateDailySales.Size = New System.Drawing.Size(231, 17)
        Me.chkDSValidateDailySales.TabIndex = 0
        Me.chkDSValidateDailySales.Text = "Validate Deposit Slip Against Daily Sales"
        Me.chkDSValidateDailySales.UseVisualStyleBackColor = True
        '
        'chkDSAutoPrintInv
        '
        Me.chkDSAutoPrintInv.AutoSize = True
        Me.chkDSAutoPrintInv.Location = New System.Drawing.Point(17, 42)
        Me.chkDSAutoPrintInv.Name = "chkDSAutoPrintInv"
        Me.chkDSAutoPrintInv.Size = New System.Drawing.Size(195, 17)
        Me.chkDSAutoPrintInv.TabIndex = 1
        Me.chkDSAutoPrintInv.Text = "Auto Print Deposit Slip on #Rec#"
        Me.chkDSAutoPrintInv.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.cmdDenomAdd)
        Me.GroupBox21.Controls.Add(Me.Label119)
        Me.GroupBox21.Controls.Add(Me.Label118)
        Me.GroupBox21.Controls.Add(Me.Label117)
        Me.GroupBox21.Controls.Add(Me.txtDenom)
        Me.GroupBox21.Controls.Add(Me.nudDenom)
        Me.GroupBox21.Location = New System.Drawing.Point(11, 232)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(850, 104)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Add Denomination"
        '
        'cmdDenomAdd
        '
        Me.cmdDenomAdd.Location = New System.Drawing.Point(309, 17)
        Me.cmdDenomAdd.Name = "cmdDenomAdd"
        Me.cmdDenomAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdDenomAdd.TabIndex = 2
        Me.cmdDenomAdd.Text = "Add"
        Me.cmdDenomAdd.UseVisualStyleBackColor = True
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label119.Location = New System.Drawing.Point(36, 79)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(323, 13)
        Me.Label119.TabIndex = 5
        Me.Label119.Text = "An entry for miscellaneous coins will automatically be added. "
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(36, 48)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(39, 13)
        Me.Label118.TabIndex = 4
        Me.Label118.Text = "Name:"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(36, 21)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(84, 13)
        Me.Label117.TabIndex = 3
        Me.Label117.Text = "Denomination:"
        '
        'txtDenom
        '
        Me.txtDenom.Location = New System.Drawing.Point(122, 45)
        Me.txtDenom.MaxLength = 20
        Me.txtDenom.Name = "txtDenom"
        Me.txtDenom.Size = New System.Drawing.Size(174, 22)
        Me.txtDenom.TabIndex = 1
        '
        'nudDenom
        '
        Me.nudDenom.DecimalPlaces = 2
        Me.nudDenom.Location = New System.Drawing.Point(122, 19)
        Me.nudDenom.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudDenom.Minimum = New Decimal(New Integer() {25, 0, 0, 196608})
        Me.nudDenom.Name = "nudDenom"
        Me.nudDenom.Size = New System.Drawing.Size(174, 22)
        Me.nudDenom.TabIndex = 0
        Me.nudDenom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDenom.ThousandsSeparator = True
        Me.nudDenom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdDenomDelete
        '
        Me.cmdDenomDelete.Location = New System.Drawing.Point(786, 48)
        Me.cmdDenomDelete.Name = "cmdDenomDelete"
        Me.cmdDenomDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDenomDelete.TabIndex = 2
        Me.cmdDenomDelete.Text = "Remove"
        Me.cmdDenomDelete.UseVisualStyleBackColor = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(8, 12)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(86, 13)
        Me.Label116.TabIndex = 0
        Me.Label116.Text = "Denominations"
        '
        'lvwDenominations
        '
        Me.lvwDenominations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwDenominations.FullRowSelect = True
        Me.lvwDenominations.GridLines = True
        Me.lvwDenominations.HideSelection = False
        Me.lvwDenominations.Location = New System.Drawing.Point(11, 28)
        Me.lvwDenominations.MultiSelect = False
        Me.lvwDenominations.Name = "lvwDenominations"
        Me.lvwDenominations.Size = New System.Drawing.Size(769, 198)
        Me.lvwDenominations.TabIndex = 1
        Me.lvwDenominations.UseCompatibleStateImageBehavior = False
        Me.lvwDenominations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Denomination"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Denomination Name"
        Me.ColumnHeader2.Width = 300
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox79)
        Me.TabPage4.Controls.Add(Me.GroupBox46)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.chkDisableSMS)
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(912, 590)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "SMS"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox79
        '
        Me.GroupBox79.Controls.Add(Me.txtSender)
        Me.GroupBox79.Controls.Add(Me.Label290)
        Me.GroupBox79.Controls.Add(Me.cboCountry)
        Me.GroupBox79.Controls.Add(Me.Label288)
        Me.GroupBox79.Controls.Add(Me.txtUser)
        Me.GroupBox79.Controls.Add(Me.Label17)
        Me.GroupBox79.Controls.Add(Me.Label217)
        Me.GroupBox79.Controls.Add(Me.Label16)
        Me.GroupBox79.Controls.Add(Me.txtPassword)
        Me.GroupBox79.Controls.Add(Me.chkAutoSMSSendReceive)
        Me.GroupBox79.Controls.Add(Me.chkAutoSMSQuote)
        Me.GroupBox79.Controls.Add(Me.txtAutoSMSInv)
        Me.GroupBox79.Controls.Add(Me.txtAutoSMSQuote)
        Me.GroupBox79.Controls.Add(Me.chkAutoSMSInv)
        Me.GroupBox79.Controls.Add(Me.chkAutoSMSSO)
        Me.GroupBox79.Controls.Add(Me.txtAutoSMSSO)
        Me.GroupBox79.Location = New System.Drawing.Point(18, 91)
        Me.GroupBox79.Name = "GroupBox79"
        Me.GroupBox79.Size = New System.Drawing.Size(589, 266)
        Me.GroupBox79.TabIndex = 2
        Me.GroupBox79.TabStop = False
        Me.GroupBox79.Text = "General"
        '
        'txtSender
        '
        Me.txtSender.Enabled = False
        Me.txtSender.Location = New System.Drawing.Point(343, 45)
        Me.txtSender.Name = "txtSender"
        Me.txtSender.Size = New System.Drawing.Size(137, 22)
        Me.txtSender.TabIndex = 3
        '
        'Label290
        '
        Me.Label290.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label290.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label290.Location = New System.Drawing.Point(269, 68)
        Me.Label290.Name = "Label290"
        Me.Label290.Size = New System.Drawing.Size(299, 28)
        Me.Label290.TabIndex = 15
        Me.Label290.Text = "Country Telephone Code will be Defaulted in each of the Cell Number fields within " &
    "the SMS Module."
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.DropDownWidth = 300
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(110, 71)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(138, 21)
        Me.cboCountry.TabIndex = 4
        '
        'Label288
        '
        Me.Label288.AutoSize = True
        Me.Label288.Location = New System.Drawing.Point(6, 74)
        Me.Label288.Name = "Label288"
        Me.Label288.Size = New System.Drawing.Size(97, 13)
        Me.Label288.TabIndex = 14
        Me.Label288.Text = "Country Tel Code:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(110, 19)
        Me.txtUser.MaxLength = 50
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(137, 22)
        Me.txtUser.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "SMS User:"
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(269, 48)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(68, 13)
        Me.Label217.TabIndex = 13
        Me.Label217.Text = "SMS Sender"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "SMS Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(110, 45)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(137, 22)
        Me.txtPassword.TabIndex = 2
        '
        'chkAutoSMSSendReceive
        '
        Me.chkAutoSMSSendReceive.AutoSize = True
        Me.chkAutoSMSSendReceive.Location = New System.Drawing.Point(272, 21)
        Me.chkAutoSMSSendReceive.Name = "chkAutoSMSSendReceive"
        Me.chkAutoSMSSendReceive.Size = New System.Drawing.Size(258, 17)
        Me.chkAutoSMSSendReceive.TabIndex = 1
        Me.chkAutoSMSSendReceive.Text = "Automatic Send/Receive On Software Startup"
        Me.chkAutoSMSSendReceive.UseVisualStyleBackColor = True
        '
        'chkAutoSMSQuote
        '
        Me.chkAutoSMSQuote.AutoSize = True
        Me.chkAutoSMSQuote.Location = New System.Drawing.Point(9, 111)
        Me.chkAutoSMSQuote.Name = "chkAutoSMSQuote"
        Me.chkAutoSMSQuote.Size = New System.Drawing.Size(284, 17)
        Me.chkAutoSMSQuote.TabIndex = 5
        Me.chkAutoSMSQuote.Text = "Automatically Send SMS on Sales Quote. Message:"
        Me.chkAutoSMSQuote.UseVisualStyleBackColor = True
        '
        'txtAutoSMSInv
        '
        Me.txtAutoSMSInv.AcceptsReturn = True
        Me.txtAutoSMSInv.Enabled = False
        Me.txtAutoSMSInv.Location = New System.Drawing.Point(9, 229)
        Me.txtAutoSMSInv.MaxLength = 160
        Me.txtAutoSMSInv.Name = "txtAutoSMSInv"
        Me.txtAutoSMSInv.Size = New System.Drawing.Size(559, 22)
        Me.txtAutoSMSInv.TabIndex = 10
        '
        'txtAutoSMSQuote
        '
        Me.txtAutoSMSQuote.Enabled = False
        Me.txtAutoSMSQuote.Location = New System.Drawing.Point(9, 131)
        Me.txtAutoSMSQuote.MaxLength = 160
        Me.txtAutoSMSQuote.Name = "txtAutoSMSQuote"
        Me.txtAutoSMSQuote.Size = New System.Drawing.Size(559, 22)
        Me.txtAutoSMSQuote.TabIndex = 6
        '
        'chkAutoSMSInv
        '
        Me.chkAutoSMSInv.AutoSize = True
        Me.chkAutoSMSInv.Location = New System.Drawing.Point(9, 209)
        Me.chkAutoSMSInv.Name = "chkAutoSMSInv"
        Me.chkAutoSMSInv.Size = New System.Drawing.Size(288, 17)
        Me.chkAutoSMSInv.TabIndex = 9
        Me.chkAutoSMSInv.Text = "Automatically Send SMS on Sales Invoice. Message:"
        Me.chkAutoSMSInv.UseVisualStyleBackColor = True
        '
        'chkAutoSMSSO
        '
        Me.chkAutoSMSSO.AutoSize = True
        Me.chkAutoSMSSO.Location = New System.Drawing.Point(9, 160)
        Me.chkAutoSMSSO.Name = "chkAutoSMSSO"
        Me.chkAutoSMSSO.Size = New System.Drawing.Size(282, 17)
        Me.chkAutoSMSSO.TabIndex = 7
        Me.chkAutoSMSSO.Text = "Automatically Send SMS on Sales Order. Message:"
        Me.chkAutoSMSSO.UseVisualStyleBackColor = True
        '
        'txtAutoSMSSO
        '
        Me.txtAutoSMSSO.AcceptsReturn = True
        Me.txtAutoSMSSO.Enabled = False
        Me.txtAutoSMSSO.Location = New System.Drawing.Point(9, 180)
        Me.txtAutoSMSSO.MaxLength = 160
        Me.txtAutoSMSSO.Name = "txtAutoSMSSO"
        Me.txtAutoSMSSO.Size = New System.Drawing.Size(559, 22)
        Me.txtAutoSMSSO.TabIndex = 8
        '
        'GroupBox46
        '
        Me.GroupBox46.Controls.Add(Me.optNoProvider)
        Me.GroupBox46.Controls.Add(Me.optPalladiumNew)
        Me.GroupBox46.Controls.Add(Me.optPalladiumOld)
        Me.GroupBox46.Location = New System.Drawing.Point(18, 31)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Size = New System.Drawing.Size(589, 54)
        Me.GroupBox46.TabIndex = 1
        Me.GroupBox46.TabStop = False
        Me.GroupBox46.Text = "Provider"
        '
        'optNoProvider
        '
        Me.optNoProvider.AutoSize = True
        Me.optNoProvider.Checked = True
        Me.optNoProvider.Location = New System.Drawing.Point(7, 21)
        Me.optNoProvider.Name = "optNoProvider"
        Me.optNoProvider.Size = New System.Drawing.Size(53, 17)
        Me.optNoProvider.TabIndex = 0
        Me.optNoProvider.TabStop = True
        Me.optNoProvider.Text = "None"
        Me.optNoProvider.UseVisualStyleBackColor = True
        '
        'optPalladiumNew
        '
        Me.optPalladiumNew.AutoSize = True
        Me.optPalladiumNew.Location = New System.Drawing.Point(222, 21)
        Me.optPalladiumNew.Name = "optPalladiumNew"
        Me.optPalladiumNew.Size = New System.Drawing.Size(101, 17)
        Me.optPalladiumNew.TabIndex = 2
        Me.optPalladiumNew.Text = "Palladium New"
        Me.optPalladiumNew.UseVisualStyleBackColor = True
        '
        'optPalladiumOld
        '
        Me.optPalladiumOld.AutoSize = True
        Me.optPalladiumOld.Location = New System.Drawing.Point(94, 21)
        Me.optPalladiumOld.Name = "optPalladiumOld"
        Me.optPalladiumOld.Size = New System.Drawing.Size(97, 17)
        Me.optPalladiumOld.TabIndex = 1
        Me.optPalladiumOld.Text = "Palladium Old"
        Me.optPalladiumOld.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(22, 580)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(414, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Please Call Your Authorized Palladium Business Partner to Purchase SMS Credits"
        '
        'chkDisableSMS
        '
        Me.chkDisableSMS.AutoSize = True
        Me.chkDisableSMS.Location = New System.Drawing.Point(8, 8)
        Me.chkDisableSMS.Name = "chkDisableSMS"
        Me.chkDisableSMS.Size = New System.Drawing.Size(86, 17)
        Me.chkDisableSMS.TabIndex = 0
        Me.chkDisableSMS.Text = "Enable SMS"
        Me.chkDisableSMS.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox89)
        Me.TabPage9.Controls.Add(Me.GroupBox80)
        Me.TabPage9.Controls.Add(Me.GroupBox72)
        Me.TabPage9.Controls.Add(Me.GroupBox45)
        Me.TabPage9.Controls.Add(Me.gbxPOS6)
        Me.TabPage9.Controls.Add(Me.gbxPOS7)
        Me.TabPage9.Controls.Add(Me.gbxPOS5)
        Me.TabPage9.Controls.Add(Me.gbxPOS4)
        Me.TabPage9.Controls.Add(Me.gbxPOS2)
        Me.TabPage9.Controls.Add(Me.gbxPOS3)
        Me.TabPage9.Controls.Add(Me.gbxPOS1)
        Me.TabPage9.Controls.Add(Me.chkDisablePOS)
        Me.TabPage9.Location = New System.Drawing.Point(4, 40)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage9.Size = New System.Drawing.Size(912, 590)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "POS"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'GroupBox89
        '
        Me.GroupBox89.Controls.Add(Me.grpERPSettings)
        Me.GroupBox89.Controls.Add(Me.grpERPAllow)
        Me.GroupBox89.Controls.Add(Me.chkActivateERPIntegration)
        Me.GroupBox89.Location = New System.Drawing.Point(509, 32)
        Me.GroupBox89.Name = "GroupBox89"
        Me.GroupBox89.Size = New System.Drawing.Size(395, 289)
        Me.GroupBox89.TabIndex = 10
        Me.GroupBox89.TabStop = False
        Me.GroupBox89.Text = "Offline Processing"
        '
        'grpERPSettings
        '
        Me.grpERPSettings.Controls.Add(Me.nudHoursFromLastSynch)
        Me.grpERPSettings.Controls.Add(Me.txtERPPassword)
        Me.grpERPSettings.Controls.Add(Me.Label275)
        Me.grpERPSettings.Controls.Add(Me.Label274)
        Me.grpERPSettings.Controls.Add(Me.Label264)
        Me.grpERPSettings.Controls.Add(Me.lblLastSyncTimeStamp)
        Me.grpERPSettings.Controls.Add(Me.txtERPAcconuntNo)
        Me.grpERPSettings.Controls.Add(Me.txtERPUrl)
        Me.grpERPSettings.Controls.Add(Me.Label276)
        Me.grpERPSettings.Controls.Add(Me.Label277)
        Me.grpERPSettings.Controls.Add(Me.Label278)
        Me.grpERPSettings.Controls.Add(Me.cboERPSystem)
        Me.grpERPSettings.Controls.Add(Me.Label279)
        Me.grpERPSettings.Location = New System.Drawing.Point(6, 88)
        Me.grpERPSettings.Name = "grpERPSettings"
        Me.grpERPSettings.Size = New System.Drawing.Size(383, 193)
        Me.grpERPSettings.TabIndex = 2
        Me.grpERPSettings.TabStop = False
        Me.grpERPSettings.Text = "Settings"
        '
        'nudHoursFromLastSynch
        '
        Me.nudHoursFromLastSynch.Location = New System.Drawing.Point(168, 123)
        Me.nudHoursFromLastSynch.Name = "nudHoursFromLastSynch"
        Me.nudHoursFromLastSynch.Size = New System.Drawing.Size(40, 22)
        Me.nudHoursFromLastSynch.TabIndex = 4
        '
        'txtERPPassword
        '
        Me.txtERPPassword.Location = New System.Drawing.Point(107, 95)
        Me.txtERPPassword.Name = "txtERPPassword"
        Me.txtERPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtERPPassword.Size = New System.Drawing.Size(264, 22)
        Me.txtERPPassword.TabIndex = 3
        '
        'Label275
        '
        Me.Label275.AutoSize = True
        Me.Label275.Location = New System.Drawing.Point(8, 145)
        Me.Label275.Name = "Label275"
        Me.Label275.Size = New System.Drawing.Size(93, 13)
        Me.Label275.TabIndex = 11
        Me.Label275.Text = "account tenders."
        '
        'Label274
        '
        Me.Label274.AutoSize = True
        Me.Label274.Location = New System.Drawing.Point(214, 126)
        Me.Label274.Name = "Label274"
        Me.Label274.Size = New System.Drawing.Size(131, 13)
        Me.Label274.TabIndex = 10
        Me.Label274.Text = "hours from last sync, for"
        '
        'Label264
        '
        Me.Label264.AutoSize = True
        Me.Label264.Location = New System.Drawing.Point(8, 126)
        Me.Label264.Name = "Label264"
        Me.Label264.Size = New System.Drawing.Size(159, 13)
        Me.Label264.TabIndex = 9
        Me.Label264.Text = "Only allow Processing within "
        '
        'lblLastSyncTimeStamp
        '
        Me.lblLastSyncTimeStamp.AutoSize = True
        Me.lblLastSyncTimeStamp.Location = New System.Drawing.Point(8, 166)
        Me.lblLastSyncTimeStamp.Name = "lblLastSyncTimeStamp"
        Me.lblLastSyncTimeStamp.Size = New System.Drawing.Size(204, 13)
        Me.lblLastSyncTimeStamp.TabIndex = 12
        Me.lblLastSyncTimeStamp.Text = "Last Updated :  29/07/2016  2:30:45 PM"
        '
        'txtERPAcconuntNo
        '
        Me.txtERPAcconuntNo.Location = New System.Drawing.Point(107, 69)
        Me.txtERPAcconuntNo.Name = "txtERPAcconuntNo"
        Me.txtERPAcconuntNo.Size = New System.Drawing.Size(264, 22)
        Me.txtERPAcconuntNo.TabIndex = 2
        '
        'txtERPUrl
        '
        Me.txtERPUrl.Location = New System.Drawing.Point(107, 43)
        Me.txtERPUrl.Name = "txtERPUrl"
        Me.txtERPUrl.Size = New System.Drawing.Size(264, 22)
        Me.txtERPUrl.TabIndex = 1
        '
        'Label276
        '
        Me.Label276.AutoSize = True
        Me.Label276.Location = New System.Drawing.Point(8, 98)
        Me.Label276.Name = "Label276"
        Me.Label276.Size = New System.Drawing.Size(81, 13)
        Me.Label276.TabIndex = 8
        Me.Label276.Text = "ERP Password:"
        Me.Label276.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label277
        '
        Me.Label277.AutoSize = True
        Me.Label277.Location = New System.Drawing.Point(8, 72)
        Me.Label277.Name = "Label277"
        Me.Label277.Size = New System.Drawing.Size(92, 13)
        Me.Label277.TabIndex = 7
        Me.Label277.Text = "ERP Account No:"
        Me.Label277.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label278
        '
        Me.Label278.AutoSize = True
        Me.Label278.Location = New System.Drawing.Point(8, 46)
        Me.Label278.Name = "Label278"
        Me.Label278.Size = New System.Drawing.Size(93, 13)
        Me.Label278.TabIndex = 6
        Me.Label278.Text = "URL / IP Address:"
        Me.Label278.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboERPSystem
        '
        Me.cboERPSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboERPSystem.FormattingEnabled = True
        Me.cboERPSystem.Items.AddRange(New Object() {"Acumatica", "Accountmate", "Palladium"})
        Me.cboERPSystem.Location = New System.Drawing.Point(107, 17)
        Me.cboERPSystem.MaxDropDownItems = 12
        Me.cboERPSystem.Name = "cboERPSystem"
        Me.cboERPSystem.Size = New System.Drawing.Size(264, 21)
        Me.cboERPSystem.TabIndex = 0
        '
        'Label279
        '
        Me.Label279.AutoSize = True
        Me.Label279.Location = New System.Drawing.Point(8, 20)
        Me.Label279.Name = "Label279"
        Me.Label279.Size = New System.Drawing.Size(67, 13)
        Me.Label279.TabIndex = 5
        Me.Label279.Text = "ERP System:"
        Me.Label279.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpERPAllow
        '
        Me.grpERPAllow.Controls.Add(Me.chkERPPOS)
        Me.grpERPAllow.Controls.Add(Me.chkERPAR)
        Me.grpERPAllow.Location = New System.Drawing.Point(6, 42)
        Me.grpERPAllow.Name = "grpERPAllow"
        Me.grpERPAllow.Size = New System.Drawing.Size(383, 40)
        Me.grpERPAllow.TabIndex = 1
        Me.grpERPAllow.TabStop = False
        '
        'chkERPPOS
        '
        Me.chkERPPOS.AutoSize = True
        Me.chkERPPOS.Location = New System.Drawing.Point(163, 16)
        Me.chkERPPOS.Name = "chkERPPOS"
        Me.chkERPPOS.Size = New System.Drawing.Size(47, 17)
        Me.chkERPPOS.TabIndex = 1
        Me.chkERPPOS.Text = "POS"
        Me.chkERPPOS.UseVisualStyleBackColor = True
        '
        'chkERPAR
        '
        Me.chkERPAR.AutoSize = True
        Me.chkERPAR.Location = New System.Drawing.Point(10, 16)
        Me.chkERPAR.Name = "chkERPAR"
        Me.chkERPAR.Size = New System.Drawing.Size(130, 17)
        Me.chkERPAR.TabIndex = 0
        Me.chkERPAR.Text = "Accounts Receivable"
        Me.chkERPAR.UseVisualStyleBackColor = True
        '
        'chkActivateERPIntegration
        '
        Me.chkActivateERPIntegration.AutoSize = True
        Me.chkActivateERPIntegration.Location = New System.Drawing.Point(16, 19)
        Me.chkActivateERPIntegration.Name = "chkActivateERPIntegration"
        Me.chkActivateERPIntegration.Size = New System.Drawing.Size(149, 17)
        Me.chkActivateERPIntegration.TabIndex = 0
        Me.chkActivateERPIntegration.Text = "Activate ERP Integration"
        Me.chkActivateERPIntegration.UseVisualStyleBackColor = True
        '
        'GroupBox80
        '
        Me.GroupBox80.Controls.Add(Me.chkPOSUDF)
        Me.GroupBox80.Controls.Add(Me.chkPOSTouchscreen)
        Me.GroupBox80.Controls.Add(Me.chkPOSCenters)
        Me.GroupBox80.Controls.Add(Me.chkPOSReturnRequiresInvoice)
        Me.GroupBox80.Controls.Add(Me.chkPOSUpsell)
        Me.GroupBox80.Location = New System.Drawing.Point(509, 327)
        Me.GroupBox80.Name = "GroupBox80"
        Me.GroupBox80.Size = New System.Drawing.Size(395, 206)
        Me.GroupBox80.TabIndex = 11
        Me.GroupBox80.TabStop = False
        Me.GroupBox80.Text = "General"
        '
        'chkPOSUDF
        '
        Me.chkPOSUDF.AutoSize = True
        Me.chkPOSUDF.Location = New System.Drawing.Point(16, 21)
        Me.chkPOSUDF.Name = "chkPOSUDF"
        Me.chkPOSUDF.Size = New System.Drawing.Size(164, 17)
        Me.chkPOSUDF.TabIndex = 0
        Me.chkPOSUDF.Text = "Enable User Defined Fields"
        Me.chkPOSUDF.UseVisualStyleBackColor = True
        '
        'chkPOSTouchscreen
        '
        Me.chkPOSTouchscreen.AutoSize = True
        Me.chkPOSTouchscreen.Location = New System.Drawing.Point(16, 90)
        Me.chkPOSTouchscreen.Name = "chkPOSTouchscreen"
        Me.chkPOSTouchscreen.Size = New System.Drawing.Size(177, 17)
        Me.chkPOSTouchscreen.TabIndex = 3
        Me.chkPOSTouchscreen.Text = "Invoke Touchscreen Keyboard"
        Me.chkPOSTouchscreen.UseVisualStyleBackColor = True
        '
        'chkPOSCenters
        '
        Me.chkPOSCenters.AutoSize = True
        Me.chkPOSCenters.Location = New System.Drawing.Point(16, 113)
        Me.chkPOSCenters.Name = "chkPOSCenters"
        Me.chkPOSCenters.Size = New System.Drawing.Size(134, 17)
        Me.chkPOSCenters.TabIndex = 4
        Me.chkPOSCenters.Text = "Enable Profit Centers"
        Me.chkPOSCenters.UseVisualStyleBackColor = True
        Me.chkPOSCenters.Visible = False
        '
        'chkPOSReturnRequiresInvoice
        '
        Me.chkPOSReturnRequiresInvoice.AutoSize = True
        Me.chkPOSReturnRequiresInvoice.Location = New System.Drawing.Point(16, 67)
        Me.chkPOSReturnRequiresInvoice.Name = "chkPOSReturnRequiresInvoice"
        Me.chkPOSReturnRequiresInvoice.Size = New System.Drawing.Size(148, 17)
        Me.chkPOSReturnRequiresInvoice.TabIndex = 2
        Me.chkPOSReturnRequiresInvoice.Text = "Returns Require Invoice"
        Me.chkPOSReturnRequiresInvoice.UseVisualStyleBackColor = True
        '
        'chkPOSUpsell
        '
        Me.chkPOSUpsell.AutoSize = True
        Me.chkPOSUpsell.Location = New System.Drawing.Point(16, 44)
        Me.chkPOSUpsell.Name = "chkPOSUpsell"
        Me.chkPOSUpsell.Size = New System.Drawing.Size(133, 17)
        Me.chkPOSUpsell.TabIndex = 1
        Me.chkPOSUpsell.Text = "Enable Related Items"
        Me.chkPOSUpsell.UseVisualStyleBackColor = True
        '
        'GroupBox72
        '
        Me.GroupBox72.Controls.Add(Me.optPOSCNBlankBlock)
        Me.GroupBox72.Controls.Add(Me.optPOSCNBlankWarn)
        Me.GroupBox72.Controls.Add(Me.optPOSCNBlankAllow)
        Me.GroupBox72.Location = New System.Drawing.Point(8, 486)
        Me.GroupBox72.Name = "GroupBox72"
        Me.GroupBox72.Size = New System.Drawing.Size(288, 47)
        Me.GroupBox72.TabIndex = 8
        Me.GroupBox72.TabStop = False
        Me.GroupBox72.Text = "Blank Credit Note Reason"
        '
        'optPOSCNBlankBlock
        '
        Me.optPOSCNBlankBlock.AutoSize = True
        Me.optPOSCNBlankBlock.Location = New System.Drawing.Point(186, 19)
        Me.optPOSCNBlankBlock.Name = "optPOSCNBlankBlock"
        Me.optPOSCNBlankBlock.Size = New System.Drawing.Size(53, 17)
        Me.optPOSCNBlankBlock.TabIndex = 2
        Me.optPOSCNBlankBlock.TabStop = True
        Me.optPOSCNBlankBlock.Text = "Block"
        Me.optPOSCNBlankBlock.UseVisualStyleBackColor = True
        '
        'optPOSCNBlankWarn
        '
        Me.optPOSCNBlankWarn.AutoSize = True
        Me.optPOSCNBlankWarn.Location = New System.Drawing.Point(92, 19)
        Me.optPOSCNBlankWarn.Name = "optPOSCNBlankWarn"
        Me.optPOSCNBlankWarn.Size = New System.Drawing.Size(70, 17)
        Me.optPOSCNBlankWarn.TabIndex = 1
        Me.optPOSCNBlankWarn.TabStop = True
        Me.optPOSCNBlankWarn.Text = "Warning"
        Me.optPOSCNBlankWarn.UseVisualStyleBackColor = True
        '
        'optPOSCNBlankAllow
        '
        Me.optPOSCNBlankAllow.AutoSize = True
        Me.optPOSCNBlankAllow.Location = New System.Drawing.Point(16, 19)
        Me.optPOSCNBlankAllow.Name = "optPOSCNBlankAllow"
        Me.optPOSCNBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optPOSCNBlankAllow.TabIndex = 0
        Me.optPOSCNBlankAllow.TabStop = True
        Me.optPOSCNBlankAllow.Text = "Allow"
        Me.optPOSCNBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox45
        '
        Me.GroupBox45.Controls.Add(Me.optPOSAuthRCBlankError)
        Me.GroupBox45.Controls.Add(Me.optPOSAuthRCBlankWarning)
        Me.GroupBox45.Controls.Add(Me.optPOSAuthRCBlankAllow)
        Me.GroupBox45.Location = New System.Drawing.Point(8, 433)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Size = New System.Drawing.Size(288, 47)
        Me.GroupBox45.TabIndex = 7
        Me.GroupBox45.TabStop = False
        Me.GroupBox45.Text = "Blank Authorization Reason Codes"
        '
        'optPOSAuthRCBlankError
        '
        Me.optPOSAuthRCBlankError.AutoSize = True
        Me.optPOSAuthRCBlankError.Location = New System.Drawing.Point(186, 19)
        Me.optPOSAuthRCBlankError.Name = "optPOSAuthRCBlankError"
        Me.optPOSAuthRCBlankError.Size = New System.Drawing.Size(53, 17)
        Me.optPOSAuthRCBlankError.TabIndex = 2
        Me.optPOSAuthRCBlankError.TabStop = True
        Me.optPOSAuthRCBlankError.Text = "Block"
        Me.optPOSAuthRCBlankError.UseVisualStyleBackColor = True
        '
        'optPOSAuthRCBlankWarning
        '
        Me.optPOSAuthRCBlankWarning.AutoSize = True
        Me.optPOSAuthRCBlankWarning.Location = New System.Drawing.Point(92, 19)
        Me.optPOSAuthRCBlankWarning.Name = "optPOSAuthRCBlankWarning"
        Me.optPOSAuthRCBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optPOSAuthRCBlankWarning.TabIndex = 1
        Me.optPOSAuthRCBlankWarning.TabStop = True
        Me.optPOSAuthRCBlankWarning.Text = "Warning"
        Me.optPOSAuthRCBlankWarning.UseVisualStyleBackColor = True
        '
        'optPOSAuthRCBlankAllow
        '
        Me.optPOSAuthRCBlankAllow.AutoSize = True
        Me.optPOSAuthRCBlankAllow.Location = New System.Drawing.Point(16, 19)
        Me.optPOSAuthRCBlankAllow.Name = "optPOSAuthRCBlankAllow"
        Me.optPOSAuthRCBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optPOSAuthRCBlankAllow.TabIndex = 0
        Me.optPOSAuthRCBlankAllow.TabStop = True
        Me.optPOSAuthRCBlankAllow.Text = "Allow"
        Me.optPOSAuthRCBlankAllow.UseVisualStyleBackColor = True
        '
        'gbxPOS6
        '
        Me.gbxPOS6.Controls.Add(Me.optPOSRefMandatory)
        Me.gbxPOS6.Controls.Add(Me.optPOSRefEnable)
        Me.gbxPOS6.Controls.Add(Me.optPOSRefDisable)
        Me.gbxPOS6.Location = New System.Drawing.Point(8, 380)
        Me.gbxPOS6.Name = "gbxPOS6"
        Me.gbxPOS6.Size = New System.Drawing.Size(288, 47)
        Me.gbxPOS6.TabIndex = 6
        Me.gbxPOS6.TabStop = False
        Me.gbxPOS6.Text = "Reference Number"
        '
        'optPOSRefMandatory
        '
        Me.optPOSRefMandatory.AutoSize = True
        Me.optPOSRefMandatory.Location = New System.Drawing.Point(186, 19)
        Me.optPOSRefMandatory.Name = "optPOSRefMandatory"
        Me.optPOSRefMandatory.Size = New System.Drawing.Size(53, 17)
        Me.optPOSRefMandatory.TabIndex = 2
        Me.optPOSRefMandatory.TabStop = True
        Me.optPOSRefMandatory.Text = "Block"
        Me.optPOSRefMandatory.UseVisualStyleBackColor = True
        '
        'optPOSRefEnable
        '
        Me.optPOSRefEnable.AutoSize = True
        Me.optPOSRefEnable.Location = New System.Drawing.Point(92, 19)
        Me.optPOSRefEnable.Name = "optPOSRefEnable"
        Me.optPOSRefEnable.Size = New System.Drawing.Size(70, 17)
        Me.optPOSRefEnable.TabIndex = 1
        Me.optPOSRefEnable.TabStop = True
        Me.optPOSRefEnable.Text = "Warning"
        Me.optPOSRefEnable.UseVisualStyleBackColor = True
        '
        'optPOSRefDisable
        '
        Me.optPOSRefDisable.AutoSize = True
        Me.optPOSRefDisable.Location = New System.Drawing.Point(16, 19)
        Me.optPOSRefDisable.Name = "optPOSRefDisable"
        Me.optPOSRefDisable.Size = New System.Drawing.Size(54, 17)
        Me.optPOSRefDisable.TabIndex = 0
        Me.optPOSRefDisable.TabStop = True
        Me.optPOSRefDisable.Text = "Allow"
        Me.optPOSRefDisable.UseVisualStyleBackColor = True
        '
        'gbxPOS7
        '
        Me.gbxPOS7.Controls.Add(Me.Label99)
        Me.gbxPOS7.Controls.Add(Me.cboPOSDCRounding)
        Me.gbxPOS7.Controls.Add(Me.chkPOSDCRounding)
        Me.gbxPOS7.Location = New System.Drawing.Point(8, 327)
        Me.gbxPOS7.Name = "gbxPOS7"
        Me.gbxPOS7.Size = New System.Drawing.Size(495, 47)
        Me.gbxPOS7.TabIndex = 5
        Me.gbxPOS7.TabStop = False
        Me.gbxPOS7.Text = "Discontinued Coins (Rounding)"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label99.Location = New System.Drawing.Point(214, 20)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(185, 13)
        Me.Label99.TabIndex = 2
        Me.Label99.Text = "Sales Discount Item Must be Setup"
        '
        'cboPOSDCRounding
        '
        Me.cboPOSDCRounding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPOSDCRounding.Enabled = False
        Me.cboPOSDCRounding.FormattingEnabled = True
        Me.cboPOSDCRounding.Items.AddRange(New Object() {".05", ".10", ".20", ".25", ".50", "1.00"})
        Me.cboPOSDCRounding.Location = New System.Drawing.Point(124, 17)
        Me.cboPOSDCRounding.Name = "cboPOSDCRounding"
        Me.cboPOSDCRounding.Size = New System.Drawing.Size(84, 21)
        Me.cboPOSDCRounding.TabIndex = 1
        '
        'chkPOSDCRounding
        '
        Me.chkPOSDCRounding.AutoSize = True
        Me.chkPOSDCRounding.Location = New System.Drawing.Point(16, 19)
        Me.chkPOSDCRounding.Name = "chkPOSDCRounding"
        Me.chkPOSDCRounding.Size = New System.Drawing.Size(107, 17)
        Me.chkPOSDCRounding.TabIndex = 0
        Me.chkPOSDCRounding.Text = "Round Sales to:"
        Me.chkPOSDCRounding.UseVisualStyleBackColor = True
        '
        'gbxPOS5
        '
        Me.gbxPOS5.Controls.Add(Me.chkPOSAllowGiftCouponSales)
        Me.gbxPOS5.Controls.Add(Me.chkPOSAllowCreditCardSales)
        Me.gbxPOS5.Controls.Add(Me.chkPOSAllowChequeSales)
        Me.gbxPOS5.Controls.Add(Me.chkPOSAllowAcctSales)
        Me.gbxPOS5.Location = New System.Drawing.Point(8, 201)
        Me.gbxPOS5.Name = "gbxPOS5"
        Me.gbxPOS5.Size = New System.Drawing.Size(186, 120)
        Me.gbxPOS5.TabIndex = 3
        Me.gbxPOS5.TabStop = False
        Me.gbxPOS5.Text = "POS Payment Options"
        '
        'chkPOSAllowGiftCouponSales
        '
        Me.chkPOSAllowGiftCouponSales.AutoSize = True
        Me.chkPOSAllowGiftCouponSales.Checked = True
        Me.chkPOSAllowGiftCouponSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPOSAllowGiftCouponSales.Location = New System.Drawing.Point(16, 66)
        Me.chkPOSAllowGiftCouponSales.Name = "chkPOSAllowGiftCouponSales"
        Me.chkPOSAllowGiftCouponSales.Size = New System.Drawing.Size(129, 17)
        Me.chkPOSAllowGiftCouponSales.TabIndex = 2
        Me.chkPOSAllowGiftCouponSales.Text = "Allow Gift / Coupon"
        Me.chkPOSAllowGiftCouponSales.UseVisualStyleBackColor = True
        '
        'chkPOSAllowCreditCardSales
        '
        Me.chkPOSAllowCreditCardSales.AutoSize = True
        Me.chkPOSAllowCreditCardSales.Checked = True
        Me.chkPOSAllowCreditCardSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPOSAllowCreditCardSales.Location = New System.Drawing.Point(16, 43)
        Me.chkPOSAllowCreditCardSales.Name = "chkPOSAllowCreditCardSales"
        Me.chkPOSAllowCreditCardSales.Size = New System.Drawing.Size(116, 17)
        Me.chkPOSAllowCreditCardSales.TabIndex = 1
        Me.chkPOSAllowCreditCardSales.Text = "Allow Credit Card"
        Me.chkPOSAllowCreditCardSales.UseVisualStyleBackColor = True
        '
        'chkPOSAllowChequeSales
        '
        Me.chkPOSAllowChequeSales.AutoSize = True
        Me.chkPOSAllowChequeSales.Checked = True
        Me.chkPOSAllowChequeSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPOSAllowChequeSales.Location = New System.Drawing.Point(16, 20)
        Me.chkPOSAllowChequeSales.Name = "chkPOSAllowChequeSales"
        Me.chkPOSAllowChequeSales.Size = New System.Drawing.Size(83, 17)
        Me.chkPOSAllowChequeSales.TabIndex = 0
        Me.chkPOSAllowChequeSales.Text = "Allow #ck#"
        Me.chkPOSAllowChequeSales.UseVisualStyleBackColor = True
        '
        'chkPOSAllowAcctSales
        '
        Me.chkPOSAllowAcctSales.AutoSize = True
        Me.chkPOSAllowAcctSales.Checked = True
        Me.chkPOSAllowAcctSales.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPOSAllowAcctSales.Location = New System.Drawing.Point(16, 89)
        Me.chkPOSAllowAcctSales.Name = "chkPOSAllowAcctSales"
        Me.chkPOSAllowAcctSales.Size = New System.Drawing.Size(100, 17)
        Me.chkPOSAllowAcctSales.TabIndex = 3
        Me.chkPOSAllowAcctSales.Text = "Allow Account"
        Me.chkPOSAllowAcctSales.UseVisualStyleBackColor = True
        '
        'gbxPOS4
        '
        Me.gbxPOS4.Controls.Add(Me.Label65)
        Me.gbxPOS4.Controls.Add(Me.nudPOSReq)
        Me.gbxPOS4.Controls.Add(Me.chkPOSDropReq)
        Me.gbxPOS4.Controls.Add(Me.Label63)
        Me.gbxPOS4.Controls.Add(Me.nudPOSWarn)
        Me.gbxPOS4.Controls.Add(Me.chkPOSDropWarn)
        Me.gbxPOS4.Location = New System.Drawing.Point(302, 380)
        Me.gbxPOS4.Name = "gbxPOS4"
        Me.gbxPOS4.Size = New System.Drawing.Size(201, 153)
        Me.gbxPOS4.TabIndex = 9
        Me.gbxPOS4.TabStop = False
        Me.gbxPOS4.Text = "Security (Cash Drops)"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(32, 95)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(35, 13)
        Me.Label65.TabIndex = 5
        Me.Label65.Text = "Cash:"
        '
        'nudPOSReq
        '
        Me.nudPOSReq.DecimalPlaces = 2
        Me.nudPOSReq.Enabled = False
        Me.nudPOSReq.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudPOSReq.Location = New System.Drawing.Point(72, 92)
        Me.nudPOSReq.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudPOSReq.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudPOSReq.Name = "nudPOSReq"
        Me.nudPOSReq.Size = New System.Drawing.Size(99, 22)
        Me.nudPOSReq.TabIndex = 3
        Me.nudPOSReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPOSReq.ThousandsSeparator = True
        Me.nudPOSReq.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'chkPOSDropReq
        '
        Me.chkPOSDropReq.AutoSize = True
        Me.chkPOSDropReq.Location = New System.Drawing.Point(19, 69)
        Me.chkPOSDropReq.Name = "chkPOSDropReq"
        Me.chkPOSDropReq.Size = New System.Drawing.Size(111, 17)
        Me.chkPOSDropReq.TabIndex = 2
        Me.chkPOSDropReq.Text = "Require Drop at:"
        Me.chkPOSDropReq.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(32, 45)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(35, 13)
        Me.Label63.TabIndex = 4
        Me.Label63.Text = "Cash:"
        '
        'nudPOSWarn
        '
        Me.nudPOSWarn.DecimalPlaces = 2
        Me.nudPOSWarn.Enabled = False
        Me.nudPOSWarn.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudPOSWarn.Location = New System.Drawing.Point(72, 42)
        Me.nudPOSWarn.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudPOSWarn.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPOSWarn.Name = "nudPOSWarn"
        Me.nudPOSWarn.Size = New System.Drawing.Size(99, 22)
        Me.nudPOSWarn.TabIndex = 1
        Me.nudPOSWarn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPOSWarn.ThousandsSeparator = True
        Me.nudPOSWarn.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'chkPOSDropWarn
        '
        Me.chkPOSDropWarn.AutoSize = True
        Me.chkPOSDropWarn.Location = New System.Drawing.Point(19, 20)
        Me.chkPOSDropWarn.Name = "chkPOSDropWarn"
        Me.chkPOSDropWarn.Size = New System.Drawing.Size(125, 17)
        Me.chkPOSDropWarn.TabIndex = 0
        Me.chkPOSDropWarn.Text = "Enable Warning at:"
        Me.chkPOSDropWarn.UseVisualStyleBackColor = True
        '
        'gbxPOS2
        '
        Me.gbxPOS2.Controls.Add(Me.chkUsePosPricelist)
        Me.gbxPOS2.Controls.Add(Me.lblPricelist)
        Me.gbxPOS2.Controls.Add(Me.cboPosPricelist)
        Me.gbxPOS2.Controls.Add(Me.optPOSReqAdmin)
        Me.gbxPOS2.Controls.Add(Me.optPOSReqMgr)
        Me.gbxPOS2.Controls.Add(Me.optPOSNoPrcChange)
        Me.gbxPOS2.Controls.Add(Me.optPOSUseItemDef)
        Me.gbxPOS2.Location = New System.Drawing.Point(200, 32)
        Me.gbxPOS2.Name = "gbxPOS2"
        Me.gbxPOS2.Size = New System.Drawing.Size(303, 163)
        Me.gbxPOS2.TabIndex = 2
        Me.gbxPOS2.TabStop = False
        Me.gbxPOS2.Text = "POS Price Change Options"
        '
        'chkUsePosPricelist
        '
        Me.chkUsePosPricelist.AutoSize = True
        Me.chkUsePosPricelist.Location = New System.Drawing.Point(20, 110)
        Me.chkUsePosPricelist.Name = "chkUsePosPricelist"
        Me.chkUsePosPricelist.Size = New System.Drawing.Size(111, 17)
        Me.chkUsePosPricelist.TabIndex = 5
        Me.chkUsePosPricelist.Text = "Use POS Pricelist"
        Me.chkUsePosPricelist.UseVisualStyleBackColor = True
        '
        'lblPricelist
        '
        Me.lblPricelist.AutoSize = True
        Me.lblPricelist.Location = New System.Drawing.Point(24, 136)
        Me.lblPricelist.Name = "lblPricelist"
        Me.lblPricelist.Size = New System.Drawing.Size(49, 13)
        Me.lblPricelist.TabIndex = 5
    End Sub

End Class
End Namespace
