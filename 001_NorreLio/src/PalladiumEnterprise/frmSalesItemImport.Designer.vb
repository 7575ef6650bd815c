Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesItemImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesItemImport))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblExcluded = New System.Windows.Forms.Label
        Me.pnlMatching = New System.Windows.Forms.TableLayoutPanel
        Me.nudMatched = New System.Windows.Forms.NumericUpDown
        Me.nudTotal = New System.Windows.Forms.NumericUpDown
        Me.lblMatched = New System.Windows.Forms.Label
        Me.nudUnmatched = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblPayAmt = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.flxItemImport = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ofdTextExcel = New System.Windows.Forms.OpenFileDialog
        Me.Panel1.SuspendLayout()
        Me.pnlMatching.SuspendLayout()
        CType(Me.nudMatched, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUnmatched, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flxItemImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblExcluded)
        Me.Panel1.Controls.Add(Me.pnlMatching)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 422)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(553, 96)
        Me.Panel1.TabIndex = 0
        '
        'lblExcluded
        '
        Me.lblExcluded.AutoSize = True
        Me.lblExcluded.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExcluded.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblExcluded.Location = New System.Drawing.Point(7, 6)
        Me.lblExcluded.Name = "lblExcluded"
        Me.lblExcluded.Size = New System.Drawing.Size(431, 13)
        Me.lblExcluded.TabIndex = 4
        Me.lblExcluded.Text = "Unmatched and Zero Quantity Items will be Excluded from the Importing Process."
        '
        'pnlMatching
        '
        Me.pnlMatching.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.pnlMatching.ColumnCount = 3
        Me.pnlMatching.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlMatching.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlMatching.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.pnlMatching.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlMatching.Controls.Add(Me.nudMatched, 0, 1)
        Me.pnlMatching.Controls.Add(Me.nudTotal, 2, 1)
        Me.pnlMatching.Controls.Add(Me.lblMatched, 0, 0)
        Me.pnlMatching.Controls.Add(Me.nudUnmatched, 1, 1)
        Me.pnlMatching.Controls.Add(Me.Label13, 1, 0)
        Me.pnlMatching.Controls.Add(Me.lblPayAmt, 2, 0)
        Me.pnlMatching.Location = New System.Drawing.Point(10, 26)
        Me.pnlMatching.Name = "pnlMatching"
        Me.pnlMatching.RowCount = 2
        Me.pnlMatching.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlMatching.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlMatching.Size = New System.Drawing.Size(285, 55)
        Me.pnlMatching.TabIndex = 3
        '
        'nudMatched
        '
        Me.nudMatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudMatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudMatched.Location = New System.Drawing.Point(4, 31)
        Me.nudMatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudMatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudMatched.Name = "nudMatched"
        Me.nudMatched.ReadOnly = True
        Me.nudMatched.Size = New System.Drawing.Size(87, 22)
        Me.nudMatched.TabIndex = 0
        Me.nudMatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMatched.ThousandsSeparator = True
        Me.nudMatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudTotal
        '
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(192, 31)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(89, 22)
        Me.nudTotal.TabIndex = 2
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblMatched
        '
        Me.lblMatched.AutoSize = True
        Me.lblMatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMatched.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatched.Location = New System.Drawing.Point(4, 1)
        Me.lblMatched.Name = "lblMatched"
        Me.lblMatched.Size = New System.Drawing.Size(87, 26)
        Me.lblMatched.TabIndex = 4
        Me.lblMatched.Text = "Matched"
        Me.lblMatched.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudUnmatched
        '
        Me.nudUnmatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudUnmatched.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudUnmatched.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudUnmatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudUnmatched.Location = New System.Drawing.Point(98, 31)
        Me.nudUnmatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudUnmatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudUnmatched.Name = "nudUnmatched"
        Me.nudUnmatched.ReadOnly = True
        Me.nudUnmatched.Size = New System.Drawing.Size(87, 22)
        Me.nudUnmatched.TabIndex = 1
        Me.nudUnmatched.TabStop = False
        Me.nudUnmatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudUnmatched.ThousandsSeparator = True
        Me.nudUnmatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(98, 1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 26)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Unmatched"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPayAmt
        '
        Me.lblPayAmt.AutoSize = True
        Me.lblPayAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPayAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayAmt.Location = New System.Drawing.Point(192, 1)
        Me.lblPayAmt.Name = "lblPayAmt"
        Me.lblPayAmt.Size = New System.Drawing.Size(89, 26)
        Me.lblPayAmt.TabIndex = 6
        Me.lblPayAmt.Text = "Total"
        Me.lblPayAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(395, 55)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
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
        'flxItemImport
        '
        Me.flxItemImport.AllowDelete = True
        Me.flxItemImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemImport.AutoClipboard = True
        Me.flxItemImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItemImport.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Segoe UI, 8.25pt;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxItemImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxItemImport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemImport.Location = New System.Drawing.Point(0, 0)
        Me.flxItemImport.Name = "flxItemImport"
        Me.flxItemImport.Rows.Count = 1
        Me.flxItemImport.Rows.DefaultSize = 21
        Me.flxItemImport.Size = New System.Drawing.Size(553, 422)
        Me.flxItemImport.StyleInfo = resources.GetString("flxItemImport.StyleInfo")
        Me.flxItemImport.TabIndex = 1
        Me.flxItemImport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'ofdTextExcel
        '
        Me.ofdTextExcel.DefaultExt = "txt;xls;xlsx;csv"
        Me.ofdTextExcel.Filter = "Text, Excel, CSV Files|*.txt;*.xls;*.xlsx;*.csv"
        Me.ofdTextExcel.RestoreDirectory = True
        Me.ofdTextExcel.Title = "Select Text File..."
        '
        'frmSalesItemImport
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(553, 518)
        Me.Controls.Add(Me.flxItemImport)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesItemImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Import"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlMatching.ResumeLayout(False)
        Me.pnlMatching.PerformLayout()
        CType(Me.nudMatched, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUnmatched, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flxItemImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flxItemImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlMatching As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudMatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMatched As System.Windows.Forms.Label
    Friend WithEvents nudUnmatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblPayAmt As System.Windows.Forms.Label
    Friend WithEvents ofdTextExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblExcluded As System.Windows.Forms.Label
End Class
End Namespace
