' Loads a saved sales quote into the form and marks a quote as removed. LoadDocument reads one
' header row from tblOrderDocQ into the form controls, then reads the detail lines into the
' flxSales grid. Discount-tax lines go to nudDiscountVAT and delivery-cost lines go to
' dtDeliveryCosts instead of the grid. It then attaches the BOM, image counts and currency-change
' flags, and locks the form. Both methods open the shared connection cn on demand and close it in
' a Finally block. The flags blnLoading and blnSPIgnore are raised only while controls are being
' filled.
Imports NorreLio.Palladium.Common.Tax
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

#Region " Functions / Subroutines "

    Friend Sub LoadDocument(DocNumber As String)
        'Loads up the passed document
        Dim blnTaxObjectDeserializeError As Boolean = False
        ' Read from bitIsForeign. It decides whether each amount comes from the base column or
        ' from its "F" twin (decSubTotal or decSubTotalF, decPriceEaInc or decEaIncTaxF, and so
        ' on).
        Dim blnIsForeign As Boolean

500:
        Dim blnCleared As Boolean = False 'used to check what PO bill locations are disabled

        ' Raised before the Try and always lowered in the outer Finally, even when the load fails.
        blnLoading = True 'Stops the various worthless propertychanges firing

        Try

            ' Opened here and closed in the outer Finally. Later steps may close and reopen it in
            ' between.
            If cn.State <> ConnectionState.Open Then cn.Open() 'Open the db

            ResetDateCombo()

            blnDontCalcTotals = True
            blnPosted = True

            ' A count of 1 keeps only row 0, the fixed header row. Data rows start at 1, which is
            ' why every later loop begins at 1.
            flxSales.Rows.Count = 1 'Clear the grid

            Dim sqlMaster As New SqlClient.SqlCommand("SELECT * FROM tblOrderDocQ WHERE strOrdDocID = @SQDocNumber", cn)
            ' The LEFT JOINs keep a line even when it has no project or inventory record; ISNULL
            ' then turns those columns into ''. ORDER BY intLineNo makes the grid rows follow the
            ' saved line order.
            Dim sqlDetail As New SqlClient.SqlCommand("SELECT tblOrderDocQDT.*, ISNULL(tblOrderDocQDTPrj.strProjNumber,'') AS strProjNumber, ISNULL(tblInv.strUnitOfMeasure,'') AS strUnitOfMeasure FROM tblOrderDocQDT LEFT JOIN tblOrderDocQDTPrj ON tblOrderDocQDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblOrderDocQDT.intLineNo = tblOrderDocQDTPrj.intLineNo LEFT JOIN tblInv ON tblOrderDocQDT.strPartNumber = tblInv.strPartNumber WHERE tblOrderDocQDT.strOrdDocID = @SQDocNumber ORDER BY tblOrderDocQDT.intLineNo", cn)

            'Populate the header
            sqlMaster.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqlDetail.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            Dim i As Integer
            Using drMaster As SqlClient.SqlDataReader = sqlMaster.ExecuteReader
                ' The result of Read is not checked. If no header row exists, the first column
                ' access throws, and the outer Catch shows the error and clears the form.
                drMaster.Read()
                'need to set the Foreign Boolean in case of US dollars.
                blnIsForeign = CBool(drMaster("bitIsForeign"))
                'Set the form fields equal to what is saved with the record.
                txtDocNumber.Text = drMaster("strOrdDocID")
                strTempGuid = drMaster("strOrdDocID")
                dtpDocDate.Value = drMaster("dteJournalDate")
                dtpReqDate.Value = drMaster("dteRequired")
                txtCustomerInfo.Text = drMaster("strSoldTo")
                txtShipTo.Text = drMaster("strShipTo")
                txtReference.Text = drMaster("strReference")
                If Not blnIsForeign Then
                    nudSubTotal.Value = drMaster("decSubTotal") 'from Record
                    nudVAT.Value = drMaster("decVAT")
                    nudTotal.Value = drMaster("decTotal")
                Else 'check if the Boolean value is for a foreign customer
                    nudSubTotal.Value = drMaster("decSubTotalF") 'from Record
                    nudVAT.Value = drMaster("decVATF")
                    nudTotal.Value = drMaster("decTotalF")
                End If
                txtNotes.Text = drMaster("strNotes")
                blnCleared = CBool(drMaster("bitCleared"))

                If Not IsDBNull(drMaster("strSalesName")) Then
                    ' FindString matches on a prefix and returns -1 when nothing matches, which
                    ' leaves no salesperson selected.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(drMaster("strSalesName"))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If
                txtAddInfo.Text = drMaster("strAddInfo")
                ' The index is looked up in cboCurrencyCodes but applied to cboCurrency, so the
                ' two lists must hold their items in the same order.
                cboCurrency.SelectedIndex = cboCurrencyCodes.FindStringExact(drMaster("strCurrency"))
                nudExchange.Value = drMaster("decExchange")
                cboTerms.SelectedIndex = cboTerms.FindStringExact(drMaster("strTerm"))
                If Not IsDBNull(drMaster("intDept")) Then
                    'Loop through the departments
                    For i = 1 To cboDepartment.Items.Count - 1
                        ' Each department item's text up to the first space must parse as an
                        ' integer, otherwise CInt throws and the whole load fails. Item 0 is
                        ' skipped, and if several items match, the last one wins.
                        If CInt(Split(CStr(cboDepartment.Items(i)), " ")(0)) = CInt(drMaster("intDept")) Then
                            cboDepartment.SelectedIndex = i
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If
                cboField1.SelectedIndex = cboField1.FindStringExact(drMaster("strField1"))
                cboField2.SelectedIndex = cboField2.FindStringExact(drMaster("strField2"))
                cboField3.SelectedIndex = cboField3.FindStringExact(drMaster("strField3"))
                cboField4.SelectedIndex = cboField4.FindStringExact(drMaster("strField4"))
                cboField5.SelectedIndex = cboField5.FindStringExact(drMaster("strField5"))
                cboField6.SelectedIndex = cboField6.FindStringExact(drMaster("strField6"))
                cboField7.SelectedIndex = cboField7.FindStringExact(drMaster("strField7"))
                cboField8.SelectedIndex = cboField8.FindStringExact(drMaster("strField8"))
                cboField9.SelectedIndex = cboField9.FindStringExact(drMaster("strField9"))
                cboField10.SelectedIndex = cboField10.FindStringExact(drMaster("strField10"))
                cboField11.SelectedIndex = cboField11.FindStringExact(drMaster("strField11"))
                cboField12.SelectedIndex = cboField12.FindStringExact(drMaster("strField12"))
                nudTotalCost.Value = drMaster("decTotalCost")
                nudTotalMarkup.Value = drMaster("decTotalMarkup")
                ' When strCustName is null the text box keeps whatever it held before. Its length
                ' later decides which rows get the currency check.
                If Not IsDBNull(drMaster("strCustName")) Then txtCustNumber.Text = drMaster("strCustName")

                nudDiscountPerc.Value = drMaster("decDiscPerc")
                If Not blnIsForeign Then
                    nudDiscount.Value = drMaster("decDiscAmt")
                Else
                    nudDiscount.Value = drMaster("decDiscAmtF")
                End If
                ' SelectedValue needs the combo to be data-bound with status codes as values. A
                ' null code clears the selection instead.
                If Not IsDBNull(drMaster("strStatusTypeCode")) Then cboStatusType.SelectedValue = CStr(drMaster("strStatusTypeCode")) Else cboStatusType.SelectedIndex = -1

                ' The approval controls appear only when the quote is neither declined nor
                ' approved and the current user may approve. Every other case, including a
                ' declined quote or a user without the right, sets blnQuoteApproved to True.
                If CBool(drMaster("bitDeclined")) = False And CBool(drMaster("bitApproved")) = False And PL_oCurrentUser.ARFHQCanApprove = True Then
                    btnApprove.Visible = True
                    btnDecline.Visible = True
                    mnuApproval.Visible = True
                    blnQuoteApproved = False
                Else
                    btnApprove.Visible = False
                    btnDecline.Visible = False
                    mnuApproval.Visible = False
                    blnQuoteApproved = True
                End If

                ' The weight totals are read only when processing documents are active; otherwise
                ' the two controls keep their current values.
                If blnActivateProcessingDoc Then
                    nudWeightCL.Value = drMaster("decTotalWeight")
                    nudVolumetricCL.Value = drMaster("decTotalVolWeight")
                End If
                If Not blnIsForeign Then
                    nudDeliveryCost.Value = drMaster("decDeliveryCost")
                Else
                    nudDeliveryCost.Value = drMaster("decDeliveryCostF")
                End If

                ' A hidden delivery-method combo is left untouched, so strDelMethodCode is not
                ' even read.
                If cboDelMethods.Visible = True Then
                    If Not IsDBNull(drMaster("strDelMethodCode")) Then
                        cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(drMaster("strDelMethodCode"))
                    Else
                        cboDelMethods.SelectedIndex = -1
                    End If
                End If

                'Close the reader
                drMaster.Close()
            End Using

            'Now populate the detail
            flxSales.Redraw = False
            Using drDetail As SqlClient.SqlDataReader = sqlDetail.ExecuteReader

                While drDetail.Read

                    ' The row is added before the line type is known. The two special line types
                    ' below remove it again, taking off the last row, which is this one.
                    Dim newRow As Row = flxSales.Rows.Add
                    ' A discount-tax line carries the tax on the header discount. It only feeds
                    ' nudDiscountVAT and never shows as a grid row.
                    If CBool(drDetail("bitDiscountTax")) = True Then
                        If Not blnIsForeign Then
                            nudDiscountVAT.Value = drDetail("decLineTaxAmt")
                        Else
                            nudDiscountVAT.Value = drDetail("decLineTaxAmtF")
                        End If
                        flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                    Else
                        If CBool(drDetail("bitDelCost")) = True Then
                            If Not blnIsForeign Then
                                ' Delivery-cost lines are kept in dtDeliveryCosts (flag, part,
                                ' description, price, tax code, billing method) rather than in the
                                ' grid. A foreign quote uses the foreign-currency price.
                                dtDeliveryCosts.Rows.Add(True, CStr(drDetail("strPartNumber")), CStr(drDetail("strPartDesc")), CDec(drDetail("decPriceEaInc")), CStr(drDetail("strTaxCode")), CInt(drDetail("intBillingMethod")))
                            Else
                                dtDeliveryCosts.Rows.Add(True, CStr(drDetail("strPartNumber")), CStr(drDetail("strPartDesc")), CDec(drDetail("decEaIncTaxF")), CStr(drDetail("strTaxCode")), CInt(drDetail("intBillingMethod")))
                            End If
                            flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                        Else

                            newRow(0) = CInt(drDetail("intLineNo")) '0 Line Number
                            newRow(1) = CStr(drDetail("strPartNumber")) '1 Part Number
                            newRow(2) = CStr(drDetail("strLocation")) '2 Location
                            newRow(3) = CStr(drDetail("strPartDesc")) '3 Description
                            newRow(4) = CDec(drDetail("decQty")) '4 Qty
                            newRow(5) = CStr(drDetail("strUnit")) '5 UOM
                            newRow(6) = CDec(drDetail("decCost")) '6 Cost
                            newRow(7) = CDec(drDetail("decMarkUp")) '7 Markup
                            If Not blnIsForeign Then
                                newRow(8) = CDec(drDetail("decPriceEaInc")) '8 Price Ea 
                                'Discounts are catered for inside the Item Lines
                            Else
                                newRow(8) = CDec(drDetail("decEaIncTaxF")) '8 Price Ea 
                                'Discounts are catered for inside the Item Lines
                            End If
                            If Not IsDBNull(drDetail("strTaxCode")) Then
                                newRow(10) = CStr(drDetail("strTaxCode")) '10 Tax Code
                            Else
                                newRow(10) = "" '10 Tax Code
                            End If
                            If Not blnIsForeign Then
                                newRow(11) = CDec(drDetail("decLineTaxAmt")) '11 Tax Amount
                                newRow(12) = CDec(drDetail("decLineTotInc")) '12 Line Total Inc Tax
                            Else
                                newRow(11) = CDec(drDetail("decLineTaxAmtF")) '11 Tax Amount
                                newRow(12) = CDec(drDetail("decTotIncTaxF")) '12 Line Total Inc Tax
                            End If
                            ' Flags a tax-code change when tax is set up but this line was saved
                            ' without a tax object. Once set, the flag is not changed again here.
                            If Not oTaxCodes.TaxNotSetup And IsDBNull(drDetail("imgTaxObj")) And Not blnTaxCodeChanged Then blnTaxCodeChanged = True
                            ' Once any deserialization failure has been seen, later lines skip
                            ' deserializing. Every row then gets its tax object rebuilt after
                            ' loading.
                            If Not blnTaxObjectDeserializeError AndAlso Not IsDBNull(drDetail("imgTaxObj")) Then
                                'Retrieve the Tax Object for this line
                                Try

                                    ' Column 13 holds the deserialized tax object. When this step
                                    ' throws, the cell stays empty until the rebuild after
                                    ' loading.
                                    newRow(13) = modTxFunctions.TaxObjectDeserialize(drDetail("imgTaxObj")) '13 Tax Object
                                Catch ex As System.Runtime.Serialization.SerializationException
                                    blnTaxObjectDeserializeError = True
                                Catch ex As Exception
                                    Dim sMessage As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    If ex.Message.Equals(sMessage) Then
                                        blnTaxObjectDeserializeError = True
                                    Else
                                        blnTaxObjectDeserializeError = True
                                    End If
                                End Try
                            End If
                            newRow(14) = CDec(drDetail("decTotalCost")) '14 Total Cost
                            newRow(16) = CStr(drDetail("strInvField1")) '16 strInvField1     Combobox Values
                            newRow(17) = CStr(drDetail("strInvField2")) '17 strInvField2     Combobox Values
                            newRow(18) = CStr(drDetail("strInvField3")) '18 strInvField3     Combobox Values
                            newRow(19) = CStr(drDetail("strInvField4")) '19 strInvField4     Combobox Values
                            newRow(20) = CStr(drDetail("strInvField5")) '20 strInvField5     Combobox Values
                            newRow(21) = CStr(drDetail("strInvField6")) '21 strInvField6     Combobox Values
                            newRow(22) = CStr(drDetail("strLineField1")) '22 strLineField1     Combobox Values
                            newRow(23) = CStr(drDetail("strLineField2")) '23 strLineField2     Combobox Values
                            newRow(24) = CStr(drDetail("strLineField3")) '24 strLineField3     Combobox Values
                            newRow(25) = CStr(drDetail("strLineField4")) '25 strLineField4     Combobox Values
                            newRow(26) = CStr(drDetail("strLineField5")) '26 strLineField5     Combobox Values
                            newRow(27) = CStr(drDetail("strLineField6")) '27 strLineField6     Combobox Values
                            newRow(28) = CStr(drDetail("strLineField7")) '28 strLineField7     Combobox Values
                            newRow(29) = CStr(drDetail("strLineField8")) '29 strLineField8     Combobox Values
                            newRow(30) = CStr(drDetail("strLineField9")) '30 strLineField9     Combobox Values
                            newRow(31) = CStr(drDetail("strLineField10")) '31 strLineField10     Combobox Values
                            newRow(32) = CStr(drDetail("strLineField11")) '32 strLineField11     Combobox Values
                            newRow(33) = CStr(drDetail("strLineField12")) '33 strLineField12     Combobox Values
                            ' The discount percent goes into column 9, filled here after the text
                            ' columns, not in column order.
                            newRow(9) = CDec(drDetail("decLineDiscPerc")) '9 Disc %
                            If Not blnIsForeign Then
                                newRow(34) = CDec(drDetail("decLineDiscAmt")) '34 Disc Amt
                            Else
                                newRow(34) = CDec(drDetail("decLineDiscAmtF"))
                            End If
                            If Not IsDBNull(drDetail("strVendName")) Then
                                newRow(35) = CStr(drDetail("strVendName")) '35 Supplier
                            Else
                                newRow(35) = "" '35 Supplier
                            End If
                            newRow(36) = False ' prevents Purchase Orders from being printed with a combined OEM part which does not require a PO
                            ' Every item line resets the discount VAT. A value from a discount-tax
                            ' line therefore survives only if no item line is read after it.
                            nudDiscountVAT.Value = 0
                            newRow(37) = CStr(drDetail("strProjNumber")) 'Project Number
                            newRow(38) = False 'Foreign Currency Part Code Has changed - will be prompted if TRUE
                            ' The line salesperson goes into both column 40 and column 46, and
                            ' only when line-level salespeople are enabled. Otherwise both cells
                            ' stay empty.
                            If blnSPLineLevel Then
                                If Not IsDBNull(drDetail("strSalesName")) Then
                                    newRow(40) = CStr(drDetail("strSalesName")) 'Salesperson
                                    newRow(46) = CStr(drDetail("strSalesName")) 'Salesperson
                                End If
                            End If
                            newRow(45) = CStr(drDetail("strPartExtendedDesc")) 'Part Description
                            newRow(47) = CDec(drDetail("decItemWeight")) 'Weight
                            newRow(48) = CDec(drDetail("decVolumetricWeight")) 'Volumetric Weight
                            newRow(49) = CStr(drDetail("strUnitOfMeasure")) 'Unit of measure
                            newRow(50) = CBool(drDetail("bitContainerItem")) 'Container
                            ' Columns 51 and 52 start as False rather than as a number.
                            newRow(51) = False 'Sales Order number
                            newRow(52) = False 'Sales Order line number
                            newRow(53) = CBool(drDetail("bitDelCost")) 'Delivery cost
                            If Not IsDBNull(drDetail("uidContainerItem")) Then
                                newRow(55) = drDetail("uidContainerItem") 'Container item
                            End If
                        End If
                    End If
                End While
                drDetail.Close()
            End Using
            ' Runs after the grid is filled, so the BOM is loaded against the final set of rows.
            LoadSalesBOM(DocNumber)
            Dim Counter As Integer
            'Add Image flags
            For Counter = 1 To flxSales.Rows.Count - 1
                ' One count query is run per grid row, with the part number from column 1. Column
                ' 39 receives the image count.
                Dim cmdImages As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                cmdImages.Parameters.AddWithValue("@SQPart", CStr(flxSales(Counter, 1)))
                Dim oImageCount As Object = cmdImages.ExecuteScalar
                Dim y As Integer = 0
                ' When the result does not parse, the row's image count and the button are both
                ' left unchanged.
                If Integer.TryParse(oImageCount.ToString, y) Then
                    flxSales(Counter, 39) = y
                    ' This is set on each row in turn, so the button's final state follows the
                    ' last row whose count parsed.
                    btnViewImages.Enabled = (y > 0)
                End If
            Next

            For Counter = 1 To flxSales.Rows.Count - 1
                ' The currency check runs only for rows that have a supplier (column 35) and a
                ' loaded customer. A True result sets column 38 so the user is prompted later.
                If Len(flxSales(Counter, 35)) > 0 And Len(txtCustNumber.Text) > 0 Then
                    Try
                        ' The Finally below closes the connection after every checked row, so it
                        ' has to be reopened at the start of each iteration.
                        If cn.State <> ConnectionState.Open Then cn.Open() 'Open the db
                        If CheckCurrencyCodeDiffers(Counter) = True Then
                            flxSales(Counter, 38) = True
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        ' Exit For skips the remaining rows; the Finally below still runs and the
                        ' rest of the load continues.
                        Exit For
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close() 'Close the db
                        Catch
                        End Try
                    End Try
                End If
            Next

            ' Lock all of the fields down
            LockDownAfterRecord()

            ' A cleared quote keeps its fields locked. In addition, removal, adjustment, the
            ' transfer and conversion menu items, and the project, CRM and optional buttons are
            ' disabled.
            If blnCleared Then
                mnuFileRemove.Enabled = False
                btnRemove.Enabled = False
                btnAdjust.Enabled = False
                mnuTransferAR.Enabled = False
                mnuConvertAP.Enabled = False
                btnProject.Enabled = False
                btnCRM.Enabled = False
                btnOptional.Enabled = False
            End If

            ' Moves the selection to the first data row's description cell, but only when at least
            ' one line was loaded.
            If flxSales.Rows.Count > 1 Then flxSales.Select(1, 2, True)

            Try
                'Load in all the delivery destinations
                blnSPIgnore = True
                RetrieveCustomerLocations()
                'Now set the combobox with the current address
                Dim strAddress As String = ""
                ' Only the first line of the ship-to text is matched. For example, "12 High St" +
                ' CrLf + "Town" gives "12 High St". When CrLf is missing (-1) or comes first (0),
                ' the whole text is used. If nothing matches, IndexOf returns -1 and the combo is
                ' left with no selection.
                If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                    strAddress = txtShipTo.Text
                Else
                    strAddress = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbCrLf))
                End If
                cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(strAddress)
            Catch
                ' Any failure while filling or matching locations falls back to the first
                ' location.
                cboDelLocations.SelectedIndex = 0
            Finally
                blnSPIgnore = False
            End Try

            txtNotes.Focus()

        Catch ex As Exception
            ' Only the failure path clears this flag. After a successful load it stays True, as
            ' set at the start.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        Finally
            flxSales.Redraw = True
            blnLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close() 'Close the db
            Catch
            End Try
        End Try
        ' Runs after the Try, so it also runs after a failed load has cleared the form.
        flxSales.AutoSizeRows()
        If blnTaxObjectDeserializeError Then
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' The column numbers passed match the ones filled above: 1 part number, 10 tax
                ' code, 13 tax object, 12 line total and 11 tax amount.
                ReCalcuateTaxObject(i, 1, 10, 13, 12, 11)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the current quote without deleting it. Its header row gets bitCleared = 1, the date,
    ''' the user and a reason code, all inside one transaction. The grid and detail rows are not
    ''' touched.
    ''' </summary>
    Private Sub RemoveDocument()
        Dim trSQL As SqlClient.SqlTransaction = Nothing
        Try
            Dim strReason As String = ""
            Dim frmPicker As New frmSalesOrderReasonCodePicker
            If (frmPicker.ShowDialog = DialogResult.OK) Then
                ' Reads the first selected reason. If OK is returned with nothing selected, this
                ' throws. trSQL is still Nothing at that point, so the Catch only shows the error.
                strReason = frmPicker.lvwSOReason.SelectedItems(0).Text
            Else
                ' Leaving here still runs the Finally, which closes the connection even though
                ' this method did not open it.
                Exit Sub
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            trSQL = cn.BeginTransaction
            'First remove the parent order
            Dim sqlCommand As New SqlClient.SqlCommand("UPDATE tblOrderDocQ SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1, strSOReasonCode = @SQstrSOReasonCode WHERE strOrdDocID = @SQDocNumber", cn, trSQL)
            ' Date.Today carries no time part, so only the calendar day is stored.
            sqlCommand.Parameters.AddWithValue("@SQDate", Date.Today)
            sqlCommand.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            sqlCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            If strReason <> "" Then
                sqlCommand.Parameters.AddWithValue("@SQstrSOReasonCode", strReason)
            Else
                ' An empty reason is stored as NULL rather than as an empty string.
                sqlCommand.Parameters.AddWithValue("@SQstrSOReasonCode", DBNull.Value)
            End If
            sqlCommand.ExecuteNonQuery()
            trSQL.Commit()
        Catch ex As Exception
            Try
                ' The rollback is wrapped in its own Try so that a failed rollback cannot hide the
                ' original error shown below.
                If trSQL IsNot Nothing Then trSQL.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' A failure returns before the refresh and the form reset. The quote stays on screen
            ' unchanged.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close() 'Close the db
            Catch
            End Try
        End Try
        ' Reached only after a successful commit. Other open forms are refreshed before this form
        ' is cleared.
        MainForm.RefreshAllForms()
        ClearForm(True)
    End Sub

#End Region

End Class
End Namespace
