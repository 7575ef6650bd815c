Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactPicker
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
        Me.lblMultiSelect = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lvwContacts = New System.Windows.Forms.ListView()
        Me.colCustVendName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colJobTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colEmail = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMobile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optSortJobTitle = New System.Windows.Forms.RadioButton()
        Me.optSortName = New System.Windows.Forms.RadioButton()
        Me.lvwContactsCopy = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.gpxEmailFields = New System.Windows.Forms.GroupBox()
        Me.optBcc = New System.Windows.Forms.RadioButton()
        Me.optCc = New System.Windows.Forms.RadioButton()
        Me.optTo = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gpxEmailFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMultiSelect
        '
        Me.lblMultiSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMultiSelect.AutoSize = True
        Me.lblMultiSelect.Location = New System.Drawing.Point(358, 295)
        Me.lblMultiSelect.Name = "lblMultiSelect"
        Me.lblMultiSelect.Size = New System.Drawing.Size(233, 13)
        Me.lblMultiSelect.TabIndex = 9
        Me.lblMultiSelect.Text = "Select Multiple Contacts by using Ctrl / Shift"
        Me.lblMultiSelect.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(681, 287)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 7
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
        'lvwContacts
        '
        Me.lvwContacts.AllowDrop = True
        Me.lvwContacts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCustVendName, Me.colName, Me.colJobTitle, Me.colEmail, Me.colTel, Me.colMobile})
        Me.lvwContacts.FullRowSelect = True
        Me.lvwContacts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwContacts.HideSelection = False
        Me.lvwContacts.Location = New System.Drawing.Point(12, 28)
        Me.lvwContacts.MultiSelect = False
        Me.lvwContacts.Name = "lvwContacts"
        Me.lvwContacts.Size = New System.Drawing.Size(815, 243)
        Me.lvwContacts.TabIndex = 10
        Me.lvwContacts.UseCompatibleStateImageBehavior = False
        Me.lvwContacts.View = System.Windows.Forms.View.Details
        '
        'colCustVendName
        '
        Me.colCustVendName.Text = "#Cust#"
        Me.colCustVendName.Width = 180
        '
        'colName
        '
        Me.colName.Text = "Contact Name"
        Me.colName.Width = 112
        '
        'colJobTitle
        '
        Me.colJobTitle.Text = "Job Title"
        Me.colJobTitle.Width = 140
        '
        'colEmail
        '
        Me.colEmail.Text = "Email"
        Me.colEmail.Width = 134
        '
        'colTel
        '
        Me.colTel.Text = "Telephone No."
        Me.colTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTel.Width = 114
        '
        'colMobile
        '
        Me.colMobile.Text = "Mobile No."
        Me.colMobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMobile.Width = 102
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.btnSearch})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(839, 25)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel1.Text = "Search:"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(100, 25)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optSortJobTitle)
        Me.GroupBox1.Controls.Add(Me.optSortName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 277)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 39)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sort By:"
        '
        'optSortJobTitle
        '
        Me.optSortJobTitle.AutoSize = True
        Me.optSortJobTitle.Location = New System.Drawing.Point(93, 16)
        Me.optSortJobTitle.Name = "optSortJobTitle"
        Me.optSortJobTitle.Size = New System.Drawing.Size(65, 17)
        Me.optSortJobTitle.TabIndex = 1
        Me.optSortJobTitle.Text = "Job Title"
        Me.optSortJobTitle.UseVisualStyleBackColor = True
        '
        'optSortName
        '
        Me.optSortName.AutoSize = True
        Me.optSortName.Checked = True
        Me.optSortName.Location = New System.Drawing.Point(17, 16)
        Me.optSortName.Name = "optSortName"
        Me.optSortName.Size = New System.Drawing.Size(53, 17)
        Me.optSortName.TabIndex = 0
        Me.optSortName.TabStop = True
        Me.optSortName.Text = "Name"
        Me.optSortName.UseVisualStyleBackColor = True
        '
        'lvwContactsCopy
        '
        Me.lvwContactsCopy.AllowDrop = True
        Me.lvwContactsCopy.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwContactsCopy.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwContactsCopy.FullRowSelect = True
        Me.lvwContactsCopy.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwContactsCopy.HideSelection = False
        Me.lvwContactsCopy.Location = New System.Drawing.Point(12, 28)
        Me.lvwContactsCopy.MultiSelect = False
        Me.lvwContactsCopy.Name = "lvwContactsCopy"
        Me.lvwContactsCopy.Size = New System.Drawing.Size(815, 243)
        Me.lvwContactsCopy.TabIndex = 13
        Me.lvwContactsCopy.UseCompatibleStateImageBehavior = False
        Me.lvwContactsCopy.View = System.Windows.Forms.View.Details
        Me.lvwContactsCopy.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 112
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Job Title"
        Me.ColumnHeader2.Width = 140
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Email"
        Me.ColumnHeader3.Width = 134
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Telephone No."
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 114
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Mobile No."
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 102
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "#Cust#"
        Me.ColumnHeader6.Width = 180
        '
        'gpxEmailFields
        '
        Me.gpxEmailFields.Controls.Add(Me.optBcc)
        Me.gpxEmailFields.Controls.Add(Me.optCc)
        Me.gpxEmailFields.Controls.Add(Me.optTo)
        Me.gpxEmailFields.Location = New System.Drawing.Point(194, 277)
        Me.gpxEmailFields.Name = "gpxEmailFields"
        Me.gpxEmailFields.Size = New System.Drawing.Size(158, 39)
        Me.gpxEmailFields.TabIndex = 14
        Me.gpxEmailFields.TabStop = False
        Me.gpxEmailFields.Text = "Email Field:"
        Me.gpxEmailFields.Visible = False
        '
        'optBcc
        '
        Me.optBcc.AutoSize = True
        Me.optBcc.Location = New System.Drawing.Point(103, 16)
        Me.optBcc.Name = "optBcc"
        Me.optBcc.Size = New System.Drawing.Size(44, 17)
        Me.optBcc.TabIndex = 2
        Me.optBcc.Text = "Bcc"
        Me.optBcc.UseVisualStyleBackColor = True
        '
        'optCc
        '
        Me.optCc.AutoSize = True
        Me.optCc.Location = New System.Drawing.Point(60, 16)
        Me.optCc.Name = "optCc"
        Me.optCc.Size = New System.Drawing.Size(38, 17)
        Me.optCc.TabIndex = 1
        Me.optCc.Text = "Cc"
        Me.optCc.UseVisualStyleBackColor = True
        '
        'optTo
        '
        Me.optTo.AutoSize = True
        Me.optTo.Checked = True
        Me.optTo.Location = New System.Drawing.Point(17, 16)
        Me.optTo.Name = "optTo"
        Me.optTo.Size = New System.Drawing.Size(38, 17)
        Me.optTo.TabIndex = 0
        Me.optTo.TabStop = True
        Me.optTo.Text = "To"
        Me.optTo.UseVisualStyleBackColor = True
        '
        'frmContactPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(839, 328)
        Me.Controls.Add(Me.gpxEmailFields)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lvwContacts)
        Me.Controls.Add(Me.lblMultiSelect)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lvwContactsCopy)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContactPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please Select Contact..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gpxEmailFields.ResumeLayout(False)
        Me.gpxEmailFields.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMultiSelect As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lvwContacts As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colJobTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTel As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMobile As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSortJobTitle As System.Windows.Forms.RadioButton
    Friend WithEvents optSortName As System.Windows.Forms.RadioButton
    Friend WithEvents colCustVendName As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwContactsCopy As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents gpxEmailFields As System.Windows.Forms.GroupBox
    Friend WithEvents optBcc As System.Windows.Forms.RadioButton
    Friend WithEvents optCc As System.Windows.Forms.RadioButton
    Friend WithEvents optTo As System.Windows.Forms.RadioButton

End Class
End Namespace
