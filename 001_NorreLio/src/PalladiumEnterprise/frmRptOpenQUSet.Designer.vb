Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptOpenQUSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptOpenQUSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optQuotes = New System.Windows.Forms.RadioButton()
        Me.optQuotesFreehand = New System.Windows.Forms.RadioButton()
        Me.lvwSalesPersons = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllSP = New System.Windows.Forms.Button()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAllCS = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudValueFilter = New System.Windows.Forms.NumericUpDown()
        Me.cboFilterOperator = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbSPLevel = New System.Windows.Forms.GroupBox()
        Me.optSPLineLevel = New System.Windows.Forms.RadioButton()
        Me.optSPDocLevel = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudValueFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSPLevel.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(588, 356)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.optQuotes)
        Me.GroupBox2.Controls.Add(Me.optQuotesFreehand)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(727, 53)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Quote Types"
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(17, 24)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(73, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Quotes"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'optQuotes
        '
        Me.optQuotes.AutoSize = True
        Me.optQuotes.Location = New System.Drawing.Point(132, 24)
        Me.optQuotes.Name = "optQuotes"
        Me.optQuotes.Size = New System.Drawing.Size(59, 17)
        Me.optQuotes.TabIndex = 1
        Me.optQuotes.TabStop = True
        Me.optQuotes.Text = "Quotes"
        Me.optQuotes.UseVisualStyleBackColor = True
        '
        'optQuotesFreehand
        '
        Me.optQuotesFreehand.AutoSize = True
        Me.optQuotesFreehand.Location = New System.Drawing.Point(231, 24)
        Me.optQuotesFreehand.Name = "optQuotesFreehand"
        Me.optQuotesFreehand.Size = New System.Drawing.Size(107, 17)
        Me.optQuotesFreehand.TabIndex = 2
        Me.optQuotesFreehand.TabStop = True
        Me.optQuotesFreehand.Text = "Freehand Quotes"
        Me.optQuotesFreehand.UseVisualStyleBackColor = True
        '
        'lvwSalesPersons
        '
        Me.lvwSalesPersons.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lvwSalesPersons.FullRowSelect = True
        Me.lvwSalesPersons.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwSalesPersons.HideSelection = False
        Me.lvwSalesPersons.Location = New System.Drawing.Point(396, 135)
        Me.lvwSalesPersons.Name = "lvwSalesPersons"
        Me.lvwSalesPersons.Size = New System.Drawing.Size(343, 208)
        Me.lvwSalesPersons.TabIndex = 5
        Me.lvwSalesPersons.UseCompatibleStateImageBehavior = False
        Me.lvwSalesPersons.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 319
        '
        'cmdSelectAllSP
        '
        Me.cmdSelectAllSP.Location = New System.Drawing.Point(396, 360)
        Me.cmdSelectAllSP.Name = "cmdSelectAllSP"
        Me.cmdSelectAllSP.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllSP.TabIndex = 6
        Me.cmdSelectAllSP.Text = "Select All"
        Me.cmdSelectAllSP.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(12, 135)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(378, 209)
        Me.lvwNames.TabIndex = 3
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
        Me.cmdSelectAllCS.Location = New System.Drawing.Point(12, 360)
        Me.cmdSelectAllCS.Name = "cmdSelectAllCS"
        Me.cmdSelectAllCS.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllCS.TabIndex = 4
        Me.cmdSelectAllCS.Text = "Select All"
        Me.cmdSelectAllCS.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudValueFilter)
        Me.GroupBox1.Controls.Add(Me.cboFilterOperator)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 72)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(377, 57)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Value Filter"
        '
        'nudValueFilter
        '
        Me.nudValueFilter.DecimalPlaces = 2
        Me.nudValueFilter.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudValueFilter.Location = New System.Drawing.Point(145, 23)
        Me.nudValueFilter.Maximum = New Decimal(New Integer() {276447232, 23283, 0, 0})
        Me.nudValueFilter.Name = "nudValueFilter"
        Me.nudValueFilter.Size = New System.Drawing.Size(89, 22)
        Me.nudValueFilter.TabIndex = 3
        Me.nudValueFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboFilterOperator
        '
        Me.cboFilterOperator.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFilterOperator.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFilterOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterOperator.FormattingEnabled = True
        Me.cboFilterOperator.Items.AddRange(New Object() {"None", "More Than", "Equals", "Less Than"})
        Me.cboFilterOperator.Location = New System.Drawing.Point(55, 23)
        Me.cboFilterOperator.Name = "cboFilterOperator"
        Me.cboFilterOperator.Size = New System.Drawing.Size(84, 21)
        Me.cboFilterOperator.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Value"
        '
        'gbSPLevel
        '
        Me.gbSPLevel.Controls.Add(Me.optSPLineLevel)
        Me.gbSPLevel.Controls.Add(Me.optSPDocLevel)
        Me.gbSPLevel.Location = New System.Drawing.Point(396, 71)
        Me.gbSPLevel.Name = "gbSPLevel"
        Me.gbSPLevel.Size = New System.Drawing.Size(343, 58)
        Me.gbSPLevel.TabIndex = 2
        Me.gbSPLevel.TabStop = False
        Me.gbSPLevel.Text = "Sales Persons Level"
        '
        'optSPLineLevel
        '
        Me.optSPLineLevel.AutoSize = True
        Me.optSPLineLevel.Location = New System.Drawing.Point(163, 24)
        Me.optSPLineLevel.Name = "optSPLineLevel"
        Me.optSPLineLevel.Size = New System.Drawing.Size(74, 17)
        Me.optSPLineLevel.TabIndex = 1
        Me.optSPLineLevel.Text = "Line Level"
        Me.optSPLineLevel.UseVisualStyleBackColor = True
        '
        'optSPDocLevel
        '
        Me.optSPDocLevel.AutoSize = True
        Me.optSPDocLevel.Location = New System.Drawing.Point(19, 25)
        Me.optSPDocLevel.Name = "optSPDocLevel"
        Me.optSPDocLevel.Size = New System.Drawing.Size(103, 17)
        Me.optSPDocLevel.TabIndex = 0
        Me.optSPDocLevel.Text = "Document Level"
        Me.optSPDocLevel.UseVisualStyleBackColor = True
        '
        'frmRptOpenQUSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(746, 398)
        Me.Controls.Add(Me.gbSPLevel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdSelectAllSP)
        Me.Controls.Add(Me.cmdSelectAllCS)
        Me.Controls.Add(Me.lvwSalesPersons)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptOpenQUSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Quotes"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudValueFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSPLevel.ResumeLayout(False)
        Me.gbSPLevel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optQuotes As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optQuotesFreehand As System.Windows.Forms.RadioButton
    Friend WithEvents lvwSalesPersons As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllSP As System.Windows.Forms.Button
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAllCS As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudValueFilter As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboFilterOperator As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbSPLevel As System.Windows.Forms.GroupBox
    Friend WithEvents optSPLineLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optSPDocLevel As System.Windows.Forms.RadioButton

End Class
End Namespace
