' Records the contract by replacing any earlier rows for its number. First it checks that a
' customer and at least one numbered item exist. Next it counts existing header rows outside any
' transaction. Then, inside one transaction, it deletes and re-inserts the header and detail rows.
' Grid cells and date texts become parameter values through CellText and DateOrNull. The shared
' connection cn is opened if needed and closed on every exit from the Try, and the count must come
' before the delete so that blnNew reflects the stored state.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices

    ''' <summary>
    ''' Records the contract: its header in tblContractBill and its item lines with their billing
    ''' schedule in tblContractBillDT (the columns the contract's loading reads back), in one
    ''' transaction, replacing an earlier recording of the same number; a new number moves
    ''' tblLastIDs.lngCBNumber on. Its callers (Record, and Print, Preview and E-mail of an
    ''' unrecorded contract) go on only when blnPosted is set.
    ''' </summary>
    Private Sub mnuFileRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRecord.Click, btnRecord.Click
        ' This cast sits outside the Try, so ItemsSource must be Nothing or an
        ' ObservableCollection(Of TestObject). Nothing is stopped by the item check below.
        Dim ItemsSource = CType(dgDocItems.ItemsSource, System.Collections.ObjectModel.ObservableCollection(Of TestObject))
        ' Trim makes a customer number made only of spaces count as missing.
        If Len(Trim(txtCustomerNumber.Text)) = 0 Then
            System.Windows.MessageBox.Show("Please select a customer.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            Exit Sub
        End If
        ' The same blank-number test is used when writing lines, so this guarantees at least one
        ' detail row is inserted.
        If ItemsSource Is Nothing OrElse Not ItemsSource.Any(Function(o) Not String.IsNullOrWhiteSpace(o.strNumbers)) Then
            System.Windows.MessageBox.Show("Please enter at least one item.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            Exit Sub
        End If

        ' Declared before the Try so the Catch can roll back. It stays Nothing if the failure
        ' comes before BeginTransaction.
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim blnNew As Boolean
            ' Counted before the delete below. Otherwise a re-recorded contract would look new and
            ' advance the number counter again.
            Using cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblContractBill WHERE strContDocID = @SQDocNumber", cn)
                cmdExists.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                blnNew = CInt(cmdExists.ExecuteScalar()) = 0
            End Using
            ' Every command after this point is given tr, because SqlClient rejects commands on a
            ' connection with a pending local transaction unless they carry it.
            tr = cn.BeginTransaction()

            ' Detail rows are removed before the header in one batch. For a contract never
            ' recorded, both deletes affect no rows.
            Dim cmd As New SqlCommand("DELETE FROM tblContractBillDT WHERE strContDocID = @SQDocNumber; DELETE FROM tblContractBill WHERE strContDocID = @SQDocNumber", cn, tr)
            cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmd.ExecuteNonQuery()

            ' Subtotal, VAT and total each fill both the plain and the F columns, so both sets
            ' hold the same amounts.
            cmd = New SqlCommand("INSERT INTO tblContractBill (strContDocID, dteSystemDate, dteJournalDate, strUserName, strCustName, strContractTo, strShipTo, strReference, " &
                                 "decSubTotal, decVAT, decTotal, decSubTotalF, decVATF, decTotalF, strNotes, strAddInfo, strSalesName, decExchange, decDiscPerc, decDiscAmt, " &
                                 "bitIsForeign, bitInactive, blnAllowAnnualIncrease, intContractPriceIncrease, dtpIncreaseStartDate) VALUES (@SQDocNumber, @SQSystemDate, @SQJournalDate, " &
                                 "@SQUserName, @SQCustName, @SQContractTo, @SQShipTo, @SQReference, @SQSubTotal, @SQVAT, @SQTotal, @SQSubTotal, @SQVAT, @SQTotal, @SQNotes, @SQAddInfo, " &
                                 "@SQSalesName, @SQExchange, @SQDiscPerc, @SQDiscAmt, @SQIsForeign, @SQInactive, @SQIncrease, @SQPriceIncrease, @SQIncreaseStart)", cn, tr)
            cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQSystemDate", Date.Now)
            cmd.Parameters.AddWithValue("@SQJournalDate", CDate(dtpCreateDate.Text))
            cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQCustName", txtCustomerNumber.Text)
            cmd.Parameters.AddWithValue("@SQContractTo", txtCustomerInfo.Text)
            cmd.Parameters.AddWithValue("@SQShipTo", txtShipTo.Text)
            cmd.Parameters.AddWithValue("@SQReference", txtReferrence.Text)
            cmd.Parameters.AddWithValue("@SQSubTotal", nudSubTotal.Value)
            cmd.Parameters.AddWithValue("@SQVAT", nudTax.Value)
            cmd.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
            cmd.Parameters.AddWithValue("@SQNotes", txtNotes.Text)
            cmd.Parameters.AddWithValue("@SQAddInfo", txtAdditionalInfo.Text)
            cmd.Parameters.AddWithValue("@SQSalesName", cboSalesPerson.Text)
            cmd.Parameters.AddWithValue("@SQExchange", CDec(nudExchange.EditValue))
            cmd.Parameters.AddWithValue("@SQDiscPerc", nudDiscount.Value)
            ' The sign is reversed on the way in, so a control value of 12.50 is stored as -12.50.
            cmd.Parameters.AddWithValue("@SQDiscAmt", -nudDiscount_Copy.Value)
            cmd.Parameters.AddWithValue("@SQIsForeign", blnIsForeign)
            cmd.Parameters.AddWithValue("@SQInactive", chkBitInactive.IsChecked = True)
            cmd.Parameters.AddWithValue("@SQIncrease", chkIncrease.IsChecked = True)
            ' Val reads the leading number and CInt rounds to even, so "7.5" is stored as 8 and
            ' non-numeric text as 0.
            cmd.Parameters.AddWithValue("@SQPriceIncrease", If(chkIncrease.IsChecked = True, CInt(Val(txtContractPrice.Text)), 0))
            ' CObj gives both branches the Object type, so DBNull can be the alternative when the
            ' increase is off or the text is not a date.
            cmd.Parameters.AddWithValue("@SQIncreaseStart", If(chkIncrease.IsChecked = True AndAlso IsDate(dtpIncreaseStartDate.Text), CObj(CDate(dtpIncreaseStartDate.Text)), DBNull.Value))
            cmd.ExecuteNonQuery()

            Dim intLine As Integer = 0
            For i As Integer = 0 To ItemsSource.Count - 1
                If String.IsNullOrWhiteSpace(ItemsSource(i).strNumbers) Then Continue For
                intLine += 1
                ' Frequency, sales name and the four schedule dates come from header controls, so
                ' every line gets the same values.
                cmd = New SqlCommand("INSERT INTO tblContractBillDT (strContDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaInc, " &
                                     "decEaIncTaxF, decLineDiscPerc, decLineDiscAmt, strTaxCode, decLineTaxAmt, decLineTaxAmtF, decLineTotInc, decTotIncTaxF, strStockUnit, decStockQty, " &
                                     "bitDelCost, intBillingMethod, bitIsForeign, strSalesName, strBillingFrequncy, dtpSetUpDate, dtpBillingSchduleStart, dtpNextInvoiceDate, dtpLastBillDate) " &
                                     "VALUES (@SQDocNumber, @SQLine, @SQPart, @SQLocation, @SQDesc, @SQQty, @SQUnit, @SQType, @SQPrice, @SQPrice, @SQDiscPerc, @SQDiscAmt, @SQTaxCode, " &
                                     "@SQTax, @SQTax, @SQAmount, @SQAmount, @SQStockUnit, @SQStockQty, @SQDelCost, @SQBillingMethod, @SQIsForeign, @SQSalesName, @SQFrequency, " &
                                     "@SQSetUp, @SQScheduleStart, @SQNextInvoice, @SQLastBill)", cn, tr)
                cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQLine", intLine)
                ' i indexes ItemsSource above and is a grid row handle here. Both refer to the
                ' same item only while the grid shows items in source order.
                cmd.Parameters.AddWithValue("@SQPart", CellText(i, "strNumbers"))
                cmd.Parameters.AddWithValue("@SQLocation", CellText(i, "strLocations"))
                cmd.Parameters.AddWithValue("@SQDesc", CellText(i, "strDescription"))
                ' Val parses the leading digits with a period decimal point: blank gives 0 and "3
                ' pcs" gives 3.
                cmd.Parameters.AddWithValue("@SQQty", Val(CellText(i, "strQty")))
                cmd.Parameters.AddWithValue("@SQUnit", CellText(i, "strUnit"))
                cmd.Parameters.AddWithValue("@SQType", CInt(Val(CellText(i, "strInvType"))))
                cmd.Parameters.AddWithValue("@SQPrice", Val(CellText(i, "strPrice")))
                cmd.Parameters.AddWithValue("@SQDiscPerc", Val(CellText(i, "strDiscount")))
                cmd.Parameters.AddWithValue("@SQDiscAmt", Val(CellText(i, "strDiscountTax")))
                cmd.Parameters.AddWithValue("@SQTaxCode", CellText(i, "strTaxCodes"))
                cmd.Parameters.AddWithValue("@SQTax", Val(CellText(i, "strTaxs")))
                cmd.Parameters.AddWithValue("@SQAmount", Val(CellText(i, "strAmount")))
                cmd.Parameters.AddWithValue("@SQStockUnit", CellText(i, "strSellStockUnit"))
                cmd.Parameters.AddWithValue("@SQStockQty", Val(CellText(i, "strStockQty")))
                ' A Boolean cell converts to the text "True", which is compared here.
                cmd.Parameters.AddWithValue("@SQDelCost", CellText(i, "bitDelCost") = "True")
                cmd.Parameters.AddWithValue("@SQBillingMethod", CInt(Val(CellText(i, "intBillingMethod"))))
                cmd.Parameters.AddWithValue("@SQIsForeign", blnIsForeign)
                cmd.Parameters.AddWithValue("@SQSalesName", cboSalesPerson.Text)
                cmd.Parameters.AddWithValue("@SQFrequency", cboFrequency.Text)
                ' Blank or unparsable date text is stored as NULL instead of failing the record.
                cmd.Parameters.AddWithValue("@SQSetUp", DateOrNull(dtpSetUpDate.Text))
                cmd.Parameters.AddWithValue("@SQScheduleStart", DateOrNull(dtpBillingSheduleDate.Text))
                cmd.Parameters.AddWithValue("@SQNextInvoice", DateOrNull(dtpNextBillingDate.Text))
                cmd.Parameters.AddWithValue("@SQLastBill", DateOrNull(dtpBillingEndDate.Text))
                cmd.ExecuteNonQuery()
            Next

            If blnNew Then
                ' The UPDATE has no WHERE clause, so every row of tblLastIDs receives the value.
                cmd = New SqlCommand("UPDATE tblLastIDs SET lngCBNumber = @SQNumber", cn, tr)
                cmd.Parameters.AddWithValue("@SQNumber", lngNextCBNumber)
                cmd.ExecuteNonQuery()
            End If
            ' LockDownAfterRecord runs only after the commit has succeeded.
            tr.Commit()
            LockDownAfterRecord()
        Catch ex As Exception
            ' Rolling back restores the rows deleted above, so a failed re-record keeps the
            ' earlier recording.
            If tr IsNot Nothing Then tr.Rollback()
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Closes the connection even when it was already open before the handler ran.
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull. Val then sees 0 and text columns get an empty string
    ''' rather than NULL.
    ''' </summary>
    Private Function CellText(ByVal intRow As Integer, ByVal strColumn As String) As String
        Dim oValue As Object = dgDocItems.GetCellValue(intRow, dgDocItems.Columns(strColumn))
        Return If(oValue Is Nothing OrElse IsDBNull(oValue), "", oValue.ToString())
    End Function

    ''' <summary>
    ''' IsDate and CDate both follow the current culture, so the date text must be in that culture's
    ''' format.
    ''' </summary>
    Private Function DateOrNull(ByVal strDate As String) As Object
        Return If(IsDate(strDate), CObj(CDate(strDate)), DBNull.Value)
    End Function

End Class
End Namespace
