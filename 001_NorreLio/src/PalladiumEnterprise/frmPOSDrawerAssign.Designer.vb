Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOSDrawerAssign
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboProfile = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTerminal = New System.Windows.Forms.ComboBox()
        Me.lblCashName = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudOpenCash = New System.Windows.Forms.NumericUpDown()
        Me.txtDrawer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpSessionDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboTender = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboUser = New System.Windows.Forms.ComboBox()
        Me.chkAllowChangeUsers = New System.Windows.Forms.CheckBox()
        Me.lblChangeUserNote = New System.Windows.Forms.Label()
        CType(Me.nudOpenCash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 194)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Default Touch-Screen:"
        '
        'cboProfile
        '
        Me.cboProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProfile.FormattingEnabled = True
        Me.cboProfile.Location = New System.Drawing.Point(162, 191)
        Me.cboProfile.MaxDropDownItems = 20
        Me.cboProfile.Name = "cboProfile"
        Me.cboProfile.Size = New System.Drawing.Size(156, 21)
        Me.cboProfile.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 157)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Offline Terminal:"
        '
        'cboTerminal
        '
        Me.cboTerminal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerminal.FormattingEnabled = True
        Me.cboTerminal.Location = New System.Drawing.Point(162, 157)
        Me.cboTerminal.MaxDropDownItems = 20
        Me.cboTerminal.Name = "cboTerminal"
        Me.cboTerminal.Size = New System.Drawing.Size(156, 21)
        Me.cboTerminal.TabIndex = 48
        '
        'lblCashName
        '
        Me.lblCashName.AutoSize = True
        Me.lblCashName.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblCashName.Location = New System.Drawing.Point(159, 319)
        Me.lblCashName.Name = "lblCashName"
        Me.lblCashName.Size = New System.Drawing.Size(40, 13)
        Me.lblCashName.TabIndex = 47
        Me.lblCashName.Text = "Label1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Drawer:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 294)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Open Cash:"
        '
        'nudOpenCash
        '
        Me.nudOpenCash.DecimalPlaces = 2
        Me.nudOpenCash.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudOpenCash.Location = New System.Drawing.Point(162, 294)
        Me.nudOpenCash.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudOpenCash.Name = "nudOpenCash"
        Me.nudOpenCash.Size = New System.Drawing.Size(156, 22)
        Me.nudOpenCash.TabIndex = 40
        Me.nudOpenCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOpenCash.ThousandsSeparator = True
        '
        'txtDrawer
        '
        Me.txtDrawer.Location = New System.Drawing.Point(162, 37)
        Me.txtDrawer.Name = "txtDrawer"
        Me.txtDrawer.ReadOnly = True
        Me.txtDrawer.Size = New System.Drawing.Size(156, 22)
        Me.txtDrawer.TabIndex = 46
        Me.txtDrawer.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 227)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Session:"
        '
        'dtpSessionDate
        '
        Me.dtpSessionDate.Location = New System.Drawing.Point(162, 227)
        Me.dtpSessionDate.Name = "dtpSessionDate"
        Me.dtpSessionDate.Size = New System.Drawing.Size(156, 22)
        Me.dtpSessionDate.TabIndex = 39
        Me.dtpSessionDate.Value = New Date(2007, 11, 14, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "User:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(160, 341)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 41
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 52
        Me.Label7.Text = "Cash Float Allocation:"
        '
        'cboTender
        '
        Me.cboTender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTender.FormattingEnabled = True
        Me.cboTender.Location = New System.Drawing.Point(162, 262)
        Me.cboTender.MaxDropDownItems = 20
        Me.cboTender.Name = "cboTender"
        Me.cboTender.Size = New System.Drawing.Size(156, 21)
        Me.cboTender.TabIndex = 53
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(33, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 13)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Change POS User:"
        '
        'cboUser
        '
        Me.cboUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUser.FormattingEnabled = True
        Me.cboUser.Location = New System.Drawing.Point(163, 71)
        Me.cboUser.MaxDropDownItems = 20
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(156, 21)
        Me.cboUser.TabIndex = 56
        '
        'chkAllowChangeUsers
        '
        Me.chkAllowChangeUsers.AutoSize = True
        Me.chkAllowChangeUsers.Location = New System.Drawing.Point(162, 107)
        Me.chkAllowChangeUsers.Name = "chkAllowChangeUsers"
        Me.chkAllowChangeUsers.Size = New System.Drawing.Size(15, 14)
        Me.chkAllowChangeUsers.TabIndex = 57
        Me.chkAllowChangeUsers.UseVisualStyleBackColor = True
        '
        'lblChangeUserNote
        '
        Me.lblChangeUserNote.ForeColor = System.Drawing.Color.Red
        Me.lblChangeUserNote.Location = New System.Drawing.Point(160, 124)
        Me.lblChangeUserNote.Name = "lblChangeUserNote"
        Me.lblChangeUserNote.Size = New System.Drawing.Size(212, 30)
        Me.lblChangeUserNote.TabIndex = 58
        Me.lblChangeUserNote.Text = "Changing POS Users will result in the main user being logged into Obberen"
        Me.lblChangeUserNote.Visible = False
        '
        'frmPOSDrawerAssign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(374, 392)
        Me.Controls.Add(Me.lblChangeUserNote)
        Me.Controls.Add(Me.chkAllowChangeUsers)
        Me.Controls.Add(Me.cboUser)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboTender)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboProfile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboTerminal)
        Me.Controls.Add(Me.lblCashName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudOpenCash)
        Me.Controls.Add(Me.txtDrawer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpSessionDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOSDrawerAssign"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "POS Drawer Assignment"
        CType(Me.nudOpenCash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTerminal As System.Windows.Forms.ComboBox
    Friend WithEvents lblCashName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudOpenCash As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDrawer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpSessionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboTender As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllowChangeUsers As System.Windows.Forms.CheckBox
    Friend WithEvents lblChangeUserNote As System.Windows.Forms.Label

End Class
End Namespace
