Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmYearEnd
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmYearEnd))
      Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
      Me.OK_Button = New System.Windows.Forms.Button()
      Me.Cancel_Button = New System.Windows.Forms.Button()
      Me.TextBox1 = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.chkEarlyTrans = New System.Windows.Forms.CheckBox()
      Me.gbxDates = New System.Windows.Forms.GroupBox()
      Me.Label16 = New System.Windows.Forms.Label()
      Me.dtpEarliestDate = New System.Windows.Forms.DateTimePicker()
      Me.Label17 = New System.Windows.Forms.Label()
      Me.dtpCurYearEnds = New System.Windows.Forms.DateTimePicker()
      Me.Label11 = New System.Windows.Forms.Label()
      Me.dtpCurYearBegan = New System.Windows.Forms.DateTimePicker()
      Me.TableLayoutPanel1.SuspendLayout()
      Me.gbxDates.SuspendLayout()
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
      Me.TableLayoutPanel1.Location = New System.Drawing.Point(290, 335)
      Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
      Me.TableLayoutPanel1.RowCount = 1
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
      Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
      Me.TableLayoutPanel1.TabIndex = 0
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
      Me.OK_Button.Text = "YES"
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
      Me.Cancel_Button.Text = "NO"
      Me.Cancel_Button.UseVisualStyleBackColor = False
      '
      'TextBox1
      '
      Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
      Me.TextBox1.Location = New System.Drawing.Point(9, 88)
      Me.TextBox1.Multiline = True
      Me.TextBox1.Name = "TextBox1"
      Me.TextBox1.ReadOnly = True
      Me.TextBox1.Size = New System.Drawing.Size(423, 107)
      Me.TextBox1.TabIndex = 4
      Me.TextBox1.Text = resources.GetString("TextBox1.Text")
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(9, 72)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(313, 13)
      Me.Label2.TabIndex = 3
      Me.Label2.Text = "Please make sure the following steps have been performed:"
      '
      'Label3
      '
      Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.Label3.AutoSize = True
      Me.Label3.Location = New System.Drawing.Point(6, 343)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(278, 13)
      Me.Label3.TabIndex = 7
      Me.Label3.Text = "Do you wish to perform a year end on this company?"
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.ForeColor = System.Drawing.Color.Red
      Me.Label1.Location = New System.Drawing.Point(9, 36)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(187, 15)
      Me.Label1.TabIndex = 2
      Me.Label1.Text = "Warning: This action is Irreversible"
      '
      'Label4
      '
      Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.Location = New System.Drawing.Point(9, 12)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(226, 24)
      Me.Label4.TabIndex = 1
      Me.Label4.Text = "Perform Year End"
      '
      'chkEarlyTrans
      '
      Me.chkEarlyTrans.AutoSize = True
      Me.chkEarlyTrans.Checked = True
      Me.chkEarlyTrans.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkEarlyTrans.Location = New System.Drawing.Point(9, 309)
      Me.chkEarlyTrans.Name = "chkEarlyTrans"
      Me.chkEarlyTrans.Size = New System.Drawing.Size(267, 17)
      Me.chkEarlyTrans.TabIndex = 6
      Me.chkEarlyTrans.Text = "Set Earliest Transaction Date to 1st of New Year"
      Me.chkEarlyTrans.UseVisualStyleBackColor = True
      '
      'gbxDates
      '
      Me.gbxDates.Controls.Add(Me.Label16)
      Me.gbxDates.Controls.Add(Me.dtpEarliestDate)
      Me.gbxDates.Controls.Add(Me.Label17)
      Me.gbxDates.Controls.Add(Me.dtpCurYearEnds)
      Me.gbxDates.Controls.Add(Me.Label11)
      Me.gbxDates.Controls.Add(Me.dtpCurYearBegan)
      Me.gbxDates.Enabled = False
      Me.gbxDates.Location = New System.Drawing.Point(9, 201)
      Me.gbxDates.Name = "gbxDates"
      Me.gbxDates.Size = New System.Drawing.Size(423, 102)
      Me.gbxDates.TabIndex = 5
      Me.gbxDates.TabStop = False
      Me.gbxDates.Text = "New Company Dates:"
      '
      'Label16
      '
      Me.Label16.AutoSize = True
      Me.Label16.Location = New System.Drawing.Point(11, 75)
      Me.Label16.Name = "Label16"
      Me.Label16.Size = New System.Drawing.Size(109, 13)
      Me.Label16.TabIndex = 5
      Me.Label16.Text = "Earliest Transaction:"
      '
      'dtpEarliestDate
      '
      Me.dtpEarliestDate.CustomFormat = "dd MMMM yyyy"
      Me.dtpEarliestDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.dtpEarliestDate.Location = New System.Drawing.Point(128, 71)
      Me.dtpEarliestDate.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
      Me.dtpEarliestDate.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
      Me.dtpEarliestDate.Name = "dtpEarliestDate"
      Me.dtpEarliestDate.Size = New System.Drawing.Size(144, 22)
      Me.dtpEarliestDate.TabIndex = 2
      Me.dtpEarliestDate.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
      '
      'Label17
      '
      Me.Label17.AutoSize = True
      Me.Label17.Location = New System.Drawing.Point(11, 48)
      Me.Label17.Name = "Label17"
      Me.Label17.Size = New System.Drawing.Size(101, 13)
      Me.Label17.TabIndex = 4
      Me.Label17.Text = "Current Year Ends:"
      '
      'dtpCurYearEnds
      '
      Me.dtpCurYearEnds.CustomFormat = "dd MMMM yyyy"
      Me.dtpCurYearEnds.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.dtpCurYearEnds.Location = New System.Drawing.Point(128, 44)
      Me.dtpCurYearEnds.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
      Me.dtpCurYearEnds.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
      Me.dtpCurYearEnds.Name = "dtpCurYearEnds"
      Me.dtpCurYearEnds.Size = New System.Drawing.Size(144, 22)
      Me.dtpCurYearEnds.TabIndex = 1
      Me.dtpCurYearEnds.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
      '
      'Label11
      '
      Me.Label11.AutoSize = True
      Me.Label11.Location = New System.Drawing.Point(11, 21)
      Me.Label11.Name = "Label11"
      Me.Label11.Size = New System.Drawing.Size(111, 13)
      Me.Label11.TabIndex = 3
      Me.Label11.Text = "Current Year Begins:"
      '
      'dtpCurYearBegan
      '
      Me.dtpCurYearBegan.CustomFormat = "dd MMMM yyyy"
      Me.dtpCurYearBegan.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.dtpCurYearBegan.Location = New System.Drawing.Point(128, 17)
      Me.dtpCurYearBegan.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
      Me.dtpCurYearBegan.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
      Me.dtpCurYearBegan.Name = "dtpCurYearBegan"
      Me.dtpCurYearBegan.Size = New System.Drawing.Size(144, 22)
      Me.dtpCurYearBegan.TabIndex = 0
      Me.dtpCurYearBegan.Value = New Date(2007, 6, 11, 0, 0, 0, 0)
      '
      'frmYearEnd
      '
      Me.AcceptButton = Me.OK_Button
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
      Me.CancelButton = Me.Cancel_Button
      Me.ClientSize = New System.Drawing.Size(444, 376)
      Me.Controls.Add(Me.gbxDates)
      Me.Controls.Add(Me.chkEarlyTrans)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.Label4)
      Me.Controls.Add(Me.Label3)
      Me.Controls.Add(Me.Label2)
      Me.Controls.Add(Me.TextBox1)
      Me.Controls.Add(Me.TableLayoutPanel1)
      Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmYearEnd"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Perform Year End"
      Me.TableLayoutPanel1.ResumeLayout(False)
      Me.gbxDates.ResumeLayout(False)
      Me.gbxDates.PerformLayout()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
   Friend WithEvents OK_Button As System.Windows.Forms.Button
   Friend WithEvents Cancel_Button As System.Windows.Forms.Button
   Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents chkEarlyTrans As System.Windows.Forms.CheckBox
   Friend WithEvents gbxDates As System.Windows.Forms.GroupBox
   Friend WithEvents Label17 As System.Windows.Forms.Label
   Friend WithEvents dtpCurYearEnds As System.Windows.Forms.DateTimePicker
   Friend WithEvents Label11 As System.Windows.Forms.Label
   Friend WithEvents dtpCurYearBegan As System.Windows.Forms.DateTimePicker
   Friend WithEvents Label16 As System.Windows.Forms.Label
   Friend WithEvents dtpEarliestDate As System.Windows.Forms.DateTimePicker
End Class
End Namespace
