Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvLocationPicker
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
        Me.lvwInventory = New System.Windows.Forms.ListView()
        Me.colLocation = New System.Windows.Forms.ColumnHeader()
        Me.colDesc = New System.Windows.Forms.ColumnHeader()
        Me.colOnHand = New System.Windows.Forms.ColumnHeader()
        Me.colAlloc = New System.Windows.Forms.ColumnHeader()
        Me.colAvail = New System.Windows.Forms.ColumnHeader()
        Me.colOnOrder = New System.Windows.Forms.ColumnHeader()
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
        'lvwInventory
        '
        Me.lvwInventory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colLocation, Me.colDesc, Me.colOnHand, Me.colAlloc, Me.colAvail, Me.colOnOrder})
        Me.lvwInventory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwInventory.FullRowSelect = True
        Me.lvwInventory.HideSelection = False
        Me.lvwInventory.MultiSelect = False
        Me.lvwInventory.Name = "lvwInventory"
        Me.lvwInventory.View = System.Windows.Forms.View.Details
        '
        'colLocation
        '
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 120
        '
        'colDesc
        '
        Me.colDesc.Text = "Description"
        Me.colDesc.Width = 180
        '
        'colOnHand
        '
        Me.colOnHand.Text = "On Hand"
        Me.colOnHand.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colOnHand.Width = 65
        '
        'colAlloc
        '
        Me.colAlloc.Text = "Allocated"
        Me.colAlloc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAlloc.Width = 65
        '
        'colAvail
        '
        Me.colAvail.Text = "Available"
        Me.colAvail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAvail.Width = 65
        '
        'colOnOrder
        '
        Me.colOnOrder.Text = "On Order"
        Me.colOnOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colOnOrder.Width = 65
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
        'frmInvLocationPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(584, 311)
        Me.Controls.Add(Me.lvwInventory)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.lblPart)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvLocationPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Location Picker"
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblPart As System.Windows.Forms.Label
    Friend WithEvents lvwInventory As System.Windows.Forms.ListView
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOnHand As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAlloc As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAvail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOnOrder As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlButtons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
End Class
End Namespace
