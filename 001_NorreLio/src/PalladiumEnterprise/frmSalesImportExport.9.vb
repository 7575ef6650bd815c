' Imports spreadsheet rows from the grid flxImportExport as sales documents of type 2. The rows
' are grouped into headers and lines, and each header and its lines are written to tblOrderDoc and
' tblOrderDocDT. A revision copy of each goes to tblInvoiceDocREV and tblInvoiceDocREVDT, and the
' customer's open-order totals are refreshed. Every row is first checked against the customer,
' item, location and currency tables. All queries share one SqlTransaction, which is committed
' only after the last document is saved, so any exception rolls back the whole import. The
' form-level fields cn, oTaxCodes, SalesOrderList and lngNextSONumber carry state between this
' method and the helpers ValidateTotal, GetNextSQNumber and SaveOptionalFieldsAutoComplete.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports NorreLio.Palladium.BusinessService.SalesDocument
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits Form

#Region "SQ"

    ''' <summary>
    ''' Runs the import in three passes over the grid. The first pass validates every data row, the
    ''' second groups rows into clSalesDocument objects by the document ID in column 1, and the
    ''' third saves each document. Row 0 is skipped in each pass, so the first grid row is treated
    ''' as a header and never imported.
    ''' </summary>
    Private Sub ImportSQStandard()

        ' Starts as Nothing so the Catch block can tell whether a transaction was begun before the
        ' failure and only then roll it back.
        Dim oTran As SqlTransaction = Nothing

        Try

            ' The connection may already be open from earlier work on the form, so it is opened
            ' only when needed. The Finally block closes it in every case.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Sales tax codes are loaded once per import, before the transaction starts, and
            ' shared by every line's tax object built further down.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.SalesTax, cn)


            ' Every command below that is built with oTran runs in this one transaction. An
            ' exception anywhere, including a validation failure, undoes all documents written so
            ' far.
            oTran = cn.BeginTransaction

            'This will also perform error checking
            For i As Integer = 1 To flxImportExport.Rows.Count - 1

                'Customer code
                Dim cmdCustCode As New SqlCommand("SELECT Count(strCustName) FROM tblCustomers WHERE strCustName = @SQstrCustName", cn, oTran)
                cmdCustCode.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport(i, 2))).SqlDbType = SqlDbType.NVarChar
                ' Column 2 holds the customer account, matched against strCustName. A count of
                ' zero means the customer does not exist, and the ImportArgumentException is
                ' handled by the Catch block like any other error.
                If CInt(cmdCustCode.ExecuteScalar) <= 0 Then
                    Throw New ImportArgumentException(PL_NameCustomer & " Number (" & CStr(flxImportExport(i, 2)) & ") not found.")
                End If

                'Item code and location are in columns 33 and 34
                Dim cmdItemCode As New SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, oTran)
                cmdItemCode.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport(i, 33))).SqlDbType = SqlDbType.NVarChar
                ' Column 33 holds the part number. When no tblInv row matches, ExecuteScalar
                ' returns Nothing, which converts to 0. An item whose stored intType is 0 is
                ' therefore rejected the same way as a missing one.
                Dim lngItemType As Integer = cmdItemCode.ExecuteScalar
                If lngItemType = 0 Then
                    Throw New ImportArgumentException("Item Number (" & CStr(flxImportExport(i, 33)) & ") not found.")
                End If
                ' The item type is written back into column 37 of the grid, replacing whatever the
                ' file held there. The line builder later reads it from that column into
                ' oLine.Type.
                flxImportExport(i, 37) = lngItemType 'the item type will be used later

                Dim cmdLocation As New SqlCommand("SELECT Count(strLocName) FROM tblInvLoc WHERE strLocName = @SQstrLocName", cn, oTran)
                ' Column 34 holds the stock location name, which must exist in tblInvLoc.
                cmdLocation.Parameters.AddWithValue("@SQstrLocName", CStr(flxImportExport(i, 34))).SqlDbType = SqlDbType.NVarChar
                If CInt(cmdLocation.ExecuteScalar) = 0 Then
                    Throw New ImportArgumentException("Location (" & CStr(flxImportExport(i, 34)) & ") not found.")
                End If

                Dim cmdCurrency As New SqlCommand("SELECT Count(strCurrency) FROM tblCurrency WHERE strCurrency = @SQstrCurrency", cn, oTran)
                ' Column 8 holds the currency code. It is checked here because the same value is
                ' copied onto the header and every line of the document.
                cmdCurrency.Parameters.AddWithValue("@SQstrCurrency", CStr(flxImportExport(i, 8))).SqlDbType = SqlDbType.NVarChar
                If CInt(cmdCurrency.ExecuteScalar) = 0 Then
                    Throw New ImportArgumentException("Currency (" & CStr(flxImportExport(i, 8)) & ") not found.")
                End If

            Next

            'Perform total check to see if it matches original file
            'Validate the Invoice Total
            'We are grouping the imported records into sales orders.
            If flxImportExport.Rows.Count > 1 Then

                ' The form-level list is rebuilt on every import, so documents from an earlier run
                ' are not carried over.
                SalesOrderList = New List(Of clSalesDocument)

                For i As Integer = 1 To flxImportExport.Rows.Count - 1

                    ' Rows sharing the same column 1 value are merged into one document. For
                    ' example, three rows with ID "A" and two with ID "B" give two documents with
                    ' three and two lines. Header columns 2 to 31 are read only from the first row
                    ' of each group, so differing header values on later rows of the same group
                    ' are ignored.
                    Dim oInv As clSalesDocument = SalesOrderList.FirstOrDefault(Function(Find) Find.DocID = flxImportExport(i, 1))

                    'If it is nothing, then we create a new one
                    If IsNothing(oInv) Then

                        oInv = New clSalesDocument

                        oInv.DocID = flxImportExport(i, 1)
                        oInv.CustAcct = flxImportExport(i, 2)
                        oInv.JournalDate = flxImportExport(i, 3)
                        ' When the reference in column 4 is blank or whitespace, the document ID
                        ' is used instead. For example, ID "A" with an empty reference stores "A"
                        ' as the reference.
                        oInv.Reference = IIf(String.IsNullOrWhiteSpace(flxImportExport(i, 4)), CStr(flxImportExport(i, 1)), CStr(flxImportExport(i, 4)))
                        oInv.AddInfo = flxImportExport(i, 5)
                        oInv.Cleared = flxImportExport(i, 6)
                        oInv.IsForeign = flxImportExport(i, 7)
                        oInv.Currency = flxImportExport(i, 8)
                        oInv.Exchange = flxImportExport(i, 9)
                        oInv.DiscPerc = flxImportExport(i, 10)
                        oInv.DiscAmt = flxImportExport(i, 11)
                        oInv.DiscAmtF = flxImportExport(i, 12)
                        oInv.Field1 = flxImportExport(i, 13)
                        oInv.Field2 = flxImportExport(i, 14)
                        oInv.Field3 = flxImportExport(i, 15)
                        oInv.Field4 = flxImportExport(i, 16)
                        oInv.Field5 = flxImportExport(i, 17)
                        oInv.Field6 = flxImportExport(i, 18)
                        oInv.Field7 = flxImportExport(i, 19)
                        oInv.Field8 = flxImportExport(i, 20)
                        oInv.Field9 = flxImportExport(i, 21)
                        oInv.Field10 = flxImportExport(i, 22)
                        oInv.Field11 = flxImportExport(i, 23)
                        oInv.Field12 = flxImportExport(i, 24)
                        oInv.Field13 = flxImportExport(i, 25)
                        oInv.Field14 = flxImportExport(i, 26)
                        oInv.TotalWeight = flxImportExport(i, 27)
                        oInv.TotalVolWeight = flxImportExport(i, 28)
                        oInv.DelCost = flxImportExport(i, 29)
                        oInv.DelCostF = flxImportExport(i, 30)
                        oInv.StoreNumber = flxImportExport(i, 31)


                        SalesOrderList.Add(oInv)

                    End If

                    'Now add the lines to the order.
                    Dim oLine As New clSalesDocumentLine

                    'Set up the lines
                    oLine.LineNo = flxImportExport(i, 32)
                    oLine.PartNumber = flxImportExport(i, 33)
                    oLine.Location = flxImportExport(i, 34)
                    oLine.Qty = flxImportExport(i, 35)
                    oLine.Unit = flxImportExport(i, 36)
                    oLine.Type = flxImportExport(i, 37)
                    oLine.TaxCode = flxImportExport(i, 38)
                    oLine.PriceEaExc = flxImportExport(i, 39)
                    oLine.LineTotExc = flxImportExport(i, 40)
                    oLine.LineTaxAmt = flxImportExport(i, 41)
                    oLine.PriceEaInc = flxImportExport(i, 42)
                    oLine.LineTotInc = flxImportExport(i, 43)
                    oLine.PriceEaExcF = flxImportExport(i, 44)
                    oLine.LineTotExcF = flxImportExport(i, 45)
                    oLine.LineTaxAmtF = flxImportExport(i, 46)
                    oLine.EaIncTaxF = flxImportExport(i, 47)
                    ' The foreign tax-inclusive unit price and line total are each copied into a
                    ' second pair of properties, so both names carry the same value.
                    oLine.UnitPriceIncIF = oLine.EaIncTaxF
                    oLine.TotIncTaxF = flxImportExport(i, 48)
                    oLine.LineTotalIncIF = oLine.TotIncTaxF
                    oLine.LineDiscPerc = flxImportExport(i, 49)
                    oLine.LineDiscAmt = flxImportExport(i, 50)
                    oLine.LineDiscAmtF = flxImportExport(i, 51)
                    oLine.InvField1 = flxImportExport(i, 52)
                    oLine.InvField2 = flxImportExport(i, 53)
                    oLine.InvField3 = flxImportExport(i, 54)
                    oLine.InvField4 = flxImportExport(i, 55)
                    oLine.InvField5 = flxImportExport(i, 56)
                    oLine.InvField6 = flxImportExport(i, 57)
                    oLine.LineField1 = flxImportExport(i, 58)
                    oLine.LineField2 = flxImportExport(i, 59)
                    oLine.LineField3 = flxImportExport(i, 60)
                    oLine.LineField4 = flxImportExport(i, 61)
                    oLine.LineField5 = flxImportExport(i, 62)
                    oLine.LineField6 = flxImportExport(i, 63)
                    oLine.LineField7 = flxImportExport(i, 64)
                    oLine.LineField8 = flxImportExport(i, 65)
                    oLine.LineField9 = flxImportExport(i, 66)
                    oLine.LineField10 = flxImportExport(i, 67)
                    oLine.LineField11 = flxImportExport(i, 68)
                    oLine.LineField12 = flxImportExport(i, 69)
                    oLine.PartExtendedDesc = flxImportExport(i, 70)
                    oLine.BuyoutCost = flxImportExport(i, 71)
                    oLine.ItemWeight = flxImportExport(i, 72)
                    oLine.VolumetricWeight = flxImportExport(i, 73)
                    oLine.ContainerItem = flxImportExport(i, 74)

                    ' Records which grid row the line came from, so later processing of the
                    ' document can refer back to that row.
                    oLine.ActualGridNoForImport = i

                    ' oInv is either the document just added to the list or the existing one found
                    ' above. In both cases the line ends up in the list's document, because the
                    ' same object reference is held.
                    oInv.Lines.Add(oLine)

                Next

                'Now go through the orders
                For Each row As clSalesDocument In SalesOrderList

                    ' These are reset for each document so one customer's address and terms cannot
                    ' leak into the next document.
                    Dim CustAddress As String = String.Empty
                    Dim DocNumber As String = String.Empty
                    Dim CustTerm As String = String.Empty

                    'Now we need to perform accounts.
                    row = ValidateTotal(row, oTran)

                    ' The new document number is obtained inside the transaction and used as
                    ' strOrdDocID for the header, every line and both revision copies.
                    DocNumber = GetNextSQNumber(oTran)

                    Dim cmdCust As New SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strCity, strProvince, strPostal, strCountry, strTerm FROM tblCustomers WHERE strCustName = @SQCustID", cn, oTran)
                    cmdCust.Parameters.AddWithValue("@SQCustID", row.CustAcct)

                    Using cRead As SqlDataReader = cmdCust.ExecuteReader

                        While cRead.Read
                            ' Builds the sold-to and ship-to text from the customer record,
                            ' skipping empty parts. Description and both street lines end with a
                            ' new line, city and province are followed by two spaces, and postal
                            ' code and country each start on a new line. For example, parts D, S1,
                            ' empty, C, P, Z, N give D, S1, "C  P  ", Z and N on successive lines.
                            If Len(CStr(cRead(0))) > 0 Then CustAddress = CStr(cRead(0)) & vbNewLine
                            If Len(CStr(cRead(1))) > 0 Then CustAddress = CustAddress & CStr(cRead(1)) & vbNewLine
                            If Len(CStr(cRead(2))) > 0 Then CustAddress = CustAddress & CStr(cRead(2)) & vbNewLine
                            If Len(CStr(cRead(3))) > 0 Then CustAddress = CustAddress & CStr(cRead(3)) & "  "
                            If Len(CStr(cRead(4))) > 0 Then CustAddress = CustAddress & CStr(cRead(4)) & "  "
                            If Len(CStr(cRead(5))) > 0 Then CustAddress = CustAddress & vbNewLine & CStr(cRead(5))
                            If Len(CStr(cRead(6))) > 0 Then CustAddress = CustAddress & vbNewLine & CStr(cRead(6))
                            ' The customer's payment terms are copied onto the header. If more
                            ' than one customer row matched, the last one read wins.
                            CustTerm = cRead(7)
                        End While

                        cRead.Close()
                    End Using

                    Dim cmdReq As New SqlCommand("SELECT intReqRec FROM tblCoOpts", cn, oTran)
                    ' The required date is the journal date plus the number of days in the company
                    ' option intReqRec. For example, a journal date on day 10 with intReqRec 7
                    ' gives day 17. The scalar comes from the first tblCoOpts row.
                    Dim dteRequired As Date = DateAdd(DateInterval.Day, CInt(cmdReq.ExecuteScalar), row.JournalDate)

                    'Save SQ header
                    'No AH value as yet
                    Dim cmdSaveSOInsert As New SqlCommand("INSERT INTO tblOrderDoc(strOrdDocID, intDocType, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, bitPrinted, bitEmailed, bitCleared, strSalesName, strAddInfo, strCurrency, bitIsForeign, decSubTotalF, decVATF, decTotalF, decExchange, strTerm, intDept, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strSubFormated, strVATFormatted, strTotFormatted, dteField13, dteField14, decDiscPerc, decDiscAmt, decDiscAmtF, strDiscFormatted, strOrdFQDocID, strStatusTypeCode, bitBookmark, strCNReasonCode, bitIsRepair, strDelMethodCode, decTotalWeight, decTotalVolWeight, strSOReasonCode, decDeliveryCost, decDeliveryCostF, strDeliveryCostFormatted, bitShipmentsAuditTrail, intRevisionNumber, bitIsLayby, strStoreNumber, strEDI, CustomerSignature, bitIsFromWorkshop, bitNewsSubscribed, strEmail, varDocumentSignature) VALUES (@strOrdDocID, @intDocType, @dteSystemDate, @dteJournalDate, @dteRequired, @strUserName, @strCustName, @strSoldTo, @strShipTo, @strReference, @decSubTotal, @decVAT, @decTotal, @strNotes, @bitPrinted, @bitEmailed, @bitCleared, @strSalesName, @strAddInfo, @strCurrency, @bitIsForeign, @decSubTotalF, @decVATF, @decTotalF, @decExchange, @strTerm, @intDept, @strField1, @strField2, @strField3, @strField4, @strField5, @strField6, @strField7, @strField8, @strField9, @strField10, @strField11, @strField12, @strSubFormated, @strVATFormatted, @strTotFormatted, @dteField13, @dteField14, @decDiscPerc, @decDiscAmt, @decDiscAmtF, @strDiscFormatted, @strOrdFQDocID, @strStatusTypeCode, @bitBookmark, @strCNReasonCode, @bitIsRepair, @strDelMethodCode, @decTotalWeight, @decTotalVolWeight, @strSOReasonCode, @decDeliveryCost, @decDeliveryCostF, @strDeliveryCostFormatted, @bitShipmentsAuditTrail,1,@bitIsLayby,@strStoreNumber,@strEDI,NULL,0,NULL,NULL,NULL)", cn, oTran)

                    cmdSaveSOInsert.Parameters.AddWithValue("@strOrdDocID", DocNumber)
                    ' Document type 2 marks these as quotes. The open-orders update further down
                    ' counts only type 1, so these documents do not change the customer's
                    ' open-order totals.
                    cmdSaveSOInsert.Parameters.AddWithValue("@intDocType", 2)
                    cmdSaveSOInsert.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    cmdSaveSOInsert.Parameters.AddWithValue("@dteJournalDate", row.JournalDate)
                    cmdSaveSOInsert.Parameters.AddWithValue("@dteRequired", dteRequired)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strCustName", row.CustAcct)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strSoldTo", CustAddress)
                    ' Sold-to and ship-to both receive the same address built from the customer
                    ' record. No separate delivery address is taken from the grid.
                    cmdSaveSOInsert.Parameters.AddWithValue("@strShipTo", CustAddress)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strReference", row.Reference)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decDiscPerc", row.DiscPerc)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decSubTotal", row.SubTotal)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decDiscAmt", row.DiscAmt)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decVAT", row.VAT)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decTotal", row.Total)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strNotes", "")
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitPrinted", False)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitEmailed", False)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitCleared", row.Cleared)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strSalesName", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strAddInfo", row.AddInfo)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strCurrency", row.Currency)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitIsForeign", row.IsForeign)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decSubTotalF", row.SubTotalF)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decDiscAmtF", row.DiscAmtF)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decVATF", row.VATF)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decTotalF", row.TotalF)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decExchange", row.Exchange)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strTerm", CustTerm)
                    cmdSaveSOInsert.Parameters.AddWithValue("@intDept", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField1", row.Field1)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField2", row.Field2)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField3", row.Field3)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField4", row.Field4)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField5", row.Field5)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField6", row.Field6)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField7", CStr(row.Field7))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField8", CStr(row.Field8))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField9", CStr(row.Field9))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField10", row.Field10)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField11", row.Field11)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strField12", row.Field12)
                    ' The formatted text shows the foreign amount when the document is foreign and
                    ' the base amount otherwise, formatted for the document's currency. For
                    ' example, a foreign document with SubTotalF 50 and SubTotal 40 stores 50
                    ' formatted in its own currency.
                    cmdSaveSOInsert.Parameters.AddWithValue("@strSubFormated", oCurrencyFormat.FormatNumberToCurrency(CDec(IIf(row.IsForeign, row.SubTotalF, row.SubTotal)), row.Currency))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strDiscFormatted", oCurrencyFormat.FormatNumberToCurrency(CDec(IIf(row.IsForeign, row.DiscAmtF, row.DiscAmt)), row.Currency))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strVATFormatted", oCurrencyFormat.FormatNumberToCurrency(CDec(IIf(row.IsForeign, row.VATF, row.VAT)), row.Currency))
                    cmdSaveSOInsert.Parameters.AddWithValue("@strTotFormatted", oCurrencyFormat.FormatNumberToCurrency(CDec(IIf(row.IsForeign, row.TotalF, row.Total)), row.Currency))
                    cmdSaveSOInsert.Parameters.AddWithValue("@dteField13", row.Field13)
                    cmdSaveSOInsert.Parameters.AddWithValue("@dteField14", row.Field14)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strOrdFQDocID", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strStatusTypeCode", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitBookmark", False)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strCNReasonCode", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitIsRepair", False)
                    ' An empty delivery method is stored as NULL rather than an empty string.
                    ' DeliveryMethod is not filled from the grid in this method.
                    If row.DeliveryMethod = "" Then
                        cmdSaveSOInsert.Parameters.AddWithValue("@strDelMethodCode", DBNull.Value)
                    Else
                        cmdSaveSOInsert.Parameters.AddWithValue("@strDelMethodCode", row.DeliveryMethod)
                    End If
                    cmdSaveSOInsert.Parameters.AddWithValue("@decTotalWeight", row.TotalWeight)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decTotalVolWeight", row.TotalVolWeight)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strSOReasonCode", DBNull.Value)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decDeliveryCost", row.DelCost)
                    cmdSaveSOInsert.Parameters.AddWithValue("@decDeliveryCostF", row.DelCostF)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strDeliveryCostFormatted", oCurrencyFormat.FormatNumberToCurrency(CDec(IIf(row.IsForeign, row.DelCostF, row.DelCost)), row.Currency))
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitShipmentsAuditTrail", 0)
                    cmdSaveSOInsert.Parameters.AddWithValue("@bitIsLayby", False)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strStoreNumber", row.StoreNumber)
                    cmdSaveSOInsert.Parameters.AddWithValue("@strEDI", DBNull.Value)

                    cmdSaveSOInsert.ExecuteNonQuery()

                    ' Runs after the header insert and inside the same transaction, so it can see
                    ' the new row and is undone with it on failure.
                    SaveOptionalFieldsAutoComplete(row, oTran)

                    ' Lines are renumbered 1, 2, 3 in the order they were added, and the LineNo
                    ' read from column 32 is not used for storage. For example, grid line numbers
                    ' 10 and 20 become 1 and 2.
                    Dim LineCounter As Integer = 0

                    'No AM value as yet
                    Dim cmdSaveSOLinesInsert As New SqlCommand

                    'Grab that customers exemptions
                    Dim oTaxExempt As New clTaxExemptions

                    ' The customer's tax exemptions are read once per document and shared by every
                    ' line's tax object. This command is given the connection without oTran.
                    Dim CustUpdateExemption As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn)
                    CustUpdateExemption.Parameters.AddWithValue("@SQCustName", row.CustAcct)

                    Using ExemptHelper As Data.DataTableReader = JSqlCommand.ExecuteReader(CustUpdateExemption)

                        While ExemptHelper.Read
                            oTaxExempt.Add(ExemptHelper(0))
                        End While

                        ExemptHelper.Close()

                    End Using

                    ' Each line is inserted with its own fresh command, because parameters are
                    ' added rather than replaced and reusing one command would duplicate their
                    ' names.
                    For Each DTLine As clSalesDocumentLine In row.Lines
                        LineCounter += 1

                        Dim strDescription As String = String.Empty
                        Dim qtyPartStock As Decimal = 0
                        Dim strUnitStock As String = String.Empty

                        ' Reads the item's description and stock conversion factor. When no row is
                        ' found, the description stays empty and the factor stays 0, so both stock
                        ' quantities below become 0.
                        Dim cmdSODT As New SqlCommand("SELECT strDesc, decSellFromStock, strSellStockUnit FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, oTran)
                        cmdSODT.Parameters.AddWithValue("@SQstrPartNumber", DTLine.PartNumber)

                        Using cRead As SqlDataReader = cmdSODT.ExecuteReader
                            If cRead.HasRows Then
                                cRead.Read()
                                strDescription = cRead(0)
                                qtyPartStock = cRead(1)
                                strUnitStock = cRead(2)
                            End If
                            cRead.Close()
                        End Using

                        ' The INSERT has no column list, so the parameter order must match the
                        ' physical column order of tblOrderDocDT. The trailing 0, 0, NEWID() and
                        ' NULL fill the last four columns, with NEWID giving each line a new
                        ' unique identifier.
                        Dim strInsertDT As String = "INSERT INTO tblOrderDocDT VALUES (@strOrdDocID, @intLineNo, @strPartNumber, @strLocation, @strPartDesc, @decQty, @decQtyRemaining, @strUnit, @intType, @decPriceEaExc, @decLineTotExc, @decLineTaxAmt, @decPriceEaInc, @decLineTotInc, @strTaxCode, @imgTaxObj, @strCurrency, @bitIsForeign, @decPriceEaExcF, @decLineTotExcF, @decLineTaxAmtF, @decEaIncTaxF, @decTotIncTaxF, @strInvField1, @strInvField2, @strInvField3, @strInvField4, @strInvField5, @strInvField6, @strLineField1, @strLineField2, @strLineField3, @strLineField4, @strLineField5, @strLineField6, @strLineField7, @strLineField8, @strLineField9, @strLineField10, @strLineField11, @strLineField12, @decLineDiscPerc, @decLineDiscAmt, @decLineDiscAmtF, @bitDiscountTax, @decStockQty, @strStockUnit, @decStockQtyRemain, @strSalesName, @strPartExtendedDesc, @decBuyoutCost, @decItemWeight, @decVolumetricWeight, @bitContainerItem, 0, 0, NEWID(), NULL)"

                        'No AN value as yet
                        cmdSaveSOLinesInsert = New SqlCommand(strInsertDT, cn, oTran)

                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strOrdDocID", DocNumber)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@intLineNo", LineCounter)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strPartNumber", DTLine.PartNumber)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLocation", DTLine.Location)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strPartDesc", strDescription)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decQty", DTLine.Qty)
                        ' A new line starts with its full quantity outstanding.
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decQtyRemaining", DTLine.Qty)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strUnit", DTLine.Unit)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@intType", DTLine.Type)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decPriceEaExc", DTLine.PriceEaExc)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineTotExc", DTLine.LineTotExc)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineTaxAmt", DTLine.LineTaxAmt)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decPriceEaExcF", DTLine.PriceEaExcF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineTotExcF", DTLine.LineTotExcF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineTaxAmtF", DTLine.LineTaxAmtF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strTaxCode", DTLine.TaxCode)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineDiscPerc", DTLine.LineDiscPerc)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineDiscAmt", DTLine.LineDiscAmt)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decPriceEaInc", DTLine.PriceEaInc)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineTotInc", DTLine.LineTotInc)
                        ' A tax object is built only when sales tax codes are set up. Otherwise
                        ' the column receives NULL.
                        If Not oTaxCodes.TaxNotSetup Then
                            Dim oTaxLine As clTaxLine

                            Dim oTaxExemptItem As New clTaxExemptions
                            ' Item-level exemptions are loaded per line, because they depend on
                            ' the part number, and combined with the customer-level exemptions in
                            ' the tax line.
                            Dim CustUpdateTranExemption As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn, oTran)
                            CustUpdateTranExemption.Parameters.AddWithValue("@SQPart", DTLine.PartNumber)

                            Using cRead As SqlDataReader = CustUpdateTranExemption.ExecuteReader
                                While cRead.Read
                                    oTaxExemptItem.Add(cRead(0))
                                End While
                                cRead.Close()
                            End Using

                            oTaxLine = New clTaxLine(oTaxCodes, oTaxExempt, oTaxExemptItem)
                            oTaxLine.InputTaxCode = DTLine.TaxCode
                            ' ReturnTaxIncluded is read only after InputTaxCode is set, so it
                            ' reflects the line's tax code. The inclusive line total feeds a
                            ' tax-inclusive code and the exclusive total feeds any other code.
                            If oTaxLine.ReturnTaxIncluded Then
                                oTaxLine.InputLineAmount = DTLine.LineTotInc
                            Else
                                oTaxLine.InputLineAmount = DTLine.LineTotExc
                            End If
                            ' The configured tax line is serialized and stored as an image column,
                            ' so the line carries its tax calculation state with it.
                            cmdSaveSOLinesInsert.Parameters.AddWithValue("@imgTaxObj", modTxFunctions.TaxObjectSerialize(oTaxLine)).SqlDbType = SqlDbType.Image
                        Else
                            cmdSaveSOLinesInsert.Parameters.AddWithValue("@imgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strCurrency", row.Currency)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@bitIsForeign", row.IsForeign)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decLineDiscAmtF", DTLine.LineDiscAmtF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decEaIncTaxF", DTLine.EaIncTaxF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decTotIncTaxF", DTLine.TotIncTaxF)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField1", DTLine.InvField1)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField2", DTLine.InvField2)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField3", DTLine.InvField3)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField4", DTLine.InvField4)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField5", DTLine.InvField5)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strInvField6", DTLine.InvField6)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField1", DTLine.LineField1)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField2", DTLine.LineField2)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField3", DTLine.LineField3)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField4", DTLine.LineField4)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField5", DTLine.LineField5)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField6", DTLine.LineField6)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField7", DTLine.LineField7)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField8", DTLine.LineField8)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField9", DTLine.LineField9)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField10", DTLine.LineField10)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField11", DTLine.LineField11)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strLineField12", DTLine.LineField12)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@bitDiscountTax", False)
                        ' Stock quantity is the sold quantity times the item's decSellFromStock
                        ' factor. For example, quantity 3 with factor 12 stores 36 in both
                        ' decStockQty and decStockQtyRemain.
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decStockQty", DTLine.Qty * qtyPartStock)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strStockUnit", strUnitStock)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decStockQtyRemain", DTLine.Qty * qtyPartStock)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strSalesName", DBNull.Value)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@strPartExtendedDesc", DTLine.PartExtendedDesc)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decBuyoutCost", DTLine.BuyoutCost)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decItemWeight", DTLine.ItemWeight)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@decVolumetricWeight", DTLine.VolumetricWeight)
                        cmdSaveSOLinesInsert.Parameters.AddWithValue("@bitContainerItem", DTLine.ContainerItem)

                        cmdSaveSOLinesInsert.ExecuteNonQuery()

                    Next

                    Dim EntID As Long
                    ' The revision entry ID is one more than the highest in the whole revision
                    ' table, for example 41 gives 42, or 1 when the table is empty. It is read
                    ' inside the transaction and then concatenated into both copy statements as a
                    ' number.
                    Dim cmdTransID As New SqlCommand("SELECT ISNULL(MAX(lngEntID),0) + 1 FROM tblInvoiceDocREV", cn, oTran)
                    EntID = cmdTransID.ExecuteScalar

                    ' The revision number counts per document number. A freshly numbered document
                    ' with no earlier revisions gets 1.
                    Dim cmdGetCurrentSOREV As New SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID", cn, oTran)
                    cmdGetCurrentSOREV.Parameters.AddWithValue("@SQDocID", DocNumber)
                    Dim CurrentSQREV As Integer = cmdGetCurrentSOREV.ExecuteScalar

                    ' The value 2 is written into the revision header's intModule column.
                    Dim RevBy As Integer = 2 'sales

                    ' Copies the header row just inserted into tblInvoiceDocREV with the entry ID,
                    ' revision number and module concatenated in. The header insert must therefore
                    ' run first, or the SELECT finds nothing and no revision header is written.
                    Dim cmdTransCopy As New SqlCommand("INSERT INTO tblInvoiceDocREV (lngEntID,strInvDocID,lngInvTrackID,lngJourID,dteSystemDate,dteJournalDate,dteRequired,strUserName,strCustName,strSoldTo,strShipTo,strReference,decSubTotal,decVAT,decTotal,bitFromSO,strOrdDocID,bitHistoryTrans,strNotes,bitPrinted,bitEmailed,intPaidBy,intAccount,strSalesName,strAddInfo,bitReserved,strCurrency,bitIsForeign,decSubTotalF,decVATF,decTotalF,decExchange,strTerm,intDept,strField1,strField2,strField3,strField4,strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strSubFormated,strVATFormatted,strTotFormatted,dteField13,dteField14,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted,strOrdFQDocID,strStatusTypeCode,strCNReasonCode,bitBookmark,dteSystemDateTime,strPaidBy,intSentDoc,strVAT,strDelMethodCode,decTotalWeight,decTotalVolWeight,decDeliveryCost,decDeliveryCostF,strDeliveryCostFormatted,intRevisionNumber,dteRevisionDate,strUserCreated,bitIsRepair,strVendName,strBoughtFrom,bitFQConvert,bitSOCopy,bitSOCopyMulti,strVendInvNo,bitFromPO,decNetItemWeight,decNetVolumetricWeight,strSourceMOP,bitCleared,strOrdRFQDocID,bitRFQConvert,strOrdPDocID,intModule,strSOReasonCode,strDelNoteNo,strContractTo,strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease,dtpIncreaseStartDate,bitInactive,strStoreNumber,strEDI) SELECT " & EntID & ",strOrdDocID,NULL,NULL,dteSystemDate,dteJournalDate,dteRequired,strUserName,strCustName,strSoldTo,strShipTo,strReference,decSubTotal,decVAT,decTotal,NULL,NULL,NULL,strNotes,bitPrinted,bitEmailed,NULL,NULL,strSalesName,strAddInfo,NULL,strCurrency,bitIsForeign,decSubTotalF,decVATF,decTotalF,decExchange,strTerm,intDept,strField1,strField2,strField3,strField4,strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strSubFormated,strVATFormatted,strTotFormatted,dteField13,dteField14,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted,strOrdFQDocID,strStatusTypeCode,strCNReasonCode,bitBookmark,NULL,NULL,NULL,NULL,strDelMethodCode,decTotalWeight,decTotalVolWeight, decDeliveryCost,decDeliveryCostF,strDeliveryCostFormatted," & CurrentSQREV & ",dteSystemDate,strUserName,bitIsRepair,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,bitCleared,NULL,NULL,NULL," & RevBy & ",NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL FROM tblOrderDoc WHERE strOrdDocID = @SQDocID", cn, oTran)
                    cmdTransCopy.Parameters.AddWithValue("@SQDocID", DocNumber)
                    cmdTransCopy.ExecuteNonQuery()

                    ' This value lands in the intStatus column of every copied line, while
                    ' decQtyRemaining in the copy is set to NULL.
                    Dim RevLine As Integer = 1
                    ' Copies all lines of the new document into tblInvoiceDocREVDT under the same
                    ' entry ID, so the lines must already be inserted. Each line keeps its
                    ' uidTransactionFieldID from tblOrderDocDT.
                    Dim cmdTransLineCopy As New SqlCommand("INSERT INTO tblInvoiceDocREVDT (lngEntID,strInvDocID,intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPriceEaExc,decLineTotExc,decLineTaxAmt,decPriceEaInc,decLineTotInc,strTaxCode,imgTaxObj,strCurrency,bitIsForeign,decPriceEaExcF,decLineTotExcF,decLineTaxAmtF,decEaIncTaxF,decTotIncTaxF,strInvField1,strInvField2,strInvField3,strInvField4,strInvField5,strInvField6,strLineField1,strLineField2,strLineField3,strLineField4,strLineField5,strLineField6,strLineField7,strLineField8,strLineField9,strLineField10,strLineField11,strLineField12,decLineDiscPerc,decLineDiscAmt,decLineDiscAmtF,bitDiscountTax,decStockQty,strStockUnit,decStandardCost,decLastPPUnit,strSalesName,decCOGS,decSOQty,decSOQtyRemain,strPartExtendedDesc,decItemWeight,decVolumetricWeight,bitContainerItem,decBuyQty,decBuyQtyRemain,strBuyUnit,decEaIncTax,decTotIncTax,strOrdSODocID,decStockQtyRemain,decBuyoutCost,decQtyRemaining,intStatus,uidTransactionFieldID,strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease,dtpIncreaseStartDate,dtpSetUpDate,dtpActivationDate,dtpTerminationDate,dtpExpirationDate,dtpBillingSchduleStart,strBillingFrequncy,dtpLastBillDate,dtpNextBillDate,dtpNextInvoiceDate) SELECT " & EntID & ",strOrdDocID,intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPriceEaExc,decLineTotExc,decLineTaxAmt,decPriceEaInc,decLineTotInc,strTaxCode,imgTaxObj,strCurrency,bitIsForeign,decPriceEaExcF,decLineTotExcF,decLineTaxAmtF,decEaIncTaxF,decTotIncTaxF,strInvField1,strInvField2,strInvField3,strInvField4,strInvField5,strInvField6,strLineField1,strLineField2,strLineField3,strLineField4,strLineField5,strLineField6,strLineField7,strLineField8,strLineField9,strLineField10,strLineField11,strLineField12,decLineDiscPerc,decLineDiscAmt,decLineDiscAmtF,bitDiscountTax,decStockQty,strStockUnit,NULL,NULL,strSalesName,NULL,NULL,NULL,strPartExtendedDesc,decItemWeight,decVolumetricWeight,bitContainerItem,NULL,NULL,NULL,NULL,NULL,NULL,decStockQtyRemain,decBuyoutCost,NULL," & RevLine & ",uidTransactionFieldID,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL FROM tblOrderDocDT WHERE strOrdDocID = @SQDocID", cn, oTran)
                    cmdTransLineCopy.Parameters.AddWithValue("@SQDocID", DocNumber)
                    cmdTransLineCopy.ExecuteNonQuery()

                    'Update the CRM Cust master file
                    Dim cmdUpdateMaster As New SqlCommand("UPDATE tblCustomers SET decOpenOrders = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExc / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @CustNumber1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExcF / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @CustNumber1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strCustName = @CustNumber2", cn, oTran)
                    cmdUpdateMaster.Parameters.AddWithValue("@CustNumber1", row.CustAcct)
                    cmdUpdateMaster.Parameters.AddWithValue("@CustNumber2", row.CustAcct)
                    cmdUpdateMaster.ExecuteNonQuery()

                    Dim oItemAllcated As New clInvAllocated
                    ' Allocation syncing runs inside the same transaction and is given the new
                    ' document number, after its lines exist.
                    oItemAllcated.SyncAllocated(oTran, False, mEnums.PL_AllocationSource._None, DocNumber)

                    'Update last used quote number
                    Dim updateID As New SqlCommand("UPDATE tblLastIDs SET lngQuoteNumber = @SQNum", cn, oTran)
                    updateID.Parameters.AddWithValue("@SQNum", lngNextSONumber)
                    updateID.ExecuteNonQuery()

                Next

                ' The commit happens only after every document is saved. A failure on any document
                ' leaves none of them stored.
                oTran.Commit()
                MessageBox.Show("Import Process Complete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clears the imported rows and keeps only the first grid row, which all three
                ' passes skip. A second run would therefore find nothing to import.
                flxImportExport.Rows.Count = 1
            End If

        Catch ex As Exception
            ' Any exception, validation ones included, rolls back whatever was written, provided
            ' the transaction had been started.
            If Not IsNothing(oTran) Then oTran.Rollback()
            ErrorDialog.Show(ex, Me)
        Finally
            ' Closing errors are swallowed so that they cannot hide the error already shown or
            ' turn a successful import into a failure.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
