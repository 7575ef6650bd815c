Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPOAppoversEditNew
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPOAppoversEditNew))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtVendorDescription = New System.Windows.Forms.TextBox()
        Me.txtVendorName = New System.Windows.Forms.TextBox()
        Me.cboApprovers = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboNotification = New System.Windows.Forms.ComboBox()
        Me.lblDocumentLimit = New System.Windows.Forms.Label()
        Me.numDocLimit = New System.Windows.Forms.NumericUpDown()
        Me.lblApprovers = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnaction = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.numDocLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdFind1)
        Me.Panel1.Controls.Add(Me.txtVendorDescription)
        Me.Panel1.Controls.Add(Me.txtVendorName)
        Me.Panel1.Controls.Add(Me.cboApprovers)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboNotification)
        Me.Panel1.Controls.Add(Me.lblDocumentLimit)
        Me.Panel1.Controls.Add(Me.numDocLimit)
        Me.Panel1.Controls.Add(Me.lblApprovers)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(327, 114)
        Me.Panel1.TabIndex = 0
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(453, 13)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(27, 21)
        Me.cmdFind1.TabIndex = 8
        Me.cmdFind1.UseVisualStyleBackColor = true
        '
        'txtVendorDescription
        '
        Me.txtVendorDescription.Location = New System.Drawing.Point(210, 12)
        Me.txtVendorDescription.Name = "txtVendorDescription"
        Me.txtVendorDescription.ReadOnly = true
        Me.txtVendorDescription.Size = New System.Drawing.Size(237, 22)
        Me.txtVendorDescription.TabIndex = 7
        Me.txtVendorDescription.TabStop = false
        '
        'txtVendorName
        '
        Me.txtVendorName.Location = New System.Drawing.Point(137, 12)
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.ReadOnly = true
        Me.txtVendorName.Size = New System.Drawing.Size(67, 22)
        Me.txtVendorName.TabIndex = 6
        Me.txtVendorName.TabStop = false
        '
        'cboApprovers
        '
        Me.cboApprovers.DisplayMember = "strName"
        Me.cboApprovers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApprovers.FormattingEnabled = true
        Me.cboApprovers.Location = New System.Drawing.Point(137, 12)
        Me.cboApprovers.MaxDropDownItems = 20
        Me.cboApprovers.Name = "cboApprovers"
        Me.cboApprovers.Size = New System.Drawing.Size(174, 21)
        Me.cboApprovers.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(12, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Notification Method:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNotification
        '
        Me.cboNotification.DisplayMember = "UserName"
        Me.cboNotification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotification.FormattingEnabled = true
        Me.cboNotification.Location = New System.Drawing.Point(137, 85)
        Me.cboNotification.MaxDropDownItems = 20
        Me.cboNotification.Name = "cboNotification"
        Me.cboNotification.Size = New System.Drawing.Size(174, 21)
        Me.cboNotification.TabIndex = 2
        Me.cboNotification.ValueMember = "Username"
        '
        'lblDocumentLimit
        '
        Me.lblDocumentLimit.AutoSize = true
        Me.lblDocumentLimit.Location = New System.Drawing.Point(12, 51)
        Me.lblDocumentLimit.Name = "lblDocumentLimit"
        Me.lblDocumentLimit.Size = New System.Drawing.Size(90, 13)
        Me.lblDocumentLimit.TabIndex = 4
        Me.lblDocumentLimit.Text = "Document Limit:"
        Me.lblDocumentLimit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numDocLimit
        '
        Me.numDocLimit.DecimalPlaces = 2
        Me.numDocLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDocLimit.Location = New System.Drawing.Point(137, 49)
        Me.numDocLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.numDocLimit.Name = "numDocLimit"
        Me.numDocLimit.Size = New System.Drawing.Size(116, 22)
        Me.numDocLimit.TabIndex = 1
        Me.numDocLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDocLimit.ThousandsSeparator = true
        '
        'lblApprovers
        '
        Me.lblApprovers.AutoSize = true
        Me.lblApprovers.Location = New System.Drawing.Point(12, 15)
        Me.lblApprovers.Name = "lblApprovers"
        Me.lblApprovers.Size = New System.Drawing.Size(111, 13)
        Me.lblApprovers.TabIndex = 3
        Me.lblApprovers.Text = "Available Approvers:"
        Me.lblApprovers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(265, 137)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = true
        '
        'btnaction
        '
        Me.btnaction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnaction.Location = New System.Drawing.Point(184, 137)
        Me.btnaction.Name = "btnaction"
        Me.btnaction.Size = New System.Drawing.Size(75, 23)
        Me.btnaction.TabIndex = 1
        Me.btnaction.Text = "OK"
        Me.btnaction.UseVisualStyleBackColor = true
        '
        'frmPOAppoversEditNew
        '
        Me.AcceptButton = Me.btnaction
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!,13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(352, 171)
        Me.ControlBox = false
        Me.Controls.Add(Me.btnaction)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmPOAppoversEditNew"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Purchase Order Approver"
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        CType(Me.numDocLimit,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox
    Friend WithEvents lblDocumentLimit As System.Windows.Forms.Label
    Friend WithEvents numDocLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboNotification As System.Windows.Forms.ComboBox
    Friend WithEvents btnaction As System.Windows.Forms.Button
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtVendorDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtVendorName As System.Windows.Forms.TextBox
End Class
End Namespace
