Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesDocInfo
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblVend = New System.Windows.Forms.Label
        Me.txtVendNumber = New System.Windows.Forms.TextBox
        Me.txtVendName = New System.Windows.Forms.TextBox
        Me.flxPurchaseDocs = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel1.SuspendLayout()
        CType(Me.flxPurchaseDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Controls.Add(Me.txtVendNumber)
        Me.Panel1.Controls.Add(Me.txtVendName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 34)
        Me.lblVend.AutoSize = True
        Me.lblVend.Location = New System.Drawing.Point(8, 10)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Text = "Vendor:"
        Me.txtVendNumber.Location = New System.Drawing.Point(70, 7)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtVendName.Location = New System.Drawing.Point(196, 7)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = True
        Me.txtVendName.Size = New System.Drawing.Size(300, 20)
        Me.flxPurchaseDocs.AllowEditing = False
        Me.flxPurchaseDocs.ColumnInfo = "7,1,0,0,0,105,Columns:0{Width:20;}" & vbTab & "1{Name:""DocNumber"";Caption:""Document"";Width:110;}" & vbTab & "2{Name:""Reference"";Caption:""Reference"";Width:110;}" & vbTab & "3{Name:""Date"";Caption:""Date"";Width:80;DataType:System.DateTime;}" & vbTab & "4{Name:""Due"";Caption:""Due/Required"";Width:80;DataType:System.DateTime;}" & vbTab & "5{Name:""Total"";Caption:""Total"";Width:100;DataType:System.Decimal;Format:""#,##0.00"";}" & vbTab & "6{Name:""Outstanding"";Caption:""Outstanding"";Width:100;DataType:System.Decimal;Format:""#,##0.00"";}" & vbTab
        Me.flxPurchaseDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPurchaseDocs.Name = "flxPurchaseDocs"
        Me.flxPurchaseDocs.Rows.Count = 1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 400)
        Me.Controls.Add(Me.flxPurchaseDocs)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmPurchasesDocInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.flxPurchaseDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblVend As System.Windows.Forms.Label
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtVendName As System.Windows.Forms.TextBox
    Friend WithEvents flxPurchaseDocs As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
