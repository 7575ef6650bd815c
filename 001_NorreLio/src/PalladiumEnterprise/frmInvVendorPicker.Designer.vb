Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvVendorPicker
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
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lvwVendors = New System.Windows.Forms.ListView()
        Me.colVendor = New System.Windows.Forms.ColumnHeader()
        Me.colItemCode = New System.Windows.Forms.ColumnHeader()
        Me.colItemDesc = New System.Windows.Forms.ColumnHeader()
        Me.colPrice = New System.Windows.Forms.ColumnHeader()
        Me.colPreferred = New System.Windows.Forms.ColumnHeader()
        Me.pnlButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPart
        '
        Me.lblPart.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Padding = New System.Windows.Forms.Padding(6)
        Me.lblPart.Size = New System.Drawing.Size(584, 28)
        '
        'lvwVendors
        '
        Me.lvwVendors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colVendor, Me.colItemCode, Me.colItemDesc, Me.colPrice, Me.colPreferred})
        Me.lvwVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwVendors.FullRowSelect = True
        Me.lvwVendors.HideSelection = False
        Me.lvwVendors.MultiSelect = False
        Me.lvwVendors.Name = "lvwVendors"
        Me.lvwVendors.View = System.Windows.Forms.View.Details
        '
        'colVendor
        '
        Me.colVendor.Text = "Vendor"
        Me.colVendor.Width = 160
        '
        'colItemCode
        '
        Me.colItemCode.Text = "Item Code"
        Me.colItemCode.Width = 100
        '
        'colItemDesc
        '
        Me.colItemDesc.Text = "Description"
        Me.colItemDesc.Width = 160
        '
        'colPrice
        '
        Me.colPrice.Text = "Price"
        Me.colPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPrice.Width = 80
        '
        'colPreferred
        '
        Me.colPreferred.Text = "Preferred"
        Me.colPreferred.Width = 60
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.Cancel_Button)
        Me.pnlButtons.Controls.Add(Me.OK_Button)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(584, 35)
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        '
        'frmInvVendorPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 311)
        Me.Controls.Add(Me.lvwVendors)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblPart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvVendorPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Vendors"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lvwVendors As System.Windows.Forms.ListView
    Friend WithEvents colVendor As System.Windows.Forms.ColumnHeader
    Friend WithEvents colItemCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents colItemDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPrice As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPreferred As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
End Namespace
