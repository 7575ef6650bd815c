Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileBrowser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileBrowser))
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboTransactionType = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTransactionID = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Delete_Button = New System.Windows.Forms.Button()
        Me.cmdEmail = New System.Windows.Forms.Button()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cboDeliveryAdvice = New System.Windows.Forms.ComboBox()
        Me.lblDeliveryAdvice = New System.Windows.Forms.Label()
        Me.signToGlassBtn = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(347, 42)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(60, 13)
        Me.label2.TabIndex = 115
        Me.label2.Text = "File Name:"
        Me.label2.Visible = False
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Control
        Me.txtFileName.Enabled = False
        Me.txtFileName.Location = New System.Drawing.Point(439, 39)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(369, 22)
        Me.txtFileName.TabIndex = 114
        Me.txtFileName.TabStop = False
        Me.txtFileName.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 13)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Transaction Type:"
        '
        'cboTransactionType
        '
        Me.cboTransactionType.BackColor = System.Drawing.SystemColors.Control
        Me.cboTransactionType.Enabled = False
        Me.cboTransactionType.FormattingEnabled = True
        Me.cboTransactionType.Location = New System.Drawing.Point(126, 12)
        Me.cboTransactionType.Name = "cboTransactionType"
        Me.cboTransactionType.Size = New System.Drawing.Size(208, 21)
        Me.cboTransactionType.TabIndex = 112
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 13)
        Me.Label13.TabIndex = 111
        Me.Label13.Text = "Transaction Number:"
        '
        'txtTransactionID
        '
        Me.txtTransactionID.BackColor = System.Drawing.SystemColors.Control
        Me.txtTransactionID.Enabled = False
        Me.txtTransactionID.Location = New System.Drawing.Point(126, 39)
        Me.txtTransactionID.Name = "txtTransactionID"
        Me.txtTransactionID.ReadOnly = True
        Me.txtTransactionID.Size = New System.Drawing.Size(208, 22)
        Me.txtTransactionID.TabIndex = 110
        Me.txtTransactionID.TabStop = False
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(8, 67)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(117, 13)
        Me.label1.TabIndex = 109
        Me.label1.Text = "Attached Documents:"
        '
        'pnlMain
        '
        Me.pnlMain.AllowDrop = True
        Me.pnlMain.AutoSize = True
        Me.pnlMain.BackColor = System.Drawing.Color.White
        Me.pnlMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Location = New System.Drawing.Point(6, 82)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(802, 110)
        Me.pnlMain.TabIndex = 108
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(676, 198)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(132, 29)
        Me.TableLayoutPanel1.TabIndex = 107
        '
        'Cancel_Button
        '
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(69, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(60, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(60, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Delete_Button, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdEmail, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmdBrowse, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 198)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(216, 29)
        Me.TableLayoutPanel2.TabIndex = 116
        '
        'Delete_Button
        '
        Me.Delete_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Delete_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Delete_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Delete_Button.Location = New System.Drawing.Point(75, 3)
        Me.Delete_Button.Name = "Delete_Button"
        Me.Delete_Button.Size = New System.Drawing.Size(66, 23)
        Me.Delete_Button.TabIndex = 118
        Me.Delete_Button.Text = "Delete"
        Me.Delete_Button.UseVisualStyleBackColor = False
        '
        'cmdEmail
        '
        Me.cmdEmail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEmail.Location = New System.Drawing.Point(147, 3)
        Me.cmdEmail.Name = "cmdEmail"
        Me.cmdEmail.Size = New System.Drawing.Size(66, 23)
        Me.cmdEmail.TabIndex = 117
        Me.cmdEmail.Text = "Email"
        Me.cmdEmail.UseVisualStyleBackColor = False
        Me.cmdEmail.Visible = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdBrowse.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.cmdBrowse.Location = New System.Drawing.Point(3, 3)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(66, 23)
        Me.cmdBrowse.TabIndex = 116
        Me.cmdBrowse.Text = "Add File(s)"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'cboDeliveryAdvice
        '
        Me.cboDeliveryAdvice.BackColor = System.Drawing.SystemColors.Control
        Me.cboDeliveryAdvice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDeliveryAdvice.FormattingEnabled = True
        Me.cboDeliveryAdvice.Location = New System.Drawing.Point(439, 12)
        Me.cboDeliveryAdvice.Name = "cboDeliveryAdvice"
        Me.cboDeliveryAdvice.Size = New System.Drawing.Size(208, 21)
        Me.cboDeliveryAdvice.TabIndex = 117
        Me.cboDeliveryAdvice.Visible = False
        '
        'lblDeliveryAdvice
        '
        Me.lblDeliveryAdvice.AutoSize = True
        Me.lblDeliveryAdvice.Location = New System.Drawing.Point(347, 15)
        Me.lblDeliveryAdvice.Name = "lblDeliveryAdvice"
        Me.lblDeliveryAdvice.Size = New System.Drawing.Size(86, 13)
        Me.lblDeliveryAdvice.TabIndex = 118
        Me.lblDeliveryAdvice.Text = "Delivery Advice:"
        '
        'signToGlassBtn
        '
        Me.signToGlassBtn.Location = New System.Drawing.Point(225, 201)
        Me.signToGlassBtn.Name = "signToGlassBtn"
        Me.signToGlassBtn.Size = New System.Drawing.Size(96, 23)
        Me.signToGlassBtn.TabIndex = 119
        Me.signToGlassBtn.Text = "Sign To Glass"
        Me.signToGlassBtn.UseVisualStyleBackColor = True
        '
        'frmFileBrowser
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(816, 235)
        Me.Controls.Add(Me.signToGlassBtn)
        Me.Controls.Add(Me.lblDeliveryAdvice)
        Me.Controls.Add(Me.cboDeliveryAdvice)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cboTransactionType)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtTransactionID)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFileBrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "File Browser"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboTransactionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtTransactionID As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Delete_Button As System.Windows.Forms.Button
    Friend WithEvents cmdEmail As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cboDeliveryAdvice As System.Windows.Forms.ComboBox
    Friend WithEvents lblDeliveryAdvice As System.Windows.Forms.Label
    Friend WithEvents signToGlassBtn As System.Windows.Forms.Button
End Class
End Namespace
