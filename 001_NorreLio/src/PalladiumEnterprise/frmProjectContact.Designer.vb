Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectContact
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
        Me.lblPostReq = New System.Windows.Forms.Label()
        Me.lblProvReq = New System.Windows.Forms.Label()
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.cmdProvince = New System.Windows.Forms.Button()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.lblPost = New System.Windows.Forms.Label()
        Me.lblProv = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(157, 228)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'lblPostReq
        '
        Me.lblPostReq.AutoSize = True
        Me.lblPostReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostReq.ForeColor = System.Drawing.Color.Red
        Me.lblPostReq.Location = New System.Drawing.Point(2, 170)
        Me.lblPostReq.Name = "lblPostReq"
        Me.lblPostReq.Size = New System.Drawing.Size(12, 13)
        Me.lblPostReq.TabIndex = 18
        Me.lblPostReq.Text = "*"
        Me.lblPostReq.Visible = False
        '
        'lblProvReq
        '
        Me.lblProvReq.AutoSize = True
        Me.lblProvReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvReq.ForeColor = System.Drawing.Color.Red
        Me.lblProvReq.Location = New System.Drawing.Point(1, 144)
        Me.lblProvReq.Name = "lblProvReq"
        Me.lblProvReq.Size = New System.Drawing.Size(12, 13)
        Me.lblProvReq.TabIndex = 16
        Me.lblProvReq.Text = "*"
        Me.lblProvReq.Visible = False
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(1, 14)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 10
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'cmdProvince
        '
        Me.cmdProvince.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProvince.Location = New System.Drawing.Point(267, 140)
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
        Me.cboProvince.Location = New System.Drawing.Point(85, 141)
        Me.cboProvince.MaxDropDownItems = 25
        Me.cboProvince.MaxLength = 100
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(176, 21)
        Me.cboProvince.TabIndex = 5
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(85, 63)
        Me.txtStreet1.MaxLength = 100
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet1.TabIndex = 2
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(85, 89)
        Me.txtStreet2.MaxLength = 100
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(205, 22)
        Me.txtStreet2.TabIndex = 3
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(85, 115)
        Me.txtCity.MaxLength = 50
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(205, 22)
        Me.txtCity.TabIndex = 4
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(85, 167)
        Me.txtPostal.MaxLength = 20
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(82, 22)
        Me.txtPostal.TabIndex = 7
        '
        'lblPost
        '
        Me.lblPost.AutoSize = True
        Me.lblPost.Location = New System.Drawing.Point(10, 170)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(46, 13)
        Me.lblPost.TabIndex = 19
        Me.lblPost.Text = "#Post#:"
        '
        'lblProv
        '
        Me.lblProv.AutoSize = True
        Me.lblProv.Location = New System.Drawing.Point(10, 144)
        Me.lblProv.Name = "lblProv"
        Me.lblProv.Size = New System.Drawing.Size(46, 13)
        Me.lblProv.TabIndex = 17
        Me.lblProv.Text = "#Prov#:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 118)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "City:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Street 2:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 66)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Street 1:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 196)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Phone:"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(85, 37)
        Me.txtContact.MaxLength = 100
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(215, 22)
        Me.txtContact.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Contact:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(85, 11)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(215, 22)
        Me.txtName.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Name:"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(85, 193)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(205, 22)
        Me.txtPhone.TabIndex = 8
        '
        'frmProjectContact
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(315, 269)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPostReq)
        Me.Controls.Add(Me.lblProvReq)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdProvince)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.cboProvince)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtPostal)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblPost)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblProv)
        Me.Controls.Add(Me.Label14)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectContact"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Project Contact"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblPost As System.Windows.Forms.Label
    Friend WithEvents lblProv As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdProvince As System.Windows.Forms.Button
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents lblPostReq As System.Windows.Forms.Label
    Friend WithEvents lblProvReq As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox

End Class
End Namespace
