Namespace NorreLio.PalladiumEnterprise
Partial Class frmCustomer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomer))
        Me.dtpDelFromTue.Name = "dtpDelFromTue"
        Me.dtpDelFromTue.ShowUpDown = True
        Me.dtpDelFromTue.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromTue.TabIndex = 28
        Me.dtpDelFromTue.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpDelFromMon
        '
        Me.dtpDelFromMon.CustomFormat = "HH:mm"
        Me.dtpDelFromMon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromMon.Location = New System.Drawing.Point(370, 87)
        Me.dtpDelFromMon.Name = "dtpDelFromMon"
        Me.dtpDelFromMon.ShowUpDown = True
        Me.dtpDelFromMon.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromMon.TabIndex = 25
        Me.dtpDelFromMon.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'chkDelSat
        '
        Me.chkDelSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelSat.AutoSize = True
        Me.chkDelSat.Location = New System.Drawing.Point(345, 242)
        Me.chkDelSat.Name = "chkDelSat"
        Me.chkDelSat.Size = New System.Drawing.Size(15, 14)
        Me.chkDelSat.TabIndex = 39
        Me.chkDelSat.UseVisualStyleBackColor = True
        '
        'chkDelFri
        '
        Me.chkDelFri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelFri.AutoSize = True
        Me.chkDelFri.Location = New System.Drawing.Point(345, 212)
        Me.chkDelFri.Name = "chkDelFri"
        Me.chkDelFri.Size = New System.Drawing.Size(15, 14)
        Me.chkDelFri.TabIndex = 36
        Me.chkDelFri.UseVisualStyleBackColor = True
        '
        'chkDelThu
        '
        Me.chkDelThu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelThu.AutoSize = True
        Me.chkDelThu.Location = New System.Drawing.Point(345, 182)
        Me.chkDelThu.Name = "chkDelThu"
        Me.chkDelThu.Size = New System.Drawing.Size(15, 14)
        Me.chkDelThu.TabIndex = 33
        Me.chkDelThu.UseVisualStyleBackColor = True
        '
        'chkDelWed
        '
        Me.chkDelWed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelWed.AutoSize = True
        Me.chkDelWed.Location = New System.Drawing.Point(345, 152)
        Me.chkDelWed.Name = "chkDelWed"
        Me.chkDelWed.Size = New System.Drawing.Size(15, 14)
        Me.chkDelWed.TabIndex = 30
        Me.chkDelWed.UseVisualStyleBackColor = True
        '
        'chkDelTue
        '
        Me.chkDelTue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelTue.AutoSize = True
        Me.chkDelTue.Location = New System.Drawing.Point(345, 122)
        Me.chkDelTue.Name = "chkDelTue"
        Me.chkDelTue.Size = New System.Drawing.Size(15, 14)
        Me.chkDelTue.TabIndex = 27
        Me.chkDelTue.UseVisualStyleBackColor = True
        '
        'chkDelMon
        '
        Me.chkDelMon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelMon.AutoSize = True
        Me.chkDelMon.Location = New System.Drawing.Point(345, 92)
        Me.chkDelMon.Name = "chkDelMon"
        Me.chkDelMon.Size = New System.Drawing.Size(15, 14)
        Me.chkDelMon.TabIndex = 24
        Me.chkDelMon.UseVisualStyleBackColor = True
        '
        'chkDelSun
        '
        Me.chkDelSun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDelSun.AutoSize = True
        Me.chkDelSun.Location = New System.Drawing.Point(345, 62)
        Me.chkDelSun.Name = "chkDelSun"
        Me.chkDelSun.Size = New System.Drawing.Size(15, 14)
        Me.chkDelSun.TabIndex = 21
        Me.chkDelSun.UseVisualStyleBackColor = True
        '
        'dtpDelFromSun
        '
        Me.dtpDelFromSun.CustomFormat = "HH:mm"
        Me.dtpDelFromSun.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDelFromSun.Location = New System.Drawing.Point(370, 57)
        Me.dtpDelFromSun.Name = "dtpDelFromSun"
        Me.dtpDelFromSun.ShowUpDown = True
        Me.dtpDelFromSun.Size = New System.Drawing.Size(70, 22)
        Me.dtpDelFromSun.TabIndex = 22
        Me.dtpDelFromSun.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(411, 14)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(66, 19)
        Me.Label49.TabIndex = 52
        Me.Label49.Text = "Delivery"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(234, 37)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(19, 13)
        Me.Label46.TabIndex = 51
        Me.Label46.Text = "To"
        '
        'dtpTradToSat
        '
        Me.dtpTradToSat.CustomFormat = "HH:mm"
        Me.dtpTradToSat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToSat.Location = New System.Drawing.Point(213, 237)
        Me.dtpTradToSat.Name = "dtpTradToSat"
        Me.dtpTradToSat.ShowUpDown = True
        Me.dtpTradToSat.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToSat.TabIndex = 20
        Me.dtpTradToSat.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToFri
        '
        Me.dtpTradToFri.CustomFormat = "HH:mm"
        Me.dtpTradToFri.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToFri.Location = New System.Drawing.Point(213, 207)
        Me.dtpTradToFri.Name = "dtpTradToFri"
        Me.dtpTradToFri.ShowUpDown = True
        Me.dtpTradToFri.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToFri.TabIndex = 17
        Me.dtpTradToFri.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToThu
        '
        Me.dtpTradToThu.CustomFormat = "HH:mm"
        Me.dtpTradToThu.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToThu.Location = New System.Drawing.Point(213, 177)
        Me.dtpTradToThu.Name = "dtpTradToThu"
        Me.dtpTradToThu.ShowUpDown = True
        Me.dtpTradToThu.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToThu.TabIndex = 14
        Me.dtpTradToThu.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToWed
        '
        Me.dtpTradToWed.CustomFormat = "HH:mm"
        Me.dtpTradToWed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToWed.Location = New System.Drawing.Point(213, 147)
        Me.dtpTradToWed.Name = "dtpTradToWed"
        Me.dtpTradToWed.ShowUpDown = True
        Me.dtpTradToWed.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToWed.TabIndex = 11
        Me.dtpTradToWed.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToTue
        '
        Me.dtpTradToTue.CustomFormat = "HH:mm"
        Me.dtpTradToTue.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToTue.Location = New System.Drawing.Point(213, 117)
        Me.dtpTradToTue.Name = "dtpTradToTue"
        Me.dtpTradToTue.ShowUpDown = True
        Me.dtpTradToTue.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToTue.TabIndex = 8
        Me.dtpTradToTue.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToMon
        '
        Me.dtpTradToMon.CustomFormat = "HH:mm"
        Me.dtpTradToMon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToMon.Location = New System.Drawing.Point(213, 87)
        Me.dtpTradToMon.Name = "dtpTradToMon"
        Me.dtpTradToMon.ShowUpDown = True
        Me.dtpTradToMon.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToMon.TabIndex = 5
        Me.dtpTradToMon.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'dtpTradToSun
        '
        Me.dtpTradToSun.CustomFormat = "HH:mm"
        Me.dtpTradToSun.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradToSun.Location = New System.Drawing.Point(213, 57)
        Me.dtpTradToSun.Name = "dtpTradToSun"
        Me.dtpTradToSun.ShowUpDown = True
        Me.dtpTradToSun.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradToSun.TabIndex = 2
        Me.dtpTradToSun.Value = New Date(2008, 5, 23, 20, 0, 0, 0)
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(144, 36)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(33, 13)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = "From"
        '
        'dtpTradFromSat
        '
        Me.dtpTradFromSat.CustomFormat = "HH:mm"
        Me.dtpTradFromSat.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromSat.Location = New System.Drawing.Point(129, 237)
        Me.dtpTradFromSat.Name = "dtpTradFromSat"
        Me.dtpTradFromSat.ShowUpDown = True
        Me.dtpTradFromSat.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromSat.TabIndex = 19
        Me.dtpTradFromSat.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpTradFromFri
        '
        Me.dtpTradFromFri.CustomFormat = "HH:mm"
        Me.dtpTradFromFri.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromFri.Location = New System.Drawing.Point(129, 207)
        Me.dtpTradFromFri.Name = "dtpTradFromFri"
        Me.dtpTradFromFri.ShowUpDown = True
        Me.dtpTradFromFri.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromFri.TabIndex = 16
        Me.dtpTradFromFri.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpTradFromThu
        '
        Me.dtpTradFromThu.CustomFormat = "HH:mm"
        Me.dtpTradFromThu.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromThu.Location = New System.Drawing.Point(129, 177)
        Me.dtpTradFromThu.Name = "dtpTradFromThu"
        Me.dtpTradFromThu.ShowUpDown = True
        Me.dtpTradFromThu.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromThu.TabIndex = 13
        Me.dtpTradFromThu.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpTradFromWed
        '
        Me.dtpTradFromWed.CustomFormat = "HH:mm"
        Me.dtpTradFromWed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromWed.Location = New System.Drawing.Point(129, 147)
        Me.dtpTradFromWed.Name = "dtpTradFromWed"
        Me.dtpTradFromWed.ShowUpDown = True
        Me.dtpTradFromWed.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromWed.TabIndex = 10
        Me.dtpTradFromWed.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpTradFromTue
        '
        Me.dtpTradFromTue.CustomFormat = "HH:mm"
        Me.dtpTradFromTue.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromTue.Location = New System.Drawing.Point(129, 117)
        Me.dtpTradFromTue.Name = "dtpTradFromTue"
        Me.dtpTradFromTue.ShowUpDown = True
        Me.dtpTradFromTue.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromTue.TabIndex = 7
        Me.dtpTradFromTue.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'dtpTradFromMon
        '
        Me.dtpTradFromMon.CustomFormat = "HH:mm"
        Me.dtpTradFromMon.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromMon.Location = New System.Drawing.Point(129, 87)
        Me.dtpTradFromMon.Name = "dtpTradFromMon"
        Me.dtpTradFromMon.ShowUpDown = True
        Me.dtpTradFromMon.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromMon.TabIndex = 4
        Me.dtpTradFromMon.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'chkTradSat
        '
        Me.chkTradSat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradSat.AutoSize = True
        Me.chkTradSat.Location = New System.Drawing.Point(104, 242)
        Me.chkTradSat.Name = "chkTradSat"
        Me.chkTradSat.Size = New System.Drawing.Size(15, 14)
        Me.chkTradSat.TabIndex = 18
        Me.chkTradSat.UseVisualStyleBackColor = True
        '
        'chkTradFri
        '
        Me.chkTradFri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradFri.AutoSize = True
        Me.chkTradFri.Location = New System.Drawing.Point(104, 212)
        Me.chkTradFri.Name = "chkTradFri"
        Me.chkTradFri.Size = New System.Drawing.Size(15, 14)
        Me.chkTradFri.TabIndex = 15
        Me.chkTradFri.UseVisualStyleBackColor = True
        '
        'chkTradThu
        '
        Me.chkTradThu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradThu.AutoSize = True
        Me.chkTradThu.Location = New System.Drawing.Point(104, 182)
        Me.chkTradThu.Name = "chkTradThu"
        Me.chkTradThu.Size = New System.Drawing.Size(15, 14)
        Me.chkTradThu.TabIndex = 12
        Me.chkTradThu.UseVisualStyleBackColor = True
        '
        'chkTradWed
        '
        Me.chkTradWed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradWed.AutoSize = True
        Me.chkTradWed.Location = New System.Drawing.Point(104, 152)
        Me.chkTradWed.Name = "chkTradWed"
        Me.chkTradWed.Size = New System.Drawing.Size(15, 14)
        Me.chkTradWed.TabIndex = 9
        Me.chkTradWed.UseVisualStyleBackColor = True
        '
        'chkTradTue
        '
        Me.chkTradTue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradTue.AutoSize = True
        Me.chkTradTue.Location = New System.Drawing.Point(104, 122)
        Me.chkTradTue.Name = "chkTradTue"
        Me.chkTradTue.Size = New System.Drawing.Size(15, 14)
        Me.chkTradTue.TabIndex = 6
        Me.chkTradTue.UseVisualStyleBackColor = True
        '
        'chkTradMon
        '
        Me.chkTradMon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradMon.AutoSize = True
        Me.chkTradMon.Location = New System.Drawing.Point(104, 92)
        Me.chkTradMon.Name = "chkTradMon"
        Me.chkTradMon.Size = New System.Drawing.Size(15, 14)
        Me.chkTradMon.TabIndex = 3
        Me.chkTradMon.UseVisualStyleBackColor = True
        '
        'chkTradSun
        '
        Me.chkTradSun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTradSun.AutoSize = True
        Me.chkTradSun.Location = New System.Drawing.Point(104, 62)
        Me.chkTradSun.Name = "chkTradSun"
        Me.chkTradSun.Size = New System.Drawing.Size(15, 14)
        Me.chkTradSun.TabIndex = 0
        Me.chkTradSun.UseVisualStyleBackColor = True
        '
        'dtpTradFromSun
        '
        Me.dtpTradFromSun.CustomFormat = "HH:mm"
        Me.dtpTradFromSun.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTradFromSun.Location = New System.Drawing.Point(129, 57)
        Me.dtpTradFromSun.Name = "dtpTradFromSun"
        Me.dtpTradFromSun.ShowUpDown = True
        Me.dtpTradFromSun.Size = New System.Drawing.Size(70, 22)
        Me.dtpTradFromSun.TabIndex = 1
        Me.dtpTradFromSun.Value = New Date(2008, 5, 23, 8, 0, 0, 0)
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(174, 14)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 19)
        Me.Label44.TabIndex = 49
        Me.Label44.Text = "Trading"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 242)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(52, 13)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "Saturday"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(14, 212)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(38, 13)
        Me.Label42.TabIndex = 47
        Me.Label42.Text = "Friday"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(14, 182)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 13)
        Me.Label41.TabIndex = 46
        Me.Label41.Text = "Thursday"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(14, 152)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(67, 13)
        Me.Label40.TabIndex = 45
        Me.Label40.Text = "Wednesday"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(14, 122)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(49, 13)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "Tuesday"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(14, 92)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(49, 13)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "Monday"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(14, 62)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(45, 13)
        Me.Label52.TabIndex = 42
        Me.Label52.Text = "Sunday"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.gbxCustDetails)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1232, 475)
        Me.TabPage7.TabIndex = 14
        Me.TabPage7.Text = "eCommerce"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'gbxCustDetails
        '
        Me.gbxCustDetails.Controls.Add(Me.cmdGeneratePassword)
        Me.gbxCustDetails.Controls.Add(Me.txtCustomerPassword)
        Me.gbxCustDetails.Controls.Add(Me.lblCustomerPassword)
        Me.gbxCustDetails.Location = New System.Drawing.Point(16, 6)
        Me.gbxCustDetails.Name = "gbxCustDetails"
        Me.gbxCustDetails.Size = New System.Drawing.Size(528, 63)
        Me.gbxCustDetails.TabIndex = 0
        Me.gbxCustDetails.TabStop = False
        Me.gbxCustDetails.Text = "eCommerce Details"
        '
        'cmdGeneratePassword
        '
        Me.cmdGeneratePassword.AutoSize = True
        Me.cmdGeneratePassword.Location = New System.Drawing.Point(393, 22)
        Me.cmdGeneratePassword.Name = "cmdGeneratePassword"
        Me.cmdGeneratePassword.Size = New System.Drawing.Size(116, 23)
        Me.cmdGeneratePassword.TabIndex = 1
        Me.cmdGeneratePassword.Text = "Generate Password"
        Me.cmdGeneratePassword.UseVisualStyleBackColor = True
        '
        'txtCustomerPassword
        '
        Me.txtCustomerPassword.Location = New System.Drawing.Point(133, 23)
        Me.txtCustomerPassword.MaxLength = 100
        Me.txtCustomerPassword.Name = "txtCustomerPassword"
        Me.txtCustomerPassword.ReadOnly = True
        Me.txtCustomerPassword.Size = New System.Drawing.Size(254, 22)
        Me.txtCustomerPassword.TabIndex = 0
        '
        'lblCustomerPassword
        '
        Me.lblCustomerPassword.AutoSize = True
        Me.lblCustomerPassword.Location = New System.Drawing.Point(13, 26)
        Me.lblCustomerPassword.Name = "lblCustomerPassword"
        Me.lblCustomerPassword.Size = New System.Drawing.Size(99, 13)
        Me.lblCustomerPassword.TabIndex = 3
        Me.lblCustomerPassword.Text = "#Cust# Password:"
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(960, 580)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 9
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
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
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(76, 41)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "Name:"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Location = New System.Drawing.Point(129, 38)
        Me.txtCustomerName.MaxLength = 200
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(322, 22)
        Me.txtCustomerName.TabIndex = 2
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(883, 39)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(25, 21)
        Me.cboCurrencyCodes.TabIndex = 17
        Me.cboCurrencyCodes.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(ComponentResourceManager.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(798, 580)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 7
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(879, 580)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 8
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'cmdOutlook
        '
        Me.cmdOutlook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOutlook.Enabled = False
        Me.cmdOutlook.Image = My.Resources.Resources.Email
        Me.cmdOutlook.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutlook.Location = New System.Drawing.Point(554, 580)
        Me.cmdOutlook.Name = "cmdOutlook"
        Me.cmdOutlook.Size = New System.Drawing.Size(86, 23)
        Me.cmdOutlook.TabIndex = 5
        Me.cmdOutlook.Text = "Send Email"
        Me.cmdOutlook.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOutlook.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(24, 19)
        Me.ComboBox1.MaxDropDownItems = 20
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(221, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Image = CType(ComponentResourceManager.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Button1.Location = New System.Drawing.Point(251, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 21)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = True
        '
        'infoProvider
        '
        Me.infoProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.infoProvider.ContainerControl = Me
        Me.infoProvider.Icon = CType(ComponentResourceManager.GetObject("infoProvider.Icon"), System.Drawing.Icon)
        '
        'errorProvider
        '
        Me.errorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errorProvider.ContainerControl = Me
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(1006, 38)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRequired.Size = New System.Drawing.Size(244, 13)
        Me.lblRequired.TabIndex = 16
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRequired.Visible = False
        '
        'lblNumberReq
        '
        Me.lblNumberReq.AutoSize = True
        Me.lblNumberReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumberReq.Location = New System.Drawing.Point(67, 15)
        Me.lblNumberReq.Name = "lblNumberReq"
        Me.lblNumberReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNumberReq.TabIndex = 14
        Me.lblNumberReq.Text = "*"
        Me.lblNumberReq.Visible = False
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(67, 41)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 15
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'btnRenumber
        '
        Me.btnRenumber.Enabled = False
        Me.btnRenumber.Image = My.Resources.Resources.Rename
        Me.btnRenumber.Location = New System.Drawing.Point(315, 12)
        Me.btnRenumber.Name = "btnRenumber"
        Me.btnRenumber.Size = New System.Drawing.Size(22, 22)
        Me.btnRenumber.TabIndex = 1
        Me.btnRenumber.UseVisualStyleBackColor = True
        Me.btnRenumber.Visible = False
        '
        'mtbCustNumber
        '
        Me.mtbCustNumber.Location = New System.Drawing.Point(129, 12)
        Me.mtbCustNumber.Name = "mtbCustNumber"
        Me.mtbCustNumber.Size = New System.Drawing.Size(180, 22)
        Me.mtbCustNumber.TabIndex = 0
        Me.mtbCustNumber.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.mtbCustNumber.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(0, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(200, 100)
        Me.TabPage1.TabIndex = 0
        '
        'btnCustomerItems
        '
        Me.btnCustomerItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCustomerItems.Image = My.Resources.Resources.Import
        Me.btnCustomerItems.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomerItems.Location = New System.Drawing.Point(351, 580)
        Me.btnCustomerItems.Name = "btnCustomerItems"
        Me.btnCustomerItems.Size = New System.Drawing.Size(146, 23)
        Me.btnCustomerItems.TabIndex = 6
        Me.btnCustomerItems.Text = "Import #Cust Items"
        Me.btnCustomerItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustomerItems.UseVisualStyleBackColor = True
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCRM})
        Me.ToolStrip3.Location = New System.Drawing.Point(1196, 3)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(56, 25)
        Me.ToolStrip3.TabIndex = 18
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'btnCRM
        '
        Me.btnCRM.Enabled = False
        Me.btnCRM.Image = CType(ComponentResourceManager.GetObject("btnCRM.Image"), System.Drawing.Image)
        Me.btnCRM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCRM.Name = "btnCRM"
        Me.btnCRM.Size = New System.Drawing.Size(53, 22)
        Me.btnCRM.Text = "CRM"
        '
        'chkCustomImage
        '
        Me.chkCustomImage.AutoSize = True
        Me.chkCustomImage.Location = New System.Drawing.Point(363, 11)
        Me.chkCustomImage.Name = "chkCustomImage"
        Me.chkCustomImage.Size = New System.Drawing.Size(99, 17)
        Me.chkCustomImage.TabIndex = 19
        Me.chkCustomImage.Text = "Custom Image"
        Me.chkCustomImage.UseVisualStyleBackColor = True
        Me.chkCustomImage.Visible = False
        '
        'lblTPINReq
        '
        Me.lblTPINReq.AutoSize = True
        Me.lblTPINReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTPINReq.ForeColor = System.Drawing.Color.Red
        Me.lblTPINReq.Location = New System.Drawing.Point(1, 9)
        Me.lblTPINReq.Name = "lblTPINReq"
        Me.lblTPINReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTPINReq.TabIndex = 58
        Me.lblTPINReq.Text = "*"
        Me.lblTPINReq.Visible = False
        '
        'frmCustomer
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1261, 615)
        Me.Controls.Add(Me.chkCustomImage)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.btnCustomerItems)
        Me.Controls.Add(Me.btnRenumber)
        Me.Controls.Add(Me.mtbCustNumber)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.lblNumberReq)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.cboCurrencyCodes)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtCustomerName)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.cmdOutlook)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCustNumber)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Cust#"
        Me.gbxCreditControl.ResumeLayout(False)
        Me.gbxCreditControl.PerformLayout()
        CType(Me.nudCreditLimitOverride, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgInfo.ResumeLayout(False)
        Me.tpgInfo.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tpgPrices.ResumeLayout(False)
        Me.tpgPrices.PerformLayout()
        CType(Me.flxItemCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbarCustomerPrice.ResumeLayout(False)
        Me.tbarCustomerPrice.PerformLayout()
        Me.tpgContacts.ResumeLayout(False)
        Me.tpgContacts.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.grpPDepositAcc.ResumeLayout(False)
        Me.grpPDepositAcc.PerformLayout()
        Me.grpAccReceivables.ResumeLayout(False)
        Me.grpAccReceivables.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.gbxInvWorkflow.ResumeLayout(False)
        Me.gbxInvWorkflow.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nudTradeDiscPerc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        Me.gbxTenderType.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.gbxCurrency.ResumeLayout(False)
        Me.gbxCurrency.PerformLayout()
        Me.gbxDepartments.ResumeLayout(False)
        Me.gbxDepartments.PerformLayout()
        Me.gbxPayTerms.ResumeLayout(False)
        Me.gbxPayTerms.PerformLayout()
        Me.gbxSalesPerson.ResumeLayout(False)
        Me.gbxSalesPerson.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gbxWithholdTax.ResumeLayout(False)
        Me.pnlWithholdTax.ResumeLayout(False)
        Me.pnlWithholdTax.PerformLayout()
        Me.pnlWithholdTaxSetup.ResumeLayout(False)
        Me.pnlWithholdTaxSetup.PerformLayout()
        Me.tpgHistory.ResumeLayout(False)
        Me.tpgHistory.PerformLayout()
        CType(Me.nudHistoryAmountF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tpgTargets.ResumeLayout(False)
        Me.tpgTargets.PerformLayout()
        Me.pnlBudgetInner.ResumeLayout(False)
        Me.pnlBudgetInner.PerformLayout()
        CType(Me.nudBudget5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.tpgLinked.ResumeLayout(False)
        Me.tpgLinked.PerformLayout()
        Me.tsChildren.ResumeLayout(False)
        Me.tsChildren.PerformLayout()
        Me.pnlNationalAccounts.ResumeLayout(False)
        Me.pnlNationalAccounts.PerformLayout()
        Me.tpgEnquiry.ResumeLayout(False)
        Me.tpgEnquiry.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.gbxCustDetails.ResumeLayout(False)
        Me.gbxCustDetails.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.infoProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
