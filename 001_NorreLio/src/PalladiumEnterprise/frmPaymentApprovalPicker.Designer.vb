Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPaymentApprovalPicker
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
        Me.lblStart = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lvwPicker = New System.Windows.Forms.ListView()
        Me.clhNumber = New System.Windows.Forms.ColumnHeader()
        Me.clhDate = New System.Windows.Forms.ColumnHeader()
        Me.clhVendor = New System.Windows.Forms.ColumnHeader()
        Me.clhAmount = New System.Windows.Forms.ColumnHeader()
        Me.clhStatus = New System.Windows.Forms.ColumnHeader()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(12, 15)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(33, 13)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "From:"
        '
        'dtpStart
        '
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(51, 12)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(100, 20)
        Me.dtpStart.TabIndex = 1
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(163, 15)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(23, 13)
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "To:"
        '
        'dtpEnd
        '
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(192, 12)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(100, 20)
        Me.dtpEnd.TabIndex = 3
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(304, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        '
        'lvwPicker
        '
        Me.lvwPicker.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhNumber, Me.clhDate, Me.clhVendor, Me.clhAmount, Me.clhStatus})
        Me.lvwPicker.FullRowSelect = True
        Me.lvwPicker.HideSelection = False
        Me.lvwPicker.Location = New System.Drawing.Point(12, 40)
        Me.lvwPicker.MultiSelect = False
        Me.lvwPicker.Name = "lvwPicker"
        Me.lvwPicker.Size = New System.Drawing.Size(560, 366)
        Me.lvwPicker.TabIndex = 5
        Me.lvwPicker.UseCompatibleStateImageBehavior = False
        Me.lvwPicker.View = System.Windows.Forms.View.Details
        '
        'clhNumber
        '
        Me.clhNumber.Text = "Number"
        Me.clhNumber.Width = 80
        '
        'clhDate
        '
        Me.clhDate.Text = "Date"
        Me.clhDate.Width = 80
        '
        'clhVendor
        '
        Me.clhVendor.Text = "Vendor"
        Me.clhVendor.Width = 200
        '
        'clhAmount
        '
        Me.clhAmount.Text = "Amount"
        Me.clhAmount.Width = 100
        '
        'clhStatus
        '
        Me.clhStatus.Text = "Status"
        Me.clhStatus.Width = 80
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(416, 412)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(497, 412)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmPaymentApprovalPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 447)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.dtpEnd)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lvwPicker)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPaymentApprovalPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Payment Approval"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lvwPicker As System.Windows.Forms.ListView
    Friend WithEvents clhNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhVendor As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
