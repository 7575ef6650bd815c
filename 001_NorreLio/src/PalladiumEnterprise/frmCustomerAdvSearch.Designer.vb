Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerAdvSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerAdvSearch))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNotShown = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optFilt18 = New System.Windows.Forms.RadioButton()
        Me.optFilt17 = New System.Windows.Forms.RadioButton()
        Me.optFilt16 = New System.Windows.Forms.RadioButton()
        Me.optFilt15 = New System.Windows.Forms.RadioButton()
        Me.optFilt14 = New System.Windows.Forms.RadioButton()
        Me.optFilt13 = New System.Windows.Forms.RadioButton()
        Me.optFilt12 = New System.Windows.Forms.RadioButton()
        Me.optFilt11 = New System.Windows.Forms.RadioButton()
        Me.optFilt10 = New System.Windows.Forms.RadioButton()
        Me.optFilt9 = New System.Windows.Forms.RadioButton()
        Me.optFilt8 = New System.Windows.Forms.RadioButton()
        Me.optFilt7 = New System.Windows.Forms.RadioButton()
        Me.optFilt6 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optFilt5 = New System.Windows.Forms.RadioButton()
        Me.optForAllPhone = New System.Windows.Forms.RadioButton()
        Me.optFilt4 = New System.Windows.Forms.RadioButton()
        Me.optForAllAddress = New System.Windows.Forms.RadioButton()
        Me.optFilt3 = New System.Windows.Forms.RadioButton()
        Me.optForName = New System.Windows.Forms.RadioButton()
        Me.optFilt2 = New System.Windows.Forms.RadioButton()
        Me.optFilt1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lvwMaster = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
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
        Me.clhF13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhF18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblNotShown)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 414)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(852, 47)
        Me.Panel2.TabIndex = 2
        '
        'lblNotShown
        '
        Me.lblNotShown.AutoSize = True
        Me.lblNotShown.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblNotShown.Location = New System.Drawing.Point(9, 17)
        Me.lblNotShown.Name = "lblNotShown"
        Me.lblNotShown.Size = New System.Drawing.Size(194, 13)
        Me.lblNotShown.TabIndex = 1
        Me.lblNotShown.Text = "#Cust#s Marked Inactive Not Shown"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(694, 9)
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
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(852, 164)
        Me.Panel1.TabIndex = 0
        '
        'cmdClear
        '
        Me.cmdClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClear.Location = New System.Drawing.Point(392, 136)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(68, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optFilt18)
        Me.GroupBox1.Controls.Add(Me.optFilt17)
        Me.GroupBox1.Controls.Add(Me.optFilt16)
        Me.GroupBox1.Controls.Add(Me.optFilt15)
        Me.GroupBox1.Controls.Add(Me.optFilt14)
        Me.GroupBox1.Controls.Add(Me.optFilt13)
        Me.GroupBox1.Controls.Add(Me.optFilt12)
        Me.GroupBox1.Controls.Add(Me.optFilt11)
        Me.GroupBox1.Controls.Add(Me.optFilt10)
        Me.GroupBox1.Controls.Add(Me.optFilt9)
        Me.GroupBox1.Controls.Add(Me.optFilt8)
        Me.GroupBox1.Controls.Add(Me.optFilt7)
        Me.GroupBox1.Controls.Add(Me.optFilt6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optFilt5)
        Me.GroupBox1.Controls.Add(Me.optForAllPhone)
        Me.GroupBox1.Controls.Add(Me.optFilt4)
        Me.GroupBox1.Controls.Add(Me.optForAllAddress)
        Me.GroupBox1.Controls.Add(Me.optFilt3)
        Me.GroupBox1.Controls.Add(Me.optForName)
        Me.GroupBox1.Controls.Add(Me.optFilt2)
        Me.GroupBox1.Controls.Add(Me.optFilt1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(825, 120)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search In:"
        '
        'optFilt18
        '
        Me.optFilt18.AutoSize = True
        Me.optFilt18.Location = New System.Drawing.Point(102, 98)
        Me.optFilt18.Name = "optFilt18"
        Me.optFilt18.Size = New System.Drawing.Size(65, 17)
        Me.optFilt18.TabIndex = 20
        Me.optFilt18.TabStop = True
        Me.optFilt18.Text = "Field 18"
        Me.optFilt18.UseVisualStyleBackColor = True
        Me.optFilt18.Visible = False
        '
        'optFilt17
        '
        Me.optFilt17.AutoSize = True
        Me.optFilt17.Location = New System.Drawing.Point(20, 98)
        Me.optFilt17.Name = "optFilt17"
        Me.optFilt17.Size = New System.Drawing.Size(65, 17)
        Me.optFilt17.TabIndex = 19
        Me.optFilt17.TabStop = True
        Me.optFilt17.Text = "Field 17"
        Me.optFilt17.UseVisualStyleBackColor = True
        Me.optFilt17.Visible = False
        '
        'optFilt16
        '
        Me.optFilt16.AutoSize = True
        Me.optFilt16.Location = New System.Drawing.Point(723, 78)
        Me.optFilt16.Name = "optFilt16"
        Me.optFilt16.Size = New System.Drawing.Size(65, 17)
        Me.optFilt16.TabIndex = 18
        Me.optFilt16.TabStop = True
        Me.optFilt16.Text = "Field 16"
        Me.optFilt16.UseVisualStyleBackColor = True
        Me.optFilt16.Visible = False
        '
        'optFilt15
        '
        Me.optFilt15.AutoSize = True
        Me.optFilt15.Location = New System.Drawing.Point(611, 78)
        Me.optFilt15.Name = "optFilt15"
        Me.optFilt15.Size = New System.Drawing.Size(65, 17)
        Me.optFilt15.TabIndex = 17
        Me.optFilt15.TabStop = True
        Me.optFilt15.Text = "Field 15"
        Me.optFilt15.UseVisualStyleBackColor = True
        Me.optFilt15.Visible = False
        '
        'optFilt14
        '
        Me.optFilt14.AutoSize = True
        Me.optFilt14.Location = New System.Drawing.Point(502, 78)
        Me.optFilt14.Name = "optFilt14"
        Me.optFilt14.Size = New System.Drawing.Size(65, 17)
        Me.optFilt14.TabIndex = 16
        Me.optFilt14.TabStop = True
        Me.optFilt14.Text = "Field 14"
        Me.optFilt14.UseVisualStyleBackColor = True
        Me.optFilt14.Visible = False
        '
        'optFilt13
        '
        Me.optFilt13.AutoSize = True
        Me.optFilt13.Location = New System.Drawing.Point(399, 78)
        Me.optFilt13.Name = "optFilt13"
        Me.optFilt13.Size = New System.Drawing.Size(65, 17)
        Me.optFilt13.TabIndex = 15
        Me.optFilt13.TabStop = True
        Me.optFilt13.Text = "Field 13"
        Me.optFilt13.UseVisualStyleBackColor = True
        Me.optFilt13.Visible = False
        '
        'optFilt12
        '
        Me.optFilt12.AutoSize = True
        Me.optFilt12.Location = New System.Drawing.Point(293, 78)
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
        Me.optFilt11.Location = New System.Drawing.Point(195, 78)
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
        Me.optFilt10.Location = New System.Drawing.Point(102, 78)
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
        Me.optFilt9.Location = New System.Drawing.Point(20, 78)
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
        Me.optFilt8.Location = New System.Drawing.Point(723, 58)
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
        Me.optFilt7.Location = New System.Drawing.Point(611, 58)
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
        Me.optFilt6.Location = New System.Drawing.Point(502, 58)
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
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "User Defined Fields:"
        '
        'optFilt5
        '
        Me.optFilt5.AutoSize = True
        Me.optFilt5.Location = New System.Drawing.Point(399, 58)
        Me.optFilt5.Name = "optFilt5"
        Me.optFilt5.Size = New System.Drawing.Size(59, 17)
        Me.optFilt5.TabIndex = 7
        Me.optFilt5.TabStop = True
        Me.optFilt5.Text = "Field 5"
        Me.optFilt5.UseVisualStyleBackColor = True
        '
        'optForAllPhone
        '
        Me.optForAllPhone.AutoSize = True
        Me.optForAllPhone.Location = New System.Drawing.Point(302, 19)
        Me.optForAllPhone.Name = "optForAllPhone"
        Me.optForAllPhone.Size = New System.Drawing.Size(107, 17)
        Me.optForAllPhone.TabIndex = 2
        Me.optForAllPhone.Text = "All Phone Fields"
        Me.optForAllPhone.UseVisualStyleBackColor = True
        '
        'optFilt4
        '
        Me.optFilt4.AutoSize = True
        Me.optFilt4.Location = New System.Drawing.Point(293, 58)
        Me.optFilt4.Name = "optFilt4"
        Me.optFilt4.Size = New System.Drawing.Size(59, 17)
        Me.optFilt4.TabIndex = 6
        Me.optFilt4.TabStop = True
        Me.optFilt4.Text = "Field 4"
        Me.optFilt4.UseVisualStyleBackColor = True
        '
        'optForAllAddress
        '
        Me.optForAllAddress.AutoSize = True
        Me.optForAllAddress.Location = New System.Drawing.Point(181, 19)
        Me.optForAllAddress.Name = "optForAllAddress"
        Me.optForAllAddress.Size = New System.Drawing.Size(115, 17)
        Me.optForAllAddress.TabIndex = 1
        Me.optForAllAddress.Text = "All Address Fields"
        Me.optForAllAddress.UseVisualStyleBackColor = True
        '
        'optFilt3
        '
        Me.optFilt3.AutoSize = True
        Me.optFilt3.Location = New System.Drawing.Point(195, 58)
        Me.optFilt3.Name = "optFilt3"
        Me.optFilt3.Size = New System.Drawing.Size(59, 17)
        Me.optFilt3.TabIndex = 5
        Me.optFilt3.TabStop = True
        Me.optFilt3.Text = "Field 3"
        Me.optFilt3.UseVisualStyleBackColor = True
        '
        'optForName
        '
        Me.optForName.AutoSize = True
        Me.optForName.Checked = True
        Me.optForName.Location = New System.Drawing.Point(20, 19)
        Me.optForName.Name = "optForName"
        Me.optForName.Size = New System.Drawing.Size(155, 17)
        Me.optForName.TabIndex = 0
        Me.optForName.TabStop = True
        Me.optForName.Text = "Number / Name / Contact"
        Me.optForName.UseVisualStyleBackColor = True
        '
        'optFilt2
        '
        Me.optFilt2.AutoSize = True
        Me.optFilt2.Location = New System.Drawing.Point(102, 58)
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
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Search:"
        '
        'cmdSearch
        '
        Me.cmdSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.Location = New System.Drawing.Point(319, 136)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(68, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(61, 137)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(252, 22)
        Me.txtSearch.TabIndex = 0
        '
        'lvwMaster
        '
        Me.lvwMaster.BackColor = System.Drawing.SystemColors.Window
        Me.lvwMaster.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader7, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.clhF1, Me.clhF2, Me.clhF3, Me.clhF4, Me.clhF5, Me.clhF6, Me.clhF7, Me.clhF8, Me.clhF9, Me.clhF10, Me.clhF11, Me.clhF12, Me.clhF13, Me.clhF14, Me.clhF15, Me.clhF16, Me.clhF17, Me.clhF18})
        Me.lvwMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMaster.FullRowSelect = True
        Me.lvwMaster.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMaster.HideSelection = False
        Me.lvwMaster.Location = New System.Drawing.Point(0, 164)
        Me.lvwMaster.MultiSelect = False
        Me.lvwMaster.Name = "lvwMaster"
        Me.lvwMaster.Size = New System.Drawing.Size(852, 250)
        Me.lvwMaster.TabIndex = 1
        Me.lvwMaster.UseCompatibleStateImageBehavior = False
        Me.lvwMaster.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Number"
        Me.ColumnHeader11.Width = 90
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Contact"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Street 1"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Street 2"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "City"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "#Prov#"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "#Post#"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Phone"
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Mobile"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Fax"
        Me.ColumnHeader10.Width = 90
        '
        'clhF1
        '
        Me.clhF1.Text = "Field1"
        Me.clhF1.Width = 90
        '
        'clhF2
        '
        Me.clhF2.Text = "Field2"
        Me.clhF2.Width = 90
        '
        'clhF3
        '
        Me.clhF3.Text = "Field3"
        Me.clhF3.Width = 90
        '
        'clhF4
        '
        Me.clhF4.Text = "Field4"
        Me.clhF4.Width = 90
        '
        'clhF5
        '
        Me.clhF5.Text = "Field5"
        Me.clhF5.Width = 90
        '
        'clhF6
        '
        Me.clhF6.Text = "Field6"
        Me.clhF6.Width = 90
        '
        'clhF7
        '
        Me.clhF7.Text = "Field7"
        Me.clhF7.Width = 90
        '
        'clhF8
        '
        Me.clhF8.Text = "Field8"
        Me.clhF8.Width = 90
        '
        'clhF9
        '
        Me.clhF9.Text = "Field9"
        Me.clhF9.Width = 90
        '
        'clhF10
        '
        Me.clhF10.Text = "Field10"
        Me.clhF10.Width = 90
        '
        'clhF11
        '
        Me.clhF11.Text = "Field11"
        Me.clhF11.Width = 90
        '
        'clhF12
        '
        Me.clhF12.Text = "Field12"
        Me.clhF12.Width = 90
        '
        'frmCustomerAdvSearch
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(852, 461)
        Me.Controls.Add(Me.lvwMaster)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmCustomerAdvSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced #Cust# Search"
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
    Friend WithEvents lblNotShown As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optFilt6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optFilt5 As System.Windows.Forms.RadioButton
    Friend WithEvents optForAllPhone As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt4 As System.Windows.Forms.RadioButton
    Friend WithEvents optForAllAddress As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt3 As System.Windows.Forms.RadioButton
    Friend WithEvents optForName As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lvwMaster As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents clhF1 As ColumnHeader
    Friend WithEvents clhF2 As ColumnHeader
    Friend WithEvents clhF3 As ColumnHeader
    Friend WithEvents clhF4 As ColumnHeader
    Friend WithEvents clhF5 As ColumnHeader
    Friend WithEvents clhF6 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents ColumnHeader9 As ColumnHeader
    Friend WithEvents ColumnHeader10 As ColumnHeader
    Friend WithEvents ColumnHeader11 As ColumnHeader
    Friend WithEvents optFilt12 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt11 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt10 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt9 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt8 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt7 As System.Windows.Forms.RadioButton
    Friend WithEvents clhF7 As ColumnHeader
    Friend WithEvents clhF8 As ColumnHeader
    Friend WithEvents clhF9 As ColumnHeader
    Friend WithEvents clhF10 As ColumnHeader
    Friend WithEvents clhF11 As ColumnHeader
    Friend WithEvents clhF12 As ColumnHeader
    Friend WithEvents optFilt16 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt15 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt14 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt13 As System.Windows.Forms.RadioButton
    Friend WithEvents clhF13 As ColumnHeader
    Friend WithEvents clhF14 As ColumnHeader
    Friend WithEvents clhF15 As ColumnHeader
    Friend WithEvents clhF16 As ColumnHeader
    Friend WithEvents optFilt18 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt17 As System.Windows.Forms.RadioButton
    Friend WithEvents clhF17 As ColumnHeader
    Friend WithEvents clhF18 As ColumnHeader
End Class
End Namespace
