Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanySetup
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
        Me.lblStreet1 = New System.Windows.Forms.Label()
        Me.txtStreet1 = New System.Windows.Forms.TextBox()
        Me.lblStreet2 = New System.Windows.Forms.Label()
        Me.txtStreet2 = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.txtProvince = New System.Windows.Forms.TextBox()
        Me.lblPostal = New System.Windows.Forms.Label()
        Me.txtPostal = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblPhone1 = New System.Windows.Forms.Label()
        Me.txtPhone1 = New System.Windows.Forms.TextBox()
        Me.lblPhone2 = New System.Windows.Forms.Label()
        Me.txtPhone2 = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblCK = New System.Windows.Forms.Label()
        Me.txtCK = New System.Windows.Forms.TextBox()
        Me.lblVAT = New System.Windows.Forms.Label()
        Me.txtVAT = New System.Windows.Forms.TextBox()
        Me.lblCurYearBegan = New System.Windows.Forms.Label()
        Me.dtpCurYearBegan = New System.Windows.Forms.DateTimePicker()
        Me.lblCurYearEnds = New System.Windows.Forms.Label()
        Me.dtpCurYearEnds = New System.Windows.Forms.DateTimePicker()
        Me.lblDatesNoModify = New System.Windows.Forms.Label()
        Me.btnExclusiveMode = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(12, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(110, 20)
        Me.lblName.Text = "Company Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(128, 10)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(300, 22)
        Me.txtName.TabIndex = 1
        '
        'lblStreet1
        '
        Me.lblStreet1.Location = New System.Drawing.Point(12, 38)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(110, 20)
        Me.lblStreet1.Text = "Street"
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(128, 36)
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(300, 22)
        Me.txtStreet1.TabIndex = 3
        '
        'lblStreet2
        '
        Me.lblStreet2.Location = New System.Drawing.Point(12, 64)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(110, 20)
        Me.lblStreet2.Text = ""
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(128, 62)
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(300, 22)
        Me.txtStreet2.TabIndex = 5
        '
        'lblCity
        '
        Me.lblCity.Location = New System.Drawing.Point(12, 90)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(110, 20)
        Me.lblCity.Text = "City"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(128, 88)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(300, 22)
        Me.txtCity.TabIndex = 7
        '
        'lblProvince
        '
        Me.lblProvince.Location = New System.Drawing.Point(12, 116)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(110, 20)
        Me.lblProvince.Text = "Province"
        '
        'txtProvince
        '
        Me.txtProvince.Location = New System.Drawing.Point(128, 114)
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(300, 22)
        Me.txtProvince.TabIndex = 9
        '
        'lblPostal
        '
        Me.lblPostal.Location = New System.Drawing.Point(12, 142)
        Me.lblPostal.Name = "lblPostal"
        Me.lblPostal.Size = New System.Drawing.Size(110, 20)
        Me.lblPostal.Text = "Postal Code"
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(128, 140)
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(300, 22)
        Me.txtPostal.TabIndex = 11
        '
        'lblCountry
        '
        Me.lblCountry.Location = New System.Drawing.Point(12, 168)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(110, 20)
        Me.lblCountry.Text = "Country"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(128, 166)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(300, 22)
        Me.txtCountry.TabIndex = 13
        '
        'lblPhone1
        '
        Me.lblPhone1.Location = New System.Drawing.Point(12, 194)
        Me.lblPhone1.Name = "lblPhone1"
        Me.lblPhone1.Size = New System.Drawing.Size(110, 20)
        Me.lblPhone1.Text = "Phone"
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(128, 192)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(300, 22)
        Me.txtPhone1.TabIndex = 15
        '
        'lblPhone2
        '
        Me.lblPhone2.Location = New System.Drawing.Point(12, 220)
        Me.lblPhone2.Name = "lblPhone2"
        Me.lblPhone2.Size = New System.Drawing.Size(110, 20)
        Me.lblPhone2.Text = "Phone 2"
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(128, 218)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(300, 22)
        Me.txtPhone2.TabIndex = 17
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(12, 246)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(110, 20)
        Me.lblFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(128, 244)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(300, 22)
        Me.txtFax.TabIndex = 19
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(12, 272)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(110, 20)
        Me.lblEmail.Text = "Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(128, 270)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(300, 22)
        Me.txtEmail.TabIndex = 21
        '
        'lblCK
        '
        Me.lblCK.Location = New System.Drawing.Point(12, 298)
        Me.lblCK.Name = "lblCK"
        Me.lblCK.Size = New System.Drawing.Size(110, 20)
        Me.lblCK.Text = "Registration No."
        '
        'txtCK
        '
        Me.txtCK.Location = New System.Drawing.Point(128, 296)
        Me.txtCK.Name = "txtCK"
        Me.txtCK.Size = New System.Drawing.Size(300, 22)
        Me.txtCK.TabIndex = 23
        '
        'lblVAT
        '
        Me.lblVAT.Location = New System.Drawing.Point(12, 324)
        Me.lblVAT.Name = "lblVAT"
        Me.lblVAT.Size = New System.Drawing.Size(110, 20)
        Me.lblVAT.Text = "VAT No."
        '
        'txtVAT
        '
        Me.txtVAT.Location = New System.Drawing.Point(128, 322)
        Me.txtVAT.Name = "txtVAT"
        Me.txtVAT.Size = New System.Drawing.Size(300, 22)
        Me.txtVAT.TabIndex = 25
        '
        'lblCurYearBegan
        '
        Me.lblCurYearBegan.Location = New System.Drawing.Point(12, 358)
        Me.lblCurYearBegan.Name = "lblCurYearBegan"
        Me.lblCurYearBegan.Size = New System.Drawing.Size(110, 20)
        Me.lblCurYearBegan.Text = "Year Began"
        '
        'dtpCurYearBegan
        '
        Me.dtpCurYearBegan.Location = New System.Drawing.Point(128, 356)
        Me.dtpCurYearBegan.Name = "dtpCurYearBegan"
        Me.dtpCurYearBegan.Size = New System.Drawing.Size(140, 22)
        Me.dtpCurYearBegan.TabIndex = 27
        Me.dtpCurYearBegan.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblCurYearEnds
        '
        Me.lblCurYearEnds.Location = New System.Drawing.Point(12, 384)
        Me.lblCurYearEnds.Name = "lblCurYearEnds"
        Me.lblCurYearEnds.Size = New System.Drawing.Size(110, 20)
        Me.lblCurYearEnds.Text = "Year Ends"
        '
        'dtpCurYearEnds
        '
        Me.dtpCurYearEnds.Location = New System.Drawing.Point(128, 382)
        Me.dtpCurYearEnds.Name = "dtpCurYearEnds"
        Me.dtpCurYearEnds.Size = New System.Drawing.Size(140, 22)
        Me.dtpCurYearEnds.TabIndex = 29
        Me.dtpCurYearEnds.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lblDatesNoModify
        '
        Me.lblDatesNoModify.Location = New System.Drawing.Point(12, 410)
        Me.lblDatesNoModify.Name = "lblDatesNoModify"
        Me.lblDatesNoModify.Size = New System.Drawing.Size(300, 20)
        Me.lblDatesNoModify.Text = "The year dates can only be changed in exclusive mode."
        '
        'btnExclusiveMode
        '
        Me.btnExclusiveMode.Location = New System.Drawing.Point(318, 406)
        Me.btnExclusiveMode.Name = "btnExclusiveMode"
        Me.btnExclusiveMode.Size = New System.Drawing.Size(110, 26)
        Me.btnExclusiveMode.TabIndex = 31
        Me.btnExclusiveMode.Text = "Exclusive Mode"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(262, 442)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 26)
        Me.btnSave.TabIndex = 32
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(348, 442)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        '
        'frmCompanySetup
        '
        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 480)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblStreet1)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.lblStreet2)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblProvince)
        Me.Controls.Add(Me.txtProvince)
        Me.Controls.Add(Me.lblPostal)
        Me.Controls.Add(Me.txtPostal)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblPhone1)
        Me.Controls.Add(Me.txtPhone1)
        Me.Controls.Add(Me.lblPhone2)
        Me.Controls.Add(Me.txtPhone2)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblCK)
        Me.Controls.Add(Me.txtCK)
        Me.Controls.Add(Me.lblVAT)
        Me.Controls.Add(Me.txtVAT)
        Me.Controls.Add(Me.lblCurYearBegan)
        Me.Controls.Add(Me.dtpCurYearBegan)
        Me.Controls.Add(Me.lblCurYearEnds)
        Me.Controls.Add(Me.dtpCurYearEnds)
        Me.Controls.Add(Me.lblDatesNoModify)
        Me.Controls.Add(Me.btnExclusiveMode)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanySetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone1 As System.Windows.Forms.Label
    Friend WithEvents txtPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone2 As System.Windows.Forms.Label
    Friend WithEvents txtPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblCK As System.Windows.Forms.Label
    Friend WithEvents txtCK As System.Windows.Forms.TextBox
    Friend WithEvents lblVAT As System.Windows.Forms.Label
    Friend WithEvents txtVAT As System.Windows.Forms.TextBox
    Friend WithEvents lblCurYearBegan As System.Windows.Forms.Label
    Friend WithEvents dtpCurYearBegan As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCurYearEnds As System.Windows.Forms.Label
    Friend WithEvents dtpCurYearEnds As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDatesNoModify As System.Windows.Forms.Label
    Friend WithEvents btnExclusiveMode As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
