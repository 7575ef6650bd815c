Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        '
        'chkDocRec14
        '
        Me.chkDocRec14.Location = New System.Drawing.Point(458, 152)
        Me.chkDocRec14.Name = "chkDocRec14"
        Me.chkDocRec14.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec14.TabIndex = 42
        Me.chkDocRec14.Text = "Mandatory"
        Me.chkDocRec14.UseVisualStyleBackColor = true
        '
        'chkDocRec13
        '
        Me.chkDocRec13.AutoSize = true
        Me.chkDocRec13.Enabled = false
        Me.chkDocRec13.Location = New System.Drawing.Point(165, 152)
        Me.chkDocRec13.Name = "chkDocRec13"
        Me.chkDocRec13.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec13.TabIndex = 39
        Me.chkDocRec13.Text = "Mandatory"
        Me.chkDocRec13.UseVisualStyleBackColor = true
        '
        'chkDocRec12
        '
        Me.chkDocRec12.AutoSize = true
        Me.chkDocRec12.Enabled = false
        Me.chkDocRec12.Location = New System.Drawing.Point(762, 99)
        Me.chkDocRec12.Name = "chkDocRec12"
        Me.chkDocRec12.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec12.TabIndex = 35
        Me.chkDocRec12.Text = "Mandatory"
        Me.chkDocRec12.UseVisualStyleBackColor = true
        '
        'chkDocRec11
        '
        Me.chkDocRec11.AutoSize = true
        Me.chkDocRec11.Enabled = false
        Me.chkDocRec11.Location = New System.Drawing.Point(762, 73)
        Me.chkDocRec11.Name = "chkDocRec11"
        Me.chkDocRec11.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec11.TabIndex = 32
        Me.chkDocRec11.Text = "Mandatory"
        Me.chkDocRec11.UseVisualStyleBackColor = true
        '
        'chkDocRec10
        '
        Me.chkDocRec10.AutoSize = true
        Me.chkDocRec10.Enabled = false
        Me.chkDocRec10.Location = New System.Drawing.Point(762, 47)
        Me.chkDocRec10.Name = "chkDocRec10"
        Me.chkDocRec10.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec10.TabIndex = 29
        Me.chkDocRec10.Text = "Mandatory"
        Me.chkDocRec10.UseVisualStyleBackColor = true
        '
        'chkDocRec9
        '
        Me.chkDocRec9.AutoSize = true
        Me.chkDocRec9.Enabled = false
        Me.chkDocRec9.Location = New System.Drawing.Point(762, 21)
        Me.chkDocRec9.Name = "chkDocRec9"
        Me.chkDocRec9.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec9.TabIndex = 26
        Me.chkDocRec9.Text = "Mandatory"
        Me.chkDocRec9.UseVisualStyleBackColor = true
        '
        'chkDocRec8
        '
        Me.chkDocRec8.AutoSize = true
        Me.chkDocRec8.Enabled = false
        Me.chkDocRec8.Location = New System.Drawing.Point(458, 98)
        Me.chkDocRec8.Name = "chkDocRec8"
        Me.chkDocRec8.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec8.TabIndex = 23
        Me.chkDocRec8.Text = "Mandatory"
        Me.chkDocRec8.UseVisualStyleBackColor = true
        '
        'chkDocRec7
        '
        Me.chkDocRec7.AutoSize = true
        Me.chkDocRec7.Enabled = false
        Me.chkDocRec7.Location = New System.Drawing.Point(458, 72)
        Me.chkDocRec7.Name = "chkDocRec7"
        Me.chkDocRec7.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec7.TabIndex = 20
        Me.chkDocRec7.Text = "Mandatory"
        Me.chkDocRec7.UseVisualStyleBackColor = true
        '
        'chkDocRec6
        '
        Me.chkDocRec6.AutoSize = true
        Me.chkDocRec6.Enabled = false
        Me.chkDocRec6.Location = New System.Drawing.Point(458, 46)
        Me.chkDocRec6.Name = "chkDocRec6"
        Me.chkDocRec6.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec6.TabIndex = 17
        Me.chkDocRec6.Text = "Mandatory"
        Me.chkDocRec6.UseVisualStyleBackColor = true
        '
        'chkDocRec5
        '
        Me.chkDocRec5.AutoSize = true
        Me.chkDocRec5.Enabled = false
        Me.chkDocRec5.Location = New System.Drawing.Point(458, 20)
        Me.chkDocRec5.Name = "chkDocRec5"
        Me.chkDocRec5.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec5.TabIndex = 14
        Me.chkDocRec5.Text = "Mandatory"
        Me.chkDocRec5.UseVisualStyleBackColor = true
        '
        'chkDocRec4
        '
        Me.chkDocRec4.AutoSize = true
        Me.chkDocRec4.Enabled = false
        Me.chkDocRec4.Location = New System.Drawing.Point(165, 99)
        Me.chkDocRec4.Name = "chkDocRec4"
        Me.chkDocRec4.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec4.TabIndex = 11
        Me.chkDocRec4.Text = "Mandatory"
        Me.chkDocRec4.UseVisualStyleBackColor = true
        '
        'chkDocRec3
        '
        Me.chkDocRec3.AutoSize = true
        Me.chkDocRec3.Enabled = false
        Me.chkDocRec3.Location = New System.Drawing.Point(165, 73)
        Me.chkDocRec3.Name = "chkDocRec3"
        Me.chkDocRec3.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec3.TabIndex = 8
        Me.chkDocRec3.Text = "Mandatory"
        Me.chkDocRec3.UseVisualStyleBackColor = true
        '
        'chkDocRec2
        '
        Me.chkDocRec2.AutoSize = true
        Me.chkDocRec2.Enabled = false
        Me.chkDocRec2.Location = New System.Drawing.Point(165, 47)
        Me.chkDocRec2.Name = "chkDocRec2"
        Me.chkDocRec2.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec2.TabIndex = 5
        Me.chkDocRec2.Text = "Mandatory"
        Me.chkDocRec2.UseVisualStyleBackColor = true
        '
        'chkDocRec1
        '
        Me.chkDocRec1.AutoSize = true
        Me.chkDocRec1.Enabled = false
        Me.chkDocRec1.Location = New System.Drawing.Point(165, 21)
        Me.chkDocRec1.Name = "chkDocRec1"
        Me.chkDocRec1.Size = New System.Drawing.Size(82, 17)
        Me.chkDocRec1.TabIndex = 2
        Me.chkDocRec1.Text = "Mandatory"
        Me.chkDocRec1.UseVisualStyleBackColor = true
        '
        'Label182
        '
        Me.Label182.AutoSize = true
        Me.Label182.Location = New System.Drawing.Point(546, 153)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(165, 13)
        Me.Label182.TabIndex = 43
        Me.Label182.Text = "(Date Fields - No Data Storage)"
        '
        'txtDocRec14
        '
        Me.txtDocRec14.Location = New System.Drawing.Point(352, 150)
        Me.txtDocRec14.MaxLength = 20
        Me.txtDocRec14.Name = "txtDocRec14"
        Me.txtDocRec14.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec14.TabIndex = 41
        '
        'Label181
        '
        Me.Label181.AutoSize = true
        Me.Label181.Location = New System.Drawing.Point(301, 153)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(50, 13)
        Me.Label181.TabIndex = 40
        Me.Label181.Text = "Field 14:"
        '
        'txtDocRec13
        '
        Me.txtDocRec13.Location = New System.Drawing.Point(59, 150)
        Me.txtDocRec13.MaxLength = 20
        Me.txtDocRec13.Name = "txtDocRec13"
        Me.txtDocRec13.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec13.TabIndex = 38
        '
        'Label180
        '
        Me.Label180.AutoSize = true
        Me.Label180.Location = New System.Drawing.Point(8, 153)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(50, 13)
        Me.Label180.TabIndex = 37
        Me.Label180.Text = "Field 13:"
        '
        'cmdClearReceivables
        '
        Me.cmdClearReceivables.Location = New System.Drawing.Point(59, 123)
        Me.cmdClearReceivables.Name = "cmdClearReceivables"
        Me.cmdClearReceivables.Size = New System.Drawing.Size(173, 23)
        Me.cmdClearReceivables.TabIndex = 36
        Me.cmdClearReceivables.Text = "Clear Stored Data in Fields"
        Me.cmdClearReceivables.UseVisualStyleBackColor = true
        '
        'txtDocRec12
        '
        Me.txtDocRec12.Location = New System.Drawing.Point(656, 97)
        Me.txtDocRec12.MaxLength = 20
        Me.txtDocRec12.Name = "txtDocRec12"
        Me.txtDocRec12.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec12.TabIndex = 34
        '
        'txtDocRec3
        '
        Me.txtDocRec3.Location = New System.Drawing.Point(59, 71)
        Me.txtDocRec3.MaxLength = 20
        Me.txtDocRec3.Name = "txtDocRec3"
        Me.txtDocRec3.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec3.TabIndex = 7
        '
        'Label101
        '
        Me.Label101.AutoSize = true
        Me.Label101.Location = New System.Drawing.Point(605, 100)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(50, 13)
        Me.Label101.TabIndex = 33
        Me.Label101.Text = "Field 12:"
        '
        'Label102
        '
        Me.Label102.AutoSize = true
        Me.Label102.Location = New System.Drawing.Point(8, 74)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(44, 13)
        Me.Label102.TabIndex = 6
        Me.Label102.Text = "Field 3:"
        '
        'txtDocRec11
        '
        Me.txtDocRec11.Location = New System.Drawing.Point(656, 71)
        Me.txtDocRec11.MaxLength = 20
        Me.txtDocRec11.Name = "txtDocRec11"
        Me.txtDocRec11.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec11.TabIndex = 31
        '
        'Label103
        '
        Me.Label103.AutoSize = true
        Me.Label103.Location = New System.Drawing.Point(8, 100)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(44, 13)
        Me.Label103.TabIndex = 9
        Me.Label103.Text = "Field 4:"
        '
        'Label104
        '
        Me.Label104.AutoSize = true
        Me.Label104.Location = New System.Drawing.Point(605, 74)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(50, 13)
        Me.Label104.TabIndex = 30
        Me.Label104.Text = "Field 11:"
        '
        'txtDocRec4
        '
        Me.txtDocRec4.Location = New System.Drawing.Point(59, 97)
        Me.txtDocRec4.MaxLength = 20
        Me.txtDocRec4.Name = "txtDocRec4"
        Me.txtDocRec4.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec4.TabIndex = 10
        '
        'txtDocRec8
        '
        Me.txtDocRec8.Location = New System.Drawing.Point(352, 96)
        Me.txtDocRec8.MaxLength = 20
        Me.txtDocRec8.Name = "txtDocRec8"
        Me.txtDocRec8.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec8.TabIndex = 22
        '
        'Label105
        '
        Me.Label105.AutoSize = true
        Me.Label105.Location = New System.Drawing.Point(301, 73)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(44, 13)
        Me.Label105.TabIndex = 18
        Me.Label105.Text = "Field 7:"
        '
        'Label106
        '
        Me.Label106.AutoSize = true
        Me.Label106.Location = New System.Drawing.Point(301, 99)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(44, 13)
        Me.Label106.TabIndex = 21
        Me.Label106.Text = "Field 8:"
        '
        'txtDocRec7
        '
        Me.txtDocRec7.Location = New System.Drawing.Point(352, 70)
        Me.txtDocRec7.MaxLength = 20
        Me.txtDocRec7.Name = "txtDocRec7"
        Me.txtDocRec7.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec7.TabIndex = 19
        '
        'txtDocRec10
        '
        Me.txtDocRec10.Location = New System.Drawing.Point(656, 45)
        Me.txtDocRec10.MaxLength = 20
        Me.txtDocRec10.Name = "txtDocRec10"
        Me.txtDocRec10.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec10.TabIndex = 28
        '
        'txtDocRec1
        '
        Me.txtDocRec1.Location = New System.Drawing.Point(59, 19)
        Me.txtDocRec1.MaxLength = 20
        Me.txtDocRec1.Name = "txtDocRec1"
        Me.txtDocRec1.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec1.TabIndex = 1
        '
        'Label107
        '
        Me.Label107.AutoSize = true
        Me.Label107.Location = New System.Drawing.Point(605, 48)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(50, 13)
        Me.Label107.TabIndex = 27
        Me.Label107.Text = "Field 10:"
        '
        'Label108
        '
        Me.Label108.AutoSize = true
        Me.Label108.Location = New System.Drawing.Point(8, 22)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(44, 13)
        Me.Label108.TabIndex = 0
        Me.Label108.Text = "Field 1:"
        '
        'txtDocRec9
        '
        Me.txtDocRec9.Location = New System.Drawing.Point(656, 19)
        Me.txtDocRec9.MaxLength = 20
        Me.txtDocRec9.Name = "txtDocRec9"
        Me.txtDocRec9.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec9.TabIndex = 25
        '
        'Label109
        '
        Me.Label109.AutoSize = true
        Me.Label109.Location = New System.Drawing.Point(8, 48)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(44, 13)
        Me.Label109.TabIndex = 3
        Me.Label109.Text = "Field 2:"
        '
        'Label110
        '
        Me.Label110.AutoSize = true
        Me.Label110.Location = New System.Drawing.Point(605, 22)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(44, 13)
        Me.Label110.TabIndex = 24
        Me.Label110.Text = "Field 9:"
        '
        'txtDocRec2
        '
        Me.txtDocRec2.Location = New System.Drawing.Point(59, 45)
        Me.txtDocRec2.MaxLength = 20
        Me.txtDocRec2.Name = "txtDocRec2"
        Me.txtDocRec2.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec2.TabIndex = 4
        '
        'txtDocRec6
        '
        Me.txtDocRec6.Location = New System.Drawing.Point(352, 44)
        Me.txtDocRec6.MaxLength = 20
        Me.txtDocRec6.Name = "txtDocRec6"
        Me.txtDocRec6.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec6.TabIndex = 16
        '
        'Label111
        '
        Me.Label111.AutoSize = true
        Me.Label111.Location = New System.Drawing.Point(301, 21)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(44, 13)
        Me.Label111.TabIndex = 12
        Me.Label111.Text = "Field 5:"
        '
        'Label112
        '
        Me.Label112.AutoSize = true
        Me.Label112.Location = New System.Drawing.Point(301, 47)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(44, 13)
        Me.Label112.TabIndex = 15
        Me.Label112.Text = "Field 6:"
        '
        'txtDocRec5
        '
        Me.txtDocRec5.Location = New System.Drawing.Point(352, 18)
        Me.txtDocRec5.MaxLength = 20
        Me.txtDocRec5.Name = "txtDocRec5"
        Me.txtDocRec5.Size = New System.Drawing.Size(100, 22)
        Me.txtDocRec5.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkDocPay12)
        Me.GroupBox2.Controls.Add(Me.chkDocPay11)
        Me.GroupBox2.Controls.Add(Me.chkDocPay10)
        Me.GroupBox2.Controls.Add(Me.chkDocPay9)
        Me.GroupBox2.Controls.Add(Me.chkDocPay8)
        Me.GroupBox2.Controls.Add(Me.chkDocPay7)
        Me.GroupBox2.Controls.Add(Me.chkDocPay6)
        Me.GroupBox2.Controls.Add(Me.chkDocPay5)
        Me.GroupBox2.Controls.Add(Me.chkDocPay4)
        Me.GroupBox2.Controls.Add(Me.chkDocPay3)
        Me.GroupBox2.Controls.Add(Me.chkDocPay2)
        Me.GroupBox2.Controls.Add(Me.chkDocPay1)
        Me.GroupBox2.Controls.Add(Me.cmdClearPayables)
        Me.GroupBox2.Controls.Add(Me.txtDocPay12)
        Me.GroupBox2.Controls.Add(Me.txtDocPay3)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtDocPay11)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.txtDocPay4)
        Me.GroupBox2.Controls.Add(Me.txtDocPay8)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label73)
        Me.GroupBox2.Controls.Add(Me.txtDocPay7)
        Me.GroupBox2.Controls.Add(Me.txtDocPay10)
        Me.GroupBox2.Controls.Add(Me.txtDocPay1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtDocPay9)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtDocPay2)
        Me.GroupBox2.Controls.Add(Me.txtDocPay6)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtDocPay5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(853, 159)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Payables Documents Field Names:"
        '
        'chkDocPay12
        '
        Me.chkDocPay12.AutoSize = true
        Me.chkDocPay12.Enabled = false
        Me.chkDocPay12.Location = New System.Drawing.Point(756, 99)
        Me.chkDocPay12.Name = "chkDocPay12"
        Me.chkDocPay12.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay12.TabIndex = 35
        Me.chkDocPay12.Text = "Mandatory"
        Me.chkDocPay12.UseVisualStyleBackColor = true
        '
        'chkDocPay11
        '
        Me.chkDocPay11.AutoSize = true
        Me.chkDocPay11.Enabled = false
        Me.chkDocPay11.Location = New System.Drawing.Point(756, 73)
        Me.chkDocPay11.Name = "chkDocPay11"
        Me.chkDocPay11.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay11.TabIndex = 32
        Me.chkDocPay11.Text = "Mandatory"
        Me.chkDocPay11.UseVisualStyleBackColor = true
        '
        'chkDocPay10
        '
        Me.chkDocPay10.AutoSize = true
        Me.chkDocPay10.Enabled = false
        Me.chkDocPay10.Location = New System.Drawing.Point(756, 47)
        Me.chkDocPay10.Name = "chkDocPay10"
        Me.chkDocPay10.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay10.TabIndex = 29
        Me.chkDocPay10.Text = "Mandatory"
        Me.chkDocPay10.UseVisualStyleBackColor = true
        '
        'chkDocPay9
        '
        Me.chkDocPay9.AutoSize = true
        Me.chkDocPay9.Enabled = false
        Me.chkDocPay9.Location = New System.Drawing.Point(756, 21)
        Me.chkDocPay9.Name = "chkDocPay9"
        Me.chkDocPay9.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay9.TabIndex = 26
        Me.chkDocPay9.Text = "Mandatory"
        Me.chkDocPay9.UseVisualStyleBackColor = true
        '
        'chkDocPay8
        '
        Me.chkDocPay8.AutoSize = true
        Me.chkDocPay8.Enabled = false
        Me.chkDocPay8.Location = New System.Drawing.Point(458, 99)
        Me.chkDocPay8.Name = "chkDocPay8"
        Me.chkDocPay8.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay8.TabIndex = 23
        Me.chkDocPay8.Text = "Mandatory"
        Me.chkDocPay8.UseVisualStyleBackColor = true
        '
        'chkDocPay7
        '
        Me.chkDocPay7.AutoSize = true
        Me.chkDocPay7.Enabled = false
        Me.chkDocPay7.Location = New System.Drawing.Point(458, 73)
        Me.chkDocPay7.Name = "chkDocPay7"
        Me.chkDocPay7.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay7.TabIndex = 20
        Me.chkDocPay7.Text = "Mandatory"
        Me.chkDocPay7.UseVisualStyleBackColor = true
        '
        'chkDocPay6
        '
        Me.chkDocPay6.AutoSize = true
        Me.chkDocPay6.Enabled = false
        Me.chkDocPay6.Location = New System.Drawing.Point(458, 47)
        Me.chkDocPay6.Name = "chkDocPay6"
        Me.chkDocPay6.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay6.TabIndex = 17
        Me.chkDocPay6.Text = "Mandatory"
        Me.chkDocPay6.UseVisualStyleBackColor = true
        '
        'chkDocPay5
        '
        Me.chkDocPay5.AutoSize = true
        Me.chkDocPay5.Enabled = false
        Me.chkDocPay5.Location = New System.Drawing.Point(458, 21)
        Me.chkDocPay5.Name = "chkDocPay5"
        Me.chkDocPay5.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay5.TabIndex = 14
        Me.chkDocPay5.Text = "Mandatory"
        Me.chkDocPay5.UseVisualStyleBackColor = true
        '
        'chkDocPay4
        '
        Me.chkDocPay4.AutoSize = true
        Me.chkDocPay4.Enabled = false
        Me.chkDocPay4.Location = New System.Drawing.Point(165, 99)
        Me.chkDocPay4.Name = "chkDocPay4"
        Me.chkDocPay4.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay4.TabIndex = 11
        Me.chkDocPay4.Text = "Mandatory"
        Me.chkDocPay4.UseVisualStyleBackColor = true
        '
        'chkDocPay3
        '
        Me.chkDocPay3.AutoSize = true
        Me.chkDocPay3.Enabled = false
        Me.chkDocPay3.Location = New System.Drawing.Point(165, 73)
        Me.chkDocPay3.Name = "chkDocPay3"
        Me.chkDocPay3.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay3.TabIndex = 8
        Me.chkDocPay3.Text = "Mandatory"
        Me.chkDocPay3.UseVisualStyleBackColor = true
        '
        'chkDocPay2
        '
        Me.chkDocPay2.AutoSize = true
        Me.chkDocPay2.Enabled = false
        Me.chkDocPay2.Location = New System.Drawing.Point(165, 47)
        Me.chkDocPay2.Name = "chkDocPay2"
        Me.chkDocPay2.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay2.TabIndex = 5
        Me.chkDocPay2.Text = "Mandatory"
        Me.chkDocPay2.UseVisualStyleBackColor = true
        '
        'chkDocPay1
        '
        Me.chkDocPay1.AutoSize = true
        Me.chkDocPay1.Enabled = false
        Me.chkDocPay1.Location = New System.Drawing.Point(165, 21)
        Me.chkDocPay1.Name = "chkDocPay1"
        Me.chkDocPay1.Size = New System.Drawing.Size(82, 17)
        Me.chkDocPay1.TabIndex = 2
        Me.chkDocPay1.Text = "Mandatory"
        Me.chkDocPay1.UseVisualStyleBackColor = true
        '
        'cmdClearPayables
        '
        Me.cmdClearPayables.Location = New System.Drawing.Point(59, 123)
        Me.cmdClearPayables.Name = "cmdClearPayables"
        Me.cmdClearPayables.Size = New System.Drawing.Size(173, 23)
        Me.cmdClearPayables.TabIndex = 36
        Me.cmdClearPayables.Text = "Clear Stored Data in Fields"
        Me.cmdClearPayables.UseVisualStyleBackColor = true
        '
        'txtDocPay12
        '
        Me.txtDocPay12.Location = New System.Drawing.Point(650, 97)
        Me.txtDocPay12.MaxLength = 20
        Me.txtDocPay12.Name = "txtDocPay12"
        Me.txtDocPay12.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay12.TabIndex = 34
        '
        'txtDocPay3
        '
        Me.txtDocPay3.Location = New System.Drawing.Point(59, 71)
        Me.txtDocPay3.MaxLength = 20
        Me.txtDocPay3.Name = "txtDocPay3"
        Me.txtDocPay3.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay3.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Location = New System.Drawing.Point(599, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Field 12:"
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(8, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Field 3:"
        '
        'txtDocPay11
        '
        Me.txtDocPay11.Location = New System.Drawing.Point(650, 71)
        Me.txtDocPay11.MaxLength = 20
        Me.txtDocPay11.Name = "txtDocPay11"
        Me.txtDocPay11.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay11.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = true
        Me.Label15.Location = New System.Drawing.Point(8, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Field 4:"
        '
        'Label26
        '
        Me.Label26.AutoSize = true
        Me.Label26.Location = New System.Drawing.Point(599, 74)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(50, 13)
        Me.Label26.TabIndex = 30
        Me.Label26.Text = "Field 11:"
        '
        'txtDocPay4
        '
        Me.txtDocPay4.Location = New System.Drawing.Point(59, 97)
        Me.txtDocPay4.MaxLength = 20
        Me.txtDocPay4.Name = "txtDocPay4"
        Me.txtDocPay4.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay4.TabIndex = 10
        '
        'txtDocPay8
        '
        Me.txtDocPay8.Location = New System.Drawing.Point(352, 97)
        Me.txtDocPay8.MaxLength = 20
        Me.txtDocPay8.Name = "txtDocPay8"
        Me.txtDocPay8.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay8.TabIndex = 22
        '
        'Label35
        '
        Me.Label35.AutoSize = true
        Me.Label35.Location = New System.Drawing.Point(301, 74)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(44, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "Field 7:"
        '
        'Label73
        '
        Me.Label73.AutoSize = true
        Me.Label73.Location = New System.Drawing.Point(301, 100)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(44, 13)
        Me.Label73.TabIndex = 21
        Me.Label73.Text = "Field 8:"
        '
        'txtDocPay7
        '
        Me.txtDocPay7.Location = New System.Drawing.Point(352, 71)
        Me.txtDocPay7.MaxLength = 20
        Me.txtDocPay7.Name = "txtDocPay7"
        Me.txtDocPay7.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay7.TabIndex = 19
        '
        'txtDocPay10
        '
        Me.txtDocPay10.Location = New System.Drawing.Point(650, 45)
        Me.txtDocPay10.MaxLength = 20
        Me.txtDocPay10.Name = "txtDocPay10"
        Me.txtDocPay10.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay10.TabIndex = 28
        '
        'txtDocPay1
        '
        Me.txtDocPay1.Location = New System.Drawing.Point(59, 19)
        Me.txtDocPay1.MaxLength = 20
        Me.txtDocPay1.Name = "txtDocPay1"
        Me.txtDocPay1.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(599, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Field 10:"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(8, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Field 1:"
        '
        'txtDocPay9
        '
        Me.txtDocPay9.Location = New System.Drawing.Point(650, 19)
        Me.txtDocPay9.MaxLength = 20
        Me.txtDocPay9.Name = "txtDocPay9"
        Me.txtDocPay9.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay9.TabIndex = 25
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Field 2:"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(599, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Field 9:"
        '
        'txtDocPay2
        '
        Me.txtDocPay2.Location = New System.Drawing.Point(59, 45)
        Me.txtDocPay2.MaxLength = 20
        Me.txtDocPay2.Name = "txtDocPay2"
        Me.txtDocPay2.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay2.TabIndex = 4
        '
        'txtDocPay6
        '
        Me.txtDocPay6.Location = New System.Drawing.Point(352, 45)
        Me.txtDocPay6.MaxLength = 20
        Me.txtDocPay6.Name = "txtDocPay6"
        Me.txtDocPay6.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay6.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(301, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Field 5:"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(301, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Field 6:"
        '
        'txtDocPay5
        '
        Me.txtDocPay5.Location = New System.Drawing.Point(352, 19)
        Me.txtDocPay5.MaxLength = 20
        Me.txtDocPay5.Name = "txtDocPay5"
        Me.txtDocPay5.Size = New System.Drawing.Size(100, 22)
        Me.txtDocPay5.TabIndex = 13
        '
        'tpgOptional2A
        '
        Me.tpgOptional2A.Controls.Add(Me.tcOptionalDocLines)
        Me.tpgOptional2A.Location = New System.Drawing.Point(4, 40)
        Me.tpgOptional2A.Name = "tpgOptional2A"
        Me.tpgOptional2A.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgOptional2A.Size = New System.Drawing.Size(912, 590)
        Me.tpgOptional2A.TabIndex = 16
        Me.tpgOptional2A.Text = "Optional (Doc Lines)"
        Me.tpgOptional2A.UseVisualStyleBackColor = true
        '
        'tcOptionalDocLines
        '
        Me.tcOptionalDocLines.Controls.Add(Me.tpDocLinesPayables)
        Me.tcOptionalDocLines.Controls.Add(Me.tpDocLinesReceivables)
        Me.tcOptionalDocLines.Location = New System.Drawing.Point(8, 8)
        Me.tcOptionalDocLines.Name = "tcOptionalDocLines"
        Me.tcOptionalDocLines.Padding = New System.Drawing.Point(85, 3)
        Me.tcOptionalDocLines.SelectedIndex = 0
        Me.tcOptionalDocLines.Size = New System.Drawing.Size(853, 456)
        Me.tcOptionalDocLines.TabIndex = 0
        '
        'tpDocLinesPayables
        '
        Me.tpDocLinesPayables.Controls.Add(Me.pnlAROptFieldsMain)
        Me.tpDocLinesPayables.Controls.Add(Me.pnlAPOptFieldsHeader)
        Me.tpDocLinesPayables.Controls.Add(Me.tsDocLinesPayables)
        Me.tpDocLinesPayables.Location = New System.Drawing.Point(4, 22)
        Me.tpDocLinesPayables.Name = "tpDocLinesPayables"
        Me.tpDocLinesPayables.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocLinesPayables.Size = New System.Drawing.Size(845, 430)
        Me.tpDocLinesPayables.TabIndex = 0
        Me.tpDocLinesPayables.Text = "Payables Documents Line Field Names"
        Me.tpDocLinesPayables.UseVisualStyleBackColor = true
        '
        'pnlAROptFieldsMain
        '
        Me.pnlAROptFieldsMain.Controls.Add(Me.pnlDocOptAPField)
        Me.pnlAROptFieldsMain.Controls.Add(Me.pnlDocOptFieldList)
        Me.pnlAROptFieldsMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAROptFieldsMain.Location = New System.Drawing.Point(3, 266)
        Me.pnlAROptFieldsMain.Name = "pnlAROptFieldsMain"
        Me.pnlAROptFieldsMain.Size = New System.Drawing.Size(839, 161)
        Me.pnlAROptFieldsMain.TabIndex = 7
        '
        'pnlDocOptAPField
        '
        Me.pnlDocOptAPField.Controls.Add(Me.flxDocOptFieldsAP)
        Me.pnlDocOptAPField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDocOptAPField.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocOptAPField.Name = "pnlDocOptAPField"
        Me.pnlDocOptAPField.Size = New System.Drawing.Size(839, 61)
        Me.pnlDocOptAPField.TabIndex = 6
        '
        'flxDocOptFieldsAP
        '
        Me.flxDocOptFieldsAP.AllowDelete = true
        Me.flxDocOptFieldsAP.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsAP.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsAP.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsAP.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsAP.ColumnInfo = resources.GetString("flxDocOptFieldsAP.ColumnInfo")
        Me.flxDocOptFieldsAP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsAP.ExtendLastCol = true
        Me.flxDocOptFieldsAP.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsAP.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsAP.Location = New System.Drawing.Point(0, 0)
        Me.flxDocOptFieldsAP.Name = "flxDocOptFieldsAP"
        Me.flxDocOptFieldsAP.Rows.Count = 1
        Me.flxDocOptFieldsAP.Rows.DefaultSize = 21
        Me.flxDocOptFieldsAP.Size = New System.Drawing.Size(839, 61)
        Me.flxDocOptFieldsAP.StyleInfo = resources.GetString("flxDocOptFieldsAP.StyleInfo")
        Me.flxDocOptFieldsAP.TabIndex = 0
        Me.flxDocOptFieldsAP.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'pnlDocOptFieldList
        '
        Me.pnlDocOptFieldList.Controls.Add(Me.flxDocOptFieldsAPListMain)
        Me.pnlDocOptFieldList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDocOptFieldList.Location = New System.Drawing.Point(0, 61)
        Me.pnlDocOptFieldList.Name = "pnlDocOptFieldList"
        Me.pnlDocOptFieldList.Size = New System.Drawing.Size(839, 100)
        Me.pnlDocOptFieldList.TabIndex = 5
        Me.pnlDocOptFieldList.Visible = false
        '
        'flxDocOptFieldsAPListMain
        '
        Me.flxDocOptFieldsAPListMain.AllowDelete = true
        Me.flxDocOptFieldsAPListMain.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsAPListMain.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsAPListMain.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsAPListMain.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsAPListMain.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:"&Global.Microsoft.VisualBasic.ChrW(34)&"Drop-down List Items"&Global.Microsoft.VisualBasic.ChrW(34)&";AllowDragging:False;AllowEditing:False;"& _ 
    "Style:"&Global.Microsoft.VisualBasic.ChrW(34)&"DataType:System.String;TextAlign:LeftCenter;"&Global.Microsoft.VisualBasic.ChrW(34)&";}"&Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxDocOptFieldsAPListMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsAPListMain.ExtendLastCol = true
        Me.flxDocOptFieldsAPListMain.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsAPListMain.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsAPListMain.Location = New System.Drawing.Point(0, 0)
        Me.flxDocOptFieldsAPListMain.Name = "flxDocOptFieldsAPListMain"
        Me.flxDocOptFieldsAPListMain.Rows.Count = 1
        Me.flxDocOptFieldsAPListMain.Rows.DefaultSize = 21
        Me.flxDocOptFieldsAPListMain.Size = New System.Drawing.Size(839, 100)
        Me.flxDocOptFieldsAPListMain.StyleInfo = resources.GetString("flxDocOptFieldsAPListMain.StyleInfo")
        Me.flxDocOptFieldsAPListMain.TabIndex = 0
        Me.flxDocOptFieldsAPListMain.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'pnlAPOptFieldsHeader
        '
        Me.pnlAPOptFieldsHeader.Controls.Add(Me.gpxDocOptFieldEdit)
        Me.pnlAPOptFieldsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAPOptFieldsHeader.Location = New System.Drawing.Point(3, 28)
        Me.pnlAPOptFieldsHeader.Name = "pnlAPOptFieldsHeader"
        Me.pnlAPOptFieldsHeader.Size = New System.Drawing.Size(839, 238)
        Me.pnlAPOptFieldsHeader.TabIndex = 5
        Me.pnlAPOptFieldsHeader.Visible = false
        '
        'gpxDocOptFieldEdit
        '
        Me.gpxDocOptFieldEdit.Controls.Add(Me.pnlDocOptAPLines)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.lblDocOptAPIndex)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.gpxDocOptAPFieldType)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.chkDocOptAPMandatory)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.lblMandatory)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.cboDocOptAPField)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.txtDocOptAPHeading)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.lblFieldNumber)
        Me.gpxDocOptFieldEdit.Controls.Add(Me.lblHeading)
        Me.gpxDocOptFieldEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpxDocOptFieldEdit.Location = New System.Drawing.Point(0, 0)
        Me.gpxDocOptFieldEdit.Name = "gpxDocOptFieldEdit"
        Me.gpxDocOptFieldEdit.Size = New System.Drawing.Size(839, 238)
        Me.gpxDocOptFieldEdit.TabIndex = 0
        Me.gpxDocOptFieldEdit.TabStop = false
        '
        'pnlDocOptAPLines
        '
        Me.pnlDocOptAPLines.Controls.Add(Me.flxDocOptFieldsAPList)
        Me.pnlDocOptAPLines.Controls.Add(Me.gpxDocOptAPListEdit)
        Me.pnlDocOptAPLines.Controls.Add(Me.tsDocOptLinesPayablesList)
        Me.pnlDocOptAPLines.Location = New System.Drawing.Point(6, 105)
        Me.pnlDocOptAPLines.Name = "pnlDocOptAPLines"
        Me.pnlDocOptAPLines.Size = New System.Drawing.Size(827, 166)
        Me.pnlDocOptAPLines.TabIndex = 40
        Me.pnlDocOptAPLines.Visible = false
        '
        'flxDocOptFieldsAPList
        '
        Me.flxDocOptFieldsAPList.AllowDelete = true
        Me.flxDocOptFieldsAPList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsAPList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsAPList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsAPList.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsAPList.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:"&Global.Microsoft.VisualBasic.ChrW(34)&"Drop-down List Items"&Global.Microsoft.VisualBasic.ChrW(34)&";AllowDragging:False;AllowEditing:False;"& _ 
    "Style:"&Global.Microsoft.VisualBasic.ChrW(34)&"DataType:System.String;TextAlign:LeftCenter;"&Global.Microsoft.VisualBasic.ChrW(34)&";}"&Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxDocOptFieldsAPList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsAPList.ExtendLastCol = true
        Me.flxDocOptFieldsAPList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsAPList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsAPList.Location = New System.Drawing.Point(0, 77)
        Me.flxDocOptFieldsAPList.Name = "flxDocOptFieldsAPList"
        Me.flxDocOptFieldsAPList.Rows.Count = 1
        Me.flxDocOptFieldsAPList.Rows.DefaultSize = 21
        Me.flxDocOptFieldsAPList.Size = New System.Drawing.Size(827, 89)
        Me.flxDocOptFieldsAPList.StyleInfo = resources.GetString("flxDocOptFieldsAPList.StyleInfo")
        Me.flxDocOptFieldsAPList.TabIndex = 2
        Me.flxDocOptFieldsAPList.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'gpxDocOptAPListEdit
        '
        Me.gpxDocOptAPListEdit.Controls.Add(Me.lblDocOptAPListIndex)
        Me.gpxDocOptAPListEdit.Controls.Add(Me.txtDocOptAPListDesc)
        Me.gpxDocOptAPListEdit.Controls.Add(Me.Label146)
        Me.gpxDocOptAPListEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpxDocOptAPListEdit.Location = New System.Drawing.Point(0, 25)
        Me.gpxDocOptAPListEdit.Name = "gpxDocOptAPListEdit"
        Me.gpxDocOptAPListEdit.Size = New System.Drawing.Size(827, 52)
        Me.gpxDocOptAPListEdit.TabIndex = 1
        Me.gpxDocOptAPListEdit.TabStop = false
        Me.gpxDocOptAPListEdit.Visible = false
        '
        'lblDocOptAPListIndex
        '
        Me.lblDocOptAPListIndex.AutoSize = true
        Me.lblDocOptAPListIndex.Location = New System.Drawing.Point(712, 21)
        Me.lblDocOptAPListIndex.Name = "lblDocOptAPListIndex"
        Me.lblDocOptAPListIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblDocOptAPListIndex.TabIndex = 7
        Me.lblDocOptAPListIndex.Text = "-1"
        Me.lblDocOptAPListIndex.Visible = false
        '
        'txtDocOptAPListDesc
        '
        Me.txtDocOptAPListDesc.Location = New System.Drawing.Point(80, 18)
        Me.txtDocOptAPListDesc.MaxLength = 100
        Me.txtDocOptAPListDesc.Name = "txtDocOptAPListDesc"
        Me.txtDocOptAPListDesc.Size = New System.Drawing.Size(626, 22)
        Me.txtDocOptAPListDesc.TabIndex = 1
        '
        'Label146
        '
        Me.Label146.AutoSize = true
        Me.Label146.Location = New System.Drawing.Point(5, 21)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(69, 13)
        Me.Label146.TabIndex = 0
        Me.Label146.Text = "Description:"
        '
        'tsDocOptLinesPayablesList
        '
        Me.tsDocOptLinesPayablesList.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.tsDocOptLinesPayablesList.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.tsDocOptLinesPayablesList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocOptAPListNew, Me.btnDocOptAPListEdit, Me.ToolStripSeparator1, Me.btnDocOptAPListDelete, Me.btnDocOptAPListSave, Me.btnDocOptAPListCancel})
        Me.tsDocOptLinesPayablesList.Location = New System.Drawing.Point(0, 0)
        Me.tsDocOptLinesPayablesList.Name = "tsDocOptLinesPayablesList"
        Me.tsDocOptLinesPayablesList.Size = New System.Drawing.Size(827, 25)
        Me.tsDocOptLinesPayablesList.TabIndex = 0
        Me.tsDocOptLinesPayablesList.Text = "ToolStrip1"
        '
        'btnDocOptAPListNew
        '
        Me.btnDocOptAPListNew.Image = My.Resources.Resources._New
        Me.btnDocOptAPListNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPListNew.Name = "btnDocOptAPListNew"
        Me.btnDocOptAPListNew.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptAPListNew.Text = "New"
        '
        'btnDocOptAPListEdit
        '
        Me.btnDocOptAPListEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnDocOptAPListEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPListEdit.Name = "btnDocOptAPListEdit"
        Me.btnDocOptAPListEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnDocOptAPListEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDocOptAPListDelete
        '
        Me.btnDocOptAPListDelete.Image = My.Resources.Resources.Delete
        Me.btnDocOptAPListDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPListDelete.Name = "btnDocOptAPListDelete"
        Me.btnDocOptAPListDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDocOptAPListDelete.Text = "Delete"
        '
        'btnDocOptAPListSave
        '
        Me.btnDocOptAPListSave.Image = My.Resources.Resources.Save
        Me.btnDocOptAPListSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPListSave.Name = "btnDocOptAPListSave"
        Me.btnDocOptAPListSave.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptAPListSave.Text = "Save"
        Me.btnDocOptAPListSave.Visible = false
        '
        'btnDocOptAPListCancel
        '
        Me.btnDocOptAPListCancel.Image = My.Resources.Resources.Delete
        Me.btnDocOptAPListCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPListCancel.Name = "btnDocOptAPListCancel"
        Me.btnDocOptAPListCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnDocOptAPListCancel.Text = "Cancel"
        Me.btnDocOptAPListCancel.Visible = false
        '
        'lblDocOptAPIndex
        '
        Me.lblDocOptAPIndex.AutoSize = true
        Me.lblDocOptAPIndex.Location = New System.Drawing.Point(271, 85)
        Me.lblDocOptAPIndex.Name = "lblDocOptAPIndex"
        Me.lblDocOptAPIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblDocOptAPIndex.TabIndex = 6
        Me.lblDocOptAPIndex.Text = "-1"
        Me.lblDocOptAPIndex.Visible = false
        '
        'gpxDocOptAPFieldType
        '
        Me.gpxDocOptAPFieldType.Controls.Add(Me.optDocOptAPDate)
        Me.gpxDocOptAPFieldType.Controls.Add(Me.optDocOptAPList)
        Me.gpxDocOptAPFieldType.Controls.Add(Me.optDocOptAPFreeText)
        Me.gpxDocOptAPFieldType.Location = New System.Drawing.Point(379, 13)
        Me.gpxDocOptAPFieldType.Name = "gpxDocOptAPFieldType"
        Me.gpxDocOptAPFieldType.Size = New System.Drawing.Size(454, 82)
        Me.gpxDocOptAPFieldType.TabIndex = 7
        Me.gpxDocOptAPFieldType.TabStop = false
        Me.gpxDocOptAPFieldType.Text = "Field Type"
        '
        'optDocOptAPDate
        '
        Me.optDocOptAPDate.AutoSize = true
        Me.optDocOptAPDate.Location = New System.Drawing.Point(16, 40)
        Me.optDocOptAPDate.Name = "optDocOptAPDate"
        Me.optDocOptAPDate.Size = New System.Drawing.Size(49, 17)
        Me.optDocOptAPDate.TabIndex = 1
        Me.optDocOptAPDate.Text = "Date"
        Me.optDocOptAPDate.UseVisualStyleBackColor = true
        '
        'optDocOptAPList
        '
        Me.optDocOptAPList.AutoSize = true
        Me.optDocOptAPList.Location = New System.Drawing.Point(16, 59)
        Me.optDocOptAPList.Name = "optDocOptAPList"
        Me.optDocOptAPList.Size = New System.Drawing.Size(105, 17)
        Me.optDocOptAPList.TabIndex = 2
        Me.optDocOptAPList.Text = "Drop-down List"
        Me.optDocOptAPList.UseVisualStyleBackColor = true
        '
        'optDocOptAPFreeText
        '
        Me.optDocOptAPFreeText.AutoSize = true
        Me.optDocOptAPFreeText.Checked = true
        Me.optDocOptAPFreeText.Location = New System.Drawing.Point(16, 21)
        Me.optDocOptAPFreeText.Name = "optDocOptAPFreeText"
        Me.optDocOptAPFreeText.Size = New System.Drawing.Size(69, 17)
        Me.optDocOptAPFreeText.TabIndex = 0
        Me.optDocOptAPFreeText.TabStop = true
        Me.optDocOptAPFreeText.Text = "Free Text"
        Me.optDocOptAPFreeText.UseVisualStyleBackColor = true
        '
        'chkDocOptAPMandatory
        '
        Me.chkDocOptAPMandatory.AutoSize = true
        Me.chkDocOptAPMandatory.Location = New System.Drawing.Point(82, 85)
        Me.chkDocOptAPMandatory.Name = "chkDocOptAPMandatory"
        Me.chkDocOptAPMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDocOptAPMandatory.TabIndex = 5
        Me.chkDocOptAPMandatory.UseVisualStyleBackColor = true
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = true
        Me.lblMandatory.Location = New System.Drawing.Point(6, 85)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatory.TabIndex = 4
        Me.lblMandatory.Text = "Mandatory:"
        '
        'cboDocOptAPField
        '
        Me.cboDocOptAPField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocOptAPField.FormattingEnabled = true
        Me.cboDocOptAPField.Items.AddRange(New Object() {"Field 1", "Field 2", "Field 3", "Field 4", "Field 5", "Field 6", "Field 7", "Field 8", "Field 9", "Field 10", "Field 11", "Field 12"})
        Me.cboDocOptAPField.Location = New System.Drawing.Point(83, 21)
        Me.cboDocOptAPField.Name = "cboDocOptAPField"
        Me.cboDocOptAPField.Size = New System.Drawing.Size(121, 21)
        Me.cboDocOptAPField.TabIndex = 1
        '
        'txtDocOptAPHeading
        '
        Me.txtDocOptAPHeading.Location = New System.Drawing.Point(83, 51)
        Me.txtDocOptAPHeading.MaxLength = 20
        Me.txtDocOptAPHeading.Name = "txtDocOptAPHeading"
        Me.txtDocOptAPHeading.Size = New System.Drawing.Size(271, 22)
        Me.txtDocOptAPHeading.TabIndex = 3
        '
        'lblFieldNumber
        '
        Me.lblFieldNumber.AutoSize = true
        Me.lblFieldNumber.Location = New System.Drawing.Point(6, 24)
        Me.lblFieldNumber.Name = "lblFieldNumber"
        Me.lblFieldNumber.Size = New System.Drawing.Size(35, 13)
        Me.lblFieldNumber.TabIndex = 0
        Me.lblFieldNumber.Text = "Field:"
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = true
        Me.lblHeading.Location = New System.Drawing.Point(6, 54)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(54, 13)
        Me.lblHeading.TabIndex = 2
        Me.lblHeading.Text = "Heading:"
        '
        'tsDocLinesPayables
        '
        Me.tsDocLinesPayables.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.tsDocLinesPayables.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.tsDocLinesPayables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocOptAPNew, Me.btnDocOptAPEdit, Me.ToolStripSeparator2, Me.btnDocOptAPDelete, Me.btnDocOptAPSave, Me.btnDocOptAPCancel})
        Me.tsDocLinesPayables.Location = New System.Drawing.Point(3, 3)
        Me.tsDocLinesPayables.Name = "tsDocLinesPayables"
        Me.tsDocLinesPayables.Size = New System.Drawing.Size(839, 25)
        Me.tsDocLinesPayables.TabIndex = 0
        Me.tsDocLinesPayables.Text = "ToolStrip1"
        '
        'btnDocOptAPNew
        '
        Me.btnDocOptAPNew.Image = My.Resources.Resources._New
        Me.btnDocOptAPNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPNew.Name = "btnDocOptAPNew"
        Me.btnDocOptAPNew.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptAPNew.Text = "New"
        '
        'btnDocOptAPEdit
        '
        Me.btnDocOptAPEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnDocOptAPEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPEdit.Name = "btnDocOptAPEdit"
        Me.btnDocOptAPEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnDocOptAPEdit.Text = "Edit"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnDocOptAPDelete
        '
        Me.btnDocOptAPDelete.Image = My.Resources.Resources.Delete
        Me.btnDocOptAPDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPDelete.Name = "btnDocOptAPDelete"
        Me.btnDocOptAPDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDocOptAPDelete.Text = "Delete"
        '
        'btnDocOptAPSave
        '
        Me.btnDocOptAPSave.Image = My.Resources.Resources.Save
        Me.btnDocOptAPSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPSave.Name = "btnDocOptAPSave"
        Me.btnDocOptAPSave.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptAPSave.Text = "Save"
        Me.btnDocOptAPSave.Visible = false
        '
        'btnDocOptAPCancel
        '
        Me.btnDocOptAPCancel.Image = My.Resources.Resources.Delete
        Me.btnDocOptAPCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAPCancel.Name = "btnDocOptAPCancel"
        Me.btnDocOptAPCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnDocOptAPCancel.Text = "Cancel"
        Me.btnDocOptAPCancel.Visible = false
        '
        'tpDocLinesReceivables
        '
        Me.tpDocLinesReceivables.Controls.Add(Me.Panel1)
        Me.tpDocLinesReceivables.Controls.Add(Me.pnlAROptFieldsHeader)
        Me.tpDocLinesReceivables.Controls.Add(Me.tsDocLinesReceivables)
        Me.tpDocLinesReceivables.Location = New System.Drawing.Point(4, 22)
        Me.tpDocLinesReceivables.Name = "tpDocLinesReceivables"
        Me.tpDocLinesReceivables.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDocLinesReceivables.Size = New System.Drawing.Size(845, 430)
        Me.tpDocLinesReceivables.TabIndex = 3
        Me.tpDocLinesReceivables.Text = "Receivables Documents Line Field Names"
        Me.tpDocLinesReceivables.UseVisualStyleBackColor = true
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlDocOptARField)
        Me.Panel1.Controls.Add(Me.pnlDocOptFieldARList)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 258)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(839, 169)
        Me.Panel1.TabIndex = 7
        '
        'pnlDocOptARField
        '
        Me.pnlDocOptARField.Controls.Add(Me.flxDocOptFieldsAR)
        Me.pnlDocOptARField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDocOptARField.Location = New System.Drawing.Point(0, 0)
        Me.pnlDocOptARField.Name = "pnlDocOptARField"
        Me.pnlDocOptARField.Size = New System.Drawing.Size(839, 69)
        Me.pnlDocOptARField.TabIndex = 6
        '
        'flxDocOptFieldsAR
        '
        Me.flxDocOptFieldsAR.AllowDelete = true
        Me.flxDocOptFieldsAR.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsAR.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsAR.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsAR.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsAR.ColumnInfo = resources.GetString("flxDocOptFieldsAR.ColumnInfo")
        Me.flxDocOptFieldsAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsAR.ExtendLastCol = true
        Me.flxDocOptFieldsAR.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsAR.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsAR.Location = New System.Drawing.Point(0, 0)
        Me.flxDocOptFieldsAR.Name = "flxDocOptFieldsAR"
        Me.flxDocOptFieldsAR.Rows.Count = 1
        Me.flxDocOptFieldsAR.Rows.DefaultSize = 21
        Me.flxDocOptFieldsAR.Size = New System.Drawing.Size(839, 69)
        Me.flxDocOptFieldsAR.StyleInfo = resources.GetString("flxDocOptFieldsAR.StyleInfo")
        Me.flxDocOptFieldsAR.TabIndex = 0
        Me.flxDocOptFieldsAR.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'pnlDocOptFieldARList
        '
        Me.pnlDocOptFieldARList.Controls.Add(Me.flxDocOptFieldsARListMain)
        Me.pnlDocOptFieldARList.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDocOptFieldARList.Location = New System.Drawing.Point(0, 69)
        Me.pnlDocOptFieldARList.Name = "pnlDocOptFieldARList"
        Me.pnlDocOptFieldARList.Size = New System.Drawing.Size(839, 100)
        Me.pnlDocOptFieldARList.TabIndex = 5
        Me.pnlDocOptFieldARList.Visible = false
        '
        'flxDocOptFieldsARListMain
        '
        Me.flxDocOptFieldsARListMain.AllowDelete = true
        Me.flxDocOptFieldsARListMain.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsARListMain.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsARListMain.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsARListMain.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsARListMain.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:"&Global.Microsoft.VisualBasic.ChrW(34)&"Drop-down Item"&Global.Microsoft.VisualBasic.ChrW(34)&";AllowDragging:False;AllowEditing:False;"& _ 
    "Style:"&Global.Microsoft.VisualBasic.ChrW(34)&"DataType:System.String;TextAlign:LeftCenter;"&Global.Microsoft.VisualBasic.ChrW(34)&";}"&Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxDocOptFieldsARListMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsARListMain.ExtendLastCol = true
        Me.flxDocOptFieldsARListMain.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsARListMain.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsARListMain.Location = New System.Drawing.Point(0, 0)
        Me.flxDocOptFieldsARListMain.Name = "flxDocOptFieldsARListMain"
        Me.flxDocOptFieldsARListMain.Rows.Count = 1
        Me.flxDocOptFieldsARListMain.Rows.DefaultSize = 21
        Me.flxDocOptFieldsARListMain.Size = New System.Drawing.Size(839, 100)
        Me.flxDocOptFieldsARListMain.StyleInfo = resources.GetString("flxDocOptFieldsARListMain.StyleInfo")
        Me.flxDocOptFieldsARListMain.TabIndex = 0
        Me.flxDocOptFieldsARListMain.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'pnlAROptFieldsHeader
        '
        Me.pnlAROptFieldsHeader.Controls.Add(Me.gpxDocOptFieldEditAR)
        Me.pnlAROptFieldsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAROptFieldsHeader.Location = New System.Drawing.Point(3, 28)
        Me.pnlAROptFieldsHeader.Name = "pnlAROptFieldsHeader"
        Me.pnlAROptFieldsHeader.Size = New System.Drawing.Size(839, 230)
        Me.pnlAROptFieldsHeader.TabIndex = 5
        Me.pnlAROptFieldsHeader.Visible = false
        '
        'gpxDocOptFieldEditAR
        '
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.pnlDocOptARLines)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.lblDocOptARIndex)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.gpxDocOptARFieldType)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.chkDocOptARMandatory)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.lblMandatoryAR)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.cboDocOptARField)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.txtDocOptARHeading)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.lblFieldNumberAR)
        Me.gpxDocOptFieldEditAR.Controls.Add(Me.lblHeadingAR)
        Me.gpxDocOptFieldEditAR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gpxDocOptFieldEditAR.Location = New System.Drawing.Point(0, 0)
        Me.gpxDocOptFieldEditAR.Name = "gpxDocOptFieldEditAR"
        Me.gpxDocOptFieldEditAR.Size = New System.Drawing.Size(839, 230)
        Me.gpxDocOptFieldEditAR.TabIndex = 0
        Me.gpxDocOptFieldEditAR.TabStop = false
        '
        'pnlDocOptARLines
        '
        Me.pnlDocOptARLines.Controls.Add(Me.flxDocOptFieldsARList)
        Me.pnlDocOptARLines.Controls.Add(Me.gpxDocOptARListEdit)
        Me.pnlDocOptARLines.Controls.Add(Me.tsDocOptLinesReceivablesList)
        Me.pnlDocOptARLines.Location = New System.Drawing.Point(6, 105)
        Me.pnlDocOptARLines.Name = "pnlDocOptARLines"
        Me.pnlDocOptARLines.Size = New System.Drawing.Size(735, 166)
        Me.pnlDocOptARLines.TabIndex = 40
        Me.pnlDocOptARLines.Visible = false
        '
        'flxDocOptFieldsARList
        '
        Me.flxDocOptFieldsARList.AllowDelete = true
        Me.flxDocOptFieldsARList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxDocOptFieldsARList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxDocOptFieldsARList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxDocOptFieldsARList.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxDocOptFieldsARList.ColumnInfo = "1,0,0,0,0,105,Columns:0{Width:150;Caption:"&Global.Microsoft.VisualBasic.ChrW(34)&"Drop-down Item"&Global.Microsoft.VisualBasic.ChrW(34)&";AllowDragging:False;AllowEditing:False;"& _ 
    "Style:"&Global.Microsoft.VisualBasic.ChrW(34)&"DataType:System.String;TextAlign:LeftCenter;"&Global.Microsoft.VisualBasic.ChrW(34)&";}"&Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxDocOptFieldsARList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDocOptFieldsARList.ExtendLastCol = true
        Me.flxDocOptFieldsARList.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxDocOptFieldsARList.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxDocOptFieldsARList.Location = New System.Drawing.Point(0, 77)
        Me.flxDocOptFieldsARList.Name = "flxDocOptFieldsARList"
        Me.flxDocOptFieldsARList.Rows.Count = 1
        Me.flxDocOptFieldsARList.Rows.DefaultSize = 21
        Me.flxDocOptFieldsARList.Size = New System.Drawing.Size(735, 89)
        Me.flxDocOptFieldsARList.StyleInfo = resources.GetString("flxDocOptFieldsARList.StyleInfo")
        Me.flxDocOptFieldsARList.TabIndex = 2
    End Sub
End Class
End Namespace
