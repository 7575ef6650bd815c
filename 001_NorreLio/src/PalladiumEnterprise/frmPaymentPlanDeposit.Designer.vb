Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentPlanDeposit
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
        Me.pnlTenderTypes = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnTestEntries = New System.Windows.Forms.Button()
        Me.pnlChange = New System.Windows.Forms.Panel()
        Me.lblChangeValue = New System.Windows.Forms.Label()
        Me.lblChange = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.pnlTotal = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlTotalContainer = New System.Windows.Forms.Panel()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.pnlTenderTypes.SuspendLayout
        Me.pnlButtons.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.pnlChange.SuspendLayout
        Me.TableLayoutPanel1.SuspendLayout
        Me.pnlTotal.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.pnlTotalContainer.SuspendLayout
        Me.SuspendLayout
        '
        'pnlTenderTypes
        '
        Me.pnlTenderTypes.Controls.Add(Me.lblInfo)
        Me.pnlTenderTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTenderTypes.Location = New System.Drawing.Point(0, 109)
        Me.pnlTenderTypes.Name = "pnlTenderTypes"
        Me.pnlTenderTypes.Size = New System.Drawing.Size(670, 171)
        Me.pnlTenderTypes.TabIndex = 7
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = true
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblInfo.Location = New System.Drawing.Point(208, 23)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(255, 17)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "No Tender Types Have Been Configured"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.Panel3)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 171)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(670, 109)
        Me.pnlButtons.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.Panel3.Controls.Add(Me.btnTestEntries)
        Me.Panel3.Controls.Add(Me.pnlChange)
        Me.Panel3.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel3.Size = New System.Drawing.Size(670, 109)
        Me.Panel3.TabIndex = 7
        '
        'btnTestEntries
        '
        Me.btnTestEntries.Location = New System.Drawing.Point(514, 35)
        Me.btnTestEntries.Name = "btnTestEntries"
        Me.btnTestEntries.Size = New System.Drawing.Size(140, 23)
        Me.btnTestEntries.TabIndex = 3
        Me.btnTestEntries.Text = "Test Entries"
        Me.btnTestEntries.UseVisualStyleBackColor = true
        Me.btnTestEntries.Visible = false
        '
        'pnlChange
        '
        Me.pnlChange.BackColor = System.Drawing.Color.Transparent
        Me.pnlChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChange.Controls.Add(Me.lblChangeValue)
        Me.pnlChange.Controls.Add(Me.lblChange)
        Me.pnlChange.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlChange.Location = New System.Drawing.Point(10, 10)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlChange.Size = New System.Drawing.Size(394, 89)
        Me.pnlChange.TabIndex = 0
        Me.pnlChange.Visible = false
        '
        'lblChangeValue
        '
        Me.lblChangeValue.BackColor = System.Drawing.Color.Transparent
        Me.lblChangeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeValue.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblChangeValue.ForeColor = System.Drawing.Color.Green
        Me.lblChangeValue.Location = New System.Drawing.Point(1, 43)
        Me.lblChangeValue.Name = "lblChangeValue"
        Me.lblChangeValue.Size = New System.Drawing.Size(390, 43)
        Me.lblChangeValue.TabIndex = 1
        Me.lblChangeValue.Text = "0.00"
        Me.lblChangeValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblChange
        '
        Me.lblChange.BackColor = System.Drawing.Color.Transparent
        Me.lblChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChange.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblChange.ForeColor = System.Drawing.Color.Green
        Me.lblChange.Location = New System.Drawing.Point(1, 1)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(390, 43)
        Me.lblChange.TabIndex = 0
        Me.lblChange.Text = "Change:"
        Me.lblChange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(511, 61)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = false
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = false
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = false
        '
        'pnlTotal
        '
        Me.pnlTotal.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTotal.Controls.Add(Me.Panel1)
        Me.pnlTotal.Controls.Add(Me.Panel2)
        Me.pnlTotal.Controls.Add(Me.pnlTotalContainer)
        Me.pnlTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotal.Location = New System.Drawing.Point(0, 0)
        Me.pnlTotal.Name = "pnlTotal"
        Me.pnlTotal.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlTotal.Size = New System.Drawing.Size(670, 109)
        Me.pnlTotal.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(418, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(242, 89)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(238, 43)
        Me.Label1.TabIndex = 1
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Window
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(238, 43)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "References"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(404, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(14, 89)
        Me.Panel2.TabIndex = 2
        '
        'pnlTotalContainer
        '
        Me.pnlTotalContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTotalContainer.Controls.Add(Me.lblTotalValue)
        Me.pnlTotalContainer.Controls.Add(Me.lblTotal)
        Me.pnlTotalContainer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTotalContainer.Location = New System.Drawing.Point(10, 10)
        Me.pnlTotalContainer.Name = "pnlTotalContainer"
        Me.pnlTotalContainer.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlTotalContainer.Size = New System.Drawing.Size(394, 89)
        Me.pnlTotalContainer.TabIndex = 0
        '
        'lblTotalValue
        '
        Me.lblTotalValue.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotalValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalValue.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTotalValue.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblTotalValue.Location = New System.Drawing.Point(1, 43)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(390, 43)
        Me.lblTotalValue.TabIndex = 1
        Me.lblTotalValue.Text = "0.00"
        Me.lblTotalValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Window
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblTotal.Location = New System.Drawing.Point(1, 1)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(390, 43)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmPaymentPlanDeposit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(670, 280)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlTenderTypes)
        Me.Controls.Add(Me.pnlTotal)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmPaymentPlanDeposit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Instalment Sale Deposit"
        Me.pnlTenderTypes.ResumeLayout(false)
        Me.pnlTenderTypes.PerformLayout
        Me.pnlButtons.ResumeLayout(false)
        Me.Panel3.ResumeLayout(false)
        Me.pnlChange.ResumeLayout(false)
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.pnlTotal.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.pnlTotalContainer.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents pnlTenderTypes As Windows.Forms.Panel
    Friend WithEvents pnlButtons As Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As Windows.Forms.Button
    Friend WithEvents Cancel_Button As Windows.Forms.Button
    Friend WithEvents pnlTotal As Windows.Forms.Panel
    Friend WithEvents pnlTotalContainer As Windows.Forms.Panel
    Friend WithEvents lblTotalValue As Windows.Forms.Label
    Friend WithEvents lblTotal As Windows.Forms.Label
    Friend WithEvents lblInfo As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents Panel3 As Windows.Forms.Panel
    Friend WithEvents pnlChange As Windows.Forms.Panel
    Friend WithEvents lblChangeValue As Windows.Forms.Label
    Friend WithEvents lblChange As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents btnTestEntries As Windows.Forms.Button
End Class
End Namespace
