Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesCopySO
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
        Me.flxCopySO = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpEnd = New System.Windows.Forms.DateTimePicker()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.txtName = New System.Windows.Forms.ToolStripLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSelectAllItems = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.flxCopySO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDates.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtSearch, Me.txtName})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStripLabel1.Text = "Search:"
        Me.txtSearch.Name = "txtSearch"
        Me.txtName.Name = "txtName"
        '
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label3)
        Me.pnlDates.Controls.Add(Me.dtpEnd)
        Me.pnlDates.Controls.Add(Me.cmdRefresh)
        Me.pnlDates.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(760, 30)
        Me.Label2.Location = New System.Drawing.Point(6, 8)
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.Text = "From:"
        Me.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStart.Location = New System.Drawing.Point(50, 5)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(100, 20)
        Me.Label3.Location = New System.Drawing.Point(160, 8)
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.Text = "To:"
        Me.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEnd.Location = New System.Drawing.Point(190, 5)
        Me.dtpEnd.Name = "dtpEnd"
        Me.dtpEnd.Size = New System.Drawing.Size(100, 20)
        Me.cmdRefresh.Location = New System.Drawing.Point(300, 4)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdRefresh.Text = "Refresh"
        '
        'flxCopySO
        '
        Me.flxCopySO.AllowEditing = True
        Me.flxCopySO.Cols.Count = 23
        Me.flxCopySO.Cols.Fixed = 0
        Me.flxCopySO.Rows.Count = 1
        Me.flxCopySO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCopySO.Name = "flxCopySO"
        Me.flxCopySO.Size = New System.Drawing.Size(760, 330)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdSelectAllItems)
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 36)
        Me.cmdSelectAllItems.Location = New System.Drawing.Point(6, 6)
        Me.cmdSelectAllItems.Name = "cmdSelectAllItems"
        Me.cmdSelectAllItems.Size = New System.Drawing.Size(90, 23)
        Me.cmdSelectAllItems.Text = "Select All"
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(598, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(679, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmPurchasesCopySO
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.flxCopySO)
        Me.Controls.Add(Me.pnlDates)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "frmPurchasesCopySO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Sales Order Lines to Copy"
        CType(Me.flxCopySO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDates.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

        ' The columns the callers read by position (see the class).
        Dim strCaptions() As String = {"Document", "Date", "Customer", "Customer Name", "Copy", "Item", "Description", "Unit", "Type", "Quantity", "",
                                       "Disc %", "Tax Code", "Total Excl", "Tax", "Line", "", "Serials", "Ship To", "Price Excl", "", "Location", "Extended Description"}
        For i As Integer = 0 To strCaptions.Length - 1
            Me.flxCopySO.Cols(i).Caption = strCaptions(i)
            Me.flxCopySO.Cols(i).AllowEditing = (i = 4)
            Me.flxCopySO.Cols(i).Visible = strCaptions(i).Length > 0 AndAlso i <> 8 AndAlso i <> 15 AndAlso i <> 18 AndAlso i <> 22
        Next
        Me.flxCopySO.Cols(1).DataType = GetType(Date)
        Me.flxCopySO.Cols(4).DataType = GetType(Boolean)
    End Sub

    Friend WithEvents flxCopySO As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSelectAllItems As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
End Namespace
