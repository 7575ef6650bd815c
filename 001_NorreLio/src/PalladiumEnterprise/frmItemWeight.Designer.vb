Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemWeight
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemWeight))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCloseItem = New System.Windows.Forms.Button()
        Me.flxItemWeight = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        CType(Me.flxItemWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cmdCloseItem)
        Me.Panel1.Controls.Add(Me.flxItemWeight)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(687, 422)
        Me.Panel1.TabIndex = 0
        '
        'cmdCloseItem
        '
        Me.cmdCloseItem.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmdCloseItem.Location = New System.Drawing.Point(601, 390)
        Me.cmdCloseItem.Name = "cmdCloseItem"
        Me.cmdCloseItem.Size = New System.Drawing.Size(74, 25)
        Me.cmdCloseItem.TabIndex = 1
        Me.cmdCloseItem.Text = "Close"
        Me.cmdCloseItem.UseVisualStyleBackColor = True
        '
        'flxItemWeight
        '
        Me.flxItemWeight.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxItemWeight.AllowEditing = False
        Me.flxItemWeight.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxItemWeight.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxItemWeight.AutoGenerateColumns = False
        Me.flxItemWeight.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxItemWeight.ColumnInfo = resources.GetString("flxItemWeight.ColumnInfo")
        Me.flxItemWeight.ExtendLastCol = True
        Me.flxItemWeight.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.flxItemWeight.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxItemWeight.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxItemWeight.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxItemWeight.Location = New System.Drawing.Point(3, 3)
        Me.flxItemWeight.Name = "flxItemWeight"
        Me.flxItemWeight.Rows.Count = 1000
        Me.flxItemWeight.Rows.DefaultSize = 21
        Me.flxItemWeight.Size = New System.Drawing.Size(681, 381)
        Me.flxItemWeight.StyleInfo = resources.GetString("flxItemWeight.StyleInfo")
        Me.flxItemWeight.TabIndex = 0
        Me.flxItemWeight.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmItemWeight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(687, 422)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(25, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemWeight"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Items Weight"
        Me.Panel1.ResumeLayout(False)
        CType(Me.flxItemWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCloseItem As System.Windows.Forms.Button
    Friend WithEvents flxItemWeight As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
