Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The balance sheet's setup (frmRptBalSheet's OptionsForm): the trial balance setup's year, as-at
''' date and currency choices, which are all frmRptBalSheet reads. A balance sheet is always as at
''' a date and lists every balance-sheet account, so the opening-balances and omit-zero choices are
''' hidden.
''' </summary>
Public Class frmRptBalSheetSetup
    Inherits frmRptTrialBalSetup

    Private Sub frmRptBalSheetSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Balance Sheet"
        optAsAt.Checked = True
        optOpenBalances.Visible = False
        chkOmitZero.Visible = False
    End Sub

End Class
End Namespace
