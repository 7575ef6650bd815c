Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBankTransfer))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnFiles = New System.Windows.Forms.ToolStripButton()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescFrom = New System.Windows.Forms.TextBox()
        Me.cmdFindFrom = New System.Windows.Forms.Button()
        Me.txtAcctFrom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDescTo = New System.Windows.Forms.TextBox()
        Me.cmdFindTo = New System.Windows.Forms.Button()
        Me.txtAcctTo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.cmdFromExchange = New System.Windows.Forms.Button()
        Me.nudFromExchange = New System.Windows.Forms.NumericUpDown()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.lblFromExchange = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdToExchange = New System.Windows.Forms.Button()
        Me.nudToExchange = New System.Windows.Forms.NumericUpDown()
        Me.lblToExchange = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudFromExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudToExchange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.btnJournal, Me.ToolStripSeparator3, Me.btnRecord, Me.btnFiles})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(460, 27)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(59, 24)
        Me.btnNew.Text = "New"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 24)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(71, 24)
        Me.btnRecord.Text = "#Rec#"
        '
        'btnFiles
        '
        Me.btnFiles.BackColor = System.Drawing.Color.Transparent
        Me.btnFiles.Image = CType(resources.GetObject("btnFiles.Image"), System.Drawing.Image)
        Me.btnFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFiles.Name = "btnFiles"
        Me.btnFiles.Size = New System.Drawing.Size(105, 24)
        Me.btnFiles.Text = "Attach Files"
        Me.btnFiles.ToolTipText = "View/Attach Files"
        Me.btnFiles.Visible = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(72, 67)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(227, 26)
        Me.txtComment.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Comment:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(72, 41)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(132, 26)
        Me.dtpDate.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 19)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "From:"
        '
        'txtDescFrom
        '
        Me.txtDescFrom.Location = New System.Drawing.Point(185, 19)
        Me.txtDescFrom.Name = "txtDescFrom"
        Me.txtDescFrom.ReadOnly = True
        Me.txtDescFrom.Size = New System.Drawing.Size(170, 26)
        Me.txtDescFrom.TabIndex = 6
        Me.txtDescFrom.TabStop = False
        '
        'cmdFindFrom
        '
        Me.cmdFindFrom.Image = CType(resources.GetObject("cmdFindFrom.Image"), System.Drawing.Image)
        Me.cmdFindFrom.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindFrom.Location = New System.Drawing.Point(365, 19)
        Me.cmdFindFrom.Name = "cmdFindFrom"
        Me.cmdFindFrom.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindFrom.TabIndex = 0
        Me.cmdFindFrom.UseVisualStyleBackColor = True
        '
        'txtAcctFrom
        '
        Me.txtAcctFrom.Location = New System.Drawing.Point(82, 19)
        Me.txtAcctFrom.Name = "txtAcctFrom"
        Me.txtAcctFrom.ReadOnly = True
        Me.txtAcctFrom.Size = New System.Drawing.Size(97, 26)
        Me.txtAcctFrom.TabIndex = 4
        Me.txtAcctFrom.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 19)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "To:"
        '
        'txtDescTo
        '
        Me.txtDescTo.Location = New System.Drawing.Point(185, 21)
        Me.txtDescTo.Name = "txtDescTo"
        Me.txtDescTo.ReadOnly = True
        Me.txtDescTo.Size = New System.Drawing.Size(170, 26)
        Me.txtDescTo.TabIndex = 7
        Me.txtDescTo.TabStop = False
        '
        'cmdFindTo
        '
        Me.cmdFindTo.Image = CType(resources.GetObject("cmdFindTo.Image"), System.Drawing.Image)
        Me.cmdFindTo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindTo.Location = New System.Drawing.Point(365, 21)
        Me.cmdFindTo.Name = "cmdFindTo"
        Me.cmdFindTo.Size = New System.Drawing.Size(39, 20)
        Me.cmdFindTo.TabIndex = 1
        Me.cmdFindTo.UseVisualStyleBackColor = True
        '
        'txtAcctTo
        '
        Me.txtAcctTo.Location = New System.Drawing.Point(82, 21)
        Me.txtAcctTo.Name = "txtAcctTo"
        Me.txtAcctTo.ReadOnly = True
        Me.txtAcctTo.Size = New System.Drawing.Size(97, 26)
        Me.txtAcctTo.TabIndex = 5
        Me.txtAcctTo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCurrency)
        Me.GroupBox1.Controls.Add(Me.cmdFromExchange)
        Me.GroupBox1.Controls.Add(Me.nudFromExchange)
        Me.GroupBox1.Controls.Add(Me.nudAmount)
        Me.GroupBox1.Controls.Add(Me.lblFromExchange)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAcctFrom)
        Me.GroupBox1.Controls.Add(Me.cmdFindFrom)
        Me.GroupBox1.Controls.Add(Me.txtDescFrom)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 108)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "From"
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(185, 49)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(80, 19)
        Me.lblCurrency.TabIndex = 10
        Me.lblCurrency.Text = "#Currency#"
        '
        'cmdFromExchange
        '
        Me.cmdFromExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFromExchange.Image = My.Resources.Resources.Refresh
        Me.cmdFromExchange.Location = New System.Drawing.Point(185, 75)
        Me.cmdFromExchange.Name = "cmdFromExchange"
        Me.cmdFromExchange.Size = New System.Drawing.Size(26, 22)
        Me.cmdFromExchange.TabIndex = 9
        Me.cmdFromExchange.UseVisualStyleBackColor = True
        '
        'nudFromExchange
        '
        Me.nudFromExchange.DecimalPlaces = 6
        Me.nudFromExchange.Location = New System.Drawing.Point(83, 75)
        Me.nudFromExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudFromExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudFromExchange.Name = "nudFromExchange"
        Me.nudFromExchange.Size = New System.Drawing.Size(96, 26)
        Me.nudFromExchange.TabIndex = 8
        Me.nudFromExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudFromExchange.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudFromExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudAmount.Location = New System.Drawing.Point(82, 47)
        Me.nudAmount.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.Size = New System.Drawing.Size(97, 26)
        Me.nudAmount.TabIndex = 2
        Me.nudAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmount.ThousandsSeparator = True
        '
        'lblFromExchange
        '
        Me.lblFromExchange.AutoSize = True
        Me.lblFromExchange.Location = New System.Drawing.Point(18, 77)
        Me.lblFromExchange.Name = "lblFromExchange"
        Me.lblFromExchange.Size = New System.Drawing.Size(69, 19)
        Me.lblFromExchange.TabIndex = 7
        Me.lblFromExchange.Text = "Exchange:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 19)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Amount:"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 305)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(460, 25)
        Me.stsCompany.SizingGrip = False
        Me.stsCompany.TabIndex = 8
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(275, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(170, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdToExchange)
        Me.GroupBox2.Controls.Add(Me.nudToExchange)
        Me.GroupBox2.Controls.Add(Me.lblToExchange)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtAcctTo)
        Me.GroupBox2.Controls.Add(Me.cmdFindTo)
        Me.GroupBox2.Controls.Add(Me.txtDescTo)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 209)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(435, 85)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "To"
        '
        'cmdToExchange
        '
        Me.cmdToExchange.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdToExchange.Image = My.Resources.Resources.Refresh
        Me.cmdToExchange.Location = New System.Drawing.Point(185, 49)
        Me.cmdToExchange.Name = "cmdToExchange"
        Me.cmdToExchange.Size = New System.Drawing.Size(26, 22)
        Me.cmdToExchange.TabIndex = 12
        Me.cmdToExchange.UseVisualStyleBackColor = True
        '
        'nudToExchange
        '
        Me.nudToExchange.DecimalPlaces = 6
        Me.nudToExchange.Location = New System.Drawing.Point(83, 49)
        Me.nudToExchange.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudToExchange.Minimum = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.nudToExchange.Name = "nudToExchange"
        Me.nudToExchange.Size = New System.Drawing.Size(96, 26)
        Me.nudToExchange.TabIndex = 11
        Me.nudToExchange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudToExchange.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        Me.nudToExchange.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblToExchange
        '
        Me.lblToExchange.AutoSize = True
        Me.lblToExchange.Location = New System.Drawing.Point(18, 51)
        Me.lblToExchange.Name = "lblToExchange"
        Me.lblToExchange.Size = New System.Drawing.Size(69, 19)
        Me.lblToExchange.TabIndex = 10
        Me.lblToExchange.Text = "Exchange:"
        '
        'frmBankTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.stsCompany)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBankTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bank Transfer"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudFromExchange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudToExchange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindFrom As System.Windows.Forms.Button
    Friend WithEvents txtAcctFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDescTo As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindTo As System.Windows.Forms.Button
    Friend WithEvents txtAcctTo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblFromExchange As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFromExchange As System.Windows.Forms.Button
    Friend WithEvents nudFromExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdToExchange As System.Windows.Forms.Button
    Friend WithEvents nudToExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblToExchange As System.Windows.Forms.Label
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents btnFiles As System.Windows.Forms.ToolStripButton
End Class
End Namespace
