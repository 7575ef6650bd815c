Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptManMRPSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptManMRPSetup))
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkExplode = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.flxItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkInventory = New System.Windows.Forms.CheckBox()
        Me.chkLabour = New System.Windows.Forms.CheckBox()
        Me.chkMachinery = New System.Windows.Forms.CheckBox()
        Me.chkRecoveryCosts = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.flxItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(65, 19)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(285, 22)
        Me.txtSearch.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSearch)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(609, 51)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Search:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkRecoveryCosts)
        Me.GroupBox1.Controls.Add(Me.chkMachinery)
        Me.GroupBox1.Controls.Add(Me.chkLabour)
        Me.GroupBox1.Controls.Add(Me.chkInventory)
        Me.GroupBox1.Controls.Add(Me.chkExplode)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(609, 69)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Options"
        '
        'chkExplode
        '
        Me.chkExplode.AutoSize = True
        Me.chkExplode.Location = New System.Drawing.Point(18, 43)
        Me.chkExplode.Name = "chkExplode"
        Me.chkExplode.Size = New System.Drawing.Size(256, 17)
        Me.chkExplode.TabIndex = 4
        Me.chkExplode.Text = "Explode Manufactured Items as Components"
        Me.chkExplode.UseVisualStyleBackColor = True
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
        'flxItems
        '
        Me.flxItems.AutoResize = True
        Me.flxItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxItems.ColumnInfo = resources.GetString("flxItems.ColumnInfo")
        Me.flxItems.ExtendLastCol = True
        Me.flxItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveDown
        Me.flxItems.Location = New System.Drawing.Point(12, 144)
        Me.flxItems.Name = "flxItems"
        Me.flxItems.Rows.DefaultSize = 21
        Me.flxItems.Size = New System.Drawing.Size(608, 382)
        Me.flxItems.StyleInfo = resources.GetString("flxItems.StyleInfo")
        Me.flxItems.TabIndex = 2
        Me.flxItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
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
        'chkInactiveItems
        '
        Me.chkInactiveItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactiveItems.AutoSize = True
        Me.chkInactiveItems.Location = New System.Drawing.Point(11, 547)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(106, 17)
        Me.chkInactiveItems.TabIndex = 3
        Me.chkInactiveItems.Text = "Include Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(478, 540)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'chkInventory
        '
        Me.chkInventory.AutoSize = True
        Me.chkInventory.Checked = True
        Me.chkInventory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInventory.Location = New System.Drawing.Point(18, 20)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(74, 17)
        Me.chkInventory.TabIndex = 0
        Me.chkInventory.Text = "Inventory"
        Me.chkInventory.UseVisualStyleBackColor = True
        '
        'chkLabour
        '
        Me.chkLabour.AutoSize = True
        Me.chkLabour.Checked = True
        Me.chkLabour.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLabour.Location = New System.Drawing.Point(108, 20)
        Me.chkLabour.Name = "chkLabour"
        Me.chkLabour.Size = New System.Drawing.Size(62, 17)
        Me.chkLabour.TabIndex = 1
        Me.chkLabour.Text = "Labour"
        Me.chkLabour.UseVisualStyleBackColor = True
        '
        'chkMachinery
        '
        Me.chkMachinery.AutoSize = True
        Me.chkMachinery.Checked = True
        Me.chkMachinery.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMachinery.Location = New System.Drawing.Point(186, 20)
        Me.chkMachinery.Name = "chkMachinery"
        Me.chkMachinery.Size = New System.Drawing.Size(79, 17)
        Me.chkMachinery.TabIndex = 2
        Me.chkMachinery.Text = "Machinery"
        Me.chkMachinery.UseVisualStyleBackColor = True
        '
        'chkRecoveryCosts
        '
        Me.chkRecoveryCosts.AutoSize = True
        Me.chkRecoveryCosts.Checked = True
        Me.chkRecoveryCosts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRecoveryCosts.Location = New System.Drawing.Point(281, 20)
        Me.chkRecoveryCosts.Name = "chkRecoveryCosts"
        Me.chkRecoveryCosts.Size = New System.Drawing.Size(102, 17)
        Me.chkRecoveryCosts.TabIndex = 3
        Me.chkRecoveryCosts.Text = "Recovery Costs"
        Me.chkRecoveryCosts.UseVisualStyleBackColor = True
        '
        'frmRptManMRPSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(634, 581)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.flxItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptManMRPSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MRP Report"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.flxItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents flxItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkExplode As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecoveryCosts As System.Windows.Forms.CheckBox
    Friend WithEvents chkMachinery As System.Windows.Forms.CheckBox
    Friend WithEvents chkLabour As System.Windows.Forms.CheckBox
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
End Class
End Namespace
