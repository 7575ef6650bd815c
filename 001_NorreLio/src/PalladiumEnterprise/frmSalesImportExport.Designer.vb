Namespace NorreLio.PalladiumEnterprise
Partial Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesImportExport))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnGetData = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLoadFile = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboType = New System.Windows.Forms.ToolStripComboBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.flxImportExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.optField14 = New System.Windows.Forms.RadioButton()
        Me.optField13 = New System.Windows.Forms.RadioButton()
        Me.optDateEntered = New System.Windows.Forms.RadioButton()
        Me.optDocDate = New System.Windows.Forms.RadioButton()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sfdExcel = New System.Windows.Forms.SaveFileDialog()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.pnlImportPrice = New System.Windows.Forms.Panel()
        Me.optWarning = New System.Windows.Forms.RadioButton()
        Me.flxImportSOCustom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.optImportPrice = New System.Windows.Forms.RadioButton()
        Me.optSystemPrice = New System.Windows.Forms.RadioButton()
        Me.ofdXML = New System.Windows.Forms.OpenFileDialog()
        Me.flxImportExportSerialLot = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxImportExportBin = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        CType(Me.flxImportExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDelete.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.pnlImportPrice.SuspendLayout()
        CType(Me.flxImportSOCustom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImportExportSerialLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImportExportBin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome, Me.btnGetData, Me.btnExport, Me.ToolStripSeparator2, Me.btnLoadFile, Me.btnImport, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.cboType})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'btnGetData
        '
        Me.btnGetData.Image = My.Resources.Resources.Transfer_Out
        Me.btnGetData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Size = New System.Drawing.Size(72, 22)
        Me.btnGetData.Text = "Get Data"
        '
        'btnExport
        '
        Me.btnExport.Image = My.Resources.Resources.Export
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(60, 22)
        Me.btnExport.Text = "Export"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnLoadFile
        '
        Me.btnLoadFile.Image = My.Resources.Resources.Transfer_In
        Me.btnLoadFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Size = New System.Drawing.Size(74, 22)
        Me.btnLoadFile.Text = "Load File"
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(63, 22)
        Me.btnImport.Text = "Import"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripLabel1.Text = "Item Type:"
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"Invoices (All)", "Invoices (Recurring)", "Invoices (Standard Template)", "Orders (Active)", "Orders (All)", "Orders (Standard Template)", "Orders (Custom Template)", "Orders (Game Template)", "Orders (Mirirex Template)", "Quotes (Active)", "Quotes (All)", "Quotes (Standard Template)"})
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(200, 25)
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 540)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(784, 22)
        Me.stsCompany.TabIndex = 3
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(633, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(136, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'flxImportExport
        '
        Me.flxImportExport.AllowDelete = True
        Me.flxImportExport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportExport.AutoClipboard = True
        Me.flxImportExport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportExport.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImportExport.ContextMenuStrip = Me.cmsDelete
        Me.flxImportExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportExport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportExport.Location = New System.Drawing.Point(0, 115)
        Me.flxImportExport.Name = "flxImportExport"
        Me.flxImportExport.Rows.Count = 1
        Me.flxImportExport.Rows.DefaultSize = 21
        Me.flxImportExport.Size = New System.Drawing.Size(784, 425)
        Me.flxImportExport.StyleInfo = resources.GetString("flxImportExport.StyleInfo")
        Me.flxImportExport.TabIndex = 2
        Me.flxImportExport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsDelete
        '
        Me.cmsDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRowToolStripMenuItem})
        Me.cmsDelete.Name = "cmsInsertDelete"
        Me.cmsDelete.Size = New System.Drawing.Size(134, 26)
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.optField14)
        Me.pnlDates.Controls.Add(Me.optField13)
        Me.pnlDates.Controls.Add(Me.optDateEntered)
        Me.pnlDates.Controls.Add(Me.optDocDate)
        Me.pnlDates.Controls.Add(Me.dtpEnd)
        Me.pnlDates.Controls.Add(Me.Label3)
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDates.Location = New System.Drawing.Point(0, 25)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(784, 58)
        Me.pnlDates.TabIndex = 0
        '
        'optField14
        '
        Me.optField14.AutoSize = True
        Me.optField14.Location = New System.Drawing.Point(389, 32)
        Me.optField14.Name = "optField14"
        Me.optField14.Size = New System.Drawing.Size(65, 17)
        Me.optField14.TabIndex = 5
        Me.optField14.Text = "Field 14"
        Me.optField14.UseVisualStyleBackColor = True
        '
        'optField13
        '
        Me.optField13.AutoSize = True
        Me.optField13.Location = New System.Drawing.Point(263, 32)
        Me.optField13.Name = "optField13"
        Me.optField13.Size = New System.Drawing.Size(62, 17)
        Me.optField13.TabIndex = 4
        Me.optField13.TabStop = True
        Me.optField13.Text = "Field13"
        Me.optField13.UseVisualStyleBackColor = True
        '
        'optDateEntered
        '
        Me.optDateEntered.AutoSize = True
        Me.optDateEntered.Location = New System.Drawing.Point(165, 32)
        Me.optDateEntered.Name = "optDateEntered"
        Me.optDateEntered.Size = New System.Drawing.Size(92, 17)
        Me.optDateEntered.TabIndex = 3
        Me.optDateEntered.TabStop = True
        Me.optDateEntered.Text = "Date Entered"
        Me.optDateEntered.UseVisualStyleBackColor = True
        '
        'optDocDate
        '
        Me.optDocDate.AutoSize = True
        Me.optDocDate.Checked = True
        Me.optDocDate.Location = New System.Drawing.Point(54, 32)
        Me.optDocDate.Name = "optDocDate"
        Me.optDocDate.Size = New System.Drawing.Size(105, 17)
        Me.optDocDate.TabIndex = 2
        Me.optDocDate.TabStop = True
        Me.optDocDate.Text = "Document Date"
        Me.optDocDate.UseVisualStyleBackColor = True
        '
        'dtpEnd
        '
        Me.dtpEnd.Location = New System.Drawing.Point(230, 6)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(135, 22)
        Me.dtpEnd.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(195, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "End:"
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(54, 6)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(135, 22)
        Me.dtpStart.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Start:"
        '
        'sfdExcel
        '
        Me.sfdExcel.DefaultExt = "xlsx"
        Me.sfdExcel.FileName = "Export.xlsx"
        Me.sfdExcel.Filter = "Excel 95-2003|*.xls|Excel 2007|*.xlsx"
        Me.sfdExcel.RestoreDirectory = True
        Me.sfdExcel.Title = "Save Excel File As..."
        '
        'ofdExcel
        '
        Me.ofdExcel.DefaultExt = "xlsx"
        Me.ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdExcel.RestoreDirectory = True
        Me.ofdExcel.Title = "Select Excel File..."
        '
        'pnlImportPrice
        '
        Me.pnlImportPrice.Controls.Add(Me.optWarning)
        Me.pnlImportPrice.Controls.Add(Me.flxImportSOCustom)
        Me.pnlImportPrice.Controls.Add(Me.optImportPrice)
        Me.pnlImportPrice.Controls.Add(Me.optSystemPrice)
        Me.pnlImportPrice.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlImportPrice.Location = New System.Drawing.Point(0, 83)
        Me.pnlImportPrice.Name = "pnlImportPrice"
        Me.pnlImportPrice.Size = New System.Drawing.Size(784, 32)
        Me.pnlImportPrice.TabIndex = 1
        '
        'optWarning
        '
        Me.optWarning.AutoSize = True
        Me.optWarning.Location = New System.Drawing.Point(202, 6)
        Me.optWarning.Name = "optWarning"
        Me.optWarning.Size = New System.Drawing.Size(153, 17)
        Me.optWarning.TabIndex = 4
        Me.optWarning.TabStop = True
        Me.optWarning.Text = "Warn On Different Prices"
        Me.optWarning.UseVisualStyleBackColor = True
        '
        'flxImportSOCustom
        '
        Me.flxImportSOCustom.AllowDelete = True
        Me.flxImportSOCustom.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportSOCustom.AutoClipboard = True
        Me.flxImportSOCustom.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportSOCustom.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImportSOCustom.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportSOCustom.Location = New System.Drawing.Point(389, 5)
        Me.flxImportSOCustom.Name = "flxImportSOCustom"
        Me.flxImportSOCustom.Rows.Count = 1
        Me.flxImportSOCustom.Rows.DefaultSize = 21
        Me.flxImportSOCustom.Size = New System.Drawing.Size(151, 24)
        Me.flxImportSOCustom.StyleInfo = resources.GetString("flxImportSOCustom.StyleInfo")
        Me.flxImportSOCustom.TabIndex = 3
        Me.flxImportSOCustom.Visible = False
        Me.flxImportSOCustom.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'optImportPrice
        '
        Me.optImportPrice.AutoSize = True
        Me.optImportPrice.Location = New System.Drawing.Point(110, 6)
        Me.optImportPrice.Name = "optImportPrice"
        Me.optImportPrice.Size = New System.Drawing.Size(86, 17)
        Me.optImportPrice.TabIndex = 2
        Me.optImportPrice.TabStop = True
        Me.optImportPrice.Text = "Import Price"
        Me.optImportPrice.UseVisualStyleBackColor = True
        '
        'optSystemPrice
        '
        Me.optSystemPrice.AutoSize = True
        Me.optSystemPrice.Checked = True
        Me.optSystemPrice.Location = New System.Drawing.Point(15, 6)
        Me.optSystemPrice.Name = "optSystemPrice"
        Me.optSystemPrice.Size = New System.Drawing.Size(87, 17)
        Me.optSystemPrice.TabIndex = 0
        Me.optSystemPrice.TabStop = True
        Me.optSystemPrice.Text = "System Price"
        Me.optSystemPrice.UseVisualStyleBackColor = True
        '
        'ofdXML
        '
        Me.ofdXML.DefaultExt = "xlsx"
        Me.ofdXML.Filter = "XML Files|*.xml;"
        Me.ofdXML.RestoreDirectory = True
        Me.ofdXML.Title = "Select XML File..."
        '
        'flxImportExportSerialLot
        '
        Me.flxImportExportSerialLot.AllowDelete = True
        Me.flxImportExportSerialLot.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportExportSerialLot.AutoClipboard = True
        Me.flxImportExportSerialLot.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportExportSerialLot.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImportExportSerialLot.ContextMenuStrip = Me.cmsDelete
        Me.flxImportExportSerialLot.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportExportSerialLot.Location = New System.Drawing.Point(234, 459)
        Me.flxImportExportSerialLot.Name = "flxImportExportSerialLot"
        Me.flxImportExportSerialLot.Rows.Count = 1
        Me.flxImportExportSerialLot.Rows.DefaultSize = 21
        Me.flxImportExportSerialLot.Size = New System.Drawing.Size(228, 78)
        Me.flxImportExportSerialLot.StyleInfo = resources.GetString("flxImportExportSerialLot.StyleInfo")
        Me.flxImportExportSerialLot.TabIndex = 7
        Me.flxImportExportSerialLot.Visible = False
        Me.flxImportExportSerialLot.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxImportExportBin
        '
        Me.flxImportExportBin.AllowDelete = True
        Me.flxImportExportBin.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportExportBin.AutoClipboard = True
        Me.flxImportExportBin.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportExportBin.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImportExportBin.ContextMenuStrip = Me.cmsDelete
        Me.flxImportExportBin.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportExportBin.Location = New System.Drawing.Point(0, 459)
        Me.flxImportExportBin.Name = "flxImportExportBin"
        Me.flxImportExportBin.Rows.Count = 1
        Me.flxImportExportBin.Rows.DefaultSize = 21
        Me.flxImportExportBin.Size = New System.Drawing.Size(228, 78)
        Me.flxImportExportBin.StyleInfo = resources.GetString("flxImportExportBin.StyleInfo")
        Me.flxImportExportBin.TabIndex = 8
        Me.flxImportExportBin.Visible = False
        Me.flxImportExportBin.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmSalesImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.flxImportExportBin)
        Me.Controls.Add(Me.flxImportExportSerialLot)
        Me.Controls.Add(Me.flxImportExport)
        Me.Controls.Add(Me.pnlImportPrice)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSalesImportExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import & Export Sales"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        CType(Me.flxImportExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDelete.ResumeLayout(False)
        Me.pnlDates.ResumeLayout(False)
        Me.pnlDates.PerformLayout()
        Me.pnlImportPrice.ResumeLayout(False)
        Me.pnlImportPrice.PerformLayout()
        CType(Me.flxImportSOCustom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImportExportSerialLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImportExportBin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGetData As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents flxImportExport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
End Class
End Namespace
