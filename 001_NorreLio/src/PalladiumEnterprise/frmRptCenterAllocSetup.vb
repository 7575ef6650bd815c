Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The profit-centre allocation report's setup (frmRptCenterAlloc's OptionsForm): the centre income
''' setup's year, period, centre list, level and summary choices, which are all frmRptCenterAlloc reads.
''' </summary>
Public Class frmRptCenterAllocSetup
    Inherits frmRptCenterIncomeSetup

    Private Sub frmRptCenterAllocSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Profit Centre Allocations"
    End Sub

End Class
End Namespace
