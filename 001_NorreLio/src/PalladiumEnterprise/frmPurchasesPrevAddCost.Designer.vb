Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesPrevAddCost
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.flxPrevAddCosts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdClose = New System.Windows.Forms.Button()
        CType(Me.flxPrevAddCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flxPrevAddCosts
        '
        Me.flxPrevAddCosts.AllowEditing = False
        Me.flxPrevAddCosts.ColumnInfo = "8,0,0,0,0,105,Columns:0{Caption:""User"";Width:100;}" & vbTab & "1{Caption:""System Date"";Width:90;DataType:System.DateTime;}" & vbTab & "2{Caption:""Journal Date"";Width:90;DataType:System.DateTime;}" & vbTab & "3{Caption:""Comment"";Width:180;}" & vbTab & "4{Caption:""Qty"";Width:70;DataType:System.Decimal;}" & vbTab & "5{Caption:""Unit Cost"";Width:80;DataType:System.Decimal;}" & vbTab & "6{Caption:""Additional Cost"";Width:90;DataType:System.Decimal;}" & vbTab & "7{Caption:""Landed Unit Cost"";Width:100;DataType:System.Decimal;}" & vbTab
        Me.flxPrevAddCosts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPrevAddCosts.Location = New System.Drawing.Point(0, 0)
        Me.flxPrevAddCosts.Name = "flxPrevAddCosts"
        Me.flxPrevAddCosts.Rows.Count = 1
        Me.flxPrevAddCosts.Size = New System.Drawing.Size(820, 260)
        Me.flxPrevAddCosts.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(820, 28)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        '
        'frmPurchasesPrevAddCost
        '
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(820, 288)
        Me.Controls.Add(Me.flxPrevAddCosts)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "frmPurchasesPrevAddCost"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Previous Additional Costs"
        CType(Me.flxPrevAddCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flxPrevAddCosts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
End Namespace
