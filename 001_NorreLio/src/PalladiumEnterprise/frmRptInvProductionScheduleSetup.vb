Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Options of the production schedule report (frmRptInvProductionSchedule): the range of start
''' and due dates, detail or summary, and which productions (all, pending, behind schedule,
''' completed).
''' </summary>
Public Class frmRptInvProductionScheduleSetup

    Dim blnAlreadyLoaded As Boolean = False

    Private Sub frmRptInvProductionScheduleSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The dialog is reused by the report window, so the user's last range stays.
        If Not blnAlreadyLoaded Then
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = mSysVariables.dteCurrentYearEnds
            blnAlreadyLoaded = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
