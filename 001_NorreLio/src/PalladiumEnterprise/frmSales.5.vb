' Copies the current header and lines of a sales document into tblInvoiceDocREV and
' tblInvoiceDocREVDT under the revision number picked in cboRevisionNumbers.
' ValidateRevisionDataEntry first counts existing revision headers for the document number in
' txtDocNumber and that revision, and writes nothing when one is found. Otherwise it opens a
' transaction on the shared connection cn, and TransactionType picks one of five header-and-detail
' INSERT...SELECT pairs. Invoices and credit notes read tblInvoiceDoc and tblInvoiceDocDT, while
' sales orders, quotes and credit requests read tblOrderDoc and tblOrderDocDT. Each header insert
' must run before its detail insert, failures go to the shared error dialog, and cn is closed on
' every exit.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

#Region "begin ActiveReports 7 Designer generated code"

#End Region

#Region "Get Previous Revision"

    ''' <summary>
    ''' Takes no arguments and reads every input from form state: txtDocNumber, cboRevisionNumbers,
    ''' TransactionType and the connection cn. All of these must be set before it is called. It
    ''' returns nothing and reports problems only through the error dialog. A caller therefore
    ''' cannot tell whether a revision was written, skipped as a duplicate, or failed.
    ''' </summary>
    Private Sub ValidateRevisionDataEntry()
        ' Assigned only after the duplicate check passes. Until then no transaction exists on cn,
        ' so the early exit for an existing revision has nothing to end.
        Dim sqTran As SqlTransaction

        'Checks for existing revision
        Try
            ' cn is form-level state and may already be open from other work. SqlConnection.Open
            ' throws on a connection that is already open, so it is opened only when its state
            ' says otherwise.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Counts the revision headers already stored for this document number and revision.
            ' The count does not look at intModule, so any existing header with the same
            ' strInvDocID and revision number blocks the copy, whatever branch wrote it. This
            ' check is also what keeps the later detail joins exact: no header for this pair
            ' exists yet, so the join can only see the rows the header insert is about to write.
            Dim sqRevDoc As New SqlCommand("select COUNT(*) from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevNumber", cn)
            ' AddWithValue infers nvarchar from the string, so the typed document number reaches
            ' SQL Server as text and is compared to strInvDocID as entered. The same AddWithValue
            ' pattern sends both values as text in every command of this method.
            sqRevDoc.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' The selected item is turned into text and SQL Server converts it back to compare
            ' with intRevisionNumber. For example, an item of 3 is sent as '3' and matches rows
            ' whose intRevisionNumber is 3.
            sqRevDoc.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

            ' COUNT(*) with no GROUP BY always returns exactly one row holding an integer.
            ' ExecuteScalar therefore never yields Nothing here, and CInt works even when the
            ' table has no matching rows, giving 0.
            Dim SQReply As Integer
            SQReply = CInt(sqRevDoc.ExecuteScalar())

            ' A count of one or more means a header for this document and revision is already
            ' stored. Writing another would create a second header with the same pair, and the
            ' detail joins would then match both headers.
            If SQReply > 0 Then
                ' Leaving here still runs the outer Finally, so cn is closed even though no
                ' transaction was started.
                Exit Sub
            Else
                ' The inner Try owns the transaction. Any exception from building, binding,
                ' executing or committing the inserts is caught and reported here, and never
                ' reaches the outer Catch.
                Try

                    ' The transaction is bound to cn. Every SqlCommand below receives both cn and
                    ' sqTran because SqlClient rejects a command on a connection with a pending
                    ' local transaction unless the command carries that transaction.
                    sqTran = cn.BeginTransaction

                    ' Each branch follows the same pattern. It builds a header insert that reads
                    ' lngEntID as (MAX existing lngEntID, or 0 when the table is empty) plus
                    ' ROW_NUMBER. For example, with a current maximum of 57 and one source row,
                    ' the new header gets 58. If the document number matched two source rows, they
                    ' would get 58 and 59. Every header gets the picked revision number. Its
                    ' dteRevisionDate is the source row's dteSystemDate, not the current time, and
                    ' strUserCreated is the source strUserName. If TransactionType matches none of
                    ' the five types, no command runs and an empty transaction is committed.
                    If TransactionType = SalesType.Invoice Then

                        'This section inserts a revision of the Invoice Header.
                        Dim sqINVHead As _
                        New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], " & _
                                        "[strShipTo], [strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " & _
                                        "[bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], " & _
                                        "[strField8], [strField9], [strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], " & _
                                        "[strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " & _
                                        "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], " & _
                                        "[decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " & _
                                        "SELECT " & _
                                        "(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strInvDocID],[lngInvTrackID],[lngJourID],[dteSystemDate],[dteJournalDate],[dteRequired],[strUsername],[strCustName],[strSoldTo]," & _
                                        "[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],[bitFromSO],[strOrdDocID],[bitHistoryTrans],[strNotes],[bitPrinted],[bitEmailed],[intPaidBy],[intAccount],[strSalesName],[strAddInfo]," & _
                                        "[bitReserved],[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7]," & _
                                        "[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID]," & _
                                        "[strStatusTypeCode],[strCNReasonCode],[bitBookmark],[dteSystemDateTime],[strPaidBy],[intSentDoc],[strVAT],[strDelMethodCode],[decTotalWeight],[decTotalVolWeight],[decDeliveryCost],[decDeliveryCostF]," & _
                                        "[strDeliveryCostFormatted],@SQRevNumber,[dteSystemDate],[strUserName],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,1 FROM [dbo].[tblInvoiceDoc] " & _
                                        "WHERE [strInvDocID] = @SQstrDocNumber ",
                                        cn, sqTran)


                        'This Section inserts the Revision of the invoice detail
                        Dim sqINVDT As _
                        New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc]," & _
                                "[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1]," & _
                                "[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9]," & _
                                "[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," & _
                                "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID]," & _
                                "[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " & _
                                "SELECT	rev.[lngEntID],dt.[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc]," & _
                                "[decLineTotInc],[strTaxCode],[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3]," & _
                                "[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10]," & _
                                "[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],dt.[strSalesName],[decCOGS],[decSOQty]," & _
                                "[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,1,dt.[uidTransactionFieldID] FROM [dbo].[tblInvoiceDocDT] " & _
                                "dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strInvDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strInvDocID] = @SQstrDocNumber ",
                                cn, sqTran)

                        'New parameters must be added for each query to allow the revision button strings to find the data

                        sqINVHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The invoice header copies tblInvoiceDoc column for column up to
                        ' strDeliveryCostFormatted. It writes NULL into the fifteen columns from
                        ' bitIsRepair through strOrdPDocID and writes 1 into intModule. The
                        ' revision number bound here is the same value the duplicate check
                        ' counted, so the new header is exactly the one that check found missing.
                        sqINVHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' The detail command gets its own pair of parameters because a
                        ' SqlParameter can belong to only one command's collection. Its SQL text
                        ' also refers to both names, @SQstrDocNumber and @SQRevNumber.
                        sqINVDT.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' Invoice lines keep every cost and sales-order quantity column from
                        ' decStandardCost through decSOQtyRemain. They write NULL into the nine
                        ' columns from decBuyQty through decQtyRemaining and set intStatus to 1.
                        ' Each source line is paired with every matching revision header: when the
                        ' header insert wrote one row, each line is copied once, and with two
                        ' headers each line would be copied twice.
                        sqINVDT.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                        'Executes the queries to display the new revisioned invoice header and detail
                        sqINVHead.ExecuteNonQuery()
                        ' The detail insert must run after the header insert. It gets lngEntID by
                        ' joining tblInvoiceDocREV on the document and revision number. The header row just
                        ' written is visible to it only because both commands share the same
                        ' connection and transaction. If no revision header exists for the number,
                        ' the inner join yields no rows and no lines are copied.
                        sqINVDT.ExecuteNonQuery()

                    ElseIf TransactionType = SalesType.SalesOrder Then

                        'This section inserts a revision of the sales order
                        Dim sqSOHead As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], " & _
                                        "[strShipTo], [strReference],[decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " & _
                                        "[bitReserved], [strCurrency],[bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], " & _
                                        "[strField8], [strField9],[strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID]," & _
                                        "[strStatusTypeCode],[strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF]," & _
                                        "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO]," & _
                                        "[decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " & _
                                        "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdDocID],NULL,NULL,[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],[strCustName],[strSoldTo],[strShipTo],[strReference]," & _
                                        "[decSubTotal],[decVAT],[decTotal],NULL,NULL,NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,[strSalesName],[strAddInfo],NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange]," & _
                                        "[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted]," & _
                                        "[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],[strCNReasonCode],[bitBookmark],NULL,NULL,NULL,NULL,[strDelMethodCode]," & _
                                        "[decTotalWeight],[decTotalVolWeight], [decDeliveryCost],[decDeliveryCostF],[strDeliveryCostFormatted], @SQRevNumber, [dteSystemDate],[strUserName],[bitIsRepair],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,[bitCleared],NULL,NULL,NULL,2" & _
                                        " FROM [dbo].[tblOrderDoc] WHERE [strOrdDocID] = @SQstrDocNumber ",
                                        cn, sqTran)

                        'This section inserts a revision of the sales order's detail
                        Dim sqSODt As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc]," & _
                                        "[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1]," & _
                                        "[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9]," & _
                                        "[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],	[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," & _
                                        "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID]," & _
                                        "[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " & _
                                        "SELECT	rev.[lngEntID],dt.[strOrdDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc]," & _
                                        "[decLineTotInc],[strTaxCode],	[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5]," & _
                                        "[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," & _
                                        "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,dt.[strSalesName],NULL,NULL,NULL,[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],NULL,NULL,NULL,NULL,NULL,NULL,[decStockQtyRemain],[decBuyoutCost],NULL, 1, dt.[uidTransactionFieldID]" & _
                                        "FROM [dbo].[tblOrderDocDT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strOrdDocID] = @SQstrDocNumber ",
                                        cn, sqTran)

                        'New parameters must be added for each query to allow the revision button strings to find the data
                        sqSOHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The sales order header reads tblOrderDoc and stores strOrdDocID in the
                        ' revision's strInvDocID column, which is the column both the duplicate
                        ' check and the detail join match on. Invoice-side fields such as
                        ' lngInvTrackID, lngJourID, bitFromSO, intPaidBy, intAccount, bitReserved,
                        ' dteSystemDateTime, strPaidBy, intSentDoc and strVAT are written as NULL.
                        ' bitIsRepair and bitCleared are copied, and intModule is 2.
                        sqSOHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' Here the detail join matches dt.strOrdDocID against rev.strInvDocID, the
                        ' column the header insert filled from strOrdDocID. The same typed number
                        ' is bound to both commands, so the header and the lines copied always
                        ' belong to the same order number.
                        sqSODt.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' Order lines write NULL into decStandardCost, decLastPPUnit, decCOGS,
                        ' decSOQty, decSOQtyRemain, the six columns from decBuyQty through
                        ' strOrdSODocID, and decQtyRemaining. They keep decStockQtyRemain and
                        ' decBuyoutCost, and set intStatus to 1.
                        sqSODt.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                        'Executes the queries to display the new revisioned sales order header and detail
                        sqSOHead.ExecuteNonQuery()
                        ' As with the invoice branch, the detail must run second. It takes
                        ' rev.lngEntID from the header rows already in tblInvoiceDocREV for this
                        ' document and revision number.
                        sqSODt.ExecuteNonQuery()

                    ElseIf TransactionType = SalesType.Quote Then

                        'This section inserts a revision of the quote
                        Dim sqQuoteHead As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], [strShipTo], [strReference], " & _
                                        "[decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], [bitReserved], [strCurrency], " & _
                                        "[bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], " & _
                                        "[strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], " & _
                                        "[strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], [strDeliveryCostFormatted], " & _
                                        "[intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], " & _
                                        "[decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " & _
                                        "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdDocID],NULL,NULL,[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],[strCustName],[strSoldTo],[strShipTo],[strReference]," & _
                                        "[decSubTotal],[decVAT],[decTotal],NULL,NULL,NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,[strSalesName],[strAddInfo],NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange]," & _
                                        "[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted]," & _
                                        "[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],[strCNReasonCode],[bitBookmark],NULL,NULL,NULL,NULL,[strDelMethodCode]," & _
                                        "[decTotalWeight],[decTotalVolWeight],[decDeliveryCost],[decDeliveryCostF],[strDeliveryCostFormatted], @SQRevNumber, [dteSystemDate],[strUserName],[bitIsRepair],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,[bitCleared],NULL,NULL,NULL,3 FROM [dbo].[tblOrderDoc] " & _
                                        "WHERE [strOrdDocID]  = @SQstrDocNumber ",
                                        cn, sqTran)

                        'This inserts a revision of the quote detail
                        Dim sqQuoteDT As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],	[decPriceEaInc]," & _
                                        "[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4]," & _
                                        "[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11]," & _
                                        "[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS],[decSOQty],[decSOQtyRemain]," & _
                                        "[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost]," & _
                                        "[decQtyRemaining],[intStatus],[uidTransactionFieldID]) SELECT rev.[lngEntID],dt.[strOrdDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc]," & _
                                        "[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode], [imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3]," &
                                        "[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10]," &
                                        "[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,dt.[strSalesName],NULL,NULL,NULL,[strPartExtendedDesc],[decItemWeight]," &
                                        "[decVolumetricWeight],[bitContainerItem], NULL,NULL,NULL,NULL,NULL,NULL,[decStockQtyRemain],[decBuyoutCost],NULL, 1, dt.[uidTransactionFieldID] FROM [dbo].[tblOrderDocDT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strOrdDocID] = @SQstrDocNumber ",
                                        cn, sqTran)


                        'New parameters must be added for each query to allow the revision button strings to find the data
                        sqQuoteHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The quote header uses the same column mapping as the sales order header
                        ' and reads the same tblOrderDoc table. The only difference is intModule 3
                        ' instead of 2. Any column added to one of these SQL strings has to be
                        ' added to each branch's string separately.
                        sqQuoteHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' The quote detail maps line columns exactly as the sales order detail
                        ' does, including which cost and quantity columns it writes as NULL and
                        ' which it copies.
                        sqQuoteDT.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqQuoteDT.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                        'Executes the queries to display the new revisioned quote header and detail
                        sqQuoteHead.ExecuteNonQuery()
                        ' The row counts returned by ExecuteNonQuery are discarded. A quote whose
                        ' tblOrderDocDT has no lines therefore still commits a revision that has a
                        ' header and no lines.
                        sqQuoteDT.ExecuteNonQuery()
                    ElseIf TransactionType = SalesType.CreditRequest Then
                        'This section inserts a revision of the Credit Request
                        Dim sqCreditHead As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], " & _
                                        "[strShipTo], [strReference],[decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " & _
                                        "[bitReserved], [strCurrency],[bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], " & _
                                        "[strField8], [strField9],[strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID]," & _
                                        "[strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF]," & _
                                        "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], " & _
                                        "[decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " & _
                                        "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdDocID],NULL,NULL,[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],[strCustName],[strSoldTo],[strShipTo],[strReference]," & _
                                        "[decSubTotal],[decVAT],[decTotal],NULL,NULL,NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,[strSalesName],[strAddInfo],NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange]," & _
                                        "[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted]," & _
                                        "[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],[strCNReasonCode],[bitBookmark],NULL,NULL,NULL,NULL,[strDelMethodCode]," & _
                                        "[decTotalWeight],[decTotalVolWeight],[decDeliveryCost],[decDeliveryCostF],[strDeliveryCostFormatted],@SQRevNumber,[dteSystemDate],[strUserName],[bitIsRepair],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,[bitCleared],NULL,NULL,NULL,8" & _
                                        " FROM [dbo].[tblOrderDoc] WHERE [strOrdDocID] = @SQstrDocNumber ",
                                        cn, sqTran)


                        'This section inserts a revision of the Credit Request Detail
                        Dim sqCreditDt As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc]," & _
                                        "[decLineTaxAmt],	[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," & _
                                        "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9]," & _
                                        "[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," & _
                                        "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID]," & _
                                        "[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " & _
                                        "SELECT	rev.[lngEntID],dt.[strOrdDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc]," &
                                        "[strTaxCode],[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4]," &
                                        "[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11]," &
                                        "[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,dt.[strSalesName],NULL,NULL,NULL,[strPartExtendedDesc],[decItemWeight]," &
                                        "[decVolumetricWeight],[bitContainerItem],NULL,NULL,NULL,NULL,NULL,NULL,[decStockQtyRemain],[decBuyoutCost],NULL,1,[uidTransactionFieldID]" &
                                        "FROM [dbo].[tblOrderDocDT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strOrdDocID] = @SQstrDocNumber ",
                                        cn, sqTran)

                        'New parameters must be added for each query to allow the revision button strings to find the data
                        sqCreditHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The credit request header follows the same order-based mapping with
                        ' intModule 8. It reads tblOrderDoc, so the document number is looked up
                        ' among orders, not invoices. A number with no row there writes no header,
                        ' and the detail join then finds nothing to copy.
                        sqCreditHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' Columns that tblInvoiceDocREV also has, such as strCurrency,
                        ' bitIsForeign and strSalesName, are prefixed with dt in every detail
                        ' SELECT so that the join is not ambiguous. A new column common to both
                        ' tables needs the same prefix.
                        sqCreditDt.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The credit request lines use the same NULL and copied columns as the
                        ' sales order and quote lines, again with intStatus set to 1.
                        sqCreditDt.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                        'Executes the queries to display the new revisioned credit request header and detail
                        sqCreditHead.ExecuteNonQuery()
                        ' This is the last statement of the credit request branch. Control then
                        ' falls through to Commit, so the header and its lines become visible
                        ' together.
                        sqCreditDt.ExecuteNonQuery()
                    ElseIf TransactionType = SalesType.CreditNote Then

                        'This section inserts a Credit Note  revision header
                        Dim sqCNHead As _
                        New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], " & _
                                        "[strShipTo], [strReference],[decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " & _
                                        "[bitReserved], [strCurrency],[bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], " & _
                                        "[strField8], [strField9], [strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], " & _
                                        "[strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " & _
                                        "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], " & _
                                        "[decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert],[strOrdPDocID], [intModule]) " & _
                                        "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))), [strInvDocID],[lngInvTrackID], [lngJourID],[dteSystemDate],[dteJournalDate],[dteRequired],[strUsername],[strCustName],[strSoldTo],[strShipTo]," & _
                                        "[strReference],[decSubTotal],[decVAT],[decTotal],[bitFromSO],[strOrdDocID],[bitHistoryTrans],[strNotes],[bitPrinted],[bitEmailed],[intPaidBy],[intAccount],[strSalesName],[strAddInfo],[bitReserved],[strCurrency]," & _
                                        "[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11]," & _
                                        "[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],[strCNReasonCode]," & _
                                        "[bitBookmark],[dteSystemDateTime],[strPaidBy],[intSentDoc],[strVAT],[strDelMethodCode],[decTotalWeight],[decTotalVolWeight],[decDeliveryCost],[decDeliveryCostF],[strDeliveryCostFormatted], @SQRevNumber,[dteSystemDate], " & _
                                        "[strUserName],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL, 7 FROM [dbo].[tblInvoiceDoc] WHERE [strInvDocID] = @SQstrDocNumber ",
                                        cn, sqTran)


                        'This section inserts the Credit Note COGs revision detail
                        Dim sqCNDT As _
                            New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc]," & _
                                        "[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1]," & _
                                        "[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9]," & _
                                        "[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," & _
                                        "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID]," & _
                                        "[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " & _
                                        "SELECT	rev.[lngEntID],dt.[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc]," & _
                                        "[decLineTotInc],[strTaxCode],	[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF], [strInvField1],[strInvField2],[strInvField3]," & _
                                        "[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10]," & _
                                        "[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],dt.[strSalesName],[decCOGS],[decSOQty]," & _
                                        "[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem], NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL, 1, dt.[uidTransactionFieldID] " _
                                        & "FROM [dbo].[tblInvoiceDocDT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strInvDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strInvDocID] = @SQstrDocNumber ",
                                        cn, sqTran)

                        'New parameters must be added for each query to allow the revision button strings to find the data
                        sqCNHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        ' The credit note header and lines use the same mapping as the invoice
                        ' branch, reading tblInvoiceDoc and tblInvoiceDocDT. The only difference
                        ' is intModule 7 instead of 1.
                        sqCNHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' Revisions from all five branches share the two revision tables. The
                        ' header records which branch wrote it through intModule (1, 2, 3, 8 or
                        ' 7). The detail rows carry no such value and are tied to their header
                        ' only through lngEntID.
                        sqCNDT.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqCNDT.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                        'Executes the queries to display the new revisioned Credit Note header and detail
                        sqCNHead.ExecuteNonQuery()
                        ' If either credit note insert throws, control jumps to the inner Catch
                        ' before Commit. The header written by the first insert is then lost along
                        ' with the transaction.
                        sqCNDT.ExecuteNonQuery()


                    End If
                    ' Commit is reached only when every statement in the chosen branch succeeded.
                    ' Any exception skips it, and the pending transaction is rolled back when cn
                    ' is closed in the Finally below.
                    sqTran.Commit()

                Catch ex As Exception
                    ' The dialog is shown with this form as owner, and the exception is not
                    ' rethrown. The caller continues as if the method had returned normally.
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Finally
                    ' Closing sits in its own empty Try so that a failure while closing cannot
                    ' replace the error already shown or escape the method.
                    Try
                        ' Checking for Closed instead of Open also closes a connection left in any
                        ' other state. Closing a connection that still has an uncommitted
                        ' transaction rolls that transaction back.
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try

            End If

        Catch ex As Exception
            ' This Catch receives every failure outside the inner Try. That includes opening
            ' the connection, running the count query, and a revision number that cannot be
            ' converted. Each of these is reported through the error dialog with its real cause.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            ' On the normal path this runs after the inner Finally has already closed cn, so the
            ' state check skips a second Close. It does the actual closing when the duplicate
            ' check exits early or when opening or counting fails.
            Try
                If cn.State <> ConnectionState.Closed Then
                    ' Any error from this Close is swallowed, so the method never throws to its
                    ' caller from here.
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
