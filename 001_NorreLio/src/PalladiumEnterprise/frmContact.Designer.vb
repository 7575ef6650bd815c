Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContact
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblJobTitle = New System.Windows.Forms.Label()
        Me.ddlJobTitle = New System.Windows.Forms.ComboBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblCell = New System.Windows.Forms.Label()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.lblStreet1 = New System.Windows.Forms.Label()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.lblPostal = New System.Windows.Forms.Label()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.lblFacebook = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.lblLinkedIn = New System.Windows.Forms.Label()
        Me.txtLinkedIn = New System.Windows.Forms.TextBox()
        Me.lblSkype = New System.Windows.Forms.Label()
        Me.txtSkype = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblCustomImage = New System.Windows.Forms.Label()
        Me.chkCustomImage = New System.Windows.Forms.CheckBox()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(120, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(280, 20)
        Me.txtName.TabIndex = 0
        '
        'lblJobTitle
        '
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.Location = New System.Drawing.Point(12, 41)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Text = "Job title"
        '
        'ddlJobTitle
        '
        Me.ddlJobTitle.Location = New System.Drawing.Point(120, 38)
        Me.ddlJobTitle.Name = "ddlJobTitle"
        Me.ddlJobTitle.Size = New System.Drawing.Size(280, 20)
        Me.ddlJobTitle.TabIndex = 1
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 67)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(120, 64)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(280, 20)
        Me.txtEmail.TabIndex = 2
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 93)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Text = "Telephone"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(120, 90)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(280, 20)
        Me.txtPhone.TabIndex = 3
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(12, 119)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(120, 116)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(280, 20)
        Me.txtFax.TabIndex = 4
        '
        'lblCell
        '
        Me.lblCell.AutoSize = True
        Me.lblCell.Location = New System.Drawing.Point(12, 145)
        Me.lblCell.Name = "lblCell"
        Me.lblCell.Text = "Cell"
        '
        'txtCell
        '
        Me.txtCell.Location = New System.Drawing.Point(120, 142)
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(280, 20)
        Me.txtCell.TabIndex = 5
        '
        'lblStreet1
        '
        Me.lblStreet1.AutoSize = True
        Me.lblStreet1.Location = New System.Drawing.Point(12, 171)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Text = "Street"
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(120, 168)
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(280, 20)
        Me.txtStreet1.TabIndex = 6
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(12, 194)
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(390, 20)
        Me.txtStreet2.TabIndex = 7
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(12, 223)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(120, 220)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(280, 20)
        Me.txtCity.TabIndex = 8
        '
        'lblProvince
        '
        Me.lblProvince.AutoSize = True
        Me.lblProvince.Location = New System.Drawing.Point(12, 249)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Text = "Province"
        '
        'cboProvince
        '
        Me.cboProvince.Location = New System.Drawing.Point(120, 246)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(280, 20)
        Me.cboProvince.TabIndex = 9
        '
        'lblPostal
        '
        Me.lblPostal.AutoSize = True
        Me.lblPostal.Location = New System.Drawing.Point(12, 275)
        Me.lblPostal.Name = "lblPostal"
        Me.lblPostal.Text = "Postal code"
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(120, 272)
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(280, 20)
        Me.txtPostal.TabIndex = 10
        '
        'lblFacebook
        '
        Me.lblFacebook.AutoSize = True
        Me.lblFacebook.Location = New System.Drawing.Point(12, 301)
        Me.lblFacebook.Name = "lblFacebook"
        Me.lblFacebook.Text = "Facebook"
        '
        'txtFacebook
        '
        Me.txtFacebook.Location = New System.Drawing.Point(120, 298)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(280, 20)
        Me.txtFacebook.TabIndex = 11
        '
        'lblLinkedIn
        '
        Me.lblLinkedIn.AutoSize = True
        Me.lblLinkedIn.Location = New System.Drawing.Point(12, 327)
        Me.lblLinkedIn.Name = "lblLinkedIn"
        Me.lblLinkedIn.Text = "LinkedIn"
        '
        'txtLinkedIn
        '
        Me.txtLinkedIn.Location = New System.Drawing.Point(120, 324)
        Me.txtLinkedIn.Name = "txtLinkedIn"
        Me.txtLinkedIn.Size = New System.Drawing.Size(280, 20)
        Me.txtLinkedIn.TabIndex = 12
        '
        'lblSkype
        '
        Me.lblSkype.AutoSize = True
        Me.lblSkype.Location = New System.Drawing.Point(12, 353)
        Me.lblSkype.Name = "lblSkype"
        Me.lblSkype.Text = "Skype"
        '
        'txtSkype
        '
        Me.txtSkype.Location = New System.Drawing.Point(120, 350)
        Me.txtSkype.Name = "txtSkype"
        Me.txtSkype.Size = New System.Drawing.Size(280, 20)
        Me.txtSkype.TabIndex = 13
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(12, 379)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(120, 376)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(280, 60)
        Me.txtNotes.TabIndex = 14
        Me.txtNotes.Multiline = True
        '
        'lblCustomImage
        '
        Me.lblCustomImage.AutoSize = True
        Me.lblCustomImage.Location = New System.Drawing.Point(12, 445)
        Me.lblCustomImage.Name = "lblCustomImage"
        Me.lblCustomImage.Text = "Custom picture"
        '
        'chkCustomImage
        '
        Me.chkCustomImage.Location = New System.Drawing.Point(120, 442)
        Me.chkCustomImage.Name = "chkCustomImage"
        Me.chkCustomImage.Size = New System.Drawing.Size(280, 20)
        Me.chkCustomImage.TabIndex = 15
        Me.chkCustomImage.Text = ""
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(12, 468)
        Me.pbImage.Name = "pbImage"
        Me.pbImage.Size = New System.Drawing.Size(390, 96)
        Me.pbImage.TabIndex = 16
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'btnImage
        '
        Me.btnImage.Location = New System.Drawing.Point(12, 570)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(390, 20)
        Me.btnImage.TabIndex = 17
        Me.btnImage.Text = "Picture..."
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(240, 602)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(325, 602)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.Text = "Cancel"

        '
        'frmContact
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 646)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblJobTitle)
        Me.Controls.Add(Me.ddlJobTitle)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblCell)
        Me.Controls.Add(Me.txtCell)
        Me.Controls.Add(Me.lblStreet1)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblProvince)
        Me.Controls.Add(Me.cboProvince)
        Me.Controls.Add(Me.lblPostal)
        Me.Controls.Add(Me.txtPostal)
        Me.Controls.Add(Me.lblFacebook)
        Me.Controls.Add(Me.txtFacebook)
        Me.Controls.Add(Me.lblLinkedIn)
        Me.Controls.Add(Me.txtLinkedIn)
        Me.Controls.Add(Me.lblSkype)
        Me.Controls.Add(Me.txtSkype)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.lblCustomImage)
        Me.Controls.Add(Me.chkCustomImage)
        Me.Controls.Add(Me.pbImage)
        Me.Controls.Add(Me.btnImage)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContact"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblJobTitle As System.Windows.Forms.Label
    Friend WithEvents ddlJobTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblCell As System.Windows.Forms.Label
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblFacebook As System.Windows.Forms.Label
    Friend WithEvents txtFacebook As System.Windows.Forms.TextBox
    Friend WithEvents lblLinkedIn As System.Windows.Forms.Label
    Friend WithEvents txtLinkedIn As System.Windows.Forms.TextBox
    Friend WithEvents lblSkype As System.Windows.Forms.Label
    Friend WithEvents txtSkype As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomImage As System.Windows.Forms.Label
    Friend WithEvents chkCustomImage As System.Windows.Forms.CheckBox
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

End Class
End Namespace
