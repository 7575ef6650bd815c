Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Me.chkProj11.UseVisualStyleBackColor = True
        '
        'chkProj10
        '
        Me.chkProj10.AutoSize = True
        Me.chkProj10.Enabled = False
        Me.chkProj10.Location = New System.Drawing.Point(760, 48)
        Me.chkProj10.Name = "chkProj10"
        Me.chkProj10.Size = New System.Drawing.Size(82, 17)
        Me.chkProj10.TabIndex = 29
        Me.chkProj10.Text = "Mandatory"
        Me.chkProj10.UseVisualStyleBackColor = True
        '
        'chkProj9
        '
        Me.chkProj9.AutoSize = True
        Me.chkProj9.Enabled = False
        Me.chkProj9.Location = New System.Drawing.Point(760, 22)
        Me.chkProj9.Name = "chkProj9"
        Me.chkProj9.Size = New System.Drawing.Size(82, 17)
        Me.chkProj9.TabIndex = 26
        Me.chkProj9.Text = "Mandatory"
        Me.chkProj9.UseVisualStyleBackColor = True
        '
        'chkProj8
        '
        Me.chkProj8.AutoSize = True
        Me.chkProj8.Enabled = False
        Me.chkProj8.Location = New System.Drawing.Point(456, 100)
        Me.chkProj8.Name = "chkProj8"
        Me.chkProj8.Size = New System.Drawing.Size(82, 17)
        Me.chkProj8.TabIndex = 23
        Me.chkProj8.Text = "Mandatory"
        Me.chkProj8.UseVisualStyleBackColor = True
        '
        'chkProj7
        '
        Me.chkProj7.AutoSize = True
        Me.chkProj7.Enabled = False
        Me.chkProj7.Location = New System.Drawing.Point(456, 74)
        Me.chkProj7.Name = "chkProj7"
        Me.chkProj7.Size = New System.Drawing.Size(82, 17)
        Me.chkProj7.TabIndex = 20
        Me.chkProj7.Text = "Mandatory"
        Me.chkProj7.UseVisualStyleBackColor = True
        '
        'chkProj6
        '
        Me.chkProj6.AutoSize = True
        Me.chkProj6.Enabled = False
        Me.chkProj6.Location = New System.Drawing.Point(456, 48)
        Me.chkProj6.Name = "chkProj6"
        Me.chkProj6.Size = New System.Drawing.Size(82, 17)
        Me.chkProj6.TabIndex = 17
        Me.chkProj6.Text = "Mandatory"
        Me.chkProj6.UseVisualStyleBackColor = True
        '
        'chkProj5
        '
        Me.chkProj5.AutoSize = True
        Me.chkProj5.Enabled = False
        Me.chkProj5.Location = New System.Drawing.Point(456, 22)
        Me.chkProj5.Name = "chkProj5"
        Me.chkProj5.Size = New System.Drawing.Size(82, 17)
        Me.chkProj5.TabIndex = 14
        Me.chkProj5.Text = "Mandatory"
        Me.chkProj5.UseVisualStyleBackColor = True
        '
        'chkProj4
        '
        Me.chkProj4.AutoSize = True
        Me.chkProj4.Enabled = False
        Me.chkProj4.Location = New System.Drawing.Point(163, 100)
        Me.chkProj4.Name = "chkProj4"
        Me.chkProj4.Size = New System.Drawing.Size(82, 17)
        Me.chkProj4.TabIndex = 11
        Me.chkProj4.Text = "Mandatory"
        Me.chkProj4.UseVisualStyleBackColor = True
        '
        'chkProj3
        '
        Me.chkProj3.AutoSize = True
        Me.chkProj3.Enabled = False
        Me.chkProj3.Location = New System.Drawing.Point(163, 74)
        Me.chkProj3.Name = "chkProj3"
        Me.chkProj3.Size = New System.Drawing.Size(82, 17)
        Me.chkProj3.TabIndex = 8
        Me.chkProj3.Text = "Mandatory"
        Me.chkProj3.UseVisualStyleBackColor = True
        '
        'chkProj2
        '
        Me.chkProj2.AutoSize = True
        Me.chkProj2.Enabled = False
        Me.chkProj2.Location = New System.Drawing.Point(163, 48)
        Me.chkProj2.Name = "chkProj2"
        Me.chkProj2.Size = New System.Drawing.Size(82, 17)
        Me.chkProj2.TabIndex = 5
        Me.chkProj2.Text = "Mandatory"
        Me.chkProj2.UseVisualStyleBackColor = True
        '
        'chkProj1
        '
        Me.chkProj1.AutoSize = True
        Me.chkProj1.Enabled = False
        Me.chkProj1.Location = New System.Drawing.Point(163, 22)
        Me.chkProj1.Name = "chkProj1"
        Me.chkProj1.Size = New System.Drawing.Size(82, 17)
        Me.chkProj1.TabIndex = 2
        Me.chkProj1.Text = "Mandatory"
        Me.chkProj1.UseVisualStyleBackColor = True
        '
        'txtProj12
        '
        Me.txtProj12.Location = New System.Drawing.Point(654, 98)
        Me.txtProj12.MaxLength = 20
        Me.txtProj12.Name = "txtProj12"
        Me.txtProj12.Size = New System.Drawing.Size(100, 22)
        Me.txtProj12.TabIndex = 34
        '
        'txtProj7
        '
        Me.txtProj7.Location = New System.Drawing.Point(350, 72)
        Me.txtProj7.MaxLength = 20
        Me.txtProj7.Name = "txtProj7"
        Me.txtProj7.Size = New System.Drawing.Size(100, 22)
        Me.txtProj7.TabIndex = 19
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(603, 101)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(50, 13)
        Me.Label166.TabIndex = 33
        Me.Label166.Text = "Field 12:"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(299, 75)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(44, 13)
        Me.Label167.TabIndex = 18
        Me.Label167.Text = "Field 7:"
        '
        'txtProj11
        '
        Me.txtProj11.Location = New System.Drawing.Point(654, 72)
        Me.txtProj11.MaxLength = 20
        Me.txtProj11.Name = "txtProj11"
        Me.txtProj11.Size = New System.Drawing.Size(100, 22)
        Me.txtProj11.TabIndex = 31
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(299, 101)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(44, 13)
        Me.Label168.TabIndex = 21
        Me.Label168.Text = "Field 8:"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(603, 75)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(50, 13)
        Me.Label169.TabIndex = 30
        Me.Label169.Text = "Field 11:"
        '
        'txtProj8
        '
        Me.txtProj8.Location = New System.Drawing.Point(350, 98)
        Me.txtProj8.MaxLength = 20
        Me.txtProj8.Name = "txtProj8"
        Me.txtProj8.Size = New System.Drawing.Size(100, 22)
        Me.txtProj8.TabIndex = 22
        '
        'txtProj10
        '
        Me.txtProj10.Location = New System.Drawing.Point(654, 46)
        Me.txtProj10.MaxLength = 20
        Me.txtProj10.Name = "txtProj10"
        Me.txtProj10.Size = New System.Drawing.Size(100, 22)
        Me.txtProj10.TabIndex = 28
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(603, 23)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(44, 13)
        Me.Label170.TabIndex = 24
        Me.Label170.Text = "Field 9:"
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(603, 49)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(50, 13)
        Me.Label171.TabIndex = 27
        Me.Label171.Text = "Field 10:"
        '
        'txtProj9
        '
        Me.txtProj9.Location = New System.Drawing.Point(654, 20)
        Me.txtProj9.MaxLength = 20
        Me.txtProj9.Name = "txtProj9"
        Me.txtProj9.Size = New System.Drawing.Size(100, 22)
        Me.txtProj9.TabIndex = 25
        '
        'txtProj6
        '
        Me.txtProj6.Location = New System.Drawing.Point(350, 46)
        Me.txtProj6.MaxLength = 20
        Me.txtProj6.Name = "txtProj6"
        Me.txtProj6.Size = New System.Drawing.Size(100, 22)
        Me.txtProj6.TabIndex = 16
        '
        'txtProj1
        '
        Me.txtProj1.Location = New System.Drawing.Point(57, 20)
        Me.txtProj1.MaxLength = 20
        Me.txtProj1.Name = "txtProj1"
        Me.txtProj1.Size = New System.Drawing.Size(100, 22)
        Me.txtProj1.TabIndex = 1
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(299, 49)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(44, 13)
        Me.Label172.TabIndex = 15
        Me.Label172.Text = "Field 6:"
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(6, 23)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(44, 13)
        Me.Label173.TabIndex = 0
        Me.Label173.Text = "Field 1:"
        '
        'txtProj5
        '
        Me.txtProj5.Location = New System.Drawing.Point(350, 20)
        Me.txtProj5.MaxLength = 20
        Me.txtProj5.Name = "txtProj5"
        Me.txtProj5.Size = New System.Drawing.Size(100, 22)
        Me.txtProj5.TabIndex = 13
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(6, 49)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(44, 13)
        Me.Label174.TabIndex = 3
        Me.Label174.Text = "Field 2:"
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(299, 23)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(44, 13)
        Me.Label175.TabIndex = 12
        Me.Label175.Text = "Field 5:"
        '
        'txtProj2
        '
        Me.txtProj2.Location = New System.Drawing.Point(57, 46)
        Me.txtProj2.MaxLength = 20
        Me.txtProj2.Name = "txtProj2"
        Me.txtProj2.Size = New System.Drawing.Size(100, 22)
        Me.txtProj2.TabIndex = 4
        '
        'txtProj4
        '
        Me.txtProj4.Location = New System.Drawing.Point(57, 98)
        Me.txtProj4.MaxLength = 20
        Me.txtProj4.Name = "txtProj4"
        Me.txtProj4.Size = New System.Drawing.Size(100, 22)
        Me.txtProj4.TabIndex = 10
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(6, 75)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(44, 13)
        Me.Label176.TabIndex = 6
        Me.Label176.Text = "Field 3:"
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(6, 101)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(44, 13)
        Me.Label177.TabIndex = 9
        Me.Label177.Text = "Field 4:"
        '
        'txtProj3
        '
        Me.txtProj3.Location = New System.Drawing.Point(57, 72)
        Me.txtProj3.MaxLength = 20
        Me.txtProj3.Name = "txtProj3"
        Me.txtProj3.Size = New System.Drawing.Size(100, 22)
        Me.txtProj3.TabIndex = 7
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.chkInv6)
        Me.GroupBox12.Controls.Add(Me.chkInv5)
        Me.GroupBox12.Controls.Add(Me.chkInv4)
        Me.GroupBox12.Controls.Add(Me.chkInv3)
        Me.GroupBox12.Controls.Add(Me.chkInv2)
        Me.GroupBox12.Controls.Add(Me.chkInv1)
        Me.GroupBox12.Controls.Add(Me.txtInv6)
        Me.GroupBox12.Controls.Add(Me.txtInv1)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.Label55)
        Me.GroupBox12.Controls.Add(Me.txtInv5)
        Me.GroupBox12.Controls.Add(Me.Label56)
        Me.GroupBox12.Controls.Add(Me.Label57)
        Me.GroupBox12.Controls.Add(Me.txtInv2)
        Me.GroupBox12.Controls.Add(Me.txtInv4)
        Me.GroupBox12.Controls.Add(Me.Label58)
        Me.GroupBox12.Controls.Add(Me.Label59)
        Me.GroupBox12.Controls.Add(Me.txtInv3)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 90)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(853, 76)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Inventory && Services Field Names:"
        '
        'chkInv6
        '
        Me.chkInv6.AutoSize = True
        Me.chkInv6.Enabled = False
        Me.chkInv6.Location = New System.Drawing.Point(760, 48)
        Me.chkInv6.Name = "chkInv6"
        Me.chkInv6.Size = New System.Drawing.Size(82, 17)
        Me.chkInv6.TabIndex = 17
        Me.chkInv6.Text = "Mandatory"
        Me.chkInv6.UseVisualStyleBackColor = True
        '
        'chkInv5
        '
        Me.chkInv5.AutoSize = True
        Me.chkInv5.Enabled = False
        Me.chkInv5.Location = New System.Drawing.Point(760, 22)
        Me.chkInv5.Name = "chkInv5"
        Me.chkInv5.Size = New System.Drawing.Size(82, 17)
        Me.chkInv5.TabIndex = 14
        Me.chkInv5.Text = "Mandatory"
        Me.chkInv5.UseVisualStyleBackColor = True
        '
        'chkInv4
        '
        Me.chkInv4.AutoSize = True
        Me.chkInv4.Enabled = False
        Me.chkInv4.Location = New System.Drawing.Point(456, 48)
        Me.chkInv4.Name = "chkInv4"
        Me.chkInv4.Size = New System.Drawing.Size(82, 17)
        Me.chkInv4.TabIndex = 11
        Me.chkInv4.Text = "Mandatory"
        Me.chkInv4.UseVisualStyleBackColor = True
        '
        'chkInv3
        '
        Me.chkInv3.AutoSize = True
        Me.chkInv3.Enabled = False
        Me.chkInv3.Location = New System.Drawing.Point(456, 22)
        Me.chkInv3.Name = "chkInv3"
        Me.chkInv3.Size = New System.Drawing.Size(82, 17)
        Me.chkInv3.TabIndex = 8
        Me.chkInv3.Text = "Mandatory"
        Me.chkInv3.UseVisualStyleBackColor = True
        '
        'chkInv2
        '
        Me.chkInv2.AutoSize = True
        Me.chkInv2.Enabled = False
        Me.chkInv2.Location = New System.Drawing.Point(163, 48)
        Me.chkInv2.Name = "chkInv2"
        Me.chkInv2.Size = New System.Drawing.Size(82, 17)
        Me.chkInv2.TabIndex = 5
        Me.chkInv2.Text = "Mandatory"
        Me.chkInv2.UseVisualStyleBackColor = True
        '
        'chkInv1
        '
        Me.chkInv1.AutoSize = True
        Me.chkInv1.Enabled = False
        Me.chkInv1.Location = New System.Drawing.Point(163, 22)
        Me.chkInv1.Name = "chkInv1"
        Me.chkInv1.Size = New System.Drawing.Size(82, 17)
        Me.chkInv1.TabIndex = 2
        Me.chkInv1.Text = "Mandatory"
        Me.chkInv1.UseVisualStyleBackColor = True
        '
        'txtInv6
        '
        Me.txtInv6.Location = New System.Drawing.Point(654, 46)
        Me.txtInv6.MaxLength = 20
        Me.txtInv6.Name = "txtInv6"
        Me.txtInv6.Size = New System.Drawing.Size(100, 22)
        Me.txtInv6.TabIndex = 16
        '
        'txtInv1
        '
        Me.txtInv1.Location = New System.Drawing.Point(57, 20)
        Me.txtInv1.MaxLength = 20
        Me.txtInv1.Name = "txtInv1"
        Me.txtInv1.Size = New System.Drawing.Size(100, 22)
        Me.txtInv1.TabIndex = 1
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(603, 49)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(44, 13)
        Me.Label54.TabIndex = 15
        Me.Label54.Text = "Field 6:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(6, 23)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 13)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "Field 1:"
        '
        'txtInv5
        '
        Me.txtInv5.Location = New System.Drawing.Point(654, 20)
        Me.txtInv5.MaxLength = 20
        Me.txtInv5.Name = "txtInv5"
        Me.txtInv5.Size = New System.Drawing.Size(100, 22)
        Me.txtInv5.TabIndex = 13
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(6, 49)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(44, 13)
        Me.Label56.TabIndex = 3
        Me.Label56.Text = "Field 2:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(603, 23)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(44, 13)
        Me.Label57.TabIndex = 12
        Me.Label57.Text = "Field 5:"
        '
        'txtInv2
        '
        Me.txtInv2.Location = New System.Drawing.Point(57, 46)
        Me.txtInv2.MaxLength = 20
        Me.txtInv2.Name = "txtInv2"
        Me.txtInv2.Size = New System.Drawing.Size(100, 22)
        Me.txtInv2.TabIndex = 4
        '
        'txtInv4
        '
        Me.txtInv4.Location = New System.Drawing.Point(350, 46)
        Me.txtInv4.MaxLength = 20
        Me.txtInv4.Name = "txtInv4"
        Me.txtInv4.Size = New System.Drawing.Size(100, 22)
        Me.txtInv4.TabIndex = 10
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(299, 23)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(44, 13)
        Me.Label58.TabIndex = 6
        Me.Label58.Text = "Field 3:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(299, 49)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(44, 13)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "Field 4:"
        '
        'txtInv3
        '
        Me.txtInv3.Location = New System.Drawing.Point(350, 20)
        Me.txtInv3.MaxLength = 20
        Me.txtInv3.Name = "txtInv3"
        Me.txtInv3.Size = New System.Drawing.Size(100, 22)
        Me.txtInv3.TabIndex = 7
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkGL6)
        Me.GroupBox9.Controls.Add(Me.chkGL5)
        Me.GroupBox9.Controls.Add(Me.chkGL4)
        Me.GroupBox9.Controls.Add(Me.chkGL3)
        Me.GroupBox9.Controls.Add(Me.chkGL2)
        Me.GroupBox9.Controls.Add(Me.chkGL1)
        Me.GroupBox9.Controls.Add(Me.txtGL6)
        Me.GroupBox9.Controls.Add(Me.txtGL1)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.txtGL5)
        Me.GroupBox9.Controls.Add(Me.Label37)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.txtGL2)
        Me.GroupBox9.Controls.Add(Me.txtGL4)
        Me.GroupBox9.Controls.Add(Me.Label38)
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.txtGL3)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(853, 76)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "General Ledger Field Names:"
        '
        'chkGL6
        '
        Me.chkGL6.AutoSize = True
        Me.chkGL6.Enabled = False
        Me.chkGL6.Location = New System.Drawing.Point(760, 49)
        Me.chkGL6.Name = "chkGL6"
        Me.chkGL6.Size = New System.Drawing.Size(82, 17)
        Me.chkGL6.TabIndex = 17
        Me.chkGL6.Text = "Mandatory"
        Me.chkGL6.UseVisualStyleBackColor = True
        '
        'chkGL5
        '
        Me.chkGL5.AutoSize = True
        Me.chkGL5.Enabled = False
        Me.chkGL5.Location = New System.Drawing.Point(760, 24)
        Me.chkGL5.Name = "chkGL5"
        Me.chkGL5.Size = New System.Drawing.Size(82, 17)
        Me.chkGL5.TabIndex = 14
        Me.chkGL5.Text = "Mandatory"
        Me.chkGL5.UseVisualStyleBackColor = True
        '
        'chkGL4
        '
        Me.chkGL4.AutoSize = True
        Me.chkGL4.Enabled = False
        Me.chkGL4.Location = New System.Drawing.Point(456, 49)
        Me.chkGL4.Name = "chkGL4"
        Me.chkGL4.Size = New System.Drawing.Size(82, 17)
        Me.chkGL4.TabIndex = 11
        Me.chkGL4.Text = "Mandatory"
        Me.chkGL4.UseVisualStyleBackColor = True
        '
        'chkGL3
        '
        Me.chkGL3.AutoSize = True
        Me.chkGL3.Enabled = False
        Me.chkGL3.Location = New System.Drawing.Point(456, 23)
        Me.chkGL3.Name = "chkGL3"
        Me.chkGL3.Size = New System.Drawing.Size(82, 17)
        Me.chkGL3.TabIndex = 8
        Me.chkGL3.Text = "Mandatory"
        Me.chkGL3.UseVisualStyleBackColor = True
        '
        'chkGL2
        '
        Me.chkGL2.AutoSize = True
        Me.chkGL2.Enabled = False
        Me.chkGL2.Location = New System.Drawing.Point(163, 49)
        Me.chkGL2.Name = "chkGL2"
        Me.chkGL2.Size = New System.Drawing.Size(82, 17)
        Me.chkGL2.TabIndex = 5
        Me.chkGL2.Text = "Mandatory"
        Me.chkGL2.UseVisualStyleBackColor = True
        '
        'chkGL1
        '
        Me.chkGL1.AutoSize = True
        Me.chkGL1.Enabled = False
        Me.chkGL1.Location = New System.Drawing.Point(163, 23)
        Me.chkGL1.Name = "chkGL1"
        Me.chkGL1.Size = New System.Drawing.Size(82, 17)
        Me.chkGL1.TabIndex = 2
        Me.chkGL1.Text = "Mandatory"
        Me.chkGL1.UseVisualStyleBackColor = True
        '
        'txtGL6
        '
        Me.txtGL6.Location = New System.Drawing.Point(654, 47)
        Me.txtGL6.MaxLength = 20
        Me.txtGL6.Name = "txtGL6"
        Me.txtGL6.Size = New System.Drawing.Size(100, 22)
        Me.txtGL6.TabIndex = 16
        '
        'txtGL1
        '
        Me.txtGL1.Location = New System.Drawing.Point(57, 21)
        Me.txtGL1.MaxLength = 20
        Me.txtGL1.Name = "txtGL1"
        Me.txtGL1.Size = New System.Drawing.Size(100, 22)
        Me.txtGL1.TabIndex = 1
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(603, 50)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 13)
        Me.Label41.TabIndex = 15
        Me.Label41.Text = "Field 6:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(44, 13)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Field 1:"
        '
        'txtGL5
        '
        Me.txtGL5.Location = New System.Drawing.Point(654, 21)
        Me.txtGL5.MaxLength = 20
        Me.txtGL5.Name = "txtGL5"
        Me.txtGL5.Size = New System.Drawing.Size(100, 22)
        Me.txtGL5.TabIndex = 13
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 50)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 13)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Field 2:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(603, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(44, 13)
        Me.Label40.TabIndex = 12
        Me.Label40.Text = "Field 5:"
        '
        'txtGL2
        '
        Me.txtGL2.Location = New System.Drawing.Point(57, 47)
        Me.txtGL2.MaxLength = 20
        Me.txtGL2.Name = "txtGL2"
        Me.txtGL2.Size = New System.Drawing.Size(100, 22)
        Me.txtGL2.TabIndex = 4
        '
        'txtGL4
        '
        Me.txtGL4.Location = New System.Drawing.Point(350, 47)
        Me.txtGL4.MaxLength = 20
        Me.txtGL4.Name = "txtGL4"
        Me.txtGL4.Size = New System.Drawing.Size(100, 22)
        Me.txtGL4.TabIndex = 10
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(299, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 13)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "Field 3:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(299, 50)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(44, 13)
        Me.Label39.TabIndex = 9
        Me.Label39.Text = "Field 4:"
        '
        'txtGL3
        '
        Me.txtGL3.Location = New System.Drawing.Point(350, 21)
        Me.txtGL3.MaxLength = 20
        Me.txtGL3.Name = "txtGL3"
        Me.txtGL3.Size = New System.Drawing.Size(100, 22)
        Me.txtGL3.TabIndex = 7
        '
        'tpgOptionalA
        '
        Me.tpgOptionalA.Controls.Add(Me.GroupBox11)
        Me.tpgOptionalA.Controls.Add(Me.GroupBox10)
        Me.tpgOptionalA.Location = New System.Drawing.Point(4, 40)
        Me.tpgOptionalA.Name = "tpgOptionalA"
        Me.tpgOptionalA.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgOptionalA.Size = New System.Drawing.Size(912, 590)
        Me.tpgOptionalA.TabIndex = 15
        Me.tpgOptionalA.Text = "Optional (AP / AR)"
        Me.tpgOptionalA.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkRec18)
        Me.GroupBox11.Controls.Add(Me.chkRec17)
        Me.GroupBox11.Controls.Add(Me.txtRec18)
        Me.GroupBox11.Controls.Add(Me.Label291)
        Me.GroupBox11.Controls.Add(Me.txtRec17)
        Me.GroupBox11.Controls.Add(Me.Label292)
        Me.GroupBox11.Controls.Add(Me.chkRec16)
        Me.GroupBox11.Controls.Add(Me.chkRec15)
        Me.GroupBox11.Controls.Add(Me.chkRec14)
        Me.GroupBox11.Controls.Add(Me.chkRec13)
        Me.GroupBox11.Controls.Add(Me.txtRec16)
        Me.GroupBox11.Controls.Add(Me.Label293)
        Me.GroupBox11.Controls.Add(Me.txtRec15)
        Me.GroupBox11.Controls.Add(Me.Label294)
        Me.GroupBox11.Controls.Add(Me.txtRec14)
        Me.GroupBox11.Controls.Add(Me.Label295)
        Me.GroupBox11.Controls.Add(Me.Label296)
        Me.GroupBox11.Controls.Add(Me.txtRec13)
        Me.GroupBox11.Controls.Add(Me.chkRec12)
        Me.GroupBox11.Controls.Add(Me.chkRec11)
        Me.GroupBox11.Controls.Add(Me.chkRec10)
        Me.GroupBox11.Controls.Add(Me.chkRec9)
        Me.GroupBox11.Controls.Add(Me.chkRec8)
        Me.GroupBox11.Controls.Add(Me.chkRec7)
        Me.GroupBox11.Controls.Add(Me.chkRec6)
        Me.GroupBox11.Controls.Add(Me.chkRec5)
        Me.GroupBox11.Controls.Add(Me.chkRec4)
        Me.GroupBox11.Controls.Add(Me.chkRec3)
        Me.GroupBox11.Controls.Add(Me.chkRec2)
        Me.GroupBox11.Controls.Add(Me.chkRec1)
        Me.GroupBox11.Controls.Add(Me.txtRec12)
        Me.GroupBox11.Controls.Add(Me.txtRec7)
        Me.GroupBox11.Controls.Add(Me.Label126)
        Me.GroupBox11.Controls.Add(Me.Label127)
        Me.GroupBox11.Controls.Add(Me.txtRec11)
        Me.GroupBox11.Controls.Add(Me.Label128)
        Me.GroupBox11.Controls.Add(Me.Label129)
        Me.GroupBox11.Controls.Add(Me.txtRec8)
        Me.GroupBox11.Controls.Add(Me.txtRec10)
        Me.GroupBox11.Controls.Add(Me.Label130)
        Me.GroupBox11.Controls.Add(Me.Label131)
        Me.GroupBox11.Controls.Add(Me.txtRec9)
        Me.GroupBox11.Controls.Add(Me.txtRec6)
        Me.GroupBox11.Controls.Add(Me.txtRec1)
        Me.GroupBox11.Controls.Add(Me.Label48)
        Me.GroupBox11.Controls.Add(Me.Label49)
        Me.GroupBox11.Controls.Add(Me.txtRec5)
        Me.GroupBox11.Controls.Add(Me.Label50)
        Me.GroupBox11.Controls.Add(Me.Label51)
        Me.GroupBox11.Controls.Add(Me.txtRec2)
        Me.GroupBox11.Controls.Add(Me.txtRec4)
        Me.GroupBox11.Controls.Add(Me.Label52)
        Me.GroupBox11.Controls.Add(Me.Label53)
        Me.GroupBox11.Controls.Add(Me.txtRec3)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 148)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(853, 183)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Receivables Field Names:"
        '
        'chkRec18
        '
        Me.chkRec18.AutoSize = True
        Me.chkRec18.Enabled = False
        Me.chkRec18.Location = New System.Drawing.Point(756, 151)
        Me.chkRec18.Name = "chkRec18"
        Me.chkRec18.Size = New System.Drawing.Size(82, 17)
        Me.chkRec18.TabIndex = 53
        Me.chkRec18.Text = "Mandatory"
        Me.chkRec18.UseVisualStyleBackColor = True
        '
        'chkRec17
        '
        Me.chkRec17.AutoSize = True
        Me.chkRec17.Enabled = False
        Me.chkRec17.Location = New System.Drawing.Point(756, 125)
        Me.chkRec17.Name = "chkRec17"
        Me.chkRec17.Size = New System.Drawing.Size(82, 17)
        Me.chkRec17.TabIndex = 50
        Me.chkRec17.Text = "Mandatory"
        Me.chkRec17.UseVisualStyleBackColor = True
        '
        'txtRec18
        '
        Me.txtRec18.Location = New System.Drawing.Point(650, 149)
        Me.txtRec18.MaxLength = 20
        Me.txtRec18.Name = "txtRec18"
        Me.txtRec18.Size = New System.Drawing.Size(100, 22)
        Me.txtRec18.TabIndex = 52
        '
        'Label291
        '
        Me.Label291.AutoSize = True
        Me.Label291.Location = New System.Drawing.Point(599, 152)
        Me.Label291.Name = "Label291"
        Me.Label291.Size = New System.Drawing.Size(50, 13)
        Me.Label291.TabIndex = 51
        Me.Label291.Text = "Field 18:"
        '
        'txtRec17
        '
        Me.txtRec17.Location = New System.Drawing.Point(650, 123)
        Me.txtRec17.MaxLength = 20
        Me.txtRec17.Name = "txtRec17"
        Me.txtRec17.Size = New System.Drawing.Size(100, 22)
        Me.txtRec17.TabIndex = 49
        '
        'Label292
        '
        Me.Label292.AutoSize = True
        Me.Label292.Location = New System.Drawing.Point(599, 126)
        Me.Label292.Name = "Label292"
        Me.Label292.Size = New System.Drawing.Size(50, 13)
        Me.Label292.TabIndex = 48
        Me.Label292.Text = "Field 17:"
        '
        'chkRec16
        '
        Me.chkRec16.AutoSize = True
        Me.chkRec16.Enabled = False
        Me.chkRec16.Location = New System.Drawing.Point(756, 99)
        Me.chkRec16.Name = "chkRec16"
        Me.chkRec16.Size = New System.Drawing.Size(82, 17)
        Me.chkRec16.TabIndex = 47
        Me.chkRec16.Text = "Mandatory"
        Me.chkRec16.UseVisualStyleBackColor = True
        '
        'chkRec15
        '
        Me.chkRec15.AutoSize = True
        Me.chkRec15.Enabled = False
        Me.chkRec15.Location = New System.Drawing.Point(756, 73)
        Me.chkRec15.Name = "chkRec15"
        Me.chkRec15.Size = New System.Drawing.Size(82, 17)
        Me.chkRec15.TabIndex = 44
        Me.chkRec15.Text = "Mandatory"
        Me.chkRec15.UseVisualStyleBackColor = True
        '
        'chkRec14
        '
        Me.chkRec14.AutoSize = True
        Me.chkRec14.Enabled = False
        Me.chkRec14.Location = New System.Drawing.Point(756, 47)
        Me.chkRec14.Name = "chkRec14"
        Me.chkRec14.Size = New System.Drawing.Size(82, 17)
        Me.chkRec14.TabIndex = 41
        Me.chkRec14.Text = "Mandatory"
        Me.chkRec14.UseVisualStyleBackColor = True
        '
        'chkRec13
        '
        Me.chkRec13.AutoSize = True
        Me.chkRec13.Enabled = False
        Me.chkRec13.Location = New System.Drawing.Point(756, 21)
        Me.chkRec13.Name = "chkRec13"
        Me.chkRec13.Size = New System.Drawing.Size(82, 17)
        Me.chkRec13.TabIndex = 38
        Me.chkRec13.Text = "Mandatory"
        Me.chkRec13.UseVisualStyleBackColor = True
        '
        'txtRec16
        '
        Me.txtRec16.Location = New System.Drawing.Point(650, 97)
        Me.txtRec16.MaxLength = 20
        Me.txtRec16.Name = "txtRec16"
        Me.txtRec16.Size = New System.Drawing.Size(100, 22)
        Me.txtRec16.TabIndex = 46
        '
        'Label293
        '
        Me.Label293.AutoSize = True
        Me.Label293.Location = New System.Drawing.Point(599, 100)
        Me.Label293.Name = "Label293"
        Me.Label293.Size = New System.Drawing.Size(50, 13)
        Me.Label293.TabIndex = 45
        Me.Label293.Text = "Field 16:"
        '
        'txtRec15
        '
        Me.txtRec15.Location = New System.Drawing.Point(650, 71)
        Me.txtRec15.MaxLength = 20
        Me.txtRec15.Name = "txtRec15"
        Me.txtRec15.Size = New System.Drawing.Size(100, 22)
        Me.txtRec15.TabIndex = 43
        '
        'Label294
        '
        Me.Label294.AutoSize = True
        Me.Label294.Location = New System.Drawing.Point(599, 74)
        Me.Label294.Name = "Label294"
        Me.Label294.Size = New System.Drawing.Size(50, 13)
        Me.Label294.TabIndex = 42
        Me.Label294.Text = "Field 15:"
        '
        'txtRec14
        '
        Me.txtRec14.Location = New System.Drawing.Point(650, 45)
        Me.txtRec14.MaxLength = 20
        Me.txtRec14.Name = "txtRec14"
        Me.txtRec14.Size = New System.Drawing.Size(100, 22)
        Me.txtRec14.TabIndex = 40
        '
        'Label295
        '
        Me.Label295.AutoSize = True
        Me.Label295.Location = New System.Drawing.Point(599, 22)
        Me.Label295.Name = "Label295"
        Me.Label295.Size = New System.Drawing.Size(50, 13)
        Me.Label295.TabIndex = 36
        Me.Label295.Text = "Field 13:"
        '
        'Label296
        '
        Me.Label296.AutoSize = True
        Me.Label296.Location = New System.Drawing.Point(599, 48)
        Me.Label296.Name = "Label296"
        Me.Label296.Size = New System.Drawing.Size(50, 13)
        Me.Label296.TabIndex = 39
        Me.Label296.Text = "Field 14:"
        '
        'txtRec13
        '
        Me.txtRec13.Location = New System.Drawing.Point(650, 19)
        Me.txtRec13.MaxLength = 20
        Me.txtRec13.Name = "txtRec13"
        Me.txtRec13.Size = New System.Drawing.Size(100, 22)
        Me.txtRec13.TabIndex = 37
        '
        'chkRec12
        '
        Me.chkRec12.AutoSize = True
        Me.chkRec12.Enabled = False
        Me.chkRec12.Location = New System.Drawing.Point(458, 151)
        Me.chkRec12.Name = "chkRec12"
        Me.chkRec12.Size = New System.Drawing.Size(82, 17)
        Me.chkRec12.TabIndex = 35
        Me.chkRec12.Text = "Mandatory"
        Me.chkRec12.UseVisualStyleBackColor = True
        '
        'chkRec11
        '
        Me.chkRec11.AutoSize = True
        Me.chkRec11.Enabled = False
        Me.chkRec11.Location = New System.Drawing.Point(458, 125)
        Me.chkRec11.Name = "chkRec11"
        Me.chkRec11.Size = New System.Drawing.Size(82, 17)
        Me.chkRec11.TabIndex = 32
        Me.chkRec11.Text = "Mandatory"
        Me.chkRec11.UseVisualStyleBackColor = True
        '
        'chkRec10
        '
        Me.chkRec10.AutoSize = True
        Me.chkRec10.Enabled = False
        Me.chkRec10.Location = New System.Drawing.Point(458, 99)
        Me.chkRec10.Name = "chkRec10"
        Me.chkRec10.Size = New System.Drawing.Size(82, 17)
        Me.chkRec10.TabIndex = 29
        Me.chkRec10.Text = "Mandatory"
        Me.chkRec10.UseVisualStyleBackColor = True
        '
        'chkRec9
        '
        Me.chkRec9.AutoSize = True
        Me.chkRec9.Enabled = False
        Me.chkRec9.Location = New System.Drawing.Point(458, 73)
        Me.chkRec9.Name = "chkRec9"
        Me.chkRec9.Size = New System.Drawing.Size(82, 17)
        Me.chkRec9.TabIndex = 26
        Me.chkRec9.Text = "Mandatory"
        Me.chkRec9.UseVisualStyleBackColor = True
        '
        'chkRec8
        '
        Me.chkRec8.AutoSize = True
        Me.chkRec8.Enabled = False
        Me.chkRec8.Location = New System.Drawing.Point(458, 47)
        Me.chkRec8.Name = "chkRec8"
        Me.chkRec8.Size = New System.Drawing.Size(82, 17)
        Me.chkRec8.TabIndex = 23
        Me.chkRec8.Text = "Mandatory"
        Me.chkRec8.UseVisualStyleBackColor = True
        '
        'chkRec7
        '
        Me.chkRec7.AutoSize = True
        Me.chkRec7.Enabled = False
        Me.chkRec7.Location = New System.Drawing.Point(458, 21)
        Me.chkRec7.Name = "chkRec7"
        Me.chkRec7.Size = New System.Drawing.Size(82, 17)
        Me.chkRec7.TabIndex = 20
        Me.chkRec7.Text = "Mandatory"
        Me.chkRec7.UseVisualStyleBackColor = True
        '
        'chkRec6
        '
        Me.chkRec6.AutoSize = True
        Me.chkRec6.Enabled = False
        Me.chkRec6.Location = New System.Drawing.Point(165, 151)
        Me.chkRec6.Name = "chkRec6"
        Me.chkRec6.Size = New System.Drawing.Size(82, 17)
        Me.chkRec6.TabIndex = 17
        Me.chkRec6.Text = "Mandatory"
        Me.chkRec6.UseVisualStyleBackColor = True
        '
        'chkRec5
        '
        Me.chkRec5.AutoSize = True
        Me.chkRec5.Enabled = False
        Me.chkRec5.Location = New System.Drawing.Point(165, 125)
        Me.chkRec5.Name = "chkRec5"
        Me.chkRec5.Size = New System.Drawing.Size(82, 17)
        Me.chkRec5.TabIndex = 14
        Me.chkRec5.Text = "Mandatory"
        Me.chkRec5.UseVisualStyleBackColor = True
        '
        'chkRec4
        '
        Me.chkRec4.AutoSize = True
        Me.chkRec4.Enabled = False
        Me.chkRec4.Location = New System.Drawing.Point(165, 99)
        Me.chkRec4.Name = "chkRec4"
        Me.chkRec4.Size = New System.Drawing.Size(82, 17)
        Me.chkRec4.TabIndex = 11
        Me.chkRec4.Text = "Mandatory"
        Me.chkRec4.UseVisualStyleBackColor = True
        '
        'chkRec3
        '
        Me.chkRec3.AutoSize = True
        Me.chkRec3.Enabled = False
        Me.chkRec3.Location = New System.Drawing.Point(165, 73)
        Me.chkRec3.Name = "chkRec3"
        Me.chkRec3.Size = New System.Drawing.Size(82, 17)
        Me.chkRec3.TabIndex = 8
        Me.chkRec3.Text = "Mandatory"
        Me.chkRec3.UseVisualStyleBackColor = True
        '
        'chkRec2
        '
        Me.chkRec2.AutoSize = True
        Me.chkRec2.Enabled = False
        Me.chkRec2.Location = New System.Drawing.Point(165, 47)
        Me.chkRec2.Name = "chkRec2"
        Me.chkRec2.Size = New System.Drawing.Size(82, 17)
        Me.chkRec2.TabIndex = 5
        Me.chkRec2.Text = "Mandatory"
        Me.chkRec2.UseVisualStyleBackColor = True
        '
        'chkRec1
        '
        Me.chkRec1.AutoSize = True
        Me.chkRec1.Enabled = False
        Me.chkRec1.Location = New System.Drawing.Point(165, 21)
        Me.chkRec1.Name = "chkRec1"
        Me.chkRec1.Size = New System.Drawing.Size(82, 17)
        Me.chkRec1.TabIndex = 2
        Me.chkRec1.Text = "Mandatory"
        Me.chkRec1.UseVisualStyleBackColor = True
        '
        'txtRec12
        '
        Me.txtRec12.Location = New System.Drawing.Point(352, 149)
        Me.txtRec12.MaxLength = 20
        Me.txtRec12.Name = "txtRec12"
        Me.txtRec12.Size = New System.Drawing.Size(100, 22)
        Me.txtRec12.TabIndex = 34
        '
        'txtRec7
        '
        Me.txtRec7.Location = New System.Drawing.Point(352, 19)
        Me.txtRec7.MaxLength = 20
        Me.txtRec7.Name = "txtRec7"
        Me.txtRec7.Size = New System.Drawing.Size(100, 22)
        Me.txtRec7.TabIndex = 19
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(301, 152)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(50, 13)
        Me.Label126.TabIndex = 33
        Me.Label126.Text = "Field 12:"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(301, 22)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(44, 13)
        Me.Label127.TabIndex = 18
        Me.Label127.Text = "Field 7:"
        '
        'txtRec11
        '
        Me.txtRec11.Location = New System.Drawing.Point(352, 123)
        Me.txtRec11.MaxLength = 20
        Me.txtRec11.Name = "txtRec11"
        Me.txtRec11.Size = New System.Drawing.Size(100, 22)
        Me.txtRec11.TabIndex = 31
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(301, 48)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(44, 13)
        Me.Label128.TabIndex = 21
        Me.Label128.Text = "Field 8:"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(301, 126)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(50, 13)
        Me.Label129.TabIndex = 30
        Me.Label129.Text = "Field 11:"
        '
        'txtRec8
        '
        Me.txtRec8.Location = New System.Drawing.Point(352, 45)
        Me.txtRec8.MaxLength = 20
        Me.txtRec8.Name = "txtRec8"
        Me.txtRec8.Size = New System.Drawing.Size(100, 22)
        Me.txtRec8.TabIndex = 22
        '
        'txtRec10
        '
        Me.txtRec10.Location = New System.Drawing.Point(352, 97)
        Me.txtRec10.MaxLength = 20
        Me.txtRec10.Name = "txtRec10"
        Me.txtRec10.Size = New System.Drawing.Size(100, 22)
        Me.txtRec10.TabIndex = 28
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(301, 74)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(44, 13)
        Me.Label130.TabIndex = 24
        Me.Label130.Text = "Field 9:"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(301, 100)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(50, 13)
        Me.Label131.TabIndex = 27
        Me.Label131.Text = "Field 10:"
        '
        'txtRec9
        '
        Me.txtRec9.Location = New System.Drawing.Point(352, 71)
        Me.txtRec9.MaxLength = 20
        Me.txtRec9.Name = "txtRec9"
        Me.txtRec9.Size = New System.Drawing.Size(100, 22)
        Me.txtRec9.TabIndex = 25
        '
        'txtRec6
        '
        Me.txtRec6.Location = New System.Drawing.Point(59, 149)
        Me.txtRec6.MaxLength = 20
        Me.txtRec6.Name = "txtRec6"
        Me.txtRec6.Size = New System.Drawing.Size(100, 22)
        Me.txtRec6.TabIndex = 16
        '
        'txtRec1
        '
        Me.txtRec1.Location = New System.Drawing.Point(59, 19)
        Me.txtRec1.MaxLength = 20
        Me.txtRec1.Name = "txtRec1"
        Me.txtRec1.Size = New System.Drawing.Size(100, 22)
        Me.txtRec1.TabIndex = 1
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(8, 152)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(44, 13)
        Me.Label48.TabIndex = 15
        Me.Label48.Text = "Field 6:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(8, 22)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(44, 13)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "Field 1:"
        '
        'txtRec5
        '
        Me.txtRec5.Location = New System.Drawing.Point(59, 123)
        Me.txtRec5.MaxLength = 20
        Me.txtRec5.Name = "txtRec5"
        Me.txtRec5.Size = New System.Drawing.Size(100, 22)
        Me.txtRec5.TabIndex = 13
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(8, 48)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(44, 13)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "Field 2:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(8, 126)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 12
        Me.Label51.Text = "Field 5:"
        '
        'txtRec2
        '
        Me.txtRec2.Location = New System.Drawing.Point(59, 45)
        Me.txtRec2.MaxLength = 20
        Me.txtRec2.Name = "txtRec2"
        Me.txtRec2.Size = New System.Drawing.Size(100, 22)
        Me.txtRec2.TabIndex = 4
        '
        'txtRec4
        '
        Me.txtRec4.Location = New System.Drawing.Point(59, 97)
        Me.txtRec4.MaxLength = 20
        Me.txtRec4.Name = "txtRec4"
        Me.txtRec4.Size = New System.Drawing.Size(100, 22)
        Me.txtRec4.TabIndex = 10
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(8, 74)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(44, 13)
        Me.Label52.TabIndex = 6
        Me.Label52.Text = "Field 3:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(8, 100)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 9
        Me.Label53.Text = "Field 4:"
        '
        'txtRec3
        '
        Me.txtRec3.Location = New System.Drawing.Point(59, 71)
        Me.txtRec3.MaxLength = 20
        Me.txtRec3.Name = "txtRec3"
        Me.txtRec3.Size = New System.Drawing.Size(100, 22)
        Me.txtRec3.TabIndex = 7
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkPay12)
        Me.GroupBox10.Controls.Add(Me.chkPay11)
        Me.GroupBox10.Controls.Add(Me.chkPay10)
        Me.GroupBox10.Controls.Add(Me.chkPay8)
        Me.GroupBox10.Controls.Add(Me.chkPay7)
        Me.GroupBox10.Controls.Add(Me.chkPay6)
        Me.GroupBox10.Controls.Add(Me.chkPay4)
        Me.GroupBox10.Controls.Add(Me.chkPay3)
        Me.GroupBox10.Controls.Add(Me.chkPay2)
        Me.GroupBox10.Controls.Add(Me.chkPay9)
        Me.GroupBox10.Controls.Add(Me.chkPay5)
        Me.GroupBox10.Controls.Add(Me.chkPay1)
        Me.GroupBox10.Controls.Add(Me.txtPay12)
        Me.GroupBox10.Controls.Add(Me.txtPay7)
        Me.GroupBox10.Controls.Add(Me.Label120)
        Me.GroupBox10.Controls.Add(Me.Label121)
        Me.GroupBox10.Controls.Add(Me.txtPay11)
        Me.GroupBox10.Controls.Add(Me.Label122)
        Me.GroupBox10.Controls.Add(Me.Label123)
        Me.GroupBox10.Controls.Add(Me.txtPay8)
        Me.GroupBox10.Controls.Add(Me.txtPay10)
        Me.GroupBox10.Controls.Add(Me.Label124)
        Me.GroupBox10.Controls.Add(Me.Label125)
        Me.GroupBox10.Controls.Add(Me.txtPay9)
        Me.GroupBox10.Controls.Add(Me.txtPay6)
        Me.GroupBox10.Controls.Add(Me.txtPay1)
        Me.GroupBox10.Controls.Add(Me.Label42)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.txtPay5)
        Me.GroupBox10.Controls.Add(Me.Label44)
        Me.GroupBox10.Controls.Add(Me.Label45)
        Me.GroupBox10.Controls.Add(Me.txtPay2)
        Me.GroupBox10.Controls.Add(Me.txtPay4)
        Me.GroupBox10.Controls.Add(Me.Label46)
        Me.GroupBox10.Controls.Add(Me.Label47)
        Me.GroupBox10.Controls.Add(Me.txtPay3)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(853, 134)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Payables Field Names:"
        '
        'chkPay12
        '
        Me.chkPay12.AutoSize = True
        Me.chkPay12.Enabled = False
        Me.chkPay12.Location = New System.Drawing.Point(756, 99)
        Me.chkPay12.Name = "chkPay12"
        Me.chkPay12.Size = New System.Drawing.Size(82, 17)
        Me.chkPay12.TabIndex = 35
        Me.chkPay12.Text = "Mandatory"
        Me.chkPay12.UseVisualStyleBackColor = True
        '
        'chkPay11
        '
        Me.chkPay11.AutoSize = True
        Me.chkPay11.Enabled = False
        Me.chkPay11.Location = New System.Drawing.Point(756, 73)
        Me.chkPay11.Name = "chkPay11"
        Me.chkPay11.Size = New System.Drawing.Size(82, 17)
        Me.chkPay11.TabIndex = 32
        Me.chkPay11.Text = "Mandatory"
        Me.chkPay11.UseVisualStyleBackColor = True
        '
        'chkPay10
        '
        Me.chkPay10.AutoSize = True
        Me.chkPay10.Enabled = False
        Me.chkPay10.Location = New System.Drawing.Point(756, 47)
        Me.chkPay10.Name = "chkPay10"
        Me.chkPay10.Size = New System.Drawing.Size(82, 17)
        Me.chkPay10.TabIndex = 29
        Me.chkPay10.Text = "Mandatory"
        Me.chkPay10.UseVisualStyleBackColor = True
        '
        'chkPay8
        '
        Me.chkPay8.AutoSize = True
        Me.chkPay8.Enabled = False
        Me.chkPay8.Location = New System.Drawing.Point(458, 99)
        Me.chkPay8.Name = "chkPay8"
        Me.chkPay8.Size = New System.Drawing.Size(82, 17)
        Me.chkPay8.TabIndex = 23
        Me.chkPay8.Text = "Mandatory"
        Me.chkPay8.UseVisualStyleBackColor = True
        '
        'chkPay7
        '
        Me.chkPay7.AutoSize = True
        Me.chkPay7.Enabled = False
        Me.chkPay7.Location = New System.Drawing.Point(458, 73)
        Me.chkPay7.Name = "chkPay7"
        Me.chkPay7.Size = New System.Drawing.Size(82, 17)
        Me.chkPay7.TabIndex = 20
        Me.chkPay7.Text = "Mandatory"
        Me.chkPay7.UseVisualStyleBackColor = True
        '
        'chkPay6
        '
        Me.chkPay6.AutoSize = True
        Me.chkPay6.Enabled = False
        Me.chkPay6.Location = New System.Drawing.Point(458, 47)
        Me.chkPay6.Name = "chkPay6"
        Me.chkPay6.Size = New System.Drawing.Size(82, 17)
        Me.chkPay6.TabIndex = 17
        Me.chkPay6.Text = "Mandatory"
        Me.chkPay6.UseVisualStyleBackColor = True
        '
        'chkPay4
        '
        Me.chkPay4.AutoSize = True
        Me.chkPay4.Enabled = False
        Me.chkPay4.Location = New System.Drawing.Point(165, 99)
        Me.chkPay4.Name = "chkPay4"
        Me.chkPay4.Size = New System.Drawing.Size(82, 17)
        Me.chkPay4.TabIndex = 11
        Me.chkPay4.Text = "Mandatory"
        Me.chkPay4.UseVisualStyleBackColor = True
        '
        'chkPay3
        '
        Me.chkPay3.AutoSize = True
        Me.chkPay3.Enabled = False
        Me.chkPay3.Location = New System.Drawing.Point(165, 73)
        Me.chkPay3.Name = "chkPay3"
        Me.chkPay3.Size = New System.Drawing.Size(82, 17)
        Me.chkPay3.TabIndex = 8
        Me.chkPay3.Text = "Mandatory"
        Me.chkPay3.UseVisualStyleBackColor = True
        '
        'chkPay2
        '
        Me.chkPay2.AutoSize = True
        Me.chkPay2.Enabled = False
        Me.chkPay2.Location = New System.Drawing.Point(165, 47)
        Me.chkPay2.Name = "chkPay2"
        Me.chkPay2.Size = New System.Drawing.Size(82, 17)
        Me.chkPay2.TabIndex = 5
        Me.chkPay2.Text = "Mandatory"
        Me.chkPay2.UseVisualStyleBackColor = True
        '
        'chkPay9
        '
        Me.chkPay9.AutoSize = True
        Me.chkPay9.Enabled = False
        Me.chkPay9.Location = New System.Drawing.Point(756, 21)
        Me.chkPay9.Name = "chkPay9"
        Me.chkPay9.Size = New System.Drawing.Size(82, 17)
        Me.chkPay9.TabIndex = 26
        Me.chkPay9.Text = "Mandatory"
        Me.chkPay9.UseVisualStyleBackColor = True
        '
        'chkPay5
        '
        Me.chkPay5.AutoSize = True
        Me.chkPay5.Enabled = False
        Me.chkPay5.Location = New System.Drawing.Point(458, 21)
        Me.chkPay5.Name = "chkPay5"
        Me.chkPay5.Size = New System.Drawing.Size(82, 17)
        Me.chkPay5.TabIndex = 14
        Me.chkPay5.Text = "Mandatory"
        Me.chkPay5.UseVisualStyleBackColor = True
        '
        'chkPay1
        '
        Me.chkPay1.AutoSize = True
        Me.chkPay1.Enabled = False
        Me.chkPay1.Location = New System.Drawing.Point(165, 21)
        Me.chkPay1.Name = "chkPay1"
        Me.chkPay1.Size = New System.Drawing.Size(82, 17)
        Me.chkPay1.TabIndex = 2
        Me.chkPay1.Text = "Mandatory"
        Me.chkPay1.UseVisualStyleBackColor = True
        '
        'txtPay12
        '
        Me.txtPay12.Location = New System.Drawing.Point(650, 97)
        Me.txtPay12.MaxLength = 20
        Me.txtPay12.Name = "txtPay12"
        Me.txtPay12.Size = New System.Drawing.Size(100, 22)
        Me.txtPay12.TabIndex = 34
        '
        'txtPay7
        '
        Me.txtPay7.Location = New System.Drawing.Point(352, 71)
        Me.txtPay7.MaxLength = 20
        Me.txtPay7.Name = "txtPay7"
        Me.txtPay7.Size = New System.Drawing.Size(100, 22)
        Me.txtPay7.TabIndex = 19
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(599, 100)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(50, 13)
        Me.Label120.TabIndex = 33
        Me.Label120.Text = "Field 12:"
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(301, 74)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(44, 13)
        Me.Label121.TabIndex = 18
        Me.Label121.Text = "Field 7:"
        '
        'txtPay11
        '
        Me.txtPay11.Location = New System.Drawing.Point(650, 71)
        Me.txtPay11.MaxLength = 20
        Me.txtPay11.Name = "txtPay11"
        Me.txtPay11.Size = New System.Drawing.Size(100, 22)
        Me.txtPay11.TabIndex = 31
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(301, 100)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(44, 13)
        Me.Label122.TabIndex = 21
        Me.Label122.Text = "Field 8:"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(599, 74)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(50, 13)
        Me.Label123.TabIndex = 30
        Me.Label123.Text = "Field 11:"
        '
        'txtPay8
        '
        Me.txtPay8.Location = New System.Drawing.Point(352, 97)
        Me.txtPay8.MaxLength = 20
        Me.txtPay8.Name = "txtPay8"
        Me.txtPay8.Size = New System.Drawing.Size(100, 22)
        Me.txtPay8.TabIndex = 22
        '
        'txtPay10
        '
        Me.txtPay10.Location = New System.Drawing.Point(650, 45)
        Me.txtPay10.MaxLength = 20
        Me.txtPay10.Name = "txtPay10"
        Me.txtPay10.Size = New System.Drawing.Size(100, 22)
        Me.txtPay10.TabIndex = 28
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(599, 22)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(44, 13)
        Me.Label124.TabIndex = 24
        Me.Label124.Text = "Field 9:"
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(599, 48)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(50, 13)
        Me.Label125.TabIndex = 27
        Me.Label125.Text = "Field 10:"
        '
        'txtPay9
        '
        Me.txtPay9.Location = New System.Drawing.Point(650, 19)
        Me.txtPay9.MaxLength = 20
        Me.txtPay9.Name = "txtPay9"
        Me.txtPay9.Size = New System.Drawing.Size(100, 22)
        Me.txtPay9.TabIndex = 25
        '
        'txtPay6
        '
        Me.txtPay6.Location = New System.Drawing.Point(352, 45)
        Me.txtPay6.MaxLength = 20
        Me.txtPay6.Name = "txtPay6"
        Me.txtPay6.Size = New System.Drawing.Size(100, 22)
        Me.txtPay6.TabIndex = 16
        '
        'txtPay1
        '
        Me.txtPay1.Location = New System.Drawing.Point(59, 19)
        Me.txtPay1.MaxLength = 20
        Me.txtPay1.Name = "txtPay1"
        Me.txtPay1.Size = New System.Drawing.Size(100, 22)
        Me.txtPay1.TabIndex = 1
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(301, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 13)
        Me.Label42.TabIndex = 15
        Me.Label42.Text = "Field 6:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(8, 22)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(44, 13)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Field 1:"
        '
        'txtPay5
        '
        Me.txtPay5.Location = New System.Drawing.Point(352, 19)
        Me.txtPay5.MaxLength = 20
        Me.txtPay5.Name = "txtPay5"
        Me.txtPay5.Size = New System.Drawing.Size(100, 22)
        Me.txtPay5.TabIndex = 13
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(8, 48)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 13)
        Me.Label44.TabIndex = 3
        Me.Label44.Text = "Field 2:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(301, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(44, 13)
        Me.Label45.TabIndex = 12
        Me.Label45.Text = "Field 5:"
        '
        'txtPay2
        '
        Me.txtPay2.Location = New System.Drawing.Point(59, 45)
        Me.txtPay2.MaxLength = 20
        Me.txtPay2.Name = "txtPay2"
        Me.txtPay2.Size = New System.Drawing.Size(100, 22)
        Me.txtPay2.TabIndex = 4
        '
        'txtPay4
        '
        Me.txtPay4.Location = New System.Drawing.Point(59, 97)
        Me.txtPay4.MaxLength = 20
        Me.txtPay4.Name = "txtPay4"
        Me.txtPay4.Size = New System.Drawing.Size(100, 22)
        Me.txtPay4.TabIndex = 10
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(8, 74)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "Field 3:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(8, 100)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(44, 13)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "Field 4:"
        '
        'txtPay3
        '
        Me.txtPay3.Location = New System.Drawing.Point(59, 71)
        Me.txtPay3.MaxLength = 20
        Me.txtPay3.Name = "txtPay3"
        Me.txtPay3.Size = New System.Drawing.Size(100, 22)
        Me.txtPay3.TabIndex = 7
        '
        'tpgOptional2
        '
        Me.tpgOptional2.Controls.Add(Me.GroupBox20)
        Me.tpgOptional2.Controls.Add(Me.GroupBox2)
        Me.tpgOptional2.Location = New System.Drawing.Point(4, 40)
        Me.tpgOptional2.Name = "tpgOptional2"
        Me.tpgOptional2.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgOptional2.Size = New System.Drawing.Size(912, 590)
        Me.tpgOptional2.TabIndex = 13
        Me.tpgOptional2.Text = "Optional (Docs)"
        Me.tpgOptional2.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.chkDocRec14)
        Me.GroupBox20.Controls.Add(Me.chkDocRec13)
        Me.GroupBox20.Controls.Add(Me.chkDocRec12)
        Me.GroupBox20.Controls.Add(Me.chkDocRec11)
        Me.GroupBox20.Controls.Add(Me.chkDocRec10)
        Me.GroupBox20.Controls.Add(Me.chkDocRec9)
        Me.GroupBox20.Controls.Add(Me.chkDocRec8)
        Me.GroupBox20.Controls.Add(Me.chkDocRec7)
        Me.GroupBox20.Controls.Add(Me.chkDocRec6)
        Me.GroupBox20.Controls.Add(Me.chkDocRec5)
        Me.GroupBox20.Controls.Add(Me.chkDocRec4)
        Me.GroupBox20.Controls.Add(Me.chkDocRec3)
        Me.GroupBox20.Controls.Add(Me.chkDocRec2)
        Me.GroupBox20.Controls.Add(Me.chkDocRec1)
        Me.GroupBox20.Controls.Add(Me.Label182)
        Me.GroupBox20.Controls.Add(Me.txtDocRec14)
        Me.GroupBox20.Controls.Add(Me.Label181)
        Me.GroupBox20.Controls.Add(Me.txtDocRec13)
        Me.GroupBox20.Controls.Add(Me.Label180)
        Me.GroupBox20.Controls.Add(Me.cmdClearReceivables)
        Me.GroupBox20.Controls.Add(Me.txtDocRec12)
        Me.GroupBox20.Controls.Add(Me.txtDocRec3)
        Me.GroupBox20.Controls.Add(Me.Label101)
        Me.GroupBox20.Controls.Add(Me.Label102)
        Me.GroupBox20.Controls.Add(Me.txtDocRec11)
        Me.GroupBox20.Controls.Add(Me.Label103)
        Me.GroupBox20.Controls.Add(Me.Label104)
        Me.GroupBox20.Controls.Add(Me.txtDocRec4)
        Me.GroupBox20.Controls.Add(Me.txtDocRec8)
        Me.GroupBox20.Controls.Add(Me.Label105)
        Me.GroupBox20.Controls.Add(Me.Label106)
        Me.GroupBox20.Controls.Add(Me.txtDocRec7)
        Me.GroupBox20.Controls.Add(Me.txtDocRec10)
        Me.GroupBox20.Controls.Add(Me.txtDocRec1)
        Me.GroupBox20.Controls.Add(Me.Label107)
        Me.GroupBox20.Controls.Add(Me.Label108)
        Me.GroupBox20.Controls.Add(Me.txtDocRec9)
        Me.GroupBox20.Controls.Add(Me.Label109)
        Me.GroupBox20.Controls.Add(Me.Label110)
        Me.GroupBox20.Controls.Add(Me.txtDocRec2)
        Me.GroupBox20.Controls.Add(Me.txtDocRec6)
        Me.GroupBox20.Controls.Add(Me.Label111)
        Me.GroupBox20.Controls.Add(Me.Label112)
        Me.GroupBox20.Controls.Add(Me.txtDocRec5)
        Me.GroupBox20.Location = New System.Drawing.Point(8, 173)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(853, 185)
        Me.GroupBox20.TabIndex = 1
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Receivables Documents Field Names:"
        '
        'chkDocRec14
        '
        Me.chkDocRec14.AutoSize = True
        Me.chkDocRec14.Enabled = False
    End Sub


End Class
End Namespace
