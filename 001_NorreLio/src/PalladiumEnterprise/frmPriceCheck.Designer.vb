Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPriceCheck))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCustName = New System.Windows.Forms.TextBox()
        Me.optAllPrices = New System.Windows.Forms.RadioButton()
        Me.cmdFindCust = New System.Windows.Forms.Button()
        Me.txtCustNumber = New System.Windows.Forms.TextBox()
        Me.optCustPrices = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdScan = New System.Windows.Forms.Button()
        Me.cmdFindInv = New System.Windows.Forms.Button()
        Me.txtInvDesc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInvNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lvwPricing = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lvwStock = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lvwOtherCmpInvs = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCustName)
        Me.GroupBox1.Controls.Add(Me.optAllPrices)
        Me.GroupBox1.Controls.Add(Me.cmdFindCust)
        Me.GroupBox1.Controls.Add(Me.txtCustNumber)
        Me.GroupBox1.Controls.Add(Me.optCustPrices)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(613, 51)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pricing Mode"
        '
        'txtCustName
        '
        Me.txtCustName.Location = New System.Drawing.Point(314, 18)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(224, 22)
        Me.txtCustName.TabIndex = 4
        Me.txtCustName.TabStop = False
        '
        'optAllPrices
        '
        Me.optAllPrices.AutoSize = True
        Me.optAllPrices.Checked = True
        Me.optAllPrices.Location = New System.Drawing.Point(18, 19)
        Me.optAllPrices.Name = "optAllPrices"
        Me.optAllPrices.Size = New System.Drawing.Size(85, 17)
        Me.optAllPrices.TabIndex = 0
        Me.optAllPrices.TabStop = True
        Me.optAllPrices.Text = "All Pricelists"
        Me.optAllPrices.UseVisualStyleBackColor = True
        '
        'cmdFindCust
        '
        Me.cmdFindCust.Enabled = False
        Me.cmdFindCust.Image = CType(resources.GetObject("cmdFindCust.Image"), System.Drawing.Image)
        Me.cmdFindCust.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCust.Location = New System.Drawing.Point(544, 18)
        Me.cmdFindCust.Name = "cmdFindCust"
        Me.cmdFindCust.Size = New System.Drawing.Size(46, 20)
        Me.cmdFindCust.TabIndex = 2
        Me.cmdFindCust.UseVisualStyleBackColor = True
        '
        'txtCustNumber
        '
        Me.txtCustNumber.Location = New System.Drawing.Point(232, 18)
        Me.txtCustNumber.Name = "txtCustNumber"
        Me.txtCustNumber.ReadOnly = True
        Me.txtCustNumber.Size = New System.Drawing.Size(76, 22)
        Me.txtCustNumber.TabIndex = 3
        Me.txtCustNumber.TabStop = False
        '
        'optCustPrices
        '
        Me.optCustPrices.AutoSize = True
        Me.optCustPrices.Location = New System.Drawing.Point(109, 19)
        Me.optCustPrices.Name = "optCustPrices"
        Me.optCustPrices.Size = New System.Drawing.Size(107, 17)
        Me.optCustPrices.TabIndex = 1
        Me.optCustPrices.Text = "#Cust# Pricelist:"
        Me.optCustPrices.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdScan)
        Me.GroupBox2.Controls.Add(Me.cmdFindInv)
        Me.GroupBox2.Controls.Add(Me.txtInvDesc)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtInvNumber)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(613, 77)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Item"
        '
        'cmdScan
        '
        Me.cmdScan.Location = New System.Drawing.Point(68, 48)
        Me.cmdScan.Name = "cmdScan"
        Me.cmdScan.Size = New System.Drawing.Size(154, 23)
        Me.cmdScan.TabIndex = 1
        Me.cmdScan.Text = "Scan Barcode"
        Me.cmdScan.UseVisualStyleBackColor = True
        '
        'cmdFindInv
        '
        Me.cmdFindInv.Image = CType(resources.GetObject("cmdFindInv.Image"), System.Drawing.Image)
        Me.cmdFindInv.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindInv.Location = New System.Drawing.Point(544, 22)
        Me.cmdFindInv.Name = "cmdFindInv"
        Me.cmdFindInv.Size = New System.Drawing.Size(46, 20)
        Me.cmdFindInv.TabIndex = 0
        Me.cmdFindInv.UseVisualStyleBackColor = True
        '
        'txtInvDesc
        '
        Me.txtInvDesc.Location = New System.Drawing.Point(269, 22)
        Me.txtInvDesc.Name = "txtInvDesc"
        Me.txtInvDesc.ReadOnly = True
        Me.txtInvDesc.Size = New System.Drawing.Size(269, 22)
        Me.txtInvDesc.TabIndex = 5
        Me.txtInvDesc.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(228, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Desc:"
        '
        'txtInvNumber
        '
        Me.txtInvNumber.Location = New System.Drawing.Point(68, 22)
        Me.txtInvNumber.Name = "txtInvNumber"
        Me.txtInvNumber.ReadOnly = True
        Me.txtInvNumber.Size = New System.Drawing.Size(154, 22)
        Me.txtInvNumber.TabIndex = 3
        Me.txtInvNumber.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Number:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 156)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 156)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwPricing)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label11)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwStock)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Size = New System.Drawing.Size(684, 334)
        Me.SplitContainer1.SplitterDistance = 163
        Me.SplitContainer1.TabIndex = 3
        '
        'lvwPricing
        '
        Me.lvwPricing.BackColor = System.Drawing.SystemColors.Window
        Me.lvwPricing.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader2})
        Me.lvwPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPricing.FullRowSelect = True
        Me.lvwPricing.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwPricing.Location = New System.Drawing.Point(0, 22)
        Me.lvwPricing.MultiSelect = False
        Me.lvwPricing.Name = "lvwPricing"
        Me.lvwPricing.Size = New System.Drawing.Size(684, 141)
        Me.lvwPricing.TabIndex = 1
        Me.lvwPricing.UseCompatibleStateImageBehavior = False
        Me.lvwPricing.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Pricelist"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date"
        Me.ColumnHeader3.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Selling Price"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 140
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(684, 22)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Item Pricing"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvwStock
        '
        Me.lvwStock.BackColor = System.Drawing.SystemColors.Window
        Me.lvwStock.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader4, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader16, Me.ColumnHeader17})
        Me.lvwStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwStock.FullRowSelect = True
        Me.lvwStock.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwStock.Location = New System.Drawing.Point(0, 22)
        Me.lvwStock.MultiSelect = False
        Me.lvwStock.Name = "lvwStock"
        Me.lvwStock.Size = New System.Drawing.Size(684, 145)
        Me.lvwStock.TabIndex = 1
        Me.lvwStock.UseCompatibleStateImageBehavior = False
        Me.lvwStock.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Location"
        Me.ColumnHeader7.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Description"
        Me.ColumnHeader8.Width = 180
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Available"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 70
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Allocated"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Manufacture"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "On Hand"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "On Order"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 70
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(684, 22)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Item Stock"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(258, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Related Company Inventories"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Location = New System.Drawing.Point(0, 494)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(684, 26)
        Me.Panel3.TabIndex = 7
        '
        'lvwOtherCmpInvs
        '
        Me.lvwOtherCmpInvs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader15, Me.ColumnHeader5, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lvwOtherCmpInvs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwOtherCmpInvs.FullRowSelect = True
        Me.lvwOtherCmpInvs.Location = New System.Drawing.Point(0, 0)
        Me.lvwOtherCmpInvs.MultiSelect = False
        Me.lvwOtherCmpInvs.Name = "lvwOtherCmpInvs"
        Me.lvwOtherCmpInvs.Size = New System.Drawing.Size(684, 160)
        Me.lvwOtherCmpInvs.TabIndex = 7
        Me.lvwOtherCmpInvs.UseCompatibleStateImageBehavior = False
        Me.lvwOtherCmpInvs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "#Vend# Name"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "#Vend# Item Code"
        Me.ColumnHeader5.Width = 130
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "#Vend# Item Description"
        Me.ColumnHeader13.Width = 220
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Location"
        Me.ColumnHeader15.Width = 100
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Available"
        Me.ColumnHeader14.Width = 100
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwOtherCmpInvs)
        Me.Panel2.Location = New System.Drawing.Point(0, 522)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(684, 160)
        Me.Panel2.TabIndex = 8
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Transfer Order"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 90
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Goods In Transit"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 100
        '
        'frmPriceCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(684, 685)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 300)
        Me.Name = "frmPriceCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Price & Stock Check"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optCustPrices As System.Windows.Forms.RadioButton
    Friend WithEvents cmdFindCust As System.Windows.Forms.Button
    Friend WithEvents txtCustNumber As System.Windows.Forms.TextBox
    Friend WithEvents optAllPrices As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFindInv As System.Windows.Forms.Button
    Friend WithEvents txtInvDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtInvNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwPricing As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvwStock As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdScan As System.Windows.Forms.Button
    Friend WithEvents txtCustName As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lvwOtherCmpInvs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
End Class
End Namespace
