Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlFieldMap
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.cboMappedFields = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblFieldName
        '
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.Location = New System.Drawing.Point(3, 9)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(67, 13)
        Me.lblFieldName.TabIndex = 0
        Me.lblFieldName.Text = "Field Name:"
        '
        'cboMappedFields
        '
        Me.cboMappedFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMappedFields.FormattingEnabled = True
        Me.cboMappedFields.Location = New System.Drawing.Point(154, 5)
        Me.cboMappedFields.Name = "cboMappedFields"
        Me.cboMappedFields.Size = New System.Drawing.Size(200, 21)
        Me.cboMappedFields.TabIndex = 1
        '
        'ctrlFieldMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Controls.Add(Me.cboMappedFields)
        Me.Controls.Add(Me.lblFieldName)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlFieldMap"
        Me.Size = New System.Drawing.Size(361, 30)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMappedFields As System.Windows.Forms.ComboBox
    Friend WithEvents lblFieldName As System.Windows.Forms.Label

End Class
End Namespace
