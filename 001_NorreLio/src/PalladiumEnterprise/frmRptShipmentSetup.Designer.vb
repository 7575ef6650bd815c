Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptShipmentSetup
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptShipmentSetup))
    Me.gbxFilter = New System.Windows.Forms.GroupBox()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.optCustomer = New System.Windows.Forms.RadioButton()
    Me.optDelRoute = New System.Windows.Forms.RadioButton()
    Me.cmdSelectAll = New System.Windows.Forms.Button()
    Me.lvwFilter = New System.Windows.Forms.ListView()
    Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.optDetail = New System.Windows.Forms.RadioButton()
    Me.optSummary = New System.Windows.Forms.RadioButton()
    Me.dtpStart = New System.Windows.Forms.DateTimePicker()
    Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.chkInactive = New System.Windows.Forms.CheckBox()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    Me.gbxFilter.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'gbxFilter
    '
    Me.gbxFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
    Me.gbxFilter.Controls.Add(Me.txtSearch)
    Me.gbxFilter.Controls.Add(Me.Label4)
    Me.gbxFilter.Controls.Add(Me.optCustomer)
    Me.gbxFilter.Controls.Add(Me.optDelRoute)
    Me.gbxFilter.Location = New System.Drawing.Point(14, 125)
    Me.gbxFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.gbxFilter.Name = "gbxFilter"
    Me.gbxFilter.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.gbxFilter.Size = New System.Drawing.Size(554, 102)
    Me.gbxFilter.TabIndex = 1
    Me.gbxFilter.TabStop = False
    Me.gbxFilter.Text = "#Cust# / Delivery Route"
    '
    'txtSearch
    '
    Me.txtSearch.Location = New System.Drawing.Point(84, 59)
    Me.txtSearch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(450, 26)
    Me.txtSearch.TabIndex = 3
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(19, 62)
    Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(52, 19)
    Me.Label4.TabIndex = 2
    Me.Label4.Text = "Search:"
    '
    'optCustomer
    '
    Me.optCustomer.AutoSize = True
    Me.optCustomer.Location = New System.Drawing.Point(22, 24)
    Me.optCustomer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.optCustomer.Name = "optCustomer"
    Me.optCustomer.Size = New System.Drawing.Size(74, 23)
    Me.optCustomer.TabIndex = 0
    Me.optCustomer.TabStop = True
    Me.optCustomer.Text = "#Cust#"
    Me.optCustomer.UseVisualStyleBackColor = True
    '
    'optDelRoute
    '
    Me.optDelRoute.AutoSize = True
    Me.optDelRoute.Location = New System.Drawing.Point(148, 24)
    Me.optDelRoute.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.optDelRoute.Name = "optDelRoute"
    Me.optDelRoute.Size = New System.Drawing.Size(119, 23)
    Me.optDelRoute.TabIndex = 1
    Me.optDelRoute.TabStop = True
    Me.optDelRoute.Text = "Delivery Route"
    Me.optDelRoute.UseVisualStyleBackColor = True
    '
    'cmdSelectAll
    '
    Me.cmdSelectAll.Location = New System.Drawing.Point(219, 545)
    Me.cmdSelectAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.cmdSelectAll.Name = "cmdSelectAll"
    Me.cmdSelectAll.Size = New System.Drawing.Size(94, 29)
    Me.cmdSelectAll.TabIndex = 4
    Me.cmdSelectAll.Text = "Select All"
    Me.cmdSelectAll.UseVisualStyleBackColor = True
    '
    'lvwFilter
    '
    Me.lvwFilter.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
    Me.lvwFilter.FullRowSelect = True
    Me.lvwFilter.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
    Me.lvwFilter.HideSelection = False
    Me.lvwFilter.Location = New System.Drawing.Point(14, 235)
    Me.lvwFilter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.lvwFilter.Name = "lvwFilter"
    Me.lvwFilter.Size = New System.Drawing.Size(553, 299)
    Me.lvwFilter.TabIndex = 2
    Me.lvwFilter.UseCompatibleStateImageBehavior = False
    Me.lvwFilter.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Text = "Name"
    Me.ColumnHeader1.Width = 150
    '
    'ColumnHeader4
    '
    Me.ColumnHeader4.Text = "Description"
    Me.ColumnHeader4.Width = 360
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.optDetail)
    Me.GroupBox1.Controls.Add(Me.optSummary)
    Me.GroupBox1.Controls.Add(Me.dtpStart)
    Me.GroupBox1.Controls.Add(Me.dtpFinish)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Location = New System.Drawing.Point(14, 15)
    Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.GroupBox1.Size = New System.Drawing.Size(554, 102)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Options"
    '
    'optDetail
    '
    Me.optDetail.AutoSize = True
    Me.optDetail.Location = New System.Drawing.Point(148, 24)
    Me.optDetail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.optDetail.Name = "optDetail"
    Me.optDetail.Size = New System.Drawing.Size(65, 23)
    Me.optDetail.TabIndex = 1
    Me.optDetail.Text = "Detail"
    Me.optDetail.UseVisualStyleBackColor = True
    '
    'optSummary
    '
    Me.optSummary.AutoSize = True
    Me.optSummary.Location = New System.Drawing.Point(22, 24)
    Me.optSummary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.optSummary.Name = "optSummary"
    Me.optSummary.Size = New System.Drawing.Size(88, 23)
    Me.optSummary.TabIndex = 0
    Me.optSummary.Text = "Summary"
    Me.optSummary.UseVisualStyleBackColor = True
    '
    'dtpStart
    '
    Me.dtpStart.Location = New System.Drawing.Point(69, 59)
    Me.dtpStart.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.dtpStart.Name = "dtpStart"
    Me.dtpStart.Size = New System.Drawing.Size(196, 26)
    Me.dtpStart.TabIndex = 2
    Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'dtpFinish
    '
    Me.dtpFinish.Location = New System.Drawing.Point(338, 59)
    Me.dtpFinish.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.dtpFinish.Name = "dtpFinish"
    Me.dtpFinish.Size = New System.Drawing.Size(196, 26)
    Me.dtpFinish.TabIndex = 3
    Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(19, 64)
    Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(41, 19)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Start:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(279, 64)
    Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(47, 19)
    Me.Label2.TabIndex = 5
    Me.Label2.Text = "Finish:"
    '
    'chkInactive
    '
    Me.chkInactive.AutoSize = True
    Me.chkInactive.Location = New System.Drawing.Point(14, 550)
    Me.chkInactive.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.chkInactive.Name = "chkInactive"
    Me.chkInactive.Size = New System.Drawing.Size(126, 23)
    Me.chkInactive.TabIndex = 3
    Me.chkInactive.Text = "Include Inactive"
    Me.chkInactive.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(385, 541)
    Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(182, 36)
    Me.TableLayoutPanel1.TabIndex = 5
    '
    'OK_Button
    '
    Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
    Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.OK_Button.Location = New System.Drawing.Point(4, 4)
    Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(83, 28)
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
    Me.Cancel_Button.Location = New System.Drawing.Point(95, 4)
    Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.Cancel_Button.Name = "Cancel_Button"
    Me.Cancel_Button.Size = New System.Drawing.Size(83, 28)
    Me.Cancel_Button.TabIndex = 1
    Me.Cancel_Button.Text = "Cancel"
    Me.Cancel_Button.UseVisualStyleBackColor = False
    '
    'frmRptShipmentSetup
    '
    Me.AcceptButton = Me.OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
    Me.CancelButton = Me.Cancel_Button
    Me.ClientSize = New System.Drawing.Size(582, 584)
    Me.Controls.Add(Me.gbxFilter)
    Me.Controls.Add(Me.cmdSelectAll)
    Me.Controls.Add(Me.lvwFilter)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.chkInactive)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRptShipmentSetup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Shipment"
    Me.TopMost = True
    Me.gbxFilter.ResumeLayout(False)
    Me.gbxFilter.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents gbxFilter As System.Windows.Forms.GroupBox
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents optCustomer As System.Windows.Forms.RadioButton
  Friend WithEvents optDelRoute As System.Windows.Forms.RadioButton
  Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
  Friend WithEvents lvwFilter As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents optDetail As System.Windows.Forms.RadioButton
  Friend WithEvents optSummary As System.Windows.Forms.RadioButton
  Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
End Namespace
