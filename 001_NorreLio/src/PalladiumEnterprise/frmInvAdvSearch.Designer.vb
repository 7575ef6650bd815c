Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvAdvSearch
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSearch = New System.Windows.Forms.Label
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.optForDesc = New System.Windows.Forms.RadioButton
        Me.optForFields = New System.Windows.Forms.RadioButton
        Me.lvwMaster = New System.Windows.Forms.ListView
        Me.clhPartNumber = New System.Windows.Forms.ColumnHeader
        Me.clhDesc = New System.Windows.Forms.ColumnHeader
        Me.clhCategory = New System.Windows.Forms.ColumnHeader
        Me.lblNotShown = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(12, 15)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Text = "Search for:"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(90, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 20)
        Me.txtSearch.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(400, 10)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(75, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "&Search"
        '
        'optForDesc
        '
        Me.optForDesc.AutoSize = True
        Me.optForDesc.Checked = True
        Me.optForDesc.Location = New System.Drawing.Point(90, 38)
        Me.optForDesc.Name = "optForDesc"
        Me.optForDesc.TabIndex = 2
        Me.optForDesc.TabStop = True
        Me.optForDesc.Text = "Item Number / Description"
        '
        'optForFields
        '
        Me.optForFields.AutoSize = True
        Me.optForFields.Location = New System.Drawing.Point(260, 38)
        Me.optForFields.Name = "optForFields"
        Me.optForFields.TabIndex = 3
        Me.optForFields.Text = "User Defined Fields"
        '
        'lvwMaster
        '
        Me.lvwMaster.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwMaster.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhPartNumber, Me.clhDesc, Me.clhCategory})
        Me.lvwMaster.FullRowSelect = True
        Me.lvwMaster.HideSelection = False
        Me.lvwMaster.Location = New System.Drawing.Point(12, 64)
        Me.lvwMaster.MultiSelect = False
        Me.lvwMaster.Name = "lvwMaster"
        Me.lvwMaster.Size = New System.Drawing.Size(560, 300)
        Me.lvwMaster.TabIndex = 4
        Me.lvwMaster.View = System.Windows.Forms.View.Details
        '
        'clhPartNumber
        '
        Me.clhPartNumber.Text = "Item Number"
        Me.clhPartNumber.Width = 150
        '
        'clhDesc
        '
        Me.clhDesc.Text = "Description"
        Me.clhDesc.Width = 260
        '
        'clhCategory
        '
        Me.clhCategory.Text = "Category"
        Me.clhCategory.Width = 130
        '
        'lblNotShown
        '
        Me.lblNotShown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNotShown.AutoSize = True
        Me.lblNotShown.Location = New System.Drawing.Point(12, 377)
        Me.lblNotShown.Name = "lblNotShown"
        Me.lblNotShown.Text = "Items Marked Inactive Not Shown"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(416, 372)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "Select"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(497, 372)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmInvAdvSearch
        '
        Me.AcceptButton = Me.cmdSearch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 404)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.optForDesc)
        Me.Controls.Add(Me.optForFields)
        Me.Controls.Add(Me.lvwMaster)
        Me.Controls.Add(Me.lblNotShown)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.MinimizeBox = False
        Me.Name = "frmInvAdvSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Item Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents optForDesc As System.Windows.Forms.RadioButton
    Friend WithEvents optForFields As System.Windows.Forms.RadioButton
    Friend WithEvents lvwMaster As System.Windows.Forms.ListView
    Friend WithEvents clhPartNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblNotShown As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
