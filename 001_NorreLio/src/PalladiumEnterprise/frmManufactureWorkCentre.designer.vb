Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManufactureWorkCentre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureWorkCentre))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.tcComponents = New System.Windows.Forms.TabControl()
        Me.tpgLabour = New System.Windows.Forms.TabPage()
        Me.flxLabour = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsLabour = New System.Windows.Forms.ToolStrip()
        Me.btnAddLab = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteLab = New System.Windows.Forms.ToolStripButton()
        Me.tpgMachinery = New System.Windows.Forms.TabPage()
        Me.flxMachinery = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tsMachinery = New System.Windows.Forms.ToolStrip()
        Me.btnAddMach = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDeleteMach = New System.Windows.Forms.ToolStripButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tcComponents.SuspendLayout()
        Me.tpgLabour.SuspendLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsLabour.SuspendLayout()
        Me.tpgMachinery.SuspendLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tsMachinery.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(155, 40)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 22)
        Me.txtDesc.TabIndex = 1
        '
        'txtCode
        '
        Me.txtCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCode.Location = New System.Drawing.Point(155, 13)
        Me.txtCode.MaxLength = 20
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(154, 22)
        Me.txtCode.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(79, 43)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(69, 13)
        Me.lblDesc.TabIndex = 6
        Me.lblDesc.Text = "Description:"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(79, 16)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(37, 13)
        Me.lblCode.TabIndex = 5
        Me.lblCode.Text = "Code:"
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 465)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(648, 458)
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
        'tcComponents
        '
        Me.tcComponents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcComponents.Controls.Add(Me.tpgLabour)
        Me.tcComponents.Controls.Add(Me.tpgMachinery)
        Me.tcComponents.Location = New System.Drawing.Point(12, 76)
        Me.tcComponents.Name = "tcComponents"
        Me.tcComponents.Padding = New System.Drawing.Point(81, 3)
        Me.tcComponents.SelectedIndex = 0
        Me.tcComponents.Size = New System.Drawing.Size(782, 370)
        Me.tcComponents.TabIndex = 2
        '
        'tpgLabour
        '
        Me.tpgLabour.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpgLabour.Controls.Add(Me.flxLabour)
        Me.tpgLabour.Controls.Add(Me.tsLabour)
        Me.tpgLabour.Location = New System.Drawing.Point(4, 22)
        Me.tpgLabour.Name = "tpgLabour"
        Me.tpgLabour.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgLabour.Size = New System.Drawing.Size(774, 344)
        Me.tpgLabour.TabIndex = 0
        Me.tpgLabour.Text = "Labour"
        '
        'flxLabour
        '
        Me.flxLabour.AllowDelete = True
        Me.flxLabour.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxLabour.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxLabour.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxLabour.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxLabour.ColumnInfo = resources.GetString("flxLabour.ColumnInfo")
        Me.flxLabour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxLabour.ExtendLastCol = True
        Me.flxLabour.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxLabour.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxLabour.Location = New System.Drawing.Point(3, 28)
        Me.flxLabour.Name = "flxLabour"
        Me.flxLabour.Rows.Count = 1
        Me.flxLabour.Rows.DefaultSize = 21
        Me.flxLabour.Size = New System.Drawing.Size(768, 313)
        Me.flxLabour.StyleInfo = resources.GetString("flxLabour.StyleInfo")
        Me.flxLabour.TabIndex = 1
        Me.flxLabour.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tsLabour
        '
        Me.tsLabour.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsLabour.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsLabour.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsLabour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddLab, Me.ToolStripSeparator6, Me.btnDeleteLab})
        Me.tsLabour.Location = New System.Drawing.Point(3, 3)
        Me.tsLabour.Name = "tsLabour"
        Me.tsLabour.Size = New System.Drawing.Size(768, 25)
        Me.tsLabour.TabIndex = 0
        Me.tsLabour.Text = "ToolStrip2"
        '
        'btnAddLab
        '
        Me.btnAddLab.Image = Global.My.Resources.Resources.Add
        Me.btnAddLab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddLab.Name = "btnAddLab"
        Me.btnAddLab.Size = New System.Drawing.Size(49, 22)
        Me.btnAddLab.Text = "Add"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnDeleteLab
        '
        Me.btnDeleteLab.Image = Global.My.Resources.Resources.Delete
        Me.btnDeleteLab.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteLab.Name = "btnDeleteLab"
        Me.btnDeleteLab.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteLab.Text = "Delete"
        '
        'tpgMachinery
        '
        Me.tpgMachinery.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpgMachinery.Controls.Add(Me.flxMachinery)
        Me.tpgMachinery.Controls.Add(Me.tsMachinery)
        Me.tpgMachinery.Location = New System.Drawing.Point(4, 22)
        Me.tpgMachinery.Name = "tpgMachinery"
        Me.tpgMachinery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMachinery.Size = New System.Drawing.Size(774, 344)
        Me.tpgMachinery.TabIndex = 1
        Me.tpgMachinery.Text = "Machinery"
        '
        'flxMachinery
        '
        Me.flxMachinery.AllowDelete = True
        Me.flxMachinery.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMachinery.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMachinery.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMachinery.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxMachinery.ColumnInfo = resources.GetString("flxMachinery.ColumnInfo")
        Me.flxMachinery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMachinery.ExtendLastCol = True
        Me.flxMachinery.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxMachinery.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMachinery.Location = New System.Drawing.Point(3, 28)
        Me.flxMachinery.Name = "flxMachinery"
        Me.flxMachinery.Rows.Count = 1
        Me.flxMachinery.Rows.DefaultSize = 21
        Me.flxMachinery.Size = New System.Drawing.Size(768, 313)
        Me.flxMachinery.StyleInfo = resources.GetString("flxMachinery.StyleInfo")
        Me.flxMachinery.TabIndex = 1
        Me.flxMachinery.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'tsMachinery
        '
        Me.tsMachinery.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsMachinery.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsMachinery.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMachinery.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddMach, Me.ToolStripSeparator1, Me.btnDeleteMach})
        Me.tsMachinery.Location = New System.Drawing.Point(3, 3)
        Me.tsMachinery.Name = "tsMachinery"
        Me.tsMachinery.Size = New System.Drawing.Size(768, 25)
        Me.tsMachinery.TabIndex = 0
        Me.tsMachinery.Text = "ToolStrip2"
        '
        'btnAddMach
        '
        Me.btnAddMach.Image = Global.My.Resources.Resources.Add
        Me.btnAddMach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddMach.Name = "btnAddMach"
        Me.btnAddMach.Size = New System.Drawing.Size(49, 22)
        Me.btnAddMach.Text = "Add"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDeleteMach
        '
        Me.btnDeleteMach.Image = Global.My.Resources.Resources.Delete
        Me.btnDeleteMach.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeleteMach.Name = "btnDeleteMach"
        Me.btnDeleteMach.Size = New System.Drawing.Size(60, 22)
        Me.btnDeleteMach.Text = "Delete"
        '
        'frmManufactureWorkCentre
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(806, 499)
        Me.Controls.Add(Me.tcComponents)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblCode)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManufactureWorkCentre"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Work Centres"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tcComponents.ResumeLayout(False)
        Me.tpgLabour.ResumeLayout(False)
        Me.tpgLabour.PerformLayout()
        CType(Me.flxLabour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsLabour.ResumeLayout(False)
        Me.tsLabour.PerformLayout()
        Me.tpgMachinery.ResumeLayout(False)
        Me.tpgMachinery.PerformLayout()
        CType(Me.flxMachinery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tsMachinery.ResumeLayout(False)
        Me.tsMachinery.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tcComponents As System.Windows.Forms.TabControl
    Friend WithEvents tpgLabour As System.Windows.Forms.TabPage
    Friend WithEvents tpgMachinery As System.Windows.Forms.TabPage
    Friend WithEvents flxLabour As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxMachinery As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tsLabour As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddLab As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteLab As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsMachinery As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddMach As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDeleteMach As System.Windows.Forms.ToolStripButton
End Class
End Namespace
