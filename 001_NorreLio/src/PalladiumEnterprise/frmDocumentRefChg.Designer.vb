Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentRefChg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentRefChg))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAddInfo = New System.Windows.Forms.TextBox()
        Me.cboSalesPerson = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSalesPersonVendorInv = New System.Windows.Forms.Label()
        Me.gbxSalesOnly = New System.Windows.Forms.GroupBox()
        Me.txtVendorInv = New System.Windows.Forms.TextBox()
        Me.lblCNReason = New System.Windows.Forms.Label()
        Me.cboCNReason = New System.Windows.Forms.ComboBox()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboStatusType = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblField14 = New System.Windows.Forms.Label()
        Me.lblField13 = New System.Windows.Forms.Label()
        Me.dtpField14 = New System.Windows.Forms.DateTimePicker()
        Me.dtpField13 = New System.Windows.Forms.DateTimePicker()
        Me.cboField12 = New System.Windows.Forms.ComboBox()
        Me.cboField11 = New System.Windows.Forms.ComboBox()
        Me.cboField10 = New System.Windows.Forms.ComboBox()
        Me.cboField9 = New System.Windows.Forms.ComboBox()
        Me.cboField8 = New System.Windows.Forms.ComboBox()
        Me.cboField7 = New System.Windows.Forms.ComboBox()
        Me.cboField6 = New System.Windows.Forms.ComboBox()
        Me.cboField5 = New System.Windows.Forms.ComboBox()
        Me.cboField4 = New System.Windows.Forms.ComboBox()
        Me.cboField3 = New System.Windows.Forms.ComboBox()
        Me.cboField2 = New System.Windows.Forms.ComboBox()
        Me.cboField1 = New System.Windows.Forms.ComboBox()
        Me.lblField12 = New System.Windows.Forms.Label()
        Me.lblField11 = New System.Windows.Forms.Label()
        Me.lblField10 = New System.Windows.Forms.Label()
        Me.lblField9 = New System.Windows.Forms.Label()
        Me.lblField8 = New System.Windows.Forms.Label()
        Me.lblField7 = New System.Windows.Forms.Label()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.chkBookmark = New System.Windows.Forms.CheckBox()
        Me.chkPODRequired = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxSalesOnly.SuspendLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(620, 471)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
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
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(128, 20)
        Me.txtReference.MaxLength = 50
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(182, 22)
        Me.txtReference.TabIndex = 0
        '
        'lblRef
        '
        Me.lblRef.AutoSize = True
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.Location = New System.Drawing.Point(12, 23)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(71, 13)
        Me.lblRef.TabIndex = 4
        Me.lblRef.Text = "Reference #:"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Location = New System.Drawing.Point(70, 372)
        Me.txtNotes.MaxLength = 4000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(455, 93)
        Me.txtNotes.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 375)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Notes:"
        '
        'txtAddInfo
        '
        Me.txtAddInfo.Location = New System.Drawing.Point(128, 48)
        Me.txtAddInfo.MaxLength = 30
        Me.txtAddInfo.Name = "txtAddInfo"
        Me.txtAddInfo.Size = New System.Drawing.Size(182, 22)
        Me.txtAddInfo.TabIndex = 1
        '
        'cboSalesPerson
        '
        Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesPerson.FormattingEnabled = True
        Me.cboSalesPerson.Location = New System.Drawing.Point(128, 76)
        Me.cboSalesPerson.MaxDropDownItems = 12
        Me.cboSalesPerson.Name = "cboSalesPerson"
        Me.cboSalesPerson.Size = New System.Drawing.Size(182, 21)
        Me.cboSalesPerson.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Additional Info:"
        '
        'lblSalesPersonVendorInv
        '
        Me.lblSalesPersonVendorInv.AutoSize = True
        Me.lblSalesPersonVendorInv.Location = New System.Drawing.Point(12, 79)
        Me.lblSalesPersonVendorInv.Name = "lblSalesPersonVendorInv"
        Me.lblSalesPersonVendorInv.Size = New System.Drawing.Size(74, 13)
        Me.lblSalesPersonVendorInv.TabIndex = 6
        Me.lblSalesPersonVendorInv.Text = "Sales Person:"
        '
        'gbxSalesOnly
        '
        Me.gbxSalesOnly.Controls.Add(Me.txtVendorInv)
        Me.gbxSalesOnly.Controls.Add(Me.lblCNReason)
        Me.gbxSalesOnly.Controls.Add(Me.cboCNReason)
        Me.gbxSalesOnly.Controls.Add(Me.txtReference)
        Me.gbxSalesOnly.Controls.Add(Me.txtAddInfo)
        Me.gbxSalesOnly.Controls.Add(Me.lblRef)
        Me.gbxSalesOnly.Controls.Add(Me.cboSalesPerson)
        Me.gbxSalesOnly.Controls.Add(Me.lblSalesPersonVendorInv)
        Me.gbxSalesOnly.Controls.Add(Me.Label9)
        Me.gbxSalesOnly.Location = New System.Drawing.Point(12, 12)
        Me.gbxSalesOnly.Name = "gbxSalesOnly"
        Me.gbxSalesOnly.Size = New System.Drawing.Size(327, 136)
        Me.gbxSalesOnly.TabIndex = 0
        Me.gbxSalesOnly.TabStop = False
        Me.gbxSalesOnly.Text = "Document Information"
        '
        'txtVendorInv
        '
        Me.txtVendorInv.Location = New System.Drawing.Point(128, 76)
        Me.txtVendorInv.MaxLength = 30
        Me.txtVendorInv.Name = "txtVendorInv"
        Me.txtVendorInv.Size = New System.Drawing.Size(182, 22)
        Me.txtVendorInv.TabIndex = 8
        Me.txtVendorInv.Visible = False
        '
        'lblCNReason
        '
        Me.lblCNReason.AutoSize = True
        Me.lblCNReason.Location = New System.Drawing.Point(12, 106)
        Me.lblCNReason.Name = "lblCNReason"
        Me.lblCNReason.Size = New System.Drawing.Size(110, 13)
        Me.lblCNReason.TabIndex = 7
        Me.lblCNReason.Text = "Credit Note Reason:"
        '
        'cboCNReason
        '
        Me.cboCNReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCNReason.FormattingEnabled = True
        Me.cboCNReason.Location = New System.Drawing.Point(128, 103)
        Me.cboCNReason.MaxDropDownItems = 20
        Me.cboCNReason.Name = "cboCNReason"
        Me.cboCNReason.Size = New System.Drawing.Size(182, 21)
        Me.cboCNReason.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 344)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Status:"
        '
        'cboStatusType
        '
        Me.cboStatusType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusType.FormattingEnabled = True
        Me.cboStatusType.Location = New System.Drawing.Point(70, 341)
        Me.cboStatusType.MaxDropDownItems = 20
        Me.cboStatusType.Name = "cboStatusType"
        Me.cboStatusType.Size = New System.Drawing.Size(166, 21)
        Me.cboStatusType.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblField14)
        Me.GroupBox1.Controls.Add(Me.lblField13)
        Me.GroupBox1.Controls.Add(Me.dtpField14)
        Me.GroupBox1.Controls.Add(Me.dtpField13)
        Me.GroupBox1.Controls.Add(Me.cboField12)
        Me.GroupBox1.Controls.Add(Me.cboField11)
        Me.GroupBox1.Controls.Add(Me.cboField10)
        Me.GroupBox1.Controls.Add(Me.cboField9)
        Me.GroupBox1.Controls.Add(Me.cboField8)
        Me.GroupBox1.Controls.Add(Me.cboField7)
        Me.GroupBox1.Controls.Add(Me.cboField6)
        Me.GroupBox1.Controls.Add(Me.cboField5)
        Me.GroupBox1.Controls.Add(Me.cboField4)
        Me.GroupBox1.Controls.Add(Me.cboField3)
        Me.GroupBox1.Controls.Add(Me.cboField2)
        Me.GroupBox1.Controls.Add(Me.cboField1)
        Me.GroupBox1.Controls.Add(Me.lblField12)
        Me.GroupBox1.Controls.Add(Me.lblField11)
        Me.GroupBox1.Controls.Add(Me.lblField10)
        Me.GroupBox1.Controls.Add(Me.lblField9)
        Me.GroupBox1.Controls.Add(Me.lblField8)
        Me.GroupBox1.Controls.Add(Me.lblField7)
        Me.GroupBox1.Controls.Add(Me.lblField6)
        Me.GroupBox1.Controls.Add(Me.lblField5)
        Me.GroupBox1.Controls.Add(Me.lblField4)
        Me.GroupBox1.Controls.Add(Me.lblField3)
        Me.GroupBox1.Controls.Add(Me.lblField2)
        Me.GroupBox1.Controls.Add(Me.lblField1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 154)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(754, 177)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Document Options"
        '
        'lblField14
        '
        Me.lblField14.AutoSize = True
        Me.lblField14.Location = New System.Drawing.Point(381, 151)
        Me.lblField14.Name = "lblField14"
        Me.lblField14.Size = New System.Drawing.Size(50, 13)
        Me.lblField14.TabIndex = 27
        Me.lblField14.Text = "Field 14:"
        '
        'lblField13
        '
        Me.lblField13.AutoSize = True
        Me.lblField13.Location = New System.Drawing.Point(381, 129)
        Me.lblField13.Name = "lblField13"
        Me.lblField13.Size = New System.Drawing.Size(50, 13)
        Me.lblField13.TabIndex = 26
        Me.lblField13.Text = "Field 13:"
        '
        'dtpField14
        '
        Me.dtpField14.Enabled = False
        Me.dtpField14.Location = New System.Drawing.Point(513, 148)
        Me.dtpField14.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
        Me.dtpField14.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dtpField14.Name = "dtpField14"
        Me.dtpField14.Size = New System.Drawing.Size(226, 22)
        Me.dtpField14.TabIndex = 13
        Me.dtpField14.Value = New Date(2009, 10, 5, 0, 0, 0, 0)
        '
        'dtpField13
        '
        Me.dtpField13.Enabled = False
        Me.dtpField13.Location = New System.Drawing.Point(513, 126)
        Me.dtpField13.MaxDate = New Date(2079, 12, 31, 0, 0, 0, 0)
        Me.dtpField13.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dtpField13.Name = "dtpField13"
        Me.dtpField13.Size = New System.Drawing.Size(226, 22)
        Me.dtpField13.TabIndex = 12
        Me.dtpField13.Value = New Date(2009, 10, 5, 0, 0, 0, 0)
        '
        'cboField12
        '
        Me.cboField12.FormattingEnabled = True
        Me.cboField12.Location = New System.Drawing.Point(513, 104)
        Me.cboField12.MaxDropDownItems = 25
        Me.cboField12.MaxLength = 100
        Me.cboField12.Name = "cboField12"
        Me.cboField12.Size = New System.Drawing.Size(226, 21)
        Me.cboField12.TabIndex = 11
        '
        'cboField11
        '
        Me.cboField11.FormattingEnabled = True
        Me.cboField11.Location = New System.Drawing.Point(513, 82)
        Me.cboField11.MaxDropDownItems = 25
        Me.cboField11.MaxLength = 100
        Me.cboField11.Name = "cboField11"
        Me.cboField11.Size = New System.Drawing.Size(226, 21)
        Me.cboField11.TabIndex = 10
        '
        'cboField10
        '
        Me.cboField10.FormattingEnabled = True
        Me.cboField10.Location = New System.Drawing.Point(513, 60)
        Me.cboField10.MaxDropDownItems = 25
        Me.cboField10.MaxLength = 100
        Me.cboField10.Name = "cboField10"
        Me.cboField10.Size = New System.Drawing.Size(226, 21)
        Me.cboField10.TabIndex = 9
        '
        'cboField9
        '
        Me.cboField9.FormattingEnabled = True
        Me.cboField9.Location = New System.Drawing.Point(513, 38)
        Me.cboField9.MaxDropDownItems = 25
        Me.cboField9.MaxLength = 100
        Me.cboField9.Name = "cboField9"
        Me.cboField9.Size = New System.Drawing.Size(226, 21)
        Me.cboField9.TabIndex = 8
        '
        'cboField8
        '
        Me.cboField8.FormattingEnabled = True
        Me.cboField8.Location = New System.Drawing.Point(513, 16)
        Me.cboField8.MaxDropDownItems = 25
        Me.cboField8.MaxLength = 100
        Me.cboField8.Name = "cboField8"
        Me.cboField8.Size = New System.Drawing.Size(226, 21)
        Me.cboField8.TabIndex = 7
        '
        'cboField7
        '
        Me.cboField7.FormattingEnabled = True
        Me.cboField7.Location = New System.Drawing.Point(144, 148)
        Me.cboField7.MaxDropDownItems = 25
        Me.cboField7.MaxLength = 100
        Me.cboField7.Name = "cboField7"
        Me.cboField7.Size = New System.Drawing.Size(226, 21)
        Me.cboField7.TabIndex = 6
        '
        'cboField6
        '
        Me.cboField6.FormattingEnabled = True
        Me.cboField6.Location = New System.Drawing.Point(144, 126)
        Me.cboField6.MaxDropDownItems = 25
        Me.cboField6.MaxLength = 100
        Me.cboField6.Name = "cboField6"
        Me.cboField6.Size = New System.Drawing.Size(226, 21)
        Me.cboField6.TabIndex = 5
        '
        'cboField5
        '
        Me.cboField5.FormattingEnabled = True
        Me.cboField5.Location = New System.Drawing.Point(144, 104)
        Me.cboField5.MaxDropDownItems = 25
        Me.cboField5.MaxLength = 100
        Me.cboField5.Name = "cboField5"
        Me.cboField5.Size = New System.Drawing.Size(226, 21)
        Me.cboField5.TabIndex = 4
        '
        'cboField4
        '
        Me.cboField4.FormattingEnabled = True
        Me.cboField4.Location = New System.Drawing.Point(144, 82)
        Me.cboField4.MaxDropDownItems = 25
        Me.cboField4.MaxLength = 100
        Me.cboField4.Name = "cboField4"
        Me.cboField4.Size = New System.Drawing.Size(226, 21)
        Me.cboField4.TabIndex = 3
        '
        'cboField3
        '
        Me.cboField3.FormattingEnabled = True
        Me.cboField3.Location = New System.Drawing.Point(144, 60)
        Me.cboField3.MaxDropDownItems = 25
        Me.cboField3.MaxLength = 100
        Me.cboField3.Name = "cboField3"
        Me.cboField3.Size = New System.Drawing.Size(226, 21)
        Me.cboField3.TabIndex = 2
        '
        'cboField2
        '
        Me.cboField2.FormattingEnabled = True
        Me.cboField2.Location = New System.Drawing.Point(144, 38)
        Me.cboField2.MaxDropDownItems = 25
        Me.cboField2.MaxLength = 100
        Me.cboField2.Name = "cboField2"
        Me.cboField2.Size = New System.Drawing.Size(226, 21)
        Me.cboField2.TabIndex = 1
        '
        'cboField1
        '
        Me.cboField1.FormattingEnabled = True
        Me.cboField1.Location = New System.Drawing.Point(144, 16)
        Me.cboField1.MaxDropDownItems = 25
        Me.cboField1.MaxLength = 100
        Me.cboField1.Name = "cboField1"
        Me.cboField1.Size = New System.Drawing.Size(226, 21)
        Me.cboField1.TabIndex = 0
        '
        'lblField12
        '
        Me.lblField12.AutoSize = True
        Me.lblField12.Location = New System.Drawing.Point(381, 107)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(50, 13)
        Me.lblField12.TabIndex = 25
        Me.lblField12.Text = "Field 12:"
        '
        'lblField11
        '
        Me.lblField11.AutoSize = True
        Me.lblField11.Location = New System.Drawing.Point(381, 85)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(50, 13)
        Me.lblField11.TabIndex = 24
        Me.lblField11.Text = "Field 11:"
        '
        'lblField10
        '
        Me.lblField10.AutoSize = True
        Me.lblField10.Location = New System.Drawing.Point(381, 63)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(50, 13)
        Me.lblField10.TabIndex = 23
        Me.lblField10.Text = "Field 10:"
        '
        'lblField9
        '
        Me.lblField9.AutoSize = True
        Me.lblField9.Location = New System.Drawing.Point(381, 41)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(44, 13)
        Me.lblField9.TabIndex = 22
        Me.lblField9.Text = "Field 9:"
        '
        'lblField8
        '
        Me.lblField8.AutoSize = True
        Me.lblField8.Location = New System.Drawing.Point(381, 19)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(44, 13)
        Me.lblField8.TabIndex = 21
        Me.lblField8.Text = "Field 8:"
        '
        'lblField7
        '
        Me.lblField7.AutoSize = True
        Me.lblField7.Location = New System.Drawing.Point(12, 151)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(44, 13)
        Me.lblField7.TabIndex = 20
        Me.lblField7.Text = "Field 7:"
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(12, 129)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 19
        Me.lblField6.Text = "Field 6:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(12, 107)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 18
        Me.lblField5.Text = "Field 5:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(12, 85)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 17
        Me.lblField4.Text = "Field 4:"
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(12, 63)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 16
        Me.lblField3.Text = "Field 3:"
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(12, 41)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 15
        Me.lblField2.Text = "Field 2:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(12, 19)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 14
        Me.lblField1.Text = "Field 1:"
        '
        'chkBookmark
        '
        Me.chkBookmark.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkBookmark.Image = CType(resources.GetObject("chkBookmark.Image"), System.Drawing.Image)
        Me.chkBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkBookmark.Location = New System.Drawing.Point(294, 338)
        Me.chkBookmark.Name = "chkBookmark"
        Me.chkBookmark.Size = New System.Drawing.Size(109, 26)
        Me.chkBookmark.TabIndex = 3
        Me.chkBookmark.Text = "Bookmark"
        Me.chkBookmark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBookmark.UseVisualStyleBackColor = True
        '
        'chkPODRequired
        '
        Me.chkPODRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPODRequired.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPODRequired.Checked = True
        Me.chkPODRequired.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPODRequired.Location = New System.Drawing.Point(396, 343)
        Me.chkPODRequired.Name = "chkPODRequired"
        Me.chkPODRequired.Size = New System.Drawing.Size(125, 19)
        Me.chkPODRequired.TabIndex = 4
        Me.chkPODRequired.Text = "POD Required"
        Me.chkPODRequired.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPODRequired.UseVisualStyleBackColor = True
        '
        'frmDocumentRefChg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(778, 512)
        Me.Controls.Add(Me.chkPODRequired)
        Me.Controls.Add(Me.chkBookmark)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboStatusType)
        Me.Controls.Add(Me.gbxSalesOnly)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDocumentRefChg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Change Document Information"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxSalesOnly.ResumeLayout(False)
        Me.gbxSalesOnly.PerformLayout()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents lblRef As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAddInfo As System.Windows.Forms.TextBox
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSalesPersonVendorInv As System.Windows.Forms.Label
    Friend WithEvents gbxSalesOnly As System.Windows.Forms.GroupBox
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboStatusType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCNReason As System.Windows.Forms.Label
    Friend WithEvents cboCNReason As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblField14 As System.Windows.Forms.Label
    Friend WithEvents lblField13 As System.Windows.Forms.Label
    Friend WithEvents dtpField14 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpField13 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboField12 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField11 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField10 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField9 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField8 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField7 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField6 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboField1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents chkBookmark As System.Windows.Forms.CheckBox
    Friend WithEvents txtVendorInv As System.Windows.Forms.TextBox
    Friend WithEvents chkPODRequired As CheckBox
End Class
End Namespace
