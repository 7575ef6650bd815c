Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBuyer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblFiles = New System.Windows.Forms.Label()
        Me.lblCustomImage = New System.Windows.Forms.Label()
        Me.lblmage = New System.Windows.Forms.Label()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lblInactive = New System.Windows.Forms.Label()
        Me.lblLastUpdatedCaption = New System.Windows.Forms.Label()
        Me.lblSince = New System.Windows.Forms.Label()
        Me.lblSkype = New System.Windows.Forms.Label()
        Me.lblLinkedIn = New System.Windows.Forms.Label()
        Me.lblFacebook = New System.Windows.Forms.Label()
        Me.lblTextBox9 = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblCell = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.lblPostal = New System.Windows.Forms.Label()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.lblTextBox4 = New System.Windows.Forms.Label()
        Me.lblTextBox2 = New System.Windows.Forms.Label()
        Me.lblBuyerName = New System.Windows.Forms.Label()
        Me.txtBuyerName = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.cboProvince = New System.Windows.Forms.ComboBox()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.cboCountry = New System.Windows.Forms.ComboBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.txtLinkedIn = New System.Windows.Forms.TextBox()
        Me.txtSkype = New System.Windows.Forms.TextBox()
        Me.dtpSince = New System.Windows.Forms.DateTimePicker()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.pbImage = New System.Windows.Forms.PictureBox()
        Me.chkCustomImage = New System.Windows.Forms.CheckBox()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.btnFAdd = New System.Windows.Forms.Button()
        Me.btnFRemove = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblBuyerName
        '
        Me.lblBuyerName.AutoSize = True
        Me.lblBuyerName.Location = New System.Drawing.Point(12, 15)
        Me.lblBuyerName.Name = "lblBuyerName"
        Me.lblBuyerName.Text = "Buyer Name:"
        Me.Controls.Add(Me.lblBuyerName)
        '
        'txtBuyerName
        '
        Me.txtBuyerName.Location = New System.Drawing.Point(130, 12)
        Me.txtBuyerName.Name = "txtBuyerName"
        Me.txtBuyerName.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtBuyerName)
        '
        'lblTextBox2
        '
        Me.lblTextBox2.AutoSize = True
        Me.lblTextBox2.Location = New System.Drawing.Point(12, 43)
        Me.lblTextBox2.Name = "lblTextBox2"
        Me.lblTextBox2.Text = "Street:"
        Me.Controls.Add(Me.lblTextBox2)
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(130, 40)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.TextBox2)
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(130, 68)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.TextBox3)
        '
        'lblTextBox4
        '
        Me.lblTextBox4.AutoSize = True
        Me.lblTextBox4.Location = New System.Drawing.Point(12, 99)
        Me.lblTextBox4.Name = "lblTextBox4"
        Me.lblTextBox4.Text = "City:"
        Me.Controls.Add(Me.lblTextBox4)
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(130, 96)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.TextBox4)
        '
        'lblProvince
        '
        Me.lblProvince.AutoSize = True
        Me.lblProvince.Location = New System.Drawing.Point(12, 127)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Text = "Province:"
        Me.Controls.Add(Me.lblProvince)
        '
        'cboProvince
        '
        Me.cboProvince.Location = New System.Drawing.Point(130, 124)
        Me.cboProvince.Name = "cboProvince"
        Me.cboProvince.Size = New System.Drawing.Size(318, 21)
        Me.cboProvince.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboProvince)
        '
        'lblPostal
        '
        Me.lblPostal.AutoSize = True
        Me.lblPostal.Location = New System.Drawing.Point(12, 156)
        Me.lblPostal.Name = "lblPostal"
        Me.lblPostal.Text = "Postal Code:"
        Me.Controls.Add(Me.lblPostal)
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(130, 153)
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtPostal)
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(12, 184)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Text = "Country:"
        Me.Controls.Add(Me.lblCountry)
        '
        'cboCountry
        '
        Me.cboCountry.Location = New System.Drawing.Point(130, 181)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(318, 21)
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Controls.Add(Me.cboCountry)
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 213)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Text = "Phone:"
        Me.Controls.Add(Me.lblPhone)
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(130, 210)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtPhone)
        '
        'lblCell
        '
        Me.lblCell.AutoSize = True
        Me.lblCell.Location = New System.Drawing.Point(12, 241)
        Me.lblCell.Name = "lblCell"
        Me.lblCell.Text = "Cell Phone:"
        Me.Controls.Add(Me.lblCell)
        '
        'txtCell
        '
        Me.txtCell.Location = New System.Drawing.Point(130, 238)
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtCell)
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(12, 269)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Text = "Fax:"
        Me.Controls.Add(Me.lblFax)
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(130, 266)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtFax)
        '
        'lblTextBox9
        '
        Me.lblTextBox9.AutoSize = True
        Me.lblTextBox9.Location = New System.Drawing.Point(12, 297)
        Me.lblTextBox9.Name = "lblTextBox9"
        Me.lblTextBox9.Text = "E-mail:"
        Me.Controls.Add(Me.lblTextBox9)
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(130, 294)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.TextBox9)
        '
        'lblFacebook
        '
        Me.lblFacebook.AutoSize = True
        Me.lblFacebook.Location = New System.Drawing.Point(12, 325)
        Me.lblFacebook.Name = "lblFacebook"
        Me.lblFacebook.Text = "Facebook:"
        Me.Controls.Add(Me.lblFacebook)
        '
        'txtFacebook
        '
        Me.txtFacebook.Location = New System.Drawing.Point(130, 322)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtFacebook)
        '
        'lblLinkedIn
        '
        Me.lblLinkedIn.AutoSize = True
        Me.lblLinkedIn.Location = New System.Drawing.Point(12, 353)
        Me.lblLinkedIn.Name = "lblLinkedIn"
        Me.lblLinkedIn.Text = "LinkedIn:"
        Me.Controls.Add(Me.lblLinkedIn)
        '
        'txtLinkedIn
        '
        Me.txtLinkedIn.Location = New System.Drawing.Point(130, 350)
        Me.txtLinkedIn.Name = "txtLinkedIn"
        Me.txtLinkedIn.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtLinkedIn)
        '
        'lblSkype
        '
        Me.lblSkype.AutoSize = True
        Me.lblSkype.Location = New System.Drawing.Point(12, 381)
        Me.lblSkype.Name = "lblSkype"
        Me.lblSkype.Text = "Skype:"
        Me.Controls.Add(Me.lblSkype)
        '
        'txtSkype
        '
        Me.txtSkype.Location = New System.Drawing.Point(130, 378)
        Me.txtSkype.Name = "txtSkype"
        Me.txtSkype.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.txtSkype)
        '
        'lblSince
        '
        Me.lblSince.AutoSize = True
        Me.lblSince.Location = New System.Drawing.Point(12, 409)
        Me.lblSince.Name = "lblSince"
        Me.lblSince.Text = "Buyer Since:"
        Me.Controls.Add(Me.lblSince)
        '
        'dtpSince
        '
        Me.dtpSince.Location = New System.Drawing.Point(130, 406)
        Me.dtpSince.Name = "dtpSince"
        Me.dtpSince.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.dtpSince)
        '
        'lblLastUpdatedCaption
        '
        Me.lblLastUpdatedCaption.AutoSize = True
        Me.lblLastUpdatedCaption.Location = New System.Drawing.Point(12, 437)
        Me.lblLastUpdatedCaption.Name = "lblLastUpdatedCaption"
        Me.lblLastUpdatedCaption.Text = "Last Updated:"
        Me.Controls.Add(Me.lblLastUpdatedCaption)
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.Location = New System.Drawing.Point(130, 434)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.AutoSize = False
        Me.lblLastUpdated.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.lblLastUpdated)
        '
        'lblInactive
        '
        Me.lblInactive.AutoSize = True
        Me.lblInactive.Location = New System.Drawing.Point(12, 465)
        Me.lblInactive.Name = "lblInactive"
        Me.lblInactive.Text = "Inactive:"
        Me.Controls.Add(Me.lblInactive)
        '
        'chkInactive
        '
        Me.chkInactive.Location = New System.Drawing.Point(130, 462)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.chkInactive)
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(12, 493)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Text = "Notes:"
        Me.Controls.Add(Me.lblNotes)
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(130, 490)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(318, 60)
        Me.Controls.Add(Me.txtNotes)
        '
        'lblmage
        '
        Me.lblmage.AutoSize = True
        Me.lblmage.Location = New System.Drawing.Point(12, 561)
        Me.lblmage.Name = "lblmage"
        Me.lblmage.Text = "Picture:"
        Me.Controls.Add(Me.lblmage)
        '
        'pbImage
        '
        Me.pbImage.Location = New System.Drawing.Point(130, 558)
        Me.pbImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbImage.Name = "pbImage"
        Me.pbImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImage.Size = New System.Drawing.Size(318, 96)
        Me.Controls.Add(Me.pbImage)
        '
        'lblCustomImage
        '
        Me.lblCustomImage.AutoSize = True
        Me.lblCustomImage.Location = New System.Drawing.Point(12, 665)
        Me.lblCustomImage.Name = "lblCustomImage"
        Me.lblCustomImage.Text = "Custom Picture:"
        Me.Controls.Add(Me.lblCustomImage)
        '
        'chkCustomImage
        '
        Me.chkCustomImage.Location = New System.Drawing.Point(130, 662)
        Me.chkCustomImage.Name = "chkCustomImage"
        Me.chkCustomImage.Size = New System.Drawing.Size(318, 20)
        Me.Controls.Add(Me.chkCustomImage)
        '
        'btnImage
        '
        Me.btnImage.Location = New System.Drawing.Point(12, 690)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(120, 23)
        Me.btnImage.Text = "Load Picture..."
        Me.Controls.Add(Me.btnImage)
        '
        'lblFiles
        '
        Me.lblFiles.AutoSize = True
        Me.lblFiles.Location = New System.Drawing.Point(12, 724)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Text = "Files:"
        Me.Controls.Add(Me.lblFiles)
        '
        'lvwFiles
        '
        Me.lvwFiles.Location = New System.Drawing.Point(130, 721)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.View = System.Windows.Forms.View.List
        Me.lvwFiles.Size = New System.Drawing.Size(318, 90)
        Me.Controls.Add(Me.lvwFiles)
        '
        'btnFAdd
        '
        Me.btnFAdd.Location = New System.Drawing.Point(12, 819)
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(120, 23)
        Me.btnFAdd.Text = "Add File..."
        Me.Controls.Add(Me.btnFAdd)
        '
        'btnFRemove
        '
        Me.btnFRemove.Location = New System.Drawing.Point(12, 850)
        Me.btnFRemove.Name = "btnFRemove"
        Me.btnFRemove.Size = New System.Drawing.Size(120, 23)
        Me.btnFRemove.Text = "Remove File"
        Me.Controls.Add(Me.btnFRemove)
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(290, 885)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.Controls.Add(Me.OK_Button)
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(370, 885)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.Add(Me.Cancel_Button)
        '
        'frmBuyer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(460, 921)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuyer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Buyer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtBuyerName As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents cboProvince As System.Windows.Forms.ComboBox
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents cboCountry As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents txtFacebook As System.Windows.Forms.TextBox
    Friend WithEvents txtLinkedIn As System.Windows.Forms.TextBox
    Friend WithEvents txtSkype As System.Windows.Forms.TextBox
    Friend WithEvents dtpSince As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblLastUpdated As System.Windows.Forms.Label
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents pbImage As System.Windows.Forms.PictureBox
    Friend WithEvents chkCustomImage As System.Windows.Forms.CheckBox
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents btnFAdd As System.Windows.Forms.Button
    Friend WithEvents btnFRemove As System.Windows.Forms.Button
    Friend WithEvents lblBuyerName As System.Windows.Forms.Label
    Friend WithEvents lblTextBox2 As System.Windows.Forms.Label
    Friend WithEvents lblTextBox4 As System.Windows.Forms.Label
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblCell As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblTextBox9 As System.Windows.Forms.Label
    Friend WithEvents lblFacebook As System.Windows.Forms.Label
    Friend WithEvents lblLinkedIn As System.Windows.Forms.Label
    Friend WithEvents lblSkype As System.Windows.Forms.Label
    Friend WithEvents lblSince As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdatedCaption As System.Windows.Forms.Label
    Friend WithEvents lblInactive As System.Windows.Forms.Label
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblmage As System.Windows.Forms.Label
    Friend WithEvents lblCustomImage As System.Windows.Forms.Label
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
