Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashUsers
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashUsers))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.lnkResetPassword = New System.Windows.Forms.LinkLabel()
        Me.lnkSubscribe = New System.Windows.Forms.LinkLabel()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdLogin = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lnkOnlineDocs = New System.Windows.Forms.LinkLabel()
        Me.lnkHelpDesk = New System.Windows.Forms.LinkLabel()
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel()
        Me.lblSupport = New System.Windows.Forms.Label()
        Me.lvwUsers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lnkForgotPassword)
        Me.Panel1.Controls.Add(Me.lnkResetPassword)
        Me.Panel1.Controls.Add(Me.lnkSubscribe)
        Me.Panel1.Controls.Add(Me.txtUserName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdLogin)
        Me.Panel1.Controls.Add(Me.txtPassword)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblVersion)
        Me.Panel1.Controls.Add(Me.lnkOnlineDocs)
        Me.Panel1.Controls.Add(Me.lnkHelpDesk)
        Me.Panel1.Controls.Add(Me.lnkWebsite)
        Me.Panel1.Controls.Add(Me.lblSupport)
        Me.Panel1.Location = New System.Drawing.Point(5, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(164, 326)
        Me.Panel1.TabIndex = 0
        '
        'lnkForgotPassword
        '
        Me.lnkForgotPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkForgotPassword.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkForgotPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnkForgotPassword.Image = My.Resources.Resources.Find
        Me.lnkForgotPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkForgotPassword.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkForgotPassword.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkForgotPassword.Location = New System.Drawing.Point(5, 166)
        Me.lnkForgotPassword.Name = "lnkForgotPassword"
        Me.lnkForgotPassword.Size = New System.Drawing.Size(123, 17)
        Me.lnkForgotPassword.TabIndex = 12
        Me.lnkForgotPassword.TabStop = True
        Me.lnkForgotPassword.Text = "Forgot Password?"
        Me.lnkForgotPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkResetPassword
        '
        Me.lnkResetPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkResetPassword.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkResetPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnkResetPassword.Image = My.Resources.Resources.Refresh
        Me.lnkResetPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkResetPassword.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkResetPassword.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkResetPassword.Location = New System.Drawing.Point(6, 142)
        Me.lnkResetPassword.Name = "lnkResetPassword"
        Me.lnkResetPassword.Size = New System.Drawing.Size(110, 17)
        Me.lnkResetPassword.TabIndex = 11
        Me.lnkResetPassword.TabStop = True
        Me.lnkResetPassword.Text = "Reset Password"
        Me.lnkResetPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkSubscribe
        '
        Me.lnkSubscribe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkSubscribe.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSubscribe.Image = My.Resources.Resources.Newspaper
        Me.lnkSubscribe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkSubscribe.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSubscribe.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkSubscribe.Location = New System.Drawing.Point(5, 279)
        Me.lnkSubscribe.Name = "lnkSubscribe"
        Me.lnkSubscribe.Size = New System.Drawing.Size(152, 17)
        Me.lnkSubscribe.TabIndex = 6
        Me.lnkSubscribe.TabStop = True
        Me.lnkSubscribe.Text = "Subscribe To Newsletter"
        Me.lnkSubscribe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserName
        '
        Me.txtUserName.Enabled = False
        Me.txtUserName.Location = New System.Drawing.Point(9, 28)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(144, 22)
        Me.txtUserName.TabIndex = 0
        Me.txtUserName.Text = "<Select User Name>"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "User Name:"
        '
        'cmdLogin
        '
        Me.cmdLogin.BackColor = System.Drawing.Color.White
        Me.cmdLogin.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdLogin.Enabled = False
        Me.cmdLogin.Location = New System.Drawing.Point(9, 103)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(67, 23)
        Me.cmdLogin.TabIndex = 2
        Me.cmdLogin.Text = "Login"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(9, 73)
        Me.txtPassword.MaxLength = 20
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(144, 22)
        Me.txtPassword.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Password:"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.White
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblVersion.Location = New System.Drawing.Point(3, 305)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(93, 13)
        Me.lblVersion.TabIndex = 10
        Me.lblVersion.Text = "Version: 1.0.1000"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkOnlineDocs
        '
        Me.lnkOnlineDocs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkOnlineDocs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkOnlineDocs.Image = My.Resources.Resources.Help__2_
        Me.lnkOnlineDocs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkOnlineDocs.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkOnlineDocs.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkOnlineDocs.Location = New System.Drawing.Point(5, 259)
        Me.lnkOnlineDocs.Name = "lnkOnlineDocs"
        Me.lnkOnlineDocs.Size = New System.Drawing.Size(146, 17)
        Me.lnkOnlineDocs.TabIndex = 5
        Me.lnkOnlineDocs.TabStop = True
        Me.lnkOnlineDocs.Text = "Online Documentation"
        Me.lnkOnlineDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkHelpDesk
        '
        Me.lnkHelpDesk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkHelpDesk.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkHelpDesk.Image = My.Resources.Resources.User_Tech_Support
        Me.lnkHelpDesk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkHelpDesk.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkHelpDesk.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkHelpDesk.Location = New System.Drawing.Point(5, 239)
        Me.lnkHelpDesk.Name = "lnkHelpDesk"
        Me.lnkHelpDesk.Size = New System.Drawing.Size(130, 17)
        Me.lnkHelpDesk.TabIndex = 4
        Me.lnkHelpDesk.TabStop = True
        Me.lnkHelpDesk.Text = "Obberen Helpdesk"
        Me.lnkHelpDesk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkWebsite
        '
        Me.lnkWebsite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkWebsite.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebsite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnkWebsite.Image = My.Resources.Resources.Internet
        Me.lnkWebsite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkWebsite.Location = New System.Drawing.Point(5, 219)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(124, 17)
        Me.lnkWebsite.TabIndex = 3
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Obberen Website"
        Me.lnkWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSupport
        '
        Me.lblSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSupport.AutoSize = True
        Me.lblSupport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupport.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblSupport.Location = New System.Drawing.Point(5, 199)
        Me.lblSupport.Name = "lblSupport"
        Me.lblSupport.Size = New System.Drawing.Size(49, 15)
        Me.lblSupport.TabIndex = 9
        Me.lblSupport.Text = "Support"
        '
        'lvwUsers
        '
        Me.lvwUsers.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwUsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwUsers.HideSelection = False
        Me.lvwUsers.LargeImageList = Me.ImageList1
        Me.lvwUsers.Location = New System.Drawing.Point(175, 77)
        Me.lvwUsers.MultiSelect = False
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.ShowGroups = False
        Me.lvwUsers.Size = New System.Drawing.Size(365, 326)
        Me.lvwUsers.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwUsers.TabIndex = 1
        Me.lvwUsers.TileSize = New System.Drawing.Size(310, 70)
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Tile
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "User"
        Me.ColumnHeader1.Width = 300
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Status"
        Me.ColumnHeader3.Width = 300
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Last Login"
        Me.ColumnHeader4.Width = 300
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "User Group Diverse.png")
        Me.ImageList1.Images.SetKeyName(1, "Window_Password.png")
        Me.ImageList1.Images.SetKeyName(2, "User Group Diverse Security.png")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Palladium_Premium_Header_Banner_535_x_64
        Me.PictureBox2.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(536, 65)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'frmSplashUsers
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(545, 415)
        Me.Controls.Add(Me.lvwUsers)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login..."
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lnkOnlineDocs As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHelpDesk As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSupport As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdLogin As System.Windows.Forms.Button
    Friend WithEvents lvwUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkSubscribe As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkForgotPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkResetPassword As System.Windows.Forms.LinkLabel
End Class
End Namespace
