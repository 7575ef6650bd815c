Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSalesInvoiceItemDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInvoiceItemDetails))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Button1 = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.gbxDims = New System.Windows.Forms.GroupBox
        Me.nudWeight = New System.Windows.Forms.NumericUpDown
        Me.nudLength = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudHeight = New System.Windows.Forms.NumericUpDown
        Me.nudWidth = New System.Windows.Forms.NumericUpDown
        Me.flxParcelDetails = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.nudNoOfParcel = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtServiceType = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtWaybillNo = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtSuburb = New System.Windows.Forms.TextBox
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtPostal = New System.Windows.Forms.TextBox
        Me.lblPost = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbxDims.SuspendLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxParcelDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudNoOfParcel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(523, 477)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(106, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(91, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Cancel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Button1.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(97, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'gbxDims
        '
        Me.gbxDims.Controls.Add(Me.nudWeight)
        Me.gbxDims.Controls.Add(Me.nudLength)
        Me.gbxDims.Controls.Add(Me.Label8)
        Me.gbxDims.Controls.Add(Me.Label4)
        Me.gbxDims.Controls.Add(Me.Label6)
        Me.gbxDims.Controls.Add(Me.Label7)
        Me.gbxDims.Controls.Add(Me.nudHeight)
        Me.gbxDims.Controls.Add(Me.nudWidth)
        Me.gbxDims.Location = New System.Drawing.Point(8, 126)
        Me.gbxDims.Name = "gbxDims"
        Me.gbxDims.Size = New System.Drawing.Size(394, 81)
        Me.gbxDims.TabIndex = 1
        Me.gbxDims.TabStop = False
        Me.gbxDims.Text = "Dimensions"
        '
        'nudWeight
        '
        Me.nudWeight.DecimalPlaces = 2
        Me.nudWeight.Location = New System.Drawing.Point(65, 19)
        Me.nudWeight.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudWeight.Name = "nudWeight"
        Me.nudWeight.Size = New System.Drawing.Size(120, 22)
        Me.nudWeight.TabIndex = 0
        Me.nudWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeight.ThousandsSeparator = True
        '
        'nudLength
        '
        Me.nudLength.DecimalPlaces = 2
        Me.nudLength.Location = New System.Drawing.Point(251, 19)
        Me.nudLength.Maximum = New Decimal(New Integer() {-727379968, 232, 0, 0})
        Me.nudLength.Name = "nudLength"
        Me.nudLength.Size = New System.Drawing.Size(120, 22)
        Me.nudLength.TabIndex = 2
        Me.nudLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLength.ThousandsSeparator = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(199, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Length:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Weight:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(199, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Width:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Height:"
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 2
        Me.nudHeight.Location = New System.Drawing.Point(65, 47)
        Me.nudHeight.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(120, 22)
        Me.nudHeight.TabIndex = 1
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHeight.ThousandsSeparator = True
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 2
        Me.nudWidth.Location = New System.Drawing.Point(251, 47)
        Me.nudWidth.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(120, 22)
        Me.nudWidth.TabIndex = 3
        Me.nudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWidth.ThousandsSeparator = True
        '
        'flxParcelDetails
        '
        Me.flxParcelDetails.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxParcelDetails.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxParcelDetails.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxParcelDetails.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxParcelDetails.ColumnInfo = resources.GetString("flxParcelDetails.ColumnInfo")
        Me.flxParcelDetails.ExtendLastCol = True
        Me.flxParcelDetails.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxParcelDetails.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxParcelDetails.Location = New System.Drawing.Point(8, 215)
        Me.flxParcelDetails.Name = "flxParcelDetails"
        Me.flxParcelDetails.Rows.Count = 1
        Me.flxParcelDetails.Rows.DefaultSize = 21
        Me.flxParcelDetails.Size = New System.Drawing.Size(715, 251)
        Me.flxParcelDetails.StyleInfo = resources.GetString("flxParcelDetails.StyleInfo")
        Me.flxParcelDetails.TabIndex = 3
        Me.flxParcelDetails.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudNoOfParcel)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtServiceType)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtWaybillNo)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(394, 108)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parcel Information"
        '
        'nudNoOfParcel
        '
        Me.nudNoOfParcel.Location = New System.Drawing.Point(109, 75)
        Me.nudNoOfParcel.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudNoOfParcel.Name = "nudNoOfParcel"
        Me.nudNoOfParcel.Size = New System.Drawing.Size(87, 22)
        Me.nudNoOfParcel.TabIndex = 0
        Me.nudNoOfParcel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudNoOfParcel.ThousandsSeparator = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "No Of Parcels:"
        '
        'txtServiceType
        '
        Me.txtServiceType.Enabled = False
        Me.txtServiceType.Location = New System.Drawing.Point(109, 47)
        Me.txtServiceType.MaxLength = 500
        Me.txtServiceType.Name = "txtServiceType"
        Me.txtServiceType.Size = New System.Drawing.Size(186, 22)
        Me.txtServiceType.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Service Type:"
        '
        'txtWaybillNo
        '
        Me.txtWaybillNo.Enabled = False
        Me.txtWaybillNo.Location = New System.Drawing.Point(109, 19)
        Me.txtWaybillNo.MaxLength = 500
        Me.txtWaybillNo.Name = "txtWaybillNo"
        Me.txtWaybillNo.Size = New System.Drawing.Size(186, 22)
        Me.txtWaybillNo.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(92, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Waybill Number:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.txtSuburb)
        Me.GroupBox2.Controls.Add(Me.txtStreet1)
        Me.GroupBox2.Controls.Add(Me.txtStreet2)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.txtPostal)
        Me.GroupBox2.Controls.Add(Me.lblPost)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(408, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(311, 195)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Receiver Address"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(11, 78)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(48, 13)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Suburb:"
        '
        'txtSuburb
        '
        Me.txtSuburb.Location = New System.Drawing.Point(75, 75)
        Me.txtSuburb.MaxLength = 30
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.Size = New System.Drawing.Size(222, 22)
        Me.txtSuburb.TabIndex = 2
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(75, 19)
        Me.txtStreet1.MaxLength = 30
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(222, 22)
        Me.txtStreet1.TabIndex = 0
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(75, 47)
        Me.txtStreet2.MaxLength = 30
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(222, 22)
        Me.txtStreet2.TabIndex = 1
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(75, 103)
        Me.txtCity.MaxLength = 30
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(222, 22)
        Me.txtCity.TabIndex = 3
        '
        'txtPostal
        '
        Me.txtPostal.Location = New System.Drawing.Point(75, 131)
        Me.txtPostal.MaxLength = 6
        Me.txtPostal.Name = "txtPostal"
        Me.txtPostal.Size = New System.Drawing.Size(82, 22)
        Me.txtPostal.TabIndex = 4
        '
        'lblPost
        '
        Me.lblPost.AutoSize = True
        Me.lblPost.Location = New System.Drawing.Point(11, 134)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(46, 13)
        Me.lblPost.TabIndex = 9
        Me.lblPost.Text = "#Post#:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "City:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Street 2:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Street 1:"
        '
        'frmSalesInvoiceItemDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(729, 518)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.flxParcelDetails)
        Me.Controls.Add(Me.gbxDims)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 1000)
        Me.MinimizeBox = False
        Me.Name = "frmSalesInvoiceItemDetails"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Invoice Item Details"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbxDims.ResumeLayout(False)
        Me.gbxDims.PerformLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxParcelDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudNoOfParcel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbxDims As System.Windows.Forms.GroupBox
    Friend WithEvents nudWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents flxParcelDetails As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudNoOfParcel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtServiceType As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWaybillNo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtSuburb As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblPost As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
End Namespace
