Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchasesHistory))
        Me.fgcPurchases = New NorreLio.PalladiumEnterprise.FlexGroupControl()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgcPurchases
        '
        Me.fgcPurchases.BackColor = System.Drawing.SystemColors.ControlDark
        Me.fgcPurchases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fgcPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgcPurchases.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.fgcPurchases.Grid.AllowEditing = false
        Me.fgcPurchases.Grid.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
        Me.fgcPurchases.Grid.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.fgcPurchases.Grid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.fgcPurchases.Grid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:19;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgcPurchases.Grid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fgcPurchases.Grid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.fgcPurchases.Grid.Location = New System.Drawing.Point(0, 37)
        Me.fgcPurchases.Grid.Name = ""
        Me.fgcPurchases.Grid.Rows.DefaultSize = 21
        Me.fgcPurchases.Grid.Rows.Fixed = 2
        Me.fgcPurchases.Grid.ShowCursor = true
        Me.fgcPurchases.Grid.Size = New System.Drawing.Size(965, 357)
        Me.fgcPurchases.Grid.StyleInfo = resources.GetString("fgcPurchases.Grid.StyleInfo")
        Me.fgcPurchases.Grid.TabIndex = 1
        Me.fgcPurchases.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols
        Me.fgcPurchases.Image = Nothing
        Me.fgcPurchases.Location = New System.Drawing.Point(0, 0)
        Me.fgcPurchases.Name = "fgcPurchases"
        Me.fgcPurchases.ShowGroups = true
        Me.fgcPurchases.Size = New System.Drawing.Size(969, 398)
        Me.fgcPurchases.TabIndex = 12
        Me.fgcPurchases.TabStop = false
        '
        'frmPurchasesHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(969, 398)
        Me.Controls.Add(Me.fgcPurchases)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "frmPurchasesHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPurchasesHistory"
        CType(Me.fgcPurchases.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgcPurchases, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents fgcPurchases As NorreLio.PalladiumEnterprise.FlexGroupControl
End Class
End Namespace
