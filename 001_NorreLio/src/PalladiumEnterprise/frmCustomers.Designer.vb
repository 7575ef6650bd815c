Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomers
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnBack = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.btnLast = New System.Windows.Forms.ToolStripButton()
        Me.numPageNumber = New System.Windows.Forms.NumericUpDown()
        Me.lvwCustomers = New System.Windows.Forms.ListView()
        Me.colCustName = New System.Windows.Forms.ColumnHeader()
        Me.colCustDesc = New System.Windows.Forms.ColumnHeader()
        Me.colPhone = New System.Windows.Forms.ColumnHeader()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnFirst, Me.btnBack, Me.btnNext, Me.btnLast})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Edit"
        '
        'btnFirst
        '
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Text = "|<"
        '
        'btnBack
        '
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Text = "<"
        '
        'btnNext
        '
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Text = ">"
        '
        'btnLast
        '
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Text = ">|"
        '
        'numPageNumber
        '
        Me.numPageNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numPageNumber.Location = New System.Drawing.Point(700, 2)
        Me.numPageNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPageNumber.Name = "numPageNumber"
        Me.numPageNumber.Size = New System.Drawing.Size(70, 20)
        Me.numPageNumber.TabIndex = 2
        Me.numPageNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lvwCustomers
        '
        Me.lvwCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCustName, Me.colCustDesc, Me.colPhone})
        Me.lvwCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCustomers.FullRowSelect = True
        Me.lvwCustomers.HideSelection = False
        Me.lvwCustomers.MultiSelect = False
        Me.lvwCustomers.Name = "lvwCustomers"
        Me.lvwCustomers.TabIndex = 1
        Me.lvwCustomers.View = System.Windows.Forms.View.Details
        '
        'colCustName
        '
        Me.colCustName.Text = "Customer"
        Me.colCustName.Width = 150
        '
        'colCustDesc
        '
        Me.colCustDesc.Text = "Name"
        Me.colCustDesc.Width = 350
        '
        'colPhone
        '
        Me.colPhone.Text = "Phone"
        Me.colPhone.Width = 150
        '
        'frmCustomers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.lvwCustomers)
        Me.Controls.Add(Me.numPageNumber)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmCustomers"
        Me.Text = "Customers"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.numPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

        AddHandler Me.btnNew.Click, AddressOf Me.btnNew_Click
        AddHandler Me.btnEdit.Click, AddressOf Me.btnEdit_Click
        AddHandler Me.btnFirst.Click, AddressOf Me.btnFirst_Click
        AddHandler Me.btnBack.Click, AddressOf Me.btnBack_Click
        AddHandler Me.btnNext.Click, AddressOf Me.btnNext_Click
        AddHandler Me.btnLast.Click, AddressOf Me.btnLast_Click
        AddHandler Me.numPageNumber.ValueChanged, AddressOf Me.numPageNumber_ValueChanged
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwCustomers As System.Windows.Forms.ListView
    Friend WithEvents colCustName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCustDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPhone As System.Windows.Forms.ColumnHeader
End Class
End Namespace
