Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerLocation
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.lblPost = New System.Windows.Forms.Label()
        Me.cboDeliveryRoutes = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox()
        Me.lblProvReq = New System.Windows.Forms.Label()
        Me.lblPostReq = New System.Windows.Forms.Label()
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.cmdProvince = New System.Windows.Forms.Button()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboDeliveryMethod = New System.Windows.Forms.ComboBox()
        Me.lblDistance = New System.Windows.Forms.Label()
        Me.nudDistance = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblCityReq = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtShippingAddrLat = New System.Windows.Forms.TextBox()
        Me.txtShippingAddrLng = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(188, 422)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 13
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
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Street 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Street 2:"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(10, 112)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(43, 13)
        Me.lblCity.TabIndex = 19
        Me.lblCity.Text = "#City#:"
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(129, 159)
        Me.txtPostal.MaxLength = 20
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(108, 22)
        Me.txtPostal.TabIndex = 7
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(129, 109)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(205, 22)
        Me.txtCity.TabIndex = 4
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(129, 84)
        Me.txtStreet2.MaxLength = 100
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet2.TabIndex = 3
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(129, 59)
        Me.txtStreet1.MaxLength = 100
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(129, 11)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(205, 22)
        Me.txtName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Country:"
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(10, 137)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(46, 13)
        Me.lblProv.TabIndex = 21
        Me.lblProv.Text = "#Prov#:"
        '
        'lblPost
        '
        Me.lblPost.AutoSize = True
        Me.lblPost.Location = New System.Drawing.Point(10, 162)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(46, 13)
        Me.lblPost.TabIndex = 23
        Me.lblPost.Text = "#Post#:"
        '
        'cboDeliveryRoutes
        '
        Me.cboDeliveryRoutes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryRoutes.FormattingEnabled = True
        Me.cboDeliveryRoutes.Location = New System.Drawing.Point(129, 303)
        Me.cboDeliveryRoutes.MaxDropDownItems = 20
        Me.cboDeliveryRoutes.Name = "cboDeliveryRoutes"
        Me.cboDeliveryRoutes.Size = New System.Drawing.Size(205, 21)
        Me.cboDeliveryRoutes.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 306)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Delivery Route:"
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(129, 185)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(205, 21)
        Me.cboCountry.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 360)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Sales Person:"
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(129, 357)
        Me.cboSalesPerson.MaxDropDownItems = 12
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(205, 21)
        Me.cboSalesPerson.TabIndex = 11
        '
        'lblProvReq
        '
        Me.lblProvReq.AutoSize = True
        Me.lblProvReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvReq.ForeColor = System.Drawing.Color.Red
        Me.lblProvReq.Location = New System.Drawing.Point(1, 137)
        Me.lblProvReq.Name = "lblProvReq"
        Me.lblProvReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProvReq.TabIndex = 20
        Me.lblProvReq.Text = "*"
        Me.lblProvReq.Visible = False
        '
        'lblPostReq
        '
        Me.lblPostReq.AutoSize = True
        Me.lblPostReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostReq.ForeColor = System.Drawing.Color.Red
        Me.lblPostReq.Location = New System.Drawing.Point(1, 162)
        Me.lblPostReq.Name = "lblPostReq"
        Me.lblPostReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPostReq.TabIndex = 22
        Me.lblPostReq.Text = "*"
        Me.lblPostReq.Visible = False
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(1, 14)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 14
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'cmdProvince
        '
        Me.cmdProvince.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProvince.Location = New System.Drawing.Point(307, 134)
        Me.cmdProvince.Name = "cmdProvince"
        Me.cmdProvince.Size = New System.Drawing.Size(24, 21)
        Me.cmdProvince.TabIndex = 6
        Me.cmdProvince.Text = "..."
        Me.cmdProvince.UseVisualStyleBackColor = True
        '
        'cboProvince
        '
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvince.FormattingEnabled = True
        Me.cboProvince.Location = New System.Drawing.Point(129, 134)
        Me.cboProvince.MaxDropDownItems = 25
        Me.cboProvince.MaxLength = 100
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(176, 21)
        Me.cboProvince.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 333)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Delivery Method:"
        '
        'cboDeliveryMethod
        '
        Me.cboDeliveryMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryMethod.FormattingEnabled = True
        Me.cboDeliveryMethod.Location = New System.Drawing.Point(130, 330)
        Me.cboDeliveryMethod.MaxDropDownItems = 12
        Me.cboDeliveryMethod.Name = "cboDeliveryMethod"
        Me.cboDeliveryMethod.Size = New System.Drawing.Size(205, 21)
        Me.cboDeliveryMethod.TabIndex = 10
        '
        'lblDistance
        '
        Me.lblDistance.AutoSize = True
        Me.lblDistance.Location = New System.Drawing.Point(11, 387)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(54, 13)
        Me.lblDistance.TabIndex = 28
        Me.lblDistance.Text = "Distance:"
        '
        'nudDistance
        '
        Me.nudDistance.DecimalPlaces = 2
        Me.nudDistance.Location = New System.Drawing.Point(130, 384)
        Me.nudDistance.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.nudDistance.Name = "nudDistance"
        Me.nudDistance.Size = New System.Drawing.Size(91, 22)
        Me.nudDistance.TabIndex = 12
        Me.nudDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDistance.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Number:"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(129, 35)
        Me.txtNumber.MaxLength = 50
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(205, 22)
        Me.txtNumber.TabIndex = 1
        '
        'lblCityReq
        '
        Me.lblCityReq.AutoSize = True
        Me.lblCityReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityReq.ForeColor = System.Drawing.Color.Red
        Me.lblCityReq.Location = New System.Drawing.Point(1, 112)
        Me.lblCityReq.Name = "lblCityReq"
        Me.lblCityReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCityReq.TabIndex = 29
        Me.lblCityReq.Text = "*"
        Me.lblCityReq.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtShippingAddrLng)
        Me.GroupBox1.Controls.Add(Me.txtShippingAddrLat)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 212)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 85)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Location on Google Map:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Latitude:"
        '
        'txtShippingAddrLat
        '
        Me.txtShippingAddrLat.Enabled = False
        Me.txtShippingAddrLat.Location = New System.Drawing.Point(125, 24)
        Me.txtShippingAddrLat.Name = "txtShippingAddrLat"
        Me.txtShippingAddrLat.Size = New System.Drawing.Size(176, 22)
        Me.txtShippingAddrLat.TabIndex = 1
        Me.txtShippingAddrLat.Text = "0.000000"
        '
        'txtShippingAddrLng
        '
        Me.txtShippingAddrLng.Enabled = False
        Me.txtShippingAddrLng.Location = New System.Drawing.Point(125, 52)
        Me.txtShippingAddrLng.Name = "txtShippingAddrLng"
        Me.txtShippingAddrLng.Size = New System.Drawing.Size(176, 22)
        Me.txtShippingAddrLng.TabIndex = 2
        Me.txtShippingAddrLng.Text = "0.000000"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Longitude:"
        '
        'frmCustomerLocation
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(346, 463)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblCityReq)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.nudDistance)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboDeliveryMethod)
        Me.Controls.Add(Me.cmdProvince)
        Me.Controls.Add(Me.cboProvince)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.lblPostReq)
        Me.Controls.Add(Me.lblProvReq)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboSalesPerson)
        Me.Controls.Add(Me.cboCountry)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboDeliveryRoutes)
        Me.Controls.Add(Me.lblPost)
        Me.Controls.Add(Me.lblProv)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtPostal)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomerLocation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Cust# Location"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nudDistance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblProv As System.Windows.Forms.Label
    Friend WithEvents lblPost As System.Windows.Forms.Label
    Friend WithEvents cboDeliveryRoutes As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents lblProvReq As System.Windows.Forms.Label
    Friend WithEvents lblPostReq As System.Windows.Forms.Label
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents cmdProvince As System.Windows.Forms.Button
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboDeliveryMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblDistance As System.Windows.Forms.Label
    Friend WithEvents nudDistance As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCityReq As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtShippingAddrLat As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtShippingAddrLng As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
End Namespace
