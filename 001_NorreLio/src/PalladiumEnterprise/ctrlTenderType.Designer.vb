Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlTenderType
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnCashGaurdSetting = New System.Windows.Forms.Button()
        Me.rtbReference = New System.Windows.Forms.RichTextBox()
        Me.lblShortcutKey = New System.Windows.Forms.Label()
        Me.nudValue = New System.Windows.Forms.NumericUpDown()
        Me.lblName = New System.Windows.Forms.Label()
        Me.TouchKeyboard1 = New DevComponents.DotNetBar.Keyboard.TouchKeyboard()
        Me.Panel1.SuspendLayout()
        CType(Me.nudValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnCashGaurdSetting)
        Me.Panel1.Controls.Add(Me.rtbReference)
        Me.Panel1.Controls.Add(Me.lblShortcutKey)
        Me.Panel1.Controls.Add(Me.nudValue)
        Me.Panel1.Controls.Add(Me.lblName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 45)
        Me.Panel1.TabIndex = 0
        '
        'btnCashGaurdSetting
        '
        Me.btnCashGaurdSetting.Image = My.Resources.Resources.Cash_Register_Configuration
        Me.btnCashGaurdSetting.Location = New System.Drawing.Point(165, 9)
        Me.btnCashGaurdSetting.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCashGaurdSetting.Name = "btnCashGaurdSetting"
        Me.btnCashGaurdSetting.Size = New System.Drawing.Size(29, 26)
        Me.btnCashGaurdSetting.TabIndex = 6
        Me.btnCashGaurdSetting.UseVisualStyleBackColor = True
        Me.btnCashGaurdSetting.Visible = False
        '
        'rtbReference
        '
        Me.rtbReference.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbReference.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbReference.Location = New System.Drawing.Point(440, 8)
        Me.rtbReference.MaxLength = 100
        Me.rtbReference.Name = "rtbReference"
        Me.rtbReference.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbReference.Size = New System.Drawing.Size(233, 29)
        Me.rtbReference.TabIndex = 5
        Me.rtbReference.Text = ""
        '
        'lblShortcutKey
        '
        Me.lblShortcutKey.AutoSize = True
        Me.lblShortcutKey.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShortcutKey.Location = New System.Drawing.Point(405, 16)
        Me.lblShortcutKey.Name = "lblShortcutKey"
        Me.lblShortcutKey.Size = New System.Drawing.Size(18, 13)
        Me.lblShortcutKey.TabIndex = 2
        Me.lblShortcutKey.Text = "F?"
        '
        'nudValue
        '
        Me.nudValue.DecimalPlaces = 2
        Me.nudValue.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.nudValue.Location = New System.Drawing.Point(195, 8)
        Me.nudValue.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudValue.Name = "nudValue"
        Me.nudValue.Size = New System.Drawing.Size(197, 29)
        Me.nudValue.TabIndex = 1
        Me.nudValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(3, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(159, 23)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Method Name:"
        '
        'TouchKeyboard1
        '
        Me.TouchKeyboard1.FloatingLocation = New System.Drawing.Point(0, 0)
        Me.TouchKeyboard1.FloatingSize = New System.Drawing.Size(740, 250)
        Me.TouchKeyboard1.Location = New System.Drawing.Point(0, 0)
        Me.TouchKeyboard1.Size = New System.Drawing.Size(740, 250)
        Me.TouchKeyboard1.Text = ""
        '
        'ctrlTenderType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctrlTenderType"
        Me.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.Size = New System.Drawing.Size(690, 50)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.nudValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents lblName As System.Windows.Forms.Label
    Private WithEvents lblShortcutKey As System.Windows.Forms.Label
    Private WithEvents rtbReference As System.Windows.Forms.RichTextBox
    Friend WithEvents TouchKeyboard1 As DevComponents.DotNetBar.Keyboard.TouchKeyboard
    Friend WithEvents btnCashGaurdSetting As System.Windows.Forms.Button
    Private WithEvents nudValue As System.Windows.Forms.NumericUpDown

End Class
End Namespace
