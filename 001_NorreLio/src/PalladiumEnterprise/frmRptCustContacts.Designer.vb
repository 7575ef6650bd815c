Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCustContacts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustContacts))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lvCustomers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbJobTitle = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.chkPrintPicture = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSelectedJobTitle = New System.Windows.Forms.RadioButton()
        Me.optAllJobTitles = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(342, 372)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(78, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lvCustomers
        '
        Me.lvCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvCustomers.FullRowSelect = True
        Me.lvCustomers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvCustomers.HideSelection = False
        Me.lvCustomers.Location = New System.Drawing.Point(12, 195)
        Me.lvCustomers.Name = "lvCustomers"
        Me.lvCustomers.Size = New System.Drawing.Size(406, 145)
        Me.lvCustomers.TabIndex = 11
        Me.lvCustomers.UseCompatibleStateImageBehavior = False
        Me.lvCustomers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 300
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Job Title:"
        '
        'cbJobTitle
        '
        Me.cbJobTitle.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbJobTitle.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbJobTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbJobTitle.FormattingEnabled = True
        Me.cbJobTitle.Location = New System.Drawing.Point(16, 63)
        Me.cbJobTitle.Name = "cbJobTitle"
        Me.cbJobTitle.Size = New System.Drawing.Size(374, 21)
        Me.cbJobTitle.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(406, 71)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Cust#s"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Checked = True
        Me.optSelected.Location = New System.Drawing.Point(122, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(110, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected #Cust#s"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(79, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.Text = "All #Cust#s"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(306, 22)
        Me.txtSearch.TabIndex = 3
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 2
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'chkPrintPicture
        '
        Me.chkPrintPicture.AutoSize = True
        Me.chkPrintPicture.Location = New System.Drawing.Point(12, 376)
        Me.chkPrintPicture.Name = "chkPrintPicture"
        Me.chkPrintPicture.Size = New System.Drawing.Size(131, 17)
        Me.chkPrintPicture.TabIndex = 19
        Me.chkPrintPicture.Text = "Print Contact Picture"
        Me.chkPrintPicture.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSelectedJobTitle)
        Me.GroupBox2.Controls.Add(Me.optAllJobTitles)
        Me.GroupBox2.Controls.Add(Me.cbJobTitle)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(406, 100)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Job Titles"
        '
        'optSelectedJobTitle
        '
        Me.optSelectedJobTitle.AutoSize = True
        Me.optSelectedJobTitle.Checked = True
        Me.optSelectedJobTitle.Location = New System.Drawing.Point(122, 22)
        Me.optSelectedJobTitle.Name = "optSelectedJobTitle"
        Me.optSelectedJobTitle.Size = New System.Drawing.Size(110, 17)
        Me.optSelectedJobTitle.TabIndex = 12
        Me.optSelectedJobTitle.TabStop = True
        Me.optSelectedJobTitle.Text = "Selected Job Title"
        Me.optSelectedJobTitle.UseVisualStyleBackColor = True
        '
        'optAllJobTitles
        '
        Me.optAllJobTitles.AutoSize = True
        Me.optAllJobTitles.Location = New System.Drawing.Point(16, 22)
        Me.optAllJobTitles.Name = "optAllJobTitles"
        Me.optAllJobTitles.Size = New System.Drawing.Size(84, 17)
        Me.optAllJobTitles.TabIndex = 11
        Me.optAllJobTitles.Text = "All Job Titles"
        Me.optAllJobTitles.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(261, 372)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 347)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 22
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'frmRptCustContacts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(431, 407)
        Me.Controls.Add(Me.chkPrintPicture)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lvCustomers)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCustContacts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact List"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lvCustomers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbJobTitle As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrintPicture As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllJobTitles As System.Windows.Forms.RadioButton
    Friend WithEvents optSelectedJobTitle As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
End Class
End Namespace
