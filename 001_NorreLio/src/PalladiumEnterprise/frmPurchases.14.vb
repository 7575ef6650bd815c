' Takes a snapshot of a purchase document into the revision tables, and keeps the form's revision
' picker filled. GetRevisionDetails loads the revision numbers for the document in txtDocNumber
' into cboRevisionNumbers and preselects the last one. ValidateRevisionDataEntry reads that
' selection together with txtDocNumber. If tblInvoiceDocREV has no row for that pair, it copies
' the document's header and then its lines from the invoice or order tables, chosen by
' TransactionType. Both copies run in one transaction on the shared connection cn, and cn is
' closed when the method returns.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes at most one snapshot per document and revision number. The count at the top is the
    ''' guard: when a matching row already exists, the method writes nothing. Otherwise it runs two
    ''' INSERT ... SELECT statements, header first and lines second, on one transaction, and then
    ''' commits. The branch for TransactionType value 0 and the PurchaseReturns branch read
    ''' tblInvoiceDocP and tblInvoiceDocPDT. The PurchaseOrder and Requisition branches read
    ''' tblOrderDocP and tblOrderDocPDT. If TransactionType matches none of the four, the
    ''' transaction is committed with no statements in it.
    ''' </summary>
    Private Sub ValidateRevisionDataEntry()
        Try
            ' cn may already be open when this runs, so it is opened only when needed. Both
            ' Finally blocks close it, so it is closed on return whether or not it was open on
            ' entry.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim intCount As Integer
            ' Declared outside the inner Try so every branch can hand it to its commands. It stays
            ' Nothing until BeginTransaction runs at the start of the copy.
            Dim sqlTrans As SqlTransaction = Nothing

            ' The guard query. Both values come straight from the controls, so the caller must
            ' fill cboRevisionNumbers and have an item selected before calling. GetRevisionDetails
            ' does the filling and preselects the last entry.
            Dim cmdRevCheck As New SqlCommand("select COUNT(*) from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevNumber", cn)
            cmdRevCheck.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' The revision number is sent as text. SQL Server converts it to int to compare it
            ' with intRevisionNumber, and the INSERT statements below rely on the same conversion.
            cmdRevCheck.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

            ' ExecuteScalar returns the COUNT boxed as an Object, and this assignment converts it
            ' implicitly to Integer.
            intCount = cmdRevCheck.ExecuteScalar()

            ' Zero means the document has no snapshot for the picked revision yet. This also makes
            ' the line copies correct: their join on document and revision number can then match
            ' only the header inserted just before them, never an older header with the same pair.
            If intCount <= 0 Then
                Try
                    ' Every command created below must be given this transaction. SqlClient
                    ' refuses to run a command on a connection with a pending local transaction
                    ' unless the command carries that transaction.
                    sqlTrans = cn.BeginTransaction
                    ' Only this branch compares the raw integer value of TransactionType; the
                    ' other branches compare enum members. Each branch builds its own header and
                    ' line commands. They differ in source tables, key column, which columns are
                    ' copied or set to NULL, and the intModule constant written last: 4 here, 5
                    ' for PurchaseOrder, 9 for PurchaseReturns and 6 for Requisition.
                    If CInt(TransactionType) = 0 Then

                        ' The column list and the SELECT list match by position only. A column
                        ' added or removed on one side must be changed at the same position on the
                        ' other, or values shift into the wrong columns. lngEntID is MAX(lngEntID)
                        ' plus row_number. For example, with a current maximum of 41 and one
                        ' matching header, the new row gets 42. On an empty table ISNULL gives 0,
                        ' so the first row gets 1. In every branch the new header gets the picked
                        ' revision number, decDeliveryCost and decDeliveryCostF 0,
                        ' dteRevisionDate from the source dteSystemDate, and strUserCreated from
                        ' the source strUserName.
                        Dim sqlCmdHead As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] " &
                                                              "([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], " &
                                                              "[strCustName], [strSoldTo], [strShipTo], [strReference],[decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], " &
                                                              "[bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " &
                                                              "[bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], " &
                                                              "[strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], " &
                                                              "[strField11], [strField12], [strSubFormated],[strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], " &
                                                              "[decDiscAmt], [decDiscAmtF], [strDiscFormatted],[strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], " &
                                                              "[strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " &
                                                              "[strDeliveryCostFormatted],[intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], " &
                                                              "[strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight]," &
                                                              "[decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " &
                                                              "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strInvPDocID],[lngInvTrackID],[lngJourID]," &
                                                              "[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],NULL,NULL,[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],NULL,NULL,[bitHistoryTrans],[strNotes],[bitPrinted],[bitEmailed]," &
                                                              "[intPaidBy],[intAccount],NULL,NULL,NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5]," &
                                                              "[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],NULL,NULL,[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID]," &
                                                              "[strStatusTypeCode],NULL,[bitBookmark],[dteSystemDate],[strPaidBy],NULL,NULL,NULL,NULL,NULL,0,0,NULL,@SQRevNumber,[dteSystemDate],[strUserName],NULL,[strVendName],NULL,[bitFQConvert],[bitSOCopy],[bitSOCopyMulti]," &
                                                              "[strVendInvNo],[bitFromPO],[decNetItemWeight],[decNetVolumetricWeight],[strSourceMOP],NULL,NULL,NULL,[strOrdPDocID],4 " &
                                                              "FROM [dbo].[tblInvoiceDocP] WHERE [strInvPDocID] = @SQstrDocNumber ",
                                                              cn, sqlTrans)
                        ' The line copy does not compute lngEntID again. Each line takes
                        ' rev.lngEntID from the header just inserted, through the join on
                        ' strInvDocID and the revision number. For example, with the header given
                        ' 42 and three source lines, all three new rows get 42. dt.strCurrency and
                        ' dt.bitIsForeign are qualified because tblInvoiceDocREV has columns with
                        ' the same names, so the bare names would be ambiguous. decQty, strUnit,
                        ' the price-inclusive columns, the cost columns and the remaining-quantity
                        ' columns are written as NULL, and intStatus as 1.
                        Dim sqlCmdDetail As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] " &
                                                               "([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType]," &
                                                               "[decPriceEaExc],[decLineTotExc],[decLineTaxAmt], [decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency]," &
                                                               "[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3]," &
                                                               "[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6]," &
                                                               "[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt]," &
                                                               "[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS],[decSOQty]," &
                                                               "[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit]," &
                                                               "[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " &
                                                               "SELECT  rev.[lngEntID],[strInvPDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],NULL,NULL,[intType],[decPriceEaExc]," &
                                                               "[decLineTotExc],[decLineTaxAmt],NULL,NULL,[strTaxCode],[imgTaxObj],dt.[strCurrency], dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF]," &
                                                               "[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1]," &
                                                               "[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10]," &
                                                               "[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL," &
                                                               "NULL,NULL,NULL,NULL,[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],NULL,[decBuyQty],NULL,[strBuyUnit],[decEaIncTax],[decTotIncTax]," &
                                                               "[strOrdSODocID],NULL,NULL,NULL,1,dt.[uidTransactionFieldID] " &
                                                               "FROM [dbo].[tblInvoiceDocPDT] dt " &
                                                               "INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strInvPDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber " &
                                                               "WHERE dt.[strInvPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' Each SqlCommand has its own parameter collection, so the same two names
                        ' are added to both commands. The values are read from the controls again
                        ' here, and they match the ones used by the guard query.
                        sqlCmdHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdDetail.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        sqlCmdDetail.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' The order matters. The header must exist before the line insert runs,
                        ' because the line insert finds its lngEntID by joining to that header. If
                        ' the source header is missing, the header insert adds no rows, the join
                        ' finds nothing, no lines are written, and the transaction still commits.
                        sqlCmdHead.ExecuteNonQuery()
                        sqlCmdDetail.ExecuteNonQuery()

                    ElseIf TransactionType = PurchaseType.PurchaseOrder Then

                        ' Reads tblOrderDocP keyed by strOrdPDocID, and that key becomes
                        ' strInvDocID. Compared with the invoice branch, these columns are written
                        ' as NULL: lngInvTrackID, lngJourID, bitHistoryTrans, intPaidBy,
                        ' intAccount, dteSystemDateTime, strPaidBy, strVendInvNo, bitFromPO,
                        ' strSourceMOP and strOrdPDocID. These are copied instead: strAddInfo,
                        ' strBoughtFrom, bitCleared, strOrdRFQDocID and bitRFQConvert. lngEntID
                        ' follows the same MAX plus row_number rule as the first branch.
                        Dim sqlCmdHead As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] " &
                                                             "([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], " &
                                                             "[strCustName], [strSoldTo], [strShipTo],[strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], " &
                                                             "[bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " &
                                                             "[bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], " &
                                                             "[strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], " &
                                                             "[strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], " &
                                                             "[decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], " &
                                                             "[strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " &
                                                             "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], " &
                                                             "[strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], " &
                                                             "[decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " &
                                                             "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdPDocID],NULL,NULL,[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],NULL,NULL,[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],NULL,NULL," &
                                                             "NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,NULL,[strAddInfo],NULL,[strCurrency],[bitIsForeign]," &
                                                             "[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8]," &
                                                             "[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],NULL,NULL,[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID]," &
                                                             "[strStatusTypeCode],NULL,[bitBookmark],NULL,NULL,NULL,NULL,NULL,NULL,NULL,0,0,NULL,@SQRevNumber,[dteSystemDate],[strUserName],NULL,[strVendName],[strBoughtFrom],[bitFQConvert],[bitSOCopy],[bitSOCopyMulti]," &
                                                             "NULL,NULL,[decNetItemWeight],[decNetVolumetricWeight],NULL,[bitCleared],[strOrdRFQDocID],[bitRFQConvert],NULL,5 " &
                                                             "FROM [dbo].[tblOrderDocP] WHERE [strOrdPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' dt.strOrdPDocID is qualified because tblInvoiceDocREV also has a
                        ' strOrdPDocID column. The join and WHERE both match on it, so the lines
                        ' attach to the header just written for this order. Unlike the invoice
                        ' branches, decBuyQtyRemain and decStockQtyRemain are copied from the
                        ' source lines instead of being set to NULL.
                        Dim sqlCmdDetail As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] " &
                                                               "([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType]," &
                                                               "[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency]," &
                                                               "[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," &
                                                               "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5]," &
                                                               "[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," &
                                                               "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," &
                                                               "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain]," &
                                                               "[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " &
                                                               "SELECT	rev.[lngEntID],dt.[strOrdPDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],NULL,NULL," &
                                                               "[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],NULL,NULL,[strTaxCode],[imgTaxObj],dt.[strCurrency]," &
                                                               "dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," &
                                                               "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5]," &
                                                               "[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," &
                                                               "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,NULL,NULL,NULL,NULL," &
                                                               "[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],NULL,[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],NULL,NULL,1,dt.[uidTransactionFieldID] " &
                                                               "FROM [dbo].[tblOrderDocPDT] dt " &
                                                               "INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdPDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber " &
                                                               "WHERE dt.[strOrdPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' The parameter names must match the placeholders in both command texts.
                        ' @SQRevNumber appears in the header's SELECT list and in the line
                        ' insert's join.
                        sqlCmdHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdDetail.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        sqlCmdDetail.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' Header before lines, so the line insert's join can find the header it
                        ' takes its lngEntID from.
                        sqlCmdHead.ExecuteNonQuery()
                        sqlCmdDetail.ExecuteNonQuery()

                    ElseIf TransactionType = PurchaseType.PurchaseReturns Then

                        ' Uses the same source tables, key column and column choices as the
                        ' value-0 branch: tblInvoiceDocP keyed by strInvPDocID. Only the final
                        ' intModule constant differs, and here it is 9.
                        Dim sqlCmdHead As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] " &
                                                             "([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], " &
                                                             "[strCustName], [strSoldTo], [strShipTo], [strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], " &
                                                             "[bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " &
                                                             "[bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], " &
                                                             "[strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], " &
                                                             "[strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], " &
                                                             "[decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], " &
                                                             "[strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " &
                                                             "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], " &
                                                             "[strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], " &
                                                             "[decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " &
                                                             "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strInvPDocID],[lngInvTrackID],[lngJourID],[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],NULL,NULL,[strShipTo]," &
                                                             "[strReference],[decSubTotal],[decVAT],[decTotal],NULL,NULL,[bitHistoryTrans],[strNotes],[bitPrinted],[bitEmailed],[intPaidBy],[intAccount]," &
                                                             "NULL,NULL,NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10]," &
                                                             "[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],NULL,NULL,[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],NULL,[bitBookmark],[dteSystemDate],[strPaidBy],NULL,NULL,NULL,NULL,NULL,0,0,NULL,@SQRevNumber," &
                                                             "[dteSystemDate],[strUserName],NULL,[strVendName],NULL,[bitFQConvert],[bitSOCopy],[bitSOCopyMulti],[strVendInvNo],[bitFromPO],[decNetItemWeight],[decNetVolumetricWeight],[strSourceMOP],NULL,NULL,NULL,[strOrdPDocID],9 " &
                                                             "FROM [dbo].[tblInvoiceDocP] WHERE [strInvPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' Copies from tblInvoiceDocPDT exactly as the value-0 branch does. The
                        ' unqualified strInvPDocID is unambiguous because tblInvoiceDocREV has no
                        ' column of that name, while the currency and foreign-flag columns need
                        ' the dt prefix.
                        Dim sqlCmdDetail As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] " &
                                                               "([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType]," &
                                                               "[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency]," &
                                                               "[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," &
                                                               "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5]," &
                                                               "[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," &
                                                               "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," &
                                                               "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit]," &
                                                               "[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " &
                                                               "SELECT	rev.[lngEntID],[strInvPDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc]," &
                                                               "NULL,NULL,[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],NULL,NULL,[strTaxCode],[imgTaxObj],dt.[strCurrency]," &
                                                               "dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," &
                                                               "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5]," &
                                                               "[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," &
                                                               "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,NULL,NULL,NULL,NULL,[strPartExtendedDesc]," &
                                                               "[decItemWeight],[decVolumetricWeight],NULL,[decBuyQty],NULL,[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],NULL,NULL,NULL,1,dt.[uidTransactionFieldID] " &
                                                               "FROM [dbo].[tblInvoiceDocPDT] dt " &
                                                               "INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strInvPDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber " &
                                                               "WHERE dt.[strInvPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' Both commands get the document number from txtDocNumber and the revision
                        ' number as text from the picker, the same pair the guard query checked.
                        sqlCmdHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdDetail.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        sqlCmdDetail.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' The header runs first here too; otherwise the line join would match no
                        ' header and no lines would be copied.
                        sqlCmdHead.ExecuteNonQuery()
                        sqlCmdDetail.ExecuteNonQuery()

                    ElseIf TransactionType = PurchaseType.Requisition Then
                        ' Uses the same source table, key column and column choices as the
                        ' PurchaseOrder branch: tblOrderDocP keyed by strOrdPDocID, with the
                        ' invoice-only columns set to NULL. Only the final intModule constant
                        ' differs, and here it is 6.
                        Dim sqlCmdHead As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] " &
                                                             "([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], " &
                                                             "[strCustName], [strSoldTo], [strShipTo], [strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], " &
                                                             "[bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], " &
                                                             "[bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], " &
                                                             "[strField1],[strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], " &
                                                             "[strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], " &
                                                             "[decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], " &
                                                             "[strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], " &
                                                             "[strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], " &
                                                             "[strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], " &
                                                             "[bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule]) " &
                                                             "SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdPDocID],NULL,NULL,[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],NULL,NULL,[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],NULL,NULL," &
                                                             "NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,NULL,[strAddInfo],NULL,[strCurrency],[bitIsForeign]," &
                                                             "[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8]," &
                                                             "[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],NULL,NULL,[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID]," &
                                                             "[strStatusTypeCode],NULL,[bitBookmark],NULL,NULL,NULL,NULL,NULL,NULL,NULL,0,0,NULL,@SQRevNumber,[dteSystemDate],[strUserName],NULL,[strVendName],[strBoughtFrom],[bitFQConvert],[bitSOCopy],[bitSOCopyMulti]," &
                                                             "NULL,NULL,[decNetItemWeight],[decNetVolumetricWeight],NULL,[bitCleared],[strOrdRFQDocID],[bitRFQConvert],NULL,6 " &
                                                             "FROM [dbo].[tblOrderDocP] WHERE [strOrdPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' Copies from tblOrderDocPDT exactly as the PurchaseOrder branch does,
                        ' including decBuyQtyRemain and decStockQtyRemain, with intStatus 1 and
                        ' uidTransactionFieldID taken from the source line.
                        Dim sqlCmdDetail As New SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] " &
                                                               "([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType]," &
                                                               "[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency]," &
                                                               "[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2]," &
                                                               "[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5]," &
                                                               "[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc]," &
                                                               "[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS]," &
                                                               "[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit]," &
                                                               "[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) " &
                                                               "SELECT	rev.[lngEntID],dt.[strOrdPDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],NULL,NULL,[intType]," &
                                                               "[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],NULL,NULL,[strTaxCode],[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF]" &
                                                               ",[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3]" &
                                                               ",[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt]" &
                                                               ",[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,NULL,NULL,NULL,NULL,[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],NULL,[decBuyQty],[decBuyQtyRemain]" &
                                                               ",[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],NULL,NULL,1,dt.[uidTransactionFieldID] " &
                                                               "FROM [dbo].[tblOrderDocPDT] dt " &
                                                               "INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdPDocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber " &
                                                               "WHERE dt.[strOrdPDocID] = @SQstrDocNumber ", cn, sqlTrans)

                        ' The parameters are bound in the same way as in the other three branches,
                        ' so both statements see one document and one revision number.
                        sqlCmdHead.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdDetail.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                        sqlCmdHead.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        sqlCmdDetail.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                        ' The header insert must finish before the line insert runs, because the
                        ' line insert reads the new header through its join.
                        sqlCmdHead.ExecuteNonQuery()
                        sqlCmdDetail.ExecuteNonQuery()
                    End If

                    ' Reached only when every statement in the chosen branch has run without an
                    ' exception. The header and its lines become visible together at this point.
                    sqlTrans.Commit()

                Catch ex As Exception
                    ' Any failure in the copy statements or in the commit lands here and is
                    ' reported through ErrorDialog. Execution then goes to the Finally block, so
                    ' the Commit line is skipped.
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    ' Closing the connection here means the outer Finally finds it Closed and does
                    ' nothing. Errors from Close are swallowed so they cannot replace the
                    ' exception already reported.
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch e As Exception

                    End Try

                End Try
            End If
        Catch ex As Exception
            ' Only failures before the transaction get here, such as opening cn, the revision
            ' count or a non-numeric revision. Errors during the copy are handled by the inner
            ' Catch. Each is reported through the error dialog with its real cause.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' This close covers the paths where the inner block never ran: the revision already
            ' existed, or a step before BeginTransaction failed. Errors from Close are swallowed
            ' here as well.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Refills the revision picker for the document in txtDocNumber and preselects the last entry.
    ''' ValidateRevisionDataEntry reads that entry through SelectedItem, so this must run before it.
    ''' </summary>
    Private Sub GetRevisionDetails()
        Dim colRevDetail As New List(Of String)
        ' The items keep the order in which GetRevisionNumber returns them. Nothing here sorts
        ' them, so "last" means last in that order.
        colRevDetail = GetRevisionNumber(txtDocNumber.Text)
        ' The picker is cleared first so that a second call, for the same or another document,
        ' does not append to the earlier entries.
        cboRevisionNumbers.Items.Clear()

        ' With an empty list, Count - 1 is -1, so the loop body does not run and the picker stays
        ' empty.
        For i = 0 To colRevDetail.Count - 1
            cboRevisionNumbers.Items.Add(colRevDetail(i))
        Next

        If cboRevisionNumbers.Items.Count > 0 Then
            ' The last index is Count - 1. For example, with entries "1", "2" and "3", index 2 is
            ' selected and the picker shows "3". With no entries, nothing is selected and
            ' SelectedItem stays Nothing.
            cboRevisionNumbers.SelectedIndex = cboRevisionNumbers.Items.Count - 1
        End If

    End Sub
End Class
End Namespace
