Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashBookAcct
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
        Me.flxCashBook = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.flxCashBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flxCashBook
        '
        Me.flxCashBook.AllowEditing = False
        Me.flxCashBook.Cols.Count = 7
        Me.flxCashBook.Cols.Fixed = 0
        Me.flxCashBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCashBook.ExtendLastCol = True
        Me.flxCashBook.Location = New System.Drawing.Point(0, 0)
        Me.flxCashBook.Name = "flxCashBook"
        Me.flxCashBook.Rows.Count = 1
        Me.flxCashBook.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flxCashBook.Size = New System.Drawing.Size(900, 560)
        Me.flxCashBook.TabIndex = 0
        '
        'frmCashBookAcct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.flxCashBook)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmCashBookAcct"
        Me.Text = "Cash Book"
        CType(Me.flxCashBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flxCashBook As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
