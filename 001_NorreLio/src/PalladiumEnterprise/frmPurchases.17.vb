' Rebuilds the purchase form from a stored reorder document under a new document number.
' LoadDocumentReOrder reads the reorder header and the detail lines for the vendor in
' txtVendNumber over the shared connection cn, and writes the lines into flxPurchases by fixed
' column index. It then runs per-line passes for image counts, serial numbers and, when tax is set
' up, tax objects, and recalculates totals. blnDontCalcTotals is held True while rows are written
' and cleared before the Adjust click and tax pass. The Finally block closes cn and restores grid
' painting whether or not the load fails. LoadTermReOrder separately sets the terms combo and the
' reference text.
Imports System.Net.Mail
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.MessageBoxes

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' FindStringExact returns -1 when no item matches, so an unknown term clears the terms
    ''' selection rather than keeping the old one.
    ''' </summary>
    Friend Sub LoadTermReOrder(ByVal strTerm As String, ByVal strRef As String)
        cboTerms.SelectedIndex = cboTerms.FindStringExact(strTerm)
        txtReference.Text = strRef
    End Sub

    Friend Sub LoadDocumentReOrder(ByVal DocNumber As String)
        Try
            ' 1 is ConnectionState.Open; the connection is closed again in the outer Finally and
            ' also after each line of the tax loop.
            If cn.State <> 1 Then cn.Open()
            ResetDateCombo()
            blnDontCalcTotals = True
            'Reset the form to numeric entry only and clear all cells before entering the data'
            flxPurchases.Rows.Count = 1
            cboDelLocations.SelectedIndex = -1
            'Set the posted to false so totals are not calculated when qtys are being loaded'
            blnPosted = False
            'Get a new doc number'
            txtDocNumber.Text = GetNextDocNumber(0)
            Dim cmdHdr As New SqlCommand
            Dim cmdDet As New SqlCommand

            'get header info
            cmdHdr.Connection = cn
            cmdDet.Connection = cn
            ' Many columns are literals (blanks, zeros, NULL) so ordinals stay aligned with the
            ' reader indexes below: 18 is bitIsForeign, 22 the exchange rate, 23 the terms, 24 the
            ' department, 25 to 36 the twelve fields, and 52 the customer description, blank when
            ' the LEFT JOIN finds no customer.
            cmdHdr.CommandText = "SELECT strOrdDocID,dteSystemDate,dteJournalDate,dteRequired,strUserName,'' strSoldTo," _
            & "strShipTo,strReference,decSubTotal,decVAT,decTotal,tblReOrderDoc.strNotes,bitPrinted,bitEmailed,bitCleared," _
            & "'' strSalesName,strAddInfo,tblReOrderDoc.strCurrency,bitIsForeign,decSubTotalF,decVATF,decTotalF,decExchange," _
            & "'' strTerm,tblReOrderDoc.intDept,'' strField1,'' strField2,'' strField3,'' strField4,'' strField5,'' strField6," _
            & "'' strField7,'' strField8,'' strField9,'' strField10,'' strField11,'' strField12,strSubFormated,strVATFormatted," _
            & "strTotFormatted,decTotalCost,decTotalMarkup,'' strCustName,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted," _
            & "strStatusTypeCode,0 bitDeclined,0 bitApproved,'' strApprovedBy,null dteApprovedDate, ISNULL(tblCustomers.strCustDesc,'')" _
            & " FROM tblReOrderDoc LEFT JOIN tblCustomers ON tblReOrderDoc.strCustName = tblCustomers.strCustName" _
            & " WHERE tblReOrderDoc.strOrdDocID = @SQDocNumber"
            ' Ordinals used below: 2 part, 3 location, 4 description, 5 purchase quantity, 7 line
            ' price, 13 line total cost, 42 line discount percent, 49 buy unit, 50 stock unit, 51
            ' buy-to-stock factor, 52 project, 53 vendor price (NULL when the part has no row for
            ' this vendor), 54 dimension flag; the rest are literals kept for alignment.
            cmdDet.CommandText = "SELECT tblReOrderDocDT.strOrdDocID ,tblReOrderDocDT.intLineNo ,tblReOrderDocDT.strPartNumber ,strLocation ,strPartDesc ,decPurchaseQty decQty ,strUnit ,tblReOrderDocDT.decPrice decCost ,0 decMarkUp ,0 decPriceEaExc ,0 decLineTotExc ,0 decLineTaxAmt ,0 decPriceEaInc ,decLineTotalCost ,strLineTaxCode strTaxCode ,NULL imgTaxObj ,'' strCurrency" _
                & " ,0 bitIsForeign ,0 decPriceEaExcF ,0 decLineTotExcF ,0 decLineTaxAmtF ,0 decEaIncTaxF ,0 decTotIncTaxF" _
                & " ,0 decTotalCost ,'' strInvField1 ,'' strInvField2 ,'' strInvField3 ,'' strInvField4" _
                & " ,'' strInvField5 ,'' strInvField6 ,'' strLineField1 ,'' strLineField2 ,'' strLineField3 ,'' strLineField4 ,'' strLineField5" _
                & " ,'' strLineField6 ,'' strLineField7 ,'' strLineField8 ,'' strLineField9 ,'' strLineField10 ,'' strLineField11" _
                & " ,'' strLineField12 ,decDiscountPer decLineDiscPerc ,decDiscountAmount decLineDiscAmt ,0 decLineDiscAmtF" _
                & " ,tblReOrderDocDT.strVendorName ,0 bitDiscountTax ,'' strSalesName ,'' strPartExtendedDesc" _
                & " ,tblInv.strBuyUnit ,tblInv.strStockUnit ,tblInv.decBuyToStock" _
                & " ,ISNULL(tblOrderDocQDTPrj.strProjNumber, '')" _
                & " ,tblInvVend.decPrice" _
                & " ,ISNULL(tblInvSerialTypes.bitDimensionExist, 0)" _
                & " ,tblReOrderDocDT.strProcessJobDocID as ProcessJobDocID" _
                & " ,tblReOrderDocDT.intPJDocItemLineNo as PJDocItemLineNo" _
            & " FROM tblReOrderDocDT INNER JOIN tblInv ON tblReOrderDocDT.strPartNumber = tblInv.strPartNumber" _
            & " LEFT JOIN tblOrderDocQDTPrj ON tblReOrderDocDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblReOrderDocDT.intLineNo = tblOrderDocQDTPrj.intLineNo" _
            & " LEFT JOIN tblINVVend ON tblReOrderDocDT.strPartNumber = tblInvVend.strPartNumber AND tblReOrderDocDT.strVendorName = tblInvVend.strVendName" _
            & " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" _
            & " WHERE tblreOrderDocDT.strOrdDocID = @SQDocNumber AND tblReOrderDocDT.strVendorName = @SQVendName" _
            & " ORDER BY tblReOrderDocDT.intLineNo"
            ' Only lines whose vendor matches txtVendNumber load, so the caller must set the
            ' vendor before calling; with no match the grid stays empty.
            cmdDet.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            cmdHdr.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdDet.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Dim blnIsForeign As Boolean
            'load header info
            Using HdrReader As SqlDataReader = cmdHdr.ExecuteReader
                ' The result of Read is not checked; with no header row the first column access
                ' throws and the outer Catch clears the form.
                HdrReader.Read()
                ' Decides whether the detail loop reads the local or the foreign price and amount
                ' columns.
                blnIsForeign = HdrReader(18)
                dtpDocDate.Value = HdrReader(2)
                dtpReqDate.Value = HdrReader(3)
                ' Totals and discounts start at zero and are rebuilt by CalcTotals after the tax
                ' pass.
                nudSubTotal.Value = 0
                nudVAT.Value = 0
                nudTotal.Value = 0
                txtNotes.Text = HdrReader(11)
                nudExchange.Value = HdrReader(22)
                ' Terms and the twelve custom fields come from blank literals in the query, so
                ' each combo selects an item only if one matches that exact text, otherwise -1.
                cboTerms.SelectedIndex = cboTerms.FindStringExact(HdrReader(23))
                If HdrReader.IsDBNull(24) = False Then
                    ' Index 0 is skipped. Each remaining item must start with a number and a
                    ' space, or CInt throws. If several items match, the last one wins. If none
                    ' match, the previous selection stays.
                    For X = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items(X)), " ")(0)) = CInt(HdrReader(24)) Then
                            cboDepartment.SelectedIndex = X
                        End If
                    Next
                Else
                    ' A NULL department selects the first item, which the matching loop above
                    ' never considers.
                    cboDepartment.SelectedIndex = 0
                End If
                cboField1.SelectedIndex = cboField1.FindStringExact(HdrReader(25))
                cboField2.SelectedIndex = cboField2.FindStringExact(HdrReader(26))
                cboField3.SelectedIndex = cboField3.FindStringExact(HdrReader(27))
                cboField4.SelectedIndex = cboField4.FindStringExact(HdrReader(28))
                cboField5.SelectedIndex = cboField5.FindStringExact(HdrReader(29))
                cboField6.SelectedIndex = cboField6.FindStringExact(HdrReader(30))
                cboField7.SelectedIndex = cboField7.FindStringExact(HdrReader(31))
                cboField8.SelectedIndex = cboField8.FindStringExact(HdrReader(32))
                cboField9.SelectedIndex = cboField9.FindStringExact(HdrReader(33))
                cboField10.SelectedIndex = cboField10.FindStringExact(HdrReader(34))
                cboField11.SelectedIndex = cboField11.FindStringExact(HdrReader(35))
                cboField12.SelectedIndex = cboField12.FindStringExact(HdrReader(36))
                nudDiscountPerc.Value = 0
                nudDiscount.Value = 0
                decOverallDisc = 0
                ' Keeps the source reorder number, since txtDocNumber now holds the new one; a
                ' process-job load replaces it below.
                txtARRef.Text = DocNumber
                ' Customer description from the header join; may be overwritten with the process
                ' job's customer code below.
                txtARCustNumber.Text = HdrReader(52)
                cboStatusType.SelectedIndex = -1
                HdrReader.Close()
            End Using
            ' Painting is suspended while rows are added; the outer Finally turns it back on
            ' whether the load succeeds or fails.
            flxPurchases.Redraw = False
            'load the detail'
            Using DetReader As SqlDataReader = cmdDet.ExecuteReader
                Do While DetReader.Read
                    ' Columns are written by fixed index, so any change to the grid layout means
                    ' updating every index here and in the passes below.
                    Dim r As C1.Win.C1FlexGrid.Row = flxPurchases.Rows.Add()
                    r(1) = CStr(DetReader(2))
                    r(3) = CStr(DetReader(3))
                    r(2) = CStr(DetReader(4))
                    ' Columns 17 and 18 briefly hold the raw quantity before being replaced with
                    ' the stock quantity; for example 3 buy units with a factor of 12 gives 36 in
                    ' columns 8, 17 and 18, rounded to four decimals.
                    r(4) = CDec(DetReader(5))
                    r(17) = CDec(DetReader(5))
                    r(18) = CDec(DetReader(5))
                    r(7) = CStr(DetReader(49))
                    'This is set to buy unit here. If seup to differ it changes when the part number is selected for purchasing'
                    r(8) = Math.Round(CDec(DetReader(5)) * CDec(DetReader(51)), 4)
                    r(16) = CDec(DetReader(51))
                    r(17) = Math.Round(CDec(DetReader(5)) * CDec(DetReader(51)), 4)
                    r(18) = Math.Round(CDec(DetReader(5)) * CDec(DetReader(51)), 4)
                    r(9) = CStr(DetReader(50))
                    ' Every reloaded line is marked as an inventory item, since the detail query
                    ' inner-joins tblInv.
                    r(22) = mEnums.PL_InvItemType.Inventory
                    'Load vendor price in here - order for priuce is different here than when selected from inventory'
                    If DetReader.IsDBNull(53) = False Then
                        'Use price book price here'
                        r(10) = CDec(DetReader(7))
                        ' Column 64 holds a copy of the starting price beside column 10.
                        r(64) = CDec(DetReader(7))
                    Else
                        ' With no vendor price the currency decides: local documents use the
                        ' stored line price from column 7, foreign ones take column 23, which is a
                        ' literal 0 in the query.
                        If blnIsForeign = False Then
                            r(10) = CDec(DetReader(7))
                            r(64) = CDec(DetReader(7))
                        Else
                            r(10) = CDec(DetReader(23))
                            r(64) = CDec(DetReader(23))
                        End If
                    End If
                    'get net and gross line amounts here'
                    If blnIsForeign = False Then
                        ' Column 13 takes the tax amount and column 14 the line amount; columns
                        ' 11, 20 and 22 are literal zeros in the query, so only the local line
                        ' total carries a value.
                        r(13) = CDec(DetReader(11))
                        r(14) = CDec(DetReader(13))
                    Else
                        r(13) = CDec(DetReader(20))
                        r(14) = CDec(DetReader(22))
                    End If
                    ' Columns 23 to 40 receive the six inventory and twelve line fields, all blank
                    ' literals in the query.
                    r(23) = CStr(DetReader(24))
                    r(24) = CStr(DetReader(25))
                    r(25) = CStr(DetReader(26))
                    r(26) = CStr(DetReader(27))
                    r(27) = CStr(DetReader(28))
                    r(28) = CStr(DetReader(29))
                    r(29) = CStr(DetReader(30))
                    r(30) = CStr(DetReader(31))
                    r(31) = CStr(DetReader(32))
                    r(32) = CStr(DetReader(33))
                    r(33) = CStr(DetReader(34))
                    r(34) = CStr(DetReader(35))
                    r(35) = CStr(DetReader(36))
                    r(36) = CStr(DetReader(37))
                    r(37) = CStr(DetReader(38))
                    r(38) = CStr(DetReader(39))
                    r(39) = CStr(DetReader(40))
                    r(40) = CStr(DetReader(41))
                    'Store inv line cost here'
                    r(11) = CDec(DetReader(42))
                    ' Index 42 is decDiscountPer, the line discount percentage, stored in column
                    ' 11 and mirrored in column 65.
                    r(65) = CDec(DetReader(42))
                    r(42) = 0D
                    r(43) = False
                    r(44) = ""
                    r(45) = ""
                    ' Project number from the LEFT JOIN, blank when the line has no project.
                    r(46) = CStr(DetReader(52))
                    r(48) = False
                    r(50) = CStr(DetReader(48))
                    ' ISNULL makes this 0 when the part has no serial type, so CBool never
                    ' receives NULL.
                    r(57) = CBool(DetReader(54))
                    ' Each row gets a new Guid, so reloading the same document produces different
                    ' row identifiers.
                    r(58) = Guid.NewGuid
                    ' The process-job line number is read only when a process-job document ID is
                    ' present.
                    If Not IsDBNull(DetReader("ProcessJobDocID")) Then
                        r(67) = CStr(DetReader("ProcessJobDocID"))
                        If Not IsDBNull(DetReader("PJDocItemLineNo")) Then
                            r(68) = CInt(DetReader("PJDocItemLineNo"))
                        End If
                    End If
                    ' Runs once per loaded row, so it is left unchanged when no lines load.
                    nudDiscountVAT.Value = 0
                Loop
                DetReader.Close()
            End Using
            ' If any PJ from frmProcessJob, txtARRef equal to DocNumberPJ
            If blnFromProcessJob = True Then
                ' When launched from a process job, the AR reference shows that job's document
                ' instead of the reorder number.
                txtARRef.Text = DocNumberPJ
                'get customer number
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim comm As New SqlClient.SqlCommand("select CustomerCode from tblWSProcessDoc where ProcessDocID = @ProcessDocID", cn)
                comm.Parameters.AddWithValue("@ProcessDocID", DocNumberPJ)
                ' ExecuteScalar returns Nothing when no row matches; that passes IsDBNull but
                ' fails IsNullOrEmpty, so the header's customer description stays.
                Dim custno As Object = comm.ExecuteScalar()
                If IsDBNull(custno) = False AndAlso Not String.IsNullOrEmpty(CStr(custno)) Then
                    txtARCustNumber.Text = CStr(custno)
                End If
            End If
            'see if there are any images for each part and if there are show the img button'
            For X = 1 To flxPurchases.Rows.Count - 1
                'images would be named same as part number for each item'
                Dim comm As New SqlClient.SqlCommand("Select ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                ' The part number in column 1 is matched against tblInvImg.
                comm.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(X, 1)))
                Dim comText As Object = comm.ExecuteScalar()
                'set number of images on line in hidden col - this will be used to view images instead of hitting db again'
                Dim intImgCount As Integer = 0
                If Int32.TryParse(comText.ToString, intImgCount) Then
                    flxPurchases.Item(X, 49) = intImgCount
                    ' The button state is overwritten on every row, so it ends reflecting only the
                    ' last row; counts of 2 then 0 leave it disabled.
                    btnViewImages.Enabled = intImgCount > 0
                End If
            Next
            'create the serial number object and load if necessary'
            'Load serial numbers if the line is serialized'
            For X = 1 To flxPurchases.Rows.Count - 1
                ' Only rows whose column 48 is True are queried, and each gets its own collection.
                If CBool(flxPurchases.Item(X, 48)) Then
                    Dim comm As New SqlClient.SqlCommand _
                    ("SELECT tblOrderDocPDTSerial.*," _
                        & " ISNULL((SELECT DISTINCT TYP.strInvSerialType" _
                            & " FROM tblOrderDocPDTSerial SRL" _
                            & " INNER JOIN tblOrderDocPDT DTL" _
                            & " ON SRL.strOrdPDocID = DTL.strOrdPDocID AND SRL.intLineNo = DTL.intLineNo" _
                            & " INNER JOIN tblInv INV" _
                            & " ON DTL.strPartNumber = INV.strPartNumber" _
                            & " INNER JOIN tblInvSerialTypes TYP" _
                            & " ON INV.strInvSerialType = TYP.strInvSerialType" _
                            & " WHERE SRL.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID" _
                            & " AND SRL.intLineNo = tblOrderDocPDTSerial.intLineNo),'')" _
                    & " FROM tblOrderDocPDTSerial" _
                    & " WHERE tblOrderDocPDTSerial.strOrdPDocID = @SQDocNumber AND tblOrderDocPDTSerial.intLineNo = @SQLineNo" _
                    & " ORDER BY tblOrderDocPDTSerial.lngID", cn)
                    comm.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    ' The grid row index is used as the stored line number, so records match only
                    ' when grid rows follow the stored line order from 1.
                    comm.Parameters.AddWithValue("@SQLineNo", X)
                    oSerialNumbers = New clSerialNumbers
                    Using DetReader As SqlDataReader = comm.ExecuteReader
                        Do While DetReader.Read
                            Dim oSerial As New clSerialNumber
                            oSerial.LineNumber = X
                            oSerial.SerialNumber = DetReader(2)
                            oSerial.Location = flxPurchases.Item(X, 3)
                            oSerial.Quantity = DetReader(3)
                            oSerial.Unit = DetReader(4)
                            oSerial.ExpiryDateExists = DetReader(6)
                            ' The expiry date column is read only when the flag in column 6 is
                            ' True.
                            If CBool(DetReader(6)) = True Then
                                oSerial.ExpiryDate = DetReader(7)
                            End If
                            oSerial.SerialLotType = DetReader(8)
                            oSerial.InvSerialType = DetReader(9)
                            oSerialNumbers.Add(oSerial)
                        Loop
                        DetReader.Close()
                    End Using
                    ' Rows with no serial records keep their existing UserData.
                    If oSerialNumbers.Count > 0 Then
                        flxPurchases.Rows(X).UserData = oSerialNumbers
                    End If
                End If
            Next
            ' Cleared before the Adjust click and tax pass so the calculations that follow can
            ' run.
            blnDontCalcTotals = False
            ' PerformClick raises Click only on an enabled, visible button, so it is enabled
            ' first; blnPosted is set just before, so the handler runs with the document marked
            ' posted.
            btnAdjust.Enabled = True
            Me.blnPosted = True
            btnAdjust.PerformClick()
            ' Both adjusting flags are cleared after the click, overriding any value the Adjust
            ' handler set.
            blnAdjustingPO = False
            blnAdjustingRQ = False
            'Get tax codes here after form has been reset and values reloaded'

            'Only load tax codes here, if tac is setup for the specific application'
            If oTaxCodes.TaxNotSetup = False Then
                For X = 1 To flxPurchases.Rows.Count - 1
                    ' Every line starts from the form's current strTaxCode, not a code stored with
                    ' the reorder line.
                    flxPurchases(X, 12) = strTaxCode
                    Try
                        If cn.State <> 1 Then cn.Open()
                        Dim oPartExemptions As New clTaxExemptions
                        ' The tax names in tblInvEx are the part's exemptions, combined with the
                        ' vendor exemptions inside clTaxLine.
                        Dim oExComm As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        oExComm.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(X, 1)))
                        Using reader As SqlDataReader = oExComm.ExecuteReader
                            Do While reader.Read
                                oPartExemptions.Add(CStr(reader(0)))
                            Loop
                            reader.Close()
                        End Using
                        Dim oTaxLine As New clTaxLine(oTaxCodes, oVendorExemptions, oPartExemptions)
                        oTaxLine.InputTaxCode = flxPurchases(X, 12)
                        ' The line amount in column 14 is the base for the tax, and the tax object
                        ' is kept in column 15 for later edits.
                        oTaxLine.InputLineAmount = flxPurchases(X, 14)
                        flxPurchases.Item(X, 15) = oTaxLine
                        'ONLY RECALC IF A TAX AMOUNT HAS BEEN ENTERED BY THE USER'
                        '     OR ONLY CALC IF TAX CODE WAS CHANGED'
                        If oTaxLine.Count = 1 And CDec(flxPurchases(X, 13)) <> 0 Then
                            oTaxLine.DetailLine(0).EnterTaxAmount = flxPurchases(X, 13)
                            flxPurchases(X, 13) = oTaxLine.ReturnTotalTax
                        Else
                            flxPurchases(X, 13) = oTaxLine.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        ' A failure on one line is shown and the loop carries on with the next
                        ' line.
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            ' Closing after every line means the check at the top of the loop
                            ' reopens the connection on the next pass.
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                    'get embedded tax code here also'
                    FlxAfterEdit(12, X, False, False, False, False, False)
                    FlxAfterEdit(10, X, False, False, False, False, False)
                Next
                ' Totals are calculated once, after all lines are taxed.
                CalcTotals()
                flxPurchases.AllowEditing = True
                flxPurchases.AllowDelete = True
            End If
            ' Runs whether or not tax is set up.
            Call SetBudgetInfo(False, False, False, 0, False, True, False)
            txtNotes.Focus()
        Catch ex As Exception
            ' Reset first so totals are not left suppressed, then the form is cleared and revision
            ' details reloaded.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
        Finally
            Try
                ' Runs on both paths; errors while closing are ignored so Redraw is always
                ' restored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxPurchases.Redraw = True
        End Try
        ' Row heights are fitted after painting resumes; this and the vendor description also run
        ' after a failed load.
        flxPurchases.AutoSizeRows()
        GetVendorDescription()
    End Sub
End Class
End Namespace
