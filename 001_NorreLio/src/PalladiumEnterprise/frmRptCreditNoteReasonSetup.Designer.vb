Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCreditNoteReasonSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCreditNoteReasonSetup))
        Me.lvwCNReason = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllRC = New System.Windows.Forms.Button()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIncludeBlankCNReason = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.optSelectedRC = New System.Windows.Forms.RadioButton()
        Me.optAllRC = New System.Windows.Forms.RadioButton()
        Me.txtSearchRC = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSearchRC = New System.Windows.Forms.RadioButton()
        Me.chkInactiveRC = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSelectedCS = New System.Windows.Forms.RadioButton()
        Me.optAllCS = New System.Windows.Forms.RadioButton()
        Me.txtSearchCS = New System.Windows.Forms.TextBox()
        Me.optSearchCS = New System.Windows.Forms.RadioButton()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllCS = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwCNReason
        '
        Me.lvwCNReason.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwCNReason.FullRowSelect = True
        Me.lvwCNReason.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCNReason.HideSelection = False
        Me.lvwCNReason.Location = New System.Drawing.Point(12, 166)
        Me.lvwCNReason.Name = "lvwCNReason"
        Me.lvwCNReason.Size = New System.Drawing.Size(499, 209)
        Me.lvwCNReason.TabIndex = 2
        Me.lvwCNReason.UseCompatibleStateImageBehavior = False
        Me.lvwCNReason.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 320
        '
        'cmdSelectAllRC
        '
        Me.cmdSelectAllRC.Location = New System.Drawing.Point(215, 381)
        Me.cmdSelectAllRC.Name = "cmdSelectAllRC"
        Me.cmdSelectAllRC.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllRC.TabIndex = 6
        Me.cmdSelectAllRC.Text = "Select All"
        Me.cmdSelectAllRC.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(53, 17)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIncludeBlankCNReason)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(869, 69)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'chkIncludeBlankCNReason
        '
        Me.chkIncludeBlankCNReason.AutoSize = True
        Me.chkIncludeBlankCNReason.Location = New System.Drawing.Point(16, 45)
        Me.chkIncludeBlankCNReason.Name = "chkIncludeBlankCNReason"
        Me.chkIncludeBlankCNReason.Size = New System.Drawing.Size(204, 17)
        Me.chkIncludeBlankCNReason.TabIndex = 2
        Me.chkIncludeBlankCNReason.Text = "Include Blank Credit Note Reasons"
        Me.chkIncludeBlankCNReason.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Start:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Finish:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(248, 17)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(734, 417)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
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
        'optSelectedRC
        '
        Me.optSelectedRC.AutoSize = True
        Me.optSelectedRC.Location = New System.Drawing.Point(145, 19)
        Me.optSelectedRC.Name = "optSelectedRC"
        Me.optSelectedRC.Size = New System.Drawing.Size(144, 17)
        Me.optSelectedRC.TabIndex = 1
        Me.optSelectedRC.TabStop = True
        Me.optSelectedRC.Text = "Selected Reason Codes"
        Me.optSelectedRC.UseVisualStyleBackColor = True
        '
        'optAllRC
        '
        Me.optAllRC.AutoSize = True
        Me.optAllRC.Location = New System.Drawing.Point(16, 19)
        Me.optAllRC.Name = "optAllRC"
        Me.optAllRC.Size = New System.Drawing.Size(114, 17)
        Me.optAllRC.TabIndex = 0
        Me.optAllRC.TabStop = True
        Me.optAllRC.Text = "All Reason Codes"
        Me.optAllRC.UseVisualStyleBackColor = True
        '
        'txtSearchRC
        '
        Me.txtSearchRC.Enabled = False
        Me.txtSearchRC.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchRC.Name = "txtSearchRC"
        Me.txtSearchRC.Size = New System.Drawing.Size(223, 22)
        Me.txtSearchRC.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelectedRC)
        Me.GroupBox3.Controls.Add(Me.optAllRC)
        Me.GroupBox3.Controls.Add(Me.txtSearchRC)
        Me.GroupBox3.Controls.Add(Me.optSearchRC)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 87)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(498, 72)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter Reason Codes"
        '
        'optSearchRC
        '
        Me.optSearchRC.AutoSize = True
        Me.optSearchRC.Location = New System.Drawing.Point(16, 42)
        Me.optSearchRC.Name = "optSearchRC"
        Me.optSearchRC.Size = New System.Drawing.Size(62, 17)
        Me.optSearchRC.TabIndex = 3
        Me.optSearchRC.TabStop = True
        Me.optSearchRC.Text = "Search:"
        Me.optSearchRC.UseVisualStyleBackColor = True
        '
        'chkInactiveRC
        '
        Me.chkInactiveRC.AutoSize = True
        Me.chkInactiveRC.Location = New System.Drawing.Point(12, 385)
        Me.chkInactiveRC.Name = "chkInactiveRC"
        Me.chkInactiveRC.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveRC.TabIndex = 5
        Me.chkInactiveRC.Text = "Show Inactive"
        Me.chkInactiveRC.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSelectedCS)
        Me.GroupBox2.Controls.Add(Me.optAllCS)
        Me.GroupBox2.Controls.Add(Me.txtSearchCS)
        Me.GroupBox2.Controls.Add(Me.optSearchCS)
        Me.GroupBox2.Location = New System.Drawing.Point(516, 87)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(365, 73)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter #Cust#s"
        '
        'optSelectedCS
        '
        Me.optSelectedCS.AutoSize = True
        Me.optSelectedCS.Location = New System.Drawing.Point(126, 19)
        Me.optSelectedCS.Name = "optSelectedCS"
        Me.optSelectedCS.Size = New System.Drawing.Size(113, 17)
        Me.optSelectedCS.TabIndex = 1
        Me.optSelectedCS.TabStop = True
        Me.optSelectedCS.Text = "Selected #Cust#s"
        Me.optSelectedCS.UseVisualStyleBackColor = True
        '
        'optAllCS
        '
        Me.optAllCS.AutoSize = True
        Me.optAllCS.Location = New System.Drawing.Point(16, 19)
        Me.optAllCS.Name = "optAllCS"
        Me.optAllCS.Size = New System.Drawing.Size(83, 17)
        Me.optAllCS.TabIndex = 0
        Me.optAllCS.TabStop = True
        Me.optAllCS.Text = "All #Cust#s"
        Me.optAllCS.UseVisualStyleBackColor = True
        '
        'txtSearchCS
        '
        Me.txtSearchCS.Enabled = False
        Me.txtSearchCS.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchCS.Name = "txtSearchCS"
        Me.txtSearchCS.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchCS.TabIndex = 2
        '
        'optSearchCS
        '
        Me.optSearchCS.AutoSize = True
        Me.optSearchCS.Location = New System.Drawing.Point(16, 42)
        Me.optSearchCS.Name = "optSearchCS"
        Me.optSearchCS.Size = New System.Drawing.Size(62, 17)
        Me.optSearchCS.TabIndex = 3
        Me.optSearchCS.TabStop = True
        Me.optSearchCS.Text = "Search:"
        Me.optSearchCS.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(516, 166)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(365, 209)
        Me.lvwNames.TabIndex = 4
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Number"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 255
        '
        'cmdSelectAllCS
        '
        Me.cmdSelectAllCS.Location = New System.Drawing.Point(666, 381)
        Me.cmdSelectAllCS.Name = "cmdSelectAllCS"
        Me.cmdSelectAllCS.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllCS.TabIndex = 7
        Me.cmdSelectAllCS.Text = "Select All"
        Me.cmdSelectAllCS.UseVisualStyleBackColor = True
        '
        'frmRptCreditNoteReasonSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(892, 458)
        Me.Controls.Add(Me.cmdSelectAllCS)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.lvwCNReason)
        Me.Controls.Add(Me.cmdSelectAllRC)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkInactiveRC)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCreditNoteReasonSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Credits by Reason Code"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwCNReason As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllRC As System.Windows.Forms.Button
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optSelectedRC As System.Windows.Forms.RadioButton
    Friend WithEvents optAllRC As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchRC As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSearchRC As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactiveRC As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeBlankCNReason As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedCS As System.Windows.Forms.RadioButton
    Friend WithEvents optAllCS As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchCS As System.Windows.Forms.TextBox
    Friend WithEvents optSearchCS As System.Windows.Forms.RadioButton
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllCS As System.Windows.Forms.Button
End Class
End Namespace
