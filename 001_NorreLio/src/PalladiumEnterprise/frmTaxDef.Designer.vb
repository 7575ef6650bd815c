Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxDef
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaxDef))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdFindSales = New System.Windows.Forms.Button()
        Me.cmdFindPurch = New System.Windows.Forms.Button()
        Me.txtAcctDescSales = New System.Windows.Forms.TextBox()
        Me.txtAcctDesc = New System.Windows.Forms.TextBox()
        Me.txtAcctNumberSales = New System.Windows.Forms.TextBox()
        Me.txtAcctNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTaxName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(295, 112)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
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
        'cmdFindSales
        '
        Me.cmdFindSales.Image = CType(resources.GetObject("cmdFindSales.Image"), System.Drawing.Image)
        Me.cmdFindSales.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindSales.Location = New System.Drawing.Point(404, 71)
        Me.cmdFindSales.Name = "cmdFindSales"
        Me.cmdFindSales.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindSales.TabIndex = 2
        Me.cmdFindSales.UseVisualStyleBackColor = True
        '
        'cmdFindPurch
        '
        Me.cmdFindPurch.Image = CType(resources.GetObject("cmdFindPurch.Image"), System.Drawing.Image)
        Me.cmdFindPurch.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPurch.Location = New System.Drawing.Point(404, 46)
        Me.cmdFindPurch.Name = "cmdFindPurch"
        Me.cmdFindPurch.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindPurch.TabIndex = 1
        Me.cmdFindPurch.UseVisualStyleBackColor = True
        '
        'txtAcctDescSales
        '
        Me.txtAcctDescSales.Location = New System.Drawing.Point(228, 71)
        Me.txtAcctDescSales.Name = "txtAcctDescSales"
        Me.txtAcctDescSales.ReadOnly = True
        Me.txtAcctDescSales.Size = New System.Drawing.Size(170, 26)
        Me.txtAcctDescSales.TabIndex = 10
        Me.txtAcctDescSales.TabStop = False
        '
        'txtAcctDesc
        '
        Me.txtAcctDesc.Location = New System.Drawing.Point(228, 46)
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.ReadOnly = True
        Me.txtAcctDesc.Size = New System.Drawing.Size(170, 26)
        Me.txtAcctDesc.TabIndex = 8
        Me.txtAcctDesc.TabStop = False
        '
        'txtAcctNumberSales
        '
        Me.txtAcctNumberSales.Location = New System.Drawing.Point(161, 72)
        Me.txtAcctNumberSales.Name = "txtAcctNumberSales"
        Me.txtAcctNumberSales.ReadOnly = True
        Me.txtAcctNumberSales.Size = New System.Drawing.Size(61, 26)
        Me.txtAcctNumberSales.TabIndex = 9
        Me.txtAcctNumberSales.TabStop = False
        '
        'txtAcctNumber
        '
        Me.txtAcctNumber.Location = New System.Drawing.Point(161, 46)
        Me.txtAcctNumber.Name = "txtAcctNumber"
        Me.txtAcctNumber.ReadOnly = True
        Me.txtAcctNumber.Size = New System.Drawing.Size(61, 26)
        Me.txtAcctNumber.TabIndex = 7
        Me.txtAcctNumber.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Sales Control Account:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Purchases Control Account:"
        '
        'txtTaxName
        '
        Me.txtTaxName.Location = New System.Drawing.Point(161, 20)
        Me.txtTaxName.MaxLength = 10
        Me.txtTaxName.Name = "txtTaxName"
        Me.txtTaxName.Size = New System.Drawing.Size(237, 26)
        Me.txtTaxName.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sales Tax / VAT Name:"
        '
        'frmTaxDef
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(453, 153)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTaxName)
        Me.Controls.Add(Me.cmdFindSales)
        Me.Controls.Add(Me.cmdFindPurch)
        Me.Controls.Add(Me.txtAcctDescSales)
        Me.Controls.Add(Me.txtAcctDesc)
        Me.Controls.Add(Me.txtAcctNumberSales)
        Me.Controls.Add(Me.txtAcctNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxDef"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Authorities"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdFindSales As System.Windows.Forms.Button
    Friend WithEvents cmdFindPurch As System.Windows.Forms.Button
    Friend WithEvents txtAcctDescSales As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctNumberSales As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTaxName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
End Namespace
