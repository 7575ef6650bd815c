Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowserShipment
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowserShipment))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDeliveryRoute = New System.Windows.Forms.RadioButton()
        Me.optCustomer = New System.Windows.Forms.RadioButton()
        Me.optContainers = New System.Windows.Forms.RadioButton()
        Me.optShipments = New System.Windows.Forms.RadioButton()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdCustLookup = New System.Windows.Forms.Button()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.lblCust = New System.Windows.Forms.Label()
        Me.lvwBrowser = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome, Me.btnRefresh})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(831, 25)
        Me.ToolStrip1.TabIndex = 2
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
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(66, 22)
        Me.btnRefresh.Text = "Refresh"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.optContainers)
        Me.Panel1.Controls.Add(Me.optShipments)
        Me.Panel1.Controls.Add(Me.dtpTo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.dtpFrom)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtCustName)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.cmdCustLookup)
        Me.Panel1.Controls.Add(Me.txtCustNumber)
        Me.Panel1.Controls.Add(Me.lblCust)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(831, 108)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDeliveryRoute)
        Me.GroupBox1.Controls.Add(Me.optCustomer)
        Me.GroupBox1.Location = New System.Drawing.Point(72, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(204, 40)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optDeliveryRoute
        '
        Me.optDeliveryRoute.AutoSize = True
        Me.optDeliveryRoute.Location = New System.Drawing.Point(96, 15)
        Me.optDeliveryRoute.Name = "optDeliveryRoute"
        Me.optDeliveryRoute.Size = New System.Drawing.Size(99, 17)
        Me.optDeliveryRoute.TabIndex = 1
        Me.optDeliveryRoute.Text = "Delivery Route"
        Me.optDeliveryRoute.UseVisualStyleBackColor = True
        '
        'optCustomer
        '
        Me.optCustomer.AutoSize = True
        Me.optCustomer.Checked = True
        Me.optCustomer.Location = New System.Drawing.Point(8, 15)
        Me.optCustomer.Name = "optCustomer"
        Me.optCustomer.Size = New System.Drawing.Size(62, 17)
        Me.optCustomer.TabIndex = 0
        Me.optCustomer.TabStop = True
        Me.optCustomer.Text = "#Cust#"
        Me.optCustomer.UseVisualStyleBackColor = True
        '
        'optContainers
        '
        Me.optContainers.AutoSize = True
        Me.optContainers.Location = New System.Drawing.Point(626, 48)
        Me.optContainers.Name = "optContainers"
        Me.optContainers.Size = New System.Drawing.Size(81, 17)
        Me.optContainers.TabIndex = 5
        Me.optContainers.Text = "Containers"
        Me.optContainers.UseVisualStyleBackColor = True
        '
        'optShipments
        '
        Me.optShipments.AutoSize = True
        Me.optShipments.Checked = True
        Me.optShipments.Location = New System.Drawing.Point(541, 48)
        Me.optShipments.Name = "optShipments"
        Me.optShipments.Size = New System.Drawing.Size(79, 17)
        Me.optShipments.TabIndex = 4
        Me.optShipments.TabStop = True
        Me.optShipments.Text = "Shipments"
        Me.optShipments.UseVisualStyleBackColor = True
        '
        'dtpTo
        '
        Me.dtpTo.Location = New System.Drawing.Point(378, 74)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(148, 22)
        Me.dtpTo.TabIndex = 3
        Me.dtpTo.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(337, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "To:"
        '
        'dtpFrom
        '
        Me.dtpFrom.Location = New System.Drawing.Point(378, 48)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(148, 22)
        Me.dtpFrom.TabIndex = 2
        Me.dtpFrom.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(337, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "From:"
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(72, 74)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(204, 22)
        Me.txtCustName.TabIndex = 8
        Me.txtCustName.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(620, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(199, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Double Click Item to Open Document"
        '
        'cmdCustLookup
        '
        Me.cmdCustLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCustLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCustLookup.Location = New System.Drawing.Point(282, 48)
        Me.cmdCustLookup.Name = "cmdCustLookup"
        Me.cmdCustLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdCustLookup.TabIndex = 1
        Me.cmdCustLookup.UseVisualStyleBackColor = True
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(72, 48)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(204, 22)
        Me.txtCustNumber.TabIndex = 7
        Me.txtCustNumber.TabStop = False
        '
        'lblCust
        '
        Me.lblCust.AutoSize = True
        Me.lblCust.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCust.Location = New System.Drawing.Point(12, 52)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.Size = New System.Drawing.Size(47, 13)
        Me.lblCust.TabIndex = 6
        Me.lblCust.Text = "#Cust#:"
        '
        'lvwBrowser
        '
        Me.lvwBrowser.BackColor = System.Drawing.SystemColors.Window
        Me.lvwBrowser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader9, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvwBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBrowser.FullRowSelect = True
        Me.lvwBrowser.GridLines = True
        Me.lvwBrowser.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwBrowser.HideSelection = False
        Me.lvwBrowser.Location = New System.Drawing.Point(0, 133)
        Me.lvwBrowser.MultiSelect = False
        Me.lvwBrowser.Name = "lvwBrowser"
        Me.lvwBrowser.Size = New System.Drawing.Size(831, 290)
        Me.lvwBrowser.TabIndex = 1
        Me.lvwBrowser.UseCompatibleStateImageBehavior = False
        Me.lvwBrowser.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Document"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Required"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "#Cust#"
        Me.ColumnHeader9.Width = 130
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Reference"
        Me.ColumnHeader5.Width = 130
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tracking"
        Me.ColumnHeader6.Width = 130
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Waybill"
        Me.ColumnHeader7.Width = 130
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 423)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(831, 22)
        Me.stsCompany.TabIndex = 10
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(679, 17)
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
        'frmBrowserShipment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(831, 445)
        Me.Controls.Add(Me.lvwBrowser)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(650, 250)
        Me.Name = "frmBrowserShipment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shipment Enquiries"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCust As System.Windows.Forms.Label
    Friend WithEvents lvwBrowser As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optContainers As System.Windows.Forms.RadioButton
    Friend WithEvents optShipments As System.Windows.Forms.RadioButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDeliveryRoute As System.Windows.Forms.RadioButton
    Friend WithEvents optCustomer As System.Windows.Forms.RadioButton

End Class
End Namespace
