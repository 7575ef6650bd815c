' Loads one stored revision of a sales document into the read-only revision view of a WPF window.
' LoadDocument opens the shared connection cn and reads the tblInvoiceDocREV header row for the
' given number and module and the revision in revNumber, then copies its values into the header
' controls, choosing local or foreign amounts by bitIsForeign. When transType is contract billing,
' it also fills the contract controls from the header and the schedule controls from the
' revision's detail lines. It then adds the department name to the department code and loads the
' detail lines, with a computed cost column, into a DataTable whose quantities it rounds. For the
' other types it also attaches tax objects and margins to each line, and it binds the table to
' flxRevisionDetails. Errors are swallowed, the connection is closed, and customer settings are
' refreshed last.
Imports System.Windows.Interop
Imports DevExpress.Pdf

Imports NorreLio.Palladium.Common.Sales
Imports NorreLio.Palladium.Common.Print
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.reports
Imports DevExpress.XtraSpellChecker
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Fields
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Import.Html
Imports DevExpress.XtraRichEdit.Import
Imports DevExpress.XtraRichEdit.API
Imports System.Windows.Automation
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

#Region "Functions"
    ''' <summary>
    ''' Shows one stored revision. The document number and module come from the arguments, but the
    ''' revision comes from revNumber, the type from transType and the cost settings from
    ''' GPCalcInvLevel and GPCalcLPP, so those form fields must be set before the call. It returns
    ''' nothing and reports no failure. A load that stops early leaves the controls with what was
    ''' set so far, plus any earlier values that were not overwritten.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String, intModule As Integer) 'load the revision from tblInvoiceDOCREV
        ' BISM takes bitIsForeign. When it is True, the totals and discount come from the
        ' foreign-currency columns. A null leaves it False, so local amounts are shown.
        Dim BISM As Boolean
        ' Everything up to the last binding is in one Try. A null in a column read without a
        ' check, a failed cast or a SQL error therefore skips every later step at once, not just
        ' the current field.
        Try
            ' The connection is opened only when needed. The Finally below closes it whether
            ' loading succeeded or not.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' This is set before any query runs, so the number stays on screen even when nothing
            ' else loads.
            txtDocNumber.Text = DocNumber
            Dim cmdHDR As New SqlClient.SqlCommand
            Dim cmdValues As New SqlClient.SqlCommand
            ' Both commands share the one connection cn. Each reader is closed by its Using block
            ' before the next command runs, which matters because a SqlConnection without multiple
            ' active result sets allows only one open reader at a time.
            cmdHDR.Connection = cn
            cmdValues.Connection = cn
            ' The reader below is read by ordinal, so each index depends on this column order. For
            ' example, 19 is bitIsForeign, 45 is decDiscAmtF and 56 is strContractTo. Adding or
            ' removing a column moves every index after it.
            cmdHDR.CommandText = "SELECT strInvDocID,dteSystemDate,dteJournalDate,dteRequired,strUserName,strCustName,strSoldTo,strShipTo,strReference,decSubTotal,decVAT," _
                                & "decTotal,strNotes,bitPrinted,bitEmailed,bitCleared,strSalesName,strAddInfo,strCurrency,bitIsForeign," _
                                & "decSubTotalF,decVATF,decTotalF,decExchange,strTerm,intDept,strField1,strField2,strField3,strField4," _
                                & "strField5,strField6,strField7,strField8,strField9,strField10,strField11,strField12,strSubFormated," _
                                & "strVATFormatted,strTotFormatted,dteField13,dteField14,decDiscPerc,decDiscAmt,decDiscAmtF,strDiscFormatted," _
                                & "strOrdFQDocID,strStatusTypeCode,bitBookmark,strCNReasonCode,bitIsRepair,strDelMethodCode," _
                                & "decTotalWeight,decTotalVolWeight,intRevisionNumber, strContractTo,strContBillType, blnAllowAnnualIncrease, intContractPriceIncrease, dtpIncreaseStartDate, bitInactive" _
                                & " FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocNumber and intModule = @SQModule and intRevisionNumber = @SQRevisionNumber"
            ' AddWithValue infers each SQL type from the .NET value, so the string number is sent
            ' as nvarchar and the module as int.
            cmdHDR.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdValues.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdHDR.Parameters.AddWithValue("@SQModule", intModule)
            cmdValues.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            ' The revision number comes from the form's revNumber, not from an argument. Two
            ' revisions of the same document differ only in this parameter.
            cmdHDR.Parameters.AddWithValue("@SQRevisionNumber", revNumber)

            cmdValues.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)


            ' Using disposes the reader even when a later cast throws, which frees the connection
            ' for the next command.
            Using dr As SqlClient.SqlDataReader = cmdHDR.ExecuteReader
                ' The result of Read is not checked. If no revision matches, the first Item access
                ' throws, the outer Catch swallows it, and the form keeps only what was filled
                ' before that point.
                dr.Read()
                ' Contract billing puts the journal date into both the contract date and the
                ' document date and sets no required date.
                If transType = "Contract Billing" Then
                    ' Column 2 is dteJournalDate. It is assigned with no null test, so the load
                    ' goes past this point only when the column holds a date.
                    dtpCCDate.SelectedDate = dr.Item(2)
                    dtpDocDate.SelectedDate = dr.Item(2)
                Else
                    dtpDocDate.SelectedDate = dr.Item(2)
                    ' Outside contract billing, the required date comes from column 3,
                    ' dteRequired, with no null test, and the contract date picker is left as it
                    ' was.
                    dtpReqDate.SelectedDate = dr.Item(3)
                End If


                ' Column 5, strCustName, fills txtCustNumber with no null test. Contract billing
                ' writes the same column again further down.
                txtCustNumber.Text = dr.Item(5)
                ' BISM has to be settled here, before the totals block and the discount block read
                ' it.
                If Not IsDBNull(dr(19)) Then
                    BISM = dr(19)
                End If

                ' Columns 6 and 7 are strSoldTo and strShipTo. With a null there is no Else, so
                ' the box keeps whatever text it held before this load.
                If Not IsDBNull(dr(6)) Then
                    txtCustomerInfo.Text = dr.Item(6)
                End If

                If Not IsDBNull(dr(7)) Then
                    txtShipTo.Text = dr.Item(7)
                End If

                ' The same reference is written to both reference boxes, and both are cleared when
                ' it is empty.
                If Len(dr.Item(8)) > 0 Then
                    ' Column 8 is strReference. Both boxes always end up with the same text.
                    txtReference.Text = dr.Item(8)
                    txtReferrence.Text = dr.Item(8)
                Else
                    txtReference.Text = ""
                    txtReferrence.Text = ""
                End If


                ' Worked case: with bitIsForeign 1 and decTotalF 250.005, the total box shows
                ' 250.00, because Decimal rounding goes half to even. With bitIsForeign 0 or null,
                ' the local decTotal is shown instead.
                If Not BISM Then


                    ' The value is rounded to 2 places and then formatted with "N" in the current
                    ' culture. For example, 1234.567 becomes "1,234.57" under en-US.
                    txtSubTotal.Text = Math.Round(CDec(dr.Item(9)), 2).ToString("N")
                    ' Columns 9 to 11 are decSubTotal, decVAT and decTotal. CDec throws on a null,
                    ' so local documents need a value in each of them.
                    txtVAT.Text = Math.Round(CDec(dr.Item(10)), 2).ToString("N")
                    txtTotal.Text = Math.Round(CDec(dr.Item(11)), 2).ToString("N")
                Else
                    ' Columns 20 to 22 are the foreign amounts decSubTotalF, decVATF and
                    ' decTotalF. The exchange rate in column 23 is shown on its own and is not
                    ' applied to them here.
                    txtSubTotal.Text = Math.Round(CDec(dr.Item(20)), 2).ToString("N")
                    txtVAT.Text = Math.Round(CDec(dr.Item(21)), 2).ToString("N")
                    txtTotal.Text = Math.Round(CDec(dr.Item(22)), 2).ToString("N")
                End If

                ' Convert.ToString turns DBNull into an empty string, so a null note clears the
                ' box instead of throwing. The twelve free fields below work the same way.
                txtNotes.Text = Convert.ToString(dr.Item(12))


                ' dr.IsDBNull(16) is the reader's own null test and gives the same answer as the
                ' IsDBNull(dr(16)) form used elsewhere. Column 16 is strSalesName, and a null
                ' clears the box.
                If Not dr.IsDBNull(16) Then
                    txtSalesPerson.Text = dr.Item(16)
                Else
                    txtSalesPerson.Text = ""
                End If


                ' Column 17, strAddInfo, is assigned with no null test and copied into a second
                ' box on the next line, so the two boxes always match.
                txtAddInfo.Text = dr.Item(17)


                txtAddInfo1.Text = dr.Item(17)
                ' Column 23 is decExchange. The implicit conversion turns the Decimal into text in
                ' the current culture, without rounding. A null keeps the previous rate on screen.
                If Not IsDBNull(dr(23)) Then
                    txtExchange.Text = CDec(dr.Item(23))
                End If

                ' Column 24, strTerm, is assigned with no null test.
                txtTerms.Text = dr.Item(24)
                ' Column 25 is the intDept code. It is written here as bare text and gets the
                ' department name from the lookup that runs after the readers close.
                If Not dr.IsDBNull(25) Then
                    txtDepartment.Text = dr.Item(25)
                Else
                    txtDepartment.Text = ""
                End If


                ' Columns 26 to 37 are strField1 to strField12, in order. Columns 38 to 40, the
                ' preformatted total strings, are not read by this method.
                txtField1.Text = Convert.ToString(dr.Item(26))
                txtField2.Text = Convert.ToString(dr.Item(27))
                txtField3.Text = Convert.ToString(dr.Item(28))
                txtField4.Text = Convert.ToString(dr.Item(29))
                txtField5.Text = Convert.ToString(dr.Item(30))
                txtField6.Text = Convert.ToString(dr.Item(31))
                txtField7.Text = Convert.ToString(dr.Item(32))
                txtField8.Text = Convert.ToString(dr.Item(33))
                txtField9.Text = Convert.ToString(dr.Item(34))
                txtField10.Text = Convert.ToString(dr.Item(35))
                txtField11.Text = Convert.ToString(dr.Item(36))
                txtField12.Text = Convert.ToString(dr.Item(37))

                ' Columns 41 and 42 are dteField13 and dteField14. A null leaves the picker's
                ' current date in place.
                If Not dr.IsDBNull(41) Then
                    dtpField13.SelectedDate = dr.Item(41)

                End If
                If Not dr.IsDBNull(42) Then
                    Me.dtpField14.SelectedDate = dr.Item(42)

                End If
                ' A discount percent of 0 or less leaves the box untouched.
                If CDec(dr.Item(43)) > 0 Then txtDiscountPerc.Text = Math.Round(CDec(dr.Item(43)), 2)


                ' The discount uses the same foreign switch as the totals: column 44, decDiscAmt,
                ' for local documents and column 45, decDiscAmtF, for foreign ones.
                If Not BISM Then
                    ' The discount is formatted with InvariantCulture, so it always uses "." for
                    ' decimals and "," for grouping, whatever the user's culture. The totals above
                    ' do not.
                    txtDiscount.Text = Math.Round(CDec(dr.Item(44)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                Else
                    ' Example: 1234.5 becomes 1,234.50 here even when the user's culture uses a
                    ' comma for decimals, so the discount box and the total boxes can be formatted
                    ' differently.
                    txtDiscount.Text = Math.Round(CDec(dr.Item(45)), 2).ToString("N", System.Globalization.CultureInfo.InvariantCulture)
                End If


                ' Weights are shown only when processing documents are active and a total weight
                ' exists.
                If blnActivateProcessingDoc And Not IsDBNull(dr.Item(53)) Then
                    ' Columns 53 and 54 are decTotalWeight and decTotalVolWeight. Only column 53
                    ' is tested for null, so the volumetric weight must be present whenever the
                    ' total weight is. Rounding is half to even, so 12.345 shows as 12.34.
                    txtWeightCL.Text = Math.Round(CDec(dr.Item(53)), 2)
                    txtVolumetricCL.Text = Math.Round(CDec(dr.Item(54)), 2)
                End If

                ' Columns 48, 50 and 52 are strStatusTypeCode, strCNReasonCode and
                ' strDelMethodCode. Unlike sold-to and ship-to, each of these boxes is cleared
                ' when its column is null.
                If Not dr.IsDBNull(48) Then
                    txtStatusType.Text = dr.Item(48)
                Else
                    txtStatusType.Text = ""
                End If
                If Not dr.IsDBNull(50) Then
                    txtCNReason.Text = dr.Item(50)
                Else
                    txtCNReason.Text = ""
                End If
                If Not IsDBNull(dr(52)) Then
                    txtDelMethods.Text = dr.Item(52)
                Else
                    txtDelMethods.Text = ""
                End If
                'Contract billing

                If transType = "Contract Billing" Then
                    ' Column 57 is strContBillType. Items.Add runs on every load, so loading twice
                    ' puts the same type into the combo's list twice.
                    If Not IsDBNull(dr(57)) Then
                        ' The stored type is added as an item before it is selected, so the combo
                        ' can show it without a populated list.
                        cboContratType.Items.Add(dr(57))
                        cboContratType.SelectedItem = CStr(dr.Item(57))
                    End If
                    ' Column 58 is blnAllowAnnualIncrease. The detail loop below may overwrite
                    ' this check box and the next two controls.
                    If Not IsDBNull(dr(58)) Then
                        chkIncrease.IsChecked = dr.Item(58)
                    End If
                    ' Column 59 is intContractPriceIncrease. It is converted with CInt and then
                    ' shown as text.
                    If Not IsDBNull(dr(59)) Then
                        txtContractPrice.Text = CInt(dr(59))
                    End If
                    ' Column 60 is dtpIncreaseStartDate. CDate produces a Date, and the implicit
                    ' conversion to SelectedText formats it in the current culture.
                    If Not IsDBNull(dr(60)) Then
                        Me.dtpIncreaseStartDate.SelectedText = CDate(dr(60))
                    End If
                    ' Column 61, bitInactive, sets the inactive check box. A null leaves the box
                    ' as it was.
                    If Not IsDBNull(dr(61)) Then
                        chkBitInactive.IsChecked = dr.Item(61)
                    End If
                    ''General details
                    txtCustNumber.Text = dr.Item(5)
                    ' This replaces the sold-to and ship-to text set earlier with the contract
                    ' party, so it must stay after those assignments.
                    txtShipTo.Text = dr.Item(56)
                    ' Column 56, strContractTo, has no null test in this branch, so contract
                    ' revisions need it filled.
                    txtCustomerInfo.Text = dr.Item(56)
                    ' The second salesperson box takes column 16 only when it is set. Otherwise it
                    ' keeps its earlier text, unlike txtSalesPerson, which is cleared.
                    If Not IsDBNull(dr(16)) Then
                        txtSalesPerson2.Text = dr.Item(16)
                    End If
                    ' The contract panel has its own document number box, which is filled from the
                    ' argument.
                    txtDocNumber1.Text = DocNumber
                    ' The create date reuses column 2, the journal date already placed in the
                    ' document and contract date pickers above.
                    Me.dtpCreateDate.SelectedText = CDate(dr.Item(2))


                End If
                dr.Close()
            End Using

            ''Get contract details if any
            If transType = "Contract Billing" Then
                ' Detail rows for this revision are found through the lngEntID of the header row
                ' that matches the document, revision and module.
                Dim CBD As New SqlClient.SqlCommand("select strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease,dtpIncreaseStartDate,dtpSetUpDate,dtpActivationDate,dtpTerminationDate,dtpExpirationDate,dtpBillingSchduleStart,strBillingFrequncy,dtpLastBillDate,dtpNextBillDate,dtpNextInvoiceDate from tblInvoiceDocREVDT WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber and uidTransactionFieldID != '00000000-0000-0000-0000-000000000000' and lngEntID = (Select lngEntID from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber and intModule = @SQModule) ORDER BY tblInvoiceDocREVDT.intLineNo", cn)
                ' The detail queries take the number from the form's docnum, not from the
                ' DocNumber argument. Both must name the same document for the header and the
                ' lines to agree.
                CBD.Parameters.AddWithValue("@SQDocNumber", docnum)
                CBD.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
                CBD.Parameters.AddWithValue("@SQModule", intModule)
                ' Columns are read by name here, so their order in the SELECT does not matter,
                ' unlike in the header reader.
                Using dr As SqlClient.SqlDataReader = CBD.ExecuteReader
                    ' The controls are overwritten for every detail row in intLineNo order, so the
                    ' last line's schedule values are the ones shown.
                    Do While dr.Read
                        ' dtpSetUpDate, strBillingFrequncy, dtpBillingSchduleStart and
                        ' dtpNextBillDate are read with no null test. A null in any of them throws
                        ' and ends the load before the department lookup and the line grid.
                        Me.dtpSetUpDate.SelectedText = CDate(dr("dtpSetUpDate"))
                        Me.cboFrequency.Text = dr("strBillingFrequncy")
                        Me.dtpBillingSheduleDate.SelectedText = CDate(dr("dtpBillingSchduleStart"))
                        ' A null last bill date leaves the end date picker as it was.
                        If Not IsDBNull(dr("dtpLastBillDate")) Then
                            dtpBillingEndDate.SelectedText = CDate(dr("dtpLastBillDate"))
                        End If

                        dtpNextBillingDate.SelectedText = CDate(dr("dtpNextBillDate"))
                        ' These values replace the increase settings already filled from the
                        ' header row whenever at least one detail row exists.
                        dtpIncreaseStartDate.SelectedText = CDate(dr("dtpIncreaseStartDate"))
                        ' The value is turned into text implicitly here, with no CInt as in the
                        ' header path.
                        txtContractPrice.Text = dr("intContractPriceIncrease")
                        If Not IsDBNull(dr("blnAllowAnnualIncrease")) Then
                            chkIncrease.IsChecked = dr("blnAllowAnnualIncrease")
                        End If

                    Loop
                End Using
            End If


            ' txtDepartment holds the intDept code here. A code matching the first column becomes
            ' that code, a space and the second column, so 3 becomes "3 " plus the name. With no
            ' match the bare code stays. The first match ends the scan.
            Dim cmdDept As New SqlClient.SqlCommand("select * from tblDepartments", cn)
            ' The whole department table is read row by row in the order the server returns it. If
            ' a code appears twice, the first row returned wins.
            Using dr As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                Do While dr.Read
                    ' The match compares the two values as exact strings, so the code in column 0
                    ' must be written exactly as the intDept value was.
                    If txtDepartment.Text = CStr(dr(0)) Then
                        txtDepartment.Text = dr(0).ToString & " " & dr(1).ToString
                        Exit Do
                    End If
                Loop
            End Using

            ' The Columns.Add order fixes these columns at ordinals 0 to 15. Load matches reader
            ' columns to them by name and appends the other columns after them. The code below
            ' reads (5) price, (11) intType, (13) GPCalc and (15) decLastPPUnit by position, so
            ' inserting or reordering a column here shifts those reads.
            Dim dtValues As New DataTable
            dtValues.Columns.Add("strPartNumber", GetType(String))
            dtValues.Columns.Add("strLocation", GetType(String))
            dtValues.Columns.Add("strPartDesc", GetType(String))
            dtValues.Columns.Add("decQty", GetType(Decimal))
            dtValues.Columns.Add("strUnit", GetType(String))
            dtValues.Columns.Add("decPriceEaInc", GetType(Decimal))
            dtValues.Columns.Add("decLineDiscPerc", GetType(Decimal))
            ' margin is not selected by either query, so it starts as DBNull.
            ' GetLineMarginPercentage fills it per row, for non-contract types only.
            dtValues.Columns.Add("margin", GetType(Decimal))
            dtValues.Columns.Add("strTaxCode", GetType(String))
            dtValues.Columns.Add("decLineTaxAmt", GetType(Decimal))
            dtValues.Columns.Add("decLineTotInc", GetType(Decimal))
            dtValues.Columns.Add("intType", GetType(Integer))
            ' imgTaxObj receives the stored tax blob. The TaxObject column next to it holds the
            ' deserialized clTaxLine.
            dtValues.Columns.Add("imgTaxObj", GetType(Byte()))
            ' GPCalc receives the unit cost computed by the CASE expression in the line query.
            dtValues.Columns.Add("GPCalc", GetType(Decimal))
            dtValues.Columns.Add("TaxObject", GetType(clTaxLine))
            ' No query column is named decLastPPUnit. The project number comes back as
            ' decLastPPUnit_Bit and is appended as a separate column, so this column stays DBNull
            ' until the cost loop fills it.
            dtValues.Columns.Add("decLastPPUnit", GetType(Decimal))


            Dim cmd As SqlClient.SqlCommand
            ' For contract billing the query aliases decPriceEaExc to decPriceEaInc and
            ' decLineTotExc to decLineTotInc, so the grid's price and line total columns hold
            ' ex-tax amounts. The inc-tax line total comes back as decLineTotInc1.
            If transType = "Contract Billing" Then
                ' GPCalc rule: intType 4 takes decStandardCost. Otherwise @SQGPCalcLPP 0 takes
                ' decLastPPUnit and 1 takes decStandardCost. Mode 2 takes the larger of
                ' decLastPPUnit and the average cost, and mode 3 takes the average unless it is 0.
                ' The average is tblInvExt decValue/decOnHand for the line's location when
                ' @SQGPCalcInvLevel is 0, or tblInv decSumValue/decSumOnHand when it is 1, and
                ' zero on-hand gives 0. Other setting values take decLastPPUnit. Example: last 15
                ' and average 12 give 15 in mode 2 and 12 in mode 3.
                cmd = New SqlClient.SqlCommand("SELECT tblInvoiceDocREVDT.strInvDocID,tblInvoiceDocREVDT.intLineNo,tblInvoiceDocREVDT.strPartNumber," _
                                                             & "tblInvoiceDocREVDT.strLocation,tblInvoiceDocREVDT.strPartDesc,tblInvoiceDocREVDT.decQty,tblInvoiceDocREVDT.decQtyRemaining," _
                                                             & "tblInvoiceDocREVDT.strUnit,tblInvoiceDocREVDT.intType,tblInvoiceDocREVDT.decPriceEaExc as decPriceEaInc,tblInvoiceDocREVDT.decLineTotExc as decLineTotInc,tblInvoiceDocREVDT.decLineTaxAmt," _
                                                             & "tblInvoiceDocREVDT.decPriceEaInc,tblInvoiceDocREVDT.decLineTotInc as decLineTotInc1,tblInvoiceDocREVDT.strTaxCode,tblInvoiceDocREVDT.imgTaxObj," _
                                                             & "tblInvoiceDocREVDT.strCurrency,tblInvoiceDocREVDT.bitIsForeign,tblInvoiceDocREVDT.decPriceEaExcF,tblInvoiceDocREVDT.decLineTotExcF,tblInvoiceDocREVDT.decLineTaxAmtF,tblInvoiceDocREVDT.decEaIncTaxF,tblInvoiceDocREVDT.decTotIncTaxF," _
                                                             & "tblInvoiceDocREVDT.strInvField1,tblInvoiceDocREVDT.strInvField2,tblInvoiceDocREVDT.strInvField3,tblInvoiceDocREVDT.strInvField4,tblInvoiceDocREVDT.strInvField5,tblInvoiceDocREVDT.strInvField6,tblInvoiceDocREVDT.strLineField1,tblInvoiceDocREVDT.strLineField2,tblInvoiceDocREVDT.strLineField3,tblInvoiceDocREVDT.strLineField4,tblInvoiceDocREVDT.strLineField5,tblInvoiceDocREVDT.strLineField6,tblInvoiceDocREVDT.strLineField7,tblInvoiceDocREVDT.strLineField8,tblInvoiceDocREVDT.strLineField9,tblInvoiceDocREVDT.strLineField10,tblInvoiceDocREVDT.strLineField11,tblInvoiceDocREVDT.strLineField12," _
                                                             & "tblInvoiceDocREVDT.decLineDiscPerc ,tblInvoiceDocREVDT.decLineDiscAmt,tblInvoiceDocREVDT.decLineDiscAmtF,tblInvoiceDocREVDT.bitDiscountTax,tblInvoiceDocREVDT.decStockQty,tblInvoiceDocREVDT.strStockUnit,tblInvoiceDocREVDT.decStockQtyRemain,tblInvoiceDocREVDT.strSalesName,tblInvoiceDocREVDT.strPartExtendedDesc,tblInvoiceDocREVDT.decBuyoutCost," _
                                                             & "tblInvoiceDocREVDT.decItemWeight,tblInvoiceDocREVDT.decVolumetricWeight,tblInvoiceDocREVDT.bitContainerItem,tblInvoiceDocREVDT.uidTransactionFieldID," _
                                                             & "ISNULL(tblOrderDocDTPrj.strProjNumber, '') AS decLastPPUnit_Bit,tblInv.bitInvSerialType," _
                                                           & "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost " _
                                                           & "ELSE CASE @SQGPCalcLPP " _
                                                           & "WHEN 0 THEN tblInv.decLastPPUnit " _
                                                           & "WHEN 1 THEN tblInv.decStandardCost " _
                                                           & "WHEN 2 THEN CASE @SQGPCalcInvLevel " _
                                                           & "WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > " _
                                                           & "ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 " _
                                                           & "THEN 0 ELSE EXT.decValue / EXT.decOnHand END " _
                                                           & "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                                           & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) THEN tblInv.decLastPPUnit ELSE CASE " _
                                                             & " WHEN tblInv.decLastPPUnit < ISNULL(( SELECT CASE EXT.decOnHand " _
                                                           & "WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END " _
                                                           & "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                                           & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) " _
                                                           & "THEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue" _
                                                           & " / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber" _
                                                           & " AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) ELSE CASE " _
                                                           & " WHEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue" _
                                                           & " / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) = 0 " _
                                                           & "THEN tblInv.decLastPPUnit ELSE ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 " _
                                                           & "ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber" _
                                                           & " = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) " _
                                                           & "END END END WHEN 1 THEN CASE  WHEN tblInv.decLastPPUnit > ISNULL(( CASE tblInv.decSumOnHand WHEN 0 " _
                                                           & "THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0)  THEN tblInv.decLastPPUnit ELSE CASE  WHEN " _
                                                           & "tblInv.decLastPPUnit < ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 " _
                                                           & "ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0) THEN ISNULL(( CASE tblInv.decSumOnHand " _
                                                           & "WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0) " _
                                                           & "ELSE CASE  WHEN CASE tblInv.decSumOnHand WHEN 0THEN 0 ELSE tblInv.decSumValue / " _
                                                           & "tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL(( CASE " _
                                                           & "tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END )" _
                                                           & ", 0) END  END END ELSE tblInv.decLastPPUnit END " _
                                                           & "WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN " _
                                                           & "CASE  WHEN ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 " _
                                                           & "ELSE EXT.decValue / EXT.decOnHand END  FROM tblInvExt EXT WHERE EXT.strPartNumber " _
                                                           & "= tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) = 0 " _
                                                           & "THEN tblInv.decLastPPUnit ELSE ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 " _
                                                           & "ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = " _
                                                           & "tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) " _
                                                           & "END WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue " _
                                                           & "/ tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand" _
                                                           & " WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0)END ELSE" _
                                                           & " tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END" & vbTab & "END AS GPCalc,tblInv.strDimProCode,tblInv.strUnitOfMeasure FROM tblInvoiceDocREVDT INNER JOIN tblInv" _
                                   & " ON tblInvoiceDocREVDT.strPartNumber = tblInv.strPartNumber " _
                                   & "LEFT JOIN tblOrderDocDTPrj ON tblInvoiceDocREVDT.strInvDocID = tblOrderDocDTPrj.strOrdDocID AND tblInvoiceDocREVDT.intLineNo = tblOrderDocDTPrj.intLineNo WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber and uidTransactionFieldID != '00000000-0000-0000-0000-000000000000' and lngEntID = (Select lngEntID from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber and intModule = @SQModule) ORDER BY tblInvoiceDocREVDT.intLineNo", cn)
            Else
                ' This query uses the same column list and cost rules as the contract-billing
                ' query, except that price and line total keep their own ex-tax and inc-tax names.
                cmd = New SqlClient.SqlCommand("SELECT tblInvoiceDocREVDT.strInvDocID,tblInvoiceDocREVDT.intLineNo,tblInvoiceDocREVDT.strPartNumber," _
                                                                & "tblInvoiceDocREVDT.strLocation,tblInvoiceDocREVDT.strPartDesc,tblInvoiceDocREVDT.decQty,tblInvoiceDocREVDT.decQtyRemaining," _
                                                                & "tblInvoiceDocREVDT.strUnit,tblInvoiceDocREVDT.intType,tblInvoiceDocREVDT.decPriceEaExc,tblInvoiceDocREVDT.decLineTotExc,tblInvoiceDocREVDT.decLineTaxAmt," _
                                                                & "tblInvoiceDocREVDT.decPriceEaInc,tblInvoiceDocREVDT.decLineTotInc,tblInvoiceDocREVDT.strTaxCode,tblInvoiceDocREVDT.imgTaxObj," _
                                                                & "tblInvoiceDocREVDT.strCurrency,tblInvoiceDocREVDT.bitIsForeign,tblInvoiceDocREVDT.decPriceEaExcF,tblInvoiceDocREVDT.decLineTotExcF,tblInvoiceDocREVDT.decLineTaxAmtF,tblInvoiceDocREVDT.decEaIncTaxF,tblInvoiceDocREVDT.decTotIncTaxF," _
                                                                & "tblInvoiceDocREVDT.strInvField1,tblInvoiceDocREVDT.strInvField2,tblInvoiceDocREVDT.strInvField3,tblInvoiceDocREVDT.strInvField4,tblInvoiceDocREVDT.strInvField5,tblInvoiceDocREVDT.strInvField6,tblInvoiceDocREVDT.strLineField1,tblInvoiceDocREVDT.strLineField2,tblInvoiceDocREVDT.strLineField3,tblInvoiceDocREVDT.strLineField4,tblInvoiceDocREVDT.strLineField5,tblInvoiceDocREVDT.strLineField6,tblInvoiceDocREVDT.strLineField7,tblInvoiceDocREVDT.strLineField8,tblInvoiceDocREVDT.strLineField9,tblInvoiceDocREVDT.strLineField10,tblInvoiceDocREVDT.strLineField11,tblInvoiceDocREVDT.strLineField12," _
                                                                & "tblInvoiceDocREVDT.decLineDiscPerc,tblInvoiceDocREVDT.decLineDiscAmt,tblInvoiceDocREVDT.decLineDiscAmtF,tblInvoiceDocREVDT.bitDiscountTax,tblInvoiceDocREVDT.decStockQty,tblInvoiceDocREVDT.strStockUnit,tblInvoiceDocREVDT.decStockQtyRemain,tblInvoiceDocREVDT.strSalesName,tblInvoiceDocREVDT.strPartExtendedDesc,tblInvoiceDocREVDT.decBuyoutCost," _
                                                                & "tblInvoiceDocREVDT.decItemWeight,tblInvoiceDocREVDT.decVolumetricWeight,tblInvoiceDocREVDT.bitContainerItem,tblInvoiceDocREVDT.uidTransactionFieldID," _
                                                                & "ISNULL(tblOrderDocDTPrj.strProjNumber, '') as decLastPPUnit_Bit ,tblInv.bitInvSerialType," _
                                                               & "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE CASE @SQGPCalcLPP " _
                                                               & "WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost WHEN 2 THEN CASE @SQGPCalcInvLevel " _
                                                               & "WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL(( SELECT CASE " _
                                                               & "EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT" _
                                                               & " WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) THEN tblInv.decLastPPUnit ELSE CASE " _
                                                               & " WHEN tblInv.decLastPPUnit < ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 " _
                                                               & "ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " _
                                                               & "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) THEN ISNULL(( SELECT " _
                                                               & "CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM " _
                                                               & "tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND " _
                                                               & "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) ELSE CASE  WHEN ISNULL(( " _
                                                               & "SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END" _
                                                               & " FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND " _
                                                               & "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL(( SELECT " _
                                                               & "CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM" _
                                                               & " tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND " _
                                                               & "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) END END END WHEN 1 THEN CASE  " _
                                                               & "WHEN tblInv.decLastPPUnit > ISNULL(( CASE tblInv.decSumOnHand WHEN 0 " _
                                                               & "THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0)  THEN tblInv.decLastPPUnit ELSE " _
                                                               & "CASE  WHEN tblInv.decLastPPUnit < ISNULL(( CASE tblInv.decSumOnHand WHEN 0 T" _
                                                               & "HEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0) THEN " _
                                                               & "ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue" _
                                                               & " / tblInv.decSumOnHand END ), 0) ELSE CASE  WHEN CASE tblInv.decSumOnHand " _
                                                               & "WHEN 0THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit" _
                                                               & " ELSE ISNULL(( CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue" _
                                                               & " / tblInv.decSumOnHand END ), 0) END  END END ELSE tblInv.decLastPPUnit END " _
                                                               & "WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE  WHEN ISNULL(( " _
                                                               & "SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END  " _
                                                               & "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND " _
                                                               & "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) = 0 THEN tblInv.decLastPPUnit " _
                                                               & "ELSE ISNULL(( SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END " _
                                                               & "FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND " _
                                                               & "EXT.strLocName = tblInvoiceDocREVDT.strLocation ), 0) END WHEN 1 THEN CASE WHEN " _
                                                               & "CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END =" _
                                                               & " 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 " _
                                                               & "ELSE tblInv.decSumValue / tblInv.decSumOnHand END ), 0)END ELSE tblInv.decLastPPUnit END " _
                                                               & "ELSE tblInv.decLastPPUnit END" & vbTab & "END AS GPCalc,tblInv.strDimProCode,tblInv.strUnitOfMeasure FROM tblInvoiceDocREVDT INNER JOIN tblInv ON tblInvoiceDocREVDT.strPartNumber = " _
                                                               & "tblInv.strPartNumber LEFT JOIN tblOrderDocDTPrj ON tblInvoiceDocREVDT.strInvDocID = tblOrderDocDTPrj.strOrdDocID AND tblInvoiceDocREVDT.intLineNo = tblOrderDocDTPrj.intLineNo WHERE tblInvoiceDocREVDT.strInvDocID = @SQDocNumber and uidTransactionFieldID != '00000000-0000-0000-0000-000000000000' and lngEntID = (Select lngEntID from tblInvoiceDocREV where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevisionNumber and intModule = @SQModule) ORDER BY tblInvoiceDocREVDT.intLineNo", cn)


            End If

            ' The line query uses all five parameters. The number, revision and module select the
            ' header's lngEntID, and the two GPCalc settings select the cost rule.
            cmd.Parameters.AddWithValue("@SQDocNumber", docnum)
            cmd.Parameters.AddWithValue("@SQRevisionNumber", revNumber)
            cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            cmd.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            cmd.Parameters.AddWithValue("@SQModule", intModule)
            ' Only lines whose part number exists in tblInv come back, because of the INNER JOIN.
            ' The project number from the LEFT JOIN is an empty string for lines that have none.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Load fills the predefined columns by name and leaves margin, TaxObject and
                ' decLastPPUnit as DBNull, because no reader column carries those names.
                dtValues.Load(dr)
                dr.Close()

            End Using

            ' i first holds a count of decimal places and is then reused as a row index in the
            ' cost loop.
            Dim i As Integer
            Dim u As Integer

            ' Each quantity is rounded to the number of decimals that SetDecimal returns for the
            ' part. Math.Round on a Decimal rounds half to even, so 2.345 to 2 places gives 2.34.
            ' A quantity of 0 converts to False and is left as it is.
            For u = 0 To dtValues.Rows.Count - 1
                i = SetDecimal(dtValues.Rows(u).Item("strPartNumber"))
                ' Example: if SetDecimal returns 3, a quantity of 1.23456 is stored back as 1.235.
                If dtValues.Rows(u).Item("decQty") Then dtValues.Rows(u).Item("decQty") = Math.Round(dtValues.Rows(u).Item("decQty"), i)
            Next u

            ' Revision is for date types other than contract billing
            If transType <> "Contract Billing" Then
                ' The cost column (15) is set per row. Container items take their own price (5)
                ' and all other items take the GPCalc cost (13). It must be filled before the
                ' margin loop below reads the table.
                For i = 0 To dtValues.Rows.Count - 1
                    ' Column 11 is intType, compared here with the ContainerItem enum value.
                    If dtValues.Rows(i)(11) = NorreLio.Palladium.Common.Settings.mEnums.PL_InvItemType.ContainerItem Then
                        ' Example: a container line priced at 25.00 gets 25.00 as its cost in
                        ' column 15, while any other line copies its GPCalc value.
                        dtValues.Rows(i)(15) = dtValues.Rows(i)(5)
                    Else
                        dtValues.Rows(i)(15) = dtValues.Rows(i)(13)
                    End If
                Next
                Dim iRow As Integer = 0
                Dim DTFromGrid As DataTable
                ' The table is bound before the tax and margin pass and bound again once that pass
                ' is done.
                flxRevisionDetails.ItemsSource = dtValues
                ' ItemsSource returns the table that was just assigned, so DTFromGrid and dtValues
                ' are the same instance. Edits through either one affect both.
                DTFromGrid = flxRevisionDetails.ItemsSource
                ' Each row is handled on its own. An exception from the margin call, which is
                ' outside the inner Try, ends the whole load through the outer Catch.
                For i = 0 To DTFromGrid.Rows.Count - 1
                    iRow = 1
                    Try
                        ' A tax blob that fails to deserialize is skipped. Its TaxObject stays
                        ' DBNull and the row still gets a margin.
                        DTFromGrid.Rows(i).Item("TaxObject") = TaxObjectDeserialize(DTFromGrid.Rows(i).Item("imgTaxObj"))
                    Catch ex As Runtime.Serialization.SerializationException

                    Catch ex As Exception

                    End Try
                    ' The margin is computed from the row index and the whole table, after this
                    ' row's TaxObject and cost have been set.
                    DTFromGrid.Rows(i).Item("margin") = GetLineMarginPercentage(i, DTFromGrid)
                    iRow += 1
                Next i

                ' Setting a different value first turns the next assignment into a real property
                ' change, so the grid rebinds to the updated rows.
                flxRevisionDetails.ItemsSource = ""
                flxRevisionDetails.ItemsSource = DTFromGrid
                ' The totals are taken only after every row has its margin.
                CalcMarginTotals(DTFromGrid)
            End If
            ' For contract billing this is the only binding, so those lines get no TaxObject,
            ' margin or margin totals.
            flxRevisionDetails.ItemsSource = dtValues
        Catch ex As Exception
        Finally
            ' Errors while closing are ignored so that they cannot replace the outcome of the
            ' load.
            Try
                ' The connection is closed, not disposed, so the shared cn can be opened again by
                ' the next call, which reopens it at its start.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs after the connection is closed, and it still runs when loading failed partway.
        RetrieveCustomerSettings(True)

    End Sub
#End Region
End Class
End Namespace
