' Loads one or more outstanding purchase orders or requisitions into the purchases form so their
' remaining lines can be recorded as a new document. A comma-separated list of document numbers
' becomes parameters for a header query and a detail query, and both results are filled into one
' DataSet. Header fields go to the form controls, and each detail line becomes a grid row.
' Serial-number and dimension data are loaded per row, then images, last-cost data and tax objects
' are added row by row. The form flags blnDontCalcTotals and blnPosted stay raised during the
' load, the shared connection cn is closed in Finally, and totals are recalculated only after the
' flags are lowered. Option Compare Text makes VB string operators and StrComp defaults
' case-insensitive; .NET methods such as Contains and StartsWith are unaffected.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.Common.Helpers
Imports PallasEntities = Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "LoadMultiplePORQsForConversion"

    Private Sub LoadMultiplePORQsForConversion(DocNumber As String)

        ' Once this is set, later rows skip deserialization, and after the load every row's tax
        ' object is rebuilt by ReCalcuateTaxObject.
        Dim SerializationException As Boolean = False
        Dim ExceptionString As String = ""
        Dim blnForeignRecord As Boolean
        Dim icnt As Integer = 0
        Dim intTaxLine As Integer
500:
        ' Raised when any loaded line has a zero unit price in the currency the header selects; it
        ' only triggers the warning shown at the end.
        Dim blnZeroCost As Boolean = False
        ' Holds the header's strTerm until after RetrieveVendorSettings runs, and only then is it
        ' matched into cboTerms.
        Dim strEditDoc As String = ""

        strConvertingDocNumber = DocNumber

        strREName = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Both flags stay raised for the whole load; blnDontCalcTotals is lowered in the Catch
            ' block or after Finally, and blnPosted is lowered after Finally.
            blnDontCalcTotals = True
            blnPosted = True

            ' Leaves only the fixed header row, so data rows start at index 1, which every later
            ' loop from 1 to Rows.Count - 1 relies on.
            flxPurchases.Rows.Count = 1
            cboDelLocations.SelectedIndex = -1

            Dim MyData As New DataSet

            Dim arrDocNumbers() As String = strConvertingDocNumber.Split(","c)
            Dim lstDocParams As New List(Of String)
            For intDoc As Integer = 0 To arrDocNumbers.Length - 1
                ' One named parameter per entry, so an empty entry from a trailing comma still
                ' gets a parameter, bound to an empty string.
                lstDocParams.Add("@SQDoc" & intDoc)
            Next
            ' For two entries this gives "@SQDoc0, @SQDoc1", which is spliced into both IN clauses
            ' below; only placeholder names enter the SQL text, never the document numbers.
            Dim strDocParams As String = String.Join(", ", lstDocParams)

            'SQL to pull back all the header information for this PO.
            Dim MyHeaderCommand As New SqlClient.SqlCommand("SELECT TOP 1 tblOrderDocP.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc FROM tblOrderDocP LEFT JOIN tblOrderDocQ ON tblOrderDocP.strOrdFQDocID = tblOrderDocQ.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE tblOrderDocP.strOrdPDocID IN (" & strDocParams & ")", cn)

            'SQL to pull back all the detail information for this PO.
            Dim MyDetailCommand As New SqlClient.SqlCommand("SELECT tblOrderDocPDT.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc, ISNULL(tblOrderDocPDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod, ISNULL(tblInv.strUnitOfMeasure,'') AS strUnitOfMeasure, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist FROM tblOrderDocPDT INNER JOIN tblInv ON tblOrderDocPDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDoc ON tblOrderDocPDT.strOrdSODocID = tblOrderDoc.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName LEFT JOIN tblOrderDocPDTPrj ON tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTPrj.strOrdPDocID AND tblOrderDocPDT.intLineNo = tblOrderDocPDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblOrderDocPDT.strOrdPDocID IN (" & strDocParams & ") AND tblOrderDocPDT.decBuyQtyRemain <> 0 AND tblOrderDocPDT.bitDiscountTax = 0 ORDER BY tblOrderDocPDT.strOrdPDocID, tblOrderDocPDT.intLineNo", cn)

            For intDoc As Integer = 0 To arrDocNumbers.Length - 1
                Dim strDoc As String = arrDocNumbers(intDoc).Trim()
                ' Strips one surrounding pair of quotes and undoubles inner ones, so 'O''B'
                ' becomes O'B. An entry with a quote on one side only is bound unchanged.
                If strDoc.Length >= 2 AndAlso strDoc.StartsWith("'") AndAlso strDoc.EndsWith("'") Then
                    strDoc = strDoc.Substring(1, strDoc.Length - 2).Replace("''", "'")
                End If
                ' Each SqlCommand owns its own Parameters collection, so every value is added to
                ' both commands under the same name.
                MyHeaderCommand.Parameters.AddWithValue(lstDocParams(intDoc), strDoc)
                MyDetailCommand.Parameters.AddWithValue(lstDocParams(intDoc), strDoc)
            Next

            ' The header query takes TOP 1 with no ORDER BY, so at most one header row loads even
            ' when several documents are listed. The detail query keeps only lines with non-zero
            ' decBuyQtyRemain and bitDiscountTax = 0, sorted by document and then line. Its INNER
            ' JOIN to tblInv drops lines whose part is not in tblInv.
            Dim MyHeaderAdaptor As New SqlClient.SqlDataAdapter
            Dim MyDetailAdaptor As New SqlClient.SqlDataAdapter

            MyHeaderAdaptor.SelectCommand = MyHeaderCommand
            MyDetailAdaptor.SelectCommand = MyDetailCommand

            ' Fill creates the Header and Detail tables even when no rows match, so the loops
            ' below simply do nothing on an empty result.
            MyHeaderAdaptor.Fill(MyData, "Header")
            MyDetailAdaptor.Fill(MyData, "Detail")

            Dim MyCustRow As DataRow
            For Each MyCustRow In MyData.Tables("Header").Rows

                ' This flag chooses between the home-currency columns and the F-suffixed foreign
                ' columns for header totals, discounts and every line price, tax and total.
                blnForeignRecord = CBool(MyCustRow("bitIsForeign"))

                txtVendNumber.Text = CStr(MyCustRow("strVendName"))
                txtShipTo.Text = CStr(MyCustRow("strShipTo"))

                If blnForeignRecord = False Then
                    nudSubTotal.Value = CDec(MyCustRow("decSubTotal"))
                    nudVAT.Value = CDec(MyCustRow("decVAT"))
                    nudTotal.Value = CDec(MyCustRow("decTotal"))
                Else
                    nudSubTotal.Value = CDec(MyCustRow("decSubTotalF"))
                    nudVAT.Value = CDec(MyCustRow("decVATF"))
                    nudTotal.Value = CDec(MyCustRow("decTotalF"))
                End If

                txtNotes.Text = CStr(MyCustRow("strNotes"))
                txtVendorInfo.Text = CStr(MyCustRow("strBoughtFrom"))
                nudExchange.Value = CDec(MyCustRow("decExchange"))
                strEditDoc = CStr(MyCustRow("strTerm"))

                If Not IsDBNull(MyCustRow("intDept")) Then
                    ' Items from index 1 must start with a numeric code and a space, or CInt
                    ' throws. The loop does not stop on a match, so the last matching item wins.
                    ' Index 0 is used when intDept is null.
                    For icnt = 1 To (cboDepartment.Items.Count - 1) Step 1
                        If CInt(Split(CStr(cboDepartment.Items(icnt)), " ")(0)) = _
                            CInt(MyCustRow("intDept")) Then
                            cboDepartment.SelectedIndex = icnt
                        End If
                    Next icnt
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                ' FindStringExact returns -1 when the stored text is not in the list, which leaves
                ' that combo with no selection.
                cboField1.SelectedIndex = _
                    cboField1.FindStringExact(CStr(MyCustRow("strField1")))
                cboField2.SelectedIndex = _
                    cboField2.FindStringExact(CStr(MyCustRow("strField2")))
                cboField3.SelectedIndex = _
                    cboField3.FindStringExact(CStr(MyCustRow("strField3")))
                cboField4.SelectedIndex = _
                    cboField4.FindStringExact(CStr(MyCustRow("strField4")))
                cboField5.SelectedIndex = _
                    cboField5.FindStringExact(CStr(MyCustRow("strField5")))
                cboField6.SelectedIndex = _
                    cboField6.FindStringExact(CStr(MyCustRow("strField6")))
                cboField7.SelectedIndex = _
                    cboField7.FindStringExact(CStr(MyCustRow("strField7")))
                cboField8.SelectedIndex = _
                    cboField8.FindStringExact(CStr(MyCustRow("strField8")))
                cboField9.SelectedIndex = _
                    cboField9.FindStringExact(CStr(MyCustRow("strField9")))
                cboField10.SelectedIndex = _
                    cboField10.FindStringExact(CStr(MyCustRow("strField10")))
                cboField11.SelectedIndex = _
                    cboField11.FindStringExact(CStr(MyCustRow("strField11")))
                cboField12.SelectedIndex = _
                    cboField12.FindStringExact(CStr(MyCustRow("strField12")))

                ' Raised only while nudDiscountPerc is assigned and lowered right after, which
                ' marks that one assignment for any code that reads the flag during it.
                blnIsDiscountSetOnVen = True

                nudDiscountPerc.Value = CDec(MyCustRow("decDiscPerc"))

                blnIsDiscountSetOnVen = False

                'Originally needed to be done to be able to apply discounts on a per line basis
                decOverallDisc = CDec(MyCustRow("decDiscPerc"))

                ' The discount amount follows the same currency choice as the totals above.
                If Not blnForeignRecord Then
                    nudDiscount.Value = CDec(MyCustRow("decDiscAmt"))
                Else
                    nudDiscount.Value = CDec(MyCustRow("decDiscAmtF"))
                End If

                ' A null status code clears the status selection rather than keeping a previous
                ' value.
                If Not IsDBNull(MyCustRow("strStatusTypeCode")) Then
                    cboStatusType.SelectedValue = CStr(MyCustRow("strStatusTypeCode"))
                Else
                    cboStatusType.SelectedIndex = -1
                End If

                chkBookmark.Checked = CBool(MyCustRow("bitBookmark"))

                txtAddInfo.Text = CStr(MyCustRow("strAddInfo"))
                txtReference.Text = CStr(MyCustRow("strReference"))

                nudWeightCL.Value = CDec(MyCustRow("decNetItemWeight"))
                nudVolumetricCL.Value = CDec(MyCustRow("decNetVolumetricWeight"))

            Next
            ' Profiles are rebuilt from scratch for this load, and Redraw stays off until the
            ' Finally block so the grid is not repainted once per added row.
            DimensionsList.Clear()
            flxPurchases.Redraw = False
            ' Rows are numbered 1..n in NumCol, and the later loop passes NumCol to getAllBinItems
            ' as the row identifier.
            Dim rowCount As Integer = 0
            For Each MyCustRow In MyData.Tables("Detail").Rows

                Dim objAddedRow As Row = Me.flxPurchases.Rows.Add()

                rowCount += 1
                objAddedRow(CInt(GridColumn.NumCol)) = rowCount

                ' Lines from different source documents can share a line number; ConvertFromPORQ,
                ' set below, records which document each row came from.
                objAddedRow(CInt(GridColumn.LineNumber)) = CInt(MyCustRow("intLineNo"))
                objAddedRow(CInt(GridColumn.PartNumber)) = CStr(MyCustRow("strPartNumber"))
                objAddedRow(CInt(GridColumn.LocationID)) = CStr(MyCustRow("strLocation"))
                objAddedRow(CInt(GridColumn.Description)) = CStr(MyCustRow("strPartDesc"))
                ' UnitQty takes decBuyQtyRemain, the column the detail query requires to be
                ' non-zero. StockQty and StockRemainQty both take decStockQtyRemain, while
                ' StockUnitQty takes decStockQty.
                objAddedRow(CInt(GridColumn.UnitQty)) = CDec(MyCustRow("decBuyQtyRemain"))
                objAddedRow(CInt(GridColumn.Unit)) = CStr(MyCustRow("strBuyUnit"))
                objAddedRow(CInt(GridColumn.StockQty)) = CDec(MyCustRow("decStockQtyRemain"))
                objAddedRow(CInt(GridColumn.StockUnitQty)) = CDec(MyCustRow("decStockQty"))
                objAddedRow(CInt(GridColumn.StockRemainQty)) = CDec(MyCustRow("decStockQtyRemain"))
                objAddedRow(CInt(GridColumn.StockUnit)) = CStr(MyCustRow("strStockUnit"))
                objAddedRow(CInt(GridColumn.intType)) = CInt(MyCustRow("intType"))

                If blnForeignRecord = False Then
                    ' A zero price in the chosen currency flags the warning shown after the load,
                    ' but it does not stop the row from being added.
                    objAddedRow(CInt(GridColumn.UnitPrice)) = CDec(MyCustRow("decEaIncTax"))

                    If CDec(MyCustRow("decEaIncTax")) = 0 Then
                        blnZeroCost = True
                    End If

                Else
                    objAddedRow(CInt(GridColumn.UnitPrice)) = CDec(MyCustRow("decEaIncTaxF"))

                    If CDec(MyCustRow("decEaIncTaxF")) = 0 Then
                        blnZeroCost = True
                    End If

                End If

                ' A null tax code is stored as an empty string, so later CStr reads of this cell
                ' do not meet DBNull.
                If Not IsDBNull(MyCustRow("strTaxCode")) Then
                    objAddedRow(CInt(GridColumn.TaxCodes)) = CStr(MyCustRow("strTaxCode"))
                Else
                    objAddedRow(CInt(GridColumn.TaxCodes)) = ""
                End If

                If blnForeignRecord = False Then
                    objAddedRow(CInt(GridColumn.TaxAmount)) = CDec(MyCustRow("decLineTaxAmt"))
                    objAddedRow(CInt(GridColumn.Total)) = CDec(MyCustRow("decTotIncTax"))
                Else
                    objAddedRow(CInt(GridColumn.TaxAmount)) = CDec(MyCustRow("decLineTaxAmtF"))
                    objAddedRow(CInt(GridColumn.Total)) = CDec(MyCustRow("decTotIncTaxF"))
                End If

                ' A SerializationException leaves this row's TaxSummary empty and moves on.
                ' Another exception with exactly the message below sets the flag, so later rows
                ' skip deserialization. Any other exception is ignored for this row.
                If Not SerializationException Then
                    If Not IsDBNull(MyCustRow("imgTaxObj")) Then
                        Try
                            objAddedRow(CInt(GridColumn.TaxSummary)) = _
                                TaxObjectDeserialize(CType(MyCustRow("imgTaxObj"), Byte()))
                        Catch exC As Runtime.Serialization.SerializationException
                            Exit Try
                        Catch exC As Exception
                            ExceptionString = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                            If exC.Message.Equals(ExceptionString) Then
                                SerializationException = True
                            End If
                        End Try
                    End If
                End If

                objAddedRow(GridColumn.OptionalField1) = CType(MyCustRow("strInvField1"), String)
                objAddedRow(GridColumn.OptionalField2) = CType(MyCustRow("strInvField2"), String)
                objAddedRow(GridColumn.OptionalField3) = CType(MyCustRow("strInvField3"), String)
                objAddedRow(GridColumn.OptionalField4) = CType(MyCustRow("strInvField4"), String)
                objAddedRow(GridColumn.OptionalField5) = CType(MyCustRow("strInvField5"), String)
                objAddedRow(GridColumn.OptionalField6) = CType(MyCustRow("strInvField6"), String)

                objAddedRow(GridColumn.LineField1) = CType(MyCustRow("strLineField1"), String)
                objAddedRow(GridColumn.LineField2) = CType(MyCustRow("strLineField2"), String)
                objAddedRow(GridColumn.LineField3) = CType(MyCustRow("strLineField3"), String)
                objAddedRow(GridColumn.LineField4) = CType(MyCustRow("strLineField4"), String)
                objAddedRow(GridColumn.LineField5) = CType(MyCustRow("strLineField5"), String)
                objAddedRow(GridColumn.LineField6) = CType(MyCustRow("strLineField6"), String)
                objAddedRow(GridColumn.LineField7) = CType(MyCustRow("strLineField7"), String)
                objAddedRow(GridColumn.LineField8) = CType(MyCustRow("strLineField8"), String)
                objAddedRow(GridColumn.LineField9) = CType(MyCustRow("strLineField9"), String)
                objAddedRow(GridColumn.LineField10) = CType(MyCustRow("strLineField10"), String)
                objAddedRow(GridColumn.LineField11) = CType(MyCustRow("strLineField11"), String)
                objAddedRow(GridColumn.LineField12) = CType(MyCustRow("strLineField12"), String)

                ' The line discount percentage has no currency variant, but the line discount
                ' amount follows the header's currency choice.
                objAddedRow(CInt(GridColumn.DiscPerc)) = CDec(MyCustRow("decLineDiscPerc"))

                If Not blnForeignRecord Then
                    objAddedRow(GridColumn.DiscAmt) = CDec(MyCustRow("decLineDiscAmt"))
                Else
                    objAddedRow(GridColumn.DiscAmt) = CDec(MyCustRow("decLineDiscAmtF"))
                End If

                ' Every converted line starts with FromErrorOnQV cleared.
                objAddedRow(CInt(GridColumn.FromErrorOnQV)) = False

                ' Null sales-order links and customer names become empty strings in the grid.
                If Not IsDBNull(MyCustRow("strOrdSODocID")) Then
                    objAddedRow(GridColumn.SQDocNumber) = CStr(MyCustRow("strOrdSODocID"))
                Else
                    objAddedRow(GridColumn.SQDocNumber) = ""
                End If

                If Not IsDBNull(MyCustRow("strCustDesc")) Then
                    objAddedRow(GridColumn.CustName) = CStr(MyCustRow("strCustDesc"))
                Else
                    objAddedRow(GridColumn.CustName) = ""
                End If

                ' The detail query wraps strProjNumber in ISNULL, so the CStr here never sees
                ' DBNull.
                objAddedRow(CInt(GridColumn.Project)) = CStr(MyCustRow("strProjNumber"))

                If Not IsNothing(MyCustRow("uidTransactionFieldID").ToString) Then
                    objAddedRow(CInt(GridColumn.UniqueTransactionFieldID)) = MyCustRow("uidTransactionFieldID").ToString
                Else
                    objAddedRow(CInt(GridColumn.UniqueTransactionFieldID)) = Guid.NewGuid()
                End If


                ' Both flags are evaluated because And does not short-circuit. A line counts as
                ' serial-tracked only when both are true, and it starts as "Unassigned" until
                ' serial rows are found below.
                If CBool(MyCustRow("bitInvSerialType")) And CBool(MyCustRow("bitMethod")) Then
                    objAddedRow(GridColumn.SerialNumbers) = "Unassigned"
                    objAddedRow(GridColumn.POSerialStatus) = CBool(MyCustRow("bitInvSerialType"))
                Else
                    objAddedRow(GridColumn.POSerialStatus) = False
                End If

                objAddedRow(GridColumn.LineExtendedDesc) = CType(MyCustRow("strPartExtendedDesc"), String)
                ' Reset on every row, so after the loop it is simply 0.
                nudDiscountVat.Value = 0

                ' Weights and unit of measure are stored as raw objects, so a DBNull weight
                ' reaches the grid unchanged.
                objAddedRow(GridColumn.ItemWeight) = MyCustRow("decItemWeight")
                objAddedRow(GridColumn.VolumetricWeight) = MyCustRow("decVolumetricWeight")

                'Provide Unit of measure for Asset Transactions
                objAddedRow(GridColumn.UnitOfMeasure) = MyCustRow("strUnitOfMeasure")

                ' Contains is an ordinal, case-sensitive .NET call. "PO100" or "xRQ" keeps the
                ' source id, which the later loop passes to getAllBinItems, while any other id
                ' stores an empty string.
                If CStr(MyCustRow("strOrdPDocID")).Contains("PO") Or CStr(MyCustRow("strOrdPDocID")).Contains("RQ") Then
                    objAddedRow(GridColumn.ConvertFromPORQ) = CStr(MyCustRow("strOrdPDocID"))
                Else
                    objAddedRow(GridColumn.ConvertFromPORQ) = ""
                End If

                objAddedRow(GridColumn.ProCode) = MyCustRow("strDimProCode")
                objAddedRow(GridColumn.HasSerialGrid) = CBool(MyCustRow("bitDimensionExist"))

                ' Serial and lot details are loaded only for rows marked serial-tracked above,
                ' using the row's own source document and line number.
                If CBool(objAddedRow(GridColumn.POSerialStatus)) Then
                    Dim intSQLineNumber As Integer = CInt(MyCustRow("intLineNo"))
                    'GET SERIAL NUMBERS AND EXPIRY DATES IF ANY - ITEM TRACKING
                    Dim MySerialNumbersCmd As New SqlClient.SqlCommand( _
                        "SELECT tblOrderDocPDTSerial.*, " & _
                        "ISNULL((SELECT TYP.intType FROM tblOrderDocPDT DTL INNER JOIN " & _
                        "tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType WHERE " & _
                        "DTL.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID AND " & _
                        "DTL.intLineNo = tblOrderDocPDTSerial.intLineNo)," & _
                        "0), " & _
                        "CASE WHEN tblOrderDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                        "CASE WHEN tblOrderDocPDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, " & _
                        "ISNULL((SELECT DISTINCT TYP.strInvSerialType FROM tblOrderDocPDTSerial SRL INNER JOIN " & _
                        "tblOrderDocPDT DTL ON SRL.strOrdPDocID = DTL.strOrdPDocID AND SRL.intLineNo = DTL.intLineNo INNER JOIN " & _
                        "tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType WHERE " & _
                        "SRL.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID AND " & _
                        "SRL.intLineNo = tblOrderDocPDTSerial.intLineNo),'') " & _
                        "FROM " & _
                        "tblOrderDocPDT INNER JOIN tblOrderDocPDTSerial ON " & _
                        "tblOrderDocPDT.strOrdPDocID = tblOrderDocPDTSerial.strOrdPDocID AND " & _
                        "tblOrderDocPDT.intLineNo = tblOrderDocPDTSerial.intLineNo LEFT JOIN " & _
                        "tblInvSerialExt ON tblOrderDocPDT.strPartNumber = tblInvSerialExt.strPartNumber AND " & _
                        "tblOrderDocPDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                        "WHERE tblOrderDocPDTSerial.strOrdPDocID = @SQDocNumber AND tblOrderDocPDTSerial.intLineNo = @SQLineNo ORDER BY tblOrderDocPDTSerial.lngID", cn)
                    ' The reader below reads columns by ordinal, so the column order of
                    ' tblOrderDocPDTSerial and of this SELECT list must not change.
                    MySerialNumbersCmd.Parameters.AddWithValue("@SQDocNumber", CStr(MyCustRow("strOrdPDocID")))
                    MySerialNumbersCmd.Parameters.AddWithValue("@SQLineNo", intSQLineNumber)
                    ' A fresh collection is created per row, and the row keeps it through
                    ' UserData, so replacing the form-level field on the next row does not affect
                    ' earlier rows.
                    oSerialNumbers = New clSerialNumbers

                    Using MyReader As SqlClient.SqlDataReader = MySerialNumbersCmd.ExecuteReader
                        While MyReader.Read
                            Dim oSerialNumber As New clSerialNumber
                            'TO GET THE LAST BALANCE AND DOC
                            If CInt(MyReader.Item(8)) = 0 Then
                                Dim strStatusAndDoc As String = CStr(MyReader.Item(9))
                                Dim strDOC As String = CStr(strStatusAndDoc).Substring(0, 3)
                                Dim strDocType As String = CStr(strStatusAndDoc).Substring(1)
                                Dim intLastStatusType As Integer = CInt(strDOC.Substring(0, 1))
                                If strDOC.Length > 0 Then
                                    Dim strLastDoc As String = strDOC.Substring(1, 2)

                                    If Not (intLastStatusType = PallasEntities.eDocType.FromPurchases) Or _
                                         StrComp(strDocType, CStr(MyCustRow("strOrdPDocID")), CompareMethod.Text) <> 0 Then
                                        oSerialNumber.LastDoc = strLastDoc
                                    End If
                                End If
                                oSerialNumber.LastStatus = intLastStatusType
                            End If

                            oSerialNumber.LineNumber = intSQLineNumber
                            oSerialNumber.SerialNumber = CStr(MyReader.Item(2))
                            oSerialNumber.Quantity = CDec(MyReader.Item(3))
                            oSerialNumber.Unit = CStr(MyReader.Item(4))
                            oSerialNumber.ExpiryDateExists = CBool(MyReader.Item(6))
                            ' ExpiryDate is read only when the expiry flag is set, so a null date
                            ' column is never passed to CDate.
                            If CBool(MyReader.Item(6)) Then
                                oSerialNumber.ExpiryDate = CDate(MyReader.Item(7))
                            End If


                            oSerialNumber.SerialLotType = CInt(MyReader.Item(8))
                            oSerialNumber.DimensionExists = CBool(MyReader.Item(10))
                            oSerialNumber.Dimension = CStr(MyReader.Item(11))
                            oSerialNumber.InvSerialType = CStr(MyReader.Item(12))
                            oSerialNumbers.Add(oSerialNumber)

                        End While
                        MyReader.Close()
                    End Using

                    ' Any serial row marks the line "Assigned" and attaches the collection;
                    ' otherwise a serial-tracked line stays "Unassigned".
                    If oSerialNumbers.Count > 0 Then
                        objAddedRow.UserData = oSerialNumbers
                        objAddedRow(GridColumn.SerialNumbers) = "Assigned"
                    ElseIf CBool(objAddedRow(GridColumn.POSerialStatus)) Then
                        objAddedRow(GridColumn.SerialNumbers) = "Unassigned"
                    End If

                    ' Bulk-convert lines are skipped here and in the later per-row loop; other
                    ' lines request bin items here and again in that loop.
                    If CType(objAddedRow(GridColumn.intType), Integer) <> PallasEntities.eDocType.FromBulkConvert Then
                        getAllBinItems(CType(objAddedRow(GridColumn.PartNumber), String) _
                            , CType(objAddedRow(GridColumn.LocationID), String) _
                            , intRowId, txtDocNumber.Text)
                    End If

                End If

                ' Dimension values are looked up by the source document id and line number. When
                ' any exist, a new GUID links this grid row to its profile in DimensionsList.
                Dim dSQL As String = "SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocPDimensions" & _
                    " WHERE strInvPDocID = @SQstrInvPDocID AND intDocLineNo = @SQintDocLineNo"
                Dim MyDimensionCmd As New SqlClient.SqlCommand(dSQL, cn)
                MyDimensionCmd.Parameters.AddWithValue("@SQstrInvPDocID", CType(MyCustRow.Item("strOrdPDocID"), String))
                MyDimensionCmd.Parameters.AddWithValue("@SQintDocLineNo", CType(MyCustRow.Item("intLineNo"), Integer))
                Using MyReader As SqlClient.SqlDataReader = MyDimensionCmd.ExecuteReader
                    If MyReader.HasRows Then
                        objAddedRow(GridColumn.LineDimGUID) = Guid.NewGuid()
                        Dim ProfileItem As New LineDimensionProfile With {.DocGUID = objAddedRow(GridColumn.LineDimGUID)}
                        While MyReader.Read
                            Dim Profile As New Dimensions
                            Profile.LineNo = CInt(MyReader.Item(0))
                            Profile.ColNo = CInt(MyReader.Item(1))
                            Profile.Value = CDec(MyReader.Item(2))
                            Profile.ColHeading = CStr(MyReader.Item(3))
                            Profile.Visible = CBool(MyReader.Item(4))
                            Profile.AllowEditing = CBool(MyReader.Item(5))
                            ProfileItem.ProfileItems.Add(Profile)
                        End While
                        DimensionsList.Add(ProfileItem)
                    End If
                End Using

            Next

            ' Runs one count query per row. COUNT(*) always returns a number, and because
            ' btnViewImages is overwritten on each pass, its final state reflects the last row
            ' only.
            For i = 1 To flxPurchases.Rows.Count - 1

                Dim cmdNumberOfImagesForItem As New SqlClient.SqlCommand( _
                        "SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)

                cmdNumberOfImagesForItem.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(i, GridColumn.PartNumber)))

                Dim NumImages As Object = cmdNumberOfImagesForItem.ExecuteScalar()
                Dim intNumberOfImages As Integer = 0


                If Integer.TryParse(NumImages.ToString, intNumberOfImages) Then
                    Me.flxPurchases(i, CInt(GridColumn.ImageStatus)) = intNumberOfImages
                    btnViewImages.Enabled = intNumberOfImages > 0
                End If

            Next

            ' Vendor settings are retrieved before the saved terms are matched into cboTerms, so
            ' the terms selection is applied after them.
            Me.RetrieveVendorSettings(True)

            Me.cboTerms.SelectedIndex = _
                Me.cboTerms.FindStringExact(CType(strEditDoc, String))

            ' Checked again because the remaining steps run further queries on cn.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The exchange rate is reloaded only for foreign-currency documents.
            If blnForeignRecord Then
                LoadExchangeRate()
            End If

            ' This first pass runs while blnDontCalcTotals is still raised; a second pass after
            ' Finally runs once it is lowered.
            For i = 1 To Me.flxPurchases.Rows.Count - 1
                FlxAfterEdit(CInt(GridColumn.UnitQty), _
                    i, True, False, False, False, False)
            Next

            blnSNLotCancelled = False

            ' LockDownAfterRecord runs first, so the Enabled and ReadOnly settings below must
            ' follow it or they would be overridden.
            Me.LockDownAfterRecord()

            Me.cboTerms.Enabled = True
            Me.cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
            Me.cboStatusType.Enabled = True
            Me.cboApprovers.Enabled = True
            Me.nudExchange.Enabled = True
            Me.cmdExchange.Enabled = True

            Me.cboField1.Enabled = True
            Me.cboField2.Enabled = True
            Me.cboField3.Enabled = True
            Me.cboField4.Enabled = True
            Me.cboField5.Enabled = True
            Me.cboField6.Enabled = True
            Me.cboField7.Enabled = True
            Me.cboField8.Enabled = True
            Me.cboField9.Enabled = True
            Me.cboField10.Enabled = True
            Me.cboField11.Enabled = True
            Me.cboField12.Enabled = True

            ' The loaded lines form a new, unrecorded document: recording is allowed, while save,
            ' navigation, adjust, credit and remove are turned off.
            Me.mnuNavPrevious.Enabled = False
            Me.mnuNavNext.Enabled = False
            Me.btnChangeDocInfo.Enabled = False
            Me.btnAdditionalCosts.Enabled = False

            Me.dtpDocDate.Enabled = True
            Me.dtpReqDate.Enabled = True
            Me.cboDelLocations.Enabled = True
            Me.txtShipTo.ReadOnly = False
            Me.btnAdjust.Enabled = False
            Me.btnCredit.Enabled = False

            Me.mnuFileRemove.Enabled = False

            Me.btnCopySO.Enabled = True

            Me.btnRecord.Enabled = True
            Me.btnSave.Enabled = False
            Me.mnuPurchasesCenters.Enabled = False
            Me.mnuAssetsReallocate.Enabled = False

            flxPurchases.AllowDelete = True
            flxPurchases.AllowEditing = True

            Me.txtNotes.ReadOnly = False
            Me.chkBookmark.Enabled = True

            Me.txtReference.ReadOnly = False

            Me.txtAddInfo.ReadOnly = False

            ' The payment combo is enabled only when payments are enabled on the form, but it is
            ' always made visible.
            Me.cboPayment.Enabled = Me.blnPaymentsEnabled

            Me.cmdPaymentAcct.Enabled = True
            Me.cboPayment.Visible = True
            Me.lblPayment.Visible = True

            Me.txtSource.ReadOnly = False

            ' The account fields are hidden when the first payment option is selected and shown
            ' for any other option.
            If Me.cboPayment.SelectedIndex = 0 Then
                Me.txtAcctNumber.Visible = False
                Me.txtAcctDesc.Visible = False
                Me.cmdPaymentAcct.Visible = False
            Else
                Me.txtAcctNumber.Visible = True
                Me.txtAcctDesc.Visible = True
                Me.cmdPaymentAcct.Visible = True
            End If

            ' Runs per row: bin items for lines that are not bulk-convert, then last-cost data,
            ' then a rebuilt tax object.
            For IcountR = 1 To Me.flxPurchases.Rows.Count - 1
                If CType(Me.flxPurchases(IcountR, CInt(GridColumn.intType)), Integer) <> PallasEntities.eDocType.FromBulkConvert Then
                    getAllBinItems(CType(Me.flxPurchases(IcountR, CInt(GridColumn.PartNumber)), String) _
                        , CType(Me.flxPurchases(IcountR, CInt(GridColumn.LocationID)), String) _
                        , CType(Me.flxPurchases(IcountR, CInt(GridColumn.NumCol)), Integer) _
                        , CType(Me.flxPurchases(IcountR, CInt(GridColumn.ConvertFromPORQ)), String))
                End If

                ' A part missing from tblInv throws InventoryNotFoundException, which the outer
                ' Catch handles by clearing the form.
                Dim cmdLastCostInfo As New SqlClient.SqlCommand( _
                    "SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO FROM tblInv WHERE strPartNumber = @SQPart", cn)

                cmdLastCostInfo.Parameters.AddWithValue("@SQPart", CStr(Me.flxPurchases(IcountR, CInt(GridColumn.PartNumber)))).SqlDbType = SqlDbType.NVarChar

                Using MyReader As SqlClient.SqlDataReader = cmdLastCostInfo.ExecuteReader(CommandBehavior.SingleRow)

                    ' Read is called before HasRows is checked; a failed Read on an empty result
                    ' still leads to the throw below.
                    MyReader.Read()

                    If MyReader.HasRows Then
                        Me.flxPurchases(IcountR, CInt(GridColumn.BuyToStock)) = CDec(MyReader(0))
                        Me.flxPurchases(IcountR, CInt(GridColumn.LastCostPerUnit)) = CBool(MyReader(1))
                        Me.flxPurchases(IcountR, CInt(GridColumn.CostOnPO)) = CBool(MyReader(2))
                        Me.flxPurchases(IcountR, CInt(GridColumn.UseLPPOnPO)) = CBool(MyReader(3))
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " & CStr(Me.flxPurchases(IcountR, CInt(GridColumn.PartNumber))))
                    End If

                    MyReader.Close()
                End Using

                ' When tax is set up, TaxSummary is replaced by a new clTaxLine built from the tax
                ' codes, the vendor exemptions and this part's exemptions. This discards any
                ' deserialized object stored earlier for the row.
                If Not oTaxCodes.TaxNotSetup Then

                    Dim oTaxLineExempts As New clTaxExemptions

                    Dim cmdExemptions As New SqlClient.SqlCommand( _
                        "SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)

                    cmdExemptions.Parameters.AddWithValue("@SQPart", CStr(Me.flxPurchases(IcountR, CInt(GridColumn.PartNumber))))

                    Using myReadLineExempts As SqlClient.SqlDataReader = cmdExemptions.ExecuteReader()
                        While myReadLineExempts.Read()
                            oTaxLineExempts.Add(CStr(myReadLineExempts(0)))
                        End While
                        myReadLineExempts.Close()
                    End Using

                    Dim TaxObject As New clTaxLine(oTaxCodes, oVendorExemptions, oTaxLineExempts)
                    TaxObject.InputTaxCode = CStr(Me.flxPurchases(IcountR, CInt(GridColumn.TaxCodes)))
                    TaxObject.InputLineAmount = CDec(Me.flxPurchases(IcountR, CInt(GridColumn.Total)))
                    Me.flxPurchases(IcountR, CInt(GridColumn.TaxSummary)) = TaxObject

                    ' With exactly one tax detail and a non-zero stored amount, the stored tax is
                    ' entered into that detail so it is kept. For example, a total of 115 with
                    ' stored tax 15 enters 15, and TaxAmount is then set to ReturnTotalTax.
                    ' Otherwise the computed tax replaces the stored amount.
                    If TaxObject.Count = 1 And CDec(Me.flxPurchases(IcountR, CInt(GridColumn.TaxAmount))) <> 0 Then
                        TaxObject.DetailLine(0).EnterTaxAmount = CDec(Me.flxPurchases(IcountR, CInt(GridColumn.TaxAmount)))
                        Me.flxPurchases(IcountR, CInt(GridColumn.TaxAmount)) = TaxObject.ReturnTotalTax()
                    Else
                        Me.flxPurchases(IcountR, CInt(GridColumn.TaxAmount)) = TaxObject.ReturnTotalTax()
                    End If

                Else

                    ' Without tax setup the tax codes are cleared, so later code sees no codes on
                    ' any row.
                    Me.flxPurchases(IcountR, CInt(GridColumn.TaxCodes)) = ""

                End If

            Next

            ' Puts the cursor on the first data row's location cell when at least one line was
            ' loaded.
            If Me.flxPurchases.Rows.Count > 1 Then
                Me.flxPurchases.Select(1, CInt(GridColumn.LocationID), True)
            End If

        Catch exc As Exception

            ' The totals flag is lowered before the form is cleared. Exit Sub skips every
            ' post-load step below, but the Finally block still closes the connection and restores
            ' Redraw.
            blnDontCalcTotals = False

            ErrorDialog.Show(exc, Me, False)

            Me.ClearForm(True, True)

            Me.GetRevisionDetails()

            Exit Sub

        Finally
            Try
                ' Errors while closing are ignored, so Redraw is always turned back on.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
            Me.flxPurchases.Redraw = True
        End Try

        ' The converted lines get a new document number from GetNextDocNumber.
        Me.txtDocNumber.Text = Me.GetNextDocNumber(0)

        ' Payment terms are fetched for the loaded vendor only when the payment combo is enabled.
        If cboPayment.Enabled Then
            FetchPaymentTerms(Me.txtVendNumber.Text)
        End If

        ' With both flags lowered, the second FlxAfterEdit pass below runs while totals
        ' calculation is allowed again.
        blnPosted = False

        blnDontCalcTotals = False

        For i = 1 To Me.flxPurchases.Rows.Count - 1
            FlxAfterEdit(CInt(GridColumn.UnitQty), _
                i, True, False, True, False, False)
        Next

        blnSNLotCancelled = False

        ' Called after the rows are recalculated, with False as its argument.
        ValidateGridAddNewIfNeeded(False)

        Me.txtVendInvNo.ReadOnly = False

        ' Totals are computed once, after every row has been recalculated.
        CalcTotals()

        Me.mnuViewConvDoc.Enabled = True

        Me.flxPurchases.AutoSizeRows()

        ' The zero-cost warning is informational only; the document stays loaded.
        If blnZeroCost Then
            Dim strCaption As String = "Warning: Some Items on this Document have a Zero Cost."
            MessageBox.Show(strCaption, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' If a deserialization failure set the flag, every row's tax object is rebuilt from its
        ' part, tax code and total.
        If SerializationException Then
            For intTaxLine = 1 To flxPurchases.Rows.Count - 1
                ReCalcuateTaxObject(intTaxLine, CInt(GridColumn.PartNumber), CInt(GridColumn.TaxCodes), _
                    CInt(GridColumn.TaxSummary), CInt(GridColumn.Total), CInt(GridColumn.TaxAmount))
            Next
        End If

        ' Focus moves to the first row's quantity cell only when the grid has at least one data
        ' row.
        If Me.flxPurchases.Rows.Count - 1 > 0 Then
            'THE FOCUS IS NOT SET ON THE GRID.
            Me.flxPurchases.Focus()
            Me.flxPurchases.Select(1, CInt(GridColumn.UnitQty), True)
        End If

    End Sub

#End Region


End Class
End Namespace
