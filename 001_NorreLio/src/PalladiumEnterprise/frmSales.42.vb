' Converts an existing issue requisition into a new, unsaved sales document on this form. The
' method first moves any documents filed under the requisition number to the form's temporary
' GUIDs. It then copies the requisition header into the form controls and loads its lines into
' flxSales. Several passes over the grid follow, adding image counts, dimensions, serial numbers,
' bin quantities, part attributes and tax objects. Form flags such as blnLoadingOrConverting,
' blnDontCalcTotals and blnPosted are held through the load, and one shared connection cn serves
' every command. Any failure in the main load shows an error and clears the form. A successful
' load ends by taking a new document number, recalculating totals and choosing the delivery
' location.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Load Req For Conversion"

    ''' <summary>
    ''' Rebuilds the form from requisition DocNumber. The order is header, lines, per-line passes,
    ''' then totals. If the main Try fails, the Catch exits before a document number is assigned, so
    ''' a failed conversion leaves a cleared form rather than a partly filled one.
    ''' </summary>
    Private Sub LoadReqForConversion(ByVal DocNumber As String)
        Dim blnSkipLoad As Boolean
        blnLoadingOrConverting = True
        ' This value is bound to @SQDocNumber in the header, line and serial queries, and it is
        ' written to column 88 of every loaded line.
        strExistingReqNumber = DocNumber
        Dim TempDocument As Global.Palladium.DAL.Document
        Dim dal As Global.Palladium.DAL.DAL
        strREName = ""
        blnSkipLoad = False
        blnConvertingReq = True
        Try

            'Open the database
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Reset form
            blnDontCalcTotals = True
            blnPosted = True
            ' Count 1 keeps only the fixed header row, so data rows start at index 1, as every
            ' loop below assumes.
            flxSales.Rows.Count = 1
            cboDelLocations.SelectedIndex = -1
            cboDelMethods.SelectedIndex = -1

            'Instantiate document object and the DAL
            dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            TempDocument = New Global.Palladium.DAL.Document
            ' Only the document number is set, so the search matches every document filed under
            ' this requisition number.
            TempDocument.strDocumentNumber = DocNumber

            'Update the documents so that the other documents don't have the same GUID
            For Each dh In dal.Documents_Search(TempDocument)
                dh.strDocumentNumber = strTempGuid
                dh.lngDocumentID = Nothing
                dal.Documents_Save(dh)
            Next

            'Update the POD documents so that the other documents don't have the same GUID
            Dim pod As New Global.Palladium.DAL.Document
            pod.strDocumentNumber = DocNumber
            pod.strType = "POD"
            For Each d In dal.Documents_Search(pod)
                d.strDocumentNumber = strPODGuid
                d.lngDocumentID = Nothing
                d.strType = "POD"
                dal.Documents_Save(d)
            Next


            'Commands to retrieve header data
            Dim cmd As New SqlCommand("SELECT tblInvIssReqDoc.*," &
                                 "strCustNumber,strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strTenderType " &
                                 "FROM tblInvIssReqDoc " &
                                 "INNER JOIN tblEmployees ON tblInvIssReqDoc.strEmpNumber = tblEmployees.strEmpNumber " &
                                 "INNER JOIN tblCustomers ON tblEmployees.strCustNumber=tblCustomers.strCustName WHERE tblInvIssReqDoc.strInvIssReqDocID = @SQDocNumber", cn)
            ' Each requisition line gives one row, ordered by intLineNo. STUFF(... FOR XML
            ' PATH('')) joins the line's bins and drops the leading comma, so bins A1 and B2 give
            ' ",A1,B2", which becomes "A1,B2". A line without bins gives ''.
            Dim cmdLines As New SqlCommand("SELECT tblInvIssReqDocDT.strInvIssReqDocID,tblInvIssReqDocDT.intLineNo,tblInvIssReqDocDT.strPartNumber, tblInv.strDesc AS strPartDesc," &
                                      "tblInvIssReqDoc.strLocName AS strLocation,decQty,decUnitCost,decAmount,decReqQty,tblInvIssReqDoc.strEmpNumber" & vbTab & ",ISNULL(tblInvIssReqDocDTPrj.strProjNumber, '') AS strProjNumber" & vbTab & ",tblInv.bitInvSerialType" & vbTab & ",tblInv.strDimProCode" & vbTab & ",tblInv.strUnitOfMeasure,tblInv.strStockUnit,tblInv.intType,strExtendedDesc AS strPartExtendedDesc,ISNULL(tblInvSerialTypes.bitDimensionExist, 0) AS bitDimensionExist," &
                                      "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId  FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTBin.intLineNo) FOR XML PATH('')), 1, 1, ''), '') AS strBinCode," &
                                      "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTBin.intLineNo) FOR XML PATH('')), 1, 1, ''), '') AS lngBinId " &
                                      "FROM tblInvIssReqDocDT " &
                                      "INNER JOIN tblInvIssReqDoc ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID " &
                                      "INNER JOIN tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                      "WHERE tblInvIssReqDocDT.strInvIssReqDocID = @SQDocNumber ORDER BY tblInvIssReqDocDT.intLineNo", cn)

            ' Both commands bind the same parameter name to the same requisition number.
            cmd.Parameters.AddWithValue("@SQDocNumber", strExistingReqNumber)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", strExistingReqNumber)

            'Populate Header Info
            Dim rowi As Integer
            Dim CustName As String
            Using rsSales As System.Data.DataTableReader = JSqlCommand.ExecuteReader(cmd)
                ' The result of Read is not checked. With no header row, the first field read
                ' throws, and the outer Catch clears the form.
                rsSales.Read()

                ' The required date is the journal date plus 7 days. If that date lies outside the
                ' picker's range, setting Value throws. The catch then raises MaxDate if needed
                ' and sets MinDate to that same date, so the value fits. For example, a journal
                ' date of the 10th gives the 17th, and a MaxDate of the 15th is raised to the
                ' 17th.
                Try
                    'Set Req Date
                    dtpReqDate.Value = CDate(rsSales("dteJournalDate")).AddDays(7)
                Catch ex As Exception
                    If dtpReqDate.MaxDate < CDate(rsSales("dteJournalDate")).AddDays(7) Then
                        dtpReqDate.MaxDate = CDate(rsSales("dteJournalDate")).AddDays(7)
                    End If
                    dtpReqDate.MinDate = CDate(rsSales("dteJournalDate")).AddDays(7)
                    dtpReqDate.Value = CDate(rsSales("dteJournalDate")).AddDays(7)
                End Try

                txtCustNumber.Text = CStr(rsSales("strCustNumber"))
                CustName = ""
                ' The first address line is the customer name. The delivery location lookup
                ' after the load reads this first line.
                If Len(CStr(rsSales("strCustDesc"))) > 0 Then CustName = CStr(rsSales("strCustDesc")) & vbCrLf
                ' Only strSuburb is checked for DBNull, so the other address columns must hold
                ' strings, since CStr of DBNull throws. City and province share one line with two
                ' spaces after each, while postal code and country each start a new line.
                If Len(CStr(rsSales("strStreet1"))) > 0 Then CustName = CustName & CStr(rsSales("strStreet1")) & vbCrLf
                If Len(CStr(rsSales("strStreet2"))) > 0 Then CustName = CustName & CStr(rsSales("strStreet2")) & vbCrLf
                If Not (IsDBNull(rsSales("strSuburb"))) AndAlso Len(CStr(rsSales("strSuburb"))) > 0 Then CustName = CustName & CStr(rsSales("strSuburb")) & vbCrLf
                If Len(CStr(rsSales("strCity"))) > 0 Then CustName = CustName & CStr(rsSales("strCity")) & "  "
                If Len(CStr(rsSales("strProvince"))) > 0 Then CustName = CustName & CStr(rsSales("strProvince")) & "  "
                If Len(CStr(rsSales("strPostal"))) > 0 Then CustName = CustName & vbCrLf & CStr(rsSales("strPostal"))
                If Len(CStr(rsSales("strCountry"))) > 0 Then CustName = CustName & vbCrLf & CStr(rsSales("strCountry"))

                'assign the tender type to object connected to the customer field
                strCustomerDefaultTenderType = CStr(rsSales("strTenderType"))

                ' Both boxes get the same text. The first line of txtShipTo is used after the load
                ' to find the delivery location.
                txtCustomerInfo.Text = CustName
                txtShipTo.Text = CustName
                ' Subtotal and total start at the requisition decTotal with VAT at zero.
                ' CalcTotals near the end recomputes them from the lines.
                nudSubTotal.Value = CDec(rsSales("decTotal"))
                nudVAT.Value = 0
                nudTotal.Value = CDec(rsSales("decTotal"))
                txtNotes.Text = ""
                nudExchange.Value = 1
                ' A DBNull department selects index 0.
                If Not IsDBNull(rsSales("intDept")) Then
                    For rowi = 1 To cboDepartment.Items.Count - 1
                        ' Department items from index 1 must start with a number followed by a
                        ' space, or CInt throws. There is no exit on a match, so the last
                        ' matching item wins.
                        If CInt(Split(CStr(cboDepartment.Items(rowi)), " ")(0)) = CInt(rsSales("intDept")) Then
                            cboDepartment.SelectedIndex = rowi
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If

                cboField1.SelectedIndex = -1
                cboField2.SelectedIndex = -1
                cboField3.SelectedIndex = -1
                cboField4.SelectedIndex = -1
                cboField5.SelectedIndex = -1
                cboField6.SelectedIndex = -1
                cboField7.SelectedIndex = -1
                cboField8.SelectedIndex = -1
                cboField9.SelectedIndex = -1
                cboField10.SelectedIndex = -1
                cboField11.SelectedIndex = -1
                cboField12.SelectedIndex = -1
                decOverallDisc = 0
                nudDiscount.Value = 0
                cboStatusType.SelectedIndex = -1
                chkBookmark.Checked = False
                txtAddInfo.Text = ""
                ' The reference field carries the requisition ID into the new document.
                txtReference.Text = CStr(rsSales("strInvIssReqDocID"))
                cboSalesPerson.SelectedIndex = -1
                nudDeliveryCost.Value = 0

                strEDI = ""

                rsSales.Close()
            End Using

            ' This runs only once txtCustNumber holds the requisition's customer.
            RetrieveCustomerSettings(True, False)

            'Load the required exchange rate with customer's credit terms code
            If StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, vbTextCompare) <> 0 And PL_MulticurrencyEnabled Then
                LoadExchangeRate()
            End If

            flxSales.Redraw = True

            'Process details
            rowi = 0
            Using oDR As System.Data.DataTableReader = JSqlCommand.ExecuteReader(cmdLines)
                While oDR.Read
                    Dim oRow As C1.Win.C1FlexGrid.Row

                    ' The grid was cut back to its header row, so rowi matches the index of the
                    ' row just added: the first line is row 1. FlxAfterEdit relies on that row
                    ' number.
                    oRow = flxSales.Rows.Add

                    rowi = rowi + 1

                    'Populate fields with retrieved data
                    oRow(0) = CInt(oDR("intLineNo"))
                    oRow(1) = CStr(oDR("strPartNumber"))
                    oRow(2) = CStr(oDR("strPartDesc"))

                    blnDontCalcTotals = False
                    ' Part number and description must already be in columns 1 and 2 when this
                    ' runs, because it handles the row as a part-number edit in column 1. Totals
                    ' are unblocked first so the edit logic runs. The columns written after it
                    ' (location, quantities, units and the rest) override whatever this call set
                    ' in them.
                    FlxAfterEdit(1, rowi, False, False, False, False, False, False, True, False, 1, False, True, False)

                    ' The location goes to columns 3 and 85. Column 86 keeps the full comma list
                    ' of bin codes, and column 5 shows either the single code or "<Multiple>".
                    oRow(3) = CStr(oDR("strLocation"))
                    oRow(85) = CStr(oDR("strLocation"))
                    oRow(86) = CStr(oDR("strBinCode"))
                    If CStr(oDR("strBinCode")).Contains(",") Then 'if multiline bin then set to <Multiple>
                        oRow(5) = "<Multiple>"
                    Else
                        oRow(5) = CStr(oDR("strBinCode"))
                    End If

                    'This condition has been implemeneted to check the bin from pick list assign screen which
                    'has been assigned to item line in requistion for convertion part.
                    If Not IsNothing(oDR("lngBinId")) And Not String.IsNullOrWhiteSpace(CStr(oDR("lngBinId"))) Then
                        ' Column 84 takes the comma list of bin IDs, in the same element order as
                        ' the codes in column 86, or "" when there are none.
                        oRow(84) = CStr(oDR("lngBinId"))
                    Else
                        oRow(84) = ""
                    End If
                    ' The requisition line number is also kept in columns 82 and 90. Column 82 is
                    ' later passed to getAllBinItems.
                    oRow(82) = CInt(oDR("intLineNo"))
                    ' The requisition quantity is copied into columns 4, 39, 47 and 83.
                    oRow(4) = CDec(oDR("decQty"))
                    oRow(39) = CDec(oDR("decQty"))
                    oRow(47) = CDec(oDR("decQty"))
                    oRow(83) = CDec(oDR("decQty"))
                    oRow(7) = CStr(oDR("strUnitofMeasure"))
                    oRow(41) = 0 'Equal the Price Used field
                    oRow(40) = CStr(oDR("strStockUnit"))
                    oRow(15) = CInt(oDR("intType"))
                    oRow(38) = CStr(oDR("strProjNumber"))
                    ' The field is used directly as a Boolean. Column 43 controls whether the
                    ' serial pass below loads serials for this row.
                    If oDR("bitInvSerialType") Then
                        oRow(43) = CBool(oDR("bitInvSerialType"))
                    Else
                        oRow(43) = False
                    End If

                    oRow(48) = 0
                    oRow(55) = CStr(oDR("strDimProCode"))
                    oRow(62) = CStr(oDR("strPartExtendedDesc"))
                    oRow(70) = 0D 'Dimension Price
                    oRow(71) = 0D 'Dimension Type
                    oRow(72) = CStr(oDR("strUnitOfMeasure")) 'Dimension Unit
                    oRow(73) = False
                    oRow(74) = False
                    oRow(75) = False
                    oRow(76) = False
                    oRow(78) = CBool(oDR("bitDimensionExist")) 'bitDimensionExist
                    oRow(87) = True
                    ' Column 87 set to True, column 88 and column 90 tie the grid line back to its
                    ' source requisition line.
                    oRow(88) = strExistingReqNumber
                    oRow(90) = CInt(oDR("intLineNo"))
                    ' Every row gets a fresh GUID on each load, so two rows for the same part
                    ' still have distinct keys.
                    oRow(79) = Guid.NewGuid()
                    oRow(91) = False
                    oRow(92) = ""
                    oRow(93) = 0
                    oRow(94) = 0
                    oRow(9) = 0


                    ' Column 0 is written again as the last step, so the row leaves the loop
                    ' holding the requisition line number, whatever the earlier calls wrote there.
                    oRow(0) = CInt(oDR("intLineNo"))
                End While

                oDR.Close()
            End Using

            'Loads Dimensions Values for Items
            DimensionsList.Clear()
            For Row = 1 To flxSales.Rows.Count - 1
                If String.IsNullOrWhiteSpace(flxSales(Row, 1)) = False Then
                    ' Column 51 stores the image count for the row. Each row overwrites
                    ' btnViewImages.Enabled, so the button ends up reflecting only the last row
                    ' with a part. For example, rows with 2 images and then 0 images leave it
                    ' disabled.
                    Dim cmdCheck_Img As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                    cmdCheck_Img.Parameters.AddWithValue("@SQPart", CStr(flxSales(Row, 1)))
                    Dim objImgCount As Object = cmdCheck_Img.ExecuteScalar()
                    Dim intCheck_ImgCount As Integer = 0

                    If Integer.TryParse(objImgCount.ToString, intCheck_ImgCount) = True Then
                        flxSales(Row, 51) = intCheck_ImgCount
                        If intCheck_ImgCount > 0 Then
                            btnViewImages.Enabled = True
                        Else
                            btnViewImages.Enabled = False
                        End If
                    End If

                    ' Dimensions are read from tblInvoiceDocDimensions, keyed by
                    ' strExistingDANumber and the row's column 0 line number.
                    Dim cmdDim As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, " &
                                                    "strDimColHeading, bitVisible, bitAllowEditing " &
                                                    "FROM tblInvoiceDocDimensions " &
                                                    "WHERE strInvDocID = @SQstrInvDocID " &
                                                    "AND intDocLineNo = @SQintDocLineNo", cn)
                    cmdDim.Parameters.AddWithValue("@SQstrInvDocID", CObj(strExistingDANumber))
                    cmdDim.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxSales(Row, 0)))
                    Using dimReader As SqlDataReader = cmdDim.ExecuteReader
                        If dimReader.HasRows = True Then
                            ' Only rows that have dimension rows get a new GUID in column 69. That
                            ' GUID links the row to the LineDimensionProfile added to
                            ' DimensionsList, and other rows keep column 69 unchanged.
                            flxSales(Row, 69) = Guid.NewGuid()
                            Dim ds As New LineDimensionProfile
                            ds.DocGUID = flxSales(Row, 69)
                            While dimReader.Read
                                Dim odimline As New Dimensions
                                odimline.LineNo = dimReader(0)
                                odimline.ColNo = dimReader(1)
                                odimline.Value = dimReader(2)
                                odimline.ColHeading = dimReader(3)
                                odimline.Visible = dimReader(4)
                                odimline.AllowEditing = dimReader(5)
                                ds.ProfileItems.Add(odimline)
                            End While
                            DimensionsList.Add(ds)
                        End If
                    End Using
                End If
            Next

            For r = 1 To flxSales.Rows.Count - 1
                'If serial number needs to be re-assigned then load the serial number col
                If CBool(flxSales(r, 43)) = True Then

                    ' The ordinals used below come from two places. Ordinals 2 to 9 come from
                    ' tblInvIssReqDocDTSerial.*, and 10 to 13 are the computed
                    ' status-plus-document text, dimension flag, dimension and bin code. The
                    ' computed ones therefore depend on that table having exactly ten columns in
                    ' that order. IntTotalCount is the quantity of the same serial already on
                    ' invoice lines drawn from this requisition line and bin.
                    Dim cmdSer As New SqlCommand("SELECT tblInvIssReqDocDTSerial.*," &
                                                 "CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID, '') ELSE '' END," &
                                                 "CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist, 0) ELSE 0 END," &
                                                 "CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension, '') ELSE '' END," &
                                                 "ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblInvIssReqDocDTSerial.lngBinId), '') AS strBinCode," &
                                                 "ISNULL((SELECT Sum(InvDTSerail.decQty) AS TotalUsed " &
                                                 "FROM tblInvoiceDocDT AS InvDT " &
                                                 "INNER JOIN tblInvoiceDocDTSerial AS InvDTSerail ON InvDT.strInvDocID = InvDTSerail.strInvDocID AND InvDT.intLineNo = InvDTSerail.intLineNo " &
                                                 "WHERE InvDT.strOrdDADocID = tblInvIssReqDocDTSerial.strInvIssReqDocID AND InvDT.intDALineNo = tblInvIssReqDocDTSerial.intLineNo AND InvDTSerail.strSerialNumber = tblInvIssReqDocDTSerial.strSerialNumber AND InvDTSerail.lngBinID = tblInvIssReqDocDTSerial.lngBinID AND InvDT.strPartNumber = tblInvIssReqDocDT.strPartNumber), 0) AS IntTotalCount " &
                                                 "FROM tblInvIssReqDocDT " &
                                                 "INNER JOIN tblInvIssReqDocDTSerial ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTSerial.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTSerial.intLineNo " &
                                                 "LEFT JOIN tblInvSerialExt ON tblInvIssReqDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvIssReqDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                                 "WHERE tblInvIssReqDocDT.strInvIssReqDocID = @SQDocNumber AND tblInvIssReqDocDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                    cmdSer.Parameters.AddWithValue("@SQDocNumber", strExistingReqNumber)
                    ' Column 0 holds the requisition line number.
                    cmdSer.Parameters.AddWithValue("@SQLineNo", CInt(flxSales(r, 0)))

                    ' Each serial row gets its own collection, which becomes that row's UserData.
                    oSerialNumbers = New clSerialNumbers
                    Using oSER As System.Data.DataTableReader = JSqlCommand.ExecuteReader(cmdSer)

                        While oSER.Read
                            Dim oSerial As New clSerialNumber

                            ' On this path, a serial-lot-type-0 entry with history is kept only
                            ' when its last document ID matches strExistingDANumber. All other
                            ' entries are taken as they are. In both cases the quantity is the
                            ' stored quantity minus IntTotalCount, and serials with nothing left
                            ' are dropped: a quantity of 5 with 3 used adds 2, while 5 used skips
                            ' the serial.
                            If intDAAccrualType = 0 And blnConvertingDA = True Then
                                If CInt(oSER(8)) = 0 And CStr(oSER(10)).Length > 0 Then
                                    ' Column 10 is a status digit followed by a document ID. For
                                    ' example, "3INV001" gives status 3, str3 "INV001", and st2
                                    ' "3IN", from which LastDoc takes "IN".
                                    Dim st2 As String = CStr(oSER(10)).Substring(0, 3)
                                    Dim str3 As String = CStr(oSER(10)).Substring(1)
                                    Dim intLastStatus As Integer = CInt(st2.Substring(0, 1))
                                    Dim intLastDocNumber As Integer = 0
                                    If StrComp(str3, strExistingDANumber, vbTextCompare) = 0 Then
                                        If st2.Length > 0 Then
                                            intLastDocNumber = 2
                                            If intLastStatus <> intLastDocNumber Or StrComp(str3, strExistingDANumber, vbTextCompare) <> 0 Then
                                                oSerial.LastDoc = st2.Substring(1, 2)
                                            End If
                                        End If
                                        oSerial.LastStatus = intLastStatus
                                        oSerial.LineNumber = CInt(r)
                                        oSerial.SerialNumber = CStr(oSER(2))
                                        oSerial.Location = CStr(flxSales(r, 3))
                                        oSerial.Quantity = CDec(oSER(3)) - CDec(oSER("IntTotalCount"))
                                        oSerial.Unit = oSER(4)
                                        oSerial.ExpiryDateExists = oSER(6)
                                        If oSER(6) Then
                                            oSerial.ExpiryDate = oSER(7)
                                        End If
                                        oSerial.SerialLotType = oSER(8)
                                        oSerial.DimensionExists = oSER(11)
                                        oSerial.Dimension = oSER(12)
                                        ' A DBNull bin ID becomes 0.
                                        oSerial.BinID = CLng(IIf(Not oSER(9) Is DBNull.Value, oSER(9), 0))
                                        oSerial.Bin = oSER(13)
                                        If oSerial.Quantity > 0 Then
                                            oSerialNumbers.Add(oSerial)
                                        End If
                                    End If
                                Else
                                    oSerial.LineNumber = CInt(r)
                                    oSerial.SerialNumber = CStr(oSER(2))
                                    oSerial.Location = CStr(flxSales(r, 3))
                                    oSerial.Quantity = CDec(oSER(3)) - CDec(oSER("IntTotalCount")) 'Qty makes modification
                                    oSerial.Unit = oSER(4)
                                    oSerial.ExpiryDateExists = oSER(6)
                                    If oSER(6) Then
                                        oSerial.ExpiryDate = oSER(7)
                                    End If
                                    oSerial.SerialLotType = oSER(8)
                                    oSerial.DimensionExists = oSER(11)
                                    oSerial.Dimension = oSER(12)
                                    oSerial.BinID = CLng(IIf(Not oSER(9) Is DBNull.Value, oSER(9), 0))
                                    oSerial.Bin = oSER(13)
                                    If oSerial.Quantity > 0 Then
                                        oSerialNumbers.Add(oSerial)
                                    End If
                                End If
                            Else
                                ' On this path every serial row is added with no
                                ' remaining-quantity filter. The quantity is the stored value made
                                ' positive, so -4 gives 4. LastDoc is set when the status is not 2
                                ' or the document ID differs from strExistingDANumber.
                                If CInt(oSER(8)) = 0 And CStr(oSER(10)).Length > 0 Then
                                    Dim st2 As String = CStr(oSER(10)).Substring(0, 3)
                                    Dim str3 As String = CStr(oSER(10)).Substring(1)
                                    Dim intLastStatus As Integer = CInt(st2.Substring(0, 1))
                                    If st2.Length > 0 Then
                                        Dim intLastDocNumber As Integer = 0
                                        intLastDocNumber = 2
                                        If intLastStatus <> intLastDocNumber Or StrComp(str3, strExistingDANumber, vbTextCompare) <> 0 Then
                                            oSerial.LastDoc = st2.Substring(1, 2)
                                        End If
                                    End If
                                    oSerial.LastStatus = intLastStatus
                                End If
                                oSerial.LineNumber = CInt(r)
                                oSerial.SerialNumber = CStr(oSER(2))
                                oSerial.Location = CStr(flxSales(r, 3))
                                oSerial.Quantity = CDec(oSER(3)) * IIf(CDec(oSER(3)) < 0, -1, 1)
                                oSerial.Unit = oSER(4)
                                oSerial.ExpiryDateExists = oSER(6)
                                If oSER(6) Then
                                    oSerial.ExpiryDate = oSER(7)
                                End If
                                oSerial.SerialLotType = oSER(8)
                                oSerial.DimensionExists = oSER(11)
                                oSerial.Dimension = oSER(12)
                                oSerial.BinID = CLng(IIf(Not oSER(9) Is DBNull.Value, oSER(9), 0))
                                oSerial.Bin = oSER(13)
                                oSerialNumbers.Add(oSerial)
                            End If


                        End While

                        oSER.Close()
                    End Using

                    'If all numbers have been found then save the object to the row and update the Sn# col
                    If oSerialNumbers.Count > 0 Then
                        ' The collected serials stay on the row as UserData, and column 42 shows
                        ' whether any were found.
                        flxSales.Rows(r).UserData = oSerialNumbers
                        flxSales(r, 42) = "Assigned"
                    Else
                        'else set the value of the Sn# col to "Unassigned"
                        If CBool(flxSales(r, 43)) = True Then
                            flxSales(r, 42) = "Unassigned"
                        End If
                    End If

                End If

            Next

            'Clear out bin assignment list in
            'case of item repeatation in item line.
            listInvBinExtRowId.Clear()
            For Row = 1 To flxSales.Rows.Count - 1
                If String.IsNullOrWhiteSpace(flxSales(Row, 1)) = False Then
                    If CInt(flxSales(Row, 15)) <> 5 Then
                        ' Rows whose column 15 type is 5 are skipped. txtDocNumber.Text is read
                        ' here, before GetNextDocNumber fills it after the main Try.
                        getAllBinItems(CStr(flxSales(Row, 1)), CStr(flxSales(Row, 3)), CInt(flxSales(Row, 82)), CInt(flxSales(Row, 15)), txtDocNumber.Text)
                    End If

                    'This piece of code has been altered according to the Bug#180.
                    'Bug description is available at Bug tracking.
                    Dim indexOfBins() As String = CStr(flxSales(Row, 86)).Split(",")
                    Dim CountofBins() As String
                    Dim SumofBins As String
                    If Not String.IsNullOrEmpty(CStr(flxSales(Row, 84))) Then
                        SumofBins = CStr(flxSales(Row, 84))
                    Else
                        SumofBins = CStr(0)
                    End If

                    CountofBins = SumofBins.Split(",")
                    For index As Integer = 0 To indexOfBins.Count - 1
                        ' The delivery-advice bin quantity is reduced by what invoices have
                        ' already drawn from that bin. For example, a bin quantity of 10 with 4
                        ' invoiced passes 6, and no matching row passes 0. The line number
                        ' parameter is the grid row index Row, not column 82.
                        If intDAAccrualType = 0 Then
                            Dim cmdDBin As New SqlCommand("SELECT decQty, " &
                                                          "Isnull((SELECT Sum(InvDTBin.decQty) FROM tblInvoiceDocDT as InvDT " &
                                                          "inner Join tblInvoiceDocDTBin AS InvDTBin on  InvDT.strInvDocID=InvDTBin.strInvDocID " &
                                                          "And InvDT.intLineNo=InvDTBin.intLineNo " &
                                                          "WHERE InvDT.strOrdDADocID=tblOrderDocDADTBin.strOrdDADocID  " &
                                                          "and InvDT.intDALineNo=tblOrderDocDADTBin.intLineNo " &
                                                          "and InvDTBin.lngBinID=tblOrderDocDADTBin.lngBinId),0) As UseCount " &
                                                          "FROM tblOrderDocDADTBin Where strOrdDADocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                            cmdDBin.Parameters.AddWithValue("@SQstrOrdDADocID", strExistingDANumber)
                            cmdDBin.Parameters.AddWithValue("@SQintLineNo", CObj(Row))
                            cmdDBin.Parameters.AddWithValue("@SQlngBinId", CLng(CountofBins(index)))
                            Dim decDBinBinValue As Decimal = 0
                            Dim decAddedValue As Decimal = 0
                            Using reader As SqlDataReader = cmdDBin.ExecuteReader(CommandBehavior.SingleRow)
                                reader.Read()
                                If reader.HasRows Then
                                    decDBinBinValue = CDec(reader("decQty"))
                                    decAddedValue = CDec(reader("UseCount"))
                                End If
                                reader.Close()
                            End Using
                            decDBinBinValue = decDBinBinValue - decAddedValue
                            UpdateBinQtyAssignList(Row, CStr(flxSales(Row, 1)), indexOfBins(index), decDBinBinValue, CLng(CountofBins(index)), False)
                        Else
                            Dim cmdDBin As New SqlCommand("SELECT decQty FROM tblInvIssReqDocDTBin Where strInvIssReqDocID = @SQstrInvIssReqDocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                            cmdDBin.Parameters.AddWithValue("@SQstrInvIssReqDocID", strExistingReqNumber)
                            cmdDBin.Parameters.AddWithValue("@SQintLineNo", CObj(Row))
                            cmdDBin.Parameters.AddWithValue("@SQlngBinId", CLng(CountofBins(index)))
                            Dim decDBinBinValue As Decimal
                            ' When no row matches, ExecuteScalar returns Nothing, which CDec turns
                            ' into 0.
                            decDBinBinValue = CDec(cmdDBin.ExecuteScalar())
                            UpdateBinQtyAssignList(Row, CStr(flxSales(Row, 1)), indexOfBins(index), decDBinBinValue, CLng(CountofBins(index)), False)
                        End If
                    Next

                End If
            Next

            ' This runs only after every line's bin assignment list has been filled.
            PrepareBinForReqConversion()

            'Set VAT Number
            SetVATNumber(False)

            'Set Terms
            cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(ISCustTerm()))

            ' The connection is reopened if it has closed, since the passes below issue more
            ' commands on cn.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Call AfterEdit for Lines to change color if price has been changed
            For Row = 1 To flxSales.Rows.Count - 1
                If String.IsNullOrWhiteSpace(flxSales(Row, 1)) = False Then
                    FlxAfterEdit(4, Row, False, False, False, False, False, False, False, False, 1, False, False, False)
                End If
            Next

            ' The record is locked down first, and the controls below are then re-enabled, so this
            ' order must be kept. Navigation, adjust, credit, remove and save end up disabled,
            ' which leaves Record as the way to save the converted document.
            LockDownAfterRecord()

            'Enable fields
            cboTerms.Enabled = PL_oCurrentUser.ARCreditControl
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
            dtpField13.Enabled = True
            dtpField14.Enabled = True
            chkBookmark.Enabled = True
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            btnChangeDocInfo.Enabled = False
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True
            cboDelLocations.Enabled = True
            txtShipTo.ReadOnly = False
            cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
            btnAdjust.Enabled = False
            btnCredit.Enabled = False
            mnuFileRemove.Enabled = False
            btnRemove.Enabled = False
            btnRecord.Enabled = True
            btnSave.Enabled = False
            mnuSalesCenters.Enabled = False
            flxSales.AllowDelete = True
            flxSales.AllowEditing = True
            txtNotes.ReadOnly = False
            cboPayment.Enabled = blnReceiptsEnabled
            cmdReceiptAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtAddInfo.ReadOnly = False
            txtReference.ReadOnly = False
            ' The receipt account fields are shown only when a payment choice other than index 0
            ' is selected.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
            End If

            'Set Type & types relating to it
            For row = 1 To flxSales.Rows.Count - 1
                If String.IsNullOrWhiteSpace(flxSales(row, 1)) = False Then
                    ' Each part's type, price-change flag, sell-from-stock value and auto-build
                    ' flag go to columns 15, 16, 46 and 89. A missing part throws
                    ' InventoryNotFoundException, which the outer Catch turns into an error dialog
                    ' and a cleared form. LoadBOM runs after column 15 has been refreshed.
                    Dim cmdPartType As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock,bitAutoBuild FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    cmdPartType.Parameters.AddWithValue("@SQPart", CStr(flxSales(row, 1))).SqlDbType = SqlDbType.NVarChar

                    If cn.State = ConnectionState.Closed Then cn.Open()

                    Using PartReader As SqlDataReader = cmdPartType.ExecuteReader(CommandBehavior.SingleRow)
                        PartReader.Read()
                        If PartReader.HasRows Then
                            flxSales(row, 15) = CInt(PartReader(0))
                            flxSales(row, 16) = CBool(PartReader(1))
                            flxSales(row, 46) = CDec(PartReader(2))
                            flxSales(row, 89) = CBool(PartReader("bitAutoBuild"))
                        Else
                            Throw New NorreLio.Palladium.Common.Settings.InventoryNotFoundException("Item Not Found: " & CStr(flxSales(row, 1)))
                        End If
                        PartReader.Close()
                    End Using
                    LoadBOM(row, True)

                    'Load Tax Exemptions
                    If oTaxCodes.TaxNotSetup = False Then
                        Dim oLineTaxExemptions As New clTaxExemptions
                        Dim cmdPartExempt As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmdPartExempt.Parameters.AddWithValue("@SQPart", CStr(flxSales(row, 1)))

                        Using ExReader As SqlDataReader = cmdPartExempt.ExecuteReader
                            While ExReader.Read
                                oLineTaxExemptions.Add(CStr(ExReader(0)))
                            End While
                            ExReader.Close()
                        End Using

                        Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oLineTaxExemptions)
                        oTaxLine.InputTaxCode = CStr(flxSales(row, 11))
                        oTaxLine.InputLineAmount = CDec(flxSales(row, 13))
                        flxSales(row, 14) = oTaxLine
                        If oTaxLine.Count = 1 And CDec(flxSales(row, 12)) <> 0 Then
                            oTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales(row, 12))
                            flxSales(row, 12) = oTaxLine.ReturnTotalTax
                        Else
                            flxSales(row, 12) = oTaxLine.ReturnTotalTax
                        End If
                    Else
                        flxSales(row, 11) = ""
                    End If
                End If
            Next

            ' When there is at least one line, row 1 is selected starting at the location column.
            If flxSales.Rows.Count > 1 Then flxSales.Select(1, 3, True)

        Catch ex As Exception
            ' The Finally block still runs before Exit Sub, so the connection is closed and Redraw
            ' restored on the error path as well.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' Errors from closing the connection are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

            flxSales.Redraw = True
        End Try

        'Get next doc number
        txtDocNumber.Text = GetNextDocNumber(0)

        'Get terms
        If cboPayment.Enabled Then FetchPaymentTerms(txtCustNumber.Text)

        blnPosted = False
        blnDontCalcTotals = False

        ' Totals and the posted flag are cleared before this runs.
        ValidateGridAddNewIfNeeded(False, False, False, False)

        Try
            'If Sn Status <> 0 then, disable manual entry of serial numbers
            For RowsNumber As Integer = 1 To flxSales.Rows.Count - 1
                ' A row with column 91 True and a non-blank column 92 locks quantity column 4 and
                ' the last grid row for the whole grid. The line loop wrote False and "" into
                ' those columns, so the lock applies only if a later call changed them.
                If Not String.IsNullOrWhiteSpace(Convert.ToString(flxSales(RowsNumber, 92))) And flxSales(RowsNumber, 91) = True Then
                    CType(flxSales.Cols(4), C1.Win.C1FlexGrid.Column).AllowEditing = False
                    CType(flxSales.Rows(flxSales.Rows.Count - 1), C1.Win.C1FlexGrid.Row).AllowEditing = False
                End If
            Next
        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
        End Try

        ' When an IS term is selected, the whole grid becomes read-only.
        If IsISTermSelected() Then
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False
        Else
            blnIsISTerm = False
        End If


        'perform full total calculation to validate tax after all items have been loaded
        CalcTotals(False)

        'Allow the user to see docs created from here
        mnuViewConvDoc.Enabled = True

        If blnSkipLoad Then
            For r = 1 To flxSales.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(flxSales(r, 1)) Then
                    ReCalcuateTaxObject(r, 1, 11, 14, 13, 12)
                End If
            Next
        End If

        ' The current delivery method is saved first, because reloading the customer locations can
        ' change the selection. blnSPIgnore stays True until the Finally block.
        Dim DelMThod As String = ""
        Try
            blnSPIgnore = True
            Try
                DelMThod = cboDelMethods.SelectedItem
            Catch ex As Exception

            End Try

            RetrieveCustomerLocations()

            Dim tstr As String = ""
            ' The first line of the ship-to text is used to find the location. For example, "Main
            ' Depot" followed by a line break and "1 Station Rd" gives "Main Depot". When there is
            ' no line break, or the text starts with one, the whole text is used. A name that is
            ' not in the list gives index -1.
            If txtShipTo.Text.IndexOf(vbCrLf) <= 0 Then
                tstr = txtShipTo.Text
            Else
                tstr = txtShipTo.Text.Substring(0, CInt(txtShipTo.Text.IndexOf(vbCrLf)))
            End If


            cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(tstr)
            cboDelMethods.SelectedItem = DelMThod
        Catch ex As Exception
            ' If anything fails, the first location is chosen, and restoring the delivery method
            ' is attempted quietly.
            cboDelLocations.SelectedIndex = 0
            Try
                cboDelMethods.SelectedItem = DelMThod
            Catch
            End Try
        Finally
            blnSPIgnore = False
        End Try

        ' This flag is cleared only after the delivery location and method have been set.
        blnLoadingOrConverting = False

        'Load The Existing PODRequired
        If blnPODRequired Then
            ' The checkbox mirrors blnPODRequired as it stands at this point.
            chkPODRequired.Checked = True
        Else
            chkPODRequired.Checked = False
        End If

        Try
            ' The attachments button is set from files stored under the requisition number.
            ' Failures here are only logged and do not interrupt the conversion.
            General.SetExistingFiles(DocNumber, NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            InteropHelper.LogError(ex)
            ' Exception is handled so we can bear it.
        End Try
    End Sub

#End Region

End Class

End Namespace
