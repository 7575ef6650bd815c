Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxLine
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
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.flxTaxLine = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        CType(Me.flxTaxLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAmount
        '
        Me.lblAmount.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Padding = New System.Windows.Forms.Padding(6)
        Me.lblAmount.Size = New System.Drawing.Size(584, 28)
        '
        'flxTaxLine
        '
        Me.flxTaxLine.ColumnInfo = "7,0,0,0,0,105,Columns:0{Caption:""Tax"";Width:150;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Caption:""Status"";Width:90;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Caption:""Rate"";Width:60;DataType:System.Decimal;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Caption:""Included"";Width:60;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Caption:""Item Exempt"";Width:70;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Caption:""Source Exempt"";Width:80;DataType:System.Boolean;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "6{Caption:""Tax Amount"";Width:90;DataType:System.Decimal;Format:""#,##0.00"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxTaxLine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxTaxLine.Name = "flxTaxLine"
        Me.flxTaxLine.Rows.Count = 1
        Me.flxTaxLine.Rows.DefaultSize = 21
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.Cancel_Button)
        Me.pnlButtons.Controls.Add(Me.OK_Button)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(584, 35)
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        '
        'frmTaxLine
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 231)
        Me.Controls.Add(Me.flxTaxLine)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblAmount)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxLine"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Line"
        CType(Me.flxTaxLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents flxTaxLine As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
End Namespace
