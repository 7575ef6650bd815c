Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Options of the budget analysis (frmRptBudgetAnalysis): the period, which the report passes to
''' prBudgetAnalysis_Select as its start and end dates.
''' </summary>
Public Class frmRptBudgetAnalysisSetup

    Dim blnAlreadyLoaded As Boolean = False

    Private Sub frmRptBudgetAnalysisSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The dialog is reused by the report window's Redo, so the user's last period stays.
        If Not blnAlreadyLoaded Then
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = mSysVariables.dteSessionDate
            blnAlreadyLoaded = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

End Class
End Namespace
