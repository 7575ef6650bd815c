' Builds the job's cost summary: theoretical cost per category is summed from the four costing
' grids, and actual cost from posted WIP records in the database. Both can be narrowed to the work
' centre picked in cboWorkCentreSummary. Variances, grand totals and a per-unit cost are then
' derived from the eight totals. Option Compare Text makes the StrComp work-centre matches below
' ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs

    Private Sub CalcSummaryTotals()

        ' Returns without touching any label while blnLoadBOM is True.
        If blnLoadBOM = True Then Exit Sub

        Try

            Dim curTotalTheoMaterials As Decimal = 0
            Dim curTotalTheoLabour As Decimal = 0
            Dim curTotalTheoMachinery As Decimal = 0
            Dim curTotalTheoOverheads As Decimal = 0

            ' Row 0 is the grid header, so counting starts at 1, and a grid with no data rows
            ' leaves the total at 0. Combo index 0 takes every row; otherwise column 7 must equal
            ' the combo text exactly. Or, unlike OrElse, evaluates StrComp even when index 0 is
            ' chosen. A non-numeric cell in column 10 makes CDec throw, which jumps to the outer
            ' Catch and leaves the rest of the labels unchanged.
            For intCount As Integer = 1 To flxInventory.Rows.Count - 1

                If cboWorkCentreSummary.SelectedIndex = 0 Or StrComp(cboWorkCentreSummary.Text, flxInventory(intCount, 7)) = 0 Then

                    curTotalTheoMaterials = curTotalTheoMaterials + CDec(flxInventory(intCount, 10))

                End If

            Next

            lblMAT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoMaterials, PL_HomeCurrencyCode)

            ' Same filter as the materials loop, but the labour grid keeps its work centre in
            ' column 11 and its amount in column 12.
            For intCount As Integer = 1 To flxLabour.Rows.Count - 1

                If cboWorkCentreSummary.SelectedIndex = 0 Or StrComp(cboWorkCentreSummary.Text, flxLabour(intCount, 11)) = 0 Then

                    curTotalTheoLabour = curTotalTheoLabour + CDec(flxLabour(intCount, 12))

                End If

            Next

            lblLAB_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoLabour, PL_HomeCurrencyCode)

            ' Machinery uses the same columns as labour: 11 for work centre, 12 for amount.
            For intCount As Integer = 1 To flxMachinery.Rows.Count - 1

                If cboWorkCentreSummary.SelectedIndex = 0 Or StrComp(cboWorkCentreSummary.Text, flxMachinery(intCount, 11)) = 0 Then

                    curTotalTheoMachinery = curTotalTheoMachinery + CDec(flxMachinery(intCount, 12))

                End If

            Next

            lblMACH_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoMachinery, PL_HomeCurrencyCode)

            ' Overheads keep the work centre in column 6 and the amount in column 8.
            For intCount As Integer = 1 To flxOverheads.Rows.Count - 1

                If cboWorkCentreSummary.SelectedIndex = 0 Or StrComp(cboWorkCentreSummary.Text, flxOverheads(intCount, 6)) = 0 Then

                    curTotalTheoOverheads = curTotalTheoOverheads + CDec(flxOverheads(intCount, 8))

                End If

            Next

            lblOVER_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoOverheads, PL_HomeCurrencyCode)

            'Add the actuals from wip

            Dim curTotalActualMaterials As Decimal = 0
            Dim curTotalActualLabour As Decimal = 0
            Dim curTotalActualMachinery As Decimal = 0
            Dim curTotalActualOverheads As Decimal = 0

            ' In SQL LIKE, "%%" matches any non-NULL strWCCode, so with no work centre chosen all
            ' WIP documents of the job are summed.
            Dim strWC As String = "%%"

            If cboWorkCentreSummary.SelectedIndex > 0 Then
                ' The work centre code is matched whole, and any [, % or _ in it is bracketed so
                ' LIKE reads it literally, in line with the exact StrComp matches in the grid
                ' loops above.
                strWC = cboWorkCentreSummary.Text.Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]")
            End If

            ' A database failure here only shows the error. Actuals not yet read stay 0, and the
            ' method still goes on to fill every label from them.
            Try

                ' The shared connection is opened only if needed, and the Finally below closes it
                ' whatever happens.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cmd As SqlClient.SqlCommand

                ' Sums posted amounts over every WIP document for the job number in txtDocNumber.
                ' ISNULL turns an empty result into 0, so CDec never receives DBNull.
                cmd = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblManWIPCompInv.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID AND tblManWIP.strWCCode LIKE @SQWCSearch", cn)
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCSearch", strWC)

                curTotalActualMaterials = CDec(cmd.ExecuteScalar)

                ' Same join and filters as the materials query, against the labour posting table.
                cmd = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblManWIPCompLab.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID AND tblManWIP.strWCCode LIKE @SQWCSearch", cn)
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCSearch", strWC)

                curTotalActualLabour = CDec(cmd.ExecuteScalar)

                ' Same query shape, for machinery postings.
                cmd = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblManWIPCompMach.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID AND tblManWIP.strWCCode LIKE @SQWCSearch", cn)
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCSearch", strWC)

                curTotalActualMachinery = CDec(cmd.ExecuteScalar)

                ' Same query shape, for overhead postings.
                cmd = New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblManWIPCompOverhead.decPostAmount),0) FROM tblManWIP INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID WHERE tblManWIP.strJBDocID = @SQJBDocID AND tblManWIP.strWCCode LIKE @SQWCSearch", cn)
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCSearch", strWC)

                curTotalActualOverheads = CDec(cmd.ExecuteScalar)

            Catch ex As Exception

                ErrorDialog.Show(ex, Me, False)

            Finally

                ' Errors while closing are swallowed so they cannot replace an error already
                ' shown.
                Try

                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If

                Catch
                End Try

            End Try

            lblMAT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalActualMaterials, PL_HomeCurrencyCode)
            lblLAB_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalActualLabour, PL_HomeCurrencyCode)
            lblMACH_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalActualMachinery, PL_HomeCurrencyCode)
            lblOVER_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalActualOverheads, PL_HomeCurrencyCode)

            'Add the variances

            lblMAT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoMaterials - curTotalActualMaterials, PL_HomeCurrencyCode)
            ' Each variance is theoretical minus actual. For example, 100 theoretical and 120
            ' actual gives -20, so a negative value means actual cost ran over.
            lblLAB_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoLabour - curTotalActualLabour, PL_HomeCurrencyCode)
            lblMACH_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoMachinery - curTotalActualMachinery, PL_HomeCurrencyCode)
            lblOVER_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(curTotalTheoOverheads - curTotalActualOverheads, PL_HomeCurrencyCode)

            'Add the totales

            lblTOT_THEO.Text = oCurrencyFormat.FormatNumberToCurrency((curTotalTheoMaterials + curTotalTheoLabour + curTotalTheoMachinery + curTotalTheoOverheads), PL_HomeCurrencyCode)
            ' Grand totals add the four categories of each kind.
            lblTOT_ACT.Text = oCurrencyFormat.FormatNumberToCurrency((curTotalActualMaterials + curTotalActualLabour + curTotalActualMachinery + curTotalActualOverheads), PL_HomeCurrencyCode)
            ' Total variance equals the sum of the four category variances.
            lblTOT_VAR.Text = oCurrencyFormat.FormatNumberToCurrency((curTotalTheoMaterials + curTotalTheoLabour + curTotalTheoMachinery + curTotalTheoOverheads) - (curTotalActualMaterials + curTotalActualLabour + curTotalActualMachinery + curTotalActualOverheads), PL_HomeCurrencyCode)

            'Add the unit cost

            If flxByProducts.Rows.Count - 1 > 1 Then

                ' With more than one by-product row there is no single quantity to divide by, so
                ' all three unit-cost labels show this text.
                lblEUC_THEO.Text = ("<MULTIPLE>")
                lblEUC_ACT.Text = ("<MULTIPLE>")
                lblEUC_VAR.Text = ("<MULTIPLE>")

            ElseIf flxByProducts.Rows.Count - 1 = 1 Then 'Only one by product

                ' With exactly one data row, the last row is that row, and its column 8 gives the
                ' quantity.
                Dim curByProductQuantity As Decimal = CDec(flxByProducts(flxByProducts.Rows.Count - 1, 8))

                ' A zero quantity shows 0 rather than dividing, since Decimal division by zero
                ' throws.
                If curByProductQuantity = 0 Then

                    lblEUC_THEO.Text = (oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode))
                    lblEUC_ACT.Text = (oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode))
                    lblEUC_VAR.Text = (oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode))

                Else

                    ' For example, totals of 500 over a quantity of 20 give a unit cost of 25.
                    lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(((curTotalTheoMaterials + curTotalTheoLabour + curTotalTheoMachinery + curTotalTheoOverheads) / curByProductQuantity), PL_HomeCurrencyCode)
                    lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(((curTotalActualMaterials + curTotalActualLabour + curTotalActualMachinery + curTotalActualOverheads) / curByProductQuantity), PL_HomeCurrencyCode)
                    lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(((curTotalTheoMaterials + curTotalTheoLabour + curTotalTheoMachinery + curTotalTheoOverheads) - (curTotalActualMaterials + curTotalActualLabour + curTotalActualMachinery + curTotalActualOverheads)) / curByProductQuantity, PL_HomeCurrencyCode)

                End If

            Else

                ' No by-product rows at all, so the unit costs are shown as 0.
                lblEUC_THEO.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
                lblEUC_ACT.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)
                lblEUC_VAR.Text = oCurrencyFormat.FormatNumberToCurrency(0D, PL_HomeCurrencyCode)

            End If

        Catch ex As Exception
            ' Any failure outside the database block, such as a non-numeric grid cell, ends the
            ' method here. Labels already set keep their new values, and the rest keep their old
            ' ones.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

End Class
End Namespace
