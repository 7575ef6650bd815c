Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplitPayments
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.flpTenderCurrency = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlTotal = New System.Windows.Forms.Panel()
        Me.pnlChangeNew = New System.Windows.Forms.Panel()
        Me.pnlChange = New System.Windows.Forms.Panel()
        Me.lblChangeValue = New System.Windows.Forms.Label()
        Me.lblChange = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlTotalContainer = New System.Windows.Forms.Panel()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlCashGaurdError = New System.Windows.Forms.Panel()
        Me.pnlCashGaurdStatus = New System.Windows.Forms.Panel()
        Me.lblCashGaurd = New System.Windows.Forms.Label()
        Me.lblCashGaurdMode = New System.Windows.Forms.Label()
        Me.lblCashGaurdStatus = New System.Windows.Forms.Label()
        Me.lblCashGaurdError = New System.Windows.Forms.Label()
        Me.lblCashGaurdErrorValue = New System.Windows.Forms.Label()
        Me.lblCashGaurdModeValue = New System.Windows.Forms.Label()
        Me.lblCashGaurdStatusValue = New System.Windows.Forms.Label()
        Me.pnlTenderTypes.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlTotal.SuspendLayout()
        Me.pnlChangeNew.SuspendLayout()
        Me.pnlChange.SuspendLayout()
        Me.pnlTotalContainer.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlCashGaurdError.SuspendLayout()
        Me.pnlCashGaurdStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTenderTypes
        '
        Me.pnlTenderTypes.AutoScroll = True
        Me.pnlTenderTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTenderTypes.Controls.Add(Me.lblInfo)
        Me.pnlTenderTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTenderTypes.Location = New System.Drawing.Point(0, 0)
        Me.pnlTenderTypes.Name = "pnlTenderTypes"
        Me.pnlTenderTypes.Size = New System.Drawing.Size(711, 454)
        Me.pnlTenderTypes.TabIndex = 7
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(204, 155)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(253, 17)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "No Tender Types Have Been Configured"
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.pnlCashGaurdStatus)
        Me.pnlButtons.Controls.Add(Me.pnlCashGaurdError)
        Me.pnlButtons.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 607)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(711, 56)
        Me.pnlButtons.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(559, 20)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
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
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'flpTenderCurrency
        '
        Me.flpTenderCurrency.AutoScroll = True
        Me.flpTenderCurrency.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.flpTenderCurrency.Location = New System.Drawing.Point(0, 563)
        Me.flpTenderCurrency.Name = "flpTenderCurrency"
        Me.flpTenderCurrency.Size = New System.Drawing.Size(711, 44)
        Me.flpTenderCurrency.TabIndex = 3
        '
        'pnlTotal
        '
        Me.pnlTotal.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTotal.Controls.Add(Me.pnlChangeNew)
        Me.pnlTotal.Controls.Add(Me.Panel2)
        Me.pnlTotal.Controls.Add(Me.pnlTotalContainer)
        Me.pnlTotal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTotal.Location = New System.Drawing.Point(0, 0)
        Me.pnlTotal.Name = "pnlTotal"
        Me.pnlTotal.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlTotal.Size = New System.Drawing.Size(711, 109)
        Me.pnlTotal.TabIndex = 6
        '
        'pnlChangeNew
        '
        Me.pnlChangeNew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChangeNew.Controls.Add(Me.pnlChange)
        Me.pnlChangeNew.Location = New System.Drawing.Point(430, 10)
        Me.pnlChangeNew.Name = "pnlChangeNew"
        Me.pnlChangeNew.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlChangeNew.Size = New System.Drawing.Size(272, 89)
        Me.pnlChangeNew.TabIndex = 1
        Me.pnlChangeNew.Visible = False
        '
        'pnlChange
        '
        Me.pnlChange.BackColor = System.Drawing.Color.Transparent
        Me.pnlChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChange.Controls.Add(Me.lblChangeValue)
        Me.pnlChange.Controls.Add(Me.lblChange)
        Me.pnlChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChange.Location = New System.Drawing.Point(1, 1)
        Me.pnlChange.Name = "pnlChange"
        Me.pnlChange.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlChange.Size = New System.Drawing.Size(268, 85)
        Me.pnlChange.TabIndex = 1
        '
        'lblChangeValue
        '
        Me.lblChangeValue.BackColor = System.Drawing.Color.Transparent
        Me.lblChangeValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChangeValue.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChangeValue.ForeColor = System.Drawing.Color.Green
        Me.lblChangeValue.Location = New System.Drawing.Point(-1, 41)
        Me.lblChangeValue.Name = "lblChangeValue"
        Me.lblChangeValue.Size = New System.Drawing.Size(268, 46)
        Me.lblChangeValue.TabIndex = 1
        Me.lblChangeValue.Text = "0.00"
        Me.lblChangeValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblChange
        '
        Me.lblChange.BackColor = System.Drawing.Color.Transparent
        Me.lblChange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChange.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChange.ForeColor = System.Drawing.Color.Green
        Me.lblChange.Location = New System.Drawing.Point(-1, -3)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(268, 46)
        Me.lblChange.TabIndex = 0
        Me.lblChange.Text = "Change:"
        Me.lblChange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(404, 10)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(24, 89)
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
        Me.lblTotalValue.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.lblTotal.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblTotal.Location = New System.Drawing.Point(1, 1)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(390, 43)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.pnlTenderTypes)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 109)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(711, 454)
        Me.Panel1.TabIndex = 9
        '
        'pnlCashGaurdError
        '
        Me.pnlCashGaurdError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCashGaurdError.Controls.Add(Me.lblCashGaurdErrorValue)
        Me.pnlCashGaurdError.Controls.Add(Me.lblCashGaurdError)
        Me.pnlCashGaurdError.Location = New System.Drawing.Point(6, 28)
        Me.pnlCashGaurdError.Name = "pnlCashGaurdError"
        Me.pnlCashGaurdError.Size = New System.Drawing.Size(543, 24)
        Me.pnlCashGaurdError.TabIndex = 3
        '
        'pnlCashGaurdStatus
        '
        Me.pnlCashGaurdStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCashGaurdStatus.Controls.Add(Me.lblCashGaurdStatusValue)
        Me.pnlCashGaurdStatus.Controls.Add(Me.lblCashGaurdModeValue)
        Me.pnlCashGaurdStatus.Controls.Add(Me.lblCashGaurdStatus)
        Me.pnlCashGaurdStatus.Controls.Add(Me.lblCashGaurdMode)
        Me.pnlCashGaurdStatus.Controls.Add(Me.lblCashGaurd)
        Me.pnlCashGaurdStatus.Location = New System.Drawing.Point(6, 5)
        Me.pnlCashGaurdStatus.Name = "pnlCashGaurdStatus"
        Me.pnlCashGaurdStatus.Size = New System.Drawing.Size(543, 24)
        Me.pnlCashGaurdStatus.TabIndex = 4
        '
        'lblCashGaurd
        '
        Me.lblCashGaurd.AutoSize = True
        Me.lblCashGaurd.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashGaurd.Location = New System.Drawing.Point(5, 2)
        Me.lblCashGaurd.Name = "lblCashGaurd"
        Me.lblCashGaurd.Size = New System.Drawing.Size(78, 17)
        Me.lblCashGaurd.TabIndex = 0
        Me.lblCashGaurd.Text = "Cash Guard"
        '
        'lblCashGaurdMode
        '
        Me.lblCashGaurdMode.AutoSize = True
        Me.lblCashGaurdMode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCashGaurdMode.Location = New System.Drawing.Point(127, 2)
        Me.lblCashGaurdMode.Name = "lblCashGaurdMode"
        Me.lblCashGaurdMode.Size = New System.Drawing.Size(47, 17)
        Me.lblCashGaurdMode.TabIndex = 1
        Me.lblCashGaurdMode.Text = "Mode:"
        '
        'lblCashGaurdStatus
        '
        Me.lblCashGaurdStatus.AutoSize = True
        Me.lblCashGaurdStatus.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCashGaurdStatus.Location = New System.Drawing.Point(357, 2)
        Me.lblCashGaurdStatus.Name = "lblCashGaurdStatus"
        Me.lblCashGaurdStatus.Size = New System.Drawing.Size(50, 17)
        Me.lblCashGaurdStatus.TabIndex = 2
        Me.lblCashGaurdStatus.Text = "Status:"
        '
        'lblCashGaurdError
        '
        Me.lblCashGaurdError.AutoSize = True
        Me.lblCashGaurdError.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCashGaurdError.Location = New System.Drawing.Point(5, 2)
        Me.lblCashGaurdError.Name = "lblCashGaurdError"
        Me.lblCashGaurdError.Size = New System.Drawing.Size(47, 17)
        Me.lblCashGaurdError.TabIndex = 0
        Me.lblCashGaurdError.Text = "Error: "
        '
        'lblCashGaurdErrorValue
        '
        Me.lblCashGaurdErrorValue.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashGaurdErrorValue.ForeColor = System.Drawing.Color.Red
        Me.lblCashGaurdErrorValue.Location = New System.Drawing.Point(53, 2)
        Me.lblCashGaurdErrorValue.Name = "lblCashGaurdErrorValue"
        Me.lblCashGaurdErrorValue.Size = New System.Drawing.Size(485, 20)
        Me.lblCashGaurdErrorValue.TabIndex = 1
        '
        'lblCashGaurdModeValue
        '
        Me.lblCashGaurdModeValue.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashGaurdModeValue.ForeColor = System.Drawing.Color.Green
        Me.lblCashGaurdModeValue.Location = New System.Drawing.Point(173, 2)
        Me.lblCashGaurdModeValue.Name = "lblCashGaurdModeValue"
        Me.lblCashGaurdModeValue.Size = New System.Drawing.Size(183, 20)
        Me.lblCashGaurdModeValue.TabIndex = 3
        '
        'lblCashGaurdStatusValue
        '
        Me.lblCashGaurdStatusValue.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCashGaurdStatusValue.ForeColor = System.Drawing.Color.Green
        Me.lblCashGaurdStatusValue.Location = New System.Drawing.Point(406, 2)
        Me.lblCashGaurdStatusValue.Name = "lblCashGaurdStatusValue"
        Me.lblCashGaurdStatusValue.Size = New System.Drawing.Size(132, 20)
        Me.lblCashGaurdStatusValue.TabIndex = 4
        '
        'frmSplitPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(711, 663)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.flpTenderCurrency)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlTotal)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplitPayments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Split Payment"
        Me.pnlTenderTypes.ResumeLayout(False)
        Me.pnlTenderTypes.PerformLayout()
        Me.pnlButtons.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlTotal.ResumeLayout(False)
        Me.pnlChangeNew.ResumeLayout(False)
        Me.pnlChange.ResumeLayout(False)
        Me.pnlTotalContainer.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlCashGaurdError.ResumeLayout(False)
        Me.pnlCashGaurdError.PerformLayout()
        Me.pnlCashGaurdStatus.ResumeLayout(False)
        Me.pnlCashGaurdStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTenderTypes As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents pnlTotal As System.Windows.Forms.Panel
    Friend WithEvents pnlTotalContainer As System.Windows.Forms.Panel
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlChangeNew As System.Windows.Forms.Panel
    Friend WithEvents pnlChange As System.Windows.Forms.Panel
    Friend WithEvents lblChangeValue As System.Windows.Forms.Label
    Friend WithEvents lblChange As System.Windows.Forms.Label
    Friend WithEvents flpTenderCurrency As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlCashGaurdStatus As System.Windows.Forms.Panel
    Friend WithEvents pnlCashGaurdError As System.Windows.Forms.Panel
    Friend WithEvents lblCashGaurdStatusValue As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurdModeValue As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurdStatus As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurdMode As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurd As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurdErrorValue As System.Windows.Forms.Label
    Friend WithEvents lblCashGaurdError As System.Windows.Forms.Label
End Class
End Namespace
