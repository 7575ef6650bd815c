Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTerm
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
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblAllowedIn = New System.Windows.Forms.Label()
        Me.cboAllowedIn = New System.Windows.Forms.ComboBox()
        Me.optStd = New System.Windows.Forms.RadioButton()
        Me.optCal = New System.Windows.Forms.RadioButton()
        Me.optIS = New System.Windows.Forms.RadioButton()
        Me.lblNetDays = New System.Windows.Forms.Label()
        Me.nudNetDays = New System.Windows.Forms.NumericUpDown()
        Me.cboNetDaysFrom = New System.Windows.Forms.ComboBox()
        Me.lblDisc = New System.Windows.Forms.Label()
        Me.nudDiscPct = New System.Windows.Forms.NumericUpDown()
        Me.lblDiscDays = New System.Windows.Forms.Label()
        Me.nudDiscDays = New System.Windows.Forms.NumericUpDown()
        Me.cboDiscDaysFrom = New System.Windows.Forms.ComboBox()
        Me.lblCalTerm = New System.Windows.Forms.Label()
        Me.cboCalTerm = New System.Windows.Forms.ComboBox()
        Me.lblISMonths = New System.Windows.Forms.Label()
        Me.nudISMonths = New System.Windows.Forms.NumericUpDown()
        Me.lblStatDayMonth = New System.Windows.Forms.Label()
        Me.cboStatDayMonth = New System.Windows.Forms.ComboBox()
        Me.chkCOD = New System.Windows.Forms.CheckBox()
        Me.chkDefCustomers = New System.Windows.Forms.CheckBox()
        Me.chkDefVendors = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudISMonths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(90, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Term:"
        '
        'txtName
        '
        Me.txtName.MaxLength = 100
        Me.txtName.Location = New System.Drawing.Point(140, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 1
        '
        'lblAllowedIn
        '
        Me.lblAllowedIn.AutoSize = True
        Me.lblAllowedIn.Location = New System.Drawing.Point(12, 41)
        Me.lblAllowedIn.Name = "lblAllowedIn"
        Me.lblAllowedIn.Size = New System.Drawing.Size(90, 13)
        Me.lblAllowedIn.TabIndex = 2
        Me.lblAllowedIn.Text = "Allowed In:"
        '
        'cboAllowedIn
        '
        Me.cboAllowedIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllowedIn.Items.AddRange(New Object() {"Receivables", "Payables", "Receivables / Payables"})
        Me.cboAllowedIn.Location = New System.Drawing.Point(140, 38)
        Me.cboAllowedIn.Name = "cboAllowedIn"
        Me.cboAllowedIn.Size = New System.Drawing.Size(200, 21)
        Me.cboAllowedIn.TabIndex = 3
        '
        'optStd
        '
        Me.optStd.AutoSize = True
        Me.optStd.Location = New System.Drawing.Point(12, 68)
        Me.optStd.Name = "optStd"
        Me.optStd.Size = New System.Drawing.Size(90, 17)
        Me.optStd.TabIndex = 4
        Me.optStd.Text = "Standard"
        '
        'optCal
        '
        Me.optCal.AutoSize = True
        Me.optCal.Location = New System.Drawing.Point(110, 68)
        Me.optCal.Name = "optCal"
        Me.optCal.Size = New System.Drawing.Size(90, 17)
        Me.optCal.TabIndex = 5
        Me.optCal.Text = "Calendar"
        '
        'optIS
        '
        Me.optIS.AutoSize = True
        Me.optIS.Location = New System.Drawing.Point(208, 68)
        Me.optIS.Name = "optIS"
        Me.optIS.Size = New System.Drawing.Size(130, 17)
        Me.optIS.TabIndex = 6
        Me.optIS.Text = "Instalment Sale"
        '
        'lblNetDays
        '
        Me.lblNetDays.AutoSize = True
        Me.lblNetDays.Location = New System.Drawing.Point(12, 97)
        Me.lblNetDays.Name = "lblNetDays"
        Me.lblNetDays.Size = New System.Drawing.Size(120, 13)
        Me.lblNetDays.TabIndex = 7
        Me.lblNetDays.Text = "Net Due Days:"
        '
        'nudNetDays
        '
        Me.nudNetDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNetDays.Location = New System.Drawing.Point(140, 95)
        Me.nudNetDays.Name = "nudNetDays"
        Me.nudNetDays.Size = New System.Drawing.Size(60, 20)
        Me.nudNetDays.TabIndex = 8
        '
        'cboNetDaysFrom
        '
        Me.cboNetDaysFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNetDaysFrom.Items.AddRange(New Object() {"Invoice Date", "Statement Date"})
        Me.cboNetDaysFrom.Location = New System.Drawing.Point(206, 94)
        Me.cboNetDaysFrom.Name = "cboNetDaysFrom"
        Me.cboNetDaysFrom.Size = New System.Drawing.Size(134, 21)
        Me.cboNetDaysFrom.TabIndex = 9
        '
        'lblDisc
        '
        Me.lblDisc.AutoSize = True
        Me.lblDisc.Location = New System.Drawing.Point(12, 123)
        Me.lblDisc.Name = "lblDisc"
        Me.lblDisc.Size = New System.Drawing.Size(120, 13)
        Me.lblDisc.TabIndex = 10
        Me.lblDisc.Text = "Settlement Disc. %:"
        '
        'nudDiscPct
        '
        Me.nudDiscPct.DecimalPlaces = 2
        Me.nudDiscPct.Location = New System.Drawing.Point(140, 121)
        Me.nudDiscPct.Name = "nudDiscPct"
        Me.nudDiscPct.Size = New System.Drawing.Size(60, 20)
        Me.nudDiscPct.TabIndex = 11
        '
        'lblDiscDays
        '
        Me.lblDiscDays.AutoSize = True
        Me.lblDiscDays.Location = New System.Drawing.Point(12, 149)
        Me.lblDiscDays.Name = "lblDiscDays"
        Me.lblDiscDays.Size = New System.Drawing.Size(120, 13)
        Me.lblDiscDays.TabIndex = 12
        Me.lblDiscDays.Text = "Settlement Days:"
        '
        'nudDiscDays
        '
        Me.nudDiscDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDiscDays.Location = New System.Drawing.Point(140, 147)
        Me.nudDiscDays.Name = "nudDiscDays"
        Me.nudDiscDays.Size = New System.Drawing.Size(60, 20)
        Me.nudDiscDays.TabIndex = 13
        '
        'cboDiscDaysFrom
        '
        Me.cboDiscDaysFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiscDaysFrom.Items.AddRange(New Object() {"Invoice Date", "Statement Date"})
        Me.cboDiscDaysFrom.Location = New System.Drawing.Point(206, 146)
        Me.cboDiscDaysFrom.Name = "cboDiscDaysFrom"
        Me.cboDiscDaysFrom.Size = New System.Drawing.Size(134, 21)
        Me.cboDiscDaysFrom.TabIndex = 14
        '
        'lblCalTerm
        '
        Me.lblCalTerm.AutoSize = True
        Me.lblCalTerm.Location = New System.Drawing.Point(12, 175)
        Me.lblCalTerm.Name = "lblCalTerm"
        Me.lblCalTerm.Size = New System.Drawing.Size(120, 13)
        Me.lblCalTerm.TabIndex = 15
        Me.lblCalTerm.Text = "Calendar Due:"
        '
        'cboCalTerm
        '
        Me.cboCalTerm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalTerm.Items.AddRange(New Object() {"End of Current Month", "End of Next Month", "End of Month After Next"})
        Me.cboCalTerm.Location = New System.Drawing.Point(140, 172)
        Me.cboCalTerm.Name = "cboCalTerm"
        Me.cboCalTerm.Size = New System.Drawing.Size(200, 21)
        Me.cboCalTerm.TabIndex = 16
        '
        'lblISMonths
        '
        Me.lblISMonths.AutoSize = True
        Me.lblISMonths.Location = New System.Drawing.Point(12, 201)
        Me.lblISMonths.Name = "lblISMonths"
        Me.lblISMonths.Size = New System.Drawing.Size(120, 13)
        Me.lblISMonths.TabIndex = 17
        Me.lblISMonths.Text = "Instalment Months:"
        '
        'nudISMonths
        '
        Me.nudISMonths.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudISMonths.Location = New System.Drawing.Point(140, 199)
        Me.nudISMonths.Name = "nudISMonths"
        Me.nudISMonths.Size = New System.Drawing.Size(60, 20)
        Me.nudISMonths.TabIndex = 18
        '
        'lblStatDayMonth
        '
        Me.lblStatDayMonth.AutoSize = True
        Me.lblStatDayMonth.Location = New System.Drawing.Point(12, 227)
        Me.lblStatDayMonth.Name = "lblStatDayMonth"
        Me.lblStatDayMonth.Size = New System.Drawing.Size(120, 13)
        Me.lblStatDayMonth.TabIndex = 19
        Me.lblStatDayMonth.Text = "Statement Date:"
        '
        'cboStatDayMonth
        '
        Me.cboStatDayMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatDayMonth.Items.AddRange(New Object() {"End of Month"})
        Me.cboStatDayMonth.Location = New System.Drawing.Point(140, 224)
        Me.cboStatDayMonth.Name = "cboStatDayMonth"
        Me.cboStatDayMonth.Size = New System.Drawing.Size(200, 21)
        Me.cboStatDayMonth.TabIndex = 20
        '
        'chkCOD
        '
        Me.chkCOD.AutoSize = True
        Me.chkCOD.Location = New System.Drawing.Point(12, 254)
        Me.chkCOD.Name = "chkCOD"
        Me.chkCOD.Size = New System.Drawing.Size(100, 17)
        Me.chkCOD.TabIndex = 21
        Me.chkCOD.Text = "C.O.D."
        '
        'chkDefCustomers
        '
        Me.chkDefCustomers.AutoSize = True
        Me.chkDefCustomers.Location = New System.Drawing.Point(12, 277)
        Me.chkDefCustomers.Name = "chkDefCustomers"
        Me.chkDefCustomers.Size = New System.Drawing.Size(200, 17)
        Me.chkDefCustomers.TabIndex = 22
        Me.chkDefCustomers.Text = "Default for Customers"
        '
        'chkDefVendors
        '
        Me.chkDefVendors.AutoSize = True
        Me.chkDefVendors.Location = New System.Drawing.Point(12, 300)
        Me.chkDefVendors.Name = "chkDefVendors"
        Me.chkDefVendors.Size = New System.Drawing.Size(200, 17)
        Me.chkDefVendors.TabIndex = 23
        Me.chkDefVendors.Text = "Default for Vendors"
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(184, 330)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 24
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(265, 330)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 25
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmTerm
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(352, 365)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblAllowedIn)
        Me.Controls.Add(Me.cboAllowedIn)
        Me.Controls.Add(Me.optStd)
        Me.Controls.Add(Me.optCal)
        Me.Controls.Add(Me.optIS)
        Me.Controls.Add(Me.lblNetDays)
        Me.Controls.Add(Me.nudNetDays)
        Me.Controls.Add(Me.cboNetDaysFrom)
        Me.Controls.Add(Me.lblDisc)
        Me.Controls.Add(Me.nudDiscPct)
        Me.Controls.Add(Me.lblDiscDays)
        Me.Controls.Add(Me.nudDiscDays)
        Me.Controls.Add(Me.cboDiscDaysFrom)
        Me.Controls.Add(Me.lblCalTerm)
        Me.Controls.Add(Me.cboCalTerm)
        Me.Controls.Add(Me.lblISMonths)
        Me.Controls.Add(Me.nudISMonths)
        Me.Controls.Add(Me.lblStatDayMonth)
        Me.Controls.Add(Me.cboStatDayMonth)
        Me.Controls.Add(Me.chkCOD)
        Me.Controls.Add(Me.chkDefCustomers)
        Me.Controls.Add(Me.chkDefVendors)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTerm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Term"
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudISMonths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAllowedIn As System.Windows.Forms.Label
    Friend WithEvents cboAllowedIn As System.Windows.Forms.ComboBox
    Friend WithEvents optStd As System.Windows.Forms.RadioButton
    Friend WithEvents optCal As System.Windows.Forms.RadioButton
    Friend WithEvents optIS As System.Windows.Forms.RadioButton
    Friend WithEvents lblNetDays As System.Windows.Forms.Label
    Friend WithEvents nudNetDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboNetDaysFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblDisc As System.Windows.Forms.Label
    Friend WithEvents nudDiscPct As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscDays As System.Windows.Forms.Label
    Friend WithEvents nudDiscDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboDiscDaysFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblCalTerm As System.Windows.Forms.Label
    Friend WithEvents cboCalTerm As System.Windows.Forms.ComboBox
    Friend WithEvents lblISMonths As System.Windows.Forms.Label
    Friend WithEvents nudISMonths As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStatDayMonth As System.Windows.Forms.Label
    Friend WithEvents cboStatDayMonth As System.Windows.Forms.ComboBox
    Friend WithEvents chkCOD As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkDefVendors As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
