Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportOpeningBalances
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
        Me.optInvHist = New System.Windows.Forms.RadioButton()
        Me.optCustAged = New System.Windows.Forms.RadioButton()
        Me.optVendorAged = New System.Windows.Forms.RadioButton()
        Me.lblCoLoc = New System.Windows.Forms.Label()
        Me.txtCoLoc = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'optInvHist
        '
        Me.optInvHist.Location = New System.Drawing.Point(12, 12)
        Me.optInvHist.Name = "optInvHist"
        Me.optInvHist.Size = New System.Drawing.Size(300, 17)
        Me.optInvHist.TabIndex = 0
        Me.optInvHist.Text = "Inventory History"
        Me.optInvHist.Checked = True
        '
        'optCustAged
        '
        Me.optCustAged.Location = New System.Drawing.Point(12, 35)
        Me.optCustAged.Name = "optCustAged"
        Me.optCustAged.Size = New System.Drawing.Size(300, 17)
        Me.optCustAged.TabIndex = 1
        Me.optCustAged.Text = "Customer Aged Balances"
        '
        'optVendorAged
        '
        Me.optVendorAged.Location = New System.Drawing.Point(12, 58)
        Me.optVendorAged.Name = "optVendorAged"
        Me.optVendorAged.Size = New System.Drawing.Size(300, 17)
        Me.optVendorAged.TabIndex = 2
        Me.optVendorAged.Text = "Vendor Aged Balances"
        '
        'lblCoLoc
        '
        Me.lblCoLoc.Location = New System.Drawing.Point(12, 90)
        Me.lblCoLoc.Name = "lblCoLoc"
        Me.lblCoLoc.Size = New System.Drawing.Size(90, 13)
        Me.lblCoLoc.TabIndex = 3
        Me.lblCoLoc.Text = "Excel Workbook:"
        '
        'txtCoLoc
        '
        Me.txtCoLoc.Location = New System.Drawing.Point(105, 87)
        Me.txtCoLoc.Name = "txtCoLoc"
        Me.txtCoLoc.Size = New System.Drawing.Size(220, 20)
        Me.txtCoLoc.TabIndex = 4
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(331, 86)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(30, 22)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "..."
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(205, 122)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        Me.OK_Button.Enabled = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(286, 122)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmImportOpeningBalances
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(374, 157)
        Me.Controls.Add(Me.optInvHist)
        Me.Controls.Add(Me.optCustAged)
        Me.Controls.Add(Me.optVendorAged)
        Me.Controls.Add(Me.lblCoLoc)
        Me.Controls.Add(Me.txtCoLoc)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportOpeningBalances"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Opening Balances"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optInvHist As System.Windows.Forms.RadioButton
    Friend WithEvents optCustAged As System.Windows.Forms.RadioButton
    Friend WithEvents optVendorAged As System.Windows.Forms.RadioButton
    Friend WithEvents lblCoLoc As System.Windows.Forms.Label
    Friend WithEvents txtCoLoc As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
