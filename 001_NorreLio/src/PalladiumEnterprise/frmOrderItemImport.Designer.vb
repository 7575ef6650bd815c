Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrderItemImport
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.gbxSorting = New System.Windows.Forms.GroupBox()
        Me.optChooseFile = New System.Windows.Forms.RadioButton()
        Me.optMailBox = New System.Windows.Forms.RadioButton()
        Me.cmdChooseFile = New System.Windows.Forms.Button()
        Me.ofdTextExcel = New System.Windows.Forms.OpenFileDialog()
        Me.lvwMails = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdRefreshMail = New System.Windows.Forms.Button()
        Me.txtSearchMail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.treeOutLookFolders = New System.Windows.Forms.TreeView()
        Me.txtChooseFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxSorting.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(266, 430)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'gbxSorting
        '
        Me.gbxSorting.Controls.Add(Me.optChooseFile)
        Me.gbxSorting.Controls.Add(Me.optMailBox)
        Me.gbxSorting.Location = New System.Drawing.Point(12, 12)
        Me.gbxSorting.Name = "gbxSorting"
        Me.gbxSorting.Size = New System.Drawing.Size(397, 46)
        Me.gbxSorting.TabIndex = 8
        Me.gbxSorting.TabStop = False
        Me.gbxSorting.Text = "Import Order From"
        '
        'optChooseFile
        '
        Me.optChooseFile.AutoSize = True
        Me.optChooseFile.Checked = True
        Me.optChooseFile.Location = New System.Drawing.Point(16, 19)
        Me.optChooseFile.Name = "optChooseFile"
        Me.optChooseFile.Size = New System.Drawing.Size(88, 17)
        Me.optChooseFile.TabIndex = 0
        Me.optChooseFile.TabStop = True
        Me.optChooseFile.Text = "File Browser"
        Me.optChooseFile.UseVisualStyleBackColor = True
        '
        'optMailBox
        '
        Me.optMailBox.AutoSize = True
        Me.optMailBox.Location = New System.Drawing.Point(127, 19)
        Me.optMailBox.Name = "optMailBox"
        Me.optMailBox.Size = New System.Drawing.Size(69, 17)
        Me.optMailBox.TabIndex = 1
        Me.optMailBox.Text = "Mail Box"
        Me.optMailBox.UseVisualStyleBackColor = True
        '
        'cmdChooseFile
        '
        Me.cmdChooseFile.Location = New System.Drawing.Point(13, 65)
        Me.cmdChooseFile.Name = "cmdChooseFile"
        Me.cmdChooseFile.Size = New System.Drawing.Size(75, 23)
        Me.cmdChooseFile.TabIndex = 9
        Me.cmdChooseFile.Text = "Choose File"
        Me.cmdChooseFile.UseVisualStyleBackColor = True
        '
        'ofdTextExcel
        '
        Me.ofdTextExcel.RestoreDirectory = True
        Me.ofdTextExcel.Title = "Select Text File..."
        '
        'lvwMails
        '
        Me.lvwMails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwMails.Enabled = False
        Me.lvwMails.FullRowSelect = True
        Me.lvwMails.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwMails.HideSelection = False
        Me.lvwMails.Location = New System.Drawing.Point(12, 297)
        Me.lvwMails.MultiSelect = False
        Me.lvwMails.Name = "lvwMails"
        Me.lvwMails.Size = New System.Drawing.Size(397, 120)
        Me.lvwMails.TabIndex = 10
        Me.lvwMails.UseCompatibleStateImageBehavior = False
        Me.lvwMails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 240
        '
        'cmdRefreshMail
        '
        Me.cmdRefreshMail.Enabled = False
        Me.cmdRefreshMail.Location = New System.Drawing.Point(325, 65)
        Me.cmdRefreshMail.Name = "cmdRefreshMail"
        Me.cmdRefreshMail.Size = New System.Drawing.Size(84, 23)
        Me.cmdRefreshMail.TabIndex = 11
        Me.cmdRefreshMail.Text = "Get Mails"
        Me.cmdRefreshMail.UseVisualStyleBackColor = True
        '
        'txtSearchMail
        '
        '
        '
        '
        Me.txtSearchMail.Border.Class = "TextBoxBorder"
        Me.txtSearchMail.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSearchMail.Enabled = False
        Me.txtSearchMail.Location = New System.Drawing.Point(97, 66)
        Me.txtSearchMail.Name = "txtSearchMail"
        Me.txtSearchMail.PreventEnterBeep = True
        Me.txtSearchMail.Size = New System.Drawing.Size(220, 22)
        Me.txtSearchMail.TabIndex = 12
        Me.txtSearchMail.WatermarkText = "Subject of mail"
        '
        'treeOutLookFolders
        '
        Me.treeOutLookFolders.Enabled = False
        Me.treeOutLookFolders.Location = New System.Drawing.Point(13, 95)
        Me.treeOutLookFolders.Name = "treeOutLookFolders"
        Me.treeOutLookFolders.Size = New System.Drawing.Size(396, 194)
        Me.treeOutLookFolders.TabIndex = 13
        '
        'txtChooseFileName
        '
        '
        '
        '
        Me.txtChooseFileName.Border.Class = "TextBoxBorder"
        Me.txtChooseFileName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtChooseFileName.Location = New System.Drawing.Point(97, 66)
        Me.txtChooseFileName.Name = "txtChooseFileName"
        Me.txtChooseFileName.PreventEnterBeep = True
        Me.txtChooseFileName.ReadOnly = True
        Me.txtChooseFileName.Size = New System.Drawing.Size(220, 22)
        Me.txtChooseFileName.TabIndex = 14
        '
        'frmOrderItemImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(424, 471)
        Me.Controls.Add(Me.txtChooseFileName)
        Me.Controls.Add(Me.treeOutLookFolders)
        Me.Controls.Add(Me.txtSearchMail)
        Me.Controls.Add(Me.cmdRefreshMail)
        Me.Controls.Add(Me.lvwMails)
        Me.Controls.Add(Me.cmdChooseFile)
        Me.Controls.Add(Me.gbxSorting)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrderItemImport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Order Item Import"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxSorting.ResumeLayout(False)
        Me.gbxSorting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbxSorting As System.Windows.Forms.GroupBox
    Friend WithEvents optChooseFile As System.Windows.Forms.RadioButton
    Friend WithEvents optMailBox As System.Windows.Forms.RadioButton
    Friend WithEvents cmdChooseFile As System.Windows.Forms.Button
    Friend WithEvents ofdTextExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwMails As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRefreshMail As System.Windows.Forms.Button
    Friend WithEvents txtSearchMail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents treeOutLookFolders As System.Windows.Forms.TreeView
    Friend WithEvents txtChooseFileName As DevComponents.DotNetBar.Controls.TextBoxX

End Class
End Namespace
