' Loads the stored rates for the warehouse service row selected in flxRatesServices into the rate
' editor controls, and writes the fixed rate typed by the user back to that grid row. UpdateRates
' reads billing method, item code and tax code from the current grid row, sets the option controls
' to match, then either fills flxRateBilling from matching dtRatesServices rows or, if none match,
' hands off to UpdateDatatable. blnRatesServicesUpdating is shared state that blocks nested
' UpdateRates runs while controls are being changed.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rate rows searched by part number, billing method index, tax code and minimum charge; each
    ''' row also carries decFrom, decTo, decAmount and intDeliveryRateType.
    ''' </summary>
    Friend dtRatesServices As DataTable
    ''' <summary>
    ''' While True, UpdateRates does nothing, so control changes that raise events cannot start a
    ''' second, nested run.
    ''' </summary>
    Friend blnRatesServicesUpdating As Boolean
    Friend WithEvents flxRatesServices As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tcBillingFactor As System.Windows.Forms.TabControl
    Friend WithEvents tpBillingFactor As System.Windows.Forms.TabPage
    Friend WithEvents flxRateBilling As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optCostPerUnit As System.Windows.Forms.RadioButton

#Region "Rates Services"

    ''' <summary>
    ''' Each empty argument is taken from the current flxRatesServices row: column 3 for billing
    ''' method, column 1 for item code, column 4 for tax code.
    ''' </summary>
    Public Sub UpdateRates(Optional ByVal BillingMethod As String = "", Optional ByVal TaxCode As String = "", Optional ByVal ItemCode As String = "")

        Dim SelectedRows As DataRow()

        ' Any failure reading the grid, such as when no row is current, is swallowed and the
        ' argument keeps its empty value.
        Try
            If BillingMethod = "" Then
                BillingMethod = flxRatesServices.Rows(flxRatesServices.Row).Item(3)
            End If

        Catch ex As Exception

        End Try

        Try
            If ItemCode = "" Then
                ItemCode = IIf(IsNothing(flxRatesServices.Rows(flxRatesServices.Row).Item(1)) = True, "", flxRatesServices.Rows(flxRatesServices.Row).Item(1))
            End If
        Catch ex As Exception

        End Try

        Try
            If TaxCode = "" Then
                TaxCode = flxRatesServices.Rows(flxRatesServices.Row).Item(4)
            End If
        Catch ex As Exception

        End Try

        If blnRatesServicesUpdating = False Then
            blnRatesServicesUpdating = True
            Try
            optFixedRate.Checked = False
            optFixedCost.Checked = True
            pnlRateOptions.Enabled = True
            pnlRateServices.Enabled = True
            nudFixedRate.Enabled = False
            tcBillingFactor.Enabled = True

            ' If the previous row has nothing in column 5, the cursor moves back there; any
            ' UpdateRates call this triggers returns at once because the flag is already set.
            Try
                If flxRatesServices.Rows(flxRatesServices.Row - 1).Item(5) = "" Then
                    flxRatesServices.Select(flxRatesServices.Row - 1, 5)
                End If
            Catch ex As Exception

            End Try

            Select Case BillingMethod
                ' VB string comparison treats Nothing and "" as equal, so this case also catches
                ' an empty billing method left after a failed grid read; all rate controls are
                ' cleared and disabled.
                Case Nothing
                    optFixedCost.Enabled = False
                    optCostPerUnit.Enabled = False
                    optFixedRate.Checked = False
                    optFixedCost.Checked = False
                    optCostPerUnit.Checked = False
                    pnlRateOptions.Enabled = False
                    nudFixedRate.Enabled = False
                    tcBillingFactor.Enabled = False
                    nudFixedRate.Value = 0
                    blnRatesServicesUpdating = False
                    tpBillingFactor.Text = ""

                    Try
                        ' Keeps row 0 and removes the rest; with only that row the count is zero,
                        ' and any error is ignored.
                        flxRateBilling.Rows.RemoveRange(1, flxRateBilling.Rows.Count - 1)
                    Catch ex As Exception

                    End Try

                    Exit Sub
                Case "Fixed Rate"
                    optFixedCost.Enabled = False
                    optCostPerUnit.Enabled = False
                    optFixedRate.Checked = True
                    optFixedCost.Checked = False
                    optCostPerUnit.Checked = False
                    pnlRateOptions.Enabled = False
                    nudFixedRate.Enabled = True
                    tcBillingFactor.Enabled = False
                    tpBillingFactor.Text = BillingMethod
                Case Else
                    optFixedCost.Enabled = True
                    optCostPerUnit.Enabled = True
                    tpBillingFactor.Text = BillingMethod
            End Select

            ' With no item code or no current row there is nothing to look up, so the controls
            ' stay as set above.
            If ItemCode = "" Or flxRatesServices.Row < 0 Then
                blnRatesServicesUpdating = False
                Exit Sub
            End If

            ''''check item code
            Dim WarehouseRates As New DataTable
            WarehouseRates = dtRatesServices.DefaultView.ToTable(True, {"strPartNumber", "intBillingMethod", "strTaxCode", "decMinCharge"})
            Dim exist As Boolean = False

            For Each row As DataRow In dtRatesServices.Rows

                ' A DBNull tax code is compared as "". For example, ItemCode "A1" with a billing
                ' method whose index is 2 and tax code "" matches only rows holding "A1", 2 and a
                ' null or empty tax code.
                If CStr(row("strPartNumber")) = ItemCode And CInt(row("intBillingMethod")) = BillingMethodNameToIndex(BillingMethod) And CStr(IIf(IsDBNull(row("strTaxCode")) = True, "", row("strTaxCode"))) = IIf(IsNothing(TaxCode), "", TaxCode) Then
                    exist = True
                End If
            Next

            ' With no stored rates, the editor is reset, and the flag is cleared before
            ' UpdateDatatable so any UpdateRates call made from there is not skipped.
            If exist = False Then
                Try
                    flxRateBilling.Rows.RemoveRange(1, flxRateBilling.Rows.Count - 1)
                Catch ex As Exception

                End Try

                nudFixedRate.Value = 0

                blnRatesServicesUpdating = False

                UpdateDatatable(BillingMethod, TaxCode, ItemCode)
            Else

                Try
                    flxRateBilling.Rows.RemoveRange(1, flxRateBilling.Rows.Count - 1)
                Catch ex As Exception

                End Try


                nudFixedRate.Value = 0

                If String.IsNullOrEmpty(ItemCode) = True Then
                    SelectedRows = dtRatesServices.Select("strPartNumber = '" & ItemCode & _
                                                                    "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod) & _
                                                                    "' AND strTaxCode = '" & flxRatesServices.Rows(flxRatesServices.Row).Item(4) & _
                                                                        "' AND decMinCharge = '" & flxRatesServices.Rows(flxRatesServices.Row).Item(6) & "'")
                Else
                    ' Doubling single quotes stops a quote inside the part number or tax code from
                    ' ending the filter literal. The tax code and minimum charge come from grid
                    ' columns 4 and 6, not from the TaxCode argument.
                    SelectedRows = dtRatesServices.Select("strPartNumber = '" & ItemCode.Replace("'", "''") & _
                                                                    "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod) & _
                                                                    "' AND strTaxCode = '" & Convert.ToString(flxRatesServices.Rows(flxRatesServices.Row).Item(4)).Replace("'", "''") & _
                                                                     "' AND decMinCharge = '" & flxRatesServices.Rows(flxRatesServices.Row).Item(6) & "'")
                End If

                For Each sRow As DataRow In SelectedRows

                    Dim rowAdd As C1.Win.C1FlexGrid.Row

                    ' Billing method 1 keeps a single amount in nudFixedRate. Other methods add
                    ' one tier row per match, e.g. decFrom 0, decTo 100, decAmount 5 becomes the
                    ' grid row 0 | 100 | 5; a row whose three values are all zero is added but
                    ' left blank.
                    If CDec(sRow("intBillingMethod")) = 1 Then
                        nudFixedRate.Value = sRow("decAmount")
                    Else
                        nudFixedRate.Value = 0

                        rowAdd = flxRateBilling.Rows.Add
                        If CDec(sRow("decFrom")) = 0 And CDec(sRow("decTo")) = 0 And CDec(sRow("decAmount")) = 0 Then

                        Else
                            rowAdd.Item(1) = CDec(sRow("decFrom"))
                            rowAdd.Item(2) = CDec(sRow("decTo"))
                            rowAdd.Item(3) = CDec(sRow("decAmount"))
                        End If

                    End If
                    ' The loop overwrites the option choice for each matched row, so the last
                    ' row's rate type decides which option ends up checked.
                    Select Case sRow("intDeliveryRateType")
                        Case PL_DeliveryRateType.FixedRate
                            optFixedRate.Checked = True
                            optFixedCost.Checked = False
                            optCostPerUnit.Checked = False
                        Case PL_DeliveryRateType.FixedCost
                            optFixedRate.Checked = False
                            optFixedCost.Checked = True
                            optCostPerUnit.Checked = False
                        Case PL_DeliveryRateType.CostPerUnit
                            optFixedRate.Checked = False
                            optFixedCost.Checked = False
                            optCostPerUnit.Checked = True
                    End Select

                Next

                ValidateGridAddNewIfNeeded()
                blnRatesServicesUpdating = False
            End If
            Finally
                ' Clears the flag even when an exception escapes, so later UpdateRates calls are
                ' not blocked for good.
                blnRatesServicesUpdating = False
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Reloads the editor for the newly entered cell using only values read from the grid.
    ''' </summary>
    Private Sub flxRatesServices_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateRates()
    End Sub

    Private Sub nudRatesServices_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFixedRate.LostFocus
        ' For Fixed Rate rows the typed value goes into column 6, the same column UpdateRates
        ' matches against decMinCharge, before UpdateDatatable is called with empty arguments.
        If flxRatesServices.Rows(flxRatesServices.Row).Item(3) = "Fixed Rate" Then flxRatesServices.Rows(flxRatesServices.Row).Item(6) = nudFixedRate.Value

        UpdateDatatable("", "", "")
    End Sub


#End Region

End Class
End Namespace
