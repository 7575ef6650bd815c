Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCancelledSalesDocumentsSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCancelledSalesDocumentsSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDetail = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optGroupCust = New System.Windows.Forms.RadioButton()
        Me.optGroupUser = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelectedCustomers = New System.Windows.Forms.RadioButton()
        Me.optAllCustomers = New System.Windows.Forms.RadioButton()
        Me.txtSearchCustomers = New System.Windows.Forms.TextBox()
        Me.optSearchCustomers = New System.Windows.Forms.RadioButton()
        Me.chkInactiveCustomers = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optSelectedUsers = New System.Windows.Forms.RadioButton()
        Me.optAllUsers = New System.Windows.Forms.RadioButton()
        Me.txtSearchUsers = New System.Windows.Forms.TextBox()
        Me.optSearchUsers = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllUsers = New System.Windows.Forms.Button()
        Me.lvwUsers = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllCustomers = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lvwCustomers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(586, 371)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDetail)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'optDetail
        '
        Me.optDetail.AutoSize = True
        Me.optDetail.Location = New System.Drawing.Point(93, 19)
        Me.optDetail.Name = "optDetail"
        Me.optDetail.Size = New System.Drawing.Size(55, 17)
        Me.optDetail.TabIndex = 1
        Me.optDetail.Text = "Detail"
        Me.optDetail.UseVisualStyleBackColor = True
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.Location = New System.Drawing.Point(16, 19)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(71, 17)
        Me.optSummary.TabIndex = 0
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optGroupCust)
        Me.GroupBox5.Controls.Add(Me.optGroupUser)
        Me.GroupBox5.Location = New System.Drawing.Point(182, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(171, 45)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Group By"
        '
        'optGroupCust
        '
        Me.optGroupCust.AutoSize = True
        Me.optGroupCust.Location = New System.Drawing.Point(70, 19)
        Me.optGroupCust.Name = "optGroupCust"
        Me.optGroupCust.Size = New System.Drawing.Size(62, 17)
        Me.optGroupCust.TabIndex = 1
        Me.optGroupCust.Text = "#Cust#"
        Me.optGroupCust.UseVisualStyleBackColor = True
        '
        'optGroupUser
        '
        Me.optGroupUser.AutoSize = True
        Me.optGroupUser.Location = New System.Drawing.Point(16, 19)
        Me.optGroupUser.Name = "optGroupUser"
        Me.optGroupUser.Size = New System.Drawing.Size(48, 17)
        Me.optGroupUser.TabIndex = 0
        Me.optGroupUser.Text = "User"
        Me.optGroupUser.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelectedCustomers)
        Me.GroupBox3.Controls.Add(Me.optAllCustomers)
        Me.GroupBox3.Controls.Add(Me.txtSearchCustomers)
        Me.GroupBox3.Controls.Add(Me.optSearchCustomers)
        Me.GroupBox3.Location = New System.Drawing.Point(14, 71)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(356, 72)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Cust#s"
        '
        'optSelectedCustomers
        '
        Me.optSelectedCustomers.AutoSize = True
        Me.optSelectedCustomers.Location = New System.Drawing.Point(151, 19)
        Me.optSelectedCustomers.Name = "optSelectedCustomers"
        Me.optSelectedCustomers.Size = New System.Drawing.Size(113, 17)
        Me.optSelectedCustomers.TabIndex = 1
        Me.optSelectedCustomers.TabStop = True
        Me.optSelectedCustomers.Text = "Selected #Cust#s"
        Me.optSelectedCustomers.UseVisualStyleBackColor = True
        '
        'optAllCustomers
        '
        Me.optAllCustomers.AutoSize = True
        Me.optAllCustomers.Location = New System.Drawing.Point(16, 19)
        Me.optAllCustomers.Name = "optAllCustomers"
        Me.optAllCustomers.Size = New System.Drawing.Size(83, 17)
        Me.optAllCustomers.TabIndex = 0
        Me.optAllCustomers.TabStop = True
        Me.optAllCustomers.Text = "All #Cust#s"
        Me.optAllCustomers.UseVisualStyleBackColor = True
        '
        'txtSearchCustomers
        '
        Me.txtSearchCustomers.Enabled = False
        Me.txtSearchCustomers.Location = New System.Drawing.Point(84, 43)
        Me.txtSearchCustomers.Name = "txtSearchCustomers"
        Me.txtSearchCustomers.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchCustomers.TabIndex = 3
        '
        'optSearchCustomers
        '
        Me.optSearchCustomers.AutoSize = True
        Me.optSearchCustomers.Location = New System.Drawing.Point(16, 44)
        Me.optSearchCustomers.Name = "optSearchCustomers"
        Me.optSearchCustomers.Size = New System.Drawing.Size(62, 17)
        Me.optSearchCustomers.TabIndex = 2
        Me.optSearchCustomers.TabStop = True
        Me.optSearchCustomers.Text = "Search:"
        Me.optSearchCustomers.UseVisualStyleBackColor = True
        '
        'chkInactiveCustomers
        '
        Me.chkInactiveCustomers.AutoSize = True
        Me.chkInactiveCustomers.Location = New System.Drawing.Point(13, 331)
        Me.chkInactiveCustomers.Name = "chkInactiveCustomers"
        Me.chkInactiveCustomers.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveCustomers.TabIndex = 11
        Me.chkInactiveCustomers.Text = "Show Inactive"
        Me.chkInactiveCustomers.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optSelectedUsers)
        Me.GroupBox4.Controls.Add(Me.optAllUsers)
        Me.GroupBox4.Controls.Add(Me.txtSearchUsers)
        Me.GroupBox4.Controls.Add(Me.optSearchUsers)
        Me.GroupBox4.Location = New System.Drawing.Point(378, 71)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(356, 72)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter Users"
        '
        'optSelectedUsers
        '
        Me.optSelectedUsers.AutoSize = True
        Me.optSelectedUsers.Location = New System.Drawing.Point(111, 19)
        Me.optSelectedUsers.Name = "optSelectedUsers"
        Me.optSelectedUsers.Size = New System.Drawing.Size(99, 17)
        Me.optSelectedUsers.TabIndex = 5
        Me.optSelectedUsers.TabStop = True
        Me.optSelectedUsers.Text = "Selected Users"
        Me.optSelectedUsers.UseVisualStyleBackColor = True
        '
        'optAllUsers
        '
        Me.optAllUsers.AutoSize = True
        Me.optAllUsers.Location = New System.Drawing.Point(13, 21)
        Me.optAllUsers.Name = "optAllUsers"
        Me.optAllUsers.Size = New System.Drawing.Size(69, 17)
        Me.optAllUsers.TabIndex = 4
        Me.optAllUsers.TabStop = True
        Me.optAllUsers.Text = "All Users"
        Me.optAllUsers.UseVisualStyleBackColor = True
        '
        'txtSearchUsers
        '
        Me.txtSearchUsers.Enabled = False
        Me.txtSearchUsers.Location = New System.Drawing.Point(81, 43)
        Me.txtSearchUsers.Name = "txtSearchUsers"
        Me.txtSearchUsers.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchUsers.TabIndex = 7
        '
        'optSearchUsers
        '
        Me.optSearchUsers.AutoSize = True
        Me.optSearchUsers.Location = New System.Drawing.Point(13, 44)
        Me.optSearchUsers.Name = "optSearchUsers"
        Me.optSearchUsers.Size = New System.Drawing.Size(62, 17)
        Me.optSearchUsers.TabIndex = 6
        Me.optSearchUsers.TabStop = True
        Me.optSearchUsers.Text = "Search:"
        Me.optSearchUsers.UseVisualStyleBackColor = True
        '
        'cmdSelectAllUsers
        '
        Me.cmdSelectAllUsers.Location = New System.Drawing.Point(378, 327)
        Me.cmdSelectAllUsers.Name = "cmdSelectAllUsers"
        Me.cmdSelectAllUsers.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllUsers.TabIndex = 16
        Me.cmdSelectAllUsers.Text = "Select All"
        Me.cmdSelectAllUsers.UseVisualStyleBackColor = True
        '
        'lvwUsers
        '
        Me.lvwUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwUsers.FullRowSelect = True
        Me.lvwUsers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwUsers.HideSelection = False
        Me.lvwUsers.Location = New System.Drawing.Point(378, 145)
        Me.lvwUsers.Name = "lvwUsers"
        Me.lvwUsers.Size = New System.Drawing.Size(356, 176)
        Me.lvwUsers.TabIndex = 14
        Me.lvwUsers.UseCompatibleStateImageBehavior = False
        Me.lvwUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 133
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 160
        '
        'cmdSelectAllCustomers
        '
        Me.cmdSelectAllCustomers.Location = New System.Drawing.Point(150, 327)
        Me.cmdSelectAllCustomers.Name = "cmdSelectAllCustomers"
        Me.cmdSelectAllCustomers.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllCustomers.TabIndex = 12
        Me.cmdSelectAllCustomers.Text = "Select All"
        Me.cmdSelectAllCustomers.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpFinish)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpStart)
        Me.GroupBox2.Location = New System.Drawing.Point(360, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(374, 53)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Date Range"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(234, 19)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(51, 19)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'lvwCustomers
        '
        Me.lvwCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwCustomers.FullRowSelect = True
        Me.lvwCustomers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCustomers.HideSelection = False
        Me.lvwCustomers.Location = New System.Drawing.Point(14, 145)
        Me.lvwCustomers.Name = "lvwCustomers"
        Me.lvwCustomers.Size = New System.Drawing.Size(356, 176)
        Me.lvwCustomers.TabIndex = 21
        Me.lvwCustomers.UseCompatibleStateImageBehavior = False
        Me.lvwCustomers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Part"
        Me.ColumnHeader1.Width = 133
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 160
        '
        'frmRptCancelledSalesDocumentsSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(744, 412)
        Me.Controls.Add(Me.lvwCustomers)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkInactiveCustomers)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmdSelectAllUsers)
        Me.Controls.Add(Me.lvwUsers)
        Me.Controls.Add(Me.cmdSelectAllCustomers)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCancelledSalesDocumentsSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cancelled Sales Documents"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optGroupCust As System.Windows.Forms.RadioButton
    Friend WithEvents optGroupUser As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents optAllCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchCustomers As System.Windows.Forms.TextBox
    Friend WithEvents optSearchCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactiveCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSelectAllUsers As System.Windows.Forms.Button
    Friend WithEvents lvwUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllCustomers As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lvwCustomers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents optSelectedUsers As System.Windows.Forms.RadioButton
    Friend WithEvents optAllUsers As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchUsers As System.Windows.Forms.TextBox
    Friend WithEvents optSearchUsers As System.Windows.Forms.RadioButton
End Class
End Namespace
