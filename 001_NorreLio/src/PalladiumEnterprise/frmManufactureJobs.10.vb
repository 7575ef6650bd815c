' Recalculates the manufacture job's component quantities and costs from the grids, and locks the
' form once a job has been recorded. CalcManufactureQty reads each component row against its
' quantity to build, writes the derived quantity and cost back into the same grid, then refreshes
' the summary totals. LockDownAfterRecord turns the entry controls read-only and sets which
' actions stay available, based on the status label.
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports System.Math
Imports NorreLio.PalladiumEnterprise.Enumerations
Imports NorreLio.Palladium.Common.Enumarations
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DataAccess

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every row of the inventory, labour, machinery and overhead grids, then refreshes
    ''' the totals.
    ''' </summary>
    Private Sub CalcManufactureQty()
        Try

            ' Commits any cell still being edited, so the loops below read the values the user has
            ' just typed.
            flxByProducts.FinishEditing()
            flxInventory.FinishEditing()
            flxLabour.FinishEditing()
            flxMachinery.FinishEditing()
            flxOverheads.FinishEditing()

            ' Starts at row 1, so row 0 is never recalculated. Column 8 is column 6 times the
            ' quantity to build, and column 10 is column 8 times column 11, rounded to 2 places.
            ' For example, 2 per unit times 5 to build gives 10, and 10 at 1.255 gives 12.55.
            For lRow As Integer = 1 To flxInventory.Rows.Count - 1

                flxInventory(lRow, 8) = CDec(flxInventory(lRow, 6) * FetchQtyToBuild(flxInventory, lRow))
                flxInventory(lRow, 10) = Round(CDec(flxInventory(lRow, 8) * flxInventory(lRow, 11)), 2)

            Next

            For lRow As Integer = 1 To flxLabour.Rows.Count - 1

                flxLabour(lRow, 5) = CDec(flxLabour(lRow, 4) * FetchQtyToBuild(flxLabour, lRow))
                ' The cost is the sum of three quantity-times-rate pairs. Values of 10×3 + 2×4 +
                ' 0×0 give 38.00.
                flxLabour(lRow, 12) = Round(CDec(flxLabour(lRow, 5) * flxLabour(lRow, 6) +
                                                 flxLabour(lRow, 7) * flxLabour(lRow, 8) +
                                                 flxLabour(lRow, 9) * flxLabour(lRow, 10)), 2)

            Next

            For lRow As Integer = 1 To flxMachinery.Rows.Count - 1

                flxMachinery(lRow, 5) = CDec(flxMachinery(lRow, 4) * FetchQtyToBuild(flxMachinery, lRow))
                flxMachinery(lRow, 12) = Round(CDec(flxMachinery(lRow, 5) * flxMachinery(lRow, 6) +
                                                    flxMachinery(lRow, 7) * flxMachinery(lRow, 8) +
                                                    flxMachinery(lRow, 9) * flxMachinery(lRow, 10)), 2)

            Next

            For lRow As Integer = 1 To flxOverheads.Rows.Count - 1

                ' Overheads keep no separate quantity column. The rounded column 5 times the
                ' quantity to build goes straight into column 8.
                flxOverheads(lRow, 8) = Round(CDec(flxOverheads(lRow, 5) * FetchQtyToBuild(flxOverheads, lRow)), 2)

            Next

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

        ' This call sits outside the Try, so the totals are refreshed even when a row calculation
        ' fails partway through.
        CalcSummaryTotals()

    End Sub

    ''' <summary>
    ''' Makes the job header and component grids read-only after recording, leaving only the adjust
    ''' and project actions.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        Try

            cmdCustLookup.Enabled = False
            txtReference.Enabled = False
            cboWorkCentre.Enabled = False
            dtpDocDate.Enabled = False
            dtpReqDate.Enabled = False

            tcJobs.SelectedTab = tpgBOM
            btnByProductAdd.Enabled = False
            btnByProductDelete.Enabled = False
            btnBOMAdd.Enabled = False
            btnCopySO.Enabled = False
            btnGenerate.Enabled = False
            ' These panels stay enabled so the read-only grids can still be browsed.
            pnlByProducts.Enabled = True

            scBottom.Enabled = True
            tsOperation.Enabled = False
            btnCompAdd.Enabled = False
            btnCompDelete.Enabled = False
            btnCompUp.Enabled = False
            btnCompDown.Enabled = False
            tcComponent.SelectedTab = tpgInventory

            flxByProducts.AllowEditing = False
            flxByProducts.AllowDelete = False
            flxWorkCentres.AllowEditing = False
            flxWorkCentres.AllowDelete = False

            flxInventory.AllowEditing = False
            flxInventory.AllowDelete = False
            flxLabour.AllowEditing = False
            flxLabour.AllowDelete = False
            flxMachinery.AllowEditing = False
            flxMachinery.AllowDelete = False
            flxOverheads.AllowEditing = False
            flxOverheads.AllowDelete = False

            lblStatus.Visible = True
            ' An empty status is shown as OPEN in black.
            If lblStatus.Text.Length = 0 Then
                lblStatus.Text = "OPEN"
                lblStatus.ForeColor = Color.Black
            End If

            ' CInt of an unset Tag yields 0, which enables adjusting. A non-numeric Tag throws
            ' here, and the remaining steps are skipped.
            Select Case CInt(lblStatus.Tag)
                Case 0
                    btnAdjust.Enabled = True
                Case Else
                    btnAdjust.Enabled = False
            End Select

            SetFocusOnGrids(flxByProducts, True)
            SetFocusOnGrids(flxWorkCentres, True)
            SetFocusOnGrids(flxInventory, True)

            btnRecord.Enabled = False
            btnProject.Enabled = True

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub


End Class
End Namespace
