Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The departmental balance sheet's setup (frmRptBalSheetDept's OptionsForm): the departmental trial
''' balance setup's department, year, as-at date and currency choices, which are all
''' frmRptBalSheetDept reads. A balance sheet is always as at a date and lists every balance-sheet
''' account, so the opening-balances and omit-zero choices are hidden.
''' </summary>
Public Class frmRptBalSheetDeptSet
    Inherits frmRptTrialBalDeptSet

    Private Sub frmRptBalSheetDeptSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Balance Sheet by Department"
        optAsAt.Checked = True
        optOpenBalances.Visible = False
        chkOmitZero.Visible = False
    End Sub

End Class
End Namespace
