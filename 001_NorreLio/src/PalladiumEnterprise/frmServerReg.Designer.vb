Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerReg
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
        Me.lblConnName = New System.Windows.Forms.Label()
        Me.txtConnName = New System.Windows.Forms.TextBox()
        Me.pnlLocation = New System.Windows.Forms.Panel()
        Me.pnlLogin = New System.Windows.Forms.Panel()
        Me.optLocal = New System.Windows.Forms.RadioButton()
        Me.optRemote = New System.Windows.Forms.RadioButton()
        Me.optCloud = New System.Windows.Forms.RadioButton()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.lblCloudUser = New System.Windows.Forms.Label()
        Me.txtCloudUser = New System.Windows.Forms.TextBox()
        Me.lblCloudPassword = New System.Windows.Forms.Label()
        Me.txtCloudPassword = New System.Windows.Forms.TextBox()
        Me.optDefaultPwd = New System.Windows.Forms.RadioButton()
        Me.optUserDefined = New System.Windows.Forms.RadioButton()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.nudPort = New System.Windows.Forms.NumericUpDown()
        Me.chkVPNMode = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblConnName
        '
        Me.lblConnName.Location = New System.Drawing.Point(12, 15)
        Me.lblConnName.Name = "lblConnName"
        Me.lblConnName.Size = New System.Drawing.Size(110, 13)
        Me.lblConnName.TabIndex = 0
        Me.lblConnName.Text = "Connection Name:"
        '
        'txtConnName
        '
        Me.txtConnName.Location = New System.Drawing.Point(130, 12)
        Me.txtConnName.Name = "txtConnName"
        Me.txtConnName.Size = New System.Drawing.Size(220, 20)
        Me.txtConnName.TabIndex = 1
        '
        'optLocal
        '
        Me.optLocal.Location = New System.Drawing.Point(0, 0)
        Me.optLocal.Name = "optLocal"
        Me.optLocal.Size = New System.Drawing.Size(150, 17)
        Me.optLocal.TabIndex = 2
        Me.optLocal.Text = "This Computer"
        '
        'optRemote
        '
        Me.optRemote.Location = New System.Drawing.Point(0, 23)
        Me.optRemote.Name = "optRemote"
        Me.optRemote.Size = New System.Drawing.Size(150, 17)
        Me.optRemote.TabIndex = 3
        Me.optRemote.Text = "Network Server"
        '
        'optCloud
        '
        Me.optCloud.Location = New System.Drawing.Point(0, 46)
        Me.optCloud.Name = "optCloud"
        Me.optCloud.Size = New System.Drawing.Size(150, 17)
        Me.optCloud.TabIndex = 4
        Me.optCloud.Text = "Cloud Server"
        '
        'lblServer
        '
        Me.lblServer.Location = New System.Drawing.Point(12, 119)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(110, 13)
        Me.lblServer.TabIndex = 5
        Me.lblServer.Text = "Server:"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(130, 116)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(220, 20)
        Me.txtServer.TabIndex = 6
        '
        'lblCloudUser
        '
        Me.lblCloudUser.Location = New System.Drawing.Point(12, 145)
        Me.lblCloudUser.Name = "lblCloudUser"
        Me.lblCloudUser.Size = New System.Drawing.Size(110, 13)
        Me.lblCloudUser.TabIndex = 7
        Me.lblCloudUser.Text = "Cloud User:"
        '
        'txtCloudUser
        '
        Me.txtCloudUser.Location = New System.Drawing.Point(130, 142)
        Me.txtCloudUser.Name = "txtCloudUser"
        Me.txtCloudUser.Size = New System.Drawing.Size(220, 20)
        Me.txtCloudUser.TabIndex = 8
        '
        'lblCloudPassword
        '
        Me.lblCloudPassword.Location = New System.Drawing.Point(12, 171)
        Me.lblCloudPassword.Name = "lblCloudPassword"
        Me.lblCloudPassword.Size = New System.Drawing.Size(110, 13)
        Me.lblCloudPassword.TabIndex = 9
        Me.lblCloudPassword.Text = "Cloud Password:"
        '
        'txtCloudPassword
        '
        Me.txtCloudPassword.Location = New System.Drawing.Point(130, 168)
        Me.txtCloudPassword.Name = "txtCloudPassword"
        Me.txtCloudPassword.Size = New System.Drawing.Size(220, 20)
        Me.txtCloudPassword.TabIndex = 10
        Me.txtCloudPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'optDefaultPwd
        '
        Me.optDefaultPwd.Location = New System.Drawing.Point(0, 0)
        Me.optDefaultPwd.Name = "optDefaultPwd"
        Me.optDefaultPwd.Size = New System.Drawing.Size(150, 17)
        Me.optDefaultPwd.TabIndex = 11
        Me.optDefaultPwd.Text = "Default Login"
        '
        'optUserDefined
        '
        Me.optUserDefined.Location = New System.Drawing.Point(158, 0)
        Me.optUserDefined.Name = "optUserDefined"
        Me.optUserDefined.Size = New System.Drawing.Size(180, 17)
        Me.optUserDefined.TabIndex = 12
        Me.optUserDefined.Text = "User Defined Login"
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(12, 229)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(110, 13)
        Me.lblUser.TabIndex = 13
        Me.lblUser.Text = "User:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(130, 226)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(220, 20)
        Me.txtUser.TabIndex = 14
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(12, 255)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(110, 13)
        Me.lblPassword.TabIndex = 15
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(130, 252)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(220, 20)
        Me.txtPassword.TabIndex = 16
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'lblPort
        '
        Me.lblPort.Location = New System.Drawing.Point(12, 281)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(110, 13)
        Me.lblPort.TabIndex = 17
        Me.lblPort.Text = "Port:"
        '
        'nudPort
        '
        Me.nudPort.Location = New System.Drawing.Point(130, 278)
        Me.nudPort.Name = "nudPort"
        Me.nudPort.Size = New System.Drawing.Size(80, 20)
        Me.nudPort.TabIndex = 18
        Me.nudPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudPort.Value = New Decimal(New Integer() {1433, 0, 0, 0})
        '
        'chkVPNMode
        '
        Me.chkVPNMode.Location = New System.Drawing.Point(230, 279)
        Me.chkVPNMode.Name = "chkVPNMode"
        Me.chkVPNMode.Size = New System.Drawing.Size(120, 17)
        Me.chkVPNMode.TabIndex = 19
        Me.chkVPNMode.Text = "VPN Mode"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(194, 312)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 20
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(275, 312)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 21
        Me.Cancel_Button.Text = "Cancel"
        '
        'pnlLocation
        '
        Me.pnlLocation.Controls.Add(Me.optLocal)
        Me.pnlLocation.Controls.Add(Me.optRemote)
        Me.pnlLocation.Controls.Add(Me.optCloud)
        Me.pnlLocation.Location = New System.Drawing.Point(12, 44)
        Me.pnlLocation.Name = "pnlLocation"
        Me.pnlLocation.Size = New System.Drawing.Size(338, 65)
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.optDefaultPwd)
        Me.pnlLogin.Controls.Add(Me.optUserDefined)
        Me.pnlLogin.Location = New System.Drawing.Point(12, 200)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(338, 19)
        '
        'frmServerReg
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(364, 347)
        Me.Controls.Add(Me.lblConnName)
        Me.Controls.Add(Me.txtConnName)
        Me.Controls.Add(Me.pnlLocation)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.lblCloudUser)
        Me.Controls.Add(Me.txtCloudUser)
        Me.Controls.Add(Me.lblCloudPassword)
        Me.Controls.Add(Me.txtCloudPassword)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.nudPort)
        Me.Controls.Add(Me.chkVPNMode)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmServerReg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Server Connection"
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblConnName As System.Windows.Forms.Label
    Friend WithEvents txtConnName As System.Windows.Forms.TextBox
    Friend WithEvents pnlLocation As System.Windows.Forms.Panel
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents optLocal As System.Windows.Forms.RadioButton
    Friend WithEvents optRemote As System.Windows.Forms.RadioButton
    Friend WithEvents optCloud As System.Windows.Forms.RadioButton
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblCloudUser As System.Windows.Forms.Label
    Friend WithEvents txtCloudUser As System.Windows.Forms.TextBox
    Friend WithEvents lblCloudPassword As System.Windows.Forms.Label
    Friend WithEvents txtCloudPassword As System.Windows.Forms.TextBox
    Friend WithEvents optDefaultPwd As System.Windows.Forms.RadioButton
    Friend WithEvents optUserDefined As System.Windows.Forms.RadioButton
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents nudPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkVPNMode As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
