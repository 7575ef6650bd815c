Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNegativeStockItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNegativeStockItems))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExport = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.flxNegStockItems = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.flxNegStockItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(934, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExport
        '
        Me.tsExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExport.Image = My.Resources.Resources.Excel_icon
        Me.tsExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExport.Name = "tsExport"
        Me.tsExport.Size = New System.Drawing.Size(60, 22)
        Me.tsExport.Text = "Export"
        Me.tsExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 439)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(934, 22)
        Me.stsCompany.TabIndex = 2
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(782, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'flxNegStockItems
        '
        Me.flxNegStockItems.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxNegStockItems.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxNegStockItems.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxNegStockItems.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxNegStockItems.ColumnInfo = resources.GetString("flxNegStockItems.ColumnInfo")
        Me.flxNegStockItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxNegStockItems.ExtendLastCol = True
        Me.flxNegStockItems.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxNegStockItems.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxNegStockItems.Location = New System.Drawing.Point(0, 25)
        Me.flxNegStockItems.Name = "flxNegStockItems"
        Me.flxNegStockItems.Rows.Count = 1
        Me.flxNegStockItems.Rows.DefaultSize = 21
        Me.flxNegStockItems.Size = New System.Drawing.Size(934, 414)
        Me.flxNegStockItems.StyleInfo = resources.GetString("flxNegStockItems.StyleInfo")
        Me.flxNegStockItems.TabIndex = 1
        Me.flxNegStockItems.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmNegativeStockItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(934, 461)
        Me.Controls.Add(Me.flxNegStockItems)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(950, 500)
        Me.Name = "frmNegativeStockItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Negative Stock Items - Location Level"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.flxNegStockItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExport As ToolStripButton
    Friend WithEvents stsCompany As StatusStrip
    Friend WithEvents tslStatus As ToolStripStatusLabel
    Friend WithEvents tslCoName As ToolStripStatusLabel
    Friend WithEvents flxNegStockItems As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
