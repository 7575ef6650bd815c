Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvImportExport))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnGetData = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLoadFile = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.btnGetImportedItemKenya = New System.Windows.Forms.ToolStripButton()
        Me.btnGetItemKenya = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.cboFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.tssFormat = New System.Windows.Forms.ToolStripSeparator()
        Me.lblFormat = New System.Windows.Forms.ToolStripLabel()
        Me.cboFormat = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.cboInvFromCat = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.cboInvToCat = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.cboStatus = New System.Windows.Forms.ToolStripComboBox()
        Me.flxImportExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.sfdExcel = New System.Windows.Forms.SaveFileDialog()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.flxImportExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome, Me.btnGetData, Me.btnExport, Me.ToolStripSeparator1, Me.btnLoadFile, Me.btnImport, Me.btnGetImportedItemKenya, Me.btnGetItemKenya})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = Global.My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'btnGetData
        '
        Me.btnGetData.Image = Global.My.Resources.Resources.Transfer_Out
        Me.btnGetData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Size = New System.Drawing.Size(72, 22)
        Me.btnGetData.Text = "Get Data"
        '
        'btnExport
        '
        Me.btnExport.Image = Global.My.Resources.Resources.Export
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(60, 22)
        Me.btnExport.Text = "Export"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnLoadFile
        '
        Me.btnLoadFile.Image = Global.My.Resources.Resources.Transfer_In
        Me.btnLoadFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Size = New System.Drawing.Size(74, 22)
        Me.btnLoadFile.Text = "Load File"
        '
        'btnImport
        '
        Me.btnImport.Image = Global.My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(63, 22)
        Me.btnImport.Text = "Import"
        '
        'btnGetImportedItemKenya
        '
        Me.btnGetImportedItemKenya.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnGetImportedItemKenya.Name = "btnGetImportedItemKenya"
        Me.btnGetImportedItemKenya.Size = New System.Drawing.Size(130, 22)
        Me.btnGetImportedItemKenya.Text = "Get Imported Items"
        '
        'btnGetItemKenya
        '
        Me.btnGetItemKenya.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnGetItemKenya.Name = "btnGetItemKenya"
        Me.btnGetItemKenya.Size = New System.Drawing.Size(70, 22)
        Me.btnGetItemKenya.Text = "Get Items"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboFilter, Me.tssFormat, Me.lblFormat, Me.cboFormat, Me.ToolStripSeparator3, Me.ToolStripLabel3, Me.cboInvFromCat, Me.ToolStripLabel4, Me.cboInvToCat, Me.ToolStripSeparator6, Me.ToolStripLabel2, Me.cboStatus})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripLabel1.Text = "Type:"
        '
        'cboFilter
        '
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.Items.AddRange(New Object() {"Inventory", "Services", "Buyouts"})
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(90, 25)
        '
        'tssFormat
        '
        Me.tssFormat.Name = "tssFormat"
        Me.tssFormat.Size = New System.Drawing.Size(6, 25)
        '
        'lblFormat
        '
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(48, 22)
        Me.lblFormat.Text = "Format:"
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.Items.AddRange(New Object() {"Standard", "Item Numbering Convention"})
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(160, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripLabel3.Text = "From Category:"
        '
        'cboInvFromCat
        '
        Me.cboInvFromCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvFromCat.Name = "cboInvFromCat"
        Me.cboInvFromCat.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(22, 22)
        Me.ToolStripLabel4.Text = "To:"
        '
        'cboInvToCat
        '
        Me.cboInvToCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvToCat.Name = "cboInvToCat"
        Me.cboInvToCat.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(42, 22)
        Me.ToolStripLabel2.Text = "Status:"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Items.AddRange(New Object() {"All", "Active", "Inactive"})
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(80, 25)
        '
        'flxImportExport
        '
        Me.flxImportExport.AllowDelete = True
        Me.flxImportExport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImportExport.AutoClipboard = True
        Me.flxImportExport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImportExport.ColumnInfo = "1,1,0,0,0,105,Columns:0{Width:24;Style:""Font:Microsoft Sans Serif, 8.25pt;""" & _
    ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxImportExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportExport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImportExport.Location = New System.Drawing.Point(0, 50)
        Me.flxImportExport.Name = "flxImportExport"
        Me.flxImportExport.Rows.Count = 1
        Me.flxImportExport.Rows.DefaultSize = 21
        Me.flxImportExport.Size = New System.Drawing.Size(784, 290)
        Me.flxImportExport.StyleInfo = resources.GetString("flxImportExport.StyleInfo")
        Me.flxImportExport.TabIndex = 0
        Me.flxImportExport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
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
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 340)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(784, 22)
        Me.stsCompany.TabIndex = 54
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(632, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = Global.My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'frmInvImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(784, 362)
        Me.Controls.Add(Me.flxImportExport)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInvImportExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import & Export Inventory"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.flxImportExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGetData As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLoadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
End Class
End Namespace
