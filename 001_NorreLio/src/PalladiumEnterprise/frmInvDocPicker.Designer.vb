Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvDocPicker
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lvwDocs = New System.Windows.Forms.ListView()
        Me.colDocument = New System.Windows.Forms.ColumnHeader()
        Me.colDate = New System.Windows.Forms.ColumnHeader()
        Me.colLocation = New System.Windows.Forms.ColumnHeader()
        Me.colComment = New System.Windows.Forms.ColumnHeader()
        Me.colTotal = New System.Windows.Forms.ColumnHeader()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFrom, Me.dtpStart, Me.lblTo, Me.dtpEnd, Me.cmdRefresh, Me.lblSearch, Me.txtSearch})
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Size = New System.Drawing.Size(640, 36)
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(8, 10)
        Me.lblFrom.Text = "From:"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(50, 6)
        Me.dtpStart.Size = New System.Drawing.Size(100, 22)
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(160, 10)
        Me.lblTo.Text = "To:"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(190, 6)
        Me.dtpEnd.Size = New System.Drawing.Size(100, 22)
        Me.cmdRefresh.Location = New System.Drawing.Point(298, 5)
        Me.cmdRefresh.Size = New System.Drawing.Size(70, 24)
        Me.cmdRefresh.Text = "Refresh"
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(380, 10)
        Me.lblSearch.Text = "Search:"
        Me.txtSearch.Location = New System.Drawing.Point(430, 6)
        Me.txtSearch.Size = New System.Drawing.Size(200, 22)
        '
        'lvwDocs
        '
        Me.lvwDocs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDocument, Me.colDate, Me.colLocation, Me.colComment, Me.colTotal})
        Me.lvwDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDocs.FullRowSelect = True
        Me.lvwDocs.HideSelection = False
        Me.lvwDocs.MultiSelect = False
        Me.lvwDocs.View = System.Windows.Forms.View.Details
        Me.colDocument.Text = "Document"
        Me.colDocument.Width = 120
        Me.colDate.Text = "Date"
        Me.colDate.Width = 90
        Me.colLocation.Text = "Location"
        Me.colLocation.Width = 150
        Me.colComment.Text = "Comment"
        Me.colComment.Width = 170
        Me.colTotal.Text = "Total"
        Me.colTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTotal.Width = 90
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.AddRange(New System.Windows.Forms.Control() {Me.OK_Button, Me.Cancel_Button})
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Size = New System.Drawing.Size(640, 40)
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(472, 8)
        Me.OK_Button.Size = New System.Drawing.Size(75, 24)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(555, 8)
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 24)
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmInvDocPicker
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.lvwDocs)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.MinimizeBox = False
        Me.Name = "frmInvDocPicker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lvwDocs As System.Windows.Forms.ListView
    Friend WithEvents colDocument As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLocation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTotal As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
