Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSMSReminder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblCustNumber = New System.Windows.Forms.Label()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.nudFrequency = New System.Windows.Forms.NumericUpDown()
        Me.lblNextSend = New System.Windows.Forms.Label()
        Me.dtpNextSend = New System.Windows.Forms.DateTimePicker()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.nudFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCustNumber
        '
        Me.lblCustNumber.AutoSize = True
        Me.lblCustNumber.Location = New System.Drawing.Point(12, 15)
        Me.lblCustNumber.Name = "lblCustNumber"
        Me.lblCustNumber.Size = New System.Drawing.Size(90, 13)
        Me.lblCustNumber.TabIndex = 0
        Me.lblCustNumber.Text = "Customer:"
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(120, 12)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtCustNumber.TabIndex = 1
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(226, 12)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(116, 20)
        Me.txtCustName.TabStop = False
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Location = New System.Drawing.Point(12, 41)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(100, 13)
        Me.lblFrequency.TabIndex = 2
        Me.lblFrequency.Text = "Every (months):"
        '
        'nudFrequency
        '
        Me.nudFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFrequency.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nudFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudFrequency.Location = New System.Drawing.Point(120, 39)
        Me.nudFrequency.Name = "nudFrequency"
        Me.nudFrequency.Size = New System.Drawing.Size(60, 20)
        Me.nudFrequency.TabIndex = 3
        '
        'lblNextSend
        '
        Me.lblNextSend.AutoSize = True
        Me.lblNextSend.Location = New System.Drawing.Point(12, 67)
        Me.lblNextSend.Name = "lblNextSend"
        Me.lblNextSend.Size = New System.Drawing.Size(100, 13)
        Me.lblNextSend.TabIndex = 4
        Me.lblNextSend.Text = "Next Send:"
        '
        'dtpNextSend
        '
        Me.dtpNextSend.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpNextSend.Location = New System.Drawing.Point(120, 64)
        Me.dtpNextSend.Name = "dtpNextSend"
        Me.dtpNextSend.Size = New System.Drawing.Size(160, 20)
        Me.dtpNextSend.TabIndex = 5
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(12, 93)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(100, 13)
        Me.lblMessage.TabIndex = 6
        Me.lblMessage.Text = "Message:"
        '
        'txtMessage
        '
        Me.txtMessage.Multiline = True
        Me.txtMessage.MaxLength = 160
        Me.txtMessage.Location = New System.Drawing.Point(12, 110)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(330, 80)
        Me.txtMessage.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(186, 200)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(267, 200)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmSMSReminder
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(354, 235)
        Me.Controls.Add(Me.lblCustNumber)
        Me.Controls.Add(Me.txtCustNumber)
        Me.Controls.Add(Me.txtCustName)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.nudFrequency)
        Me.Controls.Add(Me.lblNextSend)
        Me.Controls.Add(Me.dtpNextSend)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMSReminder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMS Reminder"
        CType(Me.nudFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCustNumber As System.Windows.Forms.Label
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents nudFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNextSend As System.Windows.Forms.Label
    Friend WithEvents dtpNextSend As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
