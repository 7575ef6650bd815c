Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptIncomeCompSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptIncomeCompSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dtpFinish1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblHistoryYear1 = New System.Windows.Forms.Label()
        Me.cboHistoryYear1 = New System.Windows.Forms.ComboBox()
        Me.optHistoryYear1 = New System.Windows.Forms.RadioButton()
        Me.optPreviousYear1 = New System.Windows.Forms.RadioButton()
        Me.optCurrentYear1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblHistoryYear2 = New System.Windows.Forms.Label()
        Me.cboHistoryYear2 = New System.Windows.Forms.ComboBox()
        Me.optHistoryYear2 = New System.Windows.Forms.RadioButton()
        Me.dtpFinish2 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart2 = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optPreviousYear2 = New System.Windows.Forms.RadioButton()
        Me.optCurrentYear2 = New System.Windows.Forms.RadioButton()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnExchange = New System.Windows.Forms.Button()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkShowOIAsGP = New System.Windows.Forms.CheckBox()
        Me.chkAccountCode = New System.Windows.Forms.CheckBox()
        Me.chkDisplayVariance = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(265, 411)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'dtpFinish1
        '
        Me.dtpFinish1.Location = New System.Drawing.Point(244, 78)
        Me.dtpFinish1.Name = "dtpFinish1"
        Me.dtpFinish1.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish1.TabIndex = 5
        Me.dtpFinish1.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Finish:"
        '
        'dtpStart1
        '
        Me.dtpStart1.Location = New System.Drawing.Point(53, 78)
        Me.dtpStart1.Name = "dtpStart1"
        Me.dtpStart1.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart1.TabIndex = 4
        Me.dtpStart1.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblHistoryYear1)
        Me.GroupBox1.Controls.Add(Me.cboHistoryYear1)
        Me.GroupBox1.Controls.Add(Me.optHistoryYear1)
        Me.GroupBox1.Controls.Add(Me.optPreviousYear1)
        Me.GroupBox1.Controls.Add(Me.dtpFinish1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.optCurrentYear1)
        Me.GroupBox1.Controls.Add(Me.dtpStart1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(399, 115)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Period 1 - Options (Year)"
        '
        'lblHistoryYear1
        '
        Me.lblHistoryYear1.AutoSize = True
        Me.lblHistoryYear1.Enabled = False
        Me.lblHistoryYear1.Location = New System.Drawing.Point(29, 48)
        Me.lblHistoryYear1.Name = "lblHistoryYear1"
        Me.lblHistoryYear1.Size = New System.Drawing.Size(87, 13)
        Me.lblHistoryYear1.TabIndex = 6
        Me.lblHistoryYear1.Text = "Historical Years:"
        '
        'cboHistoryYear1
        '
        Me.cboHistoryYear1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistoryYear1.Enabled = False
        Me.cboHistoryYear1.FormattingEnabled = True
        Me.cboHistoryYear1.Location = New System.Drawing.Point(122, 45)
        Me.cboHistoryYear1.Name = "cboHistoryYear1"
        Me.cboHistoryYear1.Size = New System.Drawing.Size(111, 21)
        Me.cboHistoryYear1.TabIndex = 3
        '
        'optHistoryYear1
        '
        Me.optHistoryYear1.AutoSize = True
        Me.optHistoryYear1.Location = New System.Drawing.Point(160, 19)
        Me.optHistoryYear1.Name = "optHistoryYear1"
        Me.optHistoryYear1.Size = New System.Drawing.Size(73, 17)
        Me.optHistoryYear1.TabIndex = 2
        Me.optHistoryYear1.Text = "Historical"
        Me.optHistoryYear1.UseVisualStyleBackColor = True
        '
        'optPreviousYear1
        '
        Me.optPreviousYear1.AutoSize = True
        Me.optPreviousYear1.Location = New System.Drawing.Point(86, 19)
        Me.optPreviousYear1.Name = "optPreviousYear1"
        Me.optPreviousYear1.Size = New System.Drawing.Size(68, 17)
        Me.optPreviousYear1.TabIndex = 1
        Me.optPreviousYear1.Text = "Previous"
        Me.optPreviousYear1.UseVisualStyleBackColor = True
        '
        'optCurrentYear1
        '
        Me.optCurrentYear1.AutoSize = True
        Me.optCurrentYear1.Location = New System.Drawing.Point(16, 19)
        Me.optCurrentYear1.Name = "optCurrentYear1"
        Me.optCurrentYear1.Size = New System.Drawing.Size(64, 17)
        Me.optCurrentYear1.TabIndex = 0
        Me.optCurrentYear1.Text = "Current"
        Me.optCurrentYear1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblHistoryYear2)
        Me.GroupBox2.Controls.Add(Me.cboHistoryYear2)
        Me.GroupBox2.Controls.Add(Me.optHistoryYear2)
        Me.GroupBox2.Controls.Add(Me.dtpFinish2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.dtpStart2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.optPreviousYear2)
        Me.GroupBox2.Controls.Add(Me.optCurrentYear2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(399, 115)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Period 2 - Options (Year)"
        '
        'lblHistoryYear2
        '
        Me.lblHistoryYear2.AutoSize = True
        Me.lblHistoryYear2.Enabled = False
        Me.lblHistoryYear2.Location = New System.Drawing.Point(29, 48)
        Me.lblHistoryYear2.Name = "lblHistoryYear2"
        Me.lblHistoryYear2.Size = New System.Drawing.Size(87, 13)
        Me.lblHistoryYear2.TabIndex = 6
        Me.lblHistoryYear2.Text = "Historical Years:"
        '
        'cboHistoryYear2
        '
        Me.cboHistoryYear2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistoryYear2.Enabled = False
        Me.cboHistoryYear2.FormattingEnabled = True
        Me.cboHistoryYear2.Location = New System.Drawing.Point(122, 45)
        Me.cboHistoryYear2.Name = "cboHistoryYear2"
        Me.cboHistoryYear2.Size = New System.Drawing.Size(111, 21)
        Me.cboHistoryYear2.TabIndex = 3
        '
        'optHistoryYear2
        '
        Me.optHistoryYear2.AutoSize = True
        Me.optHistoryYear2.Location = New System.Drawing.Point(160, 19)
        Me.optHistoryYear2.Name = "optHistoryYear2"
        Me.optHistoryYear2.Size = New System.Drawing.Size(73, 17)
        Me.optHistoryYear2.TabIndex = 2
        Me.optHistoryYear2.Text = "Historical"
        Me.optHistoryYear2.UseVisualStyleBackColor = True
        '
        'dtpFinish2
        '
        Me.dtpFinish2.Location = New System.Drawing.Point(244, 78)
        Me.dtpFinish2.Name = "dtpFinish2"
        Me.dtpFinish2.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish2.TabIndex = 5
        Me.dtpFinish2.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(197, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Finish:"
        '
        'dtpStart2
        '
        Me.dtpStart2.Location = New System.Drawing.Point(53, 78)
        Me.dtpStart2.Name = "dtpStart2"
        Me.dtpStart2.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart2.TabIndex = 4
        Me.dtpStart2.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Start:"
        '
        'optPreviousYear2
        '
        Me.optPreviousYear2.AutoSize = True
        Me.optPreviousYear2.Location = New System.Drawing.Point(86, 19)
        Me.optPreviousYear2.Name = "optPreviousYear2"
        Me.optPreviousYear2.Size = New System.Drawing.Size(68, 17)
        Me.optPreviousYear2.TabIndex = 1
        Me.optPreviousYear2.Text = "Previous"
        Me.optPreviousYear2.UseVisualStyleBackColor = True
        '
        'optCurrentYear2
        '
        Me.optCurrentYear2.AutoSize = True
        Me.optCurrentYear2.Location = New System.Drawing.Point(16, 19)
        Me.optCurrentYear2.Name = "optCurrentYear2"
        Me.optCurrentYear2.Size = New System.Drawing.Size(64, 17)
        Me.optCurrentYear2.TabIndex = 0
        Me.optCurrentYear2.Text = "Current"
        Me.optCurrentYear2.UseVisualStyleBackColor = True
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(366, 21)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(27, 21)
        Me.cboCurrencyCodes.TabIndex = 4
        Me.cboCurrencyCodes.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cboCurrencyCodes)
        Me.GroupBox3.Controls.Add(Me.btnExchange)
        Me.GroupBox3.Controls.Add(Me.lblExchange)
        Me.GroupBox3.Controls.Add(Me.nudExchange)
        Me.GroupBox3.Controls.Add(Me.cboCurrency)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 308)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(399, 81)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Currency"
        '
        'btnExchange
        '
        Me.btnExchange.Enabled = False
        Me.btnExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchange.Image = My.Resources.Resources.Refresh
        Me.btnExchange.Location = New System.Drawing.Point(215, 48)
        Me.btnExchange.Name = "btnExchange"
        Me.btnExchange.Size = New System.Drawing.Size(30, 22)
        Me.btnExchange.TabIndex = 2
        Me.btnExchange.UseVisualStyleBackColor = True
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.Location = New System.Drawing.Point(13, 50)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 13)
        Me.lblExchange.TabIndex = 3
        Me.lblExchange.Text = "Exchange:"
        '
        'nudExchange
        '
        Me.nudExchange.DecimalPlaces = 6
        Me.nudExchange.Enabled = False
        Me.nudExchange.Location = New System.Drawing.Point(78, 48)
        Me.nudExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudExchange.Name = "nudExchange"
        Me.nudExchange.Size = New System.Drawing.Size(131, 22)
        Me.nudExchange.TabIndex = 1
        Me.nudExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboCurrency
        '
        Me.cboCurrency.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCurrency.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrency.FormattingEnabled = True
        Me.cboCurrency.Location = New System.Drawing.Point(16, 21)
        Me.cboCurrency.Name = "cboCurrency"
        Me.cboCurrency.Size = New System.Drawing.Size(229, 21)
        Me.cboCurrency.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkDisplayVariance)
        Me.GroupBox4.Controls.Add(Me.chkShowOIAsGP)
        Me.GroupBox4.Controls.Add(Me.chkAccountCode)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 249)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(399, 40)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'chkShowOIAsGP
        '
        Me.chkShowOIAsGP.AutoSize = True
        Me.chkShowOIAsGP.Location = New System.Drawing.Point(200, 15)
        Me.chkShowOIAsGP.Name = "chkShowOIAsGP"
        Me.chkShowOIAsGP.Size = New System.Drawing.Size(160, 17)
        Me.chkShowOIAsGP.TabIndex = 1
        Me.chkShowOIAsGP.Text = "Show Other Income As GP"
        Me.chkShowOIAsGP.UseVisualStyleBackColor = True
        '
        'chkAccountCode
        '
        Me.chkAccountCode.AutoSize = True
        Me.chkAccountCode.Location = New System.Drawing.Point(16, 15)
        Me.chkAccountCode.Name = "chkAccountCode"
        Me.chkAccountCode.Size = New System.Drawing.Size(143, 17)
        Me.chkAccountCode.TabIndex = 0
        Me.chkAccountCode.Text = "Display Account Codes"
        Me.chkAccountCode.UseVisualStyleBackColor = True
        '
        'chkDisplayVariance
        '
        Me.chkDisplayVariance.AutoSize = True
        Me.chkDisplayVariance.Location = New System.Drawing.Point(16, 38)
        Me.chkDisplayVariance.Name = "chkDisplayVariance"
        Me.chkDisplayVariance.Size = New System.Drawing.Size(110, 17)
        Me.chkDisplayVariance.TabIndex = 2
        Me.chkDisplayVariance.Text = "Display Variance"
        Me.chkDisplayVariance.UseVisualStyleBackColor = True
        '
        'frmRptIncomeCompSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(425, 452)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptIncomeCompSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Comparative Income Statement"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dtpFinish1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviousYear1 As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentYear1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpFinish2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpStart2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optPreviousYear2 As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentYear2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHistoryYear1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHistoryYear2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistoryYear1 As System.Windows.Forms.Label
    Friend WithEvents cboHistoryYear1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblHistoryYear2 As System.Windows.Forms.Label
    Friend WithEvents cboHistoryYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowOIAsGP As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountCode As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayVariance As System.Windows.Forms.CheckBox

End Class
End Namespace
