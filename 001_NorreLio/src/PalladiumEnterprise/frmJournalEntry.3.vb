' Runs the currency revaluation button on the journal entry form, moving data to and from a
' foreign-currency revaluation wizard. When blnAdjustClicked is set, it reads the existing journal
' rows, queries revaluation details for each account through dal, and fills one wizard grid row
' per journal row. After OK it writes the wizard's amounts, currencies and rates back into the
' matching journal rows. Otherwise it clears the form, shows an empty wizard, and on OK rebuilds
' the journal from the wizard's non-zero lines. Both paths negate AP amounts, zero base and tax,
' and call CalcGLTotals as each row is written.
Imports NorreLio.PalladiumEnterprise.GlobalVariables
Imports NorreLio.PalladiumEnterprise.clsDataLink
Imports NorreLio.PalladiumEnterprise.clsUserSecurity
Imports NorreLio.PalladiumEnterprise.clsGeneralLedger
Imports NorreLio.PalladiumEnterprise.clsCustomizations
Imports NorreLio.PalladiumEnterprise.clsBillingTermsType
Imports NorreLio.PalladiumEnterprise.clsApplyARCreditsInsufficientBalanceException

Imports NorreLio.PalladiumEnterprise.clsDateTimeValidation
Imports NorreLio.PalladiumEnterprise.clsARTransactions
Imports NorreLio.PalladiumEnterprise.clsARPayments
Imports NorreLio.PalladiumEnterprise.clsAPPayments
Imports NorreLio.PalladiumEnterprise.clsInventory
Imports NorreLio.PalladiumEnterprise.clsSATaxRepIntegration


Imports Palladium.Controls
Imports NorreLio.PalladiumEnterprise.frmOrderFilter


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form
#Region "Private Methods"

    Private Sub btnCurrencyRevaluation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrencyRevaluation.Click
        ' Set before the Try, and the Catch never resets it, so the flag stays True after an
        ' error. Only the Cancel paths set it back to False.
        blnRevaluationClicked = True
        Try

            ' This flag picks the path. True revalues the rows already in the grid; False discards
            ' the form and builds a new revaluation journal from the wizard.
            If blnAdjustClicked = True Then
                ' Row 0 of flxEntries is the header, so a count above 1 means at least one data
                ' row. With only the header nothing happens, although blnRevaluationClicked stays
                ' True.
                If flxEntries.Rows.Count > 1 Then
                    Dim objFrmnCurrencyWizard As frmForeignCurrencyRevaluationWizard = _
                    New frmForeignCurrencyRevaluationWizard(True)

                    With objFrmnCurrencyWizard
                        .dtpRevaluationDate.DateTime = dtpDate.Text
                        .txtComment.Text = txtComment.Text
                        ' The grid is emptied before any rows are written. The loop below relies
                        ' on FocusedRowHandle starting on that empty grid.
                        .LoadEmptyGrid()
                        ' Starts at 1 to skip the header row, which is why the write-back loop
                        ' later maps wizard item i to journal row i + 1.
                        For i = 1 To flxEntries.Rows.Count - 1
                            ' Journal rows with no account number are skipped entirely, and no
                            ' wizard row is added for them.
                            If CStr(flxEntries(i, tcVENUMBER)) IsNot Nothing Then
                                Dim row = .tableView1.FocusedRowHandle
                                ' The module code ticks the matching account-type checkbox in the
                                ' wizard. The checkboxes are never cleared here, so a mixed
                                ' AP/AR/GL journal ends with several ticked.
                                Select Case CStr(flxEntries(i, tcMODULE))
                                    Case "AP"
                                        .chkVendorAccounts.IsChecked = True
                                    Case "AR"
                                        .chkCustomerAccounts.IsChecked = True
                                    Case "GL"
                                        .chkBankAccounts.IsChecked = True
                                End Select
                                Dim foreignRevaluation As DataTable
                                ' Bank (GL) accounts pass the extra True flag to the query. AP and
                                ' AR rows pass False, the wizard's default.
                                If CStr(flxEntries(i, tcMODULE)) = "GL" Then
                                    foreignRevaluation = dal.GetForeignRevaluationDetails(flxEntries(i, tcMODULE), flxEntries(i, tcVENUMBER), dtpDate.Text, mSystemVariables.PL_HomeCurrencyCode, True)
                                Else
                                    foreignRevaluation = dal.GetForeignRevaluationDetails(flxEntries(i, tcMODULE), flxEntries(i, tcVENUMBER), dtpDate.Text, mSystemVariables.PL_HomeCurrencyCode, False)
                                End If
                                If foreignRevaluation.Rows.Count > 0 Then
                                    ' Every result row writes to the same focused grid row. When
                                    ' the query returns several rows, each one overwrites the
                                    ' last, and the final row's values remain.
                                    For n = 0 To foreignRevaluation.Rows.Count - 1
                                        If CStr(flxEntries(i, tcMODULE)) = "GL" Then
                                            ' GL results read the account from intGLNumber and
                                            ' strDesc, and the module is written as the literal
                                            ' "GL". AP/AR results use strAccountNumber,
                                            ' strAccountDescription and strModule from the query
                                            ' instead.
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strAccountNumber"), _
                                                                                       CStr(foreignRevaluation.Rows(n)("intGLNumber")))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strAccountDescription"), _
                                                                                       CStr(foreignRevaluation.Rows(n)("strDesc")))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrencyCode"), foreignRevaluation.Rows(n)("strCurrencyCode"))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strForeignAmount"), CDec(foreignRevaluation.Rows(n)("ForeignAmount")))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrentROE"), CDec(foreignRevaluation.Rows(n)("CurrentROE")))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strLocalAmount"), CDec(foreignRevaluation.Rows(n)("LocalAmount")))
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"), CDec(foreignRevaluation.Rows(n)("REO")))
                                            If CDec(.dgForeignCurrencyRevaluation.GetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"))) _
                                         < CDec(.dgForeignCurrencyRevaluation.GetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrentROE"))) Then

                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"),
                                                                                           CDec(foreignRevaluation.Rows(n)("RevaluationAmount")))
                                            Else
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), CDec(foreignRevaluation.Rows(n)("RevaluationAmount")))


                                            End If
                                            ' Column 4 is read by position, not by name; the
                                            ' non-GL branch compares this same column with the
                                            ' document number.
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strReference"), CStr(foreignRevaluation.Rows(n)(4)))
                                            ' The stored REO is replaced with the rate
                                            ' LoadExchangeCurrencyRate returns for this currency
                                            ' on the wizard's revaluation date. The earlier REO
                                            ' value only lives long enough for the comparison
                                            ' above.
                                            Dim rev As Decimal = LoadExchangeCurrencyRate(foreignRevaluation.Rows(n)("strCurrencyCode"), .dtpRevaluationDate.DateTime)
                                            .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"), rev)

                                        Else
                                            ' AP/AR result rows whose column 4 equals the current
                                            ' document number are skipped, so the document being
                                            ' edited is not added to the wizard as a revaluation
                                            ' line.
                                            If foreignRevaluation.Rows(n)(4) <> txtDocNumber.Text Then
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strModule"), CStr(foreignRevaluation.Rows(n)("strModule")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strAccountNumber"), _
                                                                                           CStr(foreignRevaluation.Rows(n)("strAccountNumber")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strAccountDescription"), _
                                                                                           CStr(foreignRevaluation.Rows(n)("strAccountDescription")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrencyCode"), foreignRevaluation.Rows(n)("strCurrencyCode"))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strForeignAmount"), CDec(foreignRevaluation.Rows(n)("ForeignAmount")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrentROE"), CDec(foreignRevaluation.Rows(n)("CurrentROE")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strLocalAmount"), CDec(foreignRevaluation.Rows(n)("LocalAmount")))
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"), CDec(foreignRevaluation.Rows(n)("REO")))

                                                If CDec(.dgForeignCurrencyRevaluation.GetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"))) _
                                         < CDec(.dgForeignCurrencyRevaluation.GetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strCurrentROE"))) Then

                                                    .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"),
                                                                                               CDec(foreignRevaluation.Rows(n)("RevaluationAmount")))
                                                Else
                                                    .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), CDec(foreignRevaluation.Rows(n)("RevaluationAmount")))

                                                End If

                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strReference"), CStr(foreignRevaluation.Rows(n)(4)))

                                                Dim rev As Decimal = LoadExchangeCurrencyRate(foreignRevaluation.Rows(n)("strCurrencyCode"), .dtpRevaluationDate.DateTime)
                                                .dgForeignCurrencyRevaluation.SetCellValue(.tableView1.FocusedRowHandle, .dgForeignCurrencyRevaluation.Columns("strREO"), rev)

                                            End If
                                        End If
                                    Next
                                End If


                                .txtAcct.Text = flxEntries(i, tcGLNUMBER)
                                .txtDesc.Text = flxEntries(i, tcGLDESC)
                                .txtReference.Text = flxEntries(i, tcREFERENCE)
                                .tableView1.AddNewRow()
                                .tableView1.FocusedRowHandle = row + 1
                            End If
                        Next
                    End With
                    ' Modal; execution resumes here only after the wizard closes, and btnClicked
                    ' then says how it was closed.
                    objFrmnCurrencyWizard.ShowDialog()
                    Dim theForm As frmForeignCurrencyRevaluationWizard = objFrmnCurrencyWizard
                    With theForm
                        If .btnClicked = "Ok" Then
                            txtComment.Text = .txtComment.Text
                            cboCurrency.Enabled = False
                            For i As Integer = 0 To .dgForeignCurrencyRevaluation.ItemsSource.Count - 1
                                ' Items with no account number or a blank revaluation amount are
                                ' skipped, so empty trailing grid rows are ignored.
                                If CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountNumber <> "" And CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountNumber IsNot Nothing And
                        CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount <> "" Then
                                    ' Lines that revalue to zero leave the journal row unchanged.
                                    If CDec(CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount) <> 0 Then
                                        If CStr(flxEntries.Rows(i + 1).Item(tcMODULE)) = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strModule Then
                                            ' Called both before and after the currency code is
                                            ' written into the row, so it runs on the old and on
                                            ' the new currency value.
                                            CheckCurColRequiredForRevaluation()
                                            flxEntries.Rows(i + 1).Item(tcREFERENCE) = .txtReference.Text
                                            flxEntries.Rows(i + 1).Item(tcMEMO) = .txtComment.Text
                                            ' The wizard holds the amount as text, and the
                                            ' assignment converts it to Decimal. For example
                                            ' "125.50" becomes 125.50; for an AP line the next
                                            ' step makes it -125.50.
                                            Dim revAmount As Decimal = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount.ToString()
                                            If CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strModule = "AP" Then
                                                revAmount *= -1
                                            End If

                                            ' Base and tax are zeroed so that the row's total
                                            ' carries only the revaluation amount set below.
                                            flxEntries.Rows(i + 1).Item(tcBASEAMOUNT) = 0D
                                            flxEntries.Rows(i + 1).Item(tcTAX) = 0D
                                            flxEntries.Rows(i + 1).Item(tcCURRENCYCOLUMN) = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strCurrencyCode
                                            CheckCurColRequiredForRevaluation()
                                            flxEntries.Rows(i + 1).Item(11) = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strREO
                                            flxEntries.Rows(i + 1).Item(tcTOTALAMOUNT) = revAmount
                                            flxEntries.Rows(i + 1).Item(tcGLNUMBER) = .txtAcct.Text
                                            flxEntries.Rows(i + 1).Item(tcGLDESC) = .txtDesc.Text
                                            ' The form's exchange-rate control is set once per
                                            ' updated row, so after the loop it shows the last
                                            ' updated row's REO.
                                            nudExchange.Value = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strREO
                                            flxEntries.Rows(i + 1).Item(tcTEMPCURRENCY) = CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strCurrencyCode
                                            ' Totals are recalculated after each row, so they are
                                            ' current even if a later row throws and the Catch
                                            ' runs.
                                            CalcGLTotals()
                                        End If

                                    End If
                                End If
                            Next

                        ' Cancel reverses the locks set for revaluation, leaving the journal rows
                        ' as they were before the wizard opened.
                        ElseIf .btnClicked = "Cancel" Then
                            btnCurrencyRevaluation.Enabled = True
                            blnRevaluationClicked = False
                            cboCurrency.Enabled = True

                        End If
                    End With
                    ' Set whether the user chose OK or Cancel, as long as the journal had data
                    ' rows.
                    blnIsReRevaluatedForeignCurrency = True
                End If

            Else
                ' New-journal path: the wizard starts empty, and a non-blank form comment is
                ' passed to the wizard's constructor.
                Dim objFormRevaluation As frmForeignCurrencyRevaluationWizard
                If txtComment.Text IsNot Nothing And txtComment.Text <> "" Then
                    objFormRevaluation = _
                    New frmForeignCurrencyRevaluationWizard(False, txtComment.Text)
                Else
                    objFormRevaluation = _
                    New frmForeignCurrencyRevaluationWizard(False)
                End If

                With objFormRevaluation
                    .dtpRevaluationDate.DateTime = dtpDate.Text
                    .txtComment.Text = txtComment.Text
                End With

                ' The form is cleared before the wizard is shown, so the existing journal is
                ' discarded even if the user then cancels.
                ClearForm(True, True)

                objFormRevaluation.ShowDialog()
                ' blnCancelClicked is checked separately from btnClicked. On cancel,
                ' btnNew.PerformClick resets the form to a new entry, and then the Cancel branch
                ' below also runs.
                If objFormRevaluation.blnCancelClicked = True Then
                    btnCurrencyRevaluation.Enabled = True
                    blnRevaluationClicked = False

                    btnNew.PerformClick()
                End If

                Dim theForm As frmForeignCurrencyRevaluationWizard = objFormRevaluation
                With theForm
                    If .btnClicked = "Ok" Then
                        ' A new revaluation journal is always posted in the home currency; each
                        ' line's foreign currency goes in its own currency column instead.
                        cboCurrency.Text = mSystemVariables.PL_HomeCurrencyName
                        cboCurrency.Enabled = False
                        dtpDate.Value = .dtpRevaluationDate.DateTime

                        ' Trims the grid back to just the header row before the wizard lines are
                        ' appended.
                        flxEntries.Rows.Count = 1
                        txtComment.Text = .txtComment.Text
                        ' More than one wizard item is required. With one or none, no rows are
                        ' added and only the revaluation button is re-enabled.
                        If .dgForeignCurrencyRevaluation.ItemsSource.Count > 1 Then
                            For i As Integer = 0 To .dgForeignCurrencyRevaluation.ItemsSource.Count - 1
                                If CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountNumber <> "" And CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountNumber IsNot Nothing And
                        CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount <> "" Then
                                    If CDec(CType(.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount) <> 0 Then
                                        ' Rows.Add returns the new row, so each .Item below writes
                                        ' into the line just appended.
                                        With flxEntries.Rows.Add

                                            ' The module is written first, before the first
                                            ' CheckCurColRequiredForRevaluation call, so that call
                                            ' runs on a row that already has its module set.
                                            .Item(tcMODULE) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strModule
                                            CheckCurColRequiredForRevaluation()
                                            .Item(tcVENUMBER) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountNumber
                                            .Item(3) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strAccountDescription
                                            .Item(tcREFERENCE) = theForm.txtReference.Text
                                            .Item(tcMEMO) = theForm.txtComment.Text
                                            ' Same conversion and AP sign flip as the adjust path.
                                            ' For example, an AP amount of "40" is posted as -40.
                                            Dim revAmount As Decimal = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strRevaluationAmount.ToString()
                                            If CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strModule = "AP" Then
                                                revAmount *= -1
                                            End If

                                            ' Base and tax are zero, so the row's total is the
                                            ' revaluation amount alone.
                                            .Item(tcBASEAMOUNT) = 0D
                                            .Item(tcTAX) = 0D
                                            .Item(tcCURRENCYCOLUMN) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strCurrencyCode
                                            CheckCurColRequiredForRevaluation()
                                            .Item(11) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strREO

                                            .Item(tcTOTALAMOUNT) = revAmount
                                            .Item(tcGLNUMBER) = theForm.txtAcct.Text
                                            ' CalcGLTotals runs after the GL number and amount are
                                            ' set but before the GL description, so the totals
                                            ' already include this line.
                                            CalcGLTotals()
                                            .Item(tcGLDESC) = theForm.txtDesc.Text

                                            ' As in the adjust path, the exchange-rate control
                                            ' ends up showing the REO of the last line added.
                                            nudExchange.Value = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strREO
                                            .Item(tcTEMPCURRENCY) = CType(theForm.dgForeignCurrencyRevaluation.ItemsSource(i), TestObjectRevaluation).strCurrencyCode

                                        End With
                                    End If
                                End If
                            Next

                        Else
                            ' Re-enables the button so the user can open the wizard again when it
                            ' returned no usable lines.
                            btnCurrencyRevaluation.Enabled = True

                        End If

                    ElseIf .btnClicked = "Cancel" Then
                        cboCurrency.Enabled = True
                        btnCurrencyRevaluation.Enabled = True

                    End If
                End With
                ' Only this path closes the wizard explicitly, after its values have been copied
                ' into the journal.
                objFormRevaluation.Close()
            End If

        Catch exce As Exception
            ' Any exception in either path is shown to the user, and the form is then cleared,
            ' discarding any rows already written.
            mSystemVariables.ErrorDialog.Show(exce, Me)
            ClearForm(True, True)
        End Try
    End Sub

#End Region
End Class

End Namespace
