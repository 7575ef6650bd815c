Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWHLabelQty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHLabelQty))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtItem = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudQty = New System.Windows.Forms.NumericUpDown()
        Me.chkPrintPrice = New System.Windows.Forms.CheckBox()
        Me.lblPricelist = New System.Windows.Forms.Label()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.cboPricelistDate = New System.Windows.Forms.ComboBox()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optSerialLot = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.flxLabels = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLabelDesigns = New System.Windows.Forms.Label()
        Me.cboLabels = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.flxLabels, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(162, 470)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Item:"
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(71, 85)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.ReadOnly = True
        Me.txtItem.Size = New System.Drawing.Size(241, 22)
        Me.txtItem.TabIndex = 7
        Me.txtItem.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Quantity:"
        '
        'nudQty
        '
        Me.nudQty.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudQty.Location = New System.Drawing.Point(71, 111)
        Me.nudQty.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudQty.Name = "nudQty"
        Me.nudQty.Size = New System.Drawing.Size(120, 29)
        Me.nudQty.TabIndex = 1
        Me.nudQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkPrintPrice
        '
        Me.chkPrintPrice.AutoSize = True
        Me.chkPrintPrice.Location = New System.Drawing.Point(71, 146)
        Me.chkPrintPrice.Name = "chkPrintPrice"
        Me.chkPrintPrice.Size = New System.Drawing.Size(77, 17)
        Me.chkPrintPrice.TabIndex = 2
        Me.chkPrintPrice.Text = "Print Price"
        Me.chkPrintPrice.UseVisualStyleBackColor = True
        '
        'lblPricelist
        '
        Me.lblPricelist.AutoSize = True
        Me.lblPricelist.Location = New System.Drawing.Point(10, 198)
        Me.lblPricelist.Name = "lblPricelist"
        Me.lblPricelist.Size = New System.Drawing.Size(49, 13)
        Me.lblPricelist.TabIndex = 11
        Me.lblPricelist.Text = "Pricelist:"
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.Enabled = False
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(71, 195)
        Me.cboPricelist.MaxDropDownItems = 12
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(241, 21)
        Me.cboPricelist.TabIndex = 4
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(10, 226)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 13)
        Me.lblDate.TabIndex = 12
        Me.lblDate.Text = "Date:"
        '
        'cboPricelistDate
        '
        Me.cboPricelistDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelistDate.Enabled = False
        Me.cboPricelistDate.FormattingEnabled = True
        Me.cboPricelistDate.Location = New System.Drawing.Point(71, 223)
        Me.cboPricelistDate.Name = "cboPricelistDate"
        Me.cboPricelistDate.Size = New System.Drawing.Size(241, 21)
        Me.cboPricelistDate.TabIndex = 5
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(71, 167)
        Me.cboLocation.MaxDropDownItems = 12
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(241, 21)
        Me.cboLocation.TabIndex = 3
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(10, 170)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(54, 13)
        Me.lblLocation.TabIndex = 10
        Me.lblLocation.Text = "Location:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optSerialLot)
        Me.GroupBox1.Controls.Add(Me.optItem)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter"
        '
        'optSerialLot
        '
        Me.optSerialLot.AutoSize = True
        Me.optSerialLot.Location = New System.Drawing.Point(99, 17)
        Me.optSerialLot.Name = "optSerialLot"
        Me.optSerialLot.Size = New System.Drawing.Size(79, 17)
        Me.optSerialLot.TabIndex = 1
        Me.optSerialLot.TabStop = True
        Me.optSerialLot.Text = "Serial / Lot"
        Me.optSerialLot.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(18, 17)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 0
        Me.optItem.TabStop = True
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'flxLabels
        '
        Me.flxLabels.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLabels.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLabels.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLabels.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxLabels.ColumnInfo = resources.GetString("flxLabels.ColumnInfo")
        Me.flxLabels.ExtendLastCol = True
        Me.flxLabels.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLabels.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLabels.Location = New System.Drawing.Point(13, 250)
        Me.flxLabels.Name = "flxLabels"
        Me.flxLabels.Rows.Count = 1
        Me.flxLabels.Rows.DefaultSize = 21
        Me.flxLabels.Size = New System.Drawing.Size(299, 211)
        Me.flxLabels.StyleInfo = resources.GetString("flxLabels.StyleInfo")
        Me.flxLabels.TabIndex = 13
        Me.flxLabels.Visible = False
        Me.flxLabels.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'lblLabelDesigns
        '
        Me.lblLabelDesigns.AutoSize = True
        Me.lblLabelDesigns.Location = New System.Drawing.Point(10, 14)
        Me.lblLabelDesigns.Name = "lblLabelDesigns"
        Me.lblLabelDesigns.Size = New System.Drawing.Size(44, 13)
        Me.lblLabelDesigns.TabIndex = 15
        Me.lblLabelDesigns.Text = "Layout:"
        '
        'cboLabels
        '
        Me.cboLabels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabels.FormattingEnabled = True
        Me.cboLabels.Location = New System.Drawing.Point(71, 11)
        Me.cboLabels.MaxDropDownItems = 12
        Me.cboLabels.Name = "cboLabels"
        Me.cboLabels.Size = New System.Drawing.Size(241, 21)
        Me.cboLabels.TabIndex = 14
        '
        'frmWHLabelQty
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 511)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblPricelist)
        Me.Controls.Add(Me.chkPrintPrice)
        Me.Controls.Add(Me.nudQty)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.flxLabels)
        Me.Controls.Add(Me.cboPricelistDate)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.cboLocation)
        Me.Controls.Add(Me.lblLabelDesigns)
        Me.Controls.Add(Me.cboLabels)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWHLabelQty"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Label Quantity"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nudQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.flxLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtItem As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPrintPrice As System.Windows.Forms.CheckBox
    Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cboPricelistDate As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSerialLot As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents flxLabels As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblLabelDesigns As System.Windows.Forms.Label
    Friend WithEvents cboLabels As System.Windows.Forms.ComboBox

End Class
End Namespace
