Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTenderType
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTenderType))
        Me.cmdAddAnother = New System.Windows.Forms.Button
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.txtAcct = New System.Windows.Forms.TextBox
        Me.lblInActive = New System.Windows.Forms.Label
        Me.lblDiplayOrder = New System.Windows.Forms.Label
        Me.nudDisplayOrder = New System.Windows.Forms.NumericUpDown
        Me.cmdFind = New System.Windows.Forms.Button
        Me.pictureBox = New System.Windows.Forms.PictureBox
        Me.cmdPrevious = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.chkIsAccount = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.nudOrgDisplayOrder = New System.Windows.Forms.NumericUpDown
        Me.chkInActive = New System.Windows.Forms.CheckBox
        Me.lblInactiveInfo = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtIPAddress = New System.Windows.Forms.TextBox
        Me.lblServer = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkIsCashBankInt = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudPort = New System.Windows.Forms.NumericUpDown
        Me.gbxProcess = New System.Windows.Forms.GroupBox
        Me.chkPOS = New System.Windows.Forms.CheckBox
        Me.chkLayBy = New System.Windows.Forms.CheckBox
        Me.chkSalesInvoice = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkIsCash = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudDisplayOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOrgDisplayOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxProcess.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(364, 321)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(73, 23)
        Me.cmdAddAnother.TabIndex = 13
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(203, 39)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(497, 22)
        Me.txtDescription.TabIndex = 1
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(75, 42)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(69, 13)
        Me.lblDescription.TabIndex = 16
        Me.lblDescription.Text = "Description:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(75, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(39, 13)
        Me.lblName.TabIndex = 15
        Me.lblName.Text = "Name:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(560, 318)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 14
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
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(203, 12)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 22)
        Me.txtName.TabIndex = 0
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(75, 80)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(52, 13)
        Me.lblAccount.TabIndex = 17
        Me.lblAccount.Text = "Account:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(276, 77)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc.TabIndex = 3
        Me.txtDesc.TabStop = False
        '
        'txtAcct
        '
        Me.txtAcct.Location = New System.Drawing.Point(203, 77)
        Me.txtAcct.Name = "txtAcct"
        Me.txtAcct.ReadOnly = True
        Me.txtAcct.Size = New System.Drawing.Size(67, 22)
        Me.txtAcct.TabIndex = 2
        Me.txtAcct.TabStop = False
        '
        'lblInActive
        '
        Me.lblInActive.AutoSize = True
        Me.lblInActive.Location = New System.Drawing.Point(75, 161)
        Me.lblInActive.Name = "lblInActive"
        Me.lblInActive.Size = New System.Drawing.Size(49, 13)
        Me.lblInActive.TabIndex = 20
        Me.lblInActive.Text = "Inactive:"
        '
        'lblDiplayOrder
        '
        Me.lblDiplayOrder.AutoSize = True
        Me.lblDiplayOrder.Location = New System.Drawing.Point(75, 108)
        Me.lblDiplayOrder.Name = "lblDiplayOrder"
        Me.lblDiplayOrder.Size = New System.Drawing.Size(80, 13)
        Me.lblDiplayOrder.TabIndex = 18
        Me.lblDiplayOrder.Text = "Display Order:"
        '
        'nudDisplayOrder
        '
        Me.nudDisplayOrder.Location = New System.Drawing.Point(203, 105)
        Me.nudDisplayOrder.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudDisplayOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDisplayOrder.Name = "nudDisplayOrder"
        Me.nudDisplayOrder.Size = New System.Drawing.Size(67, 22)
        Me.nudDisplayOrder.TabIndex = 5
        Me.nudDisplayOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDisplayOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
        Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind.Location = New System.Drawing.Point(452, 77)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind.TabIndex = 4
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'pictureBox
        '
        Me.pictureBox.Image = My.Resources.Resources.Checkbook
        Me.pictureBox.Location = New System.Drawing.Point(12, 12)
        Me.pictureBox.Name = "pictureBox"
        Me.pictureBox.Size = New System.Drawing.Size(48, 48)
        Me.pictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pictureBox.TabIndex = 33
        Me.pictureBox.TabStop = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(202, 321)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(74, 23)
        Me.cmdPrevious.TabIndex = 11
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(283, 321)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(74, 23)
        Me.cmdNext.TabIndex = 12
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'chkIsAccount
        '
        Me.chkIsAccount.AutoSize = True
        Me.chkIsAccount.Location = New System.Drawing.Point(203, 137)
        Me.chkIsAccount.Name = "chkIsAccount"
        Me.chkIsAccount.Size = New System.Drawing.Size(15, 14)
        Me.chkIsAccount.TabIndex = 7
        Me.chkIsAccount.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(75, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "On Account:"
        '
        'nudOrgDisplayOrder
        '
        Me.nudOrgDisplayOrder.Location = New System.Drawing.Point(278, 105)
        Me.nudOrgDisplayOrder.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudOrgDisplayOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudOrgDisplayOrder.Name = "nudOrgDisplayOrder"
        Me.nudOrgDisplayOrder.Size = New System.Drawing.Size(67, 22)
        Me.nudOrgDisplayOrder.TabIndex = 6
        Me.nudOrgDisplayOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudOrgDisplayOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudOrgDisplayOrder.Visible = False
        '
        'chkInActive
        '
        Me.chkInActive.AutoSize = True
        Me.chkInActive.Location = New System.Drawing.Point(203, 161)
        Me.chkInActive.Name = "chkInActive"
        Me.chkInActive.Size = New System.Drawing.Size(15, 14)
        Me.chkInActive.TabIndex = 8
        Me.chkInActive.UseVisualStyleBackColor = True
        '
        'lblInactiveInfo
        '
        Me.lblInactiveInfo.AutoSize = True
        Me.lblInactiveInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInactiveInfo.Location = New System.Drawing.Point(224, 161)
        Me.lblInactiveInfo.Name = "lblInactiveInfo"
        Me.lblInactiveInfo.Size = New System.Drawing.Size(271, 13)
        Me.lblInactiveInfo.TabIndex = 21
        Me.lblInactiveInfo.Text = "Tender cannot be Inactive because it has been used"
        Me.lblInactiveInfo.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtIPAddress)
        Me.GroupBox3.Controls.Add(Me.lblServer)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.chkIsCashBankInt)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.nudPort)
        Me.GroupBox3.Location = New System.Drawing.Point(206, 219)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(497, 90)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Integration Settings"
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Location = New System.Drawing.Point(242, 19)
        Me.txtIPAddress.MaxLength = 100
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.ReadOnly = True
        Me.txtIPAddress.Size = New System.Drawing.Size(236, 22)
        Me.txtIPAddress.TabIndex = 1
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(173, 22)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(63, 13)
        Me.lblServer.TabIndex = 4
        Me.lblServer.Text = "IP Address:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cashbank Integration:"
        '
        'chkIsCashBankInt
        '
        Me.chkIsCashBankInt.AutoSize = True
        Me.chkIsCashBankInt.Location = New System.Drawing.Point(140, 21)
        Me.chkIsCashBankInt.Name = "chkIsCashBankInt"
        Me.chkIsCashBankInt.Size = New System.Drawing.Size(15, 14)
        Me.chkIsCashBankInt.TabIndex = 0
        Me.chkIsCashBankInt.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(173, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Port #:"
        '
        'nudPort
        '
        Me.nudPort.Enabled = False
        Me.nudPort.Location = New System.Drawing.Point(242, 47)
        Me.nudPort.Maximum = New Decimal(New Integer() {65555, 0, 0, 0})
        Me.nudPort.Name = "nudPort"
        Me.nudPort.ReadOnly = True
        Me.nudPort.Size = New System.Drawing.Size(95, 22)
        Me.nudPort.TabIndex = 2
        Me.nudPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbxProcess
        '
        Me.gbxProcess.Controls.Add(Me.chkPOS)
        Me.gbxProcess.Controls.Add(Me.chkLayBy)
        Me.gbxProcess.Controls.Add(Me.chkSalesInvoice)
        Me.gbxProcess.Location = New System.Drawing.Point(68, 219)
        Me.gbxProcess.Name = "gbxProcess"
        Me.gbxProcess.Size = New System.Drawing.Size(126, 90)
        Me.gbxProcess.TabIndex = 9
        Me.gbxProcess.TabStop = False
        Me.gbxProcess.Text = "Processing"
        '
        'chkPOS
        '
        Me.chkPOS.AutoSize = True
        Me.chkPOS.Location = New System.Drawing.Point(16, 63)
        Me.chkPOS.Name = "chkPOS"
        Me.chkPOS.Size = New System.Drawing.Size(98, 17)
        Me.chkPOS.TabIndex = 2
        Me.chkPOS.Text = "Point Of Sales"
        Me.chkPOS.UseVisualStyleBackColor = True
        '
        'chkLayBy
        '
        Me.chkLayBy.AutoSize = True
        Me.chkLayBy.Location = New System.Drawing.Point(16, 42)
        Me.chkLayBy.Name = "chkLayBy"
        Me.chkLayBy.Size = New System.Drawing.Size(66, 17)
        Me.chkLayBy.TabIndex = 1
        Me.chkLayBy.Text = "Lay-By's"
        Me.chkLayBy.UseVisualStyleBackColor = True
        '
        'chkSalesInvoice
        '
        Me.chkSalesInvoice.AutoSize = True
        Me.chkSalesInvoice.Location = New System.Drawing.Point(16, 21)
        Me.chkSalesInvoice.Name = "chkSalesInvoice"
        Me.chkSalesInvoice.Size = New System.Drawing.Size(96, 17)
        Me.chkSalesInvoice.TabIndex = 0
        Me.chkSalesInvoice.Text = "Sales Invoices"
        Me.chkSalesInvoice.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(75, 189)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Cash:"
        '
        'chkIsCash
        '
        Me.chkIsCash.AutoSize = True
        Me.chkIsCash.Location = New System.Drawing.Point(203, 189)
        Me.chkIsCash.Name = "chkIsCash"
        Me.chkIsCash.Size = New System.Drawing.Size(15, 14)
        Me.chkIsCash.TabIndex = 36
        Me.chkIsCash.UseVisualStyleBackColor = True
        '
        'frmTenderType
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(718, 359)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkIsCash)
        Me.Controls.Add(Me.gbxProcess)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblInactiveInfo)
        Me.Controls.Add(Me.chkInActive)
        Me.Controls.Add(Me.nudOrgDisplayOrder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkIsAccount)
        Me.Controls.Add(Me.nudDisplayOrder)
        Me.Controls.Add(Me.lblDiplayOrder)
        Me.Controls.Add(Me.lblInActive)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtAcct)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.pictureBox)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTenderType"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tender Type"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nudDisplayOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOrgDisplayOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxProcess.ResumeLayout(False)
        Me.gbxProcess.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct As System.Windows.Forms.TextBox
    Friend WithEvents lblInActive As System.Windows.Forms.Label
    Friend WithEvents lblDiplayOrder As System.Windows.Forms.Label
    Friend WithEvents nudDisplayOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIsAccount As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudOrgDisplayOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkInActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblInactiveInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkIsCashBankInt As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents gbxProcess As System.Windows.Forms.GroupBox
    Friend WithEvents chkPOS As System.Windows.Forms.CheckBox
    Friend WithEvents chkLayBy As System.Windows.Forms.CheckBox
    Friend WithEvents chkSalesInvoice As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkIsCash As System.Windows.Forms.CheckBox

End Class
End Namespace
