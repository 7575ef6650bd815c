<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCR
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMCR))
        Me.lvwCompanies = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lnkIncomeSum = New System.Windows.Forms.LinkLabel()
        Me.lnkIncomeDT = New System.Windows.Forms.LinkLabel()
        Me.lnkSummaryAged = New System.Windows.Forms.LinkLabel()
        Me.lnkBalSheet = New System.Windows.Forms.LinkLabel()
        Me.lnkIncome = New System.Windows.Forms.LinkLabel()
        Me.lnkTrialBal = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvwCompanies
        '
        Me.lvwCompanies.CheckBoxes = True
        Me.lvwCompanies.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwCompanies.FullRowSelect = True
        Me.lvwCompanies.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCompanies.Location = New System.Drawing.Point(12, 82)
        Me.lvwCompanies.MultiSelect = False
        Me.lvwCompanies.Name = "lvwCompanies"
        Me.lvwCompanies.Size = New System.Drawing.Size(224, 285)
        Me.lvwCompanies.SmallImageList = Me.ImageList1
        Me.lvwCompanies.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwCompanies.TabIndex = 0
        Me.lvwCompanies.UseCompatibleStateImageBehavior = False
        Me.lvwCompanies.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Select Companies"
        Me.ColumnHeader1.Width = 190
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Bank Branch.png")
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetPartial
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lnkIncomeSum, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkIncomeDT, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkSummaryAged, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkBalSheet, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkIncome, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lnkTrialBal, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(242, 133)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(305, 234)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(242, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(313, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Multi-Company Reports"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Report Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(310, 107)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(237, 22)
        Me.txtTitle.TabIndex = 3
        '
        'lnkIncomeSum
        '
        Me.lnkIncomeSum.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkIncomeSum.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkIncomeSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkIncomeSum.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkIncomeSum.Image = CType(resources.GetObject("lnkIncomeSum.Image"), System.Drawing.Image)
        Me.lnkIncomeSum.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkIncomeSum.LinkColor = System.Drawing.Color.Black
        Me.lnkIncomeSum.Location = New System.Drawing.Point(157, 155)
        Me.lnkIncomeSum.Name = "lnkIncomeSum"
        Me.lnkIncomeSum.Size = New System.Drawing.Size(142, 76)
        Me.lnkIncomeSum.TabIndex = 5
        Me.lnkIncomeSum.TabStop = True
        Me.lnkIncomeSum.Text = "Income Summary"
        Me.lnkIncomeSum.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkIncomeSum.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkIncomeDT
        '
        Me.lnkIncomeDT.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkIncomeDT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkIncomeDT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkIncomeDT.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkIncomeDT.Image = CType(resources.GetObject("lnkIncomeDT.Image"), System.Drawing.Image)
        Me.lnkIncomeDT.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkIncomeDT.LinkColor = System.Drawing.Color.Black
        Me.lnkIncomeDT.Location = New System.Drawing.Point(6, 155)
        Me.lnkIncomeDT.Name = "lnkIncomeDT"
        Me.lnkIncomeDT.Size = New System.Drawing.Size(142, 76)
        Me.lnkIncomeDT.TabIndex = 4
        Me.lnkIncomeDT.TabStop = True
        Me.lnkIncomeDT.Text = "Income Detail"
        Me.lnkIncomeDT.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkIncomeDT.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkSummaryAged
        '
        Me.lnkSummaryAged.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkSummaryAged.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkSummaryAged.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkSummaryAged.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSummaryAged.Image = CType(resources.GetObject("lnkSummaryAged.Image"), System.Drawing.Image)
        Me.lnkSummaryAged.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkSummaryAged.LinkColor = System.Drawing.Color.Black
        Me.lnkSummaryAged.Location = New System.Drawing.Point(157, 79)
        Me.lnkSummaryAged.Name = "lnkSummaryAged"
        Me.lnkSummaryAged.Size = New System.Drawing.Size(142, 73)
        Me.lnkSummaryAged.TabIndex = 3
        Me.lnkSummaryAged.TabStop = True
        Me.lnkSummaryAged.Text = "Summary Age Analysis"
        Me.lnkSummaryAged.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkSummaryAged.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkBalSheet
        '
        Me.lnkBalSheet.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkBalSheet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkBalSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkBalSheet.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkBalSheet.Image = My.Resources.Resources.Chart_Gantt
        Me.lnkBalSheet.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkBalSheet.LinkColor = System.Drawing.Color.Black
        Me.lnkBalSheet.Location = New System.Drawing.Point(6, 3)
        Me.lnkBalSheet.Name = "lnkBalSheet"
        Me.lnkBalSheet.Size = New System.Drawing.Size(142, 73)
        Me.lnkBalSheet.TabIndex = 0
        Me.lnkBalSheet.TabStop = True
        Me.lnkBalSheet.Text = "Balance Sheet"
        Me.lnkBalSheet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkBalSheet.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkIncome
        '
        Me.lnkIncome.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkIncome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkIncome.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkIncome.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkIncome.Image = CType(resources.GetObject("lnkIncome.Image"), System.Drawing.Image)
        Me.lnkIncome.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkIncome.LinkColor = System.Drawing.Color.Black
        Me.lnkIncome.Location = New System.Drawing.Point(6, 79)
        Me.lnkIncome.Name = "lnkIncome"
        Me.lnkIncome.Size = New System.Drawing.Size(142, 73)
        Me.lnkIncome.TabIndex = 2
        Me.lnkIncome.TabStop = True
        Me.lnkIncome.Text = "Income Statement"
        Me.lnkIncome.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkIncome.VisitedLinkColor = System.Drawing.Color.Black
        '
        'lnkTrialBal
        '
        Me.lnkTrialBal.ActiveLinkColor = System.Drawing.Color.Black
        Me.lnkTrialBal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkTrialBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lnkTrialBal.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTrialBal.Image = CType(resources.GetObject("lnkTrialBal.Image"), System.Drawing.Image)
        Me.lnkTrialBal.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lnkTrialBal.LinkColor = System.Drawing.Color.Black
        Me.lnkTrialBal.Location = New System.Drawing.Point(157, 3)
        Me.lnkTrialBal.Name = "lnkTrialBal"
        Me.lnkTrialBal.Size = New System.Drawing.Size(142, 73)
        Me.lnkTrialBal.TabIndex = 1
        Me.lnkTrialBal.TabStop = True
        Me.lnkTrialBal.Text = "Trial Balance"
        Me.lnkTrialBal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lnkTrialBal.VisitedLinkColor = System.Drawing.Color.Black
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.PictureBox1.Image = My.Resources.Resources.Palladium_Premium_Header_Banner_535_x_64
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(536, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 45
        Me.PictureBox1.TabStop = False
        '
        'frmMCR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(560, 379)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lvwCompanies)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMCR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "###"
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lvwCompanies As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lnkIncome As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkSummaryAged As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkBalSheet As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTrialBal As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lnkIncomeSum As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkIncomeDT As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
