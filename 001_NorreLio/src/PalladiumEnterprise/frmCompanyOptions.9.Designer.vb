Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart11()
        Me.flxDocOptFieldsARList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'gpxDocOptARListEdit
        '
        Me.gpxDocOptARListEdit.Controls.Add(Me.lblDocOptARListIndex)
        Me.gpxDocOptARListEdit.Controls.Add(Me.txtDocOptARListDesc)
        Me.gpxDocOptARListEdit.Controls.Add(Me.Label144)
        Me.gpxDocOptARListEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.gpxDocOptARListEdit.Location = New System.Drawing.Point(0, 25)
        Me.gpxDocOptARListEdit.Name = "gpxDocOptARListEdit"
        Me.gpxDocOptARListEdit.Size = New System.Drawing.Size(735, 52)
        Me.gpxDocOptARListEdit.TabIndex = 1
        Me.gpxDocOptARListEdit.TabStop = False
        Me.gpxDocOptARListEdit.Visible = False
        '
        'lblDocOptARListIndex
        '
        Me.lblDocOptARListIndex.AutoSize = True
        Me.lblDocOptARListIndex.Location = New System.Drawing.Point(712, 21)
        Me.lblDocOptARListIndex.Name = "lblDocOptARListIndex"
        Me.lblDocOptARListIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblDocOptARListIndex.TabIndex = 7
        Me.lblDocOptARListIndex.Text = "-1"
        Me.lblDocOptARListIndex.Visible = False
        '
        'txtDocOptARListDesc
        '
        Me.txtDocOptARListDesc.Location = New System.Drawing.Point(80, 18)
        Me.txtDocOptARListDesc.MaxLength = 100
        Me.txtDocOptARListDesc.Name = "txtDocOptARListDesc"
        Me.txtDocOptARListDesc.Size = New System.Drawing.Size(626, 22)
        Me.txtDocOptARListDesc.TabIndex = 1
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(5, 21)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(69, 13)
        Me.Label144.TabIndex = 0
        Me.Label144.Text = "Description:"
        '
        'tsDocOptLinesReceivablesList
        '
        Me.tsDocOptLinesReceivablesList.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsDocOptLinesReceivablesList.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsDocOptLinesReceivablesList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocOptARListNew, Me.btnDocOptARListEdit, Me.ToolStripSeparator3, Me.btnDocOptARListDelete, Me.btnDocOptARListSave, Me.btnDocOptARListCancel})
        Me.tsDocOptLinesReceivablesList.Location = New System.Drawing.Point(0, 0)
        Me.tsDocOptLinesReceivablesList.Name = "tsDocOptLinesReceivablesList"
        Me.tsDocOptLinesReceivablesList.Size = New System.Drawing.Size(735, 25)
        Me.tsDocOptLinesReceivablesList.TabIndex = 0
        Me.tsDocOptLinesReceivablesList.Text = "ToolStrip1"
        '
        'btnDocOptARListNew
        '
        Me.btnDocOptARListNew.Image = My.Resources.Resources._New
        Me.btnDocOptARListNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARListNew.Name = "btnDocOptARListNew"
        Me.btnDocOptARListNew.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptARListNew.Text = "New"
        '
        'btnDocOptARListEdit
        '
        Me.btnDocOptARListEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnDocOptARListEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARListEdit.Name = "btnDocOptARListEdit"
        Me.btnDocOptARListEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnDocOptARListEdit.Text = "Edit"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnDocOptARListDelete
        '
        Me.btnDocOptARListDelete.Image = My.Resources.Resources.Delete
        Me.btnDocOptARListDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARListDelete.Name = "btnDocOptARListDelete"
        Me.btnDocOptARListDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDocOptARListDelete.Text = "Delete"
        '
        'btnDocOptARListSave
        '
        Me.btnDocOptARListSave.Image = My.Resources.Resources.Save
        Me.btnDocOptARListSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARListSave.Name = "btnDocOptARListSave"
        Me.btnDocOptARListSave.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptARListSave.Text = "Save"
        Me.btnDocOptARListSave.Visible = False
        '
        'btnDocOptARListCancel
        '
        Me.btnDocOptARListCancel.Image = My.Resources.Resources.Delete
        Me.btnDocOptARListCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARListCancel.Name = "btnDocOptARListCancel"
        Me.btnDocOptARListCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnDocOptARListCancel.Text = "Cancel"
        Me.btnDocOptARListCancel.Visible = False
        '
        'lblDocOptARIndex
        '
        Me.lblDocOptARIndex.AutoSize = True
        Me.lblDocOptARIndex.Location = New System.Drawing.Point(271, 85)
        Me.lblDocOptARIndex.Name = "lblDocOptARIndex"
        Me.lblDocOptARIndex.Size = New System.Drawing.Size(17, 13)
        Me.lblDocOptARIndex.TabIndex = 6
        Me.lblDocOptARIndex.Text = "-1"
        Me.lblDocOptARIndex.Visible = False
        '
        'gpxDocOptARFieldType
        '
        Me.gpxDocOptARFieldType.Controls.Add(Me.optDocOptARDate)
        Me.gpxDocOptARFieldType.Controls.Add(Me.optDocOptARList)
        Me.gpxDocOptARFieldType.Controls.Add(Me.optDocOptARFreeText)
        Me.gpxDocOptARFieldType.Location = New System.Drawing.Point(379, 13)
        Me.gpxDocOptARFieldType.Name = "gpxDocOptARFieldType"
        Me.gpxDocOptARFieldType.Size = New System.Drawing.Size(362, 82)
        Me.gpxDocOptARFieldType.TabIndex = 7
        Me.gpxDocOptARFieldType.TabStop = False
        Me.gpxDocOptARFieldType.Text = "Field Type"
        '
        'optDocOptARDate
        '
        Me.optDocOptARDate.AutoSize = True
        Me.optDocOptARDate.Location = New System.Drawing.Point(16, 40)
        Me.optDocOptARDate.Name = "optDocOptARDate"
        Me.optDocOptARDate.Size = New System.Drawing.Size(49, 17)
        Me.optDocOptARDate.TabIndex = 1
        Me.optDocOptARDate.Text = "Date"
        Me.optDocOptARDate.UseVisualStyleBackColor = True
        '
        'optDocOptARList
        '
        Me.optDocOptARList.AutoSize = True
        Me.optDocOptARList.Location = New System.Drawing.Point(16, 59)
        Me.optDocOptARList.Name = "optDocOptARList"
        Me.optDocOptARList.Size = New System.Drawing.Size(105, 17)
        Me.optDocOptARList.TabIndex = 2
        Me.optDocOptARList.Text = "Drop-down List"
        Me.optDocOptARList.UseVisualStyleBackColor = True
        '
        'optDocOptARFreeText
        '
        Me.optDocOptARFreeText.AutoSize = True
        Me.optDocOptARFreeText.Checked = True
        Me.optDocOptARFreeText.Location = New System.Drawing.Point(16, 21)
        Me.optDocOptARFreeText.Name = "optDocOptARFreeText"
        Me.optDocOptARFreeText.Size = New System.Drawing.Size(69, 17)
        Me.optDocOptARFreeText.TabIndex = 0
        Me.optDocOptARFreeText.TabStop = True
        Me.optDocOptARFreeText.Text = "Free Text"
        Me.optDocOptARFreeText.UseVisualStyleBackColor = True
        '
        'chkDocOptARMandatory
        '
        Me.chkDocOptARMandatory.AutoSize = True
        Me.chkDocOptARMandatory.Location = New System.Drawing.Point(82, 85)
        Me.chkDocOptARMandatory.Name = "chkDocOptARMandatory"
        Me.chkDocOptARMandatory.Size = New System.Drawing.Size(15, 14)
        Me.chkDocOptARMandatory.TabIndex = 5
        Me.chkDocOptARMandatory.UseVisualStyleBackColor = True
        '
        'lblMandatoryAR
        '
        Me.lblMandatoryAR.AutoSize = True
        Me.lblMandatoryAR.Location = New System.Drawing.Point(6, 85)
        Me.lblMandatoryAR.Name = "lblMandatoryAR"
        Me.lblMandatoryAR.Size = New System.Drawing.Size(66, 13)
        Me.lblMandatoryAR.TabIndex = 4
        Me.lblMandatoryAR.Text = "Mandatory:"
        '
        'cboDocOptARField
        '
        Me.cboDocOptARField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocOptARField.FormattingEnabled = True
        Me.cboDocOptARField.Items.AddRange(New Object() {"Field 1", "Field 2", "Field 3", "Field 4", "Field 5", "Field 6", "Field 7", "Field 8", "Field 9", "Field 10", "Field 11", "Field 12"})
        Me.cboDocOptARField.Location = New System.Drawing.Point(83, 21)
        Me.cboDocOptARField.Name = "cboDocOptARField"
        Me.cboDocOptARField.Size = New System.Drawing.Size(121, 21)
        Me.cboDocOptARField.TabIndex = 1
        '
        'txtDocOptARHeading
        '
        Me.txtDocOptARHeading.Location = New System.Drawing.Point(83, 51)
        Me.txtDocOptARHeading.MaxLength = 20
        Me.txtDocOptARHeading.Name = "txtDocOptARHeading"
        Me.txtDocOptARHeading.Size = New System.Drawing.Size(271, 22)
        Me.txtDocOptARHeading.TabIndex = 3
        '
        'lblFieldNumberAR
        '
        Me.lblFieldNumberAR.AutoSize = True
        Me.lblFieldNumberAR.Location = New System.Drawing.Point(6, 24)
        Me.lblFieldNumberAR.Name = "lblFieldNumberAR"
        Me.lblFieldNumberAR.Size = New System.Drawing.Size(35, 13)
        Me.lblFieldNumberAR.TabIndex = 0
        Me.lblFieldNumberAR.Text = "Field:"
        '
        'lblHeadingAR
        '
        Me.lblHeadingAR.AutoSize = True
        Me.lblHeadingAR.Location = New System.Drawing.Point(6, 54)
        Me.lblHeadingAR.Name = "lblHeadingAR"
        Me.lblHeadingAR.Size = New System.Drawing.Size(54, 13)
        Me.lblHeadingAR.TabIndex = 2
        Me.lblHeadingAR.Text = "Heading:"
        '
        'tsDocLinesReceivables
        '
        Me.tsDocLinesReceivables.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tsDocLinesReceivables.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tsDocLinesReceivables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDocOptARNew, Me.btnDocOptAREdit, Me.ToolStripSeparator4, Me.btnDocOptARDelete, Me.btnDocOptARSave, Me.btnDocOptARCancel})
        Me.tsDocLinesReceivables.Location = New System.Drawing.Point(3, 3)
        Me.tsDocLinesReceivables.Name = "tsDocLinesReceivables"
        Me.tsDocLinesReceivables.Size = New System.Drawing.Size(839, 25)
        Me.tsDocLinesReceivables.TabIndex = 0
        Me.tsDocLinesReceivables.Text = "ToolStrip1"
        '
        'btnDocOptARNew
        '
        Me.btnDocOptARNew.Image = My.Resources.Resources._New
        Me.btnDocOptARNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARNew.Name = "btnDocOptARNew"
        Me.btnDocOptARNew.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptARNew.Text = "New"
        '
        'btnDocOptAREdit
        '
        Me.btnDocOptAREdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnDocOptAREdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptAREdit.Name = "btnDocOptAREdit"
        Me.btnDocOptAREdit.Size = New System.Drawing.Size(47, 22)
        Me.btnDocOptAREdit.Text = "Edit"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnDocOptARDelete
        '
        Me.btnDocOptARDelete.Image = My.Resources.Resources.Delete
        Me.btnDocOptARDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARDelete.Name = "btnDocOptARDelete"
        Me.btnDocOptARDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDocOptARDelete.Text = "Delete"
        '
        'btnDocOptARSave
        '
        Me.btnDocOptARSave.Image = My.Resources.Resources.Save
        Me.btnDocOptARSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARSave.Name = "btnDocOptARSave"
        Me.btnDocOptARSave.Size = New System.Drawing.Size(51, 22)
        Me.btnDocOptARSave.Text = "Save"
        Me.btnDocOptARSave.Visible = False
        '
        'btnDocOptARCancel
        '
        Me.btnDocOptARCancel.Image = My.Resources.Resources.Delete
        Me.btnDocOptARCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDocOptARCancel.Name = "btnDocOptARCancel"
        Me.btnDocOptARCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnDocOptARCancel.Text = "Cancel"
        Me.btnDocOptARCancel.Visible = False
        '
        'tpgDelivery
        '
        Me.tpgDelivery.Controls.Add(Me.GroupBox92)
        Me.tpgDelivery.Controls.Add(Me.GroupBox35)
        Me.tpgDelivery.Controls.Add(Me.GroupBox34)
        Me.tpgDelivery.Controls.Add(Me.GroupBox33)
        Me.tpgDelivery.Location = New System.Drawing.Point(4, 40)
        Me.tpgDelivery.Name = "tpgDelivery"
        Me.tpgDelivery.Size = New System.Drawing.Size(912, 590)
        Me.tpgDelivery.TabIndex = 17
        Me.tpgDelivery.Text = "Optional (Delivery)"
        Me.tpgDelivery.UseVisualStyleBackColor = True
        '
        'GroupBox92
        '
        Me.GroupBox92.Controls.Add(Me.chkDelMethod6)
        Me.GroupBox92.Controls.Add(Me.chkDelMethod5)
        Me.GroupBox92.Controls.Add(Me.chkDelMethod4)
        Me.GroupBox92.Controls.Add(Me.chkDelMethod3)
        Me.GroupBox92.Controls.Add(Me.chkDelMethod2)
        Me.GroupBox92.Controls.Add(Me.chkDelMethod1)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod6)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod1)
        Me.GroupBox92.Controls.Add(Me.Label255)
        Me.GroupBox92.Controls.Add(Me.Label256)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod5)
        Me.GroupBox92.Controls.Add(Me.Label257)
        Me.GroupBox92.Controls.Add(Me.Label258)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod2)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod4)
        Me.GroupBox92.Controls.Add(Me.Label259)
        Me.GroupBox92.Controls.Add(Me.Label260)
        Me.GroupBox92.Controls.Add(Me.txtDelMethod3)
        Me.GroupBox92.Location = New System.Drawing.Point(8, 266)
        Me.GroupBox92.Name = "GroupBox92"
        Me.GroupBox92.Size = New System.Drawing.Size(853, 80)
        Me.GroupBox92.TabIndex = 3
        Me.GroupBox92.TabStop = False
        Me.GroupBox92.Text = "Delivery Method Field Names:"
        '
        'chkDelMethod6
        '
        Me.chkDelMethod6.AutoSize = True
        Me.chkDelMethod6.Enabled = False
        Me.chkDelMethod6.Location = New System.Drawing.Point(746, 52)
        Me.chkDelMethod6.Name = "chkDelMethod6"
        Me.chkDelMethod6.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod6.TabIndex = 11
        Me.chkDelMethod6.Text = "Mandatory"
        Me.chkDelMethod6.UseVisualStyleBackColor = True
        '
        'chkDelMethod5
        '
        Me.chkDelMethod5.AutoSize = True
        Me.chkDelMethod5.Enabled = False
        Me.chkDelMethod5.Location = New System.Drawing.Point(746, 26)
        Me.chkDelMethod5.Name = "chkDelMethod5"
        Me.chkDelMethod5.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod5.TabIndex = 9
        Me.chkDelMethod5.Text = "Mandatory"
        Me.chkDelMethod5.UseVisualStyleBackColor = True
        '
        'chkDelMethod4
        '
        Me.chkDelMethod4.AutoSize = True
        Me.chkDelMethod4.Enabled = False
        Me.chkDelMethod4.Location = New System.Drawing.Point(460, 49)
        Me.chkDelMethod4.Name = "chkDelMethod4"
        Me.chkDelMethod4.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod4.TabIndex = 7
        Me.chkDelMethod4.Text = "Mandatory"
        Me.chkDelMethod4.UseVisualStyleBackColor = True
        '
        'chkDelMethod3
        '
        Me.chkDelMethod3.AutoSize = True
        Me.chkDelMethod3.Enabled = False
        Me.chkDelMethod3.Location = New System.Drawing.Point(460, 23)
        Me.chkDelMethod3.Name = "chkDelMethod3"
        Me.chkDelMethod3.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod3.TabIndex = 5
        Me.chkDelMethod3.Text = "Mandatory"
        Me.chkDelMethod3.UseVisualStyleBackColor = True
        '
        'chkDelMethod2
        '
        Me.chkDelMethod2.AutoSize = True
        Me.chkDelMethod2.Enabled = False
        Me.chkDelMethod2.Location = New System.Drawing.Point(167, 49)
        Me.chkDelMethod2.Name = "chkDelMethod2"
        Me.chkDelMethod2.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod2.TabIndex = 3
        Me.chkDelMethod2.Text = "Mandatory"
        Me.chkDelMethod2.UseVisualStyleBackColor = True
        '
        'chkDelMethod1
        '
        Me.chkDelMethod1.AutoSize = True
        Me.chkDelMethod1.Enabled = False
        Me.chkDelMethod1.Location = New System.Drawing.Point(167, 23)
        Me.chkDelMethod1.Name = "chkDelMethod1"
        Me.chkDelMethod1.Size = New System.Drawing.Size(82, 17)
        Me.chkDelMethod1.TabIndex = 1
        Me.chkDelMethod1.Text = "Mandatory"
        Me.chkDelMethod1.UseVisualStyleBackColor = True
        '
        'txtDelMethod6
        '
        Me.txtDelMethod6.Location = New System.Drawing.Point(640, 50)
        Me.txtDelMethod6.MaxLength = 20
        Me.txtDelMethod6.Name = "txtDelMethod6"
        Me.txtDelMethod6.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod6.TabIndex = 10
        '
        'txtDelMethod1
        '
        Me.txtDelMethod1.Location = New System.Drawing.Point(61, 21)
        Me.txtDelMethod1.MaxLength = 20
        Me.txtDelMethod1.Name = "txtDelMethod1"
        Me.txtDelMethod1.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod1.TabIndex = 0
        '
        'Label255
        '
        Me.Label255.AutoSize = True
        Me.Label255.Location = New System.Drawing.Point(589, 53)
        Me.Label255.Name = "Label255"
        Me.Label255.Size = New System.Drawing.Size(44, 13)
        Me.Label255.TabIndex = 17
        Me.Label255.Text = "Field 6:"
        '
        'Label256
        '
        Me.Label256.AutoSize = True
        Me.Label256.Location = New System.Drawing.Point(10, 24)
        Me.Label256.Name = "Label256"
        Me.Label256.Size = New System.Drawing.Size(44, 13)
        Me.Label256.TabIndex = 12
        Me.Label256.Text = "Field 1:"
        '
        'txtDelMethod5
        '
        Me.txtDelMethod5.Location = New System.Drawing.Point(640, 24)
        Me.txtDelMethod5.MaxLength = 20
        Me.txtDelMethod5.Name = "txtDelMethod5"
        Me.txtDelMethod5.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod5.TabIndex = 8
        '
        'Label257
        '
        Me.Label257.AutoSize = True
        Me.Label257.Location = New System.Drawing.Point(10, 50)
        Me.Label257.Name = "Label257"
        Me.Label257.Size = New System.Drawing.Size(44, 13)
        Me.Label257.TabIndex = 13
        Me.Label257.Text = "Field 2:"
        '
        'Label258
        '
        Me.Label258.AutoSize = True
        Me.Label258.Location = New System.Drawing.Point(589, 27)
        Me.Label258.Name = "Label258"
        Me.Label258.Size = New System.Drawing.Size(44, 13)
        Me.Label258.TabIndex = 16
        Me.Label258.Text = "Field 5:"
        '
        'txtDelMethod2
        '
        Me.txtDelMethod2.Location = New System.Drawing.Point(61, 47)
        Me.txtDelMethod2.MaxLength = 20
        Me.txtDelMethod2.Name = "txtDelMethod2"
        Me.txtDelMethod2.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod2.TabIndex = 2
        '
        'txtDelMethod4
        '
        Me.txtDelMethod4.Location = New System.Drawing.Point(354, 47)
        Me.txtDelMethod4.MaxLength = 20
        Me.txtDelMethod4.Name = "txtDelMethod4"
        Me.txtDelMethod4.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod4.TabIndex = 6
        '
        'Label259
        '
        Me.Label259.AutoSize = True
        Me.Label259.Location = New System.Drawing.Point(303, 24)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(44, 13)
        Me.Label259.TabIndex = 14
        Me.Label259.Text = "Field 3:"
        '
        'Label260
        '
        Me.Label260.AutoSize = True
        Me.Label260.Location = New System.Drawing.Point(303, 50)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(44, 13)
        Me.Label260.TabIndex = 15
        Me.Label260.Text = "Field 4:"
        '
        'txtDelMethod3
        '
        Me.txtDelMethod3.Location = New System.Drawing.Point(354, 21)
        Me.txtDelMethod3.MaxLength = 20
        Me.txtDelMethod3.Name = "txtDelMethod3"
        Me.txtDelMethod3.Size = New System.Drawing.Size(100, 22)
        Me.txtDelMethod3.TabIndex = 4
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.chkDelDriver6)
        Me.GroupBox35.Controls.Add(Me.chkDelDriver5)
        Me.GroupBox35.Controls.Add(Me.chkDelDriver4)
        Me.GroupBox35.Controls.Add(Me.chkDelDriver3)
        Me.GroupBox35.Controls.Add(Me.chkDelDriver2)
        Me.GroupBox35.Controls.Add(Me.chkDelDriver1)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver6)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver1)
        Me.GroupBox35.Controls.Add(Me.Label208)
        Me.GroupBox35.Controls.Add(Me.Label209)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver5)
        Me.GroupBox35.Controls.Add(Me.Label210)
        Me.GroupBox35.Controls.Add(Me.Label211)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver2)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver4)
        Me.GroupBox35.Controls.Add(Me.Label212)
        Me.GroupBox35.Controls.Add(Me.Label213)
        Me.GroupBox35.Controls.Add(Me.txtDelDriver3)
        Me.GroupBox35.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(853, 80)
        Me.GroupBox35.TabIndex = 0
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Delivery Driver Field Names:"
        '
        'chkDelDriver6
        '
        Me.chkDelDriver6.AutoSize = True
        Me.chkDelDriver6.Enabled = False
        Me.chkDelDriver6.Location = New System.Drawing.Point(746, 47)
        Me.chkDelDriver6.Name = "chkDelDriver6"
        Me.chkDelDriver6.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver6.TabIndex = 11
        Me.chkDelDriver6.Text = "Mandatory"
        Me.chkDelDriver6.UseVisualStyleBackColor = True
        '
        'chkDelDriver5
        '
        Me.chkDelDriver5.AutoSize = True
        Me.chkDelDriver5.Enabled = False
        Me.chkDelDriver5.Location = New System.Drawing.Point(746, 21)
        Me.chkDelDriver5.Name = "chkDelDriver5"
        Me.chkDelDriver5.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver5.TabIndex = 9
        Me.chkDelDriver5.Text = "Mandatory"
        Me.chkDelDriver5.UseVisualStyleBackColor = True
        '
        'chkDelDriver4
        '
        Me.chkDelDriver4.AutoSize = True
        Me.chkDelDriver4.Enabled = False
        Me.chkDelDriver4.Location = New System.Drawing.Point(460, 47)
        Me.chkDelDriver4.Name = "chkDelDriver4"
        Me.chkDelDriver4.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver4.TabIndex = 7
        Me.chkDelDriver4.Text = "Mandatory"
        Me.chkDelDriver4.UseVisualStyleBackColor = True
        '
        'chkDelDriver3
        '
        Me.chkDelDriver3.AutoSize = True
        Me.chkDelDriver3.Enabled = False
        Me.chkDelDriver3.Location = New System.Drawing.Point(460, 21)
        Me.chkDelDriver3.Name = "chkDelDriver3"
        Me.chkDelDriver3.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver3.TabIndex = 5
        Me.chkDelDriver3.Text = "Mandatory"
        Me.chkDelDriver3.UseVisualStyleBackColor = True
        '
        'chkDelDriver2
        '
        Me.chkDelDriver2.AutoSize = True
        Me.chkDelDriver2.Enabled = False
        Me.chkDelDriver2.Location = New System.Drawing.Point(167, 47)
        Me.chkDelDriver2.Name = "chkDelDriver2"
        Me.chkDelDriver2.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver2.TabIndex = 3
        Me.chkDelDriver2.Text = "Mandatory"
        Me.chkDelDriver2.UseVisualStyleBackColor = True
        '
        'chkDelDriver1
        '
        Me.chkDelDriver1.AutoSize = True
        Me.chkDelDriver1.Enabled = False
        Me.chkDelDriver1.Location = New System.Drawing.Point(167, 21)
        Me.chkDelDriver1.Name = "chkDelDriver1"
        Me.chkDelDriver1.Size = New System.Drawing.Size(82, 17)
        Me.chkDelDriver1.TabIndex = 1
        Me.chkDelDriver1.Text = "Mandatory"
        Me.chkDelDriver1.UseVisualStyleBackColor = True
        '
        'txtDelDriver6
        '
        Me.txtDelDriver6.Location = New System.Drawing.Point(640, 45)
        Me.txtDelDriver6.MaxLength = 20
        Me.txtDelDriver6.Name = "txtDelDriver6"
        Me.txtDelDriver6.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver6.TabIndex = 10
        '
        'txtDelDriver1
        '
        Me.txtDelDriver1.Location = New System.Drawing.Point(61, 19)
        Me.txtDelDriver1.MaxLength = 20
        Me.txtDelDriver1.Name = "txtDelDriver1"
        Me.txtDelDriver1.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver1.TabIndex = 0
        '
        'Label208
        '
        Me.Label208.AutoSize = True
        Me.Label208.Location = New System.Drawing.Point(589, 48)
        Me.Label208.Name = "Label208"
        Me.Label208.Size = New System.Drawing.Size(44, 13)
        Me.Label208.TabIndex = 17
        Me.Label208.Text = "Field 6:"
        '
        'Label209
        '
        Me.Label209.AutoSize = True
        Me.Label209.Location = New System.Drawing.Point(10, 22)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(44, 13)
        Me.Label209.TabIndex = 12
        Me.Label209.Text = "Field 1:"
        '
        'txtDelDriver5
        '
        Me.txtDelDriver5.Location = New System.Drawing.Point(640, 19)
        Me.txtDelDriver5.MaxLength = 20
        Me.txtDelDriver5.Name = "txtDelDriver5"
        Me.txtDelDriver5.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver5.TabIndex = 8
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(10, 48)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(44, 13)
        Me.Label210.TabIndex = 13
        Me.Label210.Text = "Field 2:"
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(589, 22)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(44, 13)
        Me.Label211.TabIndex = 16
        Me.Label211.Text = "Field 5:"
        '
        'txtDelDriver2
        '
        Me.txtDelDriver2.Location = New System.Drawing.Point(61, 45)
        Me.txtDelDriver2.MaxLength = 20
        Me.txtDelDriver2.Name = "txtDelDriver2"
        Me.txtDelDriver2.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver2.TabIndex = 2
        '
        'txtDelDriver4
        '
        Me.txtDelDriver4.Location = New System.Drawing.Point(354, 45)
        Me.txtDelDriver4.MaxLength = 20
        Me.txtDelDriver4.Name = "txtDelDriver4"
        Me.txtDelDriver4.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver4.TabIndex = 6
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(303, 22)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(44, 13)
        Me.Label212.TabIndex = 14
        Me.Label212.Text = "Field 3:"
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(303, 48)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(44, 13)
        Me.Label213.TabIndex = 15
        Me.Label213.Text = "Field 4:"
        '
        'txtDelDriver3
        '
        Me.txtDelDriver3.Location = New System.Drawing.Point(354, 19)
        Me.txtDelDriver3.MaxLength = 20
        Me.txtDelDriver3.Name = "txtDelDriver3"
        Me.txtDelDriver3.Size = New System.Drawing.Size(100, 22)
        Me.txtDelDriver3.TabIndex = 4
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle6)
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle5)
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle4)
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle3)
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle2)
        Me.GroupBox34.Controls.Add(Me.chkDelVehicle1)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle6)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle1)
        Me.GroupBox34.Controls.Add(Me.Label196)
        Me.GroupBox34.Controls.Add(Me.Label197)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle5)
        Me.GroupBox34.Controls.Add(Me.Label198)
        Me.GroupBox34.Controls.Add(Me.Label199)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle2)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle4)
        Me.GroupBox34.Controls.Add(Me.Label200)
        Me.GroupBox34.Controls.Add(Me.Label201)
        Me.GroupBox34.Controls.Add(Me.txtDelVehicle3)
        Me.GroupBox34.Location = New System.Drawing.Point(8, 94)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(853, 80)
        Me.GroupBox34.TabIndex = 1
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Delivery Vehicle Field Names:"
        '
        'chkDelVehicle6
        '
        Me.chkDelVehicle6.AutoSize = True
        Me.chkDelVehicle6.Enabled = False
        Me.chkDelVehicle6.Location = New System.Drawing.Point(746, 47)
        Me.chkDelVehicle6.Name = "chkDelVehicle6"
        Me.chkDelVehicle6.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle6.TabIndex = 11
        Me.chkDelVehicle6.Text = "Mandatory"
        Me.chkDelVehicle6.UseVisualStyleBackColor = True
        '
        'chkDelVehicle5
        '
        Me.chkDelVehicle5.AutoSize = True
        Me.chkDelVehicle5.Enabled = False
        Me.chkDelVehicle5.Location = New System.Drawing.Point(746, 21)
        Me.chkDelVehicle5.Name = "chkDelVehicle5"
        Me.chkDelVehicle5.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle5.TabIndex = 9
        Me.chkDelVehicle5.Text = "Mandatory"
        Me.chkDelVehicle5.UseVisualStyleBackColor = True
        '
        'chkDelVehicle4
        '
        Me.chkDelVehicle4.AutoSize = True
        Me.chkDelVehicle4.Enabled = False
        Me.chkDelVehicle4.Location = New System.Drawing.Point(460, 47)
        Me.chkDelVehicle4.Name = "chkDelVehicle4"
        Me.chkDelVehicle4.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle4.TabIndex = 7
        Me.chkDelVehicle4.Text = "Mandatory"
        Me.chkDelVehicle4.UseVisualStyleBackColor = True
        '
        'chkDelVehicle3
        '
        Me.chkDelVehicle3.AutoSize = True
        Me.chkDelVehicle3.Enabled = False
        Me.chkDelVehicle3.Location = New System.Drawing.Point(460, 21)
        Me.chkDelVehicle3.Name = "chkDelVehicle3"
        Me.chkDelVehicle3.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle3.TabIndex = 5
        Me.chkDelVehicle3.Text = "Mandatory"
        Me.chkDelVehicle3.UseVisualStyleBackColor = True
        '
        'chkDelVehicle2
        '
        Me.chkDelVehicle2.AutoSize = True
        Me.chkDelVehicle2.Enabled = False
        Me.chkDelVehicle2.Location = New System.Drawing.Point(167, 47)
        Me.chkDelVehicle2.Name = "chkDelVehicle2"
        Me.chkDelVehicle2.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle2.TabIndex = 3
        Me.chkDelVehicle2.Text = "Mandatory"
        Me.chkDelVehicle2.UseVisualStyleBackColor = True
        '
        'chkDelVehicle1
        '
        Me.chkDelVehicle1.AutoSize = True
        Me.chkDelVehicle1.Enabled = False
        Me.chkDelVehicle1.Location = New System.Drawing.Point(167, 21)
        Me.chkDelVehicle1.Name = "chkDelVehicle1"
        Me.chkDelVehicle1.Size = New System.Drawing.Size(82, 17)
        Me.chkDelVehicle1.TabIndex = 1
        Me.chkDelVehicle1.Text = "Mandatory"
        Me.chkDelVehicle1.UseVisualStyleBackColor = True
        '
        'txtDelVehicle6
        '
        Me.txtDelVehicle6.Location = New System.Drawing.Point(640, 45)
        Me.txtDelVehicle6.MaxLength = 20
        Me.txtDelVehicle6.Name = "txtDelVehicle6"
        Me.txtDelVehicle6.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle6.TabIndex = 10
        '
        'txtDelVehicle1
        '
        Me.txtDelVehicle1.Location = New System.Drawing.Point(61, 19)
        Me.txtDelVehicle1.MaxLength = 20
        Me.txtDelVehicle1.Name = "txtDelVehicle1"
        Me.txtDelVehicle1.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle1.TabIndex = 0
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(589, 48)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(44, 13)
        Me.Label196.TabIndex = 17
        Me.Label196.Text = "Field 6:"
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(10, 22)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(44, 13)
        Me.Label197.TabIndex = 12
        Me.Label197.Text = "Field 1:"
        '
        'txtDelVehicle5
        '
        Me.txtDelVehicle5.Location = New System.Drawing.Point(640, 19)
        Me.txtDelVehicle5.MaxLength = 20
        Me.txtDelVehicle5.Name = "txtDelVehicle5"
        Me.txtDelVehicle5.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle5.TabIndex = 8
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(10, 48)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(44, 13)
        Me.Label198.TabIndex = 13
        Me.Label198.Text = "Field 2:"
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(589, 22)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(44, 13)
        Me.Label199.TabIndex = 16
        Me.Label199.Text = "Field 5:"
        '
        'txtDelVehicle2
        '
        Me.txtDelVehicle2.Location = New System.Drawing.Point(61, 45)
        Me.txtDelVehicle2.MaxLength = 20
        Me.txtDelVehicle2.Name = "txtDelVehicle2"
        Me.txtDelVehicle2.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle2.TabIndex = 2
        '
        'txtDelVehicle4
        '
        Me.txtDelVehicle4.Location = New System.Drawing.Point(354, 45)
        Me.txtDelVehicle4.MaxLength = 20
        Me.txtDelVehicle4.Name = "txtDelVehicle4"
        Me.txtDelVehicle4.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle4.TabIndex = 6
        '
        'Label200
        '
        Me.Label200.AutoSize = True
        Me.Label200.Location = New System.Drawing.Point(303, 22)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(44, 13)
        Me.Label200.TabIndex = 14
        Me.Label200.Text = "Field 3:"
        '
        'Label201
        '
        Me.Label201.AutoSize = True
        Me.Label201.Location = New System.Drawing.Point(303, 48)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(44, 13)
        Me.Label201.TabIndex = 15
        Me.Label201.Text = "Field 4:"
        '
        'txtDelVehicle3
        '
        Me.txtDelVehicle3.Location = New System.Drawing.Point(354, 19)
        Me.txtDelVehicle3.MaxLength = 20
        Me.txtDelVehicle3.Name = "txtDelVehicle3"
        Me.txtDelVehicle3.Size = New System.Drawing.Size(100, 22)
        Me.txtDelVehicle3.TabIndex = 4
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.chkDelRoute6)
        Me.GroupBox33.Controls.Add(Me.chkDelRoute5)
        Me.GroupBox33.Controls.Add(Me.chkDelRoute4)
        Me.GroupBox33.Controls.Add(Me.chkDelRoute3)
        Me.GroupBox33.Controls.Add(Me.chkDelRoute2)
        Me.GroupBox33.Controls.Add(Me.chkDelRoute1)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute6)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute1)
        Me.GroupBox33.Controls.Add(Me.Label202)
        Me.GroupBox33.Controls.Add(Me.Label203)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute5)
        Me.GroupBox33.Controls.Add(Me.Label204)
        Me.GroupBox33.Controls.Add(Me.Label205)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute2)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute4)
        Me.GroupBox33.Controls.Add(Me.Label206)
        Me.GroupBox33.Controls.Add(Me.Label207)
        Me.GroupBox33.Controls.Add(Me.txtDelRoute3)
        Me.GroupBox33.Location = New System.Drawing.Point(8, 180)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(853, 80)
        Me.GroupBox33.TabIndex = 2
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Delivery Route Field Names:"
        '
        'chkDelRoute6
        '
        Me.chkDelRoute6.AutoSize = True
        Me.chkDelRoute6.Enabled = False
        Me.chkDelRoute6.Location = New System.Drawing.Point(746, 52)
        Me.chkDelRoute6.Name = "chkDelRoute6"
        Me.chkDelRoute6.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute6.TabIndex = 11
        Me.chkDelRoute6.Text = "Mandatory"
        Me.chkDelRoute6.UseVisualStyleBackColor = True
        '
        'chkDelRoute5
        '
        Me.chkDelRoute5.AutoSize = True
        Me.chkDelRoute5.Enabled = False
        Me.chkDelRoute5.Location = New System.Drawing.Point(746, 26)
        Me.chkDelRoute5.Name = "chkDelRoute5"
        Me.chkDelRoute5.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute5.TabIndex = 9
        Me.chkDelRoute5.Text = "Mandatory"
        Me.chkDelRoute5.UseVisualStyleBackColor = True
        '
        'chkDelRoute4
        '
        Me.chkDelRoute4.AutoSize = True
        Me.chkDelRoute4.Enabled = False
        Me.chkDelRoute4.Location = New System.Drawing.Point(460, 49)
        Me.chkDelRoute4.Name = "chkDelRoute4"
        Me.chkDelRoute4.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute4.TabIndex = 7
        Me.chkDelRoute4.Text = "Mandatory"
        Me.chkDelRoute4.UseVisualStyleBackColor = True
        '
        'chkDelRoute3
        '
        Me.chkDelRoute3.AutoSize = True
        Me.chkDelRoute3.Enabled = False
        Me.chkDelRoute3.Location = New System.Drawing.Point(460, 23)
        Me.chkDelRoute3.Name = "chkDelRoute3"
        Me.chkDelRoute3.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute3.TabIndex = 5
        Me.chkDelRoute3.Text = "Mandatory"
        Me.chkDelRoute3.UseVisualStyleBackColor = True
        '
        'chkDelRoute2
        '
        Me.chkDelRoute2.AutoSize = True
        Me.chkDelRoute2.Enabled = False
        Me.chkDelRoute2.Location = New System.Drawing.Point(167, 49)
        Me.chkDelRoute2.Name = "chkDelRoute2"
        Me.chkDelRoute2.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute2.TabIndex = 3
        Me.chkDelRoute2.Text = "Mandatory"
        Me.chkDelRoute2.UseVisualStyleBackColor = True
        '
        'chkDelRoute1
        '
        Me.chkDelRoute1.AutoSize = True
        Me.chkDelRoute1.Enabled = False
        Me.chkDelRoute1.Location = New System.Drawing.Point(167, 23)
        Me.chkDelRoute1.Name = "chkDelRoute1"
        Me.chkDelRoute1.Size = New System.Drawing.Size(82, 17)
        Me.chkDelRoute1.TabIndex = 1
        Me.chkDelRoute1.Text = "Mandatory"
        Me.chkDelRoute1.UseVisualStyleBackColor = True
        '
        'txtDelRoute6
        '
        Me.txtDelRoute6.Location = New System.Drawing.Point(640, 50)
        Me.txtDelRoute6.MaxLength = 20
        Me.txtDelRoute6.Name = "txtDelRoute6"
        Me.txtDelRoute6.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute6.TabIndex = 10
        '
        'txtDelRoute1
        '
        Me.txtDelRoute1.Location = New System.Drawing.Point(61, 21)
        Me.txtDelRoute1.MaxLength = 20
        Me.txtDelRoute1.Name = "txtDelRoute1"
        Me.txtDelRoute1.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute1.TabIndex = 0
        '
        'Label202
        '
        Me.Label202.AutoSize = True
        Me.Label202.Location = New System.Drawing.Point(589, 53)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(44, 13)
        Me.Label202.TabIndex = 17
        Me.Label202.Text = "Field 6:"
        '
        'Label203
        '
        Me.Label203.AutoSize = True
        Me.Label203.Location = New System.Drawing.Point(10, 24)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(44, 13)
        Me.Label203.TabIndex = 12
        Me.Label203.Text = "Field 1:"
        '
        'txtDelRoute5
        '
        Me.txtDelRoute5.Location = New System.Drawing.Point(640, 24)
        Me.txtDelRoute5.MaxLength = 20
        Me.txtDelRoute5.Name = "txtDelRoute5"
        Me.txtDelRoute5.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute5.TabIndex = 8
        '
        'Label204
        '
        Me.Label204.AutoSize = True
        Me.Label204.Location = New System.Drawing.Point(10, 50)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(44, 13)
        Me.Label204.TabIndex = 13
        Me.Label204.Text = "Field 2:"
        '
        'Label205
        '
        Me.Label205.AutoSize = True
        Me.Label205.Location = New System.Drawing.Point(589, 27)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(44, 13)
        Me.Label205.TabIndex = 16
        Me.Label205.Text = "Field 5:"
        '
        'txtDelRoute2
        '
        Me.txtDelRoute2.Location = New System.Drawing.Point(61, 47)
        Me.txtDelRoute2.MaxLength = 20
        Me.txtDelRoute2.Name = "txtDelRoute2"
        Me.txtDelRoute2.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute2.TabIndex = 2
        '
        'txtDelRoute4
        '
        Me.txtDelRoute4.Location = New System.Drawing.Point(354, 47)
        Me.txtDelRoute4.MaxLength = 20
        Me.txtDelRoute4.Name = "txtDelRoute4"
        Me.txtDelRoute4.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute4.TabIndex = 6
        '
        'Label206
        '
        Me.Label206.AutoSize = True
        Me.Label206.Location = New System.Drawing.Point(303, 24)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(44, 13)
        Me.Label206.TabIndex = 14
        Me.Label206.Text = "Field 3:"
        '
        'Label207
        '
        Me.Label207.AutoSize = True
        Me.Label207.Location = New System.Drawing.Point(303, 50)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(44, 13)
        Me.Label207.TabIndex = 15
        Me.Label207.Text = "Field 4:"
        '
        'txtDelRoute3
        '
        Me.txtDelRoute3.Location = New System.Drawing.Point(354, 21)
        Me.txtDelRoute3.MaxLength = 20
        Me.txtDelRoute3.Name = "txtDelRoute3"
        Me.txtDelRoute3.Size = New System.Drawing.Size(100, 22)
        Me.txtDelRoute3.TabIndex = 4
        '
        'tpgAirtime
        '
        Me.tpgAirtime.Controls.Add(Me.gbxAirSettings)
        Me.tpgAirtime.Controls.Add(Me.chkAirtimeDisable)
        Me.tpgAirtime.Location = New System.Drawing.Point(4, 40)
        Me.tpgAirtime.Name = "tpgAirtime"
        Me.tpgAirtime.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAirtime.Size = New System.Drawing.Size(912, 590)
        Me.tpgAirtime.TabIndex = 21
        Me.tpgAirtime.Text = "#Air#"
        Me.tpgAirtime.UseVisualStyleBackColor = True
        '
        'gbxAirSettings
        '
        Me.gbxAirSettings.Controls.Add(Me.Label135)
        Me.gbxAirSettings.Controls.Add(Me.chkVoucherAllowCrediting)
        Me.gbxAirSettings.Controls.Add(Me.txtAirKey)
        Me.gbxAirSettings.Controls.Add(Me.lblAirKey)
        Me.gbxAirSettings.Controls.Add(Me.txtAirPassword)
        Me.gbxAirSettings.Controls.Add(Me.lblAirPassword)
        Me.gbxAirSettings.Controls.Add(Me.txtAirUsername)
        Me.gbxAirSettings.Controls.Add(Me.txtAirAccNo)
        Me.gbxAirSettings.Controls.Add(Me.lblAirUsername)
        Me.gbxAirSettings.Controls.Add(Me.lblAirAccNo)
        Me.gbxAirSettings.Controls.Add(Me.cboAirProviders)
        Me.gbxAirSettings.Controls.Add(Me.lblAirProvider)
        Me.gbxAirSettings.Controls.Add(Me.txtAirURL)
        Me.gbxAirSettings.Controls.Add(Me.lblAirURL)
        Me.gbxAirSettings.Location = New System.Drawing.Point(18, 31)
        Me.gbxAirSettings.Name = "gbxAirSettings"
        Me.gbxAirSettings.Size = New System.Drawing.Size(585, 249)
        Me.gbxAirSettings.TabIndex = 11
        Me.gbxAirSettings.TabStop = False
        Me.gbxAirSettings.Text = "Settings"
        '
        'Label135
        '
        Me.Label135.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label135.Location = New System.Drawing.Point(144, 210)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(221, 32)
        Me.Label135.TabIndex = 48
        Me.Label135.Text = "This will allow you to create credit notes if the document has #Air#s assigned"
        '
        'chkVoucherAllowCrediting
        '
        Me.chkVoucherAllowCrediting.AutoSize = True
        Me.chkVoucherAllowCrediting.Location = New System.Drawing.Point(120, 190)
        Me.chkVoucherAllowCrediting.Name = "chkVoucherAllowCrediting"
        Me.chkVoucherAllowCrediting.Size = New System.Drawing.Size(243, 17)
        Me.chkVoucherAllowCrediting.TabIndex = 46
        Me.chkVoucherAllowCrediting.Text = "Allow Crediting of Documents with #Air#s"
        Me.chkVoucherAllowCrediting.UseVisualStyleBackColor = True
        '
        'txtAirKey
        '
        Me.txtAirKey.Location = New System.Drawing.Point(120, 156)
        Me.txtAirKey.MaxLength = 100
        Me.txtAirKey.Name = "txtAirKey"
        Me.txtAirKey.Size = New System.Drawing.Size(289, 22)
        Me.txtAirKey.TabIndex = 44
        '
        'lblAirKey
        '
        Me.lblAirKey.AutoSize = True
        Me.lblAirKey.Location = New System.Drawing.Point(15, 159)
        Me.lblAirKey.Name = "lblAirKey"
        Me.lblAirKey.Size = New System.Drawing.Size(79, 13)
        Me.lblAirKey.TabIndex = 45
        Me.lblAirKey.Text = "Merchant Key:"
        '
        'txtAirPassword
        '
        Me.txtAirPassword.Location = New System.Drawing.Point(120, 128)
        Me.txtAirPassword.MaxLength = 100
        Me.txtAirPassword.Name = "txtAirPassword"
        Me.txtAirPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAirPassword.Size = New System.Drawing.Size(289, 22)
        Me.txtAirPassword.TabIndex = 41
        '
        'lblAirPassword
        '
        Me.lblAirPassword.AutoSize = True
        Me.lblAirPassword.Location = New System.Drawing.Point(15, 131)
        Me.lblAirPassword.Name = "lblAirPassword"
        Me.lblAirPassword.Size = New System.Drawing.Size(59, 13)
        Me.lblAirPassword.TabIndex = 42
        Me.lblAirPassword.Text = "Password:"
        '
        'txtAirUsername
        '
        Me.txtAirUsername.Location = New System.Drawing.Point(120, 100)
        Me.txtAirUsername.MaxLength = 100
        Me.txtAirUsername.Name = "txtAirUsername"
        Me.txtAirUsername.Size = New System.Drawing.Size(289, 22)
        Me.txtAirUsername.TabIndex = 3
        '
        'txtAirAccNo
        '
        Me.txtAirAccNo.Location = New System.Drawing.Point(120, 72)
        Me.txtAirAccNo.MaxLength = 50
        Me.txtAirAccNo.Name = "txtAirAccNo"
        Me.txtAirAccNo.Size = New System.Drawing.Size(289, 22)
        Me.txtAirAccNo.TabIndex = 2
        '
        'lblAirUsername
        '
        Me.lblAirUsername.AutoSize = True
        Me.lblAirUsername.Location = New System.Drawing.Point(15, 103)
        Me.lblAirUsername.Name = "lblAirUsername"
        Me.lblAirUsername.Size = New System.Drawing.Size(61, 13)
        Me.lblAirUsername.TabIndex = 8
        Me.lblAirUsername.Text = "Username:"
        '
        'lblAirAccNo
        '
        Me.lblAirAccNo.AutoSize = True
        Me.lblAirAccNo.Location = New System.Drawing.Point(15, 75)
        Me.lblAirAccNo.Name = "lblAirAccNo"
        Me.lblAirAccNo.Size = New System.Drawing.Size(96, 13)
        Me.lblAirAccNo.TabIndex = 7
        Me.lblAirAccNo.Text = "Account Number:"
        '
        'cboAirProviders
        '
        Me.cboAirProviders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAirProviders.FormattingEnabled = True
        Me.cboAirProviders.Items.AddRange(New Object() {"Nashua Mobile Live", "Nashua Mobile UAT"})
        Me.cboAirProviders.Location = New System.Drawing.Point(120, 17)
        Me.cboAirProviders.Name = "cboAirProviders"
        Me.cboAirProviders.Size = New System.Drawing.Size(289, 21)
        Me.cboAirProviders.TabIndex = 0
        '
        'lblAirProvider
        '
        Me.lblAirProvider.AutoSize = True
        Me.lblAirProvider.Location = New System.Drawing.Point(15, 20)
        Me.lblAirProvider.Name = "lblAirProvider"
        Me.lblAirProvider.Size = New System.Drawing.Size(52, 13)
        Me.lblAirProvider.TabIndex = 4
        Me.lblAirProvider.Text = "Provider:"
        '
        'txtAirURL
        '
        Me.txtAirURL.Enabled = False
        Me.txtAirURL.Location = New System.Drawing.Point(120, 44)
        Me.txtAirURL.MaxLength = 100
        Me.txtAirURL.Name = "txtAirURL"
        Me.txtAirURL.Size = New System.Drawing.Size(441, 22)
        Me.txtAirURL.TabIndex = 1
        Me.txtAirURL.Text = "https://"
        '
        'lblAirURL
        '
        Me.lblAirURL.AutoSize = True
        Me.lblAirURL.Location = New System.Drawing.Point(15, 47)
        Me.lblAirURL.Name = "lblAirURL"
        Me.lblAirURL.Size = New System.Drawing.Size(93, 13)
        Me.lblAirURL.TabIndex = 5
        Me.lblAirURL.Text = "URL / IP Address:"
        '
        'chkAirtimeDisable
        '
        Me.chkAirtimeDisable.AutoSize = True
        Me.chkAirtimeDisable.Location = New System.Drawing.Point(8, 8)
        Me.chkAirtimeDisable.Name = "chkAirtimeDisable"
        Me.chkAirtimeDisable.Size = New System.Drawing.Size(153, 17)
        Me.chkAirtimeDisable.TabIndex = 21
        Me.chkAirtimeDisable.Text = "Enable #Air# Integration"
        Me.chkAirtimeDisable.UseVisualStyleBackColor = True
        '
        'tabNamingConvention
        '
        Me.tabNamingConvention.Controls.Add(Me.tbNamingConventions)
        Me.tabNamingConvention.Location = New System.Drawing.Point(4, 40)
        Me.tabNamingConvention.Name = "tabNamingConvention"
        Me.tabNamingConvention.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNamingConvention.Size = New System.Drawing.Size(912, 590)
        Me.tabNamingConvention.TabIndex = 22
        Me.tabNamingConvention.Text = "Naming Conventions"
        Me.tabNamingConvention.UseVisualStyleBackColor = True
        '
        'tbNamingConventions
        '
        Me.tbNamingConventions.Controls.Add(Me.TabPage25)
        Me.tbNamingConventions.Controls.Add(Me.tbAcctClassNamingConventions)
        Me.tbNamingConventions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbNamingConventions.Location = New System.Drawing.Point(3, 3)
        Me.tbNamingConventions.Name = "tbNamingConventions"
        Me.tbNamingConventions.SelectedIndex = 0
        Me.tbNamingConventions.Size = New System.Drawing.Size(906, 584)
        Me.tbNamingConventions.TabIndex = 6
        '
        'TabPage25
        '
        Me.TabPage25.Controls.Add(Me.GroupBox24)
        Me.TabPage25.Location = New System.Drawing.Point(4, 22)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage25.Size = New System.Drawing.Size(898, 558)
        Me.TabPage25.TabIndex = 0
        Me.TabPage25.Text = "General Naming Conventions"
        Me.TabPage25.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Label298)
        Me.GroupBox24.Controls.Add(Me.txtNameBuyer)
        Me.GroupBox24.Controls.Add(Me.chkCityProvMandatory)
        Me.GroupBox24.Controls.Add(Me.Label297)
        Me.GroupBox24.Controls.Add(Me.txtNameCity)
        Me.GroupBox24.Controls.Add(Me.Label282)
        Me.GroupBox24.Controls.Add(Me.txtOperatingProfitLabel)
        Me.GroupBox24.Controls.Add(Me.Label285)
        Me.GroupBox24.Controls.Add(Me.txtGrossProfitLabel)
        Me.GroupBox24.Controls.Add(Me.Label286)
        Me.GroupBox24.Controls.Add(Me.txtProfitLossBeforeTaxLabel)
        Me.GroupBox24.Controls.Add(Me.Label287)
        Me.GroupBox24.Controls.Add(Me.txtProfitLossAfterTaxLabel)
        Me.GroupBox24.Controls.Add(Me.Label261)
        Me.GroupBox24.Controls.Add(Me.txtAssetLocationLabel3)
        Me.GroupBox24.Controls.Add(Me.Label262)
        Me.GroupBox24.Controls.Add(Me.txtAssetLocationLabel2)
        Me.GroupBox24.Controls.Add(Me.Label263)
        Me.GroupBox24.Controls.Add(Me.txtAssetLocationLabel1)
        Me.GroupBox24.Controls.Add(Me.txtUnitCost)
        Me.GroupBox24.Controls.Add(Me.txtBuyoutCostEdit)
        Me.GroupBox24.Controls.Add(Me.Label254)
        Me.GroupBox24.Controls.Add(Me.Label253)
        Me.GroupBox24.Controls.Add(Me.Label247)
        Me.GroupBox24.Controls.Add(Me.txtContact2)
        Me.GroupBox24.Controls.Add(Me.Label246)
        Me.GroupBox24.Controls.Add(Me.txtContact)
        Me.GroupBox24.Controls.Add(Me.chkBusinessNoMandatory)
        Me.GroupBox24.Controls.Add(Me.chkPostalMandatory)
        Me.GroupBox24.Controls.Add(Me.chkStateProvMandatory)
        Me.GroupBox24.Controls.Add(Me.Label153)
        Me.GroupBox24.Controls.Add(Me.txtNameDepMethod5)
        Me.GroupBox24.Controls.Add(Me.Label149)
        Me.GroupBox24.Controls.Add(Me.txtNameDepMethod4)
        Me.GroupBox24.Controls.Add(Me.Label150)
        Me.GroupBox24.Controls.Add(Me.txtNameDepMethod3)
        Me.GroupBox24.Controls.Add(Me.Label151)
        Me.GroupBox24.Controls.Add(Me.txtNameDepMethod2)
        Me.GroupBox24.Controls.Add(Me.Label152)
        Me.GroupBox24.Controls.Add(Me.txtNameDepMethod1)
        Me.GroupBox24.Controls.Add(Me.Label132)
        Me.GroupBox24.Controls.Add(Me.txtNameVoucher)
        Me.GroupBox24.Controls.Add(Me.Label218)
        Me.GroupBox24.Controls.Add(Me.txtNameVendInv)
        Me.GroupBox24.Controls.Add(Me.Label219)
        Me.GroupBox24.Controls.Add(Me.txtNameOpen)
        Me.GroupBox24.Controls.Add(Me.Label214)
        Me.GroupBox24.Controls.Add(Me.txtNameRecord)
        Me.GroupBox24.Controls.Add(Me.Label162)
        Me.GroupBox24.Controls.Add(Me.Label161)
        Me.GroupBox24.Controls.Add(Me.Label160)
        Me.GroupBox24.Controls.Add(Me.Label159)
        Me.GroupBox24.Controls.Add(Me.Label158)
        Me.GroupBox24.Controls.Add(Me.Label157)
        Me.GroupBox24.Controls.Add(Me.Label156)
        Me.GroupBox24.Controls.Add(Me.txtNameVendors)
        Me.GroupBox24.Controls.Add(Me.txtNameCustomers)
        Me.GroupBox24.Controls.Add(Me.txtNameCheque)
        Me.GroupBox24.Controls.Add(Me.txtNameBusiness)
        Me.GroupBox24.Controls.Add(Me.txtNamePostal)
        Me.GroupBox24.Controls.Add(Me.txtNameState)
        Me.GroupBox24.Location = New System.Drawing.Point(19, 11)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(855, 436)
        Me.GroupBox24.TabIndex = 0
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Naming Conventions"
        '
        'Label298
        '
        Me.Label298.AutoSize = True
        Me.Label298.Location = New System.Drawing.Point(12, 243)
        Me.Label298.Name = "Label298"
        Me.Label298.Size = New System.Drawing.Size(39, 13)
        Me.Label298.TabIndex = 40
        Me.Label298.Text = "Buyer:"
        '
        'txtNameBuyer
        '
        Me.txtNameBuyer.Location = New System.Drawing.Point(113, 238)
        Me.txtNameBuyer.MaxLength = 50
        Me.txtNameBuyer.Name = "txtNameBuyer"
        Me.txtNameBuyer.Size = New System.Drawing.Size(217, 22)
        Me.txtNameBuyer.TabIndex = 12
        '
        'chkCityProvMandatory
        '
        Me.chkCityProvMandatory.AutoSize = True
        Me.chkCityProvMandatory.Location = New System.Drawing.Point(248, 53)
        Me.chkCityProvMandatory.Name = "chkCityProvMandatory"
        Me.chkCityProvMandatory.Size = New System.Drawing.Size(82, 17)
        Me.chkCityProvMandatory.TabIndex = 3
        Me.chkCityProvMandatory.Text = "Mandatory"
        Me.chkCityProvMandatory.UseVisualStyleBackColor = True
        '
        'Label297
        '
        Me.Label297.AutoSize = True
        Me.Label297.Location = New System.Drawing.Point(12, 54)
        Me.Label297.Name = "Label297"
        Me.Label297.Size = New System.Drawing.Size(29, 13)
        Me.Label297.TabIndex = 33
        Me.Label297.Text = "City:"
        '
        'txtNameCity
        '
        Me.txtNameCity.Location = New System.Drawing.Point(113, 49)
        Me.txtNameCity.MaxLength = 22
        Me.txtNameCity.Name = "txtNameCity"
        Me.txtNameCity.Size = New System.Drawing.Size(129, 22)
        Me.txtNameCity.TabIndex = 2
        '
        'Label282
        '
        Me.Label282.AutoSize = True
        Me.Label282.Location = New System.Drawing.Point(441, 351)
        Me.Label282.Name = "Label282"
        Me.Label282.Size = New System.Drawing.Size(145, 13)
        Me.Label282.TabIndex = 59
        Me.Label282.Text = "Rpt Operating Profit Label:"
        '
        'txtOperatingProfitLabel
        '
        Me.txtOperatingProfitLabel.Location = New System.Drawing.Point(617, 346)
        Me.txtOperatingProfitLabel.MaxLength = 22
        Me.txtOperatingProfitLabel.Name = "txtOperatingProfitLabel"
        Me.txtOperatingProfitLabel.Size = New System.Drawing.Size(217, 22)
        Me.txtOperatingProfitLabel.TabIndex = 31
        '
        'Label285
        '
        Me.Label285.AutoSize = True
        Me.Label285.Location = New System.Drawing.Point(441, 324)
        Me.Label285.Name = "Label285"
        Me.Label285.Size = New System.Drawing.Size(121, 13)
        Me.Label285.TabIndex = 58
        Me.Label285.Text = "Rpt Gross Profit Label:"
        '
        'txtGrossProfitLabel
        '
        Me.txtGrossProfitLabel.Location = New System.Drawing.Point(617, 319)
        Me.txtGrossProfitLabel.MaxLength = 22
        Me.txtGrossProfitLabel.Name = "txtGrossProfitLabel"
        Me.txtGrossProfitLabel.Size = New System.Drawing.Size(217, 22)
        Me.txtGrossProfitLabel.TabIndex = 30
        '
        'Label286
        '
        Me.Label286.AutoSize = True
        Me.Label286.Location = New System.Drawing.Point(441, 297)
        Me.Label286.Name = "Label286"
        Me.Label286.Size = New System.Drawing.Size(170, 13)
        Me.Label286.TabIndex = 57
        Me.Label286.Text = "Rpt Profit/Loss Before Tax Label:"
        '
        'txtProfitLossBeforeTaxLabel
        '
        Me.txtProfitLossBeforeTaxLabel.Location = New System.Drawing.Point(617, 292)
        Me.txtProfitLossBeforeTaxLabel.MaxLength = 22
        Me.txtProfitLossBeforeTaxLabel.Name = "txtProfitLossBeforeTaxLabel"
        Me.txtProfitLossBeforeTaxLabel.Size = New System.Drawing.Size(217, 22)
        Me.txtProfitLossBeforeTaxLabel.TabIndex = 29
        '
        'Label287
        '
        Me.Label287.AutoSize = True
        Me.Label287.Location = New System.Drawing.Point(441, 270)
        Me.Label287.Name = "Label287"
        Me.Label287.Size = New System.Drawing.Size(161, 13)
        Me.Label287.TabIndex = 56
        Me.Label287.Text = "Rpt Profit/Loss After Tax Label:"
        '
        'txtProfitLossAfterTaxLabel
        '
        Me.txtProfitLossAfterTaxLabel.Location = New System.Drawing.Point(617, 265)
        Me.txtProfitLossAfterTaxLabel.MaxLength = 22
        Me.txtProfitLossAfterTaxLabel.Name = "txtProfitLossAfterTaxLabel"
        Me.txtProfitLossAfterTaxLabel.Size = New System.Drawing.Size(217, 22)
        Me.txtProfitLossAfterTaxLabel.TabIndex = 28
        '
        'Label261
        '
        Me.Label261.AutoSize = True
        Me.Label261.Location = New System.Drawing.Point(441, 243)
        Me.Label261.Name = "Label261"
        Me.Label261.Size = New System.Drawing.Size(120, 13)
        Me.Label261.TabIndex = 55
        Me.Label261.Text = "Asset Location Label3:"
        '
        'txtAssetLocationLabel3
        '
        Me.txtAssetLocationLabel3.Location = New System.Drawing.Point(617, 238)
        Me.txtAssetLocationLabel3.MaxLength = 22
        Me.txtAssetLocationLabel3.Name = "txtAssetLocationLabel3"
        Me.txtAssetLocationLabel3.Size = New System.Drawing.Size(217, 22)
        Me.txtAssetLocationLabel3.TabIndex = 27
        '
        'Label262
        '
        Me.Label262.AutoSize = True
        Me.Label262.Location = New System.Drawing.Point(441, 216)
        Me.Label262.Name = "Label262"
        Me.Label262.Size = New System.Drawing.Size(120, 13)
        Me.Label262.TabIndex = 54
        Me.Label262.Text = "Asset Location Label2:"
        '
        'txtAssetLocationLabel2
        '
        Me.txtAssetLocationLabel2.Location = New System.Drawing.Point(617, 211)
        Me.txtAssetLocationLabel2.MaxLength = 22
        Me.txtAssetLocationLabel2.Name = "txtAssetLocationLabel2"
        Me.txtAssetLocationLabel2.Size = New System.Drawing.Size(217, 22)
        Me.txtAssetLocationLabel2.TabIndex = 26
        '
        'Label263
        '
        Me.Label263.AutoSize = True
        Me.Label263.Location = New System.Drawing.Point(441, 189)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New System.Drawing.Size(120, 13)
        Me.Label263.TabIndex = 53
        Me.Label263.Text = "Asset Location Label1:"
    End Sub

End Class
End Namespace
