Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvNumberRenameMap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvNumberRenameMap))
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.flxInvoices = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlUpdate = New System.Windows.Forms.Panel()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.pnlMiddle = New System.Windows.Forms.Panel()
        Me.flxMapItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlTop.SuspendLayout
        Me.pnlBottom.SuspendLayout
        CType(Me.flxInvoices,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlUpdate.SuspendLayout
        Me.pnlMiddle.SuspendLayout
        CType(Me.flxMapItems,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(832, 61)
        Me.pnlTop.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(808, 45)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Items were Renumbered and Required to be Remapped to the relevant Items on the P"& _ 
    "urchase Invoice Item, otherwise these Items won't be Visible on the Purchase In"& _ 
    "voice."
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.flxInvoices)
        Me.pnlBottom.Controls.Add(Me.pnlUpdate)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 382)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.pnlBottom.Size = New System.Drawing.Size(832, 251)
        Me.pnlBottom.TabIndex = 2
        '
        'flxInvoices
        '
        Me.flxInvoices.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInvoices.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxInvoices.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxInvoices.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxInvoices.ColumnInfo = resources.GetString("flxInvoices.ColumnInfo")
        Me.flxInvoices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInvoices.ExtendLastCol = true
        Me.flxInvoices.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxInvoices.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxInvoices.Location = New System.Drawing.Point(5, 6)
        Me.flxInvoices.Name = "flxInvoices"
        Me.flxInvoices.Rows.Count = 1
        Me.flxInvoices.Rows.DefaultSize = 24
        Me.flxInvoices.Size = New System.Drawing.Size(822, 187)
        Me.flxInvoices.StyleInfo = resources.GetString("flxInvoices.StyleInfo")
        Me.flxInvoices.TabIndex = 0
        Me.flxInvoices.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlUpdate
        '
        Me.pnlUpdate.Controls.Add(Me.cmdUpdate)
        Me.pnlUpdate.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlUpdate.Location = New System.Drawing.Point(5, 193)
        Me.pnlUpdate.Name = "pnlUpdate"
        Me.pnlUpdate.Size = New System.Drawing.Size(822, 52)
        Me.pnlUpdate.TabIndex = 1
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdUpdate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdUpdate.Image = My.Resources.Resources.Save
        Me.cmdUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUpdate.Location = New System.Drawing.Point(726, 9)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(79, 34)
        Me.cmdUpdate.TabIndex = 0
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdUpdate.UseVisualStyleBackColor = true
        '
        'pnlMiddle
        '
        Me.pnlMiddle.Controls.Add(Me.flxMapItems)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMiddle.Location = New System.Drawing.Point(0, 61)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Padding = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.pnlMiddle.Size = New System.Drawing.Size(832, 321)
        Me.pnlMiddle.TabIndex = 1
        '
        'flxMapItems
        '
        Me.flxMapItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxMapItems.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxMapItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxMapItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxMapItems.ColumnInfo = resources.GetString("flxMapItems.ColumnInfo")
        Me.flxMapItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxMapItems.ExtendLastCol = true
        Me.flxMapItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxMapItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxMapItems.Location = New System.Drawing.Point(5, 6)
        Me.flxMapItems.Name = "flxMapItems"
        Me.flxMapItems.Rows.Count = 1
        Me.flxMapItems.Rows.DefaultSize = 24
        Me.flxMapItems.Size = New System.Drawing.Size(822, 309)
        Me.flxMapItems.StyleInfo = resources.GetString("flxMapItems.StyleInfo")
        Me.flxMapItems.TabIndex = 0
        Me.flxMapItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmInvNumberRenameMap
        '
        Me.AcceptButton = Me.cmdUpdate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 17!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(832, 633)
        Me.Controls.Add(Me.pnlMiddle)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmInvNumberRenameMap"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Renumbered Mapping"
        Me.TopMost = true
        Me.pnlTop.ResumeLayout(false)
        Me.pnlBottom.ResumeLayout(false)
        CType(Me.flxInvoices,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlUpdate.ResumeLayout(false)
        Me.pnlMiddle.ResumeLayout(false)
        CType(Me.flxMapItems,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents flxInvoices As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents flxMapItems As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlUpdate As System.Windows.Forms.Panel
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
End Class
End Namespace
