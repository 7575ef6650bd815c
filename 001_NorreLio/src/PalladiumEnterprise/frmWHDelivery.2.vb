' Keeps the service-rate grid (flxRatesServices) in step with the in-memory table dtRatesServices,
' which holds one row per rate tier for each item, billing method and tax code. A grid row is
' keyed by item code (column 1), billing method name (column 3), tax code (column 4) and minimum
' charge (column 6). The tiers come from flxRateBilling, and the rate type comes from the option
' buttons. Picker dialogs opened from grid cell buttons change the key. The handler first drops
' the table rows under the old key, then calls UpdateRates and UpdateDatatable to rebuild the rows
' under the new key. Every step reads the grid's current row, so the grid cursor must sit on the
' edited row when these methods run.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Company
Imports NorreLio.Palladium.Common.Preferences
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Search text handed to the item picker as its starting filter; it is cleared as soon as a
    ''' picker is opened or its results are applied, so each search is used once.
    ''' </summary>
    Private strAutoSearch As String
#Region "flxRatesServices"
    ''' <summary>
    ''' Sales tax code list, reloaded from the connection each time the tax picker is opened.
    ''' </summary>
    Private oTaxCodes As clTaxCodes
    ''' <summary>
    ''' Any argument left empty is filled from the grid's current row, and each lookup's failure is
    ''' swallowed so the argument stays "". The method first looks for table rows that match the
    ''' full key. If none exist, it adds them. Then it removes every row with the same item, billing
    ''' method and tax code and adds them again from the current tier grid, so the table always
    ''' mirrors flxRateBilling.
    ''' </summary>
    Public Sub UpdateDatatable(Optional BillingMethod As String = "", Optional TaxCode As String = "", Optional ItemCode As String = "")


        Try
            If BillingMethod = "" Then BillingMethod = flxRatesServices.Rows(flxRatesServices.Row).Item(3)
        Catch ex As Exception

        End Try

        Try
            If ItemCode = "" Then ItemCode = flxRatesServices.Rows(flxRatesServices.Row).Item(1)
        Catch ex As Exception

        End Try

        Try
            ' A DBNull tax cell becomes "", so it compares equal to table rows whose tax code is
            ' also DBNull.
            If TaxCode = "" Then TaxCode = IIf(IsDBNull(flxRatesServices.Rows(flxRatesServices.Row).Item(4)), "", flxRatesServices.Rows(flxRatesServices.Row).Item(4))
        Catch ex As Exception

        End Try


        ' Nothing happens while blnRatesServicesUpdating is set, or when the cursor is on row 0.
        If Not blnRatesServicesUpdating AndAlso flxRatesServices.Row > 0 AndAlso Not (IsNothing(CStr(flxRatesServices.Rows(flxRatesServices.Row).Item(1))) Or IsNothing(CStr(flxRatesServices.Rows(flxRatesServices.Row).Item(4))) Or flxRatesServices.Row < 0) Then
            Dim dt As DataTable
            dt = New DataTable
            dt = dtRatesServices.DefaultView.ToTable(True, "strPartNumber", "intBillingMethod", "strTaxCode", "decMinCharge")
            Dim blnPartNumberTaxCodeExists As Boolean
            blnPartNumberTaxCodeExists = False
            For Each rw As DataRow In dtRatesServices.Rows
                ' A match also needs decMinCharge equal to grid column 6, so one item can hold
                ' several entries that differ only in minimum charge.
                If (CStr(rw("strPartNumber")) = ItemCode And CInt(rw("intBillingMethod")) = BillingMethodNameToIndex(BillingMethod) And CStr(IIf(IsDBNull(rw("strTaxCode")), "", rw("strTaxCode"))) = TaxCode) And (rw("decMinCharge") = flxRatesServices.Rows(flxRatesServices.Row).Item(6)) Then
                    blnPartNumberTaxCodeExists = True
                    ' For a fixed-rate entry the stored amount is pushed back into nudFixedRate,
                    ' so the spinner shows the saved value.
                    If rw("intBillingMethod") = PL_DeliveryCostBillingMethod.FixedRate Then
                        nudFixedRate.Value = rw("decAmount")
                    End If
                End If
            Next


            If Not blnPartNumberTaxCodeExists Then
                If flxRateBilling.Rows.Count > 1 Then

                    ' Row 0 of flxRateBilling is skipped, so a grid with 4 rows adds 3 tier rows,
                    ' taking from, to and amount from columns 1, 2 and 3. An empty cell (Nothing)
                    ' becomes 0.
                    For index = 1 To flxRateBilling.Rows.Count - 1
                        Dim drItem As DataRow = dtRatesServices.Rows.Add()
                        drItem("strPartNumber") = ItemCode
                        drItem("intBillingMethod") = BillingMethodNameToIndex(BillingMethod)
                        drItem("strTaxCode") = TaxCode
                        drItem("decFrom") = IIf(IsNothing(flxRateBilling.Rows(index).Item(1)), 0D, flxRateBilling.Rows(index).Item(1))
                        drItem("decTo") = IIf(IsNothing(flxRateBilling.Rows(index).Item(2)), 0D, flxRateBilling.Rows(index).Item(2))
                        drItem("decAmount") = IIf(IsNothing(flxRateBilling.Rows(index).Item(3)), 0D, flxRateBilling.Rows(index).Item(3))
                        drItem("decMinCharge") = IIf(IsNothing(flxRatesServices.Rows(flxRatesServices.Row).Item(6)), 0D, flxRatesServices.Rows(flxRatesServices.Row).Item(6))
                        ' Each check overwrites the one before it, so the last checked option
                        ' wins. If no option is checked, intDeliveryRateType is left unset.
                        If optFixedRate.Checked Then
                            drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedRate
                        End If
                        If optFixedCost.Checked Then
                            drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedCost
                        End If
                        If optCostPerUnit.Checked Then
                            drItem("intDeliveryRateType") = PL_DeliveryRateType.CostPerUnit
                        End If

                    Next index
                Else

                    ' With no tiers entered, one row spanning 0 to 0 is added. Its amount is the
                    ' fixed-rate spinner value only for the fixed-rate method and 0 otherwise.
                    Dim drItem As DataRow = dtRatesServices.Rows.Add()
                    drItem("strPartNumber") = ItemCode
                    drItem("intBillingMethod") = BillingMethodNameToIndex(BillingMethod)
                    drItem("strTaxCode") = TaxCode
                    drItem("decFrom") = 0D
                    drItem("decTo") = 0D
                    If BillingMethodNameToIndex(BillingMethod) = PL_DeliveryCostBillingMethod.FixedRate Then
                        drItem("decAmount") = nudFixedRate.Value
                    Else
                        drItem("decAmount") = 0D
                    End If
                    drItem("decMinCharge") = IIf(IsNothing(flxRatesServices.Rows(flxRatesServices.Row).Item(6)), 0D, flxRatesServices.Rows(flxRatesServices.Row).Item(6))
                    If optFixedRate.Checked Then
                        drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedRate
                    End If
                    If optFixedCost.Checked Then
                        drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedCost
                    End If
                    If optCostPerUnit.Checked Then
                        drItem("intDeliveryRateType") = PL_DeliveryRateType.CostPerUnit
                    End If
                End If
            End If

            ' The loop runs over a distinct copy, so removing rows from dtRatesServices inside it
            ' does not disturb the iteration. Matching copies that differ in minimum charge or
            ' amount each trigger their own remove-and-rebuild.
            dt = dtRatesServices.DefaultView.ToTable(True, "strPartNumber", "intBillingMethod", "strTaxCode", "decMinCharge", "decAmount")
            For Each r As DataRow In dt.Rows
                If Not IsDBNull(r("strPartNumber")) Then
                    Try
                        ' The tax code is compared against grid column 4 itself, not against the
                        ' TaxCode argument.
                        If (CStr(r("strPartNumber")) = ItemCode And CInt(r("intBillingMethod")) = BillingMethodNameToIndex(BillingMethod) And CStr(IIf(IsDBNull(r("strTaxCode")), "", r("strTaxCode"))) = flxRatesServices.Rows(flxRatesServices.Row).Item(4)) Then
                            Dim rows As DataRow()
                            ' Single quotes are doubled so that values containing an apostrophe
                            ' stay valid inside the Select filter string. An empty item code needs
                            ' no escaping.
                            If String.IsNullOrEmpty(ItemCode) Then
                                rows = dtRatesServices.Select("strPartNumber = '" & ItemCode & "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod) & "' AND strTaxCode = '" & If(TaxCode, "").Replace("'", "''") & "'")
                            Else
                                rows = dtRatesServices.Select("strPartNumber = '" & ItemCode.Replace("'", "''") & "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod) & "' AND strTaxCode = '" & If(TaxCode, "").Replace("'", "''") & "'")
                            End If

                            ' Every tier for this item, method and tax code is removed, whatever
                            ' its minimum charge, before the rows are rebuilt below.
                            For Each row In rows
                                dtRatesServices.Rows.Remove(row)
                            Next row
                            ' Tiered rows are rebuilt only for methods other than fixed rate.
                            ' Fixed rate, or an empty tier grid, falls through to a single 0-to-0
                            ' row.
                            If flxRateBilling.Rows.Count > 1 And r("intBillingMethod") <> PL_DeliveryCostBillingMethod.FixedRate Then
                                For index = 1 To flxRateBilling.Rows.Count - 1
                                    Dim drItem As DataRow = dtRatesServices.Rows.Add()
                                    drItem("strPartNumber") = r("strPartNumber")
                                    drItem("intBillingMethod") = r("intBillingMethod")
                                    drItem("strTaxCode") = r("strTaxCode")
                                    drItem("decFrom") = IIf(IsNothing(flxRateBilling.Rows(index).Item(1)), 0D, flxRateBilling.Rows(index).Item(1))
                                    drItem("decTo") = IIf(IsNothing(flxRateBilling.Rows(index).Item(2)), 0D, flxRateBilling.Rows(index).Item(2))
                                    drItem("decAmount") = IIf(IsNothing(flxRateBilling.Rows(index).Item(3)), 0D, flxRateBilling.Rows(index).Item(3))
                                    drItem("decMinCharge") = r("decMinCharge")
                                    If optFixedRate.Checked Then
                                        drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedRate
                                    End If
                                    If optFixedCost.Checked Then
                                        drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedCost
                                    End If
                                    If optCostPerUnit.Checked Then
                                        drItem("intDeliveryRateType") = PL_DeliveryRateType.CostPerUnit
                                    End If
                                Next index
                            Else
                                Dim drItem As DataRow = dtRatesServices.Rows.Add()
                                drItem("strPartNumber") = ItemCode
                                drItem("intBillingMethod") = BillingMethodNameToIndex(BillingMethod)
                                drItem("strTaxCode") = TaxCode
                                drItem("decFrom") = 0D
                                drItem("decTo") = 0D
                                If BillingMethodNameToIndex(BillingMethod) = PL_DeliveryCostBillingMethod.FixedRate Then
                                    ' In this rebuild path the fixed-rate amount is taken from
                                    ' grid column 6, the same cell that supplies decMinCharge.
                                    drItem("decAmount") = IIf(IsNothing(flxRatesServices.Rows(flxRatesServices.Row).Item(6)), 0D, flxRatesServices.Rows(flxRatesServices.Row).Item(6))
                                Else
                                    drItem("decAmount") = 0D
                                End If
                                drItem("decMinCharge") = IIf(IsNothing(flxRatesServices.Rows(flxRatesServices.Row).Item(6)), 0D, flxRatesServices.Rows(flxRatesServices.Row).Item(6))
                                If optFixedRate.Checked Then
                                    drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedRate
                                End If
                                If optFixedCost.Checked Then
                                    drItem("intDeliveryRateType") = PL_DeliveryRateType.FixedCost
                                End If
                                If optCostPerUnit.Checked Then
                                    drItem("intDeliveryRateType") = PL_DeliveryRateType.CostPerUnit

                                End If

                            End If
                        End If

                    Catch
                    End Try
                End If

            Next r
        End If

    End Sub
    ''' <summary>
    ''' Deletes every table row for one grid entry. Item, method and tax code default to the current
    ''' grid row, but the minimum charge is always read from row intRow. Callers therefore pass the
    ''' row that is being edited.
    ''' </summary>
    Public Sub RemoveRowFromDatatable(ByVal intRow As Integer, Optional BillingMethod As String = "", Optional TaxCode As String = "", Optional ItemCode As String = "")

        Try
            If BillingMethod = "" Then BillingMethod = flxRatesServices.Rows(flxRatesServices.Row).Item(3)
        Catch ex As Exception

        End Try

        Try
            If TaxCode = "" Then TaxCode = flxRatesServices.Rows(flxRatesServices.Row).Item(4)
        Catch ex As Exception

        End Try

        Try
            If ItemCode = "" Then ItemCode = flxRatesServices.Rows(flxRatesServices.Row).Item(1)
        Catch ex As Exception

        End Try

        Dim rows As DataRow()
        Dim dtRows As DataTable
        dtRows = New DataTable
        dtRows = dtRatesServices.Copy
        dtRows.Rows.Clear()
        If String.IsNullOrEmpty(ItemCode) Then
            ' decMinCharge is compared as a quoted string, which the DataTable expression engine
            ' converts to the column's type.
            rows = dtRatesServices.Select("strPartNumber = '" & ItemCode & "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod).ToString & "' AND  decMinCharge = '" & flxRatesServices.Rows(intRow).Item(6) & "' AND strTaxCode = '" & If(TaxCode, "").Replace("'", "''") & "'")
        Else
            rows = dtRatesServices.Select("strPartNumber = '" & ItemCode.Replace("'", "''") & "' AND intBillingMethod = '" & BillingMethodNameToIndex(BillingMethod).ToString & "' AND  decMinCharge = '" & flxRatesServices.Rows(intRow).Item(6) & "' AND strTaxCode = '" & If(TaxCode, "").Replace("'", "''") & "'")
        End If

        For Each row In rows
            dtRatesServices.Rows.Remove(row)

        Next row

    End Sub
    ''' <summary>
    ''' Only a change in column 3 (billing method) triggers UpdateRates; edits to other columns are
    ''' ignored here.
    ''' </summary>
    Private Sub flxRatesServices_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        If e.Col = 3 Then

            UpdateRates("", "", "")

        End If
    End Sub

    ''' <summary>
    ''' The button in column 1 picks service items, and the button in column 4 picks a sales tax
    ''' code. Cancelling either picker exits before UpdateDatatable runs, so the table is left
    ''' untouched. Any exception, including indexing SelectedItems when nothing was chosen, is
    ''' swallowed by the outer Catch.
    ''' </summary>
    Private Sub flxRatesServices_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Try


            If e.Col = 1 Then
                Dim Form As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                Form.ShowList = True
                If Form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' This must run before PopulatResultsToRatesServicesGrid overwrites column 1,
                ' because it reads the old item code from the grid to find the rows to drop.
                RemoveRowFromDatatable(e.Row, "", "", "")
                PopulatResultsToRatesServicesGrid(e.Row, e.Col, Form)
            ElseIf e.Col = 4 Then
                Dim TaxCode As String = ""
                Try


                    ' The old code is saved before the picker runs, so a changed selection can be
                    ' detected afterwards and the rows stored under the old code removed.
                    TaxCode = flxRatesServices.Item(e.Row, e.Col).ToString
                Catch ex As Exception

                End Try
                Dim Form As New frmTaxCodePicker
                oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)

                For I As Integer = 0 To oTaxCodes.Count - 1
                    Form.lvwTaxCode.Items.Add(oTaxCodes.Code(I).Code).SubItems.Add(oTaxCodes.Code(I).Description)
                Next I
                If Form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' Column 4 receives the code and column 5 the description, taken from the picker's
                ' first list column and first subitem.
                flxRatesServices.Item(e.Row, 4) = Form.lvwTaxCode.SelectedItems(0).Text
                flxRatesServices.Item(e.Row, 5) = Form.lvwTaxCode.SelectedItems(0).SubItems(1).Text
                Dim NewTaxCode As String = ""
                Try
                    NewTaxCode = Form.lvwTaxCode.SelectedItems(0).Text
                Catch ex As Exception

                End Try
                ' Rows are rebuilt only when the code actually changed. The old code is passed
                ' explicitly because the grid already shows the new one.
                If TaxCode <> NewTaxCode Then
                    RemoveRowFromDatatable(flxRatesServices.Row, "", TaxCode, "")
                    UpdateRates("", NewTaxCode, "")
                End If
            End If
            ' Runs after either picker, so the table matches the grid's current row before
            ' ValidateGridAddNewIfNeeded checks the grid.
            UpdateDatatable("", "", "")
            ValidateGridAddNewIfNeeded()

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Writes the picked items into consecutive rows starting at Row, running the after-edit logic
    ''' for each cell as if it had been typed.
    ''' </summary>
    Private Sub PopulatResultsToRatesServicesGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)

        strAutoSearch = ""
        flxRatesServices.FinishEditing(True)
        Dim Count As Integer = 0
        ' Count shifts the target row, so three items picked from row 2 fill rows 2, 3 and 4 of
        ' column Col.
        For Each selItem In Form.SelectedItems
            flxRatesServices.Item(Row + Count, Col) = selItem.ItemCode
            FlxAfterEditRatesServices(Col, Row + Count, False, False)
            Count += 1
        Next
    End Sub


#End Region

End Class
End Namespace
