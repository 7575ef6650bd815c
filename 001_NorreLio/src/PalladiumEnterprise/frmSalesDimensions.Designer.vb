Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesDimensions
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesDimensions))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.nudPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.flxSalesDimensions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.flxSalesDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSerialNumber)
        Me.Panel1.Controls.Add(Me.lblSerialNumber)
        Me.Panel1.Controls.Add(Me.nudPrice)
        Me.Panel1.Controls.Add(Me.lblPrice)
        Me.Panel1.Controls.Add(Me.nudTotal)
        Me.Panel1.Controls.Add(Me.lblTotal)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 276)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 87)
        Me.Panel1.TabIndex = 1
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(301, 19)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.ReadOnly = True
        Me.txtSerialNumber.Size = New System.Drawing.Size(194, 22)
        Me.txtSerialNumber.TabIndex = 2
        Me.txtSerialNumber.Visible = False
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Location = New System.Drawing.Point(213, 22)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(82, 13)
        Me.lblSerialNumber.TabIndex = 6
        Me.lblSerialNumber.Text = "Serial Number:"
        Me.lblSerialNumber.Visible = False
        '
        'nudPrice
        '
        Me.nudPrice.DecimalPlaces = 2
        Me.nudPrice.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPrice.Location = New System.Drawing.Point(94, 48)
        Me.nudPrice.Maximum = New Decimal(New Integer() {-1530494977, 232830, 0, 0})
        Me.nudPrice.Name = "nudPrice"
        Me.nudPrice.ReadOnly = True
        Me.nudPrice.Size = New System.Drawing.Size(100, 22)
        Me.nudPrice.TabIndex = 1
        Me.nudPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Location = New System.Drawing.Point(12, 50)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(72, 13)
        Me.lblPrice.TabIndex = 5
        Me.lblPrice.Text = "Selling Price:"
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 4
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(94, 19)
        Me.nudTotal.Maximum = New Decimal(New Integer() {-1530494977, 232830, 0, 0})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(100, 22)
        Me.nudTotal.TabIndex = 0
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(12, 21)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(76, 13)
        Me.lblTotal.TabIndex = 4
        Me.lblTotal.Text = "Total Sell Qty:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(352, 46)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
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
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewLine, Me.mnuDeleteLine})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(133, 48)
        '
        'mnuNewLine
        '
        Me.mnuNewLine.Image = My.Resources.Resources._New
        Me.mnuNewLine.Name = "mnuNewLine"
        Me.mnuNewLine.Size = New System.Drawing.Size(132, 22)
        Me.mnuNewLine.Text = "New Line"
        '
        'mnuDeleteLine
        '
        Me.mnuDeleteLine.Image = My.Resources.Resources.Delete
        Me.mnuDeleteLine.Name = "mnuDeleteLine"
        Me.mnuDeleteLine.Size = New System.Drawing.Size(132, 22)
        Me.mnuDeleteLine.Text = "Delete Line"
        '
        'flxSalesDimensions
        '
        Me.flxSalesDimensions.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSalesDimensions.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxSalesDimensions.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxSalesDimensions.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSalesDimensions.ColumnInfo = resources.GetString("flxSalesDimensions.ColumnInfo")
        Me.flxSalesDimensions.ContextMenuStrip = Me.ContextMenuStrip1
        Me.flxSalesDimensions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxSalesDimensions.ExtendLastCol = True
        Me.flxSalesDimensions.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSalesDimensions.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxSalesDimensions.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSalesDimensions.Location = New System.Drawing.Point(0, 0)
        Me.flxSalesDimensions.Name = "flxSalesDimensions"
        Me.flxSalesDimensions.Rows.Count = 13
        Me.flxSalesDimensions.Rows.DefaultSize = 21
        Me.flxSalesDimensions.Size = New System.Drawing.Size(510, 276)
        Me.flxSalesDimensions.StyleInfo = resources.GetString("flxSalesDimensions.StyleInfo")
        Me.flxSalesDimensions.TabIndex = 0
        Me.flxSalesDimensions.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmSalesDimensions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(510, 363)
        Me.Controls.Add(Me.flxSalesDimensions)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalesDimensions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Dimensions..."
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.flxSalesDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents flxSalesDimensions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox

End Class
End Namespace
