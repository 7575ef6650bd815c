Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentAdvSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentAdvSearch))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblShown = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optFilt12 = New System.Windows.Forms.RadioButton()
        Me.optFilt11 = New System.Windows.Forms.RadioButton()
        Me.optFilt10 = New System.Windows.Forms.RadioButton()
        Me.optFilt9 = New System.Windows.Forms.RadioButton()
        Me.optFilt8 = New System.Windows.Forms.RadioButton()
        Me.optFilt7 = New System.Windows.Forms.RadioButton()
        Me.optFilt6 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optFilt5 = New System.Windows.Forms.RadioButton()
        Me.optDocReference = New System.Windows.Forms.RadioButton()
        Me.optFilt4 = New System.Windows.Forms.RadioButton()
        Me.optDocNumber = New System.Windows.Forms.RadioButton()
        Me.optFilt3 = New System.Windows.Forms.RadioButton()
        Me.optForNameAndNumber = New System.Windows.Forms.RadioButton()
        Me.optFilt2 = New System.Windows.Forms.RadioButton()
        Me.optFilt1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lvwMaster = New System.Windows.Forms.ListView()
        Me.colNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDocNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colReference = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAmount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblShown)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 473)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(666, 47)
        Me.Panel2.TabIndex = 2
        '
        'lblShown
        '
        Me.lblShown.AutoSize = True
        Me.lblShown.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblShown.Location = New System.Drawing.Point(9, 17)
        Me.lblShown.Name = "lblShown"
        Me.lblShown.Size = New System.Drawing.Size(56, 13)
        Me.lblShown.TabIndex = 1
        Me.lblShown.Text = "Showing:"
        Me.lblShown.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(508, 9)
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
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Select"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(666, 181)
        Me.Panel1.TabIndex = 0
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClear.Location = New System.Drawing.Point(392, 154)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(68, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optFilt12)
        Me.GroupBox1.Controls.Add(Me.optFilt11)
        Me.GroupBox1.Controls.Add(Me.optFilt10)
        Me.GroupBox1.Controls.Add(Me.optFilt9)
        Me.GroupBox1.Controls.Add(Me.optFilt8)
        Me.GroupBox1.Controls.Add(Me.optFilt7)
        Me.GroupBox1.Controls.Add(Me.optFilt6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optFilt5)
        Me.GroupBox1.Controls.Add(Me.optDocReference)
        Me.GroupBox1.Controls.Add(Me.optFilt4)
        Me.GroupBox1.Controls.Add(Me.optDocNumber)
        Me.GroupBox1.Controls.Add(Me.optFilt3)
        Me.GroupBox1.Controls.Add(Me.optForNameAndNumber)
        Me.GroupBox1.Controls.Add(Me.optFilt2)
        Me.GroupBox1.Controls.Add(Me.optFilt1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(634, 136)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search In:"
        '
        'optFilt12
        '
        Me.optFilt12.AutoSize = True
        Me.optFilt12.Location = New System.Drawing.Point(140, 104)
        Me.optFilt12.Name = "optFilt12"
        Me.optFilt12.Size = New System.Drawing.Size(65, 17)
        Me.optFilt12.TabIndex = 14
        Me.optFilt12.TabStop = True
        Me.optFilt12.Text = "Field 12"
        Me.optFilt12.UseVisualStyleBackColor = True
        '
        'optFilt11
        '
        Me.optFilt11.AutoSize = True
        Me.optFilt11.Location = New System.Drawing.Point(20, 104)
        Me.optFilt11.Name = "optFilt11"
        Me.optFilt11.Size = New System.Drawing.Size(65, 17)
        Me.optFilt11.TabIndex = 13
        Me.optFilt11.TabStop = True
        Me.optFilt11.Text = "Field 11"
        Me.optFilt11.UseVisualStyleBackColor = True
        '
        'optFilt10
        '
        Me.optFilt10.AutoSize = True
        Me.optFilt10.Location = New System.Drawing.Point(499, 81)
        Me.optFilt10.Name = "optFilt10"
        Me.optFilt10.Size = New System.Drawing.Size(65, 17)
        Me.optFilt10.TabIndex = 12
        Me.optFilt10.TabStop = True
        Me.optFilt10.Text = "Field 10"
        Me.optFilt10.UseVisualStyleBackColor = True
        '
        'optFilt9
        '
        Me.optFilt9.AutoSize = True
        Me.optFilt9.Location = New System.Drawing.Point(379, 81)
        Me.optFilt9.Name = "optFilt9"
        Me.optFilt9.Size = New System.Drawing.Size(59, 17)
        Me.optFilt9.TabIndex = 11
        Me.optFilt9.TabStop = True
        Me.optFilt9.Text = "Field 9"
        Me.optFilt9.UseVisualStyleBackColor = True
        '
        'optFilt8
        '
        Me.optFilt8.AutoSize = True
        Me.optFilt8.Location = New System.Drawing.Point(259, 81)
        Me.optFilt8.Name = "optFilt8"
        Me.optFilt8.Size = New System.Drawing.Size(59, 17)
        Me.optFilt8.TabIndex = 10
        Me.optFilt8.TabStop = True
        Me.optFilt8.Text = "Field 8"
        Me.optFilt8.UseVisualStyleBackColor = True
        '
        'optFilt7
        '
        Me.optFilt7.AutoSize = True
        Me.optFilt7.Location = New System.Drawing.Point(140, 81)
        Me.optFilt7.Name = "optFilt7"
        Me.optFilt7.Size = New System.Drawing.Size(59, 17)
        Me.optFilt7.TabIndex = 9
        Me.optFilt7.TabStop = True
        Me.optFilt7.Text = "Field 7"
        Me.optFilt7.UseVisualStyleBackColor = True
        '
        'optFilt6
        '
        Me.optFilt6.AutoSize = True
        Me.optFilt6.Location = New System.Drawing.Point(20, 81)
        Me.optFilt6.Name = "optFilt6"
        Me.optFilt6.Size = New System.Drawing.Size(59, 17)
        Me.optFilt6.TabIndex = 8
        Me.optFilt6.TabStop = True
        Me.optFilt6.Text = "Field 6"
        Me.optFilt6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "User Defined Fields:"
        '
        'optFilt5
        '
        Me.optFilt5.AutoSize = True
        Me.optFilt5.Location = New System.Drawing.Point(499, 58)
        Me.optFilt5.Name = "optFilt5"
        Me.optFilt5.Size = New System.Drawing.Size(59, 17)
        Me.optFilt5.TabIndex = 7
        Me.optFilt5.TabStop = True
        Me.optFilt5.Text = "Field 5"
        Me.optFilt5.UseVisualStyleBackColor = True
        '
        'optDocReference
        '
        Me.optDocReference.AutoSize = True
        Me.optDocReference.Location = New System.Drawing.Point(302, 19)
        Me.optDocReference.Name = "optDocReference"
        Me.optDocReference.Size = New System.Drawing.Size(132, 17)
        Me.optDocReference.TabIndex = 2
        Me.optDocReference.Text = "Document Reference"
        Me.optDocReference.UseVisualStyleBackColor = True
        '
        'optFilt4
        '
        Me.optFilt4.AutoSize = True
        Me.optFilt4.Location = New System.Drawing.Point(379, 58)
        Me.optFilt4.Name = "optFilt4"
        Me.optFilt4.Size = New System.Drawing.Size(59, 17)
        Me.optFilt4.TabIndex = 6
        Me.optFilt4.TabStop = True
        Me.optFilt4.Text = "Field 4"
        Me.optFilt4.UseVisualStyleBackColor = True
        '
        'optDocNumber
        '
        Me.optDocNumber.AutoSize = True
        Me.optDocNumber.Location = New System.Drawing.Point(158, 19)
        Me.optDocNumber.Name = "optDocNumber"
        Me.optDocNumber.Size = New System.Drawing.Size(122, 17)
        Me.optDocNumber.TabIndex = 1
        Me.optDocNumber.Text = "Document Number"
        Me.optDocNumber.UseVisualStyleBackColor = True
        '
        'optFilt3
        '
        Me.optFilt3.AutoSize = True
        Me.optFilt3.Location = New System.Drawing.Point(259, 58)
        Me.optFilt3.Name = "optFilt3"
        Me.optFilt3.Size = New System.Drawing.Size(59, 17)
        Me.optFilt3.TabIndex = 5
        Me.optFilt3.TabStop = True
        Me.optFilt3.Text = "Field 3"
        Me.optFilt3.UseVisualStyleBackColor = True
        '
        'optForNameAndNumber
        '
        Me.optForNameAndNumber.AutoSize = True
        Me.optForNameAndNumber.Checked = True
        Me.optForNameAndNumber.Location = New System.Drawing.Point(20, 19)
        Me.optForNameAndNumber.Name = "optForNameAndNumber"
        Me.optForNameAndNumber.Size = New System.Drawing.Size(105, 17)
        Me.optForNameAndNumber.TabIndex = 0
        Me.optForNameAndNumber.TabStop = True
        Me.optForNameAndNumber.Text = "Number / Name"
        Me.optForNameAndNumber.UseVisualStyleBackColor = True
        '
        'optFilt2
        '
        Me.optFilt2.AutoSize = True
        Me.optFilt2.Location = New System.Drawing.Point(140, 58)
        Me.optFilt2.Name = "optFilt2"
        Me.optFilt2.Size = New System.Drawing.Size(59, 17)
        Me.optFilt2.TabIndex = 4
        Me.optFilt2.TabStop = True
        Me.optFilt2.Text = "Field 2"
        Me.optFilt2.UseVisualStyleBackColor = True
        '
        'optFilt1
        '
        Me.optFilt1.AutoSize = True
        Me.optFilt1.Location = New System.Drawing.Point(20, 58)
        Me.optFilt1.Name = "optFilt1"
        Me.optFilt1.Size = New System.Drawing.Size(59, 17)
        Me.optFilt1.TabIndex = 3
        Me.optFilt1.TabStop = True
        Me.optFilt1.Text = "Field 1"
        Me.optFilt1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 158)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Search:"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.Location = New System.Drawing.Point(319, 154)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(68, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(61, 155)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(252, 22)
        Me.txtSearch.TabIndex = 0
        '
        'lvwMaster
        '
        Me.lvwMaster.BackColor = System.Drawing.SystemColors.Window
        Me.lvwMaster.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNumber, Me.colName, Me.colDate, Me.colDocNumber, Me.colReference, Me.colAmount, Me.clhF1, Me.clhF2, Me.clhF3, Me.clhF4, Me.clhF5, Me.clhF6, Me.clhF7, Me.clhF8, Me.clhF9, Me.clhF10, Me.clhF11, Me.clhF12})
        Me.lvwMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMaster.FullRowSelect = True
        Me.lvwMaster.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMaster.HideSelection = False
        Me.lvwMaster.Location = New System.Drawing.Point(0, 181)
        Me.lvwMaster.MultiSelect = False
        Me.lvwMaster.Name = "lvwMaster"
        Me.lvwMaster.Size = New System.Drawing.Size(666, 292)
        Me.lvwMaster.TabIndex = 1
        Me.lvwMaster.UseCompatibleStateImageBehavior = False
        Me.lvwMaster.View = System.Windows.Forms.View.Details
        '
        'colNumber
        '
        Me.colNumber.Text = "Number"
        Me.colNumber.Width = 90
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 150
        '
        'colDate
        '
        Me.colDate.Text = "Date"
        Me.colDate.Width = 90
        '
        'colDocNumber
        '
        Me.colDocNumber.Text = "Document Number"
        Me.colDocNumber.Width = 120
        '
        'colReference
        '
        Me.colReference.Text = "Reference"
        Me.colReference.Width = 120
        '
        'colAmount
        '
        Me.colAmount.Text = "Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 90
        '
        'clhF1
        '
        Me.clhF1.Text = "Field1"
        Me.clhF1.Width = 120
        '
        'clhF2
        '
        Me.clhF2.Text = "Field2"
        Me.clhF2.Width = 120
        '
        'clhF3
        '
        Me.clhF3.Text = "Field3"
        Me.clhF3.Width = 120
        '
        'clhF4
        '
        Me.clhF4.Text = "Field4"
        Me.clhF4.Width = 120
        '
        'clhF5
        '
        Me.clhF5.Text = "Field5"
        Me.clhF5.Width = 120
        '
        'clhF6
        '
        Me.clhF6.Text = "Field6"
        Me.clhF6.Width = 120
        '
        'clhF7
        '
        Me.clhF7.Text = "Field7"
        Me.clhF7.Width = 120
        '
        'clhF8
        '
        Me.clhF8.Text = "Field8"
        Me.clhF8.Width = 120
        '
        'clhF9
        '
        Me.clhF9.Text = "Field9"
        Me.clhF9.Width = 120
        '
        'clhF10
        '
        Me.clhF10.Text = "Field10"
        Me.clhF10.Width = 120
        '
        'clhF11
        '
        Me.clhF11.Text = "Field11"
        Me.clhF11.Width = 120
        '
        'clhF12
        '
        Me.clhF12.Text = "Field12"
        Me.clhF12.Width = 120
        '
        'frmDocumentAdvSearch
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(666, 520)
        Me.Controls.Add(Me.lvwMaster)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(682, 558)
        Me.Name = "frmDocumentAdvSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Document Search"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblShown As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optFilt6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optFilt5 As System.Windows.Forms.RadioButton
    Friend WithEvents optDocReference As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt4 As System.Windows.Forms.RadioButton
    Friend WithEvents optDocNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt3 As System.Windows.Forms.RadioButton
    Friend WithEvents optForNameAndNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lvwMaster As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDocNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colReference As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents optFilt12 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt11 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt10 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt9 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt8 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt7 As System.Windows.Forms.RadioButton
    Friend WithEvents clhF7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
End Class
End Namespace
