' Saves a reorder document: a header row in tblReOrderDoc, one row per grid line bulk-copied into
' tblReOrderDocDT, and an update to the PRO counter in tblLastIDs, all in one SQL transaction. The
' user confirms before the commit. Afterwards one purchase form is opened per distinct vendor, one
' at a time, and the window is locked and closed. Company options in tblCoOpts decide whether
' those forms are purchase orders or requisitions. A separate handler enables the account-balance
' button only when the balance kept in the text box's Tag is non-zero.
Imports C1.C1Excel
Imports System.Data.SqlClient
Imports mTaxCodes = NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

#Region "Variables"

    'Numbering Increment

#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Runs the whole save in order: totals from the grid, header insert, line table, bulk copy,
    ''' counter update, prompt, commit, then the follow-up purchase forms. Any failure before the
    ''' commit rolls everything back. Errors are shown in ErrorDialog rather than rethrown.
    ''' </summary>
    Private Function SaveRecords()
        Dim trans As SqlTransaction
        trans = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Try
                'Create/update all parts, descriptions, locations
                GetNextDocNumber()
                ' GetNextDocNumber runs before the transaction starts. The header insert, bulk
                ' copy, counter update and options read all share trans, so they commit or roll
                ' back together.
                trans = cn.BeginTransaction
                Dim cmd2 As SqlCommand = New SqlCommand(("INSERT INTO tblReOrderDoc(strOrdDocID,dteSystemDate,dteJournalDate,dteRequired,strUserName,strShipTo,strReference " +
                             ",decSubTotal,decVAT,decTotal,strNotes,bitPrinted,bitEmailed,bitCleared,strAddInfo,strCurrency,bitIsForeign,decSubTotalF,decVATF " +
                             ",decTotalF,decExchange,intDept,strSubFormated,strVATFormatted,strTotFormatted,decTotalCost,decTotalMarkup,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted,strStatusTypeCode,bitFromProcessJob,strProcessJobDocID) " +
                             "VALUES (@strOrdDocID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrShipTo,@SQstrReference " +
                             ",@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQbitCleared,@SQstrAddInfo,@SQstrCurrency,@SQbitIsForeign,@SQdecSubTotalF,@SQdecVATF " +
                             ",@SQdecTotalF,@SQdecExchange,@SQintDept,@SQstrSubFormated,@SQstrVATFormatted,@SQstrTotFormatted,@SQdecTotalCost,@SQdecTotalMarkup,@SQdecDiscPerc,@SQdecDiscAmt,@SQdecDiscAmtF,@SQstrDiscFormatted,@SQstrStatusTypeCode,@SQbitFromProcessJob,@SQstrProcessJobDocID); SELECT SCOPE_IDENTITY();"),
                     cn, trans)

                ' This same txtDocNumber.Text is written into every line row and every vendor
                ' tuple. The lines and the follow-up forms are tied to this header by it.
                cmd2.Parameters.AddWithValue("@strOrdDocID", txtDocNumber.Text)
                ' The system date is always today. The journal and required dates come from the
                ' two date pickers.
                cmd2.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                cmd2.Parameters.AddWithValue("@SQdteJournalDate", dteDate.DateTime)
                cmd2.Parameters.AddWithValue("@SQdteRequired", dteRequired.DateTime)
                cmd2.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)

                cmd2.Parameters.AddWithValue("@SQstrShipTo", txtLocationDetails.Text)
                cmd2.Parameters.AddWithValue("@SQstrReference", txtReference.Text)
                ' The header discount percent is always 0. Per-line percentages are stored on the
                ' line rows, and only the summed discount amount reaches the header.
                cmd2.Parameters.AddWithValue("@SQdecDiscPerc", 0)

                Dim decTotal As Decimal = 0
                Dim decVAT As Decimal = 0
                Dim dectTotalDiscount As Decimal = 0

                ' The bound VisibleRowCount - 2 leaves out the last visible row. The line loop
                ' below uses the same bound and also skips rows with an empty part number, so the
                ' header totals and the saved lines cover the same rows.
                For i As Integer = 0 To dgDetails.VisibleRowCount - 2
                    If dgDetails.GetCellValue(i, dgDetails.Columns.Item("strPartNumber")).ToString <> "" Then
                        decTotal += CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("decAmount")).ToString())
                        If oTaxCodes.TaxNotSetup = False Then
                            decVAT += CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("TaxRate")).ToString())
                        End If
                        ' Each line's discount is its amount times its vendor discount percent
                        ' over 100. For example, 200 at 5 gives 10. The line rows use the same
                        ' formula, so the header figure equals the sum of the line discount
                        ' amounts.
                        dectTotalDiscount += CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("decAmount")).ToString()) * CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("VendDisc")).ToString()) / 100
                    End If
                Next

                Dim decSubTotal As Decimal = decTotal
                ' Math.Round on a Decimal rounds half to even, so 10.125 becomes 10.12. Only the
                ' subtotal parameter gets the rounded value; @SQdecTotal receives decTotal
                ' unrounded.
                decSubTotal = Math.Round(decSubTotal, 2)
                Dim decVATTotal As Decimal = 0
                decVATTotal = Math.Round(decVATTotal, 2)
                Dim decTotals As Decimal = 0
                decTotals = Math.Round(decTotals, 2)

                Dim decTotalGrand = Decimal.Add(Decimal.Add(decSubTotal, decVATTotal), decTotals)
                cmd2.Parameters.AddWithValue("@SQdecSubTotal", decSubTotal)
                cmd2.Parameters.AddWithValue("@SQdecDiscAmt", dectTotalDiscount)
                ' The VAT is the sum of the TaxRate cells. It stays 0 when tax codes are not set
                ' up.
                cmd2.Parameters.AddWithValue("@SQdecVAT", decVAT)
                cmd2.Parameters.AddWithValue("@SQdecTotal", decTotal)
                cmd2.Parameters.AddWithValue("@SQstrNotes", txtNote.Text)
                cmd2.Parameters.AddWithValue("@SQbitPrinted", False)
                cmd2.Parameters.AddWithValue("@SQbitEmailed", False)
                cmd2.Parameters.AddWithValue("@SQbitCleared", False)
                cmd2.Parameters.AddWithValue("@SQstrAddInfo", txtAdditionalInfo.Text)
                ' The document is always saved in the home currency. The foreign-currency totals
                ' are 0 and the exchange rate is 1.
                cmd2.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                cmd2.Parameters.AddWithValue("@SQbitIsForeign", False)
                cmd2.Parameters.AddWithValue("@SQdecSubTotalF", 0D)
                cmd2.Parameters.AddWithValue("@SQdecDiscAmtF", 0D)
                cmd2.Parameters.AddWithValue("@SQdecVATF", 0D)
                cmd2.Parameters.AddWithValue("@SQdecTotalF", 0D)
                cmd2.Parameters.AddWithValue("@SQdecExchange", 1D)

                If cboDepartment.SelectedIndex <= 0 Or PL_DepartmentsEnabled = False Then
                    cmd2.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                Else
                    ' The department number is taken from the combo text up to the first space,
                    ' so "12 Sales" gives 12. CInt throws if that text is not numeric. Index 0
                    ' counts as no department.
                    cmd2.Parameters.AddWithValue("@SQintDept", CInt(Split(cboDepartment.Text, " ")(0)))
                End If
                ' The formatted text columns are built from 0 in the home currency, and total cost
                ' and markup are written as 0, not from the totals computed above.
                cmd2.Parameters.AddWithValue("@SQstrSubFormated", oCurrencyFormat.FormatNumberToCurrency(0, PL_HomeCurrencyCode))
                cmd2.Parameters.AddWithValue("@SQstrDiscFormatted", oCurrencyFormat.FormatNumberToCurrency(0, PL_HomeCurrencyCode))
                cmd2.Parameters.AddWithValue("@SQstrVATFormatted", oCurrencyFormat.FormatNumberToCurrency(0, PL_HomeCurrencyCode))
                cmd2.Parameters.AddWithValue("@SQstrTotFormatted", oCurrencyFormat.FormatNumberToCurrency(0, PL_HomeCurrencyCode))
                cmd2.Parameters.AddWithValue("@SQdecTotalCost", 0)
                cmd2.Parameters.AddWithValue("@SQdecTotalMarkup", 0)

                ' Only SelectedIndex -1 (nothing picked) gives NULL. Unlike the department combo,
                ' index 0 here is saved as a real status.
                If cboStatusTypes.SelectedIndex < 0 Then
                    cmd2.Parameters.AddWithValue("@SQstrStatusTypeCode", DBNull.Value)
                Else
                    cmd2.Parameters.AddWithValue("@SQstrStatusTypeCode", cboStatusTypes.Text)
                End If
                cmd2.Parameters.AddWithValue("@SQbitFromProcessJob", blnFromProcessJob)
                ' An empty or Nothing process-job number is stored as NULL rather than as an empty
                ' string.
                cmd2.Parameters.AddWithValue("@SQstrProcessJobDocID", IIf(String.IsNullOrEmpty(DocNumberPJ), DBNull.Value, DocNumberPJ))
                cmd2.ExecuteScalar()


            Catch ex As SqlException When ex.Number = 2627
                ' handle duplicate key in table
                trans.Rollback()
                ' The rollback here ends the transaction, so trans.Connection becomes Nothing. The
                ' outer handler then skips a second rollback and only reports the duplicate-key
                ' error.
                Throw
            Catch ex As Exception
                ' Any other failure in the header step goes to the outer handler, which rolls back
                ' if the transaction is still live.
                Throw ex
            End Try

            ' SqlBulkCopy below has no column mappings, so columns are matched by position. This
            ' column order must stay in step with tblReOrderDocDT.
            Dim dtParts As New DataTable
            dtParts.Columns.Add("strOrdDocID", GetType(String))
            dtParts.Columns.Add("intLineNo", GetType(Integer))
            dtParts.Columns.Add("strPartNumber", GetType(String))
            dtParts.Columns.Add("strLocation", GetType(String))
            dtParts.Columns.Add("strPartDesc", GetType(String))
            dtParts.Columns.Add("strUnit", GetType(String))
            dtParts.Columns.Add("decOnHand", GetType(Decimal))
            dtParts.Columns.Add("decOnSO", GetType(Decimal))
            dtParts.Columns.Add("decOnPO", GetType(Decimal))
            dtParts.Columns.Add("decToOrderStockUnit", GetType(Decimal))
            dtParts.Columns.Add("decBuyToStock", GetType(Decimal))
            dtParts.Columns.Add("decPurchaseQty", GetType(Decimal))
            dtParts.Columns.Add("decToOrderBuyUnit", GetType(Decimal))
            dtParts.Columns.Add("strVendorName", GetType(String))
            dtParts.Columns.Add("decPrice", GetType(Decimal))
            dtParts.Columns.Add("decDiscountPer", GetType(Decimal))
            dtParts.Columns.Add("decDiscountAmount", GetType(Decimal))
            dtParts.Columns.Add("strLineTaxCode", GetType(String))
            dtParts.Columns.Add("decLineTaxPer", GetType(Decimal))
            dtParts.Columns.Add("decLineTaxAmount", GetType(Decimal))
            dtParts.Columns.Add("decLineTotalCost", GetType(Decimal))
            dtParts.Columns.Add("strProcessJobDocID", GetType(String))
            dtParts.Columns.Add("intPJDocItemLineNo", GetType(Integer))

            ' Gets one (vendor, document number) pair per saved line. Later, Distinct collapses
            ' these to one follow-up purchase form per vendor.
            Dim lstTuples As New List(Of Tuple(Of String, String))


            Dim iCount As Integer
            iCount = (dgDetails.VisibleRowCount)
            'UserVendNum,strDocID
            Dim nLine As Integer = 1
            'Create/update all parts, descriptions, locations
            For i As Integer = 0 To iCount - 2
                If dgDetails.GetCellValue(i, dgDetails.Columns.Item("strPartNumber")).ToString <> "" Then
                    Dim strVendor As String = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("strVendName")))
                    ' A blank vendor becomes "0" through IIf and CStr. The String.Empty check then
                    ' passes, and the line is saved under vendor "0".
                    strVendor = CStr(IIf(strVendor.Trim = "", 0, strVendor))
                    If strVendor.Trim <> String.Empty Then
                        Dim dr As DataRow = dtParts.NewRow
                        dr("strOrdDocID") = txtDocNumber.Text
                        dr("intLineNo") = nLine
                        Dim PartNumber As String = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("strPartNumber")))
                        ' The same blank-to-"0" substitution is applied to part number,
                        ' description, unit and, further down, tax code.
                        PartNumber = CStr(IIf(PartNumber.Trim = "", 0, PartNumber))
                        dr("strPartNumber") = PartNumber
                        If cmbLocation1.IsEnabled Then
                            dr("strLocation") = cmbLocation1.Text
                        Else
                            dr("strLocation") = cmbLocation1.Text
                        End If
                        Dim Desc As String = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("strDescription")))
                        Desc = CStr(IIf(Desc.Trim = "", 0, Desc))
                        dr("strPartDesc") = Desc
                        Dim Unit As String = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("strStockUnit")))
                        Unit = CStr(IIf(Unit.Trim = "", 0, Unit))
                        dr("strUnit") = Unit

                        Dim decOnHand As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("decOnHand")))

                        dr("decOnHand") = decOnHand

                        Dim decSalesOrder As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("SalesOrder")))

                        dr("decOnSO") = decSalesOrder

                        Dim decPurchaseOrder As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("PurchaseOrder")))

                        dr("decOnPO") = decPurchaseOrder

                        Dim decToOrder As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("ToOrder")))

                        dr("decBuyToStock") = decToOrder

                        Dim decPurchaseQty As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("PurchaseQty")))

                        dr("decPurchaseQty") = decPurchaseQty
                        ' Both the stock-unit order quantity and the purchase quantity receive the
                        ' PurchaseQty cell. The ToOrder cell goes to decBuyToStock instead.
                        dr("decToOrderStockUnit") = decPurchaseQty
                        Dim decToOrderBuy As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("ToOrderBuy")))

                        dr("decToOrderBuyUnit") = decToOrderBuy
                        dr("strVendorName") = strVendor

                        ' The document number is the same in every tuple, so distinct tuples are
                        ' distinct vendors. For example, lines for vendors A, B, A produce two
                        ' follow-up documents.
                        lstTuples.Add(Tuple.Create(strVendor, txtDocNumber.Text))

                        Dim decPrice As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("VendPrice")))

                        dr("decPrice") = decPrice
                        Dim decVendorDisc As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("VendDisc")))
                        dr("decDiscountPer") = decVendorDisc

                        dr("decDiscountAmount") = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("decAmount"))) * decVendorDisc / 100

                        If oTaxCodes.TaxNotSetup = False Then

                            Dim TaxCode As String = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("TaxCode")))
                            TaxCode = CStr(IIf(TaxCode.Trim = "", 0, TaxCode))
                            dr("strLineTaxCode") = TaxCode

                            ' The string "0" is converted by the Decimal column type, so the tax
                            ' percent is always stored as 0.
                            dr("decLineTaxPer") = "0"

                            ' The TaxRate cell is read as a tax amount and stored as the line's
                            ' tax amount, consistent with the header VAT sum.
                            Dim decTaxAmount As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("TaxRate")))

                            dr("decLineTaxAmount") = decTaxAmount

                        Else
                            dr("strLineTaxCode") = ""
                            dr("decLineTaxPer") = "0"
                            dr("decLineTaxAmount") = 0
                        End If

                        Dim decAmount As Decimal = CDec(dgDetails.GetCellValue(i, dgDetails.Columns.Item("decAmount")))

                        dr("decLineTotalCost") = decAmount

                        ' If things relate to the item do that here but This will not be from but linked to process job ONLY
                        If blnFromProcessJob Then
                            If IsDBNull(dgDetails.GetCellValue(i, dgDetails.Columns.Item("ProcessJobDocID"))) = False Then
                                dr("strProcessJobDocID") = CStr(dgDetails.GetCellValue(i, dgDetails.Columns.Item("ProcessJobDocID")))
                                ' only set if ProcessJobDocID is not Nothing 
                                If IsDBNull(dgDetails.GetCellValue(i, dgDetails.Columns.Item("PJDocItemLineNo"))) = False Then
                                    dr("intPJDocItemLineNo") = CInt(dgDetails.GetCellValue(i, dgDetails.Columns.Item("PJDocItemLineNo")))
                                End If
                            End If
                        End If
                        dtParts.Rows.Add(dr)
                        ' nLine advances only for rows actually added, so the saved line numbers
                        ' run 1, 2, 3… with no gaps, even when grid rows are skipped.
                        nLine += 1
                    End If
                End If
            Next
            ' The bulk copy joins trans, so the lines disappear with the header on rollback. The
            ' timeout is in seconds, 900 being fifteen minutes.
            Using bc = New SqlBulkCopy(cn, SqlBulkCopyOptions.Default, trans)

                bc.DestinationTableName = "tblReOrderDocDT"
                bc.BulkCopyTimeout = 900
                bc.WriteToServer(dtParts)


            End Using


            Dim strTerms As String = ""
            ' Terms stay "" when nothing is selected. They are passed to each follow-up form.
            If cboTerms.SelectedIndex >= 0 Then
                strTerms = cboTerms.SelectedValue.ToString
            End If


            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The counter update sits inside the transaction, so declining the prompt or any error
            ' before the commit leaves lngPRONumber unchanged.
            Dim cmdPRO As SqlCommand = New SqlCommand("UPDATE tblLastIDs SET lngPRONumber = @SQNum", cn, trans)

            cmdPRO.Parameters.AddWithValue("@SQNum", lngNextPRONumber)
            cmdPRO.ExecuteNonQuery()

            Dim blnPOApprovalsEnable As Boolean
            Dim blnPROApprovalsPO As Boolean
            Dim blnPROApprovalsPR As Boolean
            ' Only the first row is read. If tblCoOpts has no rows, all three flags stay False,
            ' and requisitions are created.
            Dim cmdPrefs As New SqlClient.SqlCommand("select blnPOApprovalsEnable,blnPROApprovalsPO,blnPROApprovalsPR from tblCoOpts", cn, trans)
            Using readerPrefs As SqlClient.SqlDataReader = cmdPrefs.ExecuteReader
                If readerPrefs.HasRows Then
                    readerPrefs.Read()
                    blnPOApprovalsEnable = CBool(readerPrefs.Item(0))
                    blnPROApprovalsPO = CBool(readerPrefs.Item(1))
                    blnPROApprovalsPR = CBool(readerPrefs.Item(2))
                    readerPrefs.Close()
                End If
            End Using

            If lstTuples IsNot Nothing And lstTuples.Count > 0 Then
                ' The count shown to the user is the number of distinct vendors, not lines. It
                ' matches the number of forms opened after the commit.
                Dim nCount As Integer = (From x In lstTuples Select x.Item1).Distinct.Count
                Dim strMessage As String = "This function will create " + nCount.ToString + " Purchase Requisitions, would you like to continue?" + Environment.NewLine + "Please note that the documents will be created consecutively so you need to close each document in order for the following document to launch."
                ' Only approvals off together with blnPROApprovalsPO on produces purchase orders.
                ' This is the same condition the branches after the commit use.
                If blnPOApprovalsEnable = False And blnPROApprovalsPO = True Then
                    strMessage = "This function will create " + nCount.ToString + " Purchase Orders, would you like to continue?" + Environment.NewLine + "Please note that the documents will be created consecutively so you need to close each document in order for the following document to launch."
                End If

                ' Answering No rolls back the header, lines and counter, then leaves the window
                ' open and editable for another try.
                If System.Windows.Forms.DialogResult.Yes <> MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                    trans.Rollback()
                    Exit Function
                End If
                ' Commit transaction
            End If
            ' With no saved lines, no prompt is shown. The header alone is committed, and the
            ' loops below open no forms.
            trans.Commit()


            Dim _PONumberToUse As String = ""
            ' The reference, when not empty, is passed to each form in place of the document
            ' number.
            If txtReference.Text.Length > 0 Then
                _PONumberToUse = txtReference.Text
            Else
                _PONumberToUse = txtDocNumber.Text
            End If

            ' Approvals enabled always opens requisitions. With approvals off, blnPROApprovalsPO
            ' chooses purchase orders, and otherwise requisitions.
            If blnPOApprovalsEnable = False Then
                'Open all the unique purchase orders that can be displayed
                If blnPROApprovalsPO Then
                    For Each item In lstTuples.Distinct.ToList
                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                        If blnFromProcessJob Then
                            frm.blnFromProcessJob = True
                            frm.DocNumberPJ = DocNumberPJ
                        End If
                        ' The form is shown first, then given the vendor and loaded from the
                        ' committed reorder document by its number.
                        With frm
                            frm.Show()
                            .blnPOReorder = True
                            .txtVendNumber.Text = item.Item1
                            .LoadDocumentReOrder(item.Item2.ToString)
                            .LoadTermReOrder(strTerms, _PONumberToUse)
                            Application.DoEvents()
                            ' DoEvents keeps the UI responsive while this loop waits for the
                            ' form's Tag to become "Closing". That is why forms open one after
                            ' another, as the prompt told the user.
                            While (Not frm Is Nothing And frm.Tag <> "Closing")
                                Application.DoEvents()
                            End While
                        End With
                    Next
                Else
                    'Open all the unique PR's
                    For Each item In lstTuples.Distinct.ToList
                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                        If blnFromProcessJob Then
                            frm.blnFromProcessJob = True
                            frm.DocNumberPJ = DocNumberPJ
                        End If
                        With frm
                            frm.Show()
                            .blnPOReorder = True
                            .txtVendNumber.Text = item.Item1
                            .LoadDocumentReOrder(item.Item2.ToString)
                            .LoadTermReOrder(strTerms, _PONumberToUse)
                            Application.DoEvents()
                            ' This is the same wait as above. The next vendor's requisition opens
                            ' only after this form's Tag reads "Closing".
                            While (Not frm Is Nothing And frm.Tag <> "Closing")
                                Application.DoEvents()
                            End While
                        End With
                    Next
                End If
            Else
                ' open all the unique PRO's
                For Each item In lstTuples.Distinct.ToList
                    Dim frm As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                    If blnFromProcessJob Then
                        frm.blnFromProcessJob = True
                        frm.DocNumberPJ = DocNumberPJ
                    End If
                    With frm
                        frm.Show()
                        .blnPOReorder = True
                        .txtVendNumber.Text = item.Item1
                        .LoadDocumentReOrder(item.Item2.ToString)
                        .LoadTermReOrder(strTerms, _PONumberToUse)
                        Application.DoEvents()
                        ' Each form must signal "Closing" through its Tag before the loop moves to
                        ' the next vendor. A form that never sets it keeps this loop running.
                        While (Not frm Is Nothing And frm.Tag <> "Closing")
                            Application.DoEvents()
                        End While
                    End With
                Next
            End If

            ' Reached only after every follow-up form has signalled closing. The window is then
            ' locked and closed.
            LockDownAfterRecord()
            blnClose = True
            Close()


        Catch ex As Exception
            ' After a commit or an earlier rollback, Connection is Nothing and this is skipped. An
            ' error while opening the follow-up forms therefore leaves the saved data in place,
            ' but the window is not locked.
            If trans IsNot Nothing AndAlso trans.Connection IsNot Nothing Then
                trans.Rollback()
            End If
            ' The error is shown with a new, unshown Form as owner and is not rethrown. The
            ' function then returns Nothing, and the window stays open.
            Dim frm As New Windows.Forms.Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frm, False)
        End Try
    End Function


    ''' <summary>
    ''' Marks the document as posted and disables every input, including btnRecord, so the same
    ''' window cannot record the document a second time.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        blnPosted = True
        cboTerms.IsEnabled = False
        cboDepartment.IsEnabled = False
        cboStatusTypes.IsEnabled = False
        txtAdditionalInfo.IsReadOnly = True
        dteDate.IsEnabled = False
        dteRequired.IsEnabled = False
        txtReference.IsReadOnly = True
        dgDetails.IsEnabled = False
        txtNote.IsReadOnly = True
        btnRecord.IsEnabled = False

    End Sub

    ''' <summary>
    ''' The numeric balance is read from the Tag, not from the text. An empty text resets the Tag to
    ''' 0 and disables the button. A Tag of Nothing also converts to 0 through CDec, so the button
    ''' stays disabled.
    ''' </summary>
    Private Sub txtStatsAccBalance_TextChanged(sender As Object, e As EventArgs) Handles txtStatsAccBalance.TextChanged
        If txtStatsAccBalance.Text = "" Then
            txtStatsAccBalance.Tag = 0D
            btnStatsAccBalance.IsEnabled = False
            Exit Sub
        End If
        Dim Balance As Decimal = 0
        Balance = CDec(txtStatsAccBalance.Tag)
        btnStatsAccBalance.IsEnabled = Balance <> 0D

    End Sub

End Class
End Namespace
