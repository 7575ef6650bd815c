Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWHPickTickets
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

    'NOTE: You may modify it using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWHPickTickets))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSelectAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnIssue = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.cboFilter = New System.Windows.Forms.ToolStripLabel()
        Me.cboDocType = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboLocation = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboDepartment = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboDelMethods = New System.Windows.Forms.ToolStripComboBox()
        Me.scBottom = New System.Windows.Forms.SplitContainer()
        Me.lvwSalesOrders = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.flxIssued = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scBottom.Panel1.SuspendLayout()
        Me.scBottom.Panel2.SuspendLayout()
        Me.scBottom.SuspendLayout()
        CType(Me.flxIssued, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSelectAll, Me.ToolStripSeparator2, Me.btnIssue, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(954, 25)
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnIssue
        '
        Me.btnIssue.Image = My.Resources.Resources.Symbol_Check
        Me.btnIssue.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnIssue.Name = "btnIssue"
        Me.btnIssue.Size = New System.Drawing.Size(100, 22)
        Me.btnIssue.Text = "Issue Selected"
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
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 539)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(954, 22)
        Me.stsCompany.TabIndex = 56
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(802, 17)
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
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cboFilter, Me.cboDocType, Me.ToolStripSeparator7, Me.cboLocation, Me.ToolStripSeparator8, Me.cboDepartment, Me.ToolStripSeparator9, Me.cboDelMethods})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(954, 25)
        Me.ToolStrip2.TabIndex = 57
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'cboFilter
        '
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(36, 22)
        Me.cboFilter.Text = "Filter:"
        '
        'cboDocType
        '
        Me.cboDocType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocType.DropDownWidth = 200
        Me.cboDocType.Items.AddRange(New Object() {"Without Pick Tickets", "With Pick Tickets (Not Picked)", "With Pick Tickets (Picked)"})
        Me.cboDocType.Name = "cboDocType"
        Me.cboDocType.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.DropDownWidth = 140
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cboDepartment
        '
        Me.cboDepartment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepartment.DropDownWidth = 190
        Me.cboDepartment.Name = "cboDepartment"
        Me.cboDepartment.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'cboDelMethods
        '
        Me.cboDelMethods.Name = "cboDelMethods"
        Me.cboDelMethods.Size = New System.Drawing.Size(200, 25)
        '
        'scBottom
        '
        Me.scBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scBottom.Location = New System.Drawing.Point(0, 50)
        Me.scBottom.Name = "scBottom"
        Me.scBottom.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scBottom.Panel1
        '
        Me.scBottom.Panel1.Controls.Add(Me.lvwSalesOrders)
        Me.scBottom.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'scBottom.Panel2
        '
        Me.scBottom.Panel2.Controls.Add(Me.flxIssued)
        Me.scBottom.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scBottom.Size = New System.Drawing.Size(954, 489)
        Me.scBottom.SplitterDistance = 276
        Me.scBottom.TabIndex = 58
        '
        'lvwSalesOrders
        '
        Me.lvwSalesOrders.BackColor = System.Drawing.SystemColors.Window
        Me.lvwSalesOrders.CheckBoxes = True
        Me.lvwSalesOrders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader12, Me.ColumnHeader1, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader8, Me.ColumnHeader2, Me.ColumnHeader9})
        Me.lvwSalesOrders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwSalesOrders.FullRowSelect = True
        Me.lvwSalesOrders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwSalesOrders.HideSelection = False
        Me.lvwSalesOrders.Location = New System.Drawing.Point(0, 0)
        Me.lvwSalesOrders.MultiSelect = False
        Me.lvwSalesOrders.Name = "lvwSalesOrders"
        Me.lvwSalesOrders.ShowGroups = False
        Me.lvwSalesOrders.Size = New System.Drawing.Size(954, 276)
        Me.lvwSalesOrders.TabIndex = 1
        Me.lvwSalesOrders.UseCompatibleStateImageBehavior = False
        Me.lvwSalesOrders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Document"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Required"
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "User Name"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Customer Number"
        Me.ColumnHeader7.Width = 110
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Customer Name"
        Me.ColumnHeader12.Width = 110
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Reference"
        Me.ColumnHeader1.Width = 95
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Location"
        Me.ColumnHeader10.Width = 86
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Department"
        Me.ColumnHeader11.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Items"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Remain"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Status"
        Me.ColumnHeader9.Width = 80
        '
        'flxIssued
        '
        Me.flxIssued.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxIssued.AllowEditing = False
        Me.flxIssued.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.flxIssued.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.MultiColumn
        Me.flxIssued.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.flxIssued.ColumnInfo = resources.GetString("flxIssued.ColumnInfo")
        Me.flxIssued.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxIssued.ExtendLastCol = True
        Me.flxIssued.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxIssued.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxIssued.Location = New System.Drawing.Point(0, 0)
        Me.flxIssued.Name = "flxIssued"
        Me.flxIssued.Rows.Count = 1
        Me.flxIssued.Rows.DefaultSize = 21
        Me.flxIssued.Size = New System.Drawing.Size(954, 209)
        Me.flxIssued.StyleInfo = resources.GetString("flxIssued.StyleInfo")
        Me.flxIssued.TabIndex = 2
        Me.flxIssued.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmWHPickTickets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(954, 561)
        Me.Controls.Add(Me.scBottom)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmWHPickTickets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pick Tickets"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.scBottom.Panel1.ResumeLayout(False)
        Me.scBottom.Panel2.ResumeLayout(False)
        CType(Me.scBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scBottom.ResumeLayout(False)
        CType(Me.flxIssued, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSelectAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnIssue As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents cboFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboDocType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboLocation As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboDepartment As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboDelMethods As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents scBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwSalesOrders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents flxIssued As C1.Win.C1FlexGrid.C1FlexGrid
End Class
End Namespace
