Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptCustStatementsSetup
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptCustStatementsSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pnlIncludeDays = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudDays = New System.Windows.Forms.NumericUpDown()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.lvwNames = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
        Me.lblFinishDate = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkAttachedPODs = New System.Windows.Forms.CheckBox()
        Me.cboAttachInvoices = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbxOutlook = New System.Windows.Forms.GroupBox()
        Me.optPreviewFirst = New System.Windows.Forms.RadioButton()
        Me.optNoPreview = New System.Windows.Forms.RadioButton()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.optCustDelMethod = New System.Windows.Forms.RadioButton()
        Me.optEmail = New System.Windows.Forms.RadioButton()
        Me.optPDF = New System.Windows.Forms.RadioButton()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optShowDue = New System.Windows.Forms.RadioButton()
        Me.optShowDoc = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.optSearch = New System.Windows.Forms.RadioButton()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.nudOmitLess = New System.Windows.Forms.NumericUpDown()
        Me.optOmitLesser = New System.Windows.Forms.RadioButton()
        Me.optOmitZero = New System.Windows.Forms.RadioButton()
        Me.optOmitNone = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkAffectBalanceWithSOCR = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkOpenSalesOrder = New System.Windows.Forms.CheckBox()
        Me.chkDisplayDisc = New System.Windows.Forms.CheckBox()
        Me.optHP = New System.Windows.Forms.RadioButton()
        Me.optOpenItem = New System.Windows.Forms.RadioButton()
        Me.optBBF = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.gbxDaysOverdue = New System.Windows.Forms.GroupBox()
        Me.dtpPeriod3 = New System.Windows.Forms.DateTimePicker()
        Me.dtpPeriod2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpPeriod1 = New System.Windows.Forms.DateTimePicker()
        Me.nudPeriod3 = New System.Windows.Forms.NumericUpDown()
        Me.nudPeriod2 = New System.Windows.Forms.NumericUpDown()
        Me.nudPeriod1 = New System.Windows.Forms.NumericUpDown()
        Me.chkUseCalAge = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optFilterByCategory = New System.Windows.Forms.RadioButton()
        Me.optFilterByDept = New System.Windows.Forms.RadioButton()
        Me.optFilterByCustomer = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cboTerms = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ttFrmRptCustStatementSetup = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbxSorting = New System.Windows.Forms.GroupBox()
        Me.optSortNumber = New System.Windows.Forms.RadioButton()
        Me.optSortName = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tmrCapture = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlIncludeDays.SuspendLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbxOutlook.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudOmitLess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.gbxDaysOverdue.SuspendLayout()
        CType(Me.nudPeriod3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPeriod2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPeriod1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(506, 693)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 13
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
        'pnlIncludeDays
        '
        Me.pnlIncludeDays.Controls.Add(Me.Label2)
        Me.pnlIncludeDays.Controls.Add(Me.Label3)
        Me.pnlIncludeDays.Controls.Add(Me.nudDays)
        Me.pnlIncludeDays.Location = New System.Drawing.Point(12, 458)
        Me.pnlIncludeDays.Name = "pnlIncludeDays"
        Me.pnlIncludeDays.Size = New System.Drawing.Size(330, 31)
        Me.pnlIncludeDays.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(231, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Include Invoices Paid in the Previous"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(254, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 19)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Days."
        '
        'nudDays
        '
        Me.nudDays.Location = New System.Drawing.Point(198, 5)
        Me.nudDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudDays.Name = "nudDays"
        Me.nudDays.Size = New System.Drawing.Size(53, 26)
        Me.nudDays.TabIndex = 1
        Me.nudDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDays.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(272, 696)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 12
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(12, 495)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(637, 187)
        Me.lvwNames.TabIndex = 10
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 300
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Balance"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Total Balance"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 0
        '
        'dtpAsAt
        '
        Me.dtpAsAt.Location = New System.Drawing.Point(109, 41)
        Me.dtpAsAt.Name = "dtpAsAt"
        Me.dtpAsAt.Size = New System.Drawing.Size(135, 26)
        Me.dtpAsAt.TabIndex = 0
        Me.dtpAsAt.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'lblFinishDate
        '
        Me.lblFinishDate.AutoSize = True
        Me.lblFinishDate.Location = New System.Drawing.Point(14, 43)
        Me.lblFinishDate.Name = "lblFinishDate"
        Me.lblFinishDate.Size = New System.Drawing.Size(108, 19)
        Me.lblFinishDate.TabIndex = 2
        Me.lblFinishDate.Text = "Statement Date:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.chkAttachedPODs)
        Me.GroupBox1.Controls.Add(Me.cboAttachInvoices)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.gbxOutlook)
        Me.GroupBox1.Controls.Add(Me.optPreview)
        Me.GroupBox1.Controls.Add(Me.optCustDelMethod)
        Me.GroupBox1.Controls.Add(Me.optEmail)
        Me.GroupBox1.Controls.Add(Me.optPDF)
        Me.GroupBox1.Controls.Add(Me.optPrint)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 276)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 177)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Delivery Method"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 19)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Attach PODs:"
        '
        'chkAttachedPODs
        '
        Me.chkAttachedPODs.AutoSize = True
        Me.chkAttachedPODs.Location = New System.Drawing.Point(109, 112)
        Me.chkAttachedPODs.Name = "chkAttachedPODs"
        Me.chkAttachedPODs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAttachedPODs.Size = New System.Drawing.Size(18, 17)
        Me.chkAttachedPODs.TabIndex = 6
        Me.chkAttachedPODs.UseVisualStyleBackColor = True
        '
        'cboAttachInvoices
        '
        Me.cboAttachInvoices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttachInvoices.FormattingEnabled = True
        Me.cboAttachInvoices.Items.AddRange(New Object() {"Do Not Attach", "All Invoices", "Overdue Invoices"})
        Me.cboAttachInvoices.Location = New System.Drawing.Point(109, 85)
        Me.cboAttachInvoices.Name = "cboAttachInvoices"
        Me.cboAttachInvoices.Size = New System.Drawing.Size(135, 27)
        Me.cboAttachInvoices.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(105, 19)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Attach Invoices:"
        '
        'gbxOutlook
        '
        Me.gbxOutlook.Controls.Add(Me.optPreviewFirst)
        Me.gbxOutlook.Controls.Add(Me.optNoPreview)
        Me.gbxOutlook.Location = New System.Drawing.Point(17, 132)
        Me.gbxOutlook.Name = "gbxOutlook"
        Me.gbxOutlook.Size = New System.Drawing.Size(253, 42)
        Me.gbxOutlook.TabIndex = 7
        Me.gbxOutlook.TabStop = False
        Me.gbxOutlook.Text = "Outlook Options"
        '
        'optPreviewFirst
        '
        Me.optPreviewFirst.AutoSize = True
        Me.optPreviewFirst.Checked = True
        Me.optPreviewFirst.Location = New System.Drawing.Point(17, 17)
        Me.optPreviewFirst.Name = "optPreviewFirst"
        Me.optPreviewFirst.Size = New System.Drawing.Size(100, 23)
        Me.optPreviewFirst.TabIndex = 0
        Me.optPreviewFirst.TabStop = True
        Me.optPreviewFirst.Text = "Open Email"
        Me.optPreviewFirst.UseVisualStyleBackColor = True
        '
        'optNoPreview
        '
        Me.optNoPreview.AutoSize = True
        Me.optNoPreview.Location = New System.Drawing.Point(116, 17)
        Me.optNoPreview.Name = "optNoPreview"
        Me.optNoPreview.Size = New System.Drawing.Size(100, 23)
        Me.optNoPreview.TabIndex = 1
        Me.optNoPreview.Text = "Send Direct"
        Me.optNoPreview.UseVisualStyleBackColor = True
        '
        'optPreview
        '
        Me.optPreview.AutoSize = True
        Me.optPreview.Location = New System.Drawing.Point(79, 16)
        Me.optPreview.Name = "optPreview"
        Me.optPreview.Size = New System.Drawing.Size(77, 23)
        Me.optPreview.TabIndex = 1
        Me.optPreview.Text = "Preview"
        Me.optPreview.UseVisualStyleBackColor = True
        '
        'optCustDelMethod
        '
        Me.optCustDelMethod.AutoSize = True
        Me.optCustDelMethod.Location = New System.Drawing.Point(17, 39)
        Me.optCustDelMethod.Name = "optCustDelMethod"
        Me.optCustDelMethod.Size = New System.Drawing.Size(180, 23)
        Me.optCustDelMethod.TabIndex = 3
        Me.optCustDelMethod.Text = "#Cust# Delivery Method"
        Me.optCustDelMethod.UseVisualStyleBackColor = True
        '
        'optEmail
        '
        Me.optEmail.AutoSize = True
        Me.optEmail.Location = New System.Drawing.Point(17, 62)
        Me.optEmail.Name = "optEmail"
        Me.optEmail.Size = New System.Drawing.Size(211, 23)
        Me.optEmail.TabIndex = 4
        Me.optEmail.Text = "Email (with address) else Print"
        Me.optEmail.UseVisualStyleBackColor = True
        '
        'optPDF
        '
        Me.optPDF.AutoSize = True
        Me.optPDF.Location = New System.Drawing.Point(157, 16)
        Me.optPDF.Name = "optPDF"
        Me.optPDF.Size = New System.Drawing.Size(55, 23)
        Me.optPDF.TabIndex = 2
        Me.optPDF.Text = "PDF"
        Me.optPDF.UseVisualStyleBackColor = True
        '
        'optPrint
        '
        Me.optPrint.AutoSize = True
        Me.optPrint.Location = New System.Drawing.Point(17, 16)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(59, 23)
        Me.optPrint.TabIndex = 0
        Me.optPrint.Text = "Print"
        Me.optPrint.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optShowDue)
        Me.GroupBox3.Controls.Add(Me.optShowDoc)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lblStartDate)
        Me.GroupBox3.Controls.Add(Me.dtpStart)
        Me.GroupBox3.Controls.Add(Me.lblFinishDate)
        Me.GroupBox3.Controls.Add(Me.dtpAsAt)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 156)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(330, 116)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'optShowDue
        '
        Me.optShowDue.AutoSize = True
        Me.optShowDue.Location = New System.Drawing.Point(79, 92)
        Me.optShowDue.Name = "optShowDue"
        Me.optShowDue.Size = New System.Drawing.Size(156, 23)
        Me.optShowDue.TabIndex = 16
        Me.optShowDue.TabStop = True
        Me.optShowDue.Text = "Document Due Date"
        Me.optShowDue.UseVisualStyleBackColor = True
        '
        'optShowDoc
        '
        Me.optShowDoc.AutoSize = True
        Me.optShowDoc.Location = New System.Drawing.Point(79, 69)
        Me.optShowDoc.Name = "optShowDoc"
        Me.optShowDoc.Size = New System.Drawing.Size(127, 23)
        Me.optShowDoc.TabIndex = 15
        Me.optShowDoc.TabStop = True
        Me.optShowDoc.Text = "Document Date"
        Me.optShowDoc.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 19)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Display:"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(14, 17)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(41, 19)
        Me.lblStartDate.TabIndex = 3
        Me.lblStartDate.Text = "Start:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(109, 15)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(135, 26)
        Me.dtpStart.TabIndex = 1
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optSelected)
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.txtSearch)
        Me.GroupBox2.Controls.Add(Me.optSearch)
        Me.GroupBox2.Location = New System.Drawing.Point(348, 422)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 67)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(92, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(80, 23)
        Me.optSelected.TabIndex = 1
        Me.optSelected.Text = "Selected"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(45, 23)
        Me.optAll.TabIndex = 0
        Me.optAll.Text = "All"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Enabled = False
        Me.txtSearch.Location = New System.Drawing.Point(84, 41)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(206, 26)
        Me.txtSearch.TabIndex = 3
        '
        'optSearch
        '
        Me.optSearch.AutoSize = True
        Me.optSearch.Location = New System.Drawing.Point(16, 42)
        Me.optSearch.Name = "optSearch"
        Me.optSearch.Size = New System.Drawing.Size(73, 23)
        Me.optSearch.TabIndex = 2
        Me.optSearch.Text = "Search:"
        Me.optSearch.UseVisualStyleBackColor = True
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 694)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(115, 23)
        Me.chkInactive.TabIndex = 11
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.nudOmitLess)
        Me.GroupBox5.Controls.Add(Me.optOmitLesser)
        Me.GroupBox5.Controls.Add(Me.optOmitZero)
        Me.GroupBox5.Controls.Add(Me.optOmitNone)
        Me.GroupBox5.Location = New System.Drawing.Point(348, 230)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(300, 75)
        Me.GroupBox5.TabIndex = 6
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Omit Statements"
        '
        'nudOmitLess
        '
        Me.nudOmitLess.DecimalPlaces = 2
        Me.nudOmitLess.Enabled = False
        Me.nudOmitLess.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOmitLess.Location = New System.Drawing.Point(127, 42)
        Me.nudOmitLess.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOmitLess.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOmitLess.Name = "nudOmitLess"
        Me.nudOmitLess.Size = New System.Drawing.Size(98, 26)
        Me.nudOmitLess.TabIndex = 3
        Me.nudOmitLess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOmitLess.ThousandsSeparator = True
        '
        'optOmitLesser
        '
        Me.optOmitLesser.AutoSize = True
        Me.optOmitLesser.Location = New System.Drawing.Point(17, 42)
        Me.optOmitLesser.Name = "optOmitLesser"
        Me.optOmitLesser.Size = New System.Drawing.Size(127, 23)
        Me.optOmitLesser.TabIndex = 2
        Me.optOmitLesser.Text = "Omit Less than "
        Me.optOmitLesser.UseVisualStyleBackColor = True
        '
        'optOmitZero
        '
        Me.optOmitZero.AutoSize = True
        Me.optOmitZero.Location = New System.Drawing.Point(127, 19)
        Me.optOmitZero.Name = "optOmitZero"
        Me.optOmitZero.Size = New System.Drawing.Size(176, 23)
        Me.optOmitZero.TabIndex = 1
        Me.optOmitZero.Text = "Omit Zero Balance Only"
        Me.optOmitZero.UseVisualStyleBackColor = True
        '
        'optOmitNone
        '
        Me.optOmitNone.AutoSize = True
        Me.optOmitNone.Location = New System.Drawing.Point(17, 19)
        Me.optOmitNone.Name = "optOmitNone"
        Me.optOmitNone.Size = New System.Drawing.Size(63, 23)
        Me.optOmitNone.TabIndex = 0
        Me.optOmitNone.Text = "None"
        Me.optOmitNone.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkAffectBalanceWithSOCR)
        Me.GroupBox6.Controls.Add(Me.Panel1)
        Me.GroupBox6.Controls.Add(Me.chkDisplayDisc)
        Me.GroupBox6.Controls.Add(Me.optHP)
        Me.GroupBox6.Controls.Add(Me.optOpenItem)
        Me.GroupBox6.Controls.Add(Me.optBBF)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(330, 141)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Method"
        '
        'chkAffectBalanceWithSOCR
        '
        Me.chkAffectBalanceWithSOCR.Enabled = False
        Me.chkAffectBalanceWithSOCR.Location = New System.Drawing.Point(17, 100)
        Me.chkAffectBalanceWithSOCR.Name = "chkAffectBalanceWithSOCR"
        Me.chkAffectBalanceWithSOCR.Size = New System.Drawing.Size(304, 30)
        Me.chkAffectBalanceWithSOCR.TabIndex = 5
        Me.chkAffectBalanceWithSOCR.Text = "Adjust Statement totals with Sales Order / Lay-By’s / Credit Request / Hire Purcha" & _
            "se Values"
        Me.chkAffectBalanceWithSOCR.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkOpenSalesOrder)
        Me.Panel1.Location = New System.Drawing.Point(14, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(307, 37)
        Me.Panel1.TabIndex = 4
        '
        'chkOpenSalesOrder
        '
        Me.chkOpenSalesOrder.Location = New System.Drawing.Point(3, 3)
        Me.chkOpenSalesOrder.Name = "chkOpenSalesOrder"
        Me.chkOpenSalesOrder.Size = New System.Drawing.Size(300, 30)
        Me.chkOpenSalesOrder.TabIndex = 0
        Me.chkOpenSalesOrder.Text = "Display Open Sales Orders / Lay-By’s / Credit Requests / Hire Purchases"
        Me.chkOpenSalesOrder.UseVisualStyleBackColor = True
        '
        'chkDisplayDisc
        '
        Me.chkDisplayDisc.AutoSize = True
        Me.chkDisplayDisc.Location = New System.Drawing.Point(118, 42)
        Me.chkDisplayDisc.Name = "chkDisplayDisc"
        Me.chkDisplayDisc.Size = New System.Drawing.Size(200, 23)
        Me.chkDisplayDisc.TabIndex = 3
        Me.chkDisplayDisc.Text = "Display Discount Separately"
        Me.chkDisplayDisc.UseVisualStyleBackColor = True
        Me.chkDisplayDisc.Visible = False
        '
        'optHP
        '
        Me.optHP.AutoSize = True
        Me.optHP.Location = New System.Drawing.Point(17, 41)
        Me.optHP.Name = "optHP"
        Me.optHP.Size = New System.Drawing.Size(114, 23)
        Me.optHP.TabIndex = 2
        Me.optHP.Text = "Hire Purchase"
        Me.optHP.UseVisualStyleBackColor = True
        '
        'optOpenItem
        '
        Me.optOpenItem.AutoSize = True
        Me.optOpenItem.Location = New System.Drawing.Point(17, 19)
        Me.optOpenItem.Name = "optOpenItem"
        Me.optOpenItem.Size = New System.Drawing.Size(96, 23)
        Me.optOpenItem.TabIndex = 0
        Me.optOpenItem.Text = "Open Item"
        Me.optOpenItem.UseVisualStyleBackColor = True
        '
        'optBBF
        '
        Me.optBBF.AutoSize = True
        Me.optBBF.Location = New System.Drawing.Point(118, 19)
        Me.optBBF.Name = "optBBF"
        Me.optBBF.Size = New System.Drawing.Size(134, 23)
        Me.optBBF.TabIndex = 1
        Me.optBBF.Text = "Brought Forward"
        Me.optBBF.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.gbxDaysOverdue)
        Me.GroupBox7.Controls.Add(Me.chkUseCalAge)
        Me.GroupBox7.Location = New System.Drawing.Point(348, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 156)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Ageing Periods"
        '
        'gbxDaysOverdue
        '
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod3)
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod2)
        Me.gbxDaysOverdue.Controls.Add(Me.dtpPeriod1)
        Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod3)
        Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod2)
        Me.gbxDaysOverdue.Controls.Add(Me.nudPeriod1)
        Me.gbxDaysOverdue.Location = New System.Drawing.Point(10, 40)
        Me.gbxDaysOverdue.Name = "gbxDaysOverdue"
        Me.gbxDaysOverdue.Size = New System.Drawing.Size(280, 105)
        Me.gbxDaysOverdue.TabIndex = 1
        Me.gbxDaysOverdue.TabStop = False
        Me.gbxDaysOverdue.Text = "Set Aging Periods"
        '
        'dtpPeriod3
        '
        Me.dtpPeriod3.Location = New System.Drawing.Point(92, 72)
        Me.dtpPeriod3.Name = "dtpPeriod3"
        Me.dtpPeriod3.Size = New System.Drawing.Size(170, 26)
        Me.dtpPeriod3.TabIndex = 5
        Me.dtpPeriod3.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'dtpPeriod2
        '
        Me.dtpPeriod2.Location = New System.Drawing.Point(92, 46)
        Me.dtpPeriod2.Name = "dtpPeriod2"
        Me.dtpPeriod2.Size = New System.Drawing.Size(170, 26)
        Me.dtpPeriod2.TabIndex = 3
        Me.dtpPeriod2.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'dtpPeriod1
        '
        Me.dtpPeriod1.Location = New System.Drawing.Point(92, 20)
        Me.dtpPeriod1.Name = "dtpPeriod1"
        Me.dtpPeriod1.Size = New System.Drawing.Size(170, 26)
        Me.dtpPeriod1.TabIndex = 1
        Me.dtpPeriod1.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'nudPeriod3
        '
        Me.nudPeriod3.Location = New System.Drawing.Point(12, 72)
        Me.nudPeriod3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudPeriod3.Name = "nudPeriod3"
        Me.nudPeriod3.Size = New System.Drawing.Size(70, 26)
        Me.nudPeriod3.TabIndex = 4
        Me.nudPeriod3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudPeriod2
        '
        Me.nudPeriod2.Location = New System.Drawing.Point(12, 46)
        Me.nudPeriod2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudPeriod2.Name = "nudPeriod2"
        Me.nudPeriod2.Size = New System.Drawing.Size(70, 26)
        Me.nudPeriod2.TabIndex = 2
        Me.nudPeriod2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudPeriod1
        '
        Me.nudPeriod1.Location = New System.Drawing.Point(12, 20)
        Me.nudPeriod1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudPeriod1.Name = "nudPeriod1"
        Me.nudPeriod1.Size = New System.Drawing.Size(70, 26)
        Me.nudPeriod1.TabIndex = 0
        Me.nudPeriod1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkUseCalAge
        '
        Me.chkUseCalAge.AutoSize = True
        Me.chkUseCalAge.Location = New System.Drawing.Point(10, 20)
        Me.chkUseCalAge.Name = "chkUseCalAge"
        Me.chkUseCalAge.Size = New System.Drawing.Size(152, 23)
        Me.chkUseCalAge.TabIndex = 0
        Me.chkUseCalAge.Text = "Use Calendar Aging"
        Me.chkUseCalAge.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optFilterByCategory)
        Me.GroupBox4.Controls.Add(Me.optFilterByDept)
        Me.GroupBox4.Controls.Add(Me.optFilterByCustomer)
        Me.GroupBox4.Location = New System.Drawing.Point(348, 366)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 50)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Filter By"
        '
        'optFilterByCategory
        '
        Me.optFilterByCategory.AutoSize = True
        Me.optFilterByCategory.Location = New System.Drawing.Point(202, 19)
        Me.optFilterByCategory.Name = "optFilterByCategory"
        Me.optFilterByCategory.Size = New System.Drawing.Size(95, 23)
        Me.optFilterByCategory.TabIndex = 4
        Me.optFilterByCategory.TabStop = True
        Me.optFilterByCategory.Text = "Categories"
        Me.optFilterByCategory.UseVisualStyleBackColor = True
        '
        'optFilterByDept
        '
        Me.optFilterByDept.AutoSize = True
        Me.optFilterByDept.Location = New System.Drawing.Point(105, 19)
        Me.optFilterByDept.Name = "optFilterByDept"
        Me.optFilterByDept.Size = New System.Drawing.Size(110, 23)
        Me.optFilterByDept.TabIndex = 3
        Me.optFilterByDept.TabStop = True
        Me.optFilterByDept.Text = "Departments"
        Me.optFilterByDept.UseVisualStyleBackColor = True
        '
        'optFilterByCustomer
        '
        Me.optFilterByCustomer.AutoSize = True
        Me.optFilterByCustomer.Location = New System.Drawing.Point(17, 19)
        Me.optFilterByCustomer.Name = "optFilterByCustomer"
        Me.optFilterByCustomer.Size = New System.Drawing.Size(74, 23)
        Me.optFilterByCustomer.TabIndex = 0
        Me.optFilterByCustomer.Text = "#Cust#"
        Me.optFilterByCustomer.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cboTerms)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Location = New System.Drawing.Point(348, 174)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(300, 50)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Terms"
        '
        'cboTerms
        '
        Me.cboTerms.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTerms.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTerms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTerms.DropDownWidth = 300
        Me.cboTerms.FormattingEnabled = True
        Me.cboTerms.Location = New System.Drawing.Point(55, 18)
        Me.cboTerms.Name = "cboTerms"
        Me.cboTerms.Size = New System.Drawing.Size(235, 27)
        Me.cboTerms.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "View:"
        '
        'gbxSorting
        '
        Me.gbxSorting.Controls.Add(Me.optSortNumber)
        Me.gbxSorting.Controls.Add(Me.optSortName)
        Me.gbxSorting.Controls.Add(Me.Label6)
        Me.gbxSorting.Location = New System.Drawing.Point(348, 311)
        Me.gbxSorting.Name = "gbxSorting"
        Me.gbxSorting.Size = New System.Drawing.Size(300, 49)
        Me.gbxSorting.TabIndex = 7
        Me.gbxSorting.TabStop = False
        Me.gbxSorting.Text = "Sorting Options"
        '
        'optSortNumber
        '
        Me.optSortNumber.AutoSize = True
        Me.optSortNumber.Location = New System.Drawing.Point(63, 21)
        Me.optSortNumber.Name = "optSortNumber"
        Me.optSortNumber.Size = New System.Drawing.Size(128, 23)
        Me.optSortNumber.TabIndex = 1
        Me.optSortNumber.Text = "#Cust# Number"
        Me.optSortNumber.UseVisualStyleBackColor = True
        '
        'optSortName
        '
        Me.optSortName.AutoSize = True
        Me.optSortName.Location = New System.Drawing.Point(189, 21)
        Me.optSortName.Name = "optSortName"
        Me.optSortName.Size = New System.Drawing.Size(114, 23)
        Me.optSortName.TabIndex = 2
        Me.optSortName.Text = "#Cust# Name"
        Me.optSortName.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 19)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Sort By:"
        '
        'tmrCapture
        '
        Me.tmrCapture.Interval = 500
        '
        'frmRptCustStatementsSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(664, 731)
        Me.Controls.Add(Me.gbxSorting)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.pnlIncludeDays)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptCustStatementsSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "#Cust# Statements"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlIncludeDays.ResumeLayout(False)
        Me.pnlIncludeDays.PerformLayout()
        CType(Me.nudDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxOutlook.ResumeLayout(False)
        Me.gbxOutlook.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudOmitLess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.gbxDaysOverdue.ResumeLayout(False)
        CType(Me.nudPeriod3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPeriod2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPeriod1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.gbxSorting.ResumeLayout(False)
        Me.gbxSorting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlIncludeDays As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFinishDate As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optEmail As System.Windows.Forms.RadioButton
    Friend WithEvents optPDF As System.Windows.Forms.RadioButton
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optCustDelMethod As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents optSearch As System.Windows.Forms.RadioButton
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents optOmitZero As System.Windows.Forms.RadioButton
    Friend WithEvents optOmitNone As System.Windows.Forms.RadioButton
    Friend WithEvents optOmitLesser As System.Windows.Forms.RadioButton
    Friend WithEvents nudOmitLess As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents optBBF As System.Windows.Forms.RadioButton
    Friend WithEvents optOpenItem As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents gbxDaysOverdue As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPeriod3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPeriod2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpPeriod1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudPeriod3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPeriod2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPeriod1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkUseCalAge As System.Windows.Forms.CheckBox
    Friend WithEvents optShowDue As System.Windows.Forms.RadioButton
    Friend WithEvents optShowDoc As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optFilterByDept As System.Windows.Forms.RadioButton
    Friend WithEvents optFilterByCustomer As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTerms As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbxOutlook As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviewFirst As System.Windows.Forms.RadioButton
    Friend WithEvents optNoPreview As System.Windows.Forms.RadioButton
    Friend WithEvents cboAttachInvoices As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optHP As System.Windows.Forms.RadioButton
    Friend WithEvents chkDisplayDisc As System.Windows.Forms.CheckBox
    Friend WithEvents chkAffectBalanceWithSOCR As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkOpenSalesOrder As System.Windows.Forms.CheckBox
    Friend WithEvents ttFrmRptCustStatementSetup As System.Windows.Forms.ToolTip
    Friend WithEvents optFilterByCategory As System.Windows.Forms.RadioButton
    Friend WithEvents gbxSorting As System.Windows.Forms.GroupBox
    Friend WithEvents optSortNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optSortName As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkAttachedPODs As System.Windows.Forms.CheckBox
    Friend WithEvents tmrCapture As System.Windows.Forms.Timer
End Class
End Namespace
