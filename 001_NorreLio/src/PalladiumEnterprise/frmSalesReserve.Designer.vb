Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesReserve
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.cmdReserve = New System.Windows.Forms.Button()
        Me.optInvoice = New System.Windows.Forms.RadioButton()
        Me.optCreditNote = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Document Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Location = New System.Drawing.Point(123, 12)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = True
        Me.txtDocNumber.Size = New System.Drawing.Size(157, 26)
        Me.txtDocNumber.TabIndex = 6
        Me.txtDocNumber.TabStop = False
        '
        'cmdReserve
        '
        Me.cmdReserve.Location = New System.Drawing.Point(121, 94)
        Me.cmdReserve.Name = "cmdReserve"
        Me.cmdReserve.Size = New System.Drawing.Size(157, 23)
        Me.cmdReserve.TabIndex = 3
        Me.cmdReserve.Text = "Find and Reserve Number"
        Me.cmdReserve.UseVisualStyleBackColor = True
        '
        'optInvoice
        '
        Me.optInvoice.AutoSize = True
        Me.optInvoice.Checked = True
        Me.optInvoice.Location = New System.Drawing.Point(123, 38)
        Me.optInvoice.Name = "optInvoice"
        Me.optInvoice.Size = New System.Drawing.Size(73, 23)
        Me.optInvoice.TabIndex = 0
        Me.optInvoice.TabStop = True
        Me.optInvoice.Text = "Invoice"
        Me.optInvoice.UseVisualStyleBackColor = True
        '
        'optCreditNote
        '
        Me.optCreditNote.AutoSize = True
        Me.optCreditNote.Location = New System.Drawing.Point(189, 38)
        Me.optCreditNote.Name = "optCreditNote"
        Me.optCreditNote.Size = New System.Drawing.Size(101, 23)
        Me.optCreditNote.TabIndex = 1
        Me.optCreditNote.Text = "Credit Note"
        Me.optCreditNote.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 19)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "For / Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(123, 61)
        Me.txtNotes.MaxLength = 50
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(230, 26)
        Me.txtNotes.TabIndex = 2
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(286, 94)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'frmSalesReserve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(366, 129)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.optCreditNote)
        Me.Controls.Add(Me.optInvoice)
        Me.Controls.Add(Me.cmdReserve)
        Me.Controls.Add(Me.txtDocNumber)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesReserve"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reserve Invoice Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdReserve As System.Windows.Forms.Button
    Friend WithEvents optInvoice As System.Windows.Forms.RadioButton
    Friend WithEvents optCreditNote As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
End Namespace
