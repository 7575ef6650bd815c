Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSBulkOutlook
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
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.flxContacts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.flxContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Location = New System.Drawing.Point(12, 12)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Text = "Tick the contacts to send to:"
        '
        'flxContacts
        '
        Me.flxContacts.Cols.Count = 4
        Me.flxContacts.Cols(0).DataType = GetType(Boolean)
        Me.flxContacts.Cols(0).Width = 30
        Me.flxContacts.Cols(1).Caption = "Name"
        Me.flxContacts.Cols(1).AllowEditing = False
        Me.flxContacts.Cols(1).Width = 180
        Me.flxContacts.Cols(2).Caption = "Company"
        Me.flxContacts.Cols(2).AllowEditing = False
        Me.flxContacts.Cols(2).Width = 180
        Me.flxContacts.Cols(3).Caption = "Cell Number"
        Me.flxContacts.Cols(3).AllowEditing = False
        Me.flxContacts.Cols(3).Width = 120
        Me.flxContacts.Cols.Fixed = 0
        Me.flxContacts.Rows.Count = 1
        Me.flxContacts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxContacts.Location = New System.Drawing.Point(12, 36)
        Me.flxContacts.Name = "flxContacts"
        Me.flxContacts.Size = New System.Drawing.Size(560, 300)
        Me.flxContacts.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(416, 346)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(497, 346)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmSMSBulkOutlook
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 381)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.flxContacts)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Name = "frmSMSBulkOutlook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Cell Numbers from Outlook"
        CType(Me.flxContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents flxContacts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
