Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWHContainersPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHContainersPrint))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnRemove = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtDeliveryVehicle = New System.Windows.Forms.ToolStripLabel
        Me.btnVehicle = New System.Windows.Forms.ToolStripButton
        Me.txtDeliveryDriver = New System.Windows.Forms.ToolStripLabel
        Me.btnDriver = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnReset = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.lvwPrintBatch = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.stsCompany = New System.Windows.Forms.StatusStrip
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.ToolStripSeparator1, Me.btnRemove, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.txtDeliveryVehicle, Me.btnVehicle, Me.txtDeliveryDriver, Me.btnDriver, Me.ToolStripSeparator3, Me.btnReset, Me.btnHome, Me.ToolStripSeparator4, Me.bmnuPrintMain})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(881, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Image = My.Resources.Resources.Sort_Descending
        Me.btnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 22)
        Me.btnSelectAll.Text = "Select All"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(111, 22)
        Me.bmnuPrintMain.Text = "Print Selected"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(115, 22)
        Me.bmnuEmail.Text = "Email"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnRemove
        '
        Me.btnRemove.Image = My.Resources.Resources.Delete
        Me.btnRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(117, 22)
        Me.btnRemove.Text = "Remove Selected"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel1.Text = "Filter:"
        '
        'txtDeliveryVehicle
        '
        Me.txtDeliveryVehicle.Name = "txtDeliveryVehicle"
        Me.txtDeliveryVehicle.Size = New System.Drawing.Size(0, 22)
        '
        'btnVehicle
        '
        Me.btnVehicle.Image = My.Resources.Resources.Delivery_Truck_General_Find
        Me.btnVehicle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVehicle.Name = "btnVehicle"
        Me.btnVehicle.Size = New System.Drawing.Size(110, 22)
        Me.btnVehicle.Text = "Delivery Vehicle"
        '
        'txtDeliveryDriver
        '
        Me.txtDeliveryDriver.Name = "txtDeliveryDriver"
        Me.txtDeliveryDriver.Size = New System.Drawing.Size(0, 22)
        '
        'btnDriver
        '
        Me.btnDriver.Image = My.Resources.Resources.Delivery_Man_Find
        Me.btnDriver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDriver.Name = "btnDriver"
        Me.btnDriver.Size = New System.Drawing.Size(103, 22)
        Me.btnDriver.Text = "Delivery Driver"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnReset
        '
        Me.btnReset.Image = My.Resources.Resources.Refresh
        Me.btnReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(55, 22)
        Me.btnReset.Text = "Reset"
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
        'lvwPrintBatch
        '
        Me.lvwPrintBatch.BackColor = System.Drawing.SystemColors.Window
        Me.lvwPrintBatch.CheckBoxes = True
        Me.lvwPrintBatch.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader1, Me.ColumnHeader8, Me.ColumnHeader2, Me.ColumnHeader9})
        Me.lvwPrintBatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPrintBatch.FullRowSelect = True
        Me.lvwPrintBatch.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPrintBatch.HideSelection = False
        Me.lvwPrintBatch.Location = New System.Drawing.Point(0, 25)
        Me.lvwPrintBatch.MultiSelect = False
        Me.lvwPrintBatch.Name = "lvwPrintBatch"
        Me.lvwPrintBatch.ShowGroups = False
        Me.lvwPrintBatch.Size = New System.Drawing.Size(881, 363)
        Me.lvwPrintBatch.TabIndex = 0
        Me.lvwPrintBatch.UseCompatibleStateImageBehavior = False
        Me.lvwPrintBatch.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Document"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date"
        Me.ColumnHeader4.Width = 75
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Required"
        Me.ColumnHeader5.Width = 75
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "User Name"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "#Cust#"
        Me.ColumnHeader7.Width = 100
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Reference"
        Me.ColumnHeader1.Width = 110
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Type"
        Me.ColumnHeader8.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Vehicle"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Driver"
        Me.ColumnHeader9.Width = 100
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 388)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(881, 22)
        Me.stsCompany.TabIndex = 55
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(729, 17)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'frmWHContainersPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(881, 410)
        Me.Controls.Add(Me.lvwPrintBatch)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(768, 300)
        Me.Name = "frmWHContainersPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Container Manifests"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwPrintBatch As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnVehicle As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDriver As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDeliveryVehicle As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDeliveryDriver As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
