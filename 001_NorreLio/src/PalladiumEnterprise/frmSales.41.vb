' Loads one or more issue requisitions into the sales form so they can be converted into a new
' sales document. The header and detail rows of every listed requisition are read with two
' parameterised queries. The first header row fills the customer, address, date and reference
' controls. Each detail line becomes a grid row, with its serial numbers, dimension profile and
' bin quantities fetched per line. After that the BOMs, image counts, part flags and tax objects
' are filled in, the controls are unlocked for recording, and attached files are copied under the
' form's temporary GUIDs. Form flags such as blnPosted and blnDontCalcTotals stay set until the
' grid is complete and are cleared only on success, just before totals are recalculated.
Imports Palladium.Controls
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form


#Region "Load From Orders,Req,POD, Posted invoice and Credit"

#Region "Multiple Reqs"


    ''' <summary>
    ''' DocNumber is a comma-separated list of requisition IDs, optionally quoted. For example
    ''' "'R1','R2'" loads R1 and R2 together into one document, and all of their lines share a
    ''' single grid.
    ''' </summary>
    Private Sub LoadMultipleReqsForConversion(ByVal DocNumber As String)

        Dim blnForeignCustomer As Boolean = False
        Dim intRowCount As Integer = 500
        Dim strValue As Object = ""
        ' The raw list is kept in a form field, and the IN-clause parameters below are built from
        ' that field rather than from DocNumber directly.
        strExistingReqNumber = DocNumber
        ' Form-wide flags marking a conversion in progress; blnConvertingReq is set True again
        ' after the controls are unlocked.
        blnLoadingOrConverting = True
        blnConvertingReq = True
        strREName = ""

        Try

            ' cn is a shared form connection opened on demand; the Finally block closes it whether
            ' the load succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Held True while the header is filled. It is set back to False inside the detail loop
            ' before each FlxAfterEdit call and cleared for good only after the load succeeds.
            blnDontCalcTotals = True

            blnPosted = True

            ' Leaves only the fixed header row, so detail rows start at index 1; every later loop
            ' runs from 1 to Rows.Count - 1 for that reason.
            flxSales.Rows.Count = 1

            cboDelLocations.SelectedIndex = -1

            cboDelMethods.SelectedIndex = -1

            Dim strReqParams As String = ""
            ' Quotes are stripped because the IDs travel as parameters, not SQL literals. Spaces
            ' left by the split, as in "R1, R2", are trimmed when the parameter values are added.
            Dim arrReqNumbers() As String = strExistingReqNumber.Replace("'", "").Split(","c)
            ' Builds one placeholder per ID, e.g. two IDs give "@SQReq0,@SQReq1", so the IN clause
            ' and the parameters added below always match in count.
            For intReq As Integer = 0 To arrReqNumbers.Length - 1
                If intReq > 0 Then strReqParams &= ","
                strReqParams &= "@SQReq" & intReq
            Next

            Dim ds As DataSet = New DataSet
            ' Inner joins mean a requisition returns a header row only when its employee exists
            ' and that employee's customer number matches a customer row.
            Dim cmd As SqlCommand = New SqlCommand("SELECT tblInvIssReqDoc.*,strCustNumber,strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strTenderType FROM tblInvIssReqDoc INNER JOIN tblEmployees ON tblInvIssReqDoc.strEmpNumber = tblEmployees.strEmpNumber INNER JOIN tblCustomers ON tblEmployees.strCustNumber=tblCustomers.strCustName WHERE strInvIssReqDocID IN (" & strReqParams & ")", cn)

            ' Returns one row per requisition line, ordered by requisition and line number. For
            ' each line, the bin codes and bin IDs are joined into comma-separated strings by FOR
            ' XML PATH, with STUFF removing the leading comma. For example, two bins give
            ' strBinCode "A1,B2" and lngBinId "10,11"; ISNULL turns a line with no bins into empty
            ' strings.
            Dim cmdDT As SqlCommand = New SqlCommand("SELECT tblInvIssReqDocDT.strInvIssReqDocID,tblInvIssReqDocDT.intLineNo,tblInvIssReqDocDT.strPartNumber, tblInv.strDesc AS strPartDesc,tblInvIssReqDoc.strLocName AS strLocation,decQty,decUnitCost,decAmount,decReqQty,tblInvIssReqDoc.strEmpNumber	,ISNULL(tblInvIssReqDocDTPrj.strProjNumber, '') AS strProjNumber	,tblInv.bitInvSerialType	,tblInv.strDimProCode	,tblInv.strUnitOfMeasure,tblInv.strStockUnit,tblInv.intType,strExtendedDesc AS strPartExtendedDesc,ISNULL(tblInvSerialTypes.bitDimensionExist, 0) AS bitDimensionExist,ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId  FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTBin.intLineNo) FOR XML PATH('')), 1, 1, ''), '') AS strBinCode,ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(max)) FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvIssReqDocDTBin WHERE tblInvIssReqDocDTBin.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTBin.intLineNo) FOR XML PATH('')), 1, 1, ''), '') AS lngBinId FROM tblInvIssReqDocDT INNER JOIN tblInvIssReqDoc ON tblInvIssReqDoc.strInvIssReqDocID = tblInvIssReqDocDT.strInvIssReqDocID INNER JOIN tblInv ON tblInvIssReqDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvIssReqDocDTPrj ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTPrj.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvIssReqDocDT.strInvIssReqDocID IN (" & strReqParams & ") ORDER BY tblInvIssReqDocDT.strInvIssReqDocID,tblInvIssReqDocDT.intLineNo", cn)
            cmdDT.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            cmdDT.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)

            ' Each command gets its own parameter objects with the same names and trimmed values,
            ' because both queries filter on the same ID list.
            For intReq As Integer = 0 To arrReqNumbers.Length - 1
                cmd.Parameters.AddWithValue("@SQReq" & intReq, arrReqNumbers(intReq).Trim)
                cmdDT.Parameters.AddWithValue("@SQReq" & intReq, arrReqNumbers(intReq).Trim)
            Next

            Dim DA As SqlDataAdapter = New SqlDataAdapter
            DA.SelectCommand = cmd
            ' Header and detail rows land in separate tables of one DataSet, named "Header" and
            ' "Detail" for the reads below.
            DA.Fill(ds, "Header")
            Dim DADT As SqlDataAdapter = New SqlDataAdapter
            DADT.SelectCommand = cmdDT
            DADT.Fill(ds, "Detail")


            Dim i As Integer = 0

            Try
                ' Only the first header row fills the form, even when several requisitions are
                ' loaded. If no header row exists, Rows(0) throws, and the outer handler reports
                ' the error and clears the form.
                With ds.Tables("Header").Rows(0)

                    Try
                        ' The required date defaults to the journal date plus seven days, e.g. a
                        ' journal date of the 10th gives the 17th. If that value lies outside the
                        ' picker's range, the assignment throws, so the catch raises MaxDate if
                        ' needed, sets MinDate to that date, and assigns it again.
                        dtpReqDate.Value = CDate(.Item("dteJournalDate")).AddDays(7)
                    Catch
                        If dtpReqDate.MaxDate < CDate(.Item("dteJournalDate")).AddDays(7) Then dtpReqDate.MaxDate = CDate(.Item("dteJournalDate")).AddDays(7)
                        dtpReqDate.MinDate = CDate(.Item("dteJournalDate")).AddDays(7)
                        dtpReqDate.Value = CDate(.Item("dteJournalDate")).AddDays(7)
                    End Try

                    ' Only strSuburb is tested for DBNull below; the other address columns are
                    ' converted with CStr directly.
                    txtCustNumber.Text = .Item("strCustNumber")

                    Dim strTemp As String

                    strTemp = ""

                    ' Address block: customer description, street lines and suburb each on their own
                    ' line, then city and province on one line separated by two spaces, then
                    ' postal code and country on new lines.
                    If Len(CStr(.Item("strCustDesc"))) > 0 Then strTemp = CStr(.Item("strCustDesc")) & vbCrLf
                    If Len(CStr(.Item("strStreet1"))) > 0 Then strTemp = strTemp & CStr(.Item("strStreet1")) & vbCrLf
                    If Len(CStr(.Item("strStreet2"))) > 0 Then strTemp = strTemp & CStr(.Item("strStreet2")) & vbCrLf
                    If Not IsDBNull(.Item("strSuburb")) Then
                        If Len(CStr(.Item("strSuburb"))) > 0 Then strTemp = strTemp & CStr(.Item("strSuburb")) & vbCrLf
                    End If

                    If Len(CStr(.Item("strCity"))) > 0 Then strTemp = strTemp & CStr(.Item("strCity")) & "  "
                    If Len(CStr(.Item("strProvince"))) > 0 Then strTemp = strTemp & CStr(.Item("strProvince")) & "  "
                    If Len(CStr(.Item("strPostal"))) > 0 Then strTemp = strTemp & vbCrLf & CStr(.Item("strPostal"))
                    If Len(CStr(.Item("strCountry"))) > 0 Then strTemp = strTemp & vbCrLf & CStr(.Item("strCountry"))

                    ' Keeps the customer's default tender type in a form field for later payment
                    ' handling.
                    strCustomerDefaultTenderType = .Item("strTenderType")

                    ' The same address text fills both customer info and ship-to; ship-to is made
                    ' editable further down so it can be changed for this document.
                    txtCustomerInfo.Text = strTemp
                    txtShipTo.Text = strTemp
                    ' Subtotal and total both take the requisition's decTotal with VAT set to
                    ' zero; CalcTotals runs again once the grid is complete.
                    nudSubTotal.Value = .Item("decTotal")
                    nudVAT.Value = 0
                    nudTotal.Value = .Item("decTotal")
                    txtNotes.Text = ""
                    ' Starts at a rate of 1; LoadExchangeRate is called below only for a
                    ' foreign-currency customer when multicurrency is on.
                    nudExchange.Value = 1

                    'select appropriate department
                    If Not IsDBNull(.Item("intDept")) Then
                        ' Department entries begin with a numeric code that is compared as a
                        ' number. Index 0 is skipped because it is the entry used when intDept is
                        ' NULL. The last matching entry wins.
                        For intIndex As Integer = 1 To cboDepartment.Items.Count - 1
                            ' For example, an entry "12 Sales" yields 12, which is compared with
                            ' intDept.
                            If CInt(Split(CStr(cboDepartment.Items(intIndex)), " ")(0)) = CInt(.Item("intDept")) Then cboDepartment.SelectedIndex = intIndex
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If

                    ' User-defined field selections are cleared so nothing carries over from a
                    ' previously shown document.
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
                    ' The reference shows the first requisition's ID, since only row 0 of the
                    ' header table is read.
                    txtReference.Text = .Item("strInvIssReqDocID")

                    cboSalesPerson.SelectedIndex = -1
                    nudDeliveryCost.Value = 0

                    strEDI = ""

                End With

            Catch ex As Exception
                ' Rethrows to the outer handler, which shows the error and clears the form.
                Throw ex
            End Try

            ' Runs after txtCustNumber is set and before the currency comparison below, which
            ' reads strCustCurrencyCode.
            RetrieveCustomerSettings(True, False)


            ' StrComp with vbTextCompare ignores case, so "usd" and "USD" count as the same
            ' currency; the rate is loaded only when they differ and multicurrency is enabled.
            If StrComp(strCustCurrencyCode, PL_HomeCurrencyCode, vbTextCompare) <> 0 And PL_MulticurrencyEnabled = True Then
                LoadExchangeRate()

            End If

            ' FindStringExact returns -1 when the term text is not in the list, which leaves no
            ' term selected. The same selection is repeated after the grid is filled.
            cboTerms.SelectedIndex = cboTerms.FindStringExact(ISCustTerm())

            i = i + 1
            ' DimensionsList is emptied so it holds only the profiles added by this load. Redraw
            ' stays off while rows are added and is restored in the Finally block.
            DimensionsList.Clear()
            flxSales.Redraw = False
            ' m and k both count detail rows from 1. m is passed as the grid row index to
            ' FlxAfterEdit, and k becomes the row ID; both equal the new row's index because the
            ' grid was reset to just its header row.
            Dim k As Integer = 0
            Dim m As Integer = 0
            For Each rowDT As DataRow In ds.Tables("Detail").Rows
                With flxSales.Rows.Add

                    m = m + 1
                    k = k + 1

                    .Item(intLineNoCol) = CInt(rowDT("intLineNo"))
                    .Item(strPartNumberCol) = CStr(rowDT("strPartNumber"))
                    .Item(strPartDescCol) = CStr(rowDT("strPartDesc"))
                    ' Totals calculation is re-enabled before FlxAfterEdit runs for the
                    ' part-number column on row m. The columns assigned after this call take
                    ' precedence over anything it wrote to the same cells.
                    blnDontCalcTotals = False
                    FlxAfterEdit(1, m, False, False, False, False, False, False, True, False, Decimal.One, False, True, False)

                    .Item(strLocationCol) = CStr(rowDT("strLocation"))
                    .Item(strOrigLocationCol) = CStr(rowDT("strLocation"))
                    .Item(strBinCodeSelectedCol) = CStr(rowDT("strBinCode"))

                    ' A line with several bins shows "<Multiple>", while strBinCodeSelectedCol
                    ' keeps the full comma-separated list for the bin-quantity lookup further
                    ' down.
                    If CStr(rowDT("strBinCode")).Contains(",") Then
                        .Item(strBinCodeCol) = "<Multiple>"
                    Else
                        .Item(strBinCodeCol) = CStr(rowDT("strBinCode"))
                    End If

                    ' The query turns missing bins into an empty string, so this branch stores ""
                    ' whenever the line has no bin IDs.
                    If Not IsNothing(rowDT("lngBinId")) And Not String.IsNullOrWhiteSpace(CStr(rowDT("lngBinId"))) Then
                        .Item(lngBinIdCol) = CStr(rowDT("lngBinId"))
                    Else
                        .Item(lngBinIdCol) = ""
                    End If

                    ' The requisition quantity seeds the quantity, production, requested and
                    ' assigned columns alike, so the whole requested amount starts out assigned.
                    .Item(strRowIDCol) = k
                    .Item(decQtyCol) = CDec(rowDT("decQty"))
                    .Item(decProdQtyCol) = CDec(rowDT("decQty"))
                    .Item(decReqQtyCol) = CDec(rowDT("decQty"))
                    .Item(decAssignQtyCol) = CDec(rowDT("decQty"))

                    .Item(strUnitofMeasureCol) = CStr(rowDT("strUnitofMeasure"))
                    .Item(ISPartCol) = 0
                    .Item(strStockUnitCol) = CStr(rowDT("strStockUnit"))
                    .Item(intPartTypeCol) = CInt(rowDT("intType"))
                    .Item(strAccountENCol) = CStr(rowDT("strProjNumber"))

                    ' The serial flag drives the serial-number loading block further down for this
                    ' row.
                    If CBool(rowDT("bitInvSerialType")) Then
                        .Item(blnHasSerialCol) = CBool(rowDT("bitInvSerialType"))
                    Else
                        .Item(blnHasSerialCol) = False
                    End If
                    .Item(intRowColourCol) = 0

                    .Item(strDimProCodeCol) = CStr(rowDT("strDimProCode"))

                    .Item(strPartExtendedDescCol) = CStr(rowDT("strPartExtendedDesc"))
                    .Item(decLengthCol) = Decimal.Zero
                    .Item(decWidthCol) = Decimal.Zero
                    .Item(strDimUOMCol) = CStr(rowDT("strUnitOfMeasure"))
                    .Item(UsePartsDescCol) = False
                    .Item(UseStockDimUOMCol) = False
                    .Item(IsDimensionsReceiveCol) = False
                    .Item(IsDimensionEnt) = False
                    .Item(IsDimensionColExister) = CBool(rowDT("bitDimensionExist"))
                    .Item(IsReqItemCol) = True
                    .Item(intSourceLineNoCol) = CInt(rowDT("intLineNo"))
                    ' Each converted line gets a fresh GUID rather than reusing anything from the
                    ' requisition.
                    .Item(guiLineGuidCol) = System.Guid.NewGuid
                    .Item(IsDimensionDirtyCol) = False
                    .Item(strDimMatSelectedCol) = ""
                    .Item(intDimMatRowCol) = 0
                    .Item(intDimMatColCol) = 0
                    .Item(decMARGINCol) = 0
                    .Item(decDimUnitPrice) = Decimal.Zero
                    .Item(IsMatrixDirtyCol) = False
                    ' The margin percentage is worked out for this grid row from its source
                    ' requisition.
                    .Item(decMARGINPercentageCol) = GetLineMarginPercentage(.Index, CStr(rowDT("strInvIssReqDocID")), 0)
                    .Item(strDimProCodeCol) = CStr(rowDT("strDimProCode"))
                    .Item(strPartExtendedDescCol) = CStr(rowDT("strPartExtendedDesc"))
                    .Item(decLengthCol) = Decimal.Zero
                    .Item(decWidthCol) = Decimal.Zero
                    .Item(UseStockDimUOMCol) = False
                    .Item(IsDimensionsReceiveCol) = False
                    .Item(IsDimensionEnt) = False
                    .Item(IsDimensionColExister) = CBool(rowDT("bitDimensionExist"))
                    .Item(IsReqItemCol) = True
                    ' strSourceDocIDCol and intSourceLineNoCol link the grid row back to its
                    ' requisition line; the bin and image steps below read the document ID from
                    ' this column.
                    .Item(strSourceDocIDCol) = CStr(rowDT("strInvIssReqDocID"))
                    .Item(intSourceLineNoCol) = CInt(rowDT("intLineNo"))

                    .Item(intLineNoCol) = CInt(rowDT("intLineNo"))

                    ' Serial and lot entries recorded against the requisition line are loaded only
                    ' for serialised parts.
                    If CBool(.Item(blnHasSerialCol)) Then

                        Dim linenumer As Integer
                        linenumer = CInt(rowDT("intLineNo"))

                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' For lot type 0, the eleventh column (item 10) is a one-character status
                        ' followed by the serial's last document ID from tblInvSerialExt; for
                        ' other types it and the dimension columns are empty or zero. The ordinal
                        ' reads below rely on tblInvIssReqDocDTSerial.* supplying the first ten
                        ' columns.
                        Dim cmdT As SqlCommand = New SqlCommand("SELECT tblInvIssReqDocDTSerial.*, CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblInvIssReqDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblInvIssReqDocDTSerial.lngBinId), '') AS strBinCode, ISNULL((Select Sum(InvDTSerail.decQty) AS TotalUsed from tblInvoiceDocDT AS InvDT inner join  tblInvoiceDocDTSerial AS InvDTSerail On InvDT.strInvDocID =  InvDTSerail.strInvDocID and InvDT.intLineNo=InvDTSerail.intLineNo  WHERE InvDT.strOrdDADocID = tblInvIssReqDocDTSerial.strInvIssReqDocID AND InvDT.intDALineNo = tblInvIssReqDocDTSerial.intLineNo And InvDTSerail.strSerialNumber=tblInvIssReqDocDTSerial.strSerialNumber And InvDTSerail.lngBinID=tblInvIssReqDocDTSerial.lngBinID and InvDT.strPartNumber=tblInvIssReqDocDT.strPartNumber), 0) AS IntTotalCount FROM tblInvIssReqDocDT INNER JOIN tblInvIssReqDocDTSerial ON tblInvIssReqDocDT.strInvIssReqDocID = tblInvIssReqDocDTSerial.strInvIssReqDocID AND tblInvIssReqDocDT.intLineNo = tblInvIssReqDocDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblInvIssReqDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvIssReqDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber WHERE tblInvIssReqDocDT.strInvIssReqDocID = @SQDocNumber AND tblInvIssReqDocDT.intLineNo = @SQLineNo ORDER BY lngID", cn)
                        cmdT.Parameters.AddWithValue("@SQDocNumber", CStr(rowDT("strInvIssReqDocID")))
                        cmdT.Parameters.AddWithValue("@SQLineNo", linenumer)

                        ' oSerialNumbers is a form field, replaced with a new collection for each
                        ' serialised line; it is attached to the row's UserData only when it is
                        ' not empty.
                        oSerialNumbers = New clSerialNumbers

                        Using DRT As DataTableReader = JSqlCommand.ExecuteReader(cmdT)

                            While DRT.Read()

                                Dim dr As clSerialNumber = New clSerialNumber

                                ' Substring(0, 3) needs at least three characters of status text.
                                ' The first character is the numeric status, and Substring(1) is
                                ' the whole document ID.
                                If CInt(DRT.Item(8)) = 0 And CStr(DRT.Item(10)).Length > 0 Then
                                    Dim strStatus As String = CStr(DRT.Item(10)).Substring(0, 3)
                                    Dim strDoc As String = CStr(DRT.Item(10)).Substring(1)

                                    Dim LastStatus As Integer = CInt(strStatus.Substring(0, 1))

                                    If strStatus.Length > 0 Then
                                        Dim intCompOp As Integer = 2
                                        ' LastDoc takes the first two characters of the document
                                        ' ID unless the status is 2 and the document is this
                                        ' requisition. For requisition R1001, "2R1001" leaves
                                        ' LastDoc unset, while "1R1001" sets it to "R1".
                                        If Not (LastStatus = intCompOp) Or StrComp(strDoc, CStr(rowDT("strInvIssReqDocID")), vbTextCompare) <> 0 Then

                                            dr.LastDoc = strStatus.Substring(1, 2)

                                        End If
                                    End If


                                    dr.LastStatus = LastStatus
                                End If

                                dr.LineNumber = linenumer
                                dr.SerialNumber = CStr(DRT.Item(2))
                                ' Stores the absolute quantity, so a recorded -3 becomes 3.
                                dr.Quantity = CDec(CDec(DRT.Item(3)) * IIf(CDec(DRT.Item(3)) < 0, -1, 1))
                                dr.Unit = CStr(DRT.Item(4))
                                dr.ExpiryDateExists = CBool(DRT.Item(6))
                                ' The expiry date column is read only when the expiry flag is set.
                                If CBool(DRT.Item(6)) Then dr.ExpiryDate = CDate(DRT.Item(7))
                                dr.SerialLotType = CInt(DRT.Item(8))
                                dr.DimensionExists = CBool(DRT.Item(11))
                                dr.Dimension = CStr(DRT.Item(12))
                                ' A null bin ID becomes 0.
                                dr.BinID = CLng(IIf(Not DRT.Item(9) Is DBNull.Value, DRT.Item(9), 0))
                                dr.Bin = CStr(DRT.Item(13))
                                oSerialNumbers.Add(dr)

                            End While

                            DRT.Close()

                        End Using

                        ' "Assigned" marks rows that carry serial entries in UserData; serialised
                        ' rows with none show "Unassigned".
                        If oSerialNumbers.Count > 0 Then
                            .UserData = oSerialNumbers
                            .Item(DefineserialsCol) = "Assigned"
                        Else
                            If CBool(.Item(blnHasSerialCol)) Then .Item(DefineserialsCol) = "Unassigned"
                        End If
                    End If

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmdDimensions As SqlCommand
                    ' Dimension rows are looked up by the requisition ID and line number. When any
                    ' exist, a new GUID on the grid row links it to a fresh LineDimensionProfile
                    ' added to DimensionsList.
                    cmdDimensions = New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                    cmdDimensions.Parameters.AddWithValue("@SQstrInvDocID", CStr(rowDT("strInvIssReqDocID")))
                    cmdDimensions.Parameters.AddWithValue("@SQintDocLineNo", CInt(rowDT("intLineNo")))
                    Using drDimensions As SqlDataReader = cmdDimensions.ExecuteReader
                        If drDimensions.HasRows Then
                            .Item(guiDimProGuidCol) = System.Guid.NewGuid
                            Dim DimensionProfile As LineDimensionProfile = New LineDimensionProfile
                            DimensionProfile.DocGUID = .Item(guiDimProGuidCol)

                            While drDimensions.Read
                                Dim Dimensions As Dimensions = New Dimensions
                                Dimensions.LineNo = drDimensions(0) 'intDimLineNo
                                Dimensions.ColNo = drDimensions(1) 'intDimColNo
                                Dimensions.Value = drDimensions(2) 'decValue
                                Dimensions.ColHeading = drDimensions(3) 'strDimColHeading
                                Dimensions.Visible = drDimensions(4) 'bitVisible
                                Dimensions.AllowEditing = drDimensions(5) 'bitAllowEditing
                                DimensionProfile.ProfileItems.Add(Dimensions)
                            End While
                            DimensionsList.Add(DimensionProfile)
                        End If
                    End Using


                    ' Bin items are gathered for every part type except 5, keyed by part,
                    ' location, row ID and source document.
                    If CInt(.Item(intPartTypeCol)) <> 5 Then
                        getAllBinItems(.Item(strPartNumberCol), .Item(strLocationCol), .Item(strRowIDCol), .Item(intPartTypeCol), .Item(strSourceDocIDCol))
                    End If

                    Dim Bins As String = .Item(strBinCodeSelectedCol)

                    Dim BinIDs As String

                    ' With no bin IDs the single-bin branch looks up bin ID 0.
                    If Not String.IsNullOrEmpty(CStr(.Item(lngBinIdCol))) Then
                        BinIDs = CStr(.Item(lngBinIdCol))
                    Else
                        BinIDs = CStr(0)
                    End If

                    ' Bin codes and IDs are split and paired by position, e.g. "A1,B2" with
                    ' "10,11" pairs A1 with 10 and B2 with 11. Each bin's quantity on the
                    ' requisition line is passed to UpdateBinQtyAssignList under row ID k.
                    If Bins.Contains(",") = True Then
                        Dim binssplit() = Bins.Split(",")
                        Dim binIDssplit() = BinIDs.Split(",")

                        For j = 0 To binssplit.Count - 1
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim cmdBinQty As SqlCommand = New SqlCommand("SELECT decQty FROM tblInvIssReqDocDTBin Where strInvIssReqDocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                            cmdBinQty.Parameters.AddWithValue("@SQstrOrdDADocID", CStr(rowDT("strInvIssReqDocID")))
                            cmdBinQty.Parameters.AddWithValue("@SQintLineNo", CInt(rowDT("intLineNo")))
                            cmdBinQty.Parameters.AddWithValue("@SQlngBinId", CLng(binIDssplit(j)))
                            ' When no bin row matches, ExecuteScalar returns Nothing and CDec
                            ' turns it into 0.
                            Dim decSoldQty As Decimal = CDec(cmdBinQty.ExecuteScalar())
                            UpdateBinQtyAssignList(k, .Item(strPartNumberCol), binssplit(j), decSoldQty, CLng(binIDssplit(j)), False)
                        Next

                    Else

                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdBinQty As SqlCommand = New SqlCommand("SELECT decQty FROM tblInvIssReqDocDTBin Where strInvIssReqDocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                        cmdBinQty.Parameters.AddWithValue("@SQstrOrdDADocID", CStr(rowDT("strInvIssReqDocID")))
                        cmdBinQty.Parameters.AddWithValue("@SQintLineNo", CInt(rowDT("intLineNo")))
                        cmdBinQty.Parameters.AddWithValue("@SQlngBinId", CLng(BinIDs))
                        Dim decSoldQty As Decimal = CDec(cmdBinQty.ExecuteScalar())
                        UpdateBinQtyAssignList(k, .Item(strPartNumberCol), Bins, decSoldQty, CLng(BinIDs), False)
                    End If

                End With
            Next

            ' Runs once, after every row's bin quantities have been recorded through
            ' UpdateBinQtyAssignList.
            PrepareBinForReqConversion()

            ' BOM data is loaded for each grid row that has a part number.
            For i = 1 To flxSales.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(flxSales(i, strPartNumberCol)) Then
                    LoadBOM(i, True)
                End If
            Next

            For i = 1 To flxSales.Rows.Count - 1
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The image count is stored per row; btnViewImages is set again on each row, so
                ' its final state follows the last row's count.
                Dim cmdImage As SqlCommand = New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                cmdImage.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(i, strPartNumberCol)))
                Dim i2 As Object
                i2 = cmdImage.ExecuteScalar
                Dim result As Integer = 0
                If Integer.TryParse(i2.ToString, result) Then
                    flxSales.Item(i, internalImagesCol) = result
                    btnViewImages.Enabled = result > 0
                End If
            Next

            ' Terms are selected again after the grid and customer settings are in place.
            cboTerms.SelectedIndex = cboTerms.FindStringExact(ISCustTerm())


            If cn.State <> ConnectionState.Open Then cn.Open()


            If blnForeignCustomer Then
                LoadExchangeRate()
            End If

            Dim intCount As Integer

            For intCount = 1 To flxSales.Rows.Count - 1
                ' Runs the column-4 after-edit handling on every row now that all rows exist and
                ' totals calculation is enabled.
                FlxAfterEdit(4, intCount, False, False, False, False, False, False, False, False, Decimal.One, False, False, False)
            Next

            ' The lockdown runs first, so the control enables that follow take effect after it.
            LockDownAfterRecord()


            ' The default sales person replaces the selection only when sales persons apply at
            ' line level, the list is not empty and index 0 is selected.
            If blnSPLineLevel And cboSalesPerson.Items.Count > 0 Then

                If cboSalesPerson.SelectedIndex = 0 Then
                    cboSalesPerson.Text = strDefaultSalesPerson
                End If

            End If

            cboSalesPerson.Enabled = True

            blnConvertingReq = True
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

            ' Navigation, adjust, credit, remove, save and sales-center actions are disabled and
            ' only Record is enabled, so the converted document can only be recorded as a new one.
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

            ' The payment selector is shown, but it can be used only when receipts are enabled.
            cboPayment.Enabled = blnReceiptsEnabled
            cmdReceiptAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True


            txtAddInfo.ReadOnly = False
            txtReference.ReadOnly = False

            If blnPODRequired Then
                chkPODRequired.Checked = True
            Else
                chkPODRequired.Checked = False
            End If

            ' Payment index 0 hides the receipt account fields; any other choice shows them.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
            End If

            ' Each part's type, price-change, sell-from-stock and auto-build flags are refreshed
            ' from tblInv. A part with no tblInv row throws InventoryNotFoundException, which
            ' aborts the load through the outer handler.
            For intCount = 1 To flxSales.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(flxSales(intCount, strPartNumberCol)) Then
                    'Part Exists
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmdPartType As SqlCommand = New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock,bitAutoBuild FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    cmdPartType.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intCount, strPartNumberCol))).SqlDbType = SqlDbType.NVarChar
                    Using drreader As SqlDataReader = cmdPartType.ExecuteReader(CommandBehavior.SingleRow)
                        drreader.Read()
                        If drreader.HasRows Then
                            flxSales.Item(intCount, intPartTypeCol) = CInt(drreader(0))
                            flxSales.Item(intCount, blnAllowPriceChgCol) = CBool(drreader(1))
                            flxSales.Item(intCount, decSellFromStockCol) = CDec(drreader(2))
                            flxSales.Item(intCount, isAutoBuildCol) = CBool(drreader("bitAutoBuild"))
                        Else
                            Throw New Settings.InventoryNotFoundException("Item Not Found: " & CStr(flxSales.Item(intCount, strPartNumberCol)))
                        End If
                        drreader.Close()
                    End Using
                    ' When tax is set up, the part's exemptions from tblInvEx are combined with
                    ' the tax codes and customer exemptions into a clTaxLine stored on the row. A
                    ' single-detail line that already has a non-zero tax amount keeps that amount
                    ' as entered tax; otherwise the computed total is used. Without tax setup, the
                    ' row's tax code is cleared.
                    If Not oTaxCodes.TaxNotSetup Then

                        Dim PartExTaxes As clTaxExemptions = New clTaxExemptions
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdTaxExemptions As SqlCommand = New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmdTaxExemptions.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intCount, strPartNumberCol)))
                        Using drreaderTaxEX As SqlDataReader = cmdTaxExemptions.ExecuteReader
                            While drreaderTaxEX.Read
                                PartExTaxes.Add(CStr(drreaderTaxEX(0)))
                            End While
                            drreaderTaxEX.Close()
                        End Using
                        Dim oTaxLine As clTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, PartExTaxes)
                        oTaxLine.InputTaxCode = CStr(flxSales.Item(intCount, intTaxCodePartCol))
                        oTaxLine.InputLineAmount = CDec(flxSales.Item(intCount, decTaxBase))
                        flxSales.Item(intCount, intTaxPartExObjectCol) = oTaxLine
                        If oTaxLine.Count = 1 And CDec(flxSales.Item(intCount, decTaxAmount)) <> 0 Then
                            oTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(intCount, decTaxAmount))
                            flxSales.Item(intCount, decTaxAmount) = oTaxLine.ReturnTotalTax
                        Else
                            flxSales.Item(intCount, decTaxAmount) = oTaxLine.ReturnTotalTax
                        End If
                    Else
                        flxSales.Item(intCount, intTaxCodePartCol) = ""
                    End If
                End If
            Next

            ' Puts the cursor on the first detail row, column 3, once the grid has rows.
            If flxSales.Rows.Count > 1 Then
                flxSales.Select(1, 3, True)
            End If

            ' Documents attached to each requisition are saved again under strTempGuid with their
            ' ID set to Nothing, so the new sales document shows them.
            For Each item In DocNumber.Replace("'", "").Split(",")
                Dim DAL As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                Dim DocSearch As New Global.Palladium.DAL.Document
                DocSearch.strDocumentNumber = item.ToString
                Dim Searchresults = DAL.Documents_Search(DocSearch)

                For Each Result In Searchresults
                    Result.strDocumentNumber = strTempGuid
                    Result.lngDocumentID = Nothing
                    DAL.Documents_Save(Result)
                Next
            Next

            ' POD-type documents are handled the same way but saved under strPODGuid with type
            ' "POD".
            For Each item In DocNumber.Replace("'", "").Split(",")
                Dim DAL As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                Dim DocSearch As New Global.Palladium.DAL.Document
                DocSearch.strDocumentNumber = item.ToString
                DocSearch.strType = "POD"
                Dim Searchresults = DAL.Documents_Search(DocSearch)

                For Each Result In Searchresults
                    Result.strDocumentNumber = strPODGuid
                    Result.lngDocumentID = Nothing
                    Result.strType = "POD"
                    DAL.Documents_Save(Result)
                Next
            Next

            Try
                ' Errors while refreshing the file and POD button icons are only logged, so the
                ' load still completes.
                General.SetExistingFiles(strTempGuid, PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
                General.SetExistingPODFiles(strPODGuid, PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Catch ex As Exception
                InteropHelper.LogError(ex)
            End Try

        Catch ex As Exception
            ' Any failure resets the totals flag, shows the error, and clears the form. Exit Sub
            ' skips numbering and totals, but the Finally block still closes the connection and
            ' restores redraw.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' Any error while closing the connection is ignored so that redraw is still
                ' restored.
                If cn.State Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True
        End Try

        ' A fresh document number is assigned only after a successful load.
        txtDocNumber.Text = GetNextDocNumber(0)

        If cboPayment.Enabled Then
            FetchPaymentTerms(txtCustNumber.Text)
        End If

        PopulateCboDelMethods()
        If cboDelMethods.Visible Then cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(strValue)

        ' The posted and no-totals flags are cleared only now, after every row exists, so grid
        ' validation and CalcTotals see the full converted document.
        blnPosted = False
        blnDontCalcTotals = False
        ValidateGridAddNewIfNeeded(False, False, False, False)

        ' When the selected term is an IS term, the grid is locked against editing and deleting.
        If IsISTermSelected() Then
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False
        Else
            blnIsISTerm = False
        End If

        CalcTotals(False)

        mnuViewConvDoc.Enabled = True

        If blnForeignCustomer = True Then
            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                ReCalcuateTaxObject(intCount, strPartNumberCol, intTaxCodePartCol, intTaxPartExObjectCol, decTaxBase, decTaxAmount)
            Next
        End If

    End Sub


#End Region


#End Region


End Class
End Namespace
