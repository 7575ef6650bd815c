Namespace NorreLio.PalladiumEnterprise
Partial Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvPricelistUpdaterSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optUpdateNIC = New System.Windows.Forms.RadioButton()
        Me.optUpdateNLC = New System.Windows.Forms.RadioButton()
        Me.optUpdateLPP = New System.Windows.Forms.RadioButton()
        Me.optUpdateVLC = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.optFifty = New System.Windows.Forms.RadioButton()
        Me.optZeroOne = New System.Windows.Forms.RadioButton()
        Me.cboMarginMarkup = New System.Windows.Forms.ComboBox()
        Me.nudPercent = New System.Windows.Forms.NumericUpDown()
        Me.cmdCalc = New System.Windows.Forms.Button()
        Me.optOne = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optFive = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optWhole = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboPricelist = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlSelling = New System.Windows.Forms.Panel()
        Me.flxSelling = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxSellingCopy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlPricelist = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblPricelist = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.flxPricelist = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.flxPLSelling = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxPLSellingCopy = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cboPricelistByDate = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.C1SuperTooltip1 = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSelling.SuspendLayout()
        CType(Me.flxSelling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxSellingCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPricelist.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.flxPricelist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.flxPLSelling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxPLSellingCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(828, 557)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Save"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdExport)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.optFifty)
        Me.GroupBox1.Controls.Add(Me.optZeroOne)
        Me.GroupBox1.Controls.Add(Me.cboMarginMarkup)
        Me.GroupBox1.Controls.Add(Me.nudPercent)
        Me.GroupBox1.Controls.Add(Me.cmdCalc)
        Me.GroupBox1.Controls.Add(Me.optOne)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.optFive)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.optWhole)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(483, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 150)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculate Prices"
        '
        'cmdExport
        '
        Me.cmdExport.Image = My.Resources.Resources.Export
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExport.Location = New System.Drawing.Point(414, 121)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(65, 23)
        Me.cmdExport.TabIndex = 9
        Me.cmdExport.Text = "Export"
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optUpdateNIC)
        Me.Panel4.Controls.Add(Me.optUpdateNLC)
        Me.Panel4.Controls.Add(Me.optUpdateLPP)
        Me.Panel4.Controls.Add(Me.optUpdateVLC)
        Me.Panel4.Location = New System.Drawing.Point(96, 43)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(373, 42)
        Me.Panel4.TabIndex = 2
        '
        'optUpdateNIC
        '
        Me.optUpdateNIC.AutoSize = True
        Me.optUpdateNIC.Location = New System.Drawing.Point(130, 21)
        Me.optUpdateNIC.Name = "optUpdateNIC"
        Me.optUpdateNIC.Size = New System.Drawing.Size(111, 17)
        Me.optUpdateNIC.TabIndex = 3
        Me.optUpdateNIC.Text = "New Import Cost"
        Me.optUpdateNIC.UseVisualStyleBackColor = True
        '
        'optUpdateNLC
        '
        Me.optUpdateNLC.AutoSize = True
        Me.optUpdateNLC.Location = New System.Drawing.Point(10, 21)
        Me.optUpdateNLC.Name = "optUpdateNLC"
        Me.optUpdateNLC.Size = New System.Drawing.Size(103, 17)
        Me.optUpdateNLC.TabIndex = 2
        Me.optUpdateNLC.Text = "New Local Cost"
        Me.optUpdateNLC.UseVisualStyleBackColor = True
        '
        'optUpdateLPP
        '
        Me.optUpdateLPP.AutoSize = True
        Me.optUpdateLPP.Checked = True
        Me.optUpdateLPP.Location = New System.Drawing.Point(10, 3)
        Me.optUpdateLPP.Name = "optUpdateLPP"
        Me.optUpdateLPP.Size = New System.Drawing.Size(119, 17)
        Me.optUpdateLPP.TabIndex = 0
        Me.optUpdateLPP.TabStop = True
        Me.optUpdateLPP.Text = "Last Received Cost"
        Me.optUpdateLPP.UseVisualStyleBackColor = True
        '
        'optUpdateVLC
        '
        Me.optUpdateVLC.AutoSize = True
        Me.optUpdateVLC.Location = New System.Drawing.Point(130, 3)
        Me.optUpdateVLC.Name = "optUpdateVLC"
        Me.optUpdateVLC.Size = New System.Drawing.Size(183, 17)
        Me.optUpdateVLC.TabIndex = 1
        Me.optUpdateVLC.Text = "Preferred #Vend# Landed Cost"
        Me.optUpdateVLC.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Update From:"
        '
        'optFifty
        '
        Me.optFifty.AutoSize = True
        Me.optFifty.Location = New System.Drawing.Point(213, 91)
        Me.optFifty.Name = "optFifty"
        Me.optFifty.Size = New System.Drawing.Size(40, 17)
        Me.optFifty.TabIndex = 4
        Me.optFifty.Text = ".50"
        Me.optFifty.UseVisualStyleBackColor = True
        '
        'optZeroOne
        '
        Me.optZeroOne.AutoSize = True
        Me.optZeroOne.Location = New System.Drawing.Point(345, 91)
        Me.optZeroOne.Name = "optZeroOne"
        Me.optZeroOne.Size = New System.Drawing.Size(52, 17)
        Me.optZeroOne.TabIndex = 7
        Me.optZeroOne.Text = ".0001"
        Me.optZeroOne.UseVisualStyleBackColor = True
        '
        'cboMarginMarkup
        '
        Me.cboMarginMarkup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarginMarkup.FormattingEnabled = True
        Me.cboMarginMarkup.Items.AddRange(New Object() {"Margin", "Markup"})
        Me.cboMarginMarkup.Location = New System.Drawing.Point(216, 16)
        Me.cboMarginMarkup.Name = "cboMarginMarkup"
        Me.cboMarginMarkup.Size = New System.Drawing.Size(81, 21)
        Me.cboMarginMarkup.TabIndex = 1
        '
        'nudPercent
        '
        Me.nudPercent.DecimalPlaces = 2
        Me.nudPercent.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPercent.Location = New System.Drawing.Point(106, 17)
        Me.nudPercent.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPercent.Name = "nudPercent"
        Me.nudPercent.Size = New System.Drawing.Size(74, 22)
        Me.nudPercent.TabIndex = 0
        Me.nudPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(404, 88)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(75, 23)
        Me.cmdCalc.TabIndex = 8
        Me.cmdCalc.Text = "Calculate"
        Me.cmdCalc.UseVisualStyleBackColor = True
        '
        'optOne
        '
        Me.optOne.AutoSize = True
        Me.optOne.Checked = True
        Me.optOne.Location = New System.Drawing.Point(301, 91)
        Me.optOne.Name = "optOne"
        Me.optOne.Size = New System.Drawing.Size(40, 17)
        Me.optOne.TabIndex = 6
        Me.optOne.TabStop = True
        Me.optOne.Text = ".01"
        Me.optOne.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Set Prices to"
        '
        'optFive
        '
        Me.optFive.AutoSize = True
        Me.optFive.Location = New System.Drawing.Point(257, 91)
        Me.optFive.Name = "optFive"
        Me.optFive.Size = New System.Drawing.Size(40, 17)
        Me.optFive.TabIndex = 5
        Me.optFive.Text = ".05"
        Me.optFive.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(186, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "%"
        '
        'optWhole
        '
        Me.optWhole.AutoSize = True
        Me.optWhole.Location = New System.Drawing.Point(106, 91)
        Me.optWhole.Name = "optWhole"
        Me.optWhole.Size = New System.Drawing.Size(103, 17)
        Me.optWhole.TabIndex = 3
        Me.optWhole.Text = "Whole Number"
        Me.optWhole.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Round prices to:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Pricelist:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 549)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(322, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "If the calculated price is negative, the price will be set at zero."
        '
        'cboPricelist
        '
        Me.cboPricelist.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.Location = New System.Drawing.Point(71, 11)
        Me.cboPricelist.MaxDropDownItems = 12
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(283, 21)
        Me.cboPricelist.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(9, 568)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(544, 32)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Warning: last paid prices and selling prices may or may not contain sales taxes. Th" & _
    "e GP percentage reported may be incorrect based on how your pricelists are setup " & _
    "and how your #Vend# charges you."
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(71, 71)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(283, 21)
        Me.cboCategory.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Category:"
        '
        'pnlSelling
        '
        Me.pnlSelling.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSelling.Controls.Add(Me.flxSelling)
        Me.pnlSelling.Controls.Add(Me.flxSellingCopy)
        Me.pnlSelling.Location = New System.Drawing.Point(12, 160)
        Me.pnlSelling.Name = "pnlSelling"
        Me.pnlSelling.Size = New System.Drawing.Size(960, 360)
        Me.pnlSelling.TabIndex = 11
        '
        'flxSelling
        '
        Me.flxSelling.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSelling.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxSelling.AutoClipboard = True
        Me.flxSelling.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSelling.ColumnInfo = resources.GetString("flxSelling.ColumnInfo")
        Me.flxSelling.ExtendLastCol = True
        Me.flxSelling.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSelling.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSelling.Location = New System.Drawing.Point(0, 0)
        Me.flxSelling.Name = "flxSelling"
        Me.flxSelling.Rows.Count = 13
        Me.flxSelling.Rows.DefaultSize = 21
        Me.flxSelling.Size = New System.Drawing.Size(960, 360)
        Me.flxSelling.StyleInfo = resources.GetString("flxSelling.StyleInfo")
        Me.flxSelling.TabIndex = 1
        Me.flxSelling.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxSellingCopy
        '
        Me.flxSellingCopy.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSellingCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxSellingCopy.AutoClipboard = True
        Me.flxSellingCopy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSellingCopy.ColumnInfo = resources.GetString("flxSellingCopy.ColumnInfo")
        Me.flxSellingCopy.ExtendLastCol = True
        Me.flxSellingCopy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSellingCopy.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSellingCopy.Location = New System.Drawing.Point(0, 0)
        Me.flxSellingCopy.Name = "flxSellingCopy"
        Me.flxSellingCopy.Rows.Count = 1
        Me.flxSellingCopy.Rows.DefaultSize = 21
        Me.flxSellingCopy.Size = New System.Drawing.Size(960, 335)
        Me.flxSellingCopy.StyleInfo = resources.GetString("flxSellingCopy.StyleInfo")
        Me.flxSellingCopy.TabIndex = 0
        Me.flxSellingCopy.Visible = False
        Me.flxSellingCopy.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'pnlPricelist
        '
        Me.pnlPricelist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlPricelist.Controls.Add(Me.Panel3)
        Me.pnlPricelist.Controls.Add(Me.Panel2)
        Me.pnlPricelist.Controls.Add(Me.Panel1)
        Me.pnlPricelist.Location = New System.Drawing.Point(12, 160)
        Me.pnlPricelist.Name = "pnlPricelist"
        Me.pnlPricelist.Size = New System.Drawing.Size(960, 360)
        Me.pnlPricelist.TabIndex = 12
        Me.pnlPricelist.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblPricelist)
        Me.Panel3.Location = New System.Drawing.Point(0, 170)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(960, 19)
        Me.Panel3.TabIndex = 14
        '
        'lblPricelist
        '
        Me.lblPricelist.AutoSize = True
        Me.lblPricelist.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPricelist.Location = New System.Drawing.Point(0, 2)
        Me.lblPricelist.Name = "lblPricelist"
        Me.lblPricelist.Size = New System.Drawing.Size(81, 13)
        Me.lblPricelist.TabIndex = 0
        Me.lblPricelist.Text = "Pricelist Name"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.flxPricelist)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(960, 170)
        Me.Panel2.TabIndex = 13
        '
        'flxPricelist
        '
        Me.flxPricelist.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricelist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxPricelist.AutoClipboard = True
        Me.flxPricelist.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPricelist.ColumnInfo = "0,0,0,0,0,105,Columns:"
        Me.flxPricelist.ExtendLastCol = True
        Me.flxPricelist.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricelist.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPricelist.Location = New System.Drawing.Point(0, 0)
        Me.flxPricelist.Name = "flxPricelist"
        Me.flxPricelist.Rows.Count = 1
        Me.flxPricelist.Rows.DefaultSize = 21
        Me.flxPricelist.Size = New System.Drawing.Size(960, 164)
        Me.flxPricelist.StyleInfo = resources.GetString("flxPricelist.StyleInfo")
        Me.flxPricelist.TabIndex = 0
        Me.flxPricelist.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.flxPLSelling)
        Me.Panel1.Controls.Add(Me.flxPLSellingCopy)
        Me.Panel1.Location = New System.Drawing.Point(0, 189)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(960, 171)
        Me.Panel1.TabIndex = 12
        '
        'flxPLSelling
        '
        Me.flxPLSelling.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPLSelling.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxPLSelling.AutoClipboard = True
        Me.flxPLSelling.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPLSelling.ColumnInfo = resources.GetString("flxPLSelling.ColumnInfo")
        Me.flxPLSelling.ExtendLastCol = True
        Me.flxPLSelling.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPLSelling.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPLSelling.Location = New System.Drawing.Point(0, 0)
        Me.flxPLSelling.Name = "flxPLSelling"
        Me.flxPLSelling.Rows.Count = 1
        Me.flxPLSelling.Rows.DefaultSize = 21
        Me.flxPLSelling.Size = New System.Drawing.Size(960, 171)
        Me.flxPLSelling.StyleInfo = resources.GetString("flxPLSelling.StyleInfo")
        Me.flxPLSelling.TabIndex = 11
        Me.flxPLSelling.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxPLSellingCopy
        '
        Me.flxPLSellingCopy.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPLSellingCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.flxPLSellingCopy.AutoClipboard = True
        Me.flxPLSellingCopy.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPLSellingCopy.ColumnInfo = resources.GetString("flxPLSellingCopy.ColumnInfo")
        Me.flxPLSellingCopy.ExtendLastCol = True
        Me.flxPLSellingCopy.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPLSellingCopy.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPLSellingCopy.Location = New System.Drawing.Point(0, 0)
        Me.flxPLSellingCopy.Name = "flxPLSellingCopy"
        Me.flxPLSellingCopy.Rows.Count = 1
        Me.flxPLSellingCopy.Rows.DefaultSize = 21
        Me.flxPLSellingCopy.Size = New System.Drawing.Size(960, 171)
        Me.flxPLSellingCopy.StyleInfo = resources.GetString("flxPLSellingCopy.StyleInfo")
        Me.flxPLSellingCopy.TabIndex = 12
        Me.flxPLSellingCopy.Visible = False
        Me.flxPLSellingCopy.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cboPricelistByDate
        '
        Me.cboPricelistByDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPricelistByDate.FormattingEnabled = True
        Me.cboPricelistByDate.Location = New System.Drawing.Point(71, 41)
        Me.cboPricelistByDate.MaxDropDownItems = 12
        Me.cboPricelistByDate.Name = "cboPricelistByDate"
        Me.cboPricelistByDate.Size = New System.Drawing.Size(283, 21)
        Me.cboPricelistByDate.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Date:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdLoad)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.dtpTo)
        Me.GroupBox2.Controls.Add(Me.dtpFrom)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(465, 54)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Usage Options"
        '
        'cmdLoad
        '
        Me.cmdLoad.Image = My.Resources.Resources.Refresh
        Me.cmdLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoad.Location = New System.Drawing.Point(373, 19)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(80, 23)
        Me.cmdLoad.TabIndex = 2
        Me.cmdLoad.Text = "Calculate"
        Me.cmdLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(220, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "to"
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(242, 20)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(125, 22)
        Me.dtpTo.TabIndex = 1
        Me.dtpTo.Value = New Date(2009, 5, 23, 0, 0, 0, 0)
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(89, 20)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(125, 22)
        Me.dtpFrom.TabIndex = 0
        Me.dtpFrom.Value = New Date(2009, 5, 23, 0, 0, 0, 0)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Usage Period:"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.Label13.Location = New System.Drawing.Point(12, 523)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 15)
        Me.Label13.TabIndex = 9
        '
        'C1SuperTooltip1
        '
        Me.C1SuperTooltip1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Location = New System.Drawing.Point(71, 41)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(125, 22)
        Me.dtpDateFrom.TabIndex = 5
        Me.dtpDateFrom.Value = New Date(2009, 5, 23, 0, 0, 0, 0)
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(202, 45)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(18, 13)
        Me.lblTo.TabIndex = 5
        Me.lblTo.Text = "to"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Location = New System.Drawing.Point(229, 41)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(125, 22)
        Me.dtpDateTo.TabIndex = 13
        Me.dtpDateTo.Value = New Date(2009, 5, 23, 0, 0, 0, 0)
        '
        'btnLoad
        '
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoad.Location = New System.Drawing.Point(360, 71)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(47, 23)
        Me.btnLoad.TabIndex = 14
        Me.btnLoad.Text = "Load"
        Me.btnLoad.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'frmInvPricelistUpdaterSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(986, 598)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.pnlSelling)
        Me.Controls.Add(Me.pnlPricelist)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.cboPricelistByDate)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1002, 637)
        Me.Name = "frmInvPricelistUpdaterSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set System Pricing"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSelling.ResumeLayout(False)
        CType(Me.flxSelling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxSellingCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPricelist.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.flxPricelist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.flxPLSelling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxPLSellingCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
