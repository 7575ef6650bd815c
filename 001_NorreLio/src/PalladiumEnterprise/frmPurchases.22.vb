' Loads one or more goods-received documents, passed as a comma-separated ID list, into the
' purchases form so they can be converted into a new document. Header rows are summed into the
' total controls and copied into the header fields. Detail lines that still have a remaining stock
' quantity become grid rows, and each row is enriched by further queries on the shared connection
' cn for serials or lots, dimensions, bins, image counts, inventory costs and tax.
' blnDontCalcTotals and blnPosted stay set while the grid is filled and are cleared only after the
' Finally block. After that the row edits are replayed, totals are recalculated and the form is
' left unlocked as a new, unsaved document.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports Palladium.Views
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.Common.Helpers
Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits Form
#Region "Form Methods"

    ''' <summary>
    ''' DocNumber may hold quotes and commas, for example "'A1','B2'". Quotes are stripped and each
    ''' trimmed ID becomes its own SQL parameter. Any exception inside the main Try shows an error,
    ''' clears the form and leaves the method before the post-load steps run.
    ''' </summary>
    Private Sub LoadMultipleGRVsForConversion(ByVal DocNumber As String)
        Dim blnIsForeign As Boolean
        Dim blnSerialNotFound As Boolean = False
        Dim intErrNum As Integer = 500


        ' The raw, unsplit list is kept so that PrepareBinForAdjust can receive the same value
        ' after the grid has been built.
        strConvertingDocNumber = DocNumber
        strREName = ""

        Try
            ' Every command below shares this one connection. The Finally block closes it whether
            ' loading succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSalesOrderDocNumber As String = ""
            Dim strSalesOrderCustName As String = ""

            ' Both flags stay true through the whole load. They are reset at the end of the
            ' method, before the second FlxAfterEdit pass and CalcTotals, and also in the Catch
            ' path.
            blnDontCalcTotals = True
            blnPosted = True


            ' Setting the count to 1 leaves only row 0, so every loop over grid rows in this
            ' method starts at index 1.
            flxPurchases.Rows.Count = 1
            Dim strQueryHead As String
            Dim strQueryDT As String
            cboDelLocations.SelectedIndex = -1

            ' For "'A1', 'B2'" the split gives two entries. The loop builds
            ' "@SQConvDoc0,@SQConvDoc1", which goes inside both IN clauses, and the trimmed values
            ' are bound later.
            Dim arrConvertDocIDs() As String = DocNumber.Replace("'", "").Split(","c)
            Dim strDocParams As String = ""
            For intDocParam As Integer = 0 To arrConvertDocIDs.Length - 1
                If intDocParam > 0 Then strDocParams &= ","
                strDocParams &= "@SQConvDoc" & intDocParam
            Next

            Dim dsGRV As New DataSet
            ' The header query reaches the customer description through the linked quote document.
            ' A header without a quote still returns a row, with an empty strCustDesc.
            strQueryHead = "SELECT tblOrderDocPG.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc FROM tblOrderDocPG LEFT JOIN tblOrderDocQ ON tblOrderDocPG.strOrdFQDocID = tblOrderDocQ.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName WHERE tblOrderDocPG.strOrdPGDocID IN (" & strDocParams & ")"
            ' Only lines whose decStockGRVQtyRemain is non-zero are returned, whatever
            ' intGRVAccrualType is. Each STUFF ... FOR XML PATH subquery turns a line's bins into
            ' a comma list with the leading comma removed, for example codes "A1,B2" and IDs
            ' "7,9". Rows are ordered by document and then by line number.
            strQueryDT = "SELECT tblOrderDocPGDT.*, ISNULL(tblCustomers.strCustDesc,'') AS strCustDesc, ISNULL(tblOrderDocPGDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod, tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist,ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS strBinCode, ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo) FOR XML PATH('')),1,1,''),'') AS lngBinId  FROM tblOrderDocPGDT INNER JOIN tblInv ON tblOrderDocPGDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDoc ON tblOrderDocPGDT.strOrdSODocID = tblOrderDoc.strOrdDocID LEFT JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName LEFT JOIN tblOrderDocPGDTPrj ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTPrj.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblOrderDocPGDT.strOrdPGDocID IN (" & strDocParams & ") AND tblOrderDocPGDT.decStockGRVQtyRemain <> 0 ORDER BY tblOrderDocPGDT.strOrdPGDocID, tblOrderDocPGDT.intLineNo"
            Dim cmdHeader As SqlCommand = New SqlCommand(strQueryHead, cn)
            Dim cmdDetail As SqlCommand = New SqlCommand(strQueryDT, cn)
            ' The same parameter names are added to both commands, each with its own SqlParameter
            ' object, because one parameter object cannot belong to two commands' collections.
            For intDocParam As Integer = 0 To arrConvertDocIDs.Length - 1
                cmdHeader.Parameters.AddWithValue("@SQConvDoc" & intDocParam, Trim(arrConvertDocIDs(intDocParam)))
                cmdDetail.Parameters.AddWithValue("@SQConvDoc" & intDocParam, Trim(arrConvertDocIDs(intDocParam)))
            Next
            Dim adBaseDS As New SqlDataAdapter
            adBaseDS.SelectCommand = cmdHeader
            ' Both result sets go into one DataSet under the names "Header" and "Detail". The
            ' loops below read them by those names.
            adBaseDS.Fill(dsGRV, "Header")
            adBaseDS.SelectCommand = cmdDetail
            adBaseDS.Fill(dsGRV, "Detail")
            'Populate form with header and line values
            Dim i As Integer = 0
            ' Subtotal, VAT and total are added onto whatever the controls already hold, so two
            ' headers of 100 and 50 raise the subtotal by 150. Most other header fields are simply
            ' overwritten, so the last header wins. Vendor info, additional info and reference are
            ' taken from the first header only.
            For Each dtRowGRV As DataRow In dsGRV.Tables("Header").Rows
                ' After the loop this holds the last header's value. The detail loop and the later
                ' LoadExchangeRate decision use it for every document's lines.
                blnIsForeign = dtRowGRV("bitIsForeign")
                With dtRowGRV
                    txtVendNumber.Text = dtRowGRV("strVendName")
                    txtShipTo.Text = dtRowGRV("strShipTo")
                    'Decide whether to use local or foreign values
                    If Not blnIsForeign Then
                        nudSubTotal.Value = nudSubTotal.Value + dtRowGRV("decSubTotal")
                        nudVAT.Value = nudVAT.Value + dtRowGRV("decVAT")
                        nudTotal.Value = nudTotal.Value + dtRowGRV("decTotal")
                    Else
                        nudSubTotal.Value = nudSubTotal.Value + dtRowGRV("decSubTotalF")
                        nudVAT.Value = nudVAT.Value + dtRowGRV("decVATF")
                        nudTotal.Value = nudTotal.Value + dtRowGRV("decTotalF")
                    End If
                    If i = 0 Then txtVendorInfo.Text = dtRowGRV("strBoughtFrom") ' 2011.10.19
                    nudExchange.Value = dtRowGRV("decExchange") '2009.06.19
                    cboTerms.SelectedIndex = cboTerms.FindStringExact(dtRowGRV("strTerm"))
                    If Not IsDBNull(dtRowGRV("intDept")) Then
                        ' Department items from index 1 are expected to start with a
                        ' department number and a space. "12 Sales" would match intDept 12.
                        ' Index 0 is used when the record has no department.
                        For intDept As Integer = 1 To cboDepartment.Items.Count - 1
                            ' The loop does not stop at the first match, so the last matching item
                            ' is selected. An item whose first token is not numeric makes CInt
                            ' throw, which ends the load through the outer Catch.
                            If CInt(Split(cboDepartment.Items(intDept), " ")(0)) = CInt(dtRowGRV("intDept")) Then
                                cboDepartment.SelectedIndex = intDept
                            End If
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If
                    cboField1.SelectedIndex = cboField1.FindStringExact(dtRowGRV("strField1"))
                    cboField2.SelectedIndex = cboField2.FindStringExact(dtRowGRV("strField2"))
                    cboField3.SelectedIndex = cboField3.FindStringExact(dtRowGRV("strField3"))
                    cboField4.SelectedIndex = cboField4.FindStringExact(dtRowGRV("strField4"))
                    cboField5.SelectedIndex = cboField5.FindStringExact(dtRowGRV("strField5"))
                    cboField6.SelectedIndex = cboField6.FindStringExact(dtRowGRV("strField6"))
                    cboField7.SelectedIndex = cboField7.FindStringExact(dtRowGRV("strField7"))
                    cboField8.SelectedIndex = cboField8.FindStringExact(dtRowGRV("strField8"))
                    cboField9.SelectedIndex = cboField9.FindStringExact(dtRowGRV("strField9"))
                    cboField10.SelectedIndex = cboField10.FindStringExact(dtRowGRV("strField10"))
                    cboField11.SelectedIndex = cboField11.FindStringExact(dtRowGRV("strField11"))
                    cboField12.SelectedIndex = cboField12.FindStringExact(dtRowGRV("strField12"))
                    ' The flag is raised only around this one assignment. Code that runs during
                    ' the control's value change can therefore tell that the value came from the
                    ' loaded record.
                    blnIsDiscountSetOnVen = True
                    nudDiscountPerc.Value = dtRowGRV("decDiscPerc")
                    blnIsDiscountSetOnVen = False
                    decOverallDisc = dtRowGRV("decDiscPerc")
                    If Not blnIsForeign Then
                        nudDiscount.Value = dtRowGRV("decDiscAmt") '2010.04.14
                    Else
                        nudDiscount.Value = dtRowGRV("decDiscAmtF") '2010.04.14
                    End If
                    If Not IsDBNull(dtRowGRV("strOrdFQDocID")) Then
                        strSalesFQDocNumber = dtRowGRV("strOrdFQDocID")
                    End If
                    ' Both copy flags come from the current header. With several documents the
                    ' last header decides how the AR reference fields and the per-line sales-order
                    ' capture behave.
                    blnSalesOrderCopy = dtRowGRV("bitSOCopy")
                    blnSalesOrderCopyMulti = dtRowGRV("bitSOCopyMulti")

                    If Not IsDBNull(dtRowGRV("strStatusTypeCode")) Then
                        cboStatusType.SelectedValue = CStr(dtRowGRV("strStatusTypeCode"))
                    Else
                        cboStatusType.SelectedIndex = -1
                    End If

                    If Not IsDBNull(dtRowGRV("strCustDesc")) Then
                        strSalesFQCustName = dtRowGRV("strCustDesc")
                    End If
                    ' When the header was converted from a quote, the quote number and customer
                    ' name go into the AR fields. A multi-copy header then overrides both with
                    ' "Copied From Many".
                    If dtRowGRV("bitFQConvert") = True Then
                        txtARRef.Text = strSalesFQDocNumber
                        txtARCustNumber.Text = strSalesFQCustName
                    End If
                    If blnSalesOrderCopy AndAlso blnSalesOrderCopyMulti Then
                        txtARRef.Text = "Copied From Many"
                        txtARCustNumber.Text = "Copied From Many"
                    End If

                    chkBookmark.Checked = dtRowGRV("bitBookmark")
                    If i = 0 Then txtAddInfo.Text = dtRowGRV("strAddInfo")
                    If i = 0 Then txtReference.Text = dtRowGRV("strReference")
                End With
                'Increment cnt
                i = i + 1
            Next
            DimensionsList.Clear()
            flxPurchases.Redraw = False
            ' Each detail row adds one grid row. Columns 60 and 69 keep the original line number
            ' and column 54 keeps the source document ID, so later bin, serial and dimension
            ' lookups can find the source line again.
            For Each dtRowGRV As DataRow In dsGRV.Tables("Detail").Rows
                Dim newRow As C1.Win.C1FlexGrid.Row
                newRow = flxPurchases.Rows.Add
                With dtRowGRV
                    newRow.Item(0) = dtRowGRV("intLineNo")
                    newRow.Item(1) = dtRowGRV("strPartNumber")
                    newRow.Item(3) = dtRowGRV("strLocation")
                    newRow.Item(2) = dtRowGRV("strPartDesc")
                    ' With accrual type 0, columns 4, 8 and 18 show the quantities still due on
                    ' the goods-received note. Any other type uses the general remaining
                    ' quantities instead.
                    If intGRVAccrualType = 0 Then
                        newRow.Item(4) = dtRowGRV("decBuyGRVQtyRemain")
                        newRow.Item(8) = dtRowGRV("decStockGRVQtyRemain")
                        newRow.Item(18) = dtRowGRV("decStockGRVQtyRemain")
                    Else
                        newRow.Item(4) = dtRowGRV("decBuyQtyRemain")
                        newRow.Item(8) = dtRowGRV("decStockQtyRemain")
                        newRow.Item(18) = dtRowGRV("decStockQtyRemain")
                    End If
                    newRow.Item(7) = dtRowGRV("strBuyUnit")
                    newRow.Item(17) = dtRowGRV("decStockQty")
                    newRow.Item(9) = dtRowGRV("strStockUnit")
                    newRow.Item(22) = dtRowGRV("intType")
                    ' Price, tax and discount amounts use the foreign-currency columns when the
                    ' last header read was foreign.
                    If Not blnIsForeign Then
                        newRow.Item(10) = dtRowGRV("decEaIncTax")
                    Else
                        newRow.Item(10) = dtRowGRV("decEaIncTaxF")
                    End If
                    If Not IsDBNull(dtRowGRV("strTaxCode")) Then
                        newRow.Item(12) = dtRowGRV("strTaxCode")
                    Else
                        newRow.Item(12) = ""
                    End If

                    If Not blnIsForeign Then
                        newRow.Item(13) = dtRowGRV("decLineTaxAmt")
                        newRow.Item(14) = dtRowGRV("decTotIncTax")
                    Else
                        newRow.Item(13) = dtRowGRV("decLineTaxAmtF")
                        newRow.Item(14) = dtRowGRV("decTotIncTaxF")
                    End If

                    ' Once one row has failed with the specific conversion message below,
                    ' deserialization is skipped for all later rows. The tax object is then
                    ' rebuilt for every row at the end of the method.
                    If Not blnSerialNotFound Then
                        ''If not canceled, then locate tax object
                        If Not IsDBNull(dtRowGRV("imgTaxObj")) Then
                            Try
                                newRow.Item(15) = modTxFunctions.TaxObjectDeserialize(dtRowGRV("imgTaxObj"))
                            Catch ex As System.Runtime.Serialization.SerializationException
                                ' A SerializationException is swallowed and column 15 stays empty.
                                ' When tax is set up, the tax loop further down replaces column 15
                                ' for every row anyway.
                                Dim sample As System.Runtime.Serialization.SerializationException = ex
                            Catch ex As Exception
                                ' Only this exact message sets blnSerialNotFound. Any other
                                ' exception is ignored in the same way as a
                                ' SerializationException.
                                Dim sample As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                If ex.Message.Equals(sample) Then
                                    blnSerialNotFound = True
                                End If
                            End Try
                        End If
                    End If

                    ' Mid$ with start 1 and length 15 keeps at most the first 15 characters, so
                    ' "ABCDEFGHIJKLMNOPQ" becomes "ABCDEFGHIJKLMNO". A DBNull in any of these
                    ' fields makes CStr throw.
                    newRow.Item(23) = Mid$(CStr(dtRowGRV("strInvField1")), 1, 15)
                    newRow.Item(24) = Mid$(CStr(dtRowGRV("strInvField2")), 1, 15)
                    newRow.Item(25) = Mid$(CStr(dtRowGRV("strInvField3")), 1, 15)
                    newRow.Item(26) = Mid$(CStr(dtRowGRV("strInvField4")), 1, 15)
                    newRow.Item(27) = Mid$(CStr(dtRowGRV("strInvField5")), 1, 15)
                    newRow.Item(28) = Mid$(CStr(dtRowGRV("strInvField6")), 1, 15)
                    newRow.Item(29) = Mid$(CStr(dtRowGRV("strLineField1")), 1, 15)
                    newRow.Item(30) = Mid$(CStr(dtRowGRV("strLineField2")), 1, 15)
                    newRow.Item(31) = Mid$(CStr(dtRowGRV("strLineField3")), 1, 15)
                    newRow.Item(32) = Mid$(CStr(dtRowGRV("strLineField4")), 1, 15)
                    newRow.Item(33) = Mid$(CStr(dtRowGRV("strLineField5")), 1, 15)
                    newRow.Item(34) = Mid$(CStr(dtRowGRV("strLineField6")), 1, 15)
                    newRow.Item(35) = Mid$(CStr(dtRowGRV("strLineField7")), 1, 15)
                    newRow.Item(36) = Mid$(CStr(dtRowGRV("strLineField8")), 1, 15)
                    newRow.Item(37) = Mid$(CStr(dtRowGRV("strLineField9")), 1, 15)
                    newRow.Item(38) = Mid$(CStr(dtRowGRV("strLineField10")), 1, 15)
                    newRow.Item(39) = Mid$(CStr(dtRowGRV("strLineField11")), 1, 15)
                    newRow.Item(40) = Mid$(CStr(dtRowGRV("strLineField12")), 1, 15)

                    newRow.Item(11) = dtRowGRV("decLineDiscPerc")
                    If Not blnIsForeign Then
                        newRow.Item(42) = dtRowGRV("decLineDiscAmt")
                    Else
                        newRow.Item(42) = dtRowGRV("decLineDiscAmtF")
                    End If
                    ' Column 43 is always False at this point, so the check further down always
                    ' runs and every loaded row gets a transaction field GUID.
                    newRow.Item(43) = False
                    If Not IsDBNull(dtRowGRV("strOrdSODocID")) Then
                        ' The sales-order number and customer are captured only for a single-order
                        ' copy. Each non-null row overwrites the previous value, so the last one
                        ' read is what goes into the AR fields after the loops.
                        If blnSalesOrderCopy And Not blnSalesOrderCopyMulti Then
                            strSalesOrderDocNumber = dtRowGRV("strOrdSODocID")
                        End If
                        newRow.Item(44) = dtRowGRV("strOrdSODocID")
                    Else
                        newRow.Item(44) = ""
                    End If
                    If Not IsDBNull(dtRowGRV("strCustDesc")) Then
                        If blnSalesOrderCopy And Not blnSalesOrderCopyMulti Then
                            strSalesOrderCustName = dtRowGRV("strCustDesc")
                        End If
                        newRow.Item(45) = dtRowGRV("strCustDesc")
                    Else
                        newRow.Item(45) = ""
                    End If
                    newRow.Item(46) = dtRowGRV("strProjNumber")
                    ' Column 48 is true only when the item has a serial type and bitMethod is also
                    ' set. Only those rows go on to load serial or lot entries.
                    If dtRowGRV("bitInvSerialType") And dtRowGRV("bitMethod") Then ''bitMethod 0=ByValue bitMethod 1=ByQty
                        newRow.Item(48) = dtRowGRV("bitInvSerialType")
                    Else
                        newRow.Item(48) = False
                    End If
                    newRow.Item(50) = dtRowGRV("strPartExtendedDesc") 'Multiline
                    'Store serial numbers
                    If Not IsDBNull(dtRowGRV("strOrdPGDocID")) Then
                        newRow.Item(54) = dtRowGRV("strOrdPGDocID")
                    Else
                        newRow.Item(54) = ""
                    End If

                    newRow.Item(55) = dtRowGRV("strDimProCode")
                    newRow.Item(57) = dtRowGRV("bitDimensionExist")
                    If newRow.Item(48) Then
                        Dim lngIntLineNo As Integer = dtRowGRV("intLineNo")
                        ' Result indexes 11 to 14 are read as the four computed columns in the
                        ' order they are selected: status digit plus document ID, dimension flag,
                        ' dimension text, and serial type name. Index 8 is read as the lot/serial
                        ' type, where 0 means a serial with an extended record.
                        Dim cmdChkRev = New SqlCommand("SELECT tblOrderDocPGDTSerial.*, CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, ISNULL((SELECT DISTINCT TYP.strInvSerialType FROM tblOrderDocPGDTSerial SRL INNER JOIN tblOrderDocPGDT DTL ON SRL.strOrdPGDocID = DTL.strOrdPGDocID AND SRL.intLineNo = DTL.intLineNo INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType WHERE SRL.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND SRL.intLineNo = tblOrderDocPGDTSerial.intLineNo),'') FROM tblOrderDocPGDT INNER JOIN tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblOrderDocPGDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblOrderDocPGDT.strOrdPGDocID = @SQDocNumber AND tblOrderDocPGDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                        cmdChkRev.Parameters.AddWithValue("@SQDocNumber", dtRowGRV("strOrdPGDocID"))
                        cmdChkRev.Parameters.AddWithValue("@SQLineNo", lngIntLineNo)
                        oSerialNumbers = New clSerialNumbers
                        Using dReaderRev As SqlDataReader = cmdChkRev.ExecuteReader

                            While dReaderRev.Read
                                Dim sSerialT As New clSerialNumber
                                ' Accrual type 0 keeps a serial entry only when its extended
                                ' record points at this same goods-received document. Lots (type
                                ' not 0) are always kept. The other branch keeps every entry.
                                If intGRVAccrualType = 0 Then  ''remaining qty
                                    ' For a status string "1ABC123", sUsed is "1AB", strSer is
                                    ' "ABC123" and the last status is 1. A string shorter than
                                    ' three characters, such as the empty string from ISNULL,
                                    ' makes Substring throw.
                                    If dReaderRev(8) = 0 Then
                                        Dim sUsed As String = CStr(dReaderRev(11)).Substring(0, 3)
                                        Dim strSer As String = CStr(dReaderRev(11)).Substring(1)
                                        Dim intLastStatus2 As Integer = sUsed.Substring(0, 1)
                                        If StrComp(strSer, dtRowGRV("strOrdPGDocID"), vbTextCompare) = 0 Then
                                            If sUsed.Length > 0 Then
                                                Dim intStatus As Integer = 0
                                                intStatus = 1
                                                ' Inside this block the document comparison has
                                                ' already matched, so LastDoc is set only when the
                                                ' status digit is not 1. It takes characters two and
                                                ' three, so "0AB..." gives "AB".
                                                If intLastStatus2 <> intStatus Or StrComp(strSer, dtRowGRV("strOrdPGDocID"), vbTextCompare) <> 0 Then '' this will show the last doc if there was selection from invoice and GRV
                                                    sSerialT.LastDoc = sUsed.Substring(1, 2)
                                                End If
                                            End If
                                            sSerialT.LastStatus = intLastStatus2
                                            sSerialT.LineNumber = lngIntLineNo
                                            sSerialT.SerialNumber = dReaderRev(2)
                                            sSerialT.Quantity = dReaderRev(3)
                                            sSerialT.Unit = dReaderRev(4)
                                            sSerialT.ExpiryDateExists = dReaderRev(6)
                                            If dReaderRev(6) = True Then
                                                sSerialT.ExpiryDate = dReaderRev(7)
                                            End If
                                            sSerialT.SerialLotType = dReaderRev(8)
                                            sSerialT.BinID = dReaderRev(9)
                                            sSerialT.DimensionExists = dReaderRev(12)
                                            sSerialT.Dimension = CStr(dReaderRev(13))
                                            sSerialT.InvSerialType = dReaderRev(14)
                                            oSerialNumbers.Add(sSerialT)
                                        End If
                                    Else
                                        ' Lot entries are copied without any status or document
                                        ' check.
                                        sSerialT.LineNumber = lngIntLineNo
                                        sSerialT.SerialNumber = dReaderRev(2)
                                        sSerialT.Quantity = dReaderRev(3)
                                        sSerialT.Unit = dReaderRev(4)
                                        sSerialT.ExpiryDateExists = dReaderRev(6)
                                        If dReaderRev(6) = True Then
                                            sSerialT.ExpiryDate = dReaderRev(7)
                                        End If
                                        sSerialT.SerialLotType = dReaderRev(8)
                                        sSerialT.BinID = dReaderRev(9)
                                        sSerialT.DimensionExists = dReaderRev(12)
                                        sSerialT.Dimension = CStr(dReaderRev(13))
                                        sSerialT.InvSerialType = dReaderRev(14)
                                        oSerialNumbers.Add(sSerialT)
                                    End If
                                Else ''Total Qty
                                    If dReaderRev(8) = 0 Then
                                        Dim sUsed As String = CStr(dReaderRev(11)).Substring(0, 3)
                                        Dim strSer As String = CStr(dReaderRev(11)).Substring(1)
                                        Dim intLastStatus2 As Integer = sUsed.Substring(0, 1)
                                        If sUsed.Length > 0 Then
                                            Dim intStatus As Integer = 0
                                            intStatus = 1
                                            ' For total-quantity accrual, LastDoc is set when the
                                            ' status is not 1 or when the serial's last document
                                            ' differs from this one. The entry itself is added in
                                            ' either case.
                                            If intLastStatus2 <> intStatus Or StrComp(strSer, dtRowGRV("strOrdPGDocID"), vbTextCompare) <> 0 Then '' this will show the last doc if there was selection from invoice and GRV
                                                sSerialT.LastDoc = sUsed.Substring(1, 2)
                                            End If
                                        End If
                                        sSerialT.LastStatus = intLastStatus2
                                    End If
                                    sSerialT.LineNumber = lngIntLineNo
                                    sSerialT.SerialNumber = dReaderRev(2)
                                    sSerialT.Quantity = dReaderRev(3)
                                    sSerialT.Unit = dReaderRev(4)
                                    sSerialT.ExpiryDateExists = dReaderRev(6)
                                    If dReaderRev(6) = True Then
                                        sSerialT.ExpiryDate = dReaderRev(7)
                                    End If
                                    sSerialT.SerialLotType = dReaderRev(8)
                                    sSerialT.BinID = CDec(dReaderRev(9))
                                    sSerialT.DimensionExists = dReaderRev(12)
                                    sSerialT.Dimension = CStr(dReaderRev(13))
                                    sSerialT.InvSerialType = dReaderRev(14)
                                    oSerialNumbers.Add(sSerialT)
                                End If
                            End While
                            dReaderRev.Close()
                        End Using
                        ' The collection travels with the grid row as UserData, and column 47
                        ' shows whether any serial or lot was loaded for the line.
                        If oSerialNumbers.Count > 0 Then 'val object
                            newRow.UserData = oSerialNumbers
                            newRow.Item(47) = "Assigned" 'val value
                        Else
                            If newRow.Item(48) Then newRow.Item(47) = "Unassigned"
                        End If
                    End If

                    'Fetch dimension tag values from DB if it has any
                    Dim cmdChkDimensions = New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQstrInvPDocID AND intDocLineNo = @SQintDocLineNo", cn)
                    ' Dimension values are keyed by the source document ID and line number. A
                    ' fresh GUID in column 56 links the row to the profile that is added to
                    ' DimensionsList, which is cleared before the loop.
                    cmdChkDimensions.Parameters.AddWithValue("@SQstrInvPDocID", dtRowGRV("strOrdPGDocID"))
                    cmdChkDimensions.Parameters.AddWithValue("@SQintDocLineNo", dtRowGRV("intLineNo"))
                    Using dReaderDimensions As SqlDataReader = cmdChkDimensions.ExecuteReader
                        If dReaderDimensions.HasRows Then
                            newRow.Item(56) = Guid.NewGuid
                            Dim oLnDimProfile As New LineDimensionProfile
                            oLnDimProfile.DocGUID = newRow.Item(56)
                            While dReaderDimensions.Read
                                'Save it into object
                                Dim oDimensions As New Dimensions
                                oDimensions.LineNo = dReaderDimensions(0)
                                oDimensions.ColNo = dReaderDimensions(1)
                                oDimensions.Value = dReaderDimensions(2)
                                oDimensions.ColHeading = dReaderDimensions(3)
                                oDimensions.Visible = dReaderDimensions(4)
                                oDimensions.AllowEditing = dReaderDimensions(5)
                                oLnDimProfile.ProfileItems.Add(oDimensions)
                            End While
                            DimensionsList.Add(oLnDimProfile)
                        End If
                    End Using
                    If Not newRow.Item(43) Then
                        If Not IsDBNull(dtRowGRV("uidTransactionFieldID")) Then
                            ' An existing transaction field ID is kept by parsing its string form.
                            ' Rows without one get a new GUID.
                            newRow.Item(58) = Guid.Parse(dtRowGRV("uidTransactionFieldID").ToString)
                        Else
                            newRow.Item(58) = Guid.NewGuid
                        End If
                    End If
                    newRow.Item(59) = dtRowGRV("lngBinId")
                    newRow.Item(63) = dtRowGRV("strBinCode")
                    ' A comma means the line uses several bins, so column 5 shows "<Multiple>"
                    ' while columns 59 and 63 keep the full ID and code lists.
                    If CStr(dtRowGRV("strBinCode")).Contains(",") Then
                        newRow.Item(5) = "<Multiple>"
                    Else
                        newRow.Item(5) = CStr(dtRowGRV("strBinCode"))
                    End If
                    newRow.Item(61) = dtRowGRV("decBuyQty")
                    newRow.Item(60) = dtRowGRV("intLineNo")
                    newRow.Item(62) = dtRowGRV("strLocation")
                    newRow.Item(69) = dtRowGRV("intLineNo")
                    ' Rows of type 5 skip the bin item fetch. Every other row calls getAllBinItems
                    ' with its part, location, original line number and source document.
                    If newRow.Item(22) <> 5 Then
                        getAllBinItems(newRow.Item(1), newRow.Item(3), newRow.Item(60), newRow.Item(54))
                    End If
                End With
            Next
            ' This pass runs after every row has been added and getAllBinItems has been called for
            ' each eligible row. It then resolves each row's bin against listInvBinExt.
            For x As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim iBinExtIndex As Integer = -1
                If flxPurchases.Item(x, 22) <> 1 Then

                    ' The first search looks for a bin entry that matches part, location and bin.
                    ' If none matches, the fallback takes the part's default bin whose intOrder is
                    ' 0. When neither exists, the bin columns are cleared to empty text and ID 0.
                    iBinExtIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = flxPurchases.Item(x, 1) AndAlso y.strLocName = flxPurchases.Item(x, 20) AndAlso y.lngBinId = flxPurchases.Item(x, 63))
                    If iBinExtIndex < 0 Then
                        iBinExtIndex = listInvBinExt.FindIndex(Function(y) y.strPartNumber = flxPurchases.Item(x, 1) AndAlso y.bitDefault = True AndAlso y.intOrder = 0)
                    End If

                    If iBinExtIndex > -1 Then
                        flxPurchases.Item(x, 63) = listInvBinExt(iBinExtIndex).strBinCode
                        flxPurchases.Item(x, 5) = listInvBinExt(iBinExtIndex).strBinCode
                        flxPurchases.Item(x, 59) = listInvBinExt(iBinExtIndex).lngBinId
                    Else
                        flxPurchases.Item(x, 63) = String.Empty
                        flxPurchases.Item(x, 5) = String.Empty
                        flxPurchases.Item(x, 59) = 0
                    End If
                Else
                    ' Type 1 rows keep their loaded bins. Codes and IDs are paired by position, so
                    ' "A1,B2" with "7,9" calls UpdateBinQtyAssignList twice, with (A1, 7) and (B2,
                    ' 9), each time passing the quantity from column 4.
                    Dim sBin2 As String = CStr(flxPurchases.Item(x, 63))
                    Dim sBinID2 As String = CStr(flxPurchases.Item(x, 59))
                    If sBin2.Contains(",") Then
                        Dim arrBin As String() = sBin2.Split(CChar(","))
                        Dim arrBinId As String() = sBinID2.Split(CChar(","))
                        For y As Integer = 0 To arrBin.Count - 1
                            UpdateBinQtyAssignList(x, flxPurchases.Item(x, 1), arrBin(y), flxPurchases.Item(x, 4), arrBinId(y))
                        Next
                    Else
                        UpdateBinQtyAssignList(x, flxPurchases.Item(x, 1), sBin2, flxPurchases.Item(x, 4), sBinID2)
                    End If
                End If
            Next
            ' The original ID list is passed with the "GRV" type so bin adjustments can be
            ' prepared against the source documents.
            PrepareBinForAdjust(strConvertingDocNumber, "GRV")
            'Load image counter
            For lngAcrossLines As Integer = 1 To flxPurchases.Rows.Count - 1
                'We will do a count per line as earlier on we will do an SQL to check if the item is different from the one already has the image count in order
                'to save some memory. But in this form where people can copy anything various kinds from multiple records into this at any time, we will not
                'do any checks as checking will take time each time a line is copied in. Please do not optimise or change as it is not worth it since you have
                'to handle many more situations. Thanks.
                Dim cmdChk As SqlCommand = New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                ' The count query runs once per row, even when several rows carry the same part.
                cmdChk.Parameters.AddWithValue("@SQPart", flxPurchases.Item(lngAcrossLines, 1))
                Dim objRslt As Object = cmdChk.ExecuteScalar
                'Try to retrieve count of images per part
                Dim intCount As Integer = 0
                ' The images button reflects only the last row whose count parsed, so a part with
                ' images earlier in the grid is not enough on its own to enable it.
                If Integer.TryParse(objRslt.ToString, intCount) Then
                    flxPurchases.Item(lngAcrossLines, 49) = intCount
                    'Link button in toolbar to enable check for images
                    btnViewImages.Enabled = intCount > 0
                End If
            Next

            ' This runs after the detail loop so that the sales order and customer captured from
            ' the lines replace any quote values set from the headers.
            If blnSalesOrderCopy And Not blnSalesOrderCopyMulti Then
                txtARRef.Text = strSalesOrderDocNumber
                txtARCustNumber.Text = strSalesOrderCustName
            End If

            ' The vendor settings are loaded after the grid is filled. The connection is then
            ' reopened if needed, because the queries below still use it.
            RetrieveVendorSettings(True)
            If cn.State <> ConnectionState.Open Then cn.Open()
            If blnIsForeign Then
                ' The exchange rate is loaded only when the last header read was foreign.
                LoadExchangeRate()
            End If

            ' This first pass runs with blnDontCalcTotals and blnPosted still true. The pass at
            ' the end of the method repeats the edit on column 4 with both flags cleared.
            For x As Integer = 1 To flxPurchases.Rows.Count - 1
                FlxAfterEdit(4, x, False)
            Next x

            ' The form is locked as it would be for a saved record. Then only the controls a
            ' conversion may edit are unlocked, and navigation, save, remove, adjust and credit
            ' stay off.
            LockDownAfterRecord()

            ' Marks the form as holding converted goods-received documents for any code that
            ' checks this flag.
            blnConvertingGV = True
            cboTerms.Enabled = True
            cboBuyer.Enabled = True
            cboDepartment.Enabled = PL_DepartmentsEnabled
            cboStatusType.Enabled = True
            nudExchange.Enabled = True
            cmdExchange.Enabled = True
            cboField1.Enabled = True
            cboField2.Enabled = True
            cboField3.Enabled = True
            cboField4.Enabled = True
            cboField5.Enabled = True
            cboField6.Enabled = True
            cboField7.Enabled = True
            cboField8.Enabled = True
            cboField9.Enabled = True
            cboField10.Enabled = True
            cboField11.Enabled = True
            cboField12.Enabled = True
            chkBookmark.Enabled = True
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            btnChangeDocInfo.Enabled = False
            btnAdditionalCosts.Enabled = False
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True
            cboDelLocations.Enabled = True
            txtShipTo.ReadOnly = False
            btnAdjust.Enabled = False
            btnCredit.Enabled = False
            mnuFileRemove.Enabled = False
            btnCopySO.Enabled = True
            btnRecord.Enabled = True
            btnSave.Enabled = False
            mnuPurchasesCenters.Enabled = False
            mnuAssetsReallocate.Enabled = False
            flxPurchases.AllowDelete = True
            flxPurchases.AllowEditing = True
            txtNotes.ReadOnly = False
            cboPayment.Enabled = blnPaymentsEnabled
            cmdPaymentAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtSource.ReadOnly = False
            txtReference.ReadOnly = False
            txtAddInfo.ReadOnly = False
            ' Index 0 of the payment list hides the payment account fields. Any other choice shows
            ' them.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdPaymentAcct.Visible = True
            End If

            For x As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Each row's part must exist in tblInv. If it does not, InventoryNotFoundException
                ' is raised, and the outer Catch shows the error and clears the form.
                Dim cmdChk2 As SqlCommand = New SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdChk2.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(x, 1))).SqlDbType = SqlDbType.NVarChar
                Using drReader As SqlDataReader = cmdChk2.ExecuteReader(CommandBehavior.SingleRow)
                    drReader.Read()
                    If drReader.HasRows Then
                        flxPurchases.Item(x, 16) = drReader(0)
                        flxPurchases.Item(x, 19) = drReader(1)
                        flxPurchases.Item(x, 20) = drReader(2)
                        flxPurchases.Item(x, 21) = drReader(3)
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " & flxPurchases.Item(x, 1))
                    End If
                    drReader.Close()
                End Using

                If Not oTaxCodes.TaxNotSetup Then
                    ' Item exemptions are read per row and combined with the vendor exemptions and
                    ' tax codes into a new clTaxLine. That object replaces whatever was
                    ' deserialized into column 15.
                    Dim oItemExemptions As New clTaxExemptions
                    Dim cmdChk3 As SqlCommand = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdChk3.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(x, 1)))
                    Using drReader3 As SqlDataReader = cmdChk3.ExecuteReader
                        While drReader3.Read
                            oItemExemptions.Add(drReader3(0))
                        End While
                        drReader3.Close()
                    End Using

                    ''Create new object
                    Dim oTaxLine As New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
                    '' Enter initial values into object
                    oTaxLine.InputTaxCode = flxPurchases.Item(x, 12)
                    oTaxLine.InputLineAmount = flxPurchases.Item(x, 14)
                    flxPurchases.Item(x, 15) = oTaxLine

                    ''If there is only one tax code, then force into that code. If more than one, we are unable to rapportion the value
                    ''entered. Thanks.
                    If oTaxLine.Count = 1 And flxPurchases.Item(x, 13) <> 0 Then
                        ' With exactly one tax code and a non-zero stored tax amount, that amount
                        ' is forced into the single detail line and read back. Otherwise the tax
                        ' is recomputed from the code and line total, because an amount cannot be
                        ' split across several codes.
                        oTaxLine.DetailLine(0).EnterTaxAmount = flxPurchases.Item(x, 13)
                        flxPurchases.Item(x, 13) = oTaxLine.ReturnTotalTax
                    Else
                        flxPurchases.Item(x, 13) = oTaxLine.ReturnTotalTax
                    End If

                Else
                    ' When tax is not set up, the tax code is blanked and column 15 keeps whatever
                    ' the detail loop left there.
                    flxPurchases.Item(x, 12) = ""
                End If
            Next

            ' The cell at row 1, column 2 is selected only when at least one line was loaded.
            If flxPurchases.Rows.Count > 1 Then
                flxPurchases.Select(1, 2, True)
            End If

            'load attachments
            Dim oSplit() As Object = DocNumber.Replace("'", "").Split(",")
            ' Every attachment found for each source document is saved again under strTempGuid
            ' with its document ID cleared. SetExistingFiles then uses that same key to set up the
            ' files button.
            For Each s As Object In oSplit
                Dim dalTemp As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                Dim docToLoad As New Global.Palladium.DAL.Document
                docToLoad.strDocumentNumber = s.ToString
                For Each docResult As Global.Palladium.DAL.Document In dalTemp.Documents_Search(docToLoad)
                    docResult.strDocumentNumber = strTempGuid
                    docResult.lngDocumentID = Nothing
                    dalTemp.Documents_Save(docResult)
                Next
            Next
            Try
                ' A failure while showing the attachments is logged and does not stop the load.
                Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Catch ex As Exception
                Global.Palladium.Controls.InteropHelper.LogError(ex)
            End Try

        Catch excError As Exception
            ' The flag is reset, the form cleared and revision details refreshed before leaving.
            ' Exit Sub skips every post-load step below, but the Finally block still runs.
            blnDontCalcTotals = False
            ErrorDialog.Show(excError, Me)
            Call ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' Errors while closing the connection are ignored, so the Finally block can always
                ' restore grid drawing.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch excError As Exception
            End Try
            ' Drawing is turned back on in both the success and failure paths, because it was
            ' switched off before the detail loop.
            flxPurchases.Redraw = True
        End Try
        ' The converted document gets the next document number rather than any number from the
        ' source documents.
        txtDocNumber.Text = GetNextDocNumber()
        ' Payment terms for the vendor are fetched only when payments are enabled.
        If cboPayment.Enabled = True Then FetchPaymentTerms(txtVendNumber.Text)
        ' Both flags are cleared before the second FlxAfterEdit pass and CalcTotals, so these
        ' calls run in normal editing mode.
        blnPosted = False
        blnDontCalcTotals = False
        For x As Integer = 1 To flxPurchases.Rows.Count - 1
            Call FlxAfterEdit(4, x)
        Next x
        ' After the rows are replayed, the grid is checked so a new entry row can be added if one
        ' is needed.
        ValidateGridAddNewIfNeeded()

        txtVendInvNo.ReadOnly = False
        ' Totals are recalculated from the finished grid once the load flags are off.
        CalcTotals()
        mnuViewConvDoc.Enabled = True
        flxPurchases.AutoSizeRows()
        ' When a stored tax object could not be read, the tax object is rebuilt for every row from
        ' columns 1, 12, 14 and 13, and the result goes into column 15.
        If blnSerialNotFound Then ' recalculate the tax
            For x As Integer = 1 To flxPurchases.Rows.Count - 1
                ReCalcuateTaxObject(x, 1, 12, 15, 14, 13)
            Next
        End If

    End Sub

#End Region

End Class
End Namespace
