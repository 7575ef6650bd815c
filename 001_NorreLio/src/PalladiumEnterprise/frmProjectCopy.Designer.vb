Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectCopy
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkProjectInfo = New System.Windows.Forms.CheckBox()
        Me.chkBudget = New System.Windows.Forms.CheckBox()
        Me.chkPaymentSchedule = New System.Windows.Forms.CheckBox()
        Me.chkContacts = New System.Windows.Forms.CheckBox()
        Me.chkProblemLog = New System.Windows.Forms.CheckBox()
        Me.chkProjectLog = New System.Windows.Forms.CheckBox()
        Me.chkOptFields = New System.Windows.Forms.CheckBox()
        Me.chkNotes = New System.Windows.Forms.CheckBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.gbxProjectTabs = New System.Windows.Forms.GroupBox()
        Me.chkFOther = New System.Windows.Forms.CheckBox()
        Me.chkGuarantees = New System.Windows.Forms.CheckBox()
        Me.chkInsurance = New System.Windows.Forms.CheckBox()
        Me.chkResources = New System.Windows.Forms.CheckBox()
        Me.chkCheckList = New System.Windows.Forms.CheckBox()
        Me.gbxProjectTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 31)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please Select the Information you would like to Copy to the New Project"
        '
        'chkProjectInfo
        '
        Me.chkProjectInfo.AutoSize = True
        Me.chkProjectInfo.Location = New System.Drawing.Point(15, 21)
        Me.chkProjectInfo.Name = "chkProjectInfo"
        Me.chkProjectInfo.Size = New System.Drawing.Size(125, 17)
        Me.chkProjectInfo.TabIndex = 1
        Me.chkProjectInfo.Text = "Project Information"
        Me.chkProjectInfo.UseVisualStyleBackColor = True
        '
        'chkBudget
        '
        Me.chkBudget.AutoSize = True
        Me.chkBudget.Location = New System.Drawing.Point(15, 44)
        Me.chkBudget.Name = "chkBudget"
        Me.chkBudget.Size = New System.Drawing.Size(64, 17)
        Me.chkBudget.TabIndex = 2
        Me.chkBudget.Text = "Budget"
        Me.chkBudget.UseVisualStyleBackColor = True
        '
        'chkPaymentSchedule
        '
        Me.chkPaymentSchedule.AutoSize = True
        Me.chkPaymentSchedule.Location = New System.Drawing.Point(15, 67)
        Me.chkPaymentSchedule.Name = "chkPaymentSchedule"
        Me.chkPaymentSchedule.Size = New System.Drawing.Size(119, 17)
        Me.chkPaymentSchedule.TabIndex = 3
        Me.chkPaymentSchedule.Text = "Payment Schedule"
        Me.chkPaymentSchedule.UseVisualStyleBackColor = True
        '
        'chkContacts
        '
        Me.chkContacts.AutoSize = True
        Me.chkContacts.Location = New System.Drawing.Point(15, 90)
        Me.chkContacts.Name = "chkContacts"
        Me.chkContacts.Size = New System.Drawing.Size(71, 17)
        Me.chkContacts.TabIndex = 4
        Me.chkContacts.Text = "Contacts"
        Me.chkContacts.UseVisualStyleBackColor = True
        '
        'chkProblemLog
        '
        Me.chkProblemLog.AutoSize = True
        Me.chkProblemLog.Location = New System.Drawing.Point(15, 160)
        Me.chkProblemLog.Name = "chkProblemLog"
        Me.chkProblemLog.Size = New System.Drawing.Size(90, 17)
        Me.chkProblemLog.TabIndex = 5
        Me.chkProblemLog.Text = "Problem Log"
        Me.chkProblemLog.UseVisualStyleBackColor = True
        '
        'chkProjectLog
        '
        Me.chkProjectLog.AutoSize = True
        Me.chkProjectLog.Location = New System.Drawing.Point(169, 21)
        Me.chkProjectLog.Name = "chkProjectLog"
        Me.chkProjectLog.Size = New System.Drawing.Size(83, 17)
        Me.chkProjectLog.TabIndex = 6
        Me.chkProjectLog.Text = "Project Log"
        Me.chkProjectLog.UseVisualStyleBackColor = True
        '
        'chkOptFields
        '
        Me.chkOptFields.AutoSize = True
        Me.chkOptFields.Location = New System.Drawing.Point(169, 44)
        Me.chkOptFields.Name = "chkOptFields"
        Me.chkOptFields.Size = New System.Drawing.Size(105, 17)
        Me.chkOptFields.TabIndex = 7
        Me.chkOptFields.Text = "Optional Fields"
        Me.chkOptFields.UseVisualStyleBackColor = True
        '
        'chkNotes
        '
        Me.chkNotes.AutoSize = True
        Me.chkNotes.Location = New System.Drawing.Point(169, 67)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Size = New System.Drawing.Size(56, 17)
        Me.chkNotes.TabIndex = 8
        Me.chkNotes.Text = "Notes"
        Me.chkNotes.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(155, 243)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(236, 243)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'gbxProjectTabs
        '
        Me.gbxProjectTabs.Controls.Add(Me.chkCheckList)
        Me.gbxProjectTabs.Controls.Add(Me.chkFOther)
        Me.gbxProjectTabs.Controls.Add(Me.chkGuarantees)
        Me.gbxProjectTabs.Controls.Add(Me.chkInsurance)
        Me.gbxProjectTabs.Controls.Add(Me.chkResources)
        Me.gbxProjectTabs.Controls.Add(Me.chkProjectInfo)
        Me.gbxProjectTabs.Controls.Add(Me.chkBudget)
        Me.gbxProjectTabs.Controls.Add(Me.chkPaymentSchedule)
        Me.gbxProjectTabs.Controls.Add(Me.chkNotes)
        Me.gbxProjectTabs.Controls.Add(Me.chkContacts)
        Me.gbxProjectTabs.Controls.Add(Me.chkOptFields)
        Me.gbxProjectTabs.Controls.Add(Me.chkProblemLog)
        Me.gbxProjectTabs.Controls.Add(Me.chkProjectLog)
        Me.gbxProjectTabs.Location = New System.Drawing.Point(12, 43)
        Me.gbxProjectTabs.Name = "gbxProjectTabs"
        Me.gbxProjectTabs.Size = New System.Drawing.Size(299, 194)
        Me.gbxProjectTabs.TabIndex = 11
        Me.gbxProjectTabs.TabStop = False
        Me.gbxProjectTabs.Text = "Project Copy Options"
        '
        'chkFOther
        '
        Me.chkFOther.AutoSize = True
        Me.chkFOther.Location = New System.Drawing.Point(169, 114)
        Me.chkFOther.Name = "chkFOther"
        Me.chkFOther.Size = New System.Drawing.Size(105, 17)
        Me.chkFOther.TabIndex = 12
        Me.chkFOther.Text = "Financial Other"
        Me.chkFOther.UseVisualStyleBackColor = True
        '
        'chkGuarantees
        '
        Me.chkGuarantees.AutoSize = True
        Me.chkGuarantees.Location = New System.Drawing.Point(15, 137)
        Me.chkGuarantees.Name = "chkGuarantees"
        Me.chkGuarantees.Size = New System.Drawing.Size(85, 17)
        Me.chkGuarantees.TabIndex = 11
        Me.chkGuarantees.Text = "Guarantees"
        Me.chkGuarantees.UseVisualStyleBackColor = True
        '
        'chkInsurance
        '
        Me.chkInsurance.AutoSize = True
        Me.chkInsurance.Location = New System.Drawing.Point(169, 90)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.Size = New System.Drawing.Size(76, 17)
        Me.chkInsurance.TabIndex = 10
        Me.chkInsurance.Text = "Insurance"
        Me.chkInsurance.UseVisualStyleBackColor = True
        '
        'chkResources
        '
        Me.chkResources.AutoSize = True
        Me.chkResources.Location = New System.Drawing.Point(15, 113)
        Me.chkResources.Name = "chkResources"
        Me.chkResources.Size = New System.Drawing.Size(78, 17)
        Me.chkResources.TabIndex = 9
        Me.chkResources.Text = "Resources"
        Me.chkResources.UseVisualStyleBackColor = True
        '
        'chkCheckList
        '
        Me.chkCheckList.AutoSize = True
        Me.chkCheckList.Location = New System.Drawing.Point(169, 137)
        Me.chkCheckList.Name = "chkCheckList"
        Me.chkCheckList.Size = New System.Drawing.Size(77, 17)
        Me.chkCheckList.TabIndex = 13
        Me.chkCheckList.Text = "Check List"
        Me.chkCheckList.UseVisualStyleBackColor = True
        '
        'frmProjectCopy
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(323, 278)
        Me.Controls.Add(Me.gbxProjectTabs)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmProjectCopy"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copy Project Information"
        Me.gbxProjectTabs.ResumeLayout(False)
        Me.gbxProjectTabs.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkProjectInfo As System.Windows.Forms.CheckBox
    Friend WithEvents chkBudget As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaymentSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents chkContacts As System.Windows.Forms.CheckBox
    Friend WithEvents chkProblemLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkProjectLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkOptFields As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents gbxProjectTabs As System.Windows.Forms.GroupBox
    Friend WithEvents chkResources As CheckBox
    Friend WithEvents chkFOther As CheckBox
    Friend WithEvents chkGuarantees As CheckBox
    Friend WithEvents chkInsurance As CheckBox
    Friend WithEvents chkCheckList As CheckBox
End Class
End Namespace
