Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRptIncomeSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptIncomeSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblHistoryYear = New System.Windows.Forms.Label()
        Me.cboHistoryYear = New System.Windows.Forms.ComboBox()
        Me.optHistoryYear = New System.Windows.Forms.RadioButton()
        Me.optPreviousYear = New System.Windows.Forms.RadioButton()
        Me.optCurrentYear = New System.Windows.Forms.RadioButton()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCurrencyCodes = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnExchange = New System.Windows.Forms.Button()
        Me.lblExchange = New System.Windows.Forms.Label()
        Me.nudExchange = New System.Windows.Forms.NumericUpDown()
        Me.cboCurrency = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkShowOIAsGP = New System.Windows.Forms.CheckBox()
        Me.chkAccountCode = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(215, 257)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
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
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(52, 135)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 2
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 139)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Start:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblHistoryYear)
        Me.GroupBox1.Controls.Add(Me.cboHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optPreviousYear)
        Me.GroupBox1.Controls.Add(Me.optCurrentYear)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(348, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options (Year)"
        '
        'lblHistoryYear
        '
        Me.lblHistoryYear.AutoSize = True
        Me.lblHistoryYear.Enabled = False
        Me.lblHistoryYear.Location = New System.Drawing.Point(29, 49)
        Me.lblHistoryYear.Name = "lblHistoryYear"
        Me.lblHistoryYear.Size = New System.Drawing.Size(87, 13)
        Me.lblHistoryYear.TabIndex = 4
        Me.lblHistoryYear.Text = "Historical Years:"
        '
        'cboHistoryYear
        '
        Me.cboHistoryYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistoryYear.Enabled = False
        Me.cboHistoryYear.FormattingEnabled = True
        Me.cboHistoryYear.Location = New System.Drawing.Point(122, 46)
        Me.cboHistoryYear.Name = "cboHistoryYear"
        Me.cboHistoryYear.Size = New System.Drawing.Size(111, 21)
        Me.cboHistoryYear.TabIndex = 3
        '
        'optHistoryYear
        '
        Me.optHistoryYear.AutoSize = True
        Me.optHistoryYear.Location = New System.Drawing.Point(164, 19)
        Me.optHistoryYear.Name = "optHistoryYear"
        Me.optHistoryYear.Size = New System.Drawing.Size(73, 17)
        Me.optHistoryYear.TabIndex = 2
        Me.optHistoryYear.Text = "Historical"
        Me.optHistoryYear.UseVisualStyleBackColor = True
        '
        'optPreviousYear
        '
        Me.optPreviousYear.AutoSize = True
        Me.optPreviousYear.Location = New System.Drawing.Point(88, 19)
        Me.optPreviousYear.Name = "optPreviousYear"
        Me.optPreviousYear.Size = New System.Drawing.Size(68, 17)
        Me.optPreviousYear.TabIndex = 1
        Me.optPreviousYear.Text = "Previous"
        Me.optPreviousYear.UseVisualStyleBackColor = True
        '
        'optCurrentYear
        '
        Me.optCurrentYear.AutoSize = True
        Me.optCurrentYear.Location = New System.Drawing.Point(16, 19)
        Me.optCurrentYear.Name = "optCurrentYear"
        Me.optCurrentYear.Size = New System.Drawing.Size(64, 17)
        Me.optCurrentYear.TabIndex = 0
        Me.optCurrentYear.Text = "Current"
        Me.optCurrentYear.UseVisualStyleBackColor = True
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(235, 135)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 3
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(188, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Finish:"
        '
        'cboCurrencyCodes
        '
        Me.cboCurrencyCodes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCurrencyCodes.FormattingEnabled = True
        Me.cboCurrencyCodes.Location = New System.Drawing.Point(12, 250)
        Me.cboCurrencyCodes.Name = "cboCurrencyCodes"
        Me.cboCurrencyCodes.Size = New System.Drawing.Size(27, 21)
        Me.cboCurrencyCodes.TabIndex = 8
        Me.cboCurrencyCodes.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnExchange)
        Me.GroupBox3.Controls.Add(Me.lblExchange)
        Me.GroupBox3.Controls.Add(Me.nudExchange)
        Me.GroupBox3.Controls.Add(Me.cboCurrency)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 163)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(348, 81)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Currency"
        '
        'btnExchange
        '
        Me.btnExchange.Enabled = False
        Me.btnExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExchange.Image = Global.My.Resources.Resources.Refresh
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkShowOIAsGP)
        Me.GroupBox2.Controls.Add(Me.chkAccountCode)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 91)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(348, 38)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'chkShowOIAsGP
        '
        Me.chkShowOIAsGP.AutoSize = True
        Me.chkShowOIAsGP.Location = New System.Drawing.Point(179, 15)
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
        'frmRptIncomeSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(373, 298)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cboCurrencyCodes)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.dtpFinish)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptIncomeSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Income Statement"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviousYear As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentYear As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optHistoryYear As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistoryYear As System.Windows.Forms.Label
    Friend WithEvents cboHistoryYear As System.Windows.Forms.ComboBox
    Friend WithEvents cboCurrencyCodes As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnExchange As System.Windows.Forms.Button
    Friend WithEvents lblExchange As System.Windows.Forms.Label
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkShowOIAsGP As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccountCode As System.Windows.Forms.CheckBox
End Class
End Namespace
