Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCustPricelistSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustPricelistSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optBuyout = New System.Windows.Forms.RadioButton()
        Me.optCategory = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAllItems = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.chkInactiveItems = New System.Windows.Forms.CheckBox()
        Me.lvwItems = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.chkIncludeZeroPrices = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPricelistByDate = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(554, 348)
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
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(11, 272)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(11, 90)
        Me.lvwNames.MultiSelect = False
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(348, 172)
        Me.lvwNames.TabIndex = 1
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optBuyout)
        Me.GroupBox2.Controls.Add(Me.optCategory)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.optAllItems)
        Me.GroupBox2.Controls.Add(Me.optService)
        Me.GroupBox2.Controls.Add(Me.optItem)
        Me.GroupBox2.Location = New System.Drawing.Point(376, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(321, 72)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter Items"
        '
        'optBuyout
        '
        Me.optBuyout.AutoSize = True
        Me.optBuyout.Location = New System.Drawing.Point(185, 18)
        Me.optBuyout.Name = "optBuyout"
        Me.optBuyout.Size = New System.Drawing.Size(62, 17)
        Me.optBuyout.TabIndex = 7
        Me.optBuyout.Text = "Buyout"
        Me.optBuyout.UseVisualStyleBackColor = True
        '
        'optCategory
        '
        Me.optCategory.AutoSize = True
        Me.optCategory.Location = New System.Drawing.Point(16, 18)
        Me.optCategory.Name = "optCategory"
        Me.optCategory.Size = New System.Drawing.Size(71, 17)
        Me.optCategory.TabIndex = 2
        Me.optCategory.Text = "Category"
        Me.optCategory.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(98, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 40)
        Me.Label1.TabIndex = 6
        '
        'optAllItems
        '
        Me.optAllItems.AutoSize = True
        Me.optAllItems.Location = New System.Drawing.Point(185, 41)
        Me.optAllItems.Name = "optAllItems"
        Me.optAllItems.Size = New System.Drawing.Size(38, 17)
        Me.optAllItems.TabIndex = 5
        Me.optAllItems.Text = "All"
        Me.optAllItems.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(116, 41)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(60, 17)
        Me.optService.TabIndex = 4
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = True
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Location = New System.Drawing.Point(116, 18)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 3
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'cmdSelectAllItems
        '
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(509, 268)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAllItems.TabIndex = 6
        Me.cmdSelectAllItems.Text = "Select All"
        Me.cmdSelectAllItems.UseVisualStyleBackColor = True
        '
        'chkInactiveItems
        '
        Me.chkInactiveItems.AutoSize = True
        Me.chkInactiveItems.Location = New System.Drawing.Point(375, 272)
        Me.chkInactiveItems.Name = "chkInactiveItems"
        Me.chkInactiveItems.Size = New System.Drawing.Size(97, 17)
        Me.chkInactiveItems.TabIndex = 5
        Me.chkInactiveItems.Text = "Show Inactive"
        Me.chkInactiveItems.UseVisualStyleBackColor = True
        '
        'lvwItems
        '
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(375, 90)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(323, 172)
        Me.lvwItems.TabIndex = 4
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Part"
        Me.ColumnHeader2.Width = 133
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 160
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(250, 357)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Inactive Inventory Items Excluded"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.txtSearch)
        Me.GroupBox3.Controls.Add(Me.optSearch)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(347, 72)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter #Cust#s"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(16, 18)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(113, 17)
        Me.optSelected.TabIndex = 0
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected #Cust#s"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(180, 22)
        Me.txtSearch.TabIndex = 2
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(62, 17)
        Me.optSearch.TabIndex = 1
        Me.optSearch.TabStop = True
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'chkIncludeZeroPrices
        '
        Me.chkIncludeZeroPrices.AutoSize = True
        Me.chkIncludeZeroPrices.Location = New System.Drawing.Point(11, 356)
        Me.chkIncludeZeroPrices.Name = "chkIncludeZeroPrices"
        Me.chkIncludeZeroPrices.Size = New System.Drawing.Size(122, 17)
        Me.chkIncludeZeroPrices.TabIndex = 7
        Me.chkIncludeZeroPrices.Text = "Include Zero Prices"
        Me.chkIncludeZeroPrices.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 307)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Pricelist:"
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.Enabled = False
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(71, 304)
        Me.cboPricelist.MaxDropDownItems = 12
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(245, 21)
        Me.cboPricelist.TabIndex = 10
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(376, 307)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Date:"
        '
        'cboPricelistByDate
        '
        Me.cboPricelistByDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelistByDate.FormattingEnabled = True
        Me.cboPricelistByDate.Location = New System.Drawing.Point(424, 304)
        Me.cboPricelistByDate.MaxDropDownItems = 12
        Me.cboPricelistByDate.Name = "cboPricelistByDate"
        Me.cboPricelistByDate.Size = New System.Drawing.Size(245, 21)
        Me.cboPricelistByDate.TabIndex = 17
        '
        'frmRptCustPricelistSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(712, 389)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboPricelistByDate)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.chkIncludeZeroPrices)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdSelectAllItems)
        Me.Controls.Add(Me.chkInactiveItems)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCustPricelistSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Cust# Pricelist"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents optAssets As System.Windows.Forms.RadioButton
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents chkInactiveItems As System.Windows.Forms.CheckBox
    Friend WithEvents lvwItems As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents optCategory As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents chkIncludeZeroPrices As System.Windows.Forms.CheckBox
    Friend WithEvents optBuyout As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboPricelist As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboPricelistByDate As System.Windows.Forms.ComboBox
End Class
End Namespace
