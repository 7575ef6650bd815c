Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOSDrawer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOSDrawer))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdFind4 = New System.Windows.Forms.Button
        Me.txtDesc4 = New System.Windows.Forms.TextBox
        Me.txtAcct4 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lvwTenderTypes = New System.Windows.Forms.ListView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtAcctFrom = New System.Windows.Forms.TextBox
        Me.cmdFindFrom = New System.Windows.Forms.Button
        Me.txtDescFrom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblDepartment = New System.Windows.Forms.Label
        Me.cboDepartment = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPEDId = New System.Windows.Forms.Label
        Me.cboPEDId = New System.Windows.Forms.ComboBox
        Me.lblCustAcct = New System.Windows.Forms.Label
        Me.cmdCustLookup = New System.Windows.Forms.Button
        Me.txtCustName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmdFindReceipt = New System.Windows.Forms.Button
        Me.txtAcctReceipt = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtDescReceipt = New System.Windows.Forms.TextBox
        Me.cmdProfitCenter = New System.Windows.Forms.Button
        Me.txtProfitCenter = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(297, 554)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(53, 16)
        Me.txtName.MaxLength = 35
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(198, 26)
        Me.txtName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 19)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Name:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 19)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Cash Over / Short:"
        '
        'cmdFind4
        '
        Me.cmdFind4.Image = CType(resources.GetObject("cmdFind4.Image"), System.Drawing.Image)
        Me.cmdFind4.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind4.Location = New System.Drawing.Point(369, 19)
        Me.cmdFind4.Name = "cmdFind4"
        Me.cmdFind4.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind4.TabIndex = 0
        Me.cmdFind4.UseVisualStyleBackColor = True
        '
        'txtDesc4
        '
        Me.txtDesc4.Location = New System.Drawing.Point(193, 19)
        Me.txtDesc4.Name = "txtDesc4"
        Me.txtDesc4.ReadOnly = True
        Me.txtDesc4.Size = New System.Drawing.Size(170, 26)
        Me.txtDesc4.TabIndex = 3
        Me.txtDesc4.TabStop = False
        '
        'txtAcct4
        '
        Me.txtAcct4.Location = New System.Drawing.Point(120, 19)
        Me.txtAcct4.Name = "txtAcct4"
        Me.txtAcct4.ReadOnly = True
        Me.txtAcct4.Size = New System.Drawing.Size(67, 26)
        Me.txtAcct4.TabIndex = 2
        Me.txtAcct4.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lvwTenderTypes)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 122)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tender Types"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(1, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(545, 19)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "The Tender Type (Cash) is Required if Transactions will contain a Change Amount"
        '
        'lvwTenderTypes
        '
        Me.lvwTenderTypes.CheckBoxes = True
        Me.lvwTenderTypes.Location = New System.Drawing.Point(3, 22)
        Me.lvwTenderTypes.Name = "lvwTenderTypes"
        Me.lvwTenderTypes.Size = New System.Drawing.Size(425, 83)
        Me.lvwTenderTypes.TabIndex = 0
        Me.lvwTenderTypes.UseCompatibleStateImageBehavior = False
        Me.lvwTenderTypes.View = System.Windows.Forms.View.List
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdFind4)
        Me.GroupBox2.Controls.Add(Me.txtAcct4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtDesc4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 239)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(431, 60)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Expense Accounts"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtAcctFrom)
        Me.GroupBox3.Controls.Add(Me.cmdFindFrom)
        Me.GroupBox3.Controls.Add(Me.txtDescFrom)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 305)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(431, 58)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Opening Cash Account"
        '
        'txtAcctFrom
        '
        Me.txtAcctFrom.Location = New System.Drawing.Point(120, 19)
        Me.txtAcctFrom.Name = "txtAcctFrom"
        Me.txtAcctFrom.ReadOnly = True
        Me.txtAcctFrom.Size = New System.Drawing.Size(67, 26)
        Me.txtAcctFrom.TabIndex = 2
        Me.txtAcctFrom.TabStop = False
        '
        'cmdFindFrom
        '
        Me.cmdFindFrom.Image = CType(resources.GetObject("cmdFindFrom.Image"), System.Drawing.Image)
        Me.cmdFindFrom.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindFrom.Location = New System.Drawing.Point(369, 19)
        Me.cmdFindFrom.Name = "cmdFindFrom"
        Me.cmdFindFrom.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindFrom.TabIndex = 0
        Me.cmdFindFrom.UseVisualStyleBackColor = True
        '
        'txtDescFrom
        '
        Me.txtDescFrom.Location = New System.Drawing.Point(193, 19)
        Me.txtDescFrom.Name = "txtDescFrom"
        Me.txtDescFrom.ReadOnly = True
        Me.txtDescFrom.Size = New System.Drawing.Size(170, 26)
        Me.txtDescFrom.TabIndex = 3
        Me.txtDescFrom.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 19)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Petty Cash Account:"
        '
        'lblDepartment
        '
        Me.lblDepartment.AutoSize = True
        Me.lblDepartment.Location = New System.Drawing.Point(10, 54)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(86, 19)
        Me.lblDepartment.TabIndex = 7
        Me.lblDepartment.Text = "Department:"
        '
        'cboDepartment
        '
        Me.cboDepartment.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDepartment.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.FormattingEnabled = True
        Me.cboDepartment.Location = New System.Drawing.Point(92, 51)
        Me.cboDepartment.MaxDropDownItems = 20
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(166, 27)
        Me.cboDepartment.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdProfitCenter)
        Me.GroupBox4.Controls.Add(Me.txtProfitCenter)
        Me.GroupBox4.Controls.Add(Me.cboLocation)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.lblPEDId)
        Me.GroupBox4.Controls.Add(Me.cboPEDId)
        Me.GroupBox4.Controls.Add(Me.lblCustAcct)
        Me.GroupBox4.Controls.Add(Me.cmdCustLookup)
        Me.GroupBox4.Controls.Add(Me.txtCustName)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.lblDepartment)
        Me.GroupBox4.Controls.Add(Me.cboDepartment)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 370)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(431, 171)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Defaults"
        '
        'cboLocation
        '
        Me.cboLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(92, 106)
        Me.cboLocation.MaxDropDownItems = 20
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(166, 27)
        Me.cboLocation.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 19)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Location:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPEDId
        '
        Me.lblPEDId.AutoSize = True
        Me.lblPEDId.Location = New System.Drawing.Point(10, 136)
        Me.lblPEDId.Name = "lblPEDId"
        Me.lblPEDId.Size = New System.Drawing.Size(55, 19)
        Me.lblPEDId.TabIndex = 11
        Me.lblPEDId.Text = "PED ID:"
        '
        'cboPEDId
        '
        Me.cboPEDId.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboPEDId.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPEDId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPEDId.Enabled = False
        Me.cboPEDId.FormattingEnabled = True
        Me.cboPEDId.Location = New System.Drawing.Point(92, 133)
        Me.cboPEDId.MaxDropDownItems = 20
        Me.cboPEDId.Name = "cboPEDId"
        Me.cboPEDId.Size = New System.Drawing.Size(166, 27)
        Me.cboPEDId.TabIndex = 4
        '
        'lblCustAcct
        '
        Me.lblCustAcct.AutoSize = True
        Me.lblCustAcct.Location = New System.Drawing.Point(10, 83)
        Me.lblCustAcct.Name = "lblCustAcct"
        Me.lblCustAcct.Size = New System.Drawing.Size(72, 19)
        Me.lblCustAcct.TabIndex = 8
        Me.lblCustAcct.Text = "Customer:"
        Me.lblCustAcct.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(264, 79)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(29, 21)
        Me.cmdCustLookup.TabIndex = 2
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(92, 78)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(166, 26)
        Me.txtCustName.TabIndex = 9
        Me.txtCustName.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 19)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Profit Center:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdFindReceipt)
        Me.GroupBox5.Controls.Add(Me.txtAcctReceipt)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtDescReceipt)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 173)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(431, 60)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Receipt Account"
        '
        'cmdFindReceipt
        '
        Me.cmdFindReceipt.Image = CType(resources.GetObject("cmdFindReceipt.Image"), System.Drawing.Image)
        Me.cmdFindReceipt.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindReceipt.Location = New System.Drawing.Point(369, 21)
        Me.cmdFindReceipt.Name = "cmdFindReceipt"
        Me.cmdFindReceipt.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindReceipt.TabIndex = 0
        Me.cmdFindReceipt.UseVisualStyleBackColor = True
        '
        'txtAcctReceipt
        '
        Me.txtAcctReceipt.Location = New System.Drawing.Point(120, 21)
        Me.txtAcctReceipt.Name = "txtAcctReceipt"
        Me.txtAcctReceipt.ReadOnly = True
        Me.txtAcctReceipt.Size = New System.Drawing.Size(67, 26)
        Me.txtAcctReceipt.TabIndex = 2
        Me.txtAcctReceipt.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 19)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Account Receipts:"
        '
        'txtDescReceipt
        '
        Me.txtDescReceipt.Location = New System.Drawing.Point(193, 21)
        Me.txtDescReceipt.Name = "txtDescReceipt"
        Me.txtDescReceipt.ReadOnly = True
        Me.txtDescReceipt.Size = New System.Drawing.Size(170, 26)
        Me.txtDescReceipt.TabIndex = 3
        Me.txtDescReceipt.TabStop = False
        '
        'cmdProfitCenter
        '
        Me.cmdProfitCenter.Image = CType(resources.GetObject("cmdProfitCenter.Image"), System.Drawing.Image)
        Me.cmdProfitCenter.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProfitCenter.Location = New System.Drawing.Point(266, 24)
        Me.cmdProfitCenter.Name = "cmdProfitCenter"
        Me.cmdProfitCenter.Size = New System.Drawing.Size(27, 21)
        Me.cmdProfitCenter.TabIndex = 0
        Me.cmdProfitCenter.UseVisualStyleBackColor = True
        '
        'txtProfitCenter
        '
        Me.txtProfitCenter.Location = New System.Drawing.Point(92, 23)
        Me.txtProfitCenter.Name = "txtProfitCenter"
        Me.txtProfitCenter.ReadOnly = True
        Me.txtProfitCenter.Size = New System.Drawing.Size(166, 26)
        Me.txtProfitCenter.TabIndex = 6
        Me.txtProfitCenter.TabStop = False
        '
        'frmPOSDrawer
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(465, 606)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPOSDrawer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "POS Drawer"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdFind4 As System.Windows.Forms.Button
    Friend WithEvents txtDesc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct4 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAcctFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindFrom As System.Windows.Forms.Button
    Friend WithEvents txtDescFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFindReceipt As System.Windows.Forms.Button
    Friend WithEvents txtAcctReceipt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDescReceipt As System.Windows.Forms.TextBox
    Friend WithEvents lvwTenderTypes As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCustAcct As System.Windows.Forms.Label
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblPEDId As System.Windows.Forms.Label
    Friend WithEvents cboPEDId As System.Windows.Forms.ComboBox
    Friend WithEvents cmdProfitCenter As System.Windows.Forms.Button
    Friend WithEvents txtProfitCenter As System.Windows.Forms.TextBox

End Class
End Namespace
