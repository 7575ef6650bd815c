Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptSerialNumberTrackingSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptSerialNumberTrackingSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelectedItems = New System.Windows.Forms.RadioButton()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.txtSearchItems = New System.Windows.Forms.TextBox()
        Me.optSearchItems = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optAllSN = New System.Windows.Forms.RadioButton()
        Me.optSelectedSN = New System.Windows.Forms.RadioButton()
        Me.txtSearchSN = New System.Windows.Forms.TextBox()
        Me.optSearchSN = New System.Windows.Forms.RadioButton()
        Me.lvwSerialNumbers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllSN = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optFilterOptSN = New System.Windows.Forms.RadioButton()
        Me.optFilterOptItem = New System.Windows.Forms.RadioButton()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbType = New System.Windows.Forms.GroupBox()
        Me.optLot = New System.Windows.Forms.RadioButton()
        Me.optSerial = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.chkLocationAll = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbType.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(550, 403)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(151, 405)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 5
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = True
        '
        'chkInactiveItems
        '
        Me.chkInactiveItems.AutoSize = True
        Me.chkInactiveItems.Location = New System.Drawing.Point(12, 409)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(106, 17)
        Me.chkInactiveItems.TabIndex = 4
        Me.chkInactiveItems.Text = "Include Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = True
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(12, 170)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(348, 221)
        Me.lvwItems.TabIndex = 3
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 200
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optAllItems)
        Me.GroupBox3.Controls.Add(Me.optSelectedItems)
        Me.GroupBox3.Controls.Add(Me.txtSearchItems)
        Me.GroupBox3.Controls.Add(Me.optSearchItems)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 92)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(348, 72)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter Items"
        '
        'optSelectedItems
        '
        Me.optSelectedItems.AutoSize = True
        Me.optSelectedItems.Checked = True
        Me.optSelectedItems.Location = New System.Drawing.Point(99, 19)
        Me.optSelectedItems.Name = "optSelectedItems"
        Me.optSelectedItems.Size = New System.Drawing.Size(98, 17)
        Me.optSelectedItems.TabIndex = 1
        Me.optSelectedItems.TabStop = True
        Me.optSelectedItems.Text = "Selected Items"
        Me.optSelectedItems.UseVisualStyleBackColor = True
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(16, 19)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(68, 17)
        Me.optAllItems.TabIndex = 0
        Me.optAllItems.Text = "All Items"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'txtSearchItems
        '
        Me.txtSearchItems.Enabled = False
        Me.txtSearchItems.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchItems.Name = "txtSearchItems"
        Me.txtSearchItems.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchItems.TabIndex = 3
        '
        'optSearchItems
        '
        Me.optSearchItems.AutoSize = True
        Me.optSearchItems.Location = New System.Drawing.Point(16, 42)
        Me.optSearchItems.Name = "optSearchItems"
        Me.optSearchItems.Size = New System.Drawing.Size(62, 17)
        Me.optSearchItems.TabIndex = 2
        Me.optSearchItems.Text = "Search:"
        Me.optSearchItems.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optAllSN)
        Me.GroupBox1.Controls.Add(Me.optSelectedSN)
        Me.GroupBox1.Controls.Add(Me.txtSearchSN)
        Me.GroupBox1.Controls.Add(Me.optSearchSN)
        Me.GroupBox1.Location = New System.Drawing.Point(366, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 72)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Serial Numbers"
        '
        'optAllSN
        '
        Me.optAllSN.AutoSize = True
        Me.optAllSN.Location = New System.Drawing.Point(16, 19)
        Me.optAllSN.Name = "optAllSN"
        Me.optAllSN.Size = New System.Drawing.Size(118, 17)
        Me.optAllSN.TabIndex = 0
        Me.optAllSN.Text = "All Serial Numbers"
        Me.optAllSN.UseVisualStyleBackColor = True
        '
        'optSelectedSN
        '
        Me.optSelectedSN.AutoSize = True
        Me.optSelectedSN.Checked = True
        Me.optSelectedSN.Location = New System.Drawing.Point(147, 19)
        Me.optSelectedSN.Name = "optSelectedSN"
        Me.optSelectedSN.Size = New System.Drawing.Size(148, 17)
        Me.optSelectedSN.TabIndex = 1
        Me.optSelectedSN.TabStop = True
        Me.optSelectedSN.Text = "Selected Serial Numbers"
        Me.optSelectedSN.UseVisualStyleBackColor = True
        '
        'txtSearchSN
        '
        Me.txtSearchSN.Enabled = False
        Me.txtSearchSN.Location = New System.Drawing.Point(84, 41)
        Me.txtSearchSN.Name = "txtSearchSN"
        Me.txtSearchSN.Size = New System.Drawing.Size(180, 22)
        Me.txtSearchSN.TabIndex = 3
        '
        'optSearchSN
        '
        Me.optSearchSN.AutoSize = True
        Me.optSearchSN.Location = New System.Drawing.Point(16, 42)
        Me.optSearchSN.Name = "optSearchSN"
        Me.optSearchSN.Size = New System.Drawing.Size(62, 17)
        Me.optSearchSN.TabIndex = 2
        Me.optSearchSN.Text = "Search:"
        Me.optSearchSN.UseVisualStyleBackColor = True
        '
        'lvwSerialNumbers
        '
        Me.lvwSerialNumbers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwSerialNumbers.FullRowSelect = True
        Me.lvwSerialNumbers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSerialNumbers.HideSelection = False
        Me.lvwSerialNumbers.Location = New System.Drawing.Point(366, 170)
        Me.lvwSerialNumbers.Name = "lvwSerialNumbers"
        Me.lvwSerialNumbers.Size = New System.Drawing.Size(330, 221)
        Me.lvwSerialNumbers.TabIndex = 7
        Me.lvwSerialNumbers.UseCompatibleStateImageBehavior = False
        Me.lvwSerialNumbers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Serial Numbers"
        Me.ColumnHeader1.Width = 200
        '
        'cmdSelectAllSN
        '
        Me.cmdSelectAllSN.Location = New System.Drawing.Point(366, 405)
        Me.cmdSelectAllSN.Name = "cmdSelectAllSN"
        Me.cmdSelectAllSN.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllSN.TabIndex = 8
        Me.cmdSelectAllSN.Text = "Select All"
        Me.cmdSelectAllSN.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLocationAll)
        Me.GroupBox2.Controls.Add(Me.cboLocation)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.optFilterOptSN)
        Me.GroupBox2.Controls.Add(Me.optFilterOptItem)
        Me.GroupBox2.Controls.Add(Me.dtpFinish)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpStart)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(150, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(546, 74)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Options"
        '
        'optFilterOptSN
        '
        Me.optFilterOptSN.AutoSize = True
        Me.optFilterOptSN.Location = New System.Drawing.Point(19, 44)
        Me.optFilterOptSN.Name = "optFilterOptSN"
        Me.optFilterOptSN.Size = New System.Drawing.Size(102, 17)
        Me.optFilterOptSN.TabIndex = 1
        Me.optFilterOptSN.TabStop = True
        Me.optFilterOptSN.Text = "Serial Numbers"
        Me.optFilterOptSN.UseVisualStyleBackColor = True
        '
        'optFilterOptItem
        '
        Me.optFilterOptItem.AutoSize = True
        Me.optFilterOptItem.Location = New System.Drawing.Point(19, 18)
        Me.optFilterOptItem.Name = "optFilterOptItem"
        Me.optFilterOptItem.Size = New System.Drawing.Size(52, 17)
        Me.optFilterOptItem.TabIndex = 0
        Me.optFilterOptItem.TabStop = True
        Me.optFilterOptItem.Text = "Items"
        Me.optFilterOptItem.UseVisualStyleBackColor = True
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(407, 16)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 3
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(355, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Finish:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(212, 16)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 2
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(152, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Start:"
        '
        'gbType
        '
        Me.gbType.Controls.Add(Me.optSerial)
        Me.gbType.Controls.Add(Me.optLot)
        Me.gbType.Location = New System.Drawing.Point(12, 12)
        Me.gbType.Name = "gbType"
        Me.gbType.Size = New System.Drawing.Size(132, 74)
        Me.gbType.TabIndex = 0
        Me.gbType.TabStop = False
        Me.gbType.Text = "Type"
        '
        'optLot
        '
        Me.optLot.AutoSize = True
        Me.optLot.Location = New System.Drawing.Point(19, 44)
        Me.optLot.Name = "optLot"
        Me.optLot.Size = New System.Drawing.Size(83, 17)
        Me.optLot.TabIndex = 1
        Me.optLot.TabStop = True
        Me.optLot.Text = "Lot Control"
        Me.optLot.UseVisualStyleBackColor = True
        '
        'optSerial
        '
        Me.optSerial.AutoSize = True
        Me.optSerial.Checked = True
        Me.optSerial.Location = New System.Drawing.Point(19, 18)
        Me.optSerial.Name = "optSerial"
        Me.optSerial.Size = New System.Drawing.Size(97, 17)
        Me.optSerial.TabIndex = 0
        Me.optSerial.TabStop = True
        Me.optSerial.Text = "Serial Number"
        Me.optSerial.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(152, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Location:"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(212, 42)
        Me.cboLocation.MaxDropDownItems = 20
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(189, 21)
        Me.cboLocation.TabIndex = 4
        '
        'chkLocationAll
        '
        Me.chkLocationAll.AutoSize = True
        Me.chkLocationAll.Location = New System.Drawing.Point(407, 45)
        Me.chkLocationAll.Name = "chkLocationAll"
        Me.chkLocationAll.Size = New System.Drawing.Size(39, 17)
        Me.chkLocationAll.TabIndex = 5
        Me.chkLocationAll.Text = "All"
        Me.chkLocationAll.UseVisualStyleBackColor = True
        '
        'frmRptSerialNumberTrackingSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(708, 444)
        Me.Controls.Add(Me.gbType)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAllSN)
        Me.Controls.Add(Me.lvwSerialNumbers)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptSerialNumberTrackingSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Serial / Lot Item Tracking"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbType.ResumeLayout(False)
        Me.gbType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedItems As System.Windows.Forms.RadioButton
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchItems As System.Windows.Forms.TextBox
    Friend WithEvents optSearchItems As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelectedSN As System.Windows.Forms.RadioButton
    Friend WithEvents optAllSN As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearchSN As System.Windows.Forms.TextBox
    Friend WithEvents optSearchSN As System.Windows.Forms.RadioButton
    Friend WithEvents lvwSerialNumbers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllSN As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFilterOptSN As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterOptItem As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbType As System.Windows.Forms.GroupBox
    Friend WithEvents optLot As System.Windows.Forms.RadioButton
    Friend WithEvents optSerial As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkLocationAll As System.Windows.Forms.CheckBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox

End Class
End Namespace
