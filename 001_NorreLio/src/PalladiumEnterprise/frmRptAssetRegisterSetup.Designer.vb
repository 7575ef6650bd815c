Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptAssetRegisterSetup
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
        Me.lblStart = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblFinish = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.lblMethod = New System.Windows.Forms.Label()
        Me.cboAssetRegister = New System.Windows.Forms.ComboBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblStart.Location = New System.Drawing.Point(12, 15)
        Me.lblStart.Size = New System.Drawing.Size(90, 20)
        Me.lblStart.Text = "Start Date:"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStart.Location = New System.Drawing.Point(110, 12)
        Me.dtpStart.Size = New System.Drawing.Size(120, 21)
        Me.lblFinish.Location = New System.Drawing.Point(12, 42)
        Me.lblFinish.Size = New System.Drawing.Size(90, 20)
        Me.lblFinish.Text = "Finish Date:"
        Me.dtpFinish.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFinish.Location = New System.Drawing.Point(110, 39)
        Me.dtpFinish.Size = New System.Drawing.Size(120, 21)
        Me.lblMethod.Location = New System.Drawing.Point(12, 69)
        Me.lblMethod.Size = New System.Drawing.Size(90, 20)
        Me.lblMethod.Text = "Method:"
        Me.cboAssetRegister.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssetRegister.Location = New System.Drawing.Point(110, 66)
        Me.cboAssetRegister.Size = New System.Drawing.Size(180, 21)
        Me.chkInactive.Location = New System.Drawing.Point(110, 93)
        Me.chkInactive.Size = New System.Drawing.Size(180, 20)
        Me.chkInactive.Text = "Include Inactive"
        Me.OK_Button.Location = New System.Drawing.Point(134, 125)
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(215, 125)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(304, 160)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.lblFinish)
        Me.Controls.Add(Me.dtpFinish)
        Me.Controls.Add(Me.lblMethod)
        Me.Controls.Add(Me.cboAssetRegister)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptAssetRegisterSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Asset Register Options"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblMethod As System.Windows.Forms.Label
    Friend WithEvents cboAssetRegister As System.Windows.Forms.ComboBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
