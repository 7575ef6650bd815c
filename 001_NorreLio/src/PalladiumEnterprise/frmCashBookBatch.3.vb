' Lets the user reopen a recorded cash book batch for adjustment, view its journal report, and
' save the batch under a chosen name in tblJournalEntryDocCBRE and tblJournalEntryDocCBREDT.
' flxReceipts and flxPayments share one column layout: 1 account, 2 description, 3 reference, 4
' comment, 5 amount excluding tax, 6 tax code, 7 tax, 8 total including tax, and 9 the row's
' clTaxLine object. The handlers rely on shared form state: lngJournalID is nonzero while a
' recorded journal is loaded, and btnRecord.Enabled is true while the batch is being edited.
' Adjusting sets lngJournalID to 0 and enables Record, so Save and Journal stop working until the
' batch is recorded again.
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the form is locked (Record disabled) and a journal is loaded; otherwise it
    ''' does nothing. It unlocks the header and both grids, clears lngJournalID, sets
    ''' blnAdjustingEntry and rebuilds every row's tax line. Any exception, including the
    ''' closed-period one thrown below, relocks the form through LockDownAfterRecord before the
    ''' error is shown.
    ''' </summary>
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click

        Dim c As Integer
        Dim i As Integer
        Dim oTaxLine As clTaxLine

        If btnRecord.Enabled = False Then
            If lngJournalID <> 0 Then
                Try
                    ' A batch dated before dteEarliestAllowed is refused; the throw lands in this
                    ' method's own Catch, so the form stays locked.
                    If dtpDate.Value < dteEarliestAllowed Then
                        Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                    End If

                    ' A False result leaves the procedure before any control is unlocked, so the
                    ' form stays in its recorded state.
                    If AllowProfitCenterAlloc(txtDocNumber.Text) = False Then Exit Sub
                    dtpDate.Enabled = True
                    ' The date can only be moved within the allowed posting range, from
                    ' dteEarliestAllowed to dteMaximumAllowed.
                    dtpDate.MinDate = dteEarliestAllowed
                    dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
                    txtComment.ReadOnly = False
                    chkAutoIncrement.Enabled = True

                    flxReceipts.AllowEditing = True
                    flxReceipts.AllowDelete = True
                    flxPayments.AllowEditing = True
                    flxPayments.AllowDelete = True

                    ValidateGridAddNewIfNeededReceipts()
                    ValidateGridAddNewIfNeededPayments()

                    CalcTotal()

                    ' Record becomes the only way to finish. Centers, Save and Adjust are disabled
                    ' because the grids no longer match a recorded journal.
                    btnRecord.Enabled = True
                    btnCenters.Enabled = False
                    btnSave.Enabled = False
                    btnAdjust.Enabled = False
                    cmdFind1.Enabled = True

                    ' The exchange rate is editable only when multicurrency is on and the batch
                    ' currency differs from the home currency (compared case-insensitively);
                    ' otherwise it is forced to 1. decOriginalROE keeps the rate that was in
                    ' effect when adjustment began.
                    If Not PL_MulticurrencyEnabled Then
                        nudExchange.Enabled = False
                        cmdExchange.Enabled = False
                        nudExchange.Value = 1
                    Else
                        If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                            nudExchange.Enabled = False
                            cmdExchange.Enabled = False
                            nudExchange.Value = 1
                        Else
                            nudExchange.Enabled = True
                            cmdExchange.Enabled = True
                            decOriginalROE = nudExchange.Value
                        End If
                    End If

                    ' With the id cleared, btnSave_Click exits at once, and btnJournal_Click
                    ' refuses because Record is now enabled.
                    lngJournalID = 0

                    blnAdjustingEntry = True

                    'Recalculate tax objects payments

                    For c = 1 To flxPayments.Rows.Count - 1

                        'Create new tax lines object for each row

                        If oTaxCodesPayments.TaxNotSetup = False Then
                            oTaxLine = New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing)

                            oTaxLine.InputTaxCode = CStr(flxPayments(c, 6))

                            ' With tax-inclusive codes the line is built from the inclusive total
                            ' in column 8; otherwise it uses the exclusive amount in column 5. Row
                            ' 0 is the grid header, so the loop starts at 1.
                            If oTaxLine.ReturnTaxIncluded Then
                                oTaxLine.InputLineAmount = CDec(flxPayments(c, 8))
                            Else
                                oTaxLine.InputLineAmount = CDec(flxPayments(c, 5))
                            End If

                            ' Each row gets a fresh object. Later saves serialize this cell, so it
                            ' must match the row's current code and amount.
                            flxPayments(c, 9) = oTaxLine
                        Else
                            ' Without tax setup the code is blanked, but any object already in
                            ' column 9 is left in place.
                            flxPayments(c, 6) = ""
                        End If
                    Next

                    'Recalculate tax objects receipts

                    For i = 1 To flxReceipts.Rows.Count - 1

                        'Create new tax lines object for each row

                        If oTaxCodesReceipts.TaxNotSetup = False Then
                            oTaxLine = New clTaxLine(oTaxCodesReceipts, oCustomerExemptions, Nothing)

                            oTaxLine.InputTaxCode = CStr(flxReceipts(i, 6))

                            If oTaxLine.ReturnTaxIncluded Then
                                oTaxLine.InputLineAmount = CDec(flxReceipts(i, 8))
                            Else
                                oTaxLine.InputLineAmount = CDec(flxReceipts(i, 5))
                            End If

                            flxReceipts(i, 9) = oTaxLine
                        Else
                            flxReceipts(i, 6) = ""
                        End If
                    Next


                Catch ex As Exception
                    ' Relocking comes first so a failed adjustment never leaves the grids half
                    ' unlocked.
                    LockDownAfterRecord()
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds one row's tax line the same way as the adjust loops. The caller chooses the columns
    ''' for code, amount, object and tax, but the inclusive total is always read from and written to
    ''' column 8. When the line is valid, it writes the subtotal, tax and total back into the row.
    ''' For an inclusive code, column 8 is the input and the line-amount column is overwritten with
    ''' the derived subtotal. For an exclusive code, column 8 is overwritten instead.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByVal type As PL_ReceiptPaymentType, ByVal row As Integer, ByVal colTaxCode As Integer, ByVal colLineAmount As Integer, ByVal colTaxObject As Integer, ByVal colTax As Integer)

        ' Creates a input via the enetered taxcode and calculates.
        Try

            Dim oTaxLine As clTaxLine
            If type = PL_ReceiptPaymentType.prReceipt Then

                If oTaxCodesReceipts.TaxNotSetup = False Then

                    ''Purpose: creates a fresh input for the tax object

                    oTaxLine = New clTaxLine(oTaxCodesReceipts, oCustomerExemptions, Nothing)

                    oTaxLine.InputTaxCode = CStr(flxReceipts(row, colTaxCode))

                    If oTaxLine.ReturnTaxIncluded Then
                        oTaxLine.InputLineAmount = CDec(flxReceipts(row, 8))
                    Else
                        oTaxLine.InputLineAmount = CDec(flxReceipts(row, colLineAmount))
                    End If

                    flxReceipts(row, colTaxObject) = oTaxLine

                    ' Reads back the same object just stored, so the checks below see the instance
                    ' that now lives in the grid.
                    oTaxLine = flxReceipts(row, colTaxObject)

                    ''Purpose: Updates the grid

                    If oTaxLine.LineNotValid = False Then
                        flxReceipts(row, colLineAmount) = oTaxLine.ReturnSubTotal()
                        flxReceipts(row, colTax) = oTaxLine.ReturnTotalTax()
                        flxReceipts(row, 8) = oTaxLine.ReturnTotal()
                    End If

                End If

            ElseIf type = PL_ReceiptPaymentType.prPayment Then
                If oTaxCodesPayments.TaxNotSetup = False Then

                    oTaxLine = New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing)

                    oTaxLine.InputTaxCode = CStr(flxPayments(row, colTaxCode))


                    If oTaxLine.ReturnTaxIncluded Then
                        oTaxLine.InputLineAmount = CDec(flxPayments(row, 8))
                    Else
                        ' Excl tax
                        oTaxLine.InputLineAmount = CDec(flxPayments(row, colLineAmount))
                    End If

                    flxPayments(row, colTaxObject) = oTaxLine


                    oTaxLine = flxPayments(row, colTaxObject)

                    If oTaxLine.LineNotValid = False Then
                        flxPayments(row, colLineAmount) = oTaxLine.ReturnSubTotal()
                        flxPayments(row, colTax) = oTaxLine.ReturnTotalTax()
                        flxPayments(row, 8) = oTaxLine.ReturnTotal()
                    End If

                End If
            End If


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The shared connection is closed even though this method issues no command;
                ' failures while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The journal can only be viewed once the batch is recorded. The throw goes to the local Catch
    ''' so the message appears through the same ErrorDialog as other errors.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click

        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        Else
            Try
                ' The report instance is not kept after construction; it receives the journal id,
                ' date and document number.
                Dim oReport As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, False, False)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    Private Sub btnSave_EnabledChanged(sender As Object, e As EventArgs) Handles btnSave.EnabledChanged
        ' Keeps the File > Save menu item in step with the button, whichever code changes the
        ' button.
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

    ''' <summary>
    ''' Saves only while a recorded journal is loaded. The batch is stored under the name typed in
    ''' the picker, and a cancelled dialog or an empty name ends before the database is touched.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuFileSave.Click
        If lngJournalID = 0 Then Exit Sub

        Using oRE As New frmJournalEntryREPicker(True)
            oRE.blnReceiptPaymentJournal = True

            If oRE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Len(oRE.txtName.Text) = 0 Then Exit Sub

                Dim sptn As SqlClient.SqlTransaction = Nothing
                Dim i As Integer
                Dim cmd As SqlClient.SqlCommand

                Dim oTaxLine As clTaxLine

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The delete and all inserts run in one transaction on cn, so a failure
                    ' anywhere leaves any earlier entry with the same name intact.
                    sptn = cn.BeginTransaction()

                    'Delete RE - delete cascade will delete receipt payment tax and dept information
                    cmd = New SqlClient.SqlCommand("DELETE FROM tblJournalEntryDocCBRE WHERE strREName = @SQstrREName", cn, sptn)
                    cmd.Parameters.AddWithValue("@SQstrREName", oRE.txtName.Text)
                    ' Deleting first makes saving under an existing name a replacement rather than
                    ' a duplicate.
                    cmd.ExecuteNonQuery()

                    'Store the main information about the RE
                    cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBRE " & _
                                                    "VALUES (@SQstrREName,@SQintGLNumber,NULL,@SQstrDesc,@SQstrComment,@SQdecDebits,@SQdecCredits,@SQintUpdateBank,@SQstrCurrency)", cn, sptn)
                    cmd.Parameters.AddWithValue("@SQstrREName", oRE.txtName.Text)
                    cmd.Parameters.AddWithValue("@SQintGLNumber", GetAccountNumber(txtAcct1.Text))
                    cmd.Parameters.AddWithValue("@SQstrDesc", txtDesc1.Text)
                    cmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
                    cmd.Parameters.AddWithValue("@SQdecDebits", nudDebits.Value)
                    cmd.Parameters.AddWithValue("@SQdecCredits", nudCredits.Value)
                    ' The selected index of cboUpdateBank is stored as a number, so the order of
                    ' its items matters to saved data.
                    cmd.Parameters.AddWithValue("@SQintUpdateBank", cboUpdateBank.SelectedIndex)
                    ' Without multicurrency the home currency code is stored, whatever the combo
                    ' shows.
                    If Not PL_MulticurrencyEnabled Then
                        cmd.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                    Else
                        cmd.Parameters.AddWithValue("@SQstrCurrency", cboCurrencyCodes.Text)
                    End If
                    cmd.ExecuteNonQuery()

                    'Store receipts information
                    For i = 1 To flxReceipts.Rows.Count - 1
                        ' Each grid row after the header becomes one detail row, tagged prReceipt,
                        ' with the same statement shape used for payments below.
                        cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBREDT " & _
                                                    "VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQstrLineComment,@SQdecLineTotExc,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQstrTaxCode,@SQimgTaxObj,@SQintType,@SQintDept,@SQstrLineReference)", cn, sptn)
                        cmd.Parameters.AddWithValue("@SQstrREName", oRE.txtName.Text)
                        cmd.Parameters.AddWithValue("@SQintGLNumber", GetAccountNumber(flxReceipts(i, 1)))
                        cmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxReceipts(i, 2)))
                        Dim sComment As String = ""
                        ' An empty comment cell is stored as an empty string rather than NULL.
                        If flxReceipts(i, 4) IsNot Nothing Then sComment = CStr(flxReceipts(i, 4))
                        cmd.Parameters.AddWithValue("@SQstrLineComment", sComment)
                        cmd.Parameters.AddWithValue("@SQdecLineTotExc", CDec(flxReceipts(i, 5)))
                        cmd.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxReceipts(i, 7)))
                        cmd.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxReceipts(i, 8)))
                        cmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxReceipts(i, 6)))
                        ' The tax object is serialized only when the cell holds one and tax is set
                        ' up. `And` evaluates both sides, so TaxNotSetup is read on every row.
                        If flxReceipts(i, 9) IsNot Nothing And oTaxCodesReceipts.TaxNotSetup = False Then
                            oTaxLine = flxReceipts(i, 9)
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", TaxObjectSerialize(oTaxLine))
                        Else
                            ' For a null, SqlDbType is set explicitly so the parameter is sent as
                            ' image data.
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        cmd.Parameters.AddWithValue("@SQintType", PL_ReceiptPaymentType.prReceipt)
                        ' A department number of 0 is stored as NULL. GetDepartmentNumber is
                        ' called again to get the value when nonzero.
                        If GetDepartmentNumber(flxReceipts(i, 1)) = 0 Then
                            cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                        Else
                            cmd.Parameters.AddWithValue("@SQintDept", GetDepartmentNumber(flxReceipts(i, 1)))
                        End If
                        cmd.Parameters.AddWithValue("@SQstrLineReference", CStr(flxReceipts(i, 3)))
                        cmd.ExecuteNonQuery()
                    Next

                    'Store payments information
                    For i = 1 To flxPayments.Rows.Count - 1
                        ' Payment rows go into the same detail table, told apart from receipts
                        ' only by the prPayment type value.
                        cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBREDT " & _
                                                        "VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQstrLineComment,@SQdecLineTotExc,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQstrTaxCode,@SQimgTaxObj,@SQintType,@SQintDept,@SQstrLineReference)", cn, sptn)
                        cmd.Parameters.AddWithValue("@SQstrREName", oRE.txtName.Text)
                        cmd.Parameters.AddWithValue("@SQintGLNumber", GetAccountNumber(flxPayments(i, 1)))
                        cmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxPayments(i, 2)))
                        Dim sComment As String = ""
                        If flxPayments(i, 4) IsNot Nothing Then sComment = CStr(flxPayments(i, 4))
                        cmd.Parameters.AddWithValue("@SQstrLineComment", sComment)
                        cmd.Parameters.AddWithValue("@SQdecLineTotExc", CDec(flxPayments(i, 5)))
                        cmd.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxPayments(i, 7)))
                        cmd.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxPayments(i, 8)))
                        cmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxPayments(i, 6)))
                        If flxPayments(i, 9) IsNot Nothing And oTaxCodesPayments.TaxNotSetup = False Then
                            oTaxLine = flxPayments(i, 9)
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", TaxObjectSerialize(oTaxLine))
                        Else
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        cmd.Parameters.AddWithValue("@SQintType", PL_ReceiptPaymentType.prPayment)
                        If GetDepartmentNumber(flxPayments(i, 1)) = 0 Then
                            cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                        Else
                            cmd.Parameters.AddWithValue("@SQintDept", GetDepartmentNumber(flxPayments(i, 1)))
                        End If
                        cmd.Parameters.AddWithValue("@SQstrLineReference", CStr(flxPayments(i, 3)))
                        cmd.ExecuteNonQuery()
                    Next

                    ' Commit happens only after every row is written. Until then the delete above
                    ' is also pending.
                    sptn.Commit()

                Catch ex As Exception

                    ' Rollback failures are swallowed so that the original exception is the one
                    ' reported.
                    Try
                        If sptn IsNot Nothing Then
                            sptn.Rollback()
                        End If
                    Catch
                    End Try

                    ErrorDialog.Show(ex, Me, False)

                Finally
                    Try
                        ' The connection is closed whether the save succeeded or failed; errors
                        ' while closing are ignored.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End Using

    End Sub


  End Class
End Namespace
