Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesLanded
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchasesLanded))
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.cmdGo = New System.Windows.Forms.Button()
		Me.optAutoQty = New System.Windows.Forms.RadioButton()
		Me.optAutoCost = New System.Windows.Forms.RadioButton()
		Me.nudAutoAmount = New System.Windows.Forms.NumericUpDown()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.lblAccountBalance = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cmdFind1 = New System.Windows.Forms.Button()
		Me.txtDesc1 = New System.Windows.Forms.TextBox()
		Me.txtAcct1 = New System.Windows.Forms.TextBox()
		Me.txtSource = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtComment = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.dtpBuildDate = New System.Windows.Forms.DateTimePicker()
		Me.flxAdjustment = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.chkSelectAll = New System.Windows.Forms.CheckBox()
		Me.lblTotalUnallocated = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.lblTotalCost = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.Panel3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.nudAutoAmount, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel3
		'
		Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
		Me.Panel3.Controls.Add(Me.GroupBox1)
		Me.Panel3.Controls.Add(Me.lblAccountBalance)
		Me.Panel3.Controls.Add(Me.Label6)
		Me.Panel3.Controls.Add(Me.Label2)
		Me.Panel3.Controls.Add(Me.cmdFind1)
		Me.Panel3.Controls.Add(Me.txtDesc1)
		Me.Panel3.Controls.Add(Me.txtAcct1)
		Me.Panel3.Controls.Add(Me.txtSource)
		Me.Panel3.Controls.Add(Me.Label3)
		Me.Panel3.Controls.Add(Me.Label4)
		Me.Panel3.Controls.Add(Me.txtComment)
		Me.Panel3.Controls.Add(Me.Label1)
		Me.Panel3.Controls.Add(Me.dtpBuildDate)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel3.Location = New System.Drawing.Point(0, 0)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(1109, 98)
		Me.Panel3.TabIndex = 0
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.cmdGo)
		Me.GroupBox1.Controls.Add(Me.optAutoQty)
		Me.GroupBox1.Controls.Add(Me.optAutoCost)
		Me.GroupBox1.Controls.Add(Me.nudAutoAmount)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Location = New System.Drawing.Point(801, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(288, 74)
		Me.GroupBox1.TabIndex = 3
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Auto Adjustment"
		'
		'cmdGo
		'
		Me.cmdGo.Image = My.Resources.Resources.Navigation_2_Go
		Me.cmdGo.Location = New System.Drawing.Point(252, 20)
		Me.cmdGo.Name = "cmdGo"
		Me.cmdGo.Size = New System.Drawing.Size(30, 23)
		Me.cmdGo.TabIndex = 3
		Me.cmdGo.UseVisualStyleBackColor = True
		'
		'optAutoQty
		'
		Me.optAutoQty.AutoSize = True
		Me.optAutoQty.Location = New System.Drawing.Point(130, 47)
		Me.optAutoQty.Name = "optAutoQty"
		Me.optAutoQty.Size = New System.Drawing.Size(123, 17)
		Me.optAutoQty.TabIndex = 2
		Me.optAutoQty.Text = "Weighted Quantity"
		Me.optAutoQty.UseVisualStyleBackColor = True
		'
		'optAutoCost
		'
		Me.optAutoCost.AutoSize = True
		Me.optAutoCost.Checked = True
		Me.optAutoCost.Location = New System.Drawing.Point(20, 47)
		Me.optAutoCost.Name = "optAutoCost"
		Me.optAutoCost.Size = New System.Drawing.Size(102, 17)
		Me.optAutoCost.TabIndex = 1
		Me.optAutoCost.TabStop = True
		Me.optAutoCost.Text = "Weighted Cost"
		Me.optAutoCost.UseVisualStyleBackColor = True
		'
		'nudAutoAmount
		'
		Me.nudAutoAmount.DecimalPlaces = 2
		Me.nudAutoAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
		Me.nudAutoAmount.Location = New System.Drawing.Point(99, 21)
		Me.nudAutoAmount.Maximum = New Decimal(New Integer() {-727379968, 232, 0, 0})
		Me.nudAutoAmount.Name = "nudAutoAmount"
		Me.nudAutoAmount.Size = New System.Drawing.Size(147, 22)
		Me.nudAutoAmount.TabIndex = 0
		Me.nudAutoAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.nudAutoAmount.ThousandsSeparator = True
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(17, 23)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(79, 13)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "Total Amount:"
		'
		'lblAccountBalance
		'
		Me.lblAccountBalance.AutoSize = True
		Me.lblAccountBalance.Location = New System.Drawing.Point(486, 69)
		Me.lblAccountBalance.Name = "lblAccountBalance"
		Me.lblAccountBalance.Size = New System.Drawing.Size(28, 13)
		Me.lblAccountBalance.TabIndex = 12
		Me.lblAccountBalance.Text = "0.00"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(423, 69)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(50, 13)
		Me.Label6.TabIndex = 11
		Me.Label6.Text = "Balance:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(7, 69)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(94, 13)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Control Account:"
		'
		'cmdFind1
		'
		Me.cmdFind1.Image = My.Resources.Resources.Symbol_Find
		Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFind1.Location = New System.Drawing.Point(378, 65)
		Me.cmdFind1.Name = "cmdFind1"
		Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
		Me.cmdFind1.TabIndex = 2
		Me.cmdFind1.UseVisualStyleBackColor = True
		'
		'txtDesc1
		'
		Me.txtDesc1.Location = New System.Drawing.Point(175, 66)
		Me.txtDesc1.Name = "txtDesc1"
		Me.txtDesc1.ReadOnly = True
		Me.txtDesc1.Size = New System.Drawing.Size(197, 22)
		Me.txtDesc1.TabIndex = 10
		Me.txtDesc1.TabStop = False
		'
		'txtAcct1
		'
		Me.txtAcct1.Location = New System.Drawing.Point(102, 66)
		Me.txtAcct1.Name = "txtAcct1"
		Me.txtAcct1.ReadOnly = True
		Me.txtAcct1.Size = New System.Drawing.Size(67, 22)
		Me.txtAcct1.TabIndex = 9
		Me.txtAcct1.TabStop = False
		'
		'txtSource
		'
		Me.txtSource.Location = New System.Drawing.Point(75, 13)
		Me.txtSource.Name = "txtSource"
		Me.txtSource.ReadOnly = True
		Me.txtSource.Size = New System.Drawing.Size(201, 22)
		Me.txtSource.TabIndex = 7
		Me.txtSource.TabStop = False
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(7, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(45, 13)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Source:"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(7, 42)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(59, 13)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Comment:"
		'
		'txtComment
		'
		Me.txtComment.Location = New System.Drawing.Point(75, 39)
		Me.txtComment.MaxLength = 50
		Me.txtComment.Name = "txtComment"
		Me.txtComment.Size = New System.Drawing.Size(201, 22)
		Me.txtComment.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(324, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(34, 13)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Date:"
		'
		'dtpBuildDate
		'
		Me.dtpBuildDate.Location = New System.Drawing.Point(363, 13)
		Me.dtpBuildDate.Name = "dtpBuildDate"
		Me.dtpBuildDate.Size = New System.Drawing.Size(146, 22)
		Me.dtpBuildDate.TabIndex = 1
		'
		'flxAdjustment
		'
		Me.flxAdjustment.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flxAdjustment.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.flxAdjustment.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
		Me.flxAdjustment.ColumnInfo = resources.GetString("flxAdjustment.ColumnInfo")
		Me.flxAdjustment.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxAdjustment.ExtendLastCol = True
		Me.flxAdjustment.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
		Me.flxAdjustment.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
		Me.flxAdjustment.Location = New System.Drawing.Point(0, 98)
		Me.flxAdjustment.Name = "flxAdjustment"
		Me.flxAdjustment.Rows.Count = 1
		Me.flxAdjustment.Rows.DefaultSize = 21
		Me.flxAdjustment.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.flxAdjustment.Size = New System.Drawing.Size(1109, 422)
		Me.flxAdjustment.StyleInfo = resources.GetString("flxAdjustment.StyleInfo")
		Me.flxAdjustment.TabIndex = 1
		Me.flxAdjustment.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.chkSelectAll)
		Me.Panel1.Controls.Add(Me.lblTotalUnallocated)
		Me.Panel1.Controls.Add(Me.Label10)
		Me.Panel1.Controls.Add(Me.Label7)
		Me.Panel1.Controls.Add(Me.lblTotalCost)
		Me.Panel1.Controls.Add(Me.Label9)
		Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 520)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(1109, 41)
		Me.Panel1.TabIndex = 2
		'
		'chkSelectAll
		'
		Me.chkSelectAll.AutoSize = True
		Me.chkSelectAll.Location = New System.Drawing.Point(856, 13)
		Me.chkSelectAll.Name = "chkSelectAll"
		Me.chkSelectAll.Size = New System.Drawing.Size(72, 17)
		Me.chkSelectAll.TabIndex = 6
		Me.chkSelectAll.Text = "Select All"
		Me.chkSelectAll.UseVisualStyleBackColor = True
		'
		'lblTotalUnallocated
		'
		Me.lblTotalUnallocated.AutoSize = True
		Me.lblTotalUnallocated.Location = New System.Drawing.Point(360, 14)
		Me.lblTotalUnallocated.Name = "lblTotalUnallocated"
		Me.lblTotalUnallocated.Size = New System.Drawing.Size(28, 13)
		Me.lblTotalUnallocated.TabIndex = 4
		Me.lblTotalUnallocated.Text = "0.00"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(213, 14)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(131, 13)
		Me.Label10.TabIndex = 3
		Me.Label10.Text = "Total Unallocated Costs:"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(563, 14)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(121, 13)
		Me.Label7.TabIndex = 5
		Me.Label7.Text = "Home Currency Values"
		'
		'lblTotalCost
		'
		Me.lblTotalCost.AutoSize = True
		Me.lblTotalCost.Location = New System.Drawing.Point(146, 14)
		Me.lblTotalCost.Name = "lblTotalCost"
		Me.lblTotalCost.Size = New System.Drawing.Size(28, 13)
		Me.lblTotalCost.TabIndex = 2
		Me.lblTotalCost.Text = "0.00"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(12, 14)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(124, 13)
		Me.Label9.TabIndex = 1
		Me.Label9.Text = "Total Additional Costs:"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(951, 6)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'OK_Button
		'
		Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
		Me.OK_Button.Enabled = False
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
		'frmPurchasesLanded
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
		Me.CancelButton = Me.Cancel_Button
		Me.ClientSize = New System.Drawing.Size(1109, 561)
		Me.Controls.Add(Me.flxAdjustment)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Panel3)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPurchasesLanded"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Additional Costs"
		Me.Panel3.ResumeLayout(False)
		Me.Panel3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.nudAutoAmount, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.flxAdjustment, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

    End Sub
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdFind1 As System.Windows.Forms.Button
	Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
	Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
	Friend WithEvents txtSource As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtComment As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents dtpBuildDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents flxAdjustment As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTotalCost As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblAccountBalance As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudAutoAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents optAutoQty As System.Windows.Forms.RadioButton
    Friend WithEvents optAutoCost As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTotalUnallocated As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
End Class
End Namespace
