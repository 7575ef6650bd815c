Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvVendorECom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvVendorECom))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.flxItemVendors = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.gbxLinkedSet = New System.Windows.Forms.GroupBox()
        Me.cmdCategory = New System.Windows.Forms.Button()
        Me.cmdAcctSet = New System.Windows.Forms.Button()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboAcctSet = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkApplyAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flxItemVendors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbxLinkedSet.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(612, 386)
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
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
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
        'flxItemVendors
        '
        Me.flxItemVendors.AllowDelete = True
        Me.flxItemVendors.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemVendors.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemVendors.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemVendors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxItemVendors.ColumnInfo = resources.GetString("flxItemVendors.ColumnInfo")
        Me.flxItemVendors.ExtendLastCol = True
        Me.flxItemVendors.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemVendors.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxItemVendors.Location = New System.Drawing.Point(12, 100)
        Me.flxItemVendors.Name = "flxItemVendors"
        Me.flxItemVendors.Rows.Count = 2
        Me.flxItemVendors.Rows.DefaultSize = 21
        Me.flxItemVendors.Size = New System.Drawing.Size(739, 276)
        Me.flxItemVendors.StyleInfo = resources.GetString("flxItemVendors.StyleInfo")
        Me.flxItemVendors.TabIndex = 1
        Me.flxItemVendors.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gbxLinkedSet
        '
        Me.gbxLinkedSet.Controls.Add(Me.cmdCategory)
        Me.gbxLinkedSet.Controls.Add(Me.cmdAcctSet)
        Me.gbxLinkedSet.Controls.Add(Me.cboCategory)
        Me.gbxLinkedSet.Controls.Add(Me.Label3)
        Me.gbxLinkedSet.Controls.Add(Me.cboAcctSet)
        Me.gbxLinkedSet.Controls.Add(Me.Label18)
        Me.gbxLinkedSet.Location = New System.Drawing.Point(12, 6)
        Me.gbxLinkedSet.Name = "gbxLinkedSet"
        Me.gbxLinkedSet.Size = New System.Drawing.Size(339, 82)
        Me.gbxLinkedSet.TabIndex = 0
        Me.gbxLinkedSet.TabStop = False
        Me.gbxLinkedSet.Text = "Item Linkings"
        '
        'cmdCategory
        '
        Me.cmdCategory.Image = CType(resources.GetObject("cmdCategory.Image"), System.Drawing.Image)
        Me.cmdCategory.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCategory.Location = New System.Drawing.Point(292, 49)
        Me.cmdCategory.Name = "cmdCategory"
        Me.cmdCategory.Size = New System.Drawing.Size(27, 21)
        Me.cmdCategory.TabIndex = 3
        Me.cmdCategory.UseVisualStyleBackColor = True
        '
        'cmdAcctSet
        '
        Me.cmdAcctSet.Image = CType(resources.GetObject("cmdAcctSet.Image"), System.Drawing.Image)
        Me.cmdAcctSet.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAcctSet.Location = New System.Drawing.Point(292, 22)
        Me.cmdAcctSet.Name = "cmdAcctSet"
        Me.cmdAcctSet.Size = New System.Drawing.Size(27, 21)
        Me.cmdAcctSet.TabIndex = 1
        Me.cmdAcctSet.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(92, 50)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(194, 21)
        Me.cboCategory.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Category:"
        '
        'cboAcctSet
        '
        Me.cboAcctSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSet.FormattingEnabled = True
        Me.cboAcctSet.Location = New System.Drawing.Point(92, 23)
        Me.cboAcctSet.MaxDropDownItems = 20
        Me.cboAcctSet.Name = "cboAcctSet"
        Me.cboAcctSet.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSet.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Account Set:"
        '
        'chkApplyAll
        '
        Me.chkApplyAll.AutoSize = True
        Me.chkApplyAll.Location = New System.Drawing.Point(12, 382)
        Me.chkApplyAll.Name = "chkApplyAll"
        Me.chkApplyAll.Size = New System.Drawing.Size(157, 17)
        Me.chkApplyAll.TabIndex = 2
        Me.chkApplyAll.Text = "Apply To All Missing Links"
        Me.chkApplyAll.UseVisualStyleBackColor = True
        '
        'frmInvVendorECom
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(764, 423)
        Me.Controls.Add(Me.chkApplyAll)
        Me.Controls.Add(Me.gbxLinkedSet)
        Me.Controls.Add(Me.flxItemVendors)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvVendorECom"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "eCommerce Linking"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flxItemVendors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbxLinkedSet.ResumeLayout(False)
        Me.gbxLinkedSet.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flxItemVendors As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbxLinkedSet As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCategory As System.Windows.Forms.Button
    Friend WithEvents cmdAcctSet As System.Windows.Forms.Button
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboAcctSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkApplyAll As System.Windows.Forms.CheckBox
End Class
End Namespace
