' Produces the serial and lot tracking report. RefreshForm reads the filter choices on OptionsForm
' and queries tblSerialNumberTracking over the shared connection mSystemVariables.cn. It fills
' myDataSet when rows are grouped by serial number, or dsLotTracking when they are grouped by
' item. For lot reports grouped by item it goes much further: it widens the part list through
' assembly and manufacturing records, runs a union query twice, and attaches level-one component
' rows under the items they fed before copying everything into dsLotTracking. The connection is
' opened at the start and closed in Finally, every command runs on it in turn with each reader
' disposed before the next one, and any failure shows the error dialog and clicks btnRedo.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.DAL
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmRptSerialNumberTracking
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Rebuilds the report from the current option settings each time it is called. The order
        ''' of work matters. The base query runs first. Then, only for lot reports grouped by item,
        ''' the widened part list in AllAssembly is built before the assembly detail queries that
        ''' read it. Finally the union command runs once with the selected parts and again with
        ''' AllAssembly. Everything shares one connection, so no two readers may be open at the same
        ''' time.
        ''' </summary>
        Public Sub RefreshForm()
            ' Every later step reads controls on OptionsForm, so without it no filter can be
            ' built. Clicking btnRedo hands control to that button's handler, and the method
            ' returns before the connection is touched.
            If OptionsForm Is Nothing Then
                ' PerformClick runs the button's Click handler at once, so whatever that handler
                ' does finishes before this method returns.
                btnRedo.PerformClick()
                Return
            End If

            ' The whole build sits in one Try, so every failure ends the same way: the error
            ' dialog, a btnRedo click, and the connection closed in Finally. This covers database
            ' errors, conversion errors on returned columns, and the NoDataFoundException thrown
            ' for an empty result.
            Try
                ' Opens the shared connection only when it is not already open. Because Finally
                ' closes it again, each call normally starts from a closed connection and reopens
                ' it here.
                If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

                ' Only the report object matching the grouping choice is created. The same
                ' optFilterOptItem test later picks which object is filled and loaded, so the two
                ' tests must stay in step or the wrong object would be used.
                If OptionsForm.optFilterOptItem.Checked = True Then
                    aReportItem = New arSerialNumberTrackingItemNew()
                Else
                    ' Serial-number grouping uses aReportSN, which is filled from myDataSet at the
                    ' end rather than from dsLotTracking.
                    aReportSN = New arSerialNumberTrackingSN()
                End If

                ' Report1DataSet is local to this call and used only on the lot-by-item path. It
                ' receives the level-zero rows of the first union run, then the inserted level-one
                ' rows, and is finally reordered and copied into dsLotTracking.
                Dim Report1DataSet As New dsSerialNumberTrackingNew

                ' These lists collect the selected list entries so each set can be sent as a
                ' single comma-joined parameter instead of one parameter per item.
                Dim myPartNumbers As New List(Of String)
                Dim mySerialNumbers As New List(Of String)

                'Custom Item #40 MOD
                Dim cmdSNT As New SqlClient.SqlCommand()
                ' Uses the configured report timeout because this query and its correlated
                ' subqueries can run long over a wide date range.
                cmdSNT.CommandTimeout = mSystemVariables.PL_ReportTimeout
                ' The command runs on the connection opened above; every later command in this
                ' method uses the same connection object.
                cmdSNT.Connection = mSystemVariables.cn

                ' Base query: one row per tracking record of the chosen serial type whose
                ' dteUpdatedDate lies within the inclusive start and finish range. decQty is
                ' negated when intStatus equals @SQSerialLotStatus, so a matching record with
                ' quantity 5 reports -5. CustVendName comes from a subquery chosen by intType:
                ' vendor name and description joined by a hyphen for @SQType1 and @SQType2,
                ' customer name and description for @SQType3 and @SQType4. Other types, or no
                ' matching document, give an empty string through ISNULL.
                Dim strReportSQL As String = "SELECT tblSerialNumberTracking.lngID, tblSerialNumberTracking.strPartNumber, tblInv.strDesc, tblSerialNumberTracking.strSerialNumber, tblSerialNumberTracking.strUserName, tblSerialNumberTracking.dteUpdatedDate, " _
            & "tblSerialNumberTracking.intType, tblSerialNumberTracking.strDocID, tblSerialNumberTracking.intLineNo, CASE WHEN tblSerialNumberTracking.intStatus = @SQSerialLotStatus THEN tblSerialNumberTracking.decQty * -1 ELSE tblSerialNumberTracking.decQty END AS decQty, " _
            & "tblSerialNumberTracking.strLocation, tblSerialNumberTracking.intStatus, " _
            & "CASE tblSerialNumberTracking.intType WHEN @SQType1 THEN ISNULL((SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName WHERE tblOrderDocPG.strOrdPGDocID = tblSerialNumberTracking.strDocID),'') " _
            & "WHEN @SQType2 THEN ISNULL((SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE tblInvoiceDocP.strInvPDocID = tblSerialNumberTracking.strDocID),'') " _
            & "WHEN @SQType3 THEN ISNULL((SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE tblInvoiceDoc.strInvDocID = tblSerialNumberTracking.strDocID),'') " _
            & "WHEN @SQType4 THEN ISNULL((SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName WHERE tblOrderDocDA.strOrdDADocID = tblSerialNumberTracking.strDocID),'') " _
            & "ELSE '' END AS CustVendName," _
            & "tblSerialNumberTracking.dteExpiryDate,tblSerialNumberTracking.bitExpiryDate " _
            & "FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
            & "WHERE (tblInvSerialTypes.intType = @SQSerialLotType) AND (tblSerialNumberTracking.dteUpdatedDate >= @SQStart) AND (tblSerialNumberTracking.dteUpdatedDate <= @SQFinish) "

                ' When specific items are chosen, the selected texts are joined with commas and
                ' split back into rows by fnSplitStringAsTable inside the SQL. The command text
                ' stays the same however many items are selected; selecting A and B sends "A,B".
                If Not OptionsForm.optAllItems.Checked Then
                    strReportSQL &= " AND (tblSerialNumberTracking.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',')))"
                    ' Only selected entries of lvwItems are used; unselected rows in the list are
                    ' ignored even when visible.
                    For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                        myPartNumbers.Add(Item.Text)
                    Next
                    ' The parameter is added here, next to its clause, so the clause and the
                    ' parameter are always present together.
                    cmdSNT.Parameters.AddWithValue("@SQstrPartNumber", String.Join(",", myPartNumbers.ToArray()))
                End If

                ' Same pattern for serial numbers: the selected serials travel as one comma-joined
                ' parameter and are split in SQL. The clause is added only when not all serials
                ' are wanted.
                If Not OptionsForm.optAllSN.Checked Then
                    strReportSQL &= " AND (tblSerialNumberTracking.strSerialNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',')))"
                    For Each Item As ListViewItem In OptionsForm.lvwSerialNumbers.SelectedItems
                        mySerialNumbers.Add(Item.Text)
                    Next
                    ' The serial parameter exists only when the serial clause was appended. A
                    ' clause without its parameter would make the server reject the statement.
                    cmdSNT.Parameters.AddWithValue("@SQstrSerialNumber", String.Join(",", mySerialNumbers.ToArray()))
                End If

                ' A single location is matched exactly against the text in cboLocation. With all
                ' locations checked, no location clause or parameter is added.
                If Not OptionsForm.chkLocationAll.Checked Then
                    strReportSQL &= " AND (tblSerialNumberTracking.strLocation = @SQstrLocation)"
                    ' The combo box text is sent as typed, so a location entered by hand that
                    ' matches nothing gives an empty report.
                    cmdSNT.Parameters.AddWithValue("@SQstrLocation", OptionsForm.cboLocation.Text)
                End If

                ' ORDER BY must follow every WHERE clause, so any new filter has to be appended
                ' before this point. With one location chosen all rows share it, so sorting starts
                ' at part then serial for item grouping, or serial then part for serial grouping.
                ' With all locations, location is sorted first.
                If Not OptionsForm.chkLocationAll.Checked Then
                    If OptionsForm.optFilterOptItem.Checked = True Then
                        ' lngID is always the last sort key, so rows with the same part and serial
                        ' stay in record order.
                        strReportSQL &= " ORDER BY tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strSerialNumber, tblSerialNumberTracking.lngID"
                    Else
                        strReportSQL &= " ORDER BY tblSerialNumberTracking.strSerialNumber, tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.lngID"
                    End If
                Else
                    If OptionsForm.optFilterOptItem.Checked = True Then
                        ' With all locations the report can repeat a part in several places, so
                        ' rows are grouped by location before the part and serial keys.
                        strReportSQL &= " ORDER BY tblSerialNumberTracking.strLocation, tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.strSerialNumber, tblSerialNumberTracking.lngID"
                    Else
                        strReportSQL &= " ORDER BY tblSerialNumberTracking.strLocation, tblSerialNumberTracking.strSerialNumber, tblSerialNumberTracking.strPartNumber, tblSerialNumberTracking.lngID"
                    End If
                End If

                ' Parameters are added after CommandText is set. The order does not matter to
                ' SqlCommand, because parameters are matched by name.
                cmdSNT.CommandText = strReportSQL
                ' The start and finish values come straight from the date pickers, including any
                ' time part they carry, so the inclusive range depends on those times as well as
                ' the dates.
                cmdSNT.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdSNT.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                ' The four type parameters feed the CASE branches of CustVendName, in order
                ' @SQType1 to @SQType4. Swapping them would look up names in the wrong document
                ' table.
                cmdSNT.Parameters.AddWithValue("@SQType1", PL_SerialNumberTypes.Order)
                cmdSNT.Parameters.AddWithValue("@SQType2", PL_SerialNumberTypes.Investigation)
                cmdSNT.Parameters.AddWithValue("@SQType3", PL_SerialNumberTypes.Invoice)
                cmdSNT.Parameters.AddWithValue("@SQType4", PL_SerialNumberTypes.CustomerReturn)
                ' The lot or serial choice becomes @SQSerialLotType. This keeps only parts whose
                ' tblInvSerialTypes.intType matches, so a lot report never shows serial-tracked
                ' parts and a serial report never shows lot-tracked parts.
                If OptionsForm.optLot.Checked Then
                    cmdSNT.Parameters.AddWithValue("@SQSerialLotType", PL_SerialLotType.Lot)
                Else
                    cmdSNT.Parameters.AddWithValue("@SQSerialLotType", PL_SerialLotType.Serial)
                End If

                ' @SQSerialLotStatus drives the sign flip in the decQty CASE, so changing this
                ' value changes which records show negative quantities.
                cmdSNT.Parameters.AddWithValue("@SQSerialLotStatus", PL_SerialNumberStatus.Closed)

                ' Rows are read once and copied at once. Grouping by serial number sends each row
                ' to myDataSet; otherwise it goes to dsLotTracking.
                Using myRs As SqlClient.SqlDataReader = cmdSNT.ExecuteReader
                    While myRs.Read
                        If OptionsForm.optFilterOptSN.Checked = True Then
                            ' Columns are copied by ordinal, so they depend on the SELECT column
                            ' order: 0 to 12 run from lngID to CustVendName, 13 is dteExpiryDate
                            ' and 14 is bitExpiryDate. Adding or moving a selected column shifts
                            ' every index in this block.
                            With myDataSet.tblSerialNumberTracking.Rows.Add()
                                .Item(0) = CInt(myRs(0))
                                .Item(1) = CStr(myRs(1))
                                .Item(2) = CStr(myRs(2))
                                .Item(3) = CStr(myRs(3))
                                .Item(4) = CStr(myRs(4))
                                .Item(5) = CDate(myRs(5))
                                .Item(6) = CInt(myRs(6))
                                .Item(7) = CStr(myRs(7))
                                .Item(8) = CInt(myRs(8))
                                .Item(9) = CDec(myRs(9))
                                .Item(10) = CStr(myRs(10))
                                .Item(11) = CInt(myRs(11))
                                .Item(12) = CStr(myRs(12))
                                ' The expiry date is shown only when the row's expiry flag is set;
                                ' otherwise the column gets an empty string. A null date with the
                                ' flag set also becomes an empty string.
                                If myRs(14) = True Then
                                    ' IIf evaluates both arguments before choosing, so the reader
                                    ' value is fetched even when it is DBNull; only the chosen one
                                    ' is passed to CStr.
                                    .Item(13) = CStr(IIf(IsDBNull(myRs(13)), "", myRs(13)))
                                Else
                                    ' An empty string, not DBNull, marks "no expiry" in this
                                    ' table.
                                    .Item(13) = ""
                                End If
                            End With
                        Else
                            ' This branch copies by column name, so it does not depend on the
                            ' SELECT order the way the ordinal copy above does.
                            With dsLotTracking.tblSerialNumberTracking.Rows.Add()
                                .Item("lngID") = CInt(myRs("lngID"))
                                .Item("strPartNumber") = CStr(myRs("strPartNumber"))
                                .Item("strDesc") = CStr(myRs("strDesc"))
                                .Item("strSerialNumber") = CStr(myRs("strSerialNumber"))
                                .Item("strUserName") = CStr(myRs("strUserName"))
                                ' CDate, CInt and CDec throw on DBNull, so a null in any of these
                                ' columns ends the whole report through the Catch block.
                                .Item("dteUpdatedDate") = CDate(myRs("dteUpdatedDate"))
                                .Item("intType") = CInt(myRs("intType"))
                                .Item("strDocID") = CStr(myRs("strDocID"))
                                .Item("intLineNo") = CInt(myRs("intLineNo"))
                                .Item("decQty") = CDec(myRs("decQty"))
                                .Item("strLocation") = CStr(myRs("strLocation"))
                                .Item("intStatus") = CInt(myRs("intStatus"))
                                .Item("CustVendName") = CStr(myRs("CustVendName"))
                                ' The expiry date is copied only when the bitExpiryDate flag is
                                ' true; a null date under a set flag goes through IIf to CStr, and
                                ' an unset flag stores Nothing.
                                If CBool(myRs("bitExpiryDate")) Then
                                    .Item("dteExpiryDate") = CStr(IIf(IsDBNull(myRs("dteExpiryDate")), Nothing, myRs("dteExpiryDate")))
                                Else
                                    .Item("dteExpiryDate") = Nothing
                                End If
                                ' Rows from the base query are their own reference at level zero.
                                ' strReference is the part number, intLevel is 0, and the whole
                                ' quantity goes to decLevelZeroQty. A row with decQty -2 gets
                                ' decLevelZeroQty -2 and decLevelOneQty 0.
                                .Item("strReference") = CStr(myRs("strPartNumber"))
                                .Item("intLevel") = 0
                                .Item("decLevelOneQty") = 0
                                .Item("decLevelZeroQty") = CDec(myRs("decQty"))
                            End With
                        End If
                    End While
                    ' Closing the reader before leaving the Using frees the connection for the
                    ' commands that follow, all of which run on the same connection.
                    myRs.Close()

                End Using
                'Custom Item #40 END
                If OptionsForm.optFilterOptItem.Checked = True AndAlso OptionsForm.optLot.Checked = True Then
                    ' Lot reports grouped by item discard what the base query just put into
                    ' dsLotTracking. This branch rebuilds dsLotTracking from Report1DataSet at its
                    ' end, after the component rows have been linked.
                    dsLotTracking.tblSerialNumberTracking.Rows.Clear()
                    ' InterestedPartNumbers and InterestedSerials are the user's starting point.
                    ' Most of the matching below tests membership in InterestedPartNumbers to
                    ' decide whether a component or assembled item belongs in the report.
                    Dim InterestedPartNumbers As New List(Of String)
                    Dim InterestedSerials As New List(Of String)

                    ' With specific items chosen, only the selected entries count, just as in the
                    ' base query.
                    If Not OptionsForm.optAllItems.Checked Then
                        For Each objItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            InterestedPartNumbers.Add(objItem.Text)
                        Next
                    Else
                        ' With all items chosen, every item listed in lvwItems is taken rather
                        ' than none. The queries below always filter by an explicit part list and
                        ' have no "all" form.
                        For Each objItem As ListViewItem In OptionsForm.lvwItems.Items
                            InterestedPartNumbers.Add(objItem.Text)
                        Next
                    End If

                    ' With all serials chosen, InterestedSerials stays empty, and the commands
                    ' below switch to their variants without a serial parameter.
                    If Not OptionsForm.optAllSN.Checked Then
                        For Each objSN As ListViewItem In OptionsForm.lvwSerialNumbers.SelectedItems
                            InterestedSerials.Add(objSN.Text)
                        Next
                    End If

                    ' InterestedParts is the selected part list as one string, such as "A,B". It
                    ' stays fixed while AllAssembly grows.
                    Dim InterestedParts As String = String.Join(",", InterestedPartNumbers.ToArray())
                    ' AllAssembly is declared As Object because ExecuteScalar can return DBNull.
                    ' It later holds the widened comma-separated part list and is used through
                    ' late binding for concatenation, Contains and IsNullOrWhiteSpace.
                    Dim AllAssembly As Object

                    'Custom Item #26 MOD 12032019
                    'Modified the following part to list all the BOM components in single assembly only when the user selects single SN for which we have tracked them back and not for ALL SN
                    'Selection of ALL SNs will display the BOM components in serially assembled items under the main manufactured item which was built using lot/s.

                    Dim cmdInterestedPartsAssembled As New SqlClient.SqlCommand("SELECT @SqlPartNumbers + ',' + STUFF((SELECT ',' + strPartNumber FROM tblInvAsmDocDT WHERE strAsmDocID IN(SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SqlPartNumbers,',')) AND bitComponents=1) AND bitComponents=0 FOR XML PATH('')),1,1,'')", mSystemVariables.cn)
                    ' The scalar is the input list, a comma, and the part numbers of output lines
                    ' (bitComponents 0) from every assembly document that has a component line
                    ' (bitComponents 1) for an input part. STUFF removes the leading comma of the
                    ' FOR XML list. For input "A" and one assembly building X from A, the result
                    ' is "A,X". With no matching assembly, STUFF yields NULL, and concatenating
                    ' NULL makes the whole value DBNull.
                    cmdInterestedPartsAssembled.Parameters.AddWithValue("@SqlPartNumbers", InterestedParts)
                    ' ExecuteScalar returns the first column of the first row, which is the single
                    ' concatenated string built by the query.
                    AllAssembly = cmdInterestedPartsAssembled.ExecuteScalar

                    ' Only the DBNull case is rewritten; a successful lookup keeps the
                    ' "input,outputs" string as returned.
                    If IsDBNull(AllAssembly) Then
                        ' On DBNull, ToString gives an empty string and Split gives one empty
                        ' entry, so Except removes only an empty part number. Because Except is a
                        ' set operation, it also drops duplicates, so a selection of A, B and A
                        ' yields "A,B".
                        AllAssembly = String.Join(",", InterestedPartNumbers.Except(AllAssembly.ToString().Split(","c).Distinct).ToArray)
                    End If

                    ' Only for specific items: AllAssembly is widened further with the outputs of
                    ' serial-linked assembly lines and with BOM numbers from manufacturing WIP
                    ' records.
                    If OptionsForm.optAllItems.Checked = False Then
                        Dim cmdStrParts As New SqlCommand
                        cmdStrParts.Connection = mSystemVariables.cn
                        ' The two texts below differ only in the serial condition, which decides
                        ' whether the selected serials narrow the assembly lookup.
                        If OptionsForm.optAllSN.Checked = True Then
                            ' In this all-serials text the serial condition compares the column
                            ' with itself. That holds for any non-null serial, so any assembly
                            ' whose component line carries a serial record qualifies.
                            cmdStrParts.CommandText = "SELECT STUFF(( SELECT ',' + strPartNumber FROM tblInvAsmDocDT WHERE strAsmDocID IN( SELECT tblInvAsmDocDT.strAsmDocID FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',')) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber = tblInvAsmDocDTSerial.strSerialNumber ) AND bitComponents = 0 FOR XML PATH('') ), 1, 1, '')"

                        Else
                            ' With specific serials, only assemblies whose component line carries
                            ' one of the selected serials count. Their output part numbers come
                            ' back as one comma list.
                            cmdStrParts.CommandText = "SELECT STUFF(( SELECT ',' + strPartNumber FROM tblInvAsmDocDT WHERE strAsmDocID IN( SELECT tblInvAsmDocDT.strAsmDocID FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',')) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber IN (SELECT * from fnSplitStringAsTable(@SqlSerialNumber,',')) ) AND bitComponents = 0 FOR XML PATH('') ), 1, 1, '')"
                            ' @SqlSerialNumber is added only in this branch because only this text
                            ' uses it.
                            cmdStrParts.Parameters.AddWithValue("@SqlSerialNumber", String.Join(",", InterestedSerials.ToArray()))
                        End If

                        ' AllAssembly is used when it has text, otherwise InterestedParts. After
                        ' the DBNull replacement above it is a string here. IIf evaluates both
                        ' arguments, which has no effect here because neither has side effects.
                        cmdStrParts.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                        ' The result is either DBNull, when STUFF got no rows, or a comma list of
                        ' output part numbers.
                        Dim strParam0 As Object = cmdStrParts.ExecuteScalar
                        ' The extra list is merged only when the scalar is neither DBNull nor
                        ' blank. Distinct keeps first-occurrence order, so "A,X" plus "X,Y"
                        ' becomes "A,X,X,Y" and then "A,X,Y".
                        If Not IsDBNull(strParam0) AndAlso Not String.IsNullOrWhiteSpace(strParam0) Then
                            AllAssembly = AllAssembly + "," + strParam0
                            ' Deduplicating after each merge keeps the list short for the many IN
                            ' filters that split it later.
                            AllAssembly = String.Join(",", AllAssembly.ToString().Split(","c).Distinct.ToArray)
                        End If

                        'Custom Item #26 MOD 12032019
                        'In the CASE where the item has been manufactured using a Production Job/Work order, and the assembly (say A1) is now in turn being used to manufacture a recursive assembly (say A2). 
                        'Custom Item #43 MOD 14032019
                        'Updated the SQL since in SQL the tblManWIPCompInvSerial Table only stores the Component & SN & NOT the BOM Number against which SNs were attached in production. 
                        '(Needs to connect to tblManWIPCompInv table to get the pair of Component & BOM
                        Dim strName As New SqlClient.SqlCommand
                        ' Second widening step: BOM numbers from WIP component records whose
                        ' component is already in the widened list. These are merged with the same
                        ' append-and-deduplicate steps as above.
                        strName.Connection = mSystemVariables.cn
                        ' With all serials, every WIP issue of a listed component counts;
                        ' otherwise only issues of the selected serials count.
                        If OptionsForm.optAllSN.Checked = True Then
                            strName.CommandText = "SELECT STUFF((SELECT ',' + tblManWIPCompInv.strBOMNumber FROM tblManWIPCompInv INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID WHERE tblManWIPCompInv.strPartNumber IN(SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',')) FOR XML PATH('')),1,1,'')"
                        Else
                            ' The serial filter here uses tblManWIPCompInvSerial, so only
                            ' components issued in WIP with one of the selected serials add their
                            ' BOM numbers.
                            strName.CommandText = "SELECT STUFF((SELECT ',' + tblManWIPCompInv.strBOMNumber FROM tblManWIPCompInv INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID WHERE tblManWIPCompInv.strPartNumber IN(SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',')) AND tblManWIPCompInvSerial.strSerialNumber IN (SELECT * FROM fnSplitStringAsTable(@SqlSerialNumber,',')) FOR XML PATH('')),1,1,'')"
                            strName.Parameters.AddWithValue("@SqlSerialNumber", String.Join(",", InterestedSerials.ToArray()))
                        End If
                        ' The part list sent here already includes the assembly outputs merged
                        ' just above, so BOM numbers are found for those outputs too.
                        strName.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                        ' strParam0 is reused for this second scalar; the DBNull and blank test
                        ' below treats both results the same way.
                        strParam0 = strName.ExecuteScalar
                        If Not IsDBNull(strParam0) AndAlso Not String.IsNullOrWhiteSpace(strParam0) Then
                            AllAssembly = AllAssembly + "," + strParam0
                            AllAssembly = String.Join(",", AllAssembly.ToString().Split(","c).Distinct.ToArray)
                        End If

                    End If

                    'Added ALL assembly items part as well
                    Dim lstInvoiceAssemblyDetails5 As New List(Of InvoiceAssemblyDetails)
                    'Custom Item #26 MOD 12032019
                    Dim cmdInvoiceAssemblyDetails5 As New SqlClient.SqlCommand
                    ' details5 covers production jobs whose component lines have an empty BOM
                    ' number. Each row holds the component, the manufactured item from
                    ' tblManJobClose as strAssembledItem, the job as strDocId, and each by-product
                    ' serial.
                    cmdInvoiceAssemblyDetails5.Connection = mSystemVariables.cn
                    ' The specific-serial variant also requires the component to have been issued
                    ' in WIP with one of the selected serials. The all-serials variant drops the
                    ' WIP joins.
                    If OptionsForm.optAllSN.Checked = False Then
                        cmdInvoiceAssemblyDetails5.CommandText = "WITH cte_rows( strJBDocID ,strPartNumber) AS ( SELECT strJBDocID ,strPartNumber FROM tblManJobCompInv WHERE strJBDocID IN ( SELECT strJBDocID FROM tblManJobCompInv WHERE strBOMNumber = '' ) AND strBOMNumber = '' ) ,new_cte_rows AS ( SELECT t1.* ,t2.strPartNumber AS ManufacturedItem FROM ( SELECT * FROM cte_rows ) t1 INNER JOIN ( SELECT strPartNumber ,strJBDocID FROM tblManJobClose ) t2 ON t1.strJBDocID = t2.strJBDocID ) SELECT new_cte_rows.strJBDocID AS strDocId ,new_cte_rows.strPartNumber AS strComponent ,new_cte_rows.ManufacturedItem AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM new_cte_rows INNER JOIN tblManWIP ON new_cte_rows.strJBDocID = tblManWIP.strJBDocID INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID AND tblManWIPCompInv.strPartNumber = new_cte_rows.strPartNumber INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID AND tblManWIPCompInv.intLineNo = tblManWIPCompInvSerial.intLineNo INNER JOIN tblManJobByProd ON new_cte_rows.strJBDocID = tblManJobByProd.strJBDocID INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE new_cte_rows.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) AND tblManWIPCompInv.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) AND tblManWIPCompInvSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',') )"
                        ' Both serial filters in the specific-serial text read this one parameter.
                        cmdInvoiceAssemblyDetails5.Parameters.AddWithValue("@SQstrSerialNumber", String.Join(",", InterestedSerials.ToArray()))
                    Else
                        cmdInvoiceAssemblyDetails5.CommandText = "WITH cte_rows( strJBDocID ,strPartNumber) AS ( SELECT strJBDocID ,strPartNumber FROM tblManJobCompInv WHERE strJBDocID IN ( SELECT strJBDocID FROM tblManJobCompInv WHERE strBOMNumber = '' ) AND strBOMNumber = '' ) ,new_cte_rows AS ( SELECT t1.* ,t2.strPartNumber AS ManufacturedItem FROM ( SELECT * FROM cte_rows ) t1 INNER JOIN ( SELECT strPartNumber ,strJBDocID FROM tblManJobClose ) t2 ON t1.strJBDocID = t2.strJBDocID ) SELECT new_cte_rows.strJBDocID AS strDocId ,new_cte_rows.strPartNumber AS strComponent ,ManufacturedItem AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM new_cte_rows INNER JOIN tblManJobByProd ON new_cte_rows.strJBDocID = tblManJobByProd.strJBDocID INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE new_cte_rows.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') )"
                    End If
                    ' details5 is filtered by InterestedParts, not by AllAssembly, so it starts
                    ' only from the parts the user chose.
                    cmdInvoiceAssemblyDetails5.Parameters.AddWithValue("@SQstrPartNumber", InterestedParts)
                    ' Every row becomes an InvoiceAssemblyDetails in lstInvoiceAssemblyDetails5.
                    ' The list is used twice: to add manufactured items to AllAssembly below, and
                    ' to extend details10 later.
                    Using myInvoiceAssemblyRs5 As SqlDataReader = cmdInvoiceAssemblyDetails5.ExecuteReader
                        While myInvoiceAssemblyRs5.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs5("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs5("strDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs5("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs5("strSerialNumber"))
                            lstInvoiceAssemblyDetails5.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    ' A trailing comma would give an empty last entry when the list is split; this
                    ' removes one.
                    If AllAssembly.ToString().EndsWith(",") Then
                        ' LastIndexOfAny receives the one-character string as a character array,
                        ' so the cut starts at the last comma. "A,X," becomes "A,X".
                        AllAssembly = AllAssembly.ToString().Remove(AllAssembly.ToString().LastIndexOfAny(","))
                    End If

                    ' Without job rows, AllAssembly is left as built by the assembly steps.
                    If lstInvoiceAssemblyDetails5.Count > 0 Then
                        ' Adds the manufactured items of jobs whose component appears in
                        ' AllAssembly. Contains here is a substring test on the comma-joined text,
                        ' not a list lookup. For AllAssembly "A,X" and a job row with component A
                        ' and manufactured item M, AllAssembly becomes "A,X,M". No deduplication
                        ' is applied at this step.
                        Dim WipAssembled As String = String.Join(",", lstInvoiceAssemblyDetails5.Where(Function(x) AllAssembly.Contains(x.strComponent)).Select(Function(x) x.strAssembledItem).Distinct.ToArray)
                        ' An empty join means no job component matched, and nothing is appended,
                        ' so no stray comma is added.
                        If Not String.IsNullOrEmpty(WipAssembled) Then
                            AllAssembly = String.Concat(AllAssembly, ",", WipAssembled)
                        End If
                    End If
                    'Custom Item #26 END

                    Dim strSerialNumberWhereClauseSub1 As String = " AND( Serial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(( @SQstrSerialNumber + ',' + ( SELECT ISNULL(( SELECT STUFF(( SELECT ',' + tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT tblInvAsmDocDT.strAsmDocID FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',')) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',') ) ) AND tblInvAsmDocDT.bitComponents = 0 AND tblInvAsmDocDTSerial.bitComponents = 0 FOR XML PATH('') ), 1, 1, '') ), '') ) + ',' + ( SELECT ISNULL(( SELECT STUFF(( SELECT ',' + tblManJobByProdSerial.strSerialNumber FROM tblManJobByProd INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID INNER JOIN tblManWIP ON tblManJobByProd.strJBDocID = tblManWIP.strJBDocID INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID and tblManWIPCompInv.intLineNo = tblManWIPCompInvSerial.intLineNo WHERE tblManJobByProd.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',')) AND tblManWIPCompInvSerial.strSerialNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',')) FOR XML PATH('') ), 1, 1, '') ), '') ) ), ',') ) )"
                    ' The clause built just above widens the first union half's serial filter. It
                    ' takes the selected serials, plus the output serials of assembly documents
                    ' that consumed them, plus the by-product serials of jobs whose WIP consumed
                    ' them. ISNULL turns an empty lookup into '', so the concatenation never
                    ' becomes NULL. This clause, for the second half, keeps only the selected
                    ' serials.
                    Dim strSerialNumberWhereClauseSub2 As String = " AND( tblSerialNumberTracking.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',')) )"
                    ' The two location clauses differ only in table name, because the first union
                    ' half aliases tblSerialNumberTracking as Serial.
                    Dim strLocationWhereClauseSub1 As String = " AND (Serial.strLocation = @SQstrLocation)"
                    Dim strLocationWhereClauseSub2 As String = " AND (tblSerialNumberTracking.strLocation = @SQstrLocation)"

                    ' First union half. Each tracking row is left-joined to tblInvBOM rows whose
                    ' strPartItemNumber is in @SQstrPartNumber and whose item is active.
                    ' strReference becomes that strPartItemNumber and intLevel 1 when a BOM row
                    ' matches; otherwise they are '' and 0. The part filter accepts
                    ' @SQstrPartNumber plus the BOM strPartNumber values of those items. A
                    ' tracking row matching several BOM rows appears once per match.
                    Dim strReportSQL1 As String = "(SELECT Serial.lngID ,Serial.strPartNumber ,tblInv.strDesc ,Serial.strSerialNumber ,Serial.strUserName ,Serial.dteUpdatedDate ,Serial.intType ,Serial.strDocID ,Serial.intLineNo ,CASE WHEN Serial.intStatus = @SQSerialLotStatus THEN Serial.decQty * - 1 ELSE Serial.decQty END AS decQty ,Serial.strLocation ,Serial.intStatus ,CASE Serial.intType WHEN @SQType1 THEN ISNULL(( SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName WHERE tblOrderDocPG.strOrdPGDocID = Serial.strDocID), '') WHEN @SQType2 THEN ISNULL(( SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE tblInvoiceDocP.strInvPDocID = Serial.strDocID ), '') WHEN @SQType3 THEN ISNULL(( SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE tblInvoiceDoc.strInvDocID = Serial.strDocID ), '') WHEN @SQType4 THEN ISNULL(( SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName WHERE tblOrderDocDA.strOrdDADocID = Serial.strDocID ), '') ELSE '' END AS CustVendName ,Serial.dteExpiryDate ,Serial.bitExpiryDate ,ISNULL(T1.PartNo1, '') AS strReference ,( CASE WHEN ISNULL(T1.PartNo1, '') = '' THEN 0 ELSE 1 END ) AS intLevel, Serial.dteRowUpdated FROM tblSerialNumberTracking Serial INNER JOIN tblInv ON Serial.strPartNumber = tblInv.strPartNumber LEFT JOIN( SELECT INV2.strPartNumber AS PartNo1 ,INV.strPartNumber AS PartNo2 FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE ( BOM.strPartItemNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) ) AND INV2.bitInactive = 0 ) AS T1 ON Serial.strPartNumber = T1.PartNo2 INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE (tblInvSerialTypes.intType = @SQSerialLotType) AND (Serial.dteUpdatedDate >= @SQStart) AND (Serial.dteUpdatedDate <= @SQFinish) AND ( Serial.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(( @SQstrPartNumber + ',' + ( SELECT ISNULL((STUFF(( SELECT ',' + INV.strPartNumber FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE ( BOM.strPartItemNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) ) AND INV2.bitInactive = 0 ORDER BY INV2.strPartNumber ,INV.strPartNumber FOR XML PATH('') ), 1, 1, '')),'') ) ), ',') ) ) ##strSerialNumberWhereClause1## ##strLocationWhereClause1##"

                    ' UNION ALL keeps every row from both halves, including rows that appear in
                    ' both.
                    Dim strUnion As String = "UNION ALL"
                    ' Second union half: the same columns, with strReference '' and intLevel 0.
                    ' Its part filter builds a list from the BOM lookup, falling back to
                    ' @SQstrPartNumber through ISNULL. It then keeps only values that also appear
                    ' in @SQstrPartNumber through dbo.Split, so this half yields level-zero rows
                    ' only for listed parts.
                    Dim strReportSQL2 As String = "( SELECT tblSerialNumberTracking.lngID ,tblSerialNumberTracking.strPartNumber ,tblInv.strDesc ,tblSerialNumberTracking.strSerialNumber ,tblSerialNumberTracking.strUserName ,tblSerialNumberTracking.dteUpdatedDate ,tblSerialNumberTracking.intType ,tblSerialNumberTracking.strDocID ,tblSerialNumberTracking.intLineNo ,CASE WHEN tblSerialNumberTracking.intStatus = @SQSerialLotStatus THEN tblSerialNumberTracking.decQty * - 1 ELSE tblSerialNumberTracking.decQty END AS decQty ,tblSerialNumberTracking.strLocation ,tblSerialNumberTracking.intStatus ,CASE tblSerialNumberTracking.intType WHEN @SQType1 THEN ISNULL(( SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName WHERE tblOrderDocPG.strOrdPGDocID = tblSerialNumberTracking.strDocID), '') WHEN @SQType2 THEN ISNULL(( SELECT tblVendors.strVendName + '-' + tblVendors.strVendDesc FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE tblInvoiceDocP.strInvPDocID = tblSerialNumberTracking.strDocID ), '') WHEN @SQType3 THEN ISNULL(( SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblInvoiceDoc INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName WHERE tblInvoiceDoc.strInvDocID = tblSerialNumberTracking.strDocID ), '') WHEN @SQType4 THEN ISNULL(( SELECT tblCustomers.strCustName + '-' + tblCustomers.strCustDesc FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName WHERE tblOrderDocDA.strOrdDADocID = tblSerialNumberTracking.strDocID ), '') ELSE '' END AS CustVendName ,tblSerialNumberTracking.dteExpiryDate ,tblSerialNumberTracking.bitExpiryDate ,'' AS strReference ,0 AS intLevel, tblSerialNumberTracking.dteRowUpdated FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE(tblInvSerialTypes.intType = @SQSerialLotType) AND (tblSerialNumberTracking.dteUpdatedDate >= @SQStart) AND (tblSerialNumberTracking.dteUpdatedDate <= @SQFinish) AND ( tblSerialNumberTracking.strPartNumber IN ( SELECT [Value] FROM fnSplitStringAsTable(Replace(( SELECT ISNULL(STUFF(( SELECT ',' + INV.strPartNumber FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE ( BOM.strPartItemNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) ) AND INV2.bitInactive = 0 ORDER BY INV2.strPartNumber ,INV.strPartNumber FOR XML PATH('') ), 1, 1, ''), @SQstrPartNumber) ), ( SELECT STUFF(( SELECT ',' + INV2.strPartNumber FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE ( BOM.strPartItemNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ',') ) ) AND INV2.bitInactive = 0 GROUP BY INV2.strPartNumber ORDER BY INV2.strPartNumber FOR XML PATH('') ), 1, 1, '') ), ''), ',') WHERE [Value] IN ( SELECT data FROM dbo.Split(@SQstrPartNumber, ',') ) ) ) ##strSerialNumberWhereClause2## ##strLocationWhereClause2## ) )"

                    ' Both halves take the same serial and location choices. Every marker is
                    ' replaced in both branches, so no ## text reaches the server.
                    If Not OptionsForm.optAllSN.Checked Then
                        ' Only the first half gets the widened serial clause; the second half is
                        ' limited to the selected serials themselves.
                        strReportSQL1 = strReportSQL1.Replace("##strSerialNumberWhereClause1##", strSerialNumberWhereClauseSub1)
                        strReportSQL2 = strReportSQL2.Replace("##strSerialNumberWhereClause2##", strSerialNumberWhereClauseSub2)
                    Else
                        strReportSQL1 = strReportSQL1.Replace("##strSerialNumberWhereClause1##", String.Empty)
                        strReportSQL2 = strReportSQL2.Replace("##strSerialNumberWhereClause2##", String.Empty)
                    End If
                    ' Location follows the same pattern; the location parameter below is added
                    ' under the same condition as these clauses.
                    If Not OptionsForm.chkLocationAll.Checked Then
                        strReportSQL1 = strReportSQL1.Replace("##strLocationWhereClause1##", strLocationWhereClauseSub1)
                        strReportSQL2 = strReportSQL2.Replace("##strLocationWhereClause2##", strLocationWhereClauseSub2)
                    Else
                        strReportSQL1 = strReportSQL1.Replace("##strLocationWhereClause1##", String.Empty)
                        strReportSQL2 = strReportSQL2.Replace("##strLocationWhereClause2##", String.Empty)
                    End If

                    ' Spaces around UNION ALL keep the closing parenthesis of the first half apart
                    ' from the opening parenthesis of the second.
                    Dim strLotReportSQL As String = strReportSQL1 + " " + strUnion + " " + strReportSQL2

                    ' This command runs twice: first with the selected parts, then with
                    ' AllAssembly after Param1 is swapped. Its parameters are kept as named
                    ' objects so that one of them can be replaced later.
                    Dim cmd As New SqlClient.SqlCommand
                    cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                    cmd.Connection = mSystemVariables.cn
                    cmd.CommandText = strLotReportSQL
                    ' Param1 is kept in a variable because it is removed from the command and
                    ' added back with the widened list before the second run.
                    Dim Param1 As New SqlClient.SqlParameter("@SQstrPartNumber", SqlDbType.NVarChar)
                    Param1.Value = String.Join(",", InterestedPartNumbers.ToArray())
                    ' For the first run Param1 carries the same text as InterestedParts.
                    cmd.Parameters.Add(Param1)

                    ' The serial and location parameters are added only when the matching clause
                    ' was inserted above. A clause without its parameter makes the server reject
                    ' the statement.
                    If Not OptionsForm.optAllSN.Checked Then
                        Dim Param2 As New SqlClient.SqlParameter("@SQstrSerialNumber", SqlDbType.NVarChar)
                        Param2.Value = String.Join(",", InterestedSerials.ToArray())
                        cmd.Parameters.Add(Param2)
                    End If
                    ' Same location text as the base query, so both queries filter the same place.
                    If Not OptionsForm.chkLocationAll.Checked Then
                        Dim Param3 As New SqlClient.SqlParameter("@SQstrLocation", SqlDbType.NVarChar)
                        Param3.Value = OptionsForm.cboLocation.Text
                        cmd.Parameters.Add(Param3)
                    End If
                    ' Start and finish are sent as SmallDateTime, which keeps minute precision, so
                    ' seconds on the picker values are rounded away.
                    Dim Param4 As New SqlClient.SqlParameter("@SQStart", SqlDbType.SmallDateTime)
                    Param4.Value = OptionsForm.dtpStart.Value
                    cmd.Parameters.Add(Param4)
                    ' The finish bound is inclusive in both halves of the union.
                    Dim Param5 As New SqlClient.SqlParameter("@SQFinish", SqlDbType.SmallDateTime)
                    Param5.Value = OptionsForm.dtpFinish.Value
                    cmd.Parameters.Add(Param5)
                    ' These are the same type and status values as in the base query, here typed
                    ' explicitly as Int.
                    Dim Param6 As New SqlClient.SqlParameter("@SQType1", SqlDbType.Int)
                    Param6.Value = PL_SerialNumberTypes.Order
                    cmd.Parameters.Add(Param6)
                    Dim Param7 As New SqlClient.SqlParameter("@SQType2", SqlDbType.Int)
                    Param7.Value = PL_SerialNumberTypes.Investigation
                    cmd.Parameters.Add(Param7)
                    Dim Param8 As New SqlClient.SqlParameter("@SQType3", SqlDbType.Int)
                    Param8.Value = PL_SerialNumberTypes.Invoice
                    cmd.Parameters.Add(Param8)
                    Dim Param9 As New SqlClient.SqlParameter("@SQType4", SqlDbType.Int)
                    Param9.Value = PL_SerialNumberTypes.CustomerReturn
                    cmd.Parameters.Add(Param9)
                    ' Lot or serial selection works as in the base query, restricting both halves
                    ' to parts of the chosen tracking type.
                    Dim Param10 As New SqlClient.SqlParameter("@SQSerialLotType", SqlDbType.Int)
                    If OptionsForm.optLot.Checked Then
                        Param10.Value = PL_SerialLotType.Lot
                    Else
                        Param10.Value = PL_SerialLotType.Serial
                    End If
                    cmd.Parameters.Add(Param10)
                    ' Matching status values again make decQty negative in both halves.
                    Dim Param11 As New SqlClient.SqlParameter("@SQSerialLotStatus", SqlDbType.Int)
                    Param11.Value = PL_SerialNumberStatus.Closed
                    cmd.Parameters.Add(Param11)

                    ' The first run fills Report1DataSet. Each row's intLevel from the SQL decides
                    ' which quantity column receives decQty. A level-one row with decQty 4 gets
                    ' decLevelOneQty 4, a level-zero row gets decLevelZeroQty 4, and the other
                    ' column is left unset.
                    Using myDAT As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader
                        While myDAT.Read
                            ' Rows.Add() on the typed table creates and appends an empty row,
                            ' which is then filled column by column.
                            Dim dr As DataRow = Report1DataSet.tblSerialNumberTracking.Rows.Add()
                            dr("lngID") = CInt(myDAT("lngID"))
                            dr("strPartNumber") = CStr(myDAT("strPartNumber"))
                            dr("strDesc") = CStr(myDAT("strDesc"))
                            dr("strSerialNumber") = CStr(myDAT("strSerialNumber"))
                            dr("strUserName") = CStr(myDAT("strUserName"))
                            ' As in the base query, a null in a converted column throws and ends
                            ' the report through the Catch.
                            dr("dteUpdatedDate") = CDate(myDAT("dteUpdatedDate"))
                            dr("intType") = CInt(myDAT("intType"))
                            dr("strDocID") = CStr(myDAT("strDocID"))
                            dr("intLineNo") = CInt(myDAT("intLineNo"))
                            dr("decQty") = CDec(myDAT("decQty"))
                            dr("strLocation") = CStr(myDAT("strLocation"))
                            dr("intStatus") = CInt(myDAT("intStatus"))
                            dr("CustVendName") = CStr(myDAT("CustVendName"))
                            If CBool(myDAT("bitExpiryDate")) Then
                                ' Unlike the base query, a missing date here becomes an empty
                                ' string.
                                dr("dteExpiryDate") = CStr(IIf(IsDBNull(myDAT("dteExpiryDate")), "", myDAT("dteExpiryDate")))
                            Else
                                dr("dteExpiryDate") = ""
                            End If
                            ' A blank reference falls back to the row's own part number, so
                            ' level-zero rows reference themselves just as the base-query rows do.
                            If Not String.IsNullOrWhiteSpace(CStr(myDAT("strReference"))) Then
                                dr("strReference") = CStr(myDAT("strReference"))
                            Else
                                dr("strReference") = CStr(myDAT("strPartNumber"))
                            End If
                            ' intLevel is 1 only for first-half rows that matched a BOM row, as
                            ' set by the CASE in the SQL.
                            dr("intLevel") = CInt(myDAT("intLevel"))
                            If CInt(myDAT("intLevel")) = 0 Then
                                dr("decLevelZeroQty") = CDec(myDAT("decQty"))
                            Else
                                dr("decLevelOneQty") = CDec(myDAT("decQty"))
                            End If
                            ' Copied as the raw reader value, so a null stays DBNull in the table.
                            dr("dteRowUpdated") = myDAT("dteRowUpdated")

                        End While
                        myDAT.Close()
                    End Using

                    ' Assembly rows from details3 and details7 both go into this list, and the
                    ' first matching loops read it.
                    Dim lstInvoiceAssemblyDetails3 As New List(Of InvoiceAssemblyDetails)

                    Dim str3 As String = String.Empty
                    ' str3 is the selected serials as one string. It stays empty when all serials
                    ' are wanted, and it feeds details3, details6, details7 and details8.
                    If Not OptionsForm.optAllSN.Checked Then
                        str3 = String.Join(",", InterestedSerials.ToArray())
                    End If

                    Dim cmdInvoiceAssemblyDetails3 As New SqlClient.SqlCommand
                    cmdInvoiceAssemblyDetails3.Connection = mSystemVariables.cn
                    ' details3 lists assembly documents that consumed a listed part. For each
                    ' output line it returns the output part as strAssembledItem, the document,
                    ' the component part with its serial, and each output serial. The LEFT JOIN
                    ' followed by IS NOT NULL keeps only documents where a component serial row
                    ' was found.
                    If OptionsForm.optAllSN.Checked = True Then
                        'Custom Item #40 MOD
                        'Optimized SQL
                        'Only joining required tables
                        'Clubbing all possible JOINS in LEFT JOIN and using IS NOT NULL
                        cmdInvoiceAssemblyDetails3.CommandText = "WITH cte_assembly( strAssembledItem ,strDocId ,strComponent ,strComponentSerialNo) AS ( SELECT tblInvAsmDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strAsmDocID AS strDocId ,T1.strPartNumber AS strComponent ,T1.strSerialNumber AS strComponentSerialNo FROM tblInvAsmDocDT LEFT JOIN ( SELECT tblInvAsmDocDT.strAsmDocID ,tblInvAsmDocDT.strPartNumber ,tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblInvAsmDocDT.bitComponents = 1 ) AS T1 ON T1.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND bitComponents = 1 ) AND tblInvAsmDocDT.bitComponents = 0 AND T1.strPartNumber IS NOT NULL ) SELECT cte_assembly.* ,tblInvAsmDocDTSerial.strSerialNumber FROM cte_assembly INNER JOIN tblInvAsmDocDTSerial ON cte_assembly.strDocId = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 0"
                    Else
                        ' The specific-serial text narrows the component serials inside T1 to the
                        ' selection; the rest of the statement matches the all-serials text.
                        cmdInvoiceAssemblyDetails3.CommandText = "WITH cte_assembly( strAssembledItem ,strDocId ,strComponent ,strComponentSerialNo) AS ( SELECT tblInvAsmDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strAsmDocID AS strDocId ,T1.strPartNumber AS strComponent ,T1.strSerialNumber AS strComponentSerialNo FROM tblInvAsmDocDT LEFT JOIN ( SELECT tblInvAsmDocDT.strAsmDocID ,tblInvAsmDocDT.strPartNumber ,tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlSerialNumber, ',') ) ) AS T1 ON T1.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND bitComponents = 1 ) AND tblInvAsmDocDT.bitComponents = 0 AND T1.strPartNumber IS NOT NULL ) SELECT cte_assembly.* ,tblInvAsmDocDTSerial.strSerialNumber FROM cte_assembly INNER JOIN tblInvAsmDocDTSerial ON cte_assembly.strDocId = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 0"
                        ' @SqlSerialNumber is empty only in the all-serials case, which uses the
                        ' other text.
                        cmdInvoiceAssemblyDetails3.Parameters.AddWithValue("@SqlSerialNumber", str3)
                        'Custom Item #40 END
                    End If
                    ' Every assembly query uses AllAssembly when it has text, so components added
                    ' by the widening steps are matched too.
                    cmdInvoiceAssemblyDetails3.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                    ' Each row keeps both serials: strSerialNumber is the output serial and
                    ' strComponentSerialNo is the consumed serial. The matching loops use them as
                    ' alternative keys.
                    Using myInvoiceAssemblyRs3 As SqlDataReader = cmdInvoiceAssemblyDetails3.ExecuteReader
                        While myInvoiceAssemblyRs3.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs3("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs3("strDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs3("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs3("strSerialNumber"))
                            objInvoiceAssemblyDetails.strComponentSerialNo = CStr(myInvoiceAssemblyRs3("strComponentSerialNo"))
                            lstInvoiceAssemblyDetails3.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    ' For specific serials, details7 adds more rows to lstInvoiceAssemblyDetails3.
                    ' Because AND binds tighter than OR in SQL, the OR branch stands on its own:
                    ' it also accepts component serials of assembly documents whose outputs are in
                    ' @OriginalSqlPartNumber. The final WHERE keeps only assembled items in the
                    ' widened list whose output serial is one of the selected serials.
                    If OptionsForm.optAllSN.Checked = False Then
                        'This solution would NOT work for nested ItemParent --> ComponentAssembly with SNs --> Assembly with SNs

                        Dim cmdInvoiceAssemblyDetails7 As New SqlClient.SqlCommand("WITH cte_assembly( strAssembledItem ,strDocId ,strComponent ,strComponentSerialNo) AS ( SELECT tblInvAsmDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strAsmDocID AS strDocId ,T1.strPartNumber AS strComponent ,T1.strSerialNumber AS strComponentSerialNo FROM tblInvAsmDocDT LEFT JOIN ( SELECT tblInvAsmDocDT.strAsmDocID ,tblInvAsmDocDT.strPartNumber ,tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlSerialNumber, ',') ) OR tblInvAsmDocDTSerial.strSerialNumber IN ( SELECT tblInvAsmDocDTSerial.strSerialNumber FROM ( SELECT * FROM tblInvAsmDocDT WHERE strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@OriginalSqlPartNumber, ',') ) AND bitComponents = 0 ) AND bitComponents = 1 ) AS Temp JOIN tblInvAsmDocDTSerial ON Temp.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 1 ) ) AS T1 ON T1.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) ) AND T1.strPartNumber IS NOT NULL ) SELECT cte_assembly.* ,tblInvAsmDocDTSerial.strSerialNumber FROM cte_assembly INNER JOIN tblInvAsmDocDTSerial ON cte_assembly.strDocId = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 0 WHERE cte_assembly.strAssembledItem IN (SELECT * FROM fnSplitStringAsTable(@SqlPartNumber,',')) AND tblInvAsmDocDTSerial.strSerialNumber IN (SELECT * FROM fnSplitStringAsTable(@SqlSerialNumber,','))", mSystemVariables.cn)

                        ' @SqlPartNumber gets the widened list, which the final WHERE checks
                        ' strAssembledItem against.
                        cmdInvoiceAssemblyDetails7.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                        cmdInvoiceAssemblyDetails7.Parameters.AddWithValue("@SqlSerialNumber", str3)
                        ' @OriginalSqlPartNumber carries the selection as chosen, while
                        ' @SqlPartNumber carries the widened list.
                        cmdInvoiceAssemblyDetails7.Parameters.AddWithValue("@OriginalSqlPartNumber", InterestedParts)
                        ' Rows are appended to the details3 list, not kept apart, so both queries
                        ' feed the same matching loops.
                        Using myInvoiceAssemblyRs7 As SqlDataReader = cmdInvoiceAssemblyDetails7.ExecuteReader
                            While myInvoiceAssemblyRs7.Read
                                Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                                objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs7("strAssembledItem"))
                                objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs7("strDocId"))
                                objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs7("strComponent"))
                                objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs7("strSerialNumber"))
                                objInvoiceAssemblyDetails.strComponentSerialNo = CStr(myInvoiceAssemblyRs7("strComponentSerialNo"))
                                lstInvoiceAssemblyDetails3.Add(objInvoiceAssemblyDetails)
                            End While
                        End Using
                    End If

                    Dim lstInvoiceAssemblyDetails9 As New List(Of InvoiceAssemblyDetails)

                    ' details9 starts from invoices. For each invoice line whose part is an
                    ' assembled item from details3, the invoice serials are matched by serial
                    ' number to assembly serial rows. The parts on those assembly documents are
                    ' listed as components, skipping the assembled item itself, and strDocId holds
                    ' the invoice id.
                    Dim cmdInvoiceAssemblyDetails9 As New SqlClient.SqlCommand("WITH cte_invoice( strInvDocId ,strAssembledItem ,strComponent ,strSerialNumber) AS ( SELECT tblInvoiceDocDT.strInvDocID AS strInvDocId ,tblInvoiceDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strPartNumber AS strComponent ,tblInvoiceDocDTSerial.strSerialNumber AS strSerialNumber FROM tblInvoiceDocDT INNER JOIN tblInvoiceDocDTSerial ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTSerial.strInvDocID INNER JOIN tblInvAsmDocDTSerial ON tblInvoiceDocDTSerial.strSerialNumber = tblInvAsmDocDTSerial.strSerialNumber INNER JOIN tblInvAsmDocDT ON tblInvAsmDocDTSerial.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvoiceDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) ) SELECT strInvDocId ,strAssembledItem ,strComponent ,strSerialNumber FROM cte_invoice WHERE strAssembledItem <> strComponent", mSystemVariables.cn)
                    ' The part list is built from details3 without Distinct; repeated parts only
                    ' lengthen the IN list. An empty details3 list sends an empty string.
                    cmdInvoiceAssemblyDetails9.Parameters.AddWithValue("@SqlPartNumber", String.Join(",", lstInvoiceAssemblyDetails3.Select(Function(x) x.strAssembledItem).ToArray))
                    Using myInvoiceAssemblyRs9 As SqlDataReader = cmdInvoiceAssemblyDetails9.ExecuteReader
                        While myInvoiceAssemblyRs9.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs9("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs9("strInvDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs9("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs9("strSerialNumber"))
                            lstInvoiceAssemblyDetails9.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    Dim lstInvoiceAssemblyDetails10 As New List(Of InvoiceAssemblyDetails)
                    ' details10 comes from production jobs. It returns each job component line
                    ' whose BOM number equals a by-product part of the same job, with that BOM
                    ' number as strAssembledItem and each by-product serial of that part.
                    Dim cmdInvoiceAssemblyDetails10 As New SqlClient.SqlCommand("SELECT tblManJobCompInv.strJBDocID AS strDocId ,tblManJobCompInv.strPartNumber AS strComponent ,tblManJobCompInv.strBOMNumber AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber AS strSerialNumber FROM tblManJobCompInv INNER JOIN tblManJobByProd ON tblManJobCompInv.strJBDocID = tblManJobByProd.strJBDocID AND tblManJobCompInv.strBOMNumber = tblManJobByProd.strPartNumber INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID AND tblManJobByProd.strPartNumber = tblManJobByProdSerial.strPartNumber WHERE tblManJobCompInv.strPartNumber IN( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ','))", mSystemVariables.cn)
                    ' Uses the widened part list, so components added by the assembly and WIP
                    ' steps are looked up as job components as well.
                    cmdInvoiceAssemblyDetails10.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                    Using myInvoiceAssemblyRs10 As SqlDataReader = cmdInvoiceAssemblyDetails10.ExecuteReader
                        While myInvoiceAssemblyRs10.Read
                            ' Rows with a blank BOM number are skipped, so details10 never carries
                            ' an empty assembled item.
                            If Not String.IsNullOrWhiteSpace(CStr(myInvoiceAssemblyRs10("strAssembledItem"))) Then
                                Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                                objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs10("strAssembledItem"))
                                objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs10("strDocId"))
                                objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs10("strComponent"))
                                objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs10("strSerialNumber"))
                                lstInvoiceAssemblyDetails10.Add(objInvoiceAssemblyDetails)
                            End If
                        End While
                    End Using

                    ' Job rows from details5 whose manufactured item is one of the selected parts
                    ' are appended to details10. They then go through the same matching, and their
                    ' items join the invoice lookup below.
                    If lstInvoiceAssemblyDetails5.Count > 0 Then
                        Dim lstInvoiceAssemblyDetails5a As New List(Of InvoiceAssemblyDetails)
                        ' Unlike the Contains test used when widening AllAssembly, this is an
                        ' exact lookup in the list of selected parts.
                        lstInvoiceAssemblyDetails5a = lstInvoiceAssemblyDetails5.Where(Function(x) InterestedPartNumbers.Contains(x.strAssembledItem)).ToList
                        If lstInvoiceAssemblyDetails5a.Count > 0 Then
                            ' Concat builds a new list, so details10 is reassigned to hold both
                            ' sources.
                            lstInvoiceAssemblyDetails10 = lstInvoiceAssemblyDetails10.Concat(lstInvoiceAssemblyDetails5a).ToList
                        End If
                    End If

                    'Step 2  START
                    'Load Sales Delivery and return records now

                    Dim lstInvoiceAssemblyDetails11 As New List(Of InvoiceAssemblyDetails)

                    ' details11 follows the assembled items of details10 to invoices. It returns
                    ' invoice lines for those parts whose serials are by-product serials of a job,
                    ' listing the job's component parts, with strDocId again holding the invoice
                    ' id.
                    Dim cmdInvoiceAssemblyDetails11 As New SqlClient.SqlCommand("SELECT tblInvoiceDocDT.strInvDocID AS strInvDocId ,tblManJobByProdSerial.strPartNumber AS strAssembledItem ,tblManJobCompInv.strPartNumber AS strComponent, tblManJobByProdSerial.strSerialNumber AS strSerialNumber FROM tblInvoiceDocDT INNER JOIN tblInvoiceDocDTSerial ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTSerial.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTSerial.intLineNo INNER JOIN tblManJobByProdSerial ON tblManJobByProdSerial.strPartNumber = tblInvoiceDocDT.strPartNumber AND tblManJobByProdSerial.strSerialNumber = tblInvoiceDocDTSerial.strSerialNumber INNER JOIN tblManJobCompInv ON tblManJobByProdSerial.strJBDocID = tblManJobCompInv.strJBDocID WHERE tblInvoiceDocDT.strPartNumber IN( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ','))", mSystemVariables.cn)
                    ' The part list comes from details10 after the details5 rows were appended, so
                    ' manufactured items from both sources are searched.
                    cmdInvoiceAssemblyDetails11.Parameters.AddWithValue("@SqlPartNumber", String.Join(",", lstInvoiceAssemblyDetails10.Select(Function(x) x.strAssembledItem).ToArray))
                    Using myInvoiceAssemblyRs11 As SqlDataReader = cmdInvoiceAssemblyDetails11.ExecuteReader
                        While myInvoiceAssemblyRs11.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs11("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs11("strInvDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs11("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs11("strSerialNumber"))
                            lstInvoiceAssemblyDetails11.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    Dim lstInvoiceAssemblyDetails6 As New List(Of InvoiceAssemblyDetails)

                    Dim cmdInvoiceAssemblyDetails6 As New SqlClient.SqlCommand
                    cmdInvoiceAssemblyDetails6.Connection = mSystemVariables.cn
                    ' details6 repeats the details3 assembly lookup, then keeps only outputs that
                    ' appear with the same serial on tblOrderDocDADT lines. strDocId becomes that
                    ' order document.
                    If OptionsForm.optAllSN.Checked = True Then
                        cmdInvoiceAssemblyDetails6.CommandText = "WITH cte_assembly( strAssembledItem ,strDocId ,strComponent ,strComponentSerialNo) AS ( SELECT tblInvAsmDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strAsmDocID AS strDocId ,T1.strPartNumber AS strComponent ,T1.strSerialNumber AS strComponentSerialNo FROM tblInvAsmDocDT LEFT JOIN ( SELECT tblInvAsmDocDT.strAsmDocID ,tblInvAsmDocDT.strPartNumber ,tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblInvAsmDocDT.bitComponents = 1 ) AS T1 ON T1.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND bitComponents = 1 ) AND tblInvAsmDocDT.bitComponents = 0 AND T1.strPartNumber IS NOT NULL ), new_cte as (SELECT cte_assembly.* ,tblInvAsmDocDTSerial.strSerialNumber FROM cte_assembly INNER JOIN tblInvAsmDocDTSerial ON cte_assembly.strDocId = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 0) SELECT new_cte.strAssembledItem ,new_cte.strComponent ,new_cte.strComponentSerialNo ,tblOrderDocDADT.strOrdDADocID as strDocId ,tblOrderDocDADTSerial.strSerialNumber FROM new_cte INNER JOIN tblOrderDocDADT ON new_cte.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID WHERE tblOrderDocDADTSerial.strSerialNumber = new_cte.strSerialNumber"
                    Else
                        cmdInvoiceAssemblyDetails6.CommandText = "WITH cte_assembly( strAssembledItem ,strDocId ,strComponent ,strComponentSerialNo) AS ( SELECT tblInvAsmDocDT.strPartNumber AS strAssembledItem ,tblInvAsmDocDT.strAsmDocID AS strDocId ,T1.strPartNumber AS strComponent ,T1.strSerialNumber AS strComponentSerialNo FROM tblInvAsmDocDT LEFT JOIN ( SELECT tblInvAsmDocDT.strAsmDocID ,tblInvAsmDocDT.strPartNumber ,tblInvAsmDocDTSerial.strSerialNumber FROM tblInvAsmDocDT INNER JOIN tblInvAsmDocDTSerial ON tblInvAsmDocDT.strAsmDocID = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDT.intLineNo = tblInvAsmDocDTSerial.intLineNo WHERE tblInvAsmDocDT.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblInvAsmDocDT.bitComponents = 1 AND tblInvAsmDocDTSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlSerialNumber, ',') ) ) AS T1 ON T1.strAsmDocID = tblInvAsmDocDT.strAsmDocID WHERE tblInvAsmDocDT.strAsmDocID IN ( SELECT strAsmDocID FROM tblInvAsmDocDT WHERE strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND bitComponents = 1 ) AND tblInvAsmDocDT.bitComponents = 0 AND T1.strPartNumber IS NOT NULL ), new_cte as (SELECT cte_assembly.* ,tblInvAsmDocDTSerial.strSerialNumber FROM cte_assembly INNER JOIN tblInvAsmDocDTSerial ON cte_assembly.strDocId = tblInvAsmDocDTSerial.strAsmDocID AND tblInvAsmDocDTSerial.bitComponents = 0) SELECT new_cte.strAssembledItem ,new_cte.strComponent ,new_cte.strComponentSerialNo ,tblOrderDocDADT.strOrdDADocID as strDocId ,tblOrderDocDADTSerial.strSerialNumber FROM new_cte INNER JOIN tblOrderDocDADT ON new_cte.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID WHERE tblOrderDocDADTSerial.strSerialNumber = new_cte.strSerialNumber"
                        cmdInvoiceAssemblyDetails6.Parameters.AddWithValue("@SqlSerialNumber", str3)
                    End If
                    ' String.Join given a single value returns that value's text, so this
                    ' parameter equals the AllAssembly-or-InterestedParts value used by the other
                    ' commands.
                    cmdInvoiceAssemblyDetails6.Parameters.AddWithValue("@SqlPartNumber", String.Join(",", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly)))
                    ' details6 rows carry the consumed component serial, which the details6 loop
                    ' falls back to when the output serial finds no entry.
                    Using myInvoiceAssemblyRs6 As SqlDataReader = cmdInvoiceAssemblyDetails6.ExecuteReader
                        While myInvoiceAssemblyRs6.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs6("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs6("strDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs6("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs6("strSerialNumber"))
                            objInvoiceAssemblyDetails.strComponentSerialNo = CStr(myInvoiceAssemblyRs6("strComponentSerialNo"))
                            lstInvoiceAssemblyDetails6.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    ' details8 collects order-document links from the two production paths.
                    Dim lstInvoiceAssemblyDetails8 As New List(Of InvoiceAssemblyDetails)

                    Dim cmdInvoiceAssemblyDetails8 As New SqlClient.SqlCommand

                    ' The command runs on the shared connection, like the other detail queries.
                    cmdInvoiceAssemblyDetails8.Connection = mSystemVariables.cn
                    If OptionsForm.optAllSN.Checked = True Then
                        ' details8 is the union of two production paths matched to tblOrderDocDADT
                        ' lines. Jobs with empty-BOM component lines are matched to the order by
                        ' manufactured item and by-product serial. Jobs whose component BOM number
                        ' is a by-product are matched to the order by assembled item only.
                        cmdInvoiceAssemblyDetails8.CommandText = "WITH cte_rows( strJBDocID ,strPartNumber) AS ( SELECT strJBDocID ,strPartNumber FROM tblManJobCompInv WHERE strJBDocID IN ( SELECT strJBDocID FROM tblManJobCompInv WHERE strBOMNumber = '' ) AND strBOMNumber = '' ) ,new_cte_rows AS ( SELECT t1.* ,t2.strPartNumber AS ManufacturedItem FROM ( SELECT * FROM cte_rows ) t1 INNER JOIN ( SELECT strPartNumber ,strJBDocID FROM tblManJobClose ) t2 ON t1.strJBDocID = t2.strJBDocID ) ,CTE_Master ( strComponent ,strAssembledItem ,strSerialNumber ) AS ( SELECT tblManJobCompInv.strPartNumber AS strComponent ,tblManJobCompInv.strBOMNumber AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM tblManJobCompInv INNER JOIN tblManJobByProd ON tblManJobCompInv.strJBDocID = tblManJobByProd.strJBDocID AND tblManJobCompInv.strBOMNumber = tblManJobByProd.strPartNumber INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE tblManJobCompInv.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) ) ,final_cte as (SELECT new_cte_rows.strJBDocID AS strDocId ,new_cte_rows.strPartNumber AS strComponent ,ManufacturedItem AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM new_cte_rows INNER JOIN tblManJobByProd ON new_cte_rows.strJBDocID = tblManJobByProd.strJBDocID INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE new_cte_rows.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') )) SELECT tblOrderDocDADT.strOrdDADocID AS strDocId ,final_cte.strComponent ,final_cte.strAssembledItem ,tblOrderDocDADTSerial.strSerialNumber FROM final_cte INNER JOIN tblOrderDocDADT ON final_cte.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID WHERE tblOrderDocDADTSerial.strSerialNumber = final_cte.strSerialNumber UNION ALL SELECT tblOrderDocDA.strOrdDADocID ,CTE_Master.strComponent ,CTE_Master.strAssembledItem ,tblOrderDocDADTSerial.strSerialNumber FROM CTE_Master INNER JOIN tblOrderDocDADT ON CTE_Master.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDA ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDA.strOrdDADocID INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID"
                    Else
                        cmdInvoiceAssemblyDetails8.CommandText = "WITH cte_rows( strJBDocID ,strPartNumber) AS ( SELECT strJBDocID ,strPartNumber FROM tblManJobCompInv WHERE strJBDocID IN ( SELECT strJBDocID FROM tblManJobCompInv WHERE strBOMNumber = '' ) AND strBOMNumber = '' ) ,new_cte_rows AS ( SELECT t1.* ,t2.strPartNumber AS ManufacturedItem FROM ( SELECT * FROM cte_rows ) t1 INNER JOIN ( SELECT strPartNumber ,strJBDocID FROM tblManJobClose ) t2 ON t1.strJBDocID = t2.strJBDocID ) ,CTE_Master ( strComponent ,strAssembledItem ,strSerialNumber ) AS ( SELECT tblManJobCompInv.strPartNumber AS strComponent ,tblManJobCompInv.strBOMNumber AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM tblManJobCompInv INNER JOIN tblManJobByProd ON tblManJobCompInv.strJBDocID = tblManJobByProd.strJBDocID AND tblManJobCompInv.strBOMNumber = tblManJobByProd.strPartNumber INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE tblManJobCompInv.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) ) , final_cte as ( SELECT new_cte_rows.strJBDocID AS strDocId ,new_cte_rows.strPartNumber AS strComponent ,new_cte_rows.ManufacturedItem AS strAssembledItem ,tblManJobByProdSerial.strSerialNumber FROM new_cte_rows INNER JOIN tblManWIP ON new_cte_rows.strJBDocID = tblManWIP.strJBDocID INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID AND tblManWIPCompInv.strPartNumber = new_cte_rows.strPartNumber INNER JOIN tblManWIPCompInvSerial ON tblManWIPCompInv.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID AND tblManWIPCompInv.intLineNo = tblManWIPCompInvSerial.intLineNo INNER JOIN tblManJobByProd ON new_cte_rows.strJBDocID = tblManJobByProd.strJBDocID INNER JOIN tblManJobByProdSerial ON tblManJobByProd.strJBDocID = tblManJobByProdSerial.strJBDocID WHERE new_cte_rows.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblManWIPCompInv.strPartNumber IN ( SELECT * FROM fnSplitStringAsTable(@SqlPartNumber, ',') ) AND tblManWIPCompInvSerial.strSerialNumber IN ( SELECT * FROM fnSplitStringAsTable(@SQstrSerialNumber, ',') )) SELECT tblOrderDocDADT.strOrdDADocID as strDocId ,final_cte.strComponent ,final_cte.strAssembledItem ,tblOrderDocDADTSerial.strSerialNumber FROM final_cte INNER JOIN tblOrderDocDADT ON final_cte.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID WHERE tblOrderDocDADTSerial.strSerialNumber = final_cte.strSerialNumber UNION ALL SELECT tblOrderDocDA.strOrdDADocID ,CTE_Master.strComponent ,CTE_Master.strAssembledItem ,tblOrderDocDADTSerial.strSerialNumber FROM CTE_Master INNER JOIN tblOrderDocDADT ON CTE_Master.strAssembledItem = tblOrderDocDADT.strPartNumber INNER JOIN tblOrderDocDA ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDA.strOrdDADocID INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID"
                        ' The specific-serial text requires the first path's WIP component serials
                        ' to be among the selected serials.
                        cmdInvoiceAssemblyDetails8.Parameters.AddWithValue("@SQstrSerialNumber", str3)
                    End If
                    ' Both texts filter their components by the widened part list.
                    cmdInvoiceAssemblyDetails8.Parameters.AddWithValue("@SqlPartNumber", IIf(String.IsNullOrWhiteSpace(AllAssembly), InterestedParts, AllAssembly))
                    Using myInvoiceAssemblyRs8 As SqlDataReader = cmdInvoiceAssemblyDetails8.ExecuteReader
                        While myInvoiceAssemblyRs8.Read
                            Dim objInvoiceAssemblyDetails As New InvoiceAssemblyDetails
                            objInvoiceAssemblyDetails.strAssembledItem = CStr(myInvoiceAssemblyRs8("strAssembledItem"))
                            objInvoiceAssemblyDetails.strDocId = CStr(myInvoiceAssemblyRs8("strDocId"))
                            objInvoiceAssemblyDetails.strComponent = CStr(myInvoiceAssemblyRs8("strComponent"))
                            objInvoiceAssemblyDetails.strSerialNumber = CStr(myInvoiceAssemblyRs8("strSerialNumber"))
                            lstInvoiceAssemblyDetails8.Add(objInvoiceAssemblyDetails)
                        End While
                    End Using

                    ' Swaps the part list on the union command, so the same SQL runs again for
                    ' every part in AllAssembly. The date, type, serial and location parameters
                    ' stay unchanged.
                    cmd.Parameters.Remove(Param1)

                    ' AllAssembly now holds the selected parts, their assembly outputs, WIP BOM
                    ' numbers and manufactured items, without the trailing comma removed earlier.
                    Param1.Value = AllAssembly
                    cmd.Parameters.Add(Param1)

                    ' The second run is read into plain LotTrackingReportDetails objects instead
                    ' of a table, so the matching loops can edit and add entries freely.
                    Dim lstLotTrackingReportDetails As New List(Of LotTrackingReportDetails)

                    ' The SQL reference and level are ignored for this run. Each entry starts with
                    ' an empty reference, level 0 and both level quantities at 0, and only the
                    ' matching loops below set them.
                    Using myLotTracking As SqlDataReader = cmd.ExecuteReader
                        While myLotTracking.Read
                            Dim objLotTrackingReportDetails As New LotTrackingReportDetails
                            objLotTrackingReportDetails.lngID = CInt(myLotTracking("lngID"))
                            objLotTrackingReportDetails.strPartNumber = CStr(myLotTracking("strPartNumber"))
                            objLotTrackingReportDetails.strDesc = CStr(myLotTracking("strDesc"))
                            objLotTrackingReportDetails.strSerialNumber = CStr(myLotTracking("strSerialNumber"))
                            objLotTrackingReportDetails.strUserName = CStr(myLotTracking("strUserName"))
                            objLotTrackingReportDetails.dteUpdatedDate = CDate(myLotTracking("dteUpdatedDate"))
                            objLotTrackingReportDetails.intType = CInt(myLotTracking("intType"))
                            objLotTrackingReportDetails.strDocID = CStr(myLotTracking("strDocID"))
                            objLotTrackingReportDetails.intLineNo = CInt(myLotTracking("intLineNo"))
                            objLotTrackingReportDetails.decQty = CDec(myLotTracking("decQty"))
                            objLotTrackingReportDetails.strLocation = CStr(myLotTracking("strLocation"))
                            objLotTrackingReportDetails.intStatus = CInt(myLotTracking("intStatus"))
                            objLotTrackingReportDetails.CustVendName = CStr(myLotTracking("CustVendName"))
                            If CBool(myLotTracking("bitExpiryDate")) Then
                                ' With the flag set, the expiry value is passed through CStr and
                                ' then CDate; with the flag clear it is Nothing.
                                objLotTrackingReportDetails.dteExpiryDate = CDate(CStr(IIf(IsDBNull(myLotTracking("dteExpiryDate")), Nothing, myLotTracking("dteExpiryDate"))))
                            Else
                                objLotTrackingReportDetails.dteExpiryDate = Nothing
                            End If
                            ' An empty reference marks an entry not yet linked; only entries that
                            ' a loop below links to a selected part survive the final filter.
                            objLotTrackingReportDetails.strReference = String.Empty
                            objLotTrackingReportDetails.intLevel = 0
                            objLotTrackingReportDetails.decLevelOneQty = 0
                            objLotTrackingReportDetails.decLevelZeroQty = 0
                            ' dteRowUpdated is converted with CDate here, unlike the raw copy made
                            ' during the first run.
                            objLotTrackingReportDetails.dteRowUpdated = CDate(myLotTracking("dteRowUpdated"))
                            lstLotTrackingReportDetails.Add(objLotTrackingReportDetails)
                        End While
                    End Using

                    'If Lot is the the SNs of the TopMost Item's Component which is used to build an Assembly which is then respectively assembled and used to repeat the whole process &
                    'The BOM of the Max Level Assembly is generating a subassembly. In such huge assemblies we only have a generic SQL

                    If lstInvoiceAssemblyDetails3.Count > 0 Then

                        ' First pass over details3, for rows whose component is a selected part.
                        ' It looks for the assembled item's entry with the same output serial and
                        ' marks it level one under that component. Failing that, it copies the
                        ' assembled item's entry from the same document as a new level-one entry,
                        ' and failing that, the component's entry from the same document. The
                        ' order of these lookups decides which entry is preferred.
                        For counter As Integer = 0 To lstInvoiceAssemblyDetails3.Count - 1
                            ' Contains here is an exact lookup in the list of selected parts.
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent) Then
                                Dim lotTrack As LotTrackingReportDetails
                                ' FirstOrDefault takes only the first match, so at most one entry
                                ' is marked or copied per details3 row in this pass.
                                lotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strAssembledItem _
                                                     AndAlso x.strSerialNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strSerialNumber).FirstOrDefault

                                ' Marking sets the reference to the selected component and level
                                ' 1, and copies the entry's quantity into decLevelOneQty. An entry
                                ' with decQty 10 gets decLevelOneQty 10, while decLevelZeroQty
                                ' stays 0.
                                If Not IsNothing(lotTrack) Then
                                    Dim intIndexOf As Integer = lstLotTrackingReportDetails.IndexOf(lotTrack)
                                    If intIndexOf >= 0 Then
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).strReference = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).intLevel = 1
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(intIndexOf).decQty
                                    End If
                                Else
                                    ' Second lookup: same assembled item and same assembly
                                    ' document, ignoring the serial.
                                    lotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strAssembledItem _
                                                     AndAlso x.strDocID = lstInvoiceAssemblyDetails3.ElementAt(counter).strDocId).FirstOrDefault
                                    ' A match is not changed in place; a copy is added so the
                                    ' original entry keeps its own state.
                                    If Not IsNothing(lotTrack) Then
                                        Dim objLotTrackingReportDetails1 As New LotTrackingReportDetails
                                        ' New entries get the current highest lngID plus one, e.g.
                                        ' 121 when the highest is 120, so added copies never share
                                        ' an id with an entry already in the list.
                                        objLotTrackingReportDetails1.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                        objLotTrackingReportDetails1.strPartNumber = lotTrack.strPartNumber
                                        objLotTrackingReportDetails1.strDesc = lotTrack.strDesc
                                        objLotTrackingReportDetails1.strSerialNumber = lotTrack.strSerialNumber
                                        objLotTrackingReportDetails1.strUserName = lotTrack.strUserName
                                        objLotTrackingReportDetails1.dteUpdatedDate = lotTrack.dteUpdatedDate
                                        objLotTrackingReportDetails1.intType = lotTrack.intType
                                        objLotTrackingReportDetails1.strDocID = lotTrack.strDocID
                                        objLotTrackingReportDetails1.intLineNo = lotTrack.intLineNo
                                        objLotTrackingReportDetails1.decQty = lotTrack.decQty
                                        objLotTrackingReportDetails1.strLocation = lotTrack.strLocation
                                        objLotTrackingReportDetails1.intStatus = lotTrack.intStatus
                                        objLotTrackingReportDetails1.CustVendName = lotTrack.CustVendName
                                        objLotTrackingReportDetails1.dteExpiryDate = lotTrack.dteExpiryDate
                                        objLotTrackingReportDetails1.strReference = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent
                                        objLotTrackingReportDetails1.intLevel = 1
                                        objLotTrackingReportDetails1.decLevelOneQty = objLotTrackingReportDetails1.decQty
                                        ' Copied entries keep the source entry's decLevelZeroQty,
                                        ' which is 0 for every entry read from the second run.
                                        objLotTrackingReportDetails1.decLevelZeroQty = lotTrack.decLevelZeroQty
                                        objLotTrackingReportDetails1.dteRowUpdated = lotTrack.dteRowUpdated
                                        lstLotTrackingReportDetails.Add(objLotTrackingReportDetails1)
                                    Else
                                        ' Last fallback: the component's own entry on the same
                                        ' document, copied under the component as reference.
                                        lotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent _
                                                         AndAlso x.strDocID = lstInvoiceAssemblyDetails3.ElementAt(counter).strDocId).FirstOrDefault
                                        If Not IsNothing(lotTrack) Then
                                            Dim objLotTrackingReportDetails2 As New LotTrackingReportDetails
                                            objLotTrackingReportDetails2.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                            objLotTrackingReportDetails2.strPartNumber = lotTrack.strPartNumber
                                            objLotTrackingReportDetails2.strDesc = lotTrack.strDesc
                                            objLotTrackingReportDetails2.strSerialNumber = lotTrack.strSerialNumber
                                            objLotTrackingReportDetails2.strUserName = lotTrack.strUserName
                                            objLotTrackingReportDetails2.dteUpdatedDate = lotTrack.dteUpdatedDate
                                            objLotTrackingReportDetails2.intType = lotTrack.intType
                                            objLotTrackingReportDetails2.strDocID = lotTrack.strDocID
                                            objLotTrackingReportDetails2.intLineNo = lotTrack.intLineNo
                                            objLotTrackingReportDetails2.decQty = lotTrack.decQty
                                            objLotTrackingReportDetails2.strLocation = lotTrack.strLocation
                                            objLotTrackingReportDetails2.intStatus = lotTrack.intStatus
                                            objLotTrackingReportDetails2.CustVendName = lotTrack.CustVendName
                                            objLotTrackingReportDetails2.dteExpiryDate = lotTrack.dteExpiryDate
                                            objLotTrackingReportDetails2.strReference = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent
                                            objLotTrackingReportDetails2.intLevel = 1
                                            objLotTrackingReportDetails2.decLevelOneQty = objLotTrackingReportDetails2.decQty
                                            objLotTrackingReportDetails2.decLevelZeroQty = lotTrack.decLevelZeroQty
                                            objLotTrackingReportDetails2.dteRowUpdated = lotTrack.dteRowUpdated
                                            lstLotTrackingReportDetails.Add(objLotTrackingReportDetails2)
                                        End If
                                    End If

                                End If

                            End If
                        Next

                        ' Second pass over details3, for rows whose assembled item is a selected
                        ' part. The component's entry on the same document is marked level one
                        ' under the assembled item; otherwise the component's entry with the
                        ' consumed serial is copied as a new level-one entry.
                        For counter As Integer = 0 To lstInvoiceAssemblyDetails3.Count - 1
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails3.ElementAt(counter).strAssembledItem) Then
                                ' Matching on the document id ties the component entry to the
                                ' specific assembly that consumed it.
                                Dim lotTrack As LotTrackingReportDetails = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent _
                                         AndAlso x.strDocID = lstInvoiceAssemblyDetails3.ElementAt(counter).strDocId).FirstOrDefault

                                ' In this pass the reference is the assembled item, because the
                                ' selected part is the output rather than the component.
                                If Not IsNothing(lotTrack) Then
                                    Dim intIndexOf As Integer = lstLotTrackingReportDetails.IndexOf(lotTrack)
                                    If intIndexOf >= 0 Then
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).strReference = lstInvoiceAssemblyDetails3.ElementAt(counter).strAssembledItem
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).intLevel = 1
                                        lstLotTrackingReportDetails.ElementAt(intIndexOf).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(intIndexOf).decQty
                                    End If
                                Else
                                    ' The consumed serial from strComponentSerialNo is the
                                    ' fallback key when no entry exists for that document.
                                    lotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponent _
                                     AndAlso x.strSerialNumber = lstInvoiceAssemblyDetails3.ElementAt(counter).strComponentSerialNo).FirstOrDefault
                                    If Not IsNothing(lotTrack) Then
                                        Dim objLotTrackingReportDetails5a As New LotTrackingReportDetails
                                        objLotTrackingReportDetails5a.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                        objLotTrackingReportDetails5a.strPartNumber = lotTrack.strPartNumber
                                        objLotTrackingReportDetails5a.strDesc = lotTrack.strDesc
                                        objLotTrackingReportDetails5a.strSerialNumber = lotTrack.strSerialNumber
                                        objLotTrackingReportDetails5a.strUserName = lotTrack.strUserName
                                        objLotTrackingReportDetails5a.dteUpdatedDate = lotTrack.dteUpdatedDate
                                        objLotTrackingReportDetails5a.intType = lotTrack.intType
                                        objLotTrackingReportDetails5a.strDocID = lotTrack.strDocID
                                        objLotTrackingReportDetails5a.intLineNo = lotTrack.intLineNo
                                        objLotTrackingReportDetails5a.decQty = lotTrack.decQty
                                        objLotTrackingReportDetails5a.strLocation = lotTrack.strLocation
                                        objLotTrackingReportDetails5a.intStatus = lotTrack.intStatus
                                        objLotTrackingReportDetails5a.CustVendName = lotTrack.CustVendName
                                        objLotTrackingReportDetails5a.dteExpiryDate = lotTrack.dteExpiryDate
                                        objLotTrackingReportDetails5a.strReference = lstInvoiceAssemblyDetails3.ElementAt(counter).strAssembledItem
                                        objLotTrackingReportDetails5a.intLevel = 1
                                        objLotTrackingReportDetails5a.decLevelOneQty = objLotTrackingReportDetails5a.decQty
                                        objLotTrackingReportDetails5a.decLevelZeroQty = lotTrack.decLevelZeroQty
                                        objLotTrackingReportDetails5a.dteRowUpdated = lotTrack.dteRowUpdated
                                        lstLotTrackingReportDetails.Add(objLotTrackingReportDetails5a)

                                    End If
                                End If
                            End If
                        Next
                        ' The references collected so far, including the empty reference of
                        ' unmatched entries, are looked up as part numbers on assembly lines.
                        Dim distinctComponents As List(Of String) = lstLotTrackingReportDetails.Select(Function(x) x.strReference).Distinct.ToList
                        Dim lstAssemblyDetails As New List(Of AssemblyDetails)
                        ' intDocId converts the document id from its fifth character onward to a
                        ' number, so the SQL conversion and the CInt below need that tail to be
                        ' numeric.
                        Dim cmdAssemblyDetails As New SqlClient.SqlCommand("SELECT CONVERT(NUMERIC,SUBSTRING(strAsmDocID,5,LEN(strAsmDocID))) AS intDocId,strAsmDocID,bitComponents,strPartNumber FROM tblInvAsmDocDT WHERE strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SqlPartNumber,','))", mSystemVariables.cn)
                        ' The comma list is built from the distinct references, so each part is
                        ' looked up once.
                        cmdAssemblyDetails.Parameters.AddWithValue("@SqlPartNumber", String.Join(",", distinctComponents.ToArray))
                        ' Each assembly line becomes an AssemblyDetails record, keeping whether
                        ' the part was a component or an output on that document.
                        Using myAssemblyDetailsRs As SqlDataReader = cmdAssemblyDetails.ExecuteReader
                            While myAssemblyDetailsRs.Read
                                Dim objAssemblyDetails As New AssemblyDetails

                                objAssemblyDetails.intDocId = CInt(myAssemblyDetailsRs("intDocId"))
                                objAssemblyDetails.strAsmDocID = CStr(myAssemblyDetailsRs("strAsmDocID"))
                                objAssemblyDetails.bitComponents = CBool(myAssemblyDetailsRs("bitComponents"))
                                objAssemblyDetails.strPartNumber = CStr(myAssemblyDetailsRs("strPartNumber"))
                                lstAssemblyDetails.Add(objAssemblyDetails)
                            End While
                        End Using

                        ' VB evaluates the For upper bound once, so the check just below ends the
                        ' loop once removals have shortened lstAssemblyDetails.
                        For counter1 As Integer = 0 To lstAssemblyDetails.Count - 1
                            If counter1 > (lstAssemblyDetails.Count - 1) Then
                                Exit For
                            End If
                            ' When the part appears as an output line, every entry referencing it
                            ' has its reference cleared, which removes those entries at the
                            ' level-one filter further down.
                            If (lstAssemblyDetails.ElementAt(counter1).bitComponents = False) Then
                                Dim lotTrack As List(Of LotTrackingReportDetails)
                                ' All entries with this reference are collected first and then
                                ' edited, so the list being searched is not changed during the
                                ' Where.
                                lotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strReference = lstAssemblyDetails.ElementAt(counter1).strPartNumber).ToList
                                If lotTrack.Count > 0 Then
                                    For index As Integer = 0 To lotTrack.Count - 1
                                        Dim intIndexOf As Integer = lstLotTrackingReportDetails.IndexOf(lotTrack.ElementAt(index))
                                        If intIndexOf >= 0 Then
                                            lstLotTrackingReportDetails.ElementAt(intIndexOf).strReference = String.Empty
                                        End If
                                    Next
                                End If
                            Else
                                ' When the part appears as a component line, later records for the
                                ' same part are removed so it is handled only once.
                                For counter2 As Integer = counter1 + 1 To lstAssemblyDetails.Count - 1
                                    If counter2 > (lstAssemblyDetails.Count - 1) Then
                                        Exit For
                                    End If
                                    ' Only later records are compared, so the first record for
                                    ' each part is the one kept.
                                    If lstAssemblyDetails.ElementAt(counter2).strPartNumber = lstAssemblyDetails.ElementAt(counter1).strPartNumber Then
                                        lstAssemblyDetails.Remove(lstAssemblyDetails.ElementAt(counter2))
                                    End If
                                Next
                                ' With a single record left there is nothing further to compare,
                                ' so the outer loop stops.
                                If lstAssemblyDetails.Count = 1 Then
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    'If Lot is the SN of the Components of the TopMost Item mapped directly to the Newly completed Assembly or else if it is BOM of parent-level Assembly, i.e. no other intermediate assembly level.
                    If lstInvoiceAssemblyDetails6.Count > 0 Then

                        ' details6 loop, for rows whose component is a selected part. Every entry
                        ' carrying the order's serial is marked level one under that component. If
                        ' none carries it, every entry carrying the consumed component serial is
                        ' copied as a new level-one entry.
                        For idx As Integer = 0 To lstInvoiceAssemblyDetails6.Count - 1
                            ' Membership is again an exact lookup in the selected parts.
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails6.ElementAt(idx).strComponent) Then
                                Dim LotTrack As List(Of LotTrackingReportDetails)

                                ' Lookups in this and the later loops use Where with ToList and
                                ' handle every match, whereas the details3 loops take only the
                                ' first.
                                LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails6.ElementAt(idx).strSerialNumber).ToList

                                If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                    For i As Integer = 0 To LotTrack.Count - 1
                                        Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)
                                        Dim idx1 As Integer = lstLotTrackingReportDetails.IndexOf(Lot)
                                        If idx1 >= 0 Then
                                            lstLotTrackingReportDetails.ElementAt(idx1).strReference = lstInvoiceAssemblyDetails6.ElementAt(idx).strComponent
                                            lstLotTrackingReportDetails.ElementAt(idx1).intLevel = 1
                                            lstLotTrackingReportDetails.ElementAt(idx1).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(idx1).decQty
                                        End If
                                    Next
                                Else
                                    ' The fallback key is the serial consumed in the assembly,
                                    ' taken from strComponentSerialNo.
                                    LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails6.ElementAt(idx).strComponentSerialNo).ToList
                                    If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                        For i As Integer = 0 To LotTrack.Count - 1
                                            Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)

                                            Dim objLotTrackDetails As New LotTrackingReportDetails
                                            ' The highest lngID is taken again for each new entry,
                                            ' so entries added inside this loop also get distinct
                                            ' ids.
                                            objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                            objLotTrackDetails.strPartNumber = Lot.strPartNumber
                                            objLotTrackDetails.strDesc = Lot.strDesc
                                            objLotTrackDetails.strSerialNumber = Lot.strSerialNumber
                                            objLotTrackDetails.strUserName = Lot.strUserName
                                            objLotTrackDetails.dteUpdatedDate = Lot.dteUpdatedDate
                                            objLotTrackDetails.intType = Lot.intType
                                            objLotTrackDetails.strDocID = Lot.strDocID
                                            objLotTrackDetails.intLineNo = Lot.intLineNo
                                            objLotTrackDetails.decQty = Lot.decQty
                                            objLotTrackDetails.strLocation = Lot.strLocation
                                            objLotTrackDetails.intStatus = Lot.intStatus
                                            objLotTrackDetails.CustVendName = Lot.CustVendName
                                            objLotTrackDetails.dteExpiryDate = Lot.dteExpiryDate
                                            objLotTrackDetails.strReference = lstInvoiceAssemblyDetails6.ElementAt(idx).strComponent
                                            objLotTrackDetails.intLevel = 1
                                            objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                            objLotTrackDetails.decLevelZeroQty = Lot.decLevelZeroQty
                                            objLotTrackDetails.dteRowUpdated = Lot.dteRowUpdated
                                            lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                        Next
                                    Else
                                        LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails6.ElementAt(idx).strComponentSerialNo).ToList
                                        If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                            For i As Integer = 0 To LotTrack.Count - 1
                                                Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)

                                                Dim objLotTrackDetails As New LotTrackingReportDetails
                                                objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                                objLotTrackDetails.strPartNumber = Lot.strPartNumber
                                                objLotTrackDetails.strDesc = Lot.strDesc
                                                objLotTrackDetails.strSerialNumber = Lot.strSerialNumber
                                                objLotTrackDetails.strUserName = Lot.strUserName
                                                objLotTrackDetails.dteUpdatedDate = Lot.dteUpdatedDate
                                                objLotTrackDetails.intType = Lot.intType
                                                objLotTrackDetails.strDocID = Lot.strDocID
                                                objLotTrackDetails.intLineNo = Lot.intLineNo
                                                objLotTrackDetails.decQty = Lot.decQty
                                                objLotTrackDetails.strLocation = Lot.strLocation
                                                objLotTrackDetails.intStatus = Lot.intStatus
                                                objLotTrackDetails.CustVendName = Lot.CustVendName
                                                objLotTrackDetails.dteExpiryDate = Lot.dteExpiryDate
                                                objLotTrackDetails.strReference = lstInvoiceAssemblyDetails6.ElementAt(idx).strComponent
                                                objLotTrackDetails.intLevel = 1
                                                objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                                objLotTrackDetails.decLevelZeroQty = Lot.decLevelZeroQty
                                                objLotTrackDetails.dteRowUpdated = Lot.dteRowUpdated
                                                lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    End If

                    'If Lot is the SN of the Components of the TopMost Item which is used to build an Assembly but no further levels of assembly is happening
                    If lstInvoiceAssemblyDetails9.Count > 0 Then

                        ' details9 loop, for rows whose component is a selected part. An entry
                        ' whose part number equals the row's strDocId is marked. Otherwise the
                        ' first entry for the assembled item is copied, and otherwise the first
                        ' entry carrying the row's serial.
                        For idx As Integer = 0 To lstInvoiceAssemblyDetails9.Count - 1
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails9.ElementAt(idx).strComponent) Then
                                ' strDocId in details9 holds the invoice id, which is compared
                                ' here with the entry's part number.
                                Dim LotTrack As LotTrackingReportDetails = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails9.ElementAt(idx).strDocId).FirstOrDefault
                                If Not IsNothing(LotTrack) Then
                                    Dim idx1 As Integer = lstLotTrackingReportDetails.IndexOf(LotTrack)
                                    If idx1 >= 0 Then
                                        lstLotTrackingReportDetails.ElementAt(idx1).strReference = lstInvoiceAssemblyDetails9.ElementAt(idx).strComponent
                                        lstLotTrackingReportDetails.ElementAt(idx1).intLevel = 1
                                        lstLotTrackingReportDetails.ElementAt(idx1).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(idx1).decQty
                                    End If
                                Else
                                    ' Second lookup: any entry for the assembled item, regardless
                                    ' of document or serial.
                                    LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails9.ElementAt(idx).strAssembledItem).FirstOrDefault
                                    If Not IsNothing(LotTrack) Then
                                        Dim objLotTrackDetails As New LotTrackingReportDetails
                                        objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                        objLotTrackDetails.strPartNumber = LotTrack.strPartNumber
                                        objLotTrackDetails.strDesc = LotTrack.strDesc
                                        objLotTrackDetails.strSerialNumber = LotTrack.strSerialNumber
                                        objLotTrackDetails.strUserName = LotTrack.strUserName
                                        objLotTrackDetails.dteUpdatedDate = LotTrack.dteUpdatedDate
                                        objLotTrackDetails.intType = LotTrack.intType
                                        objLotTrackDetails.strDocID = LotTrack.strDocID
                                        objLotTrackDetails.intLineNo = LotTrack.intLineNo
                                        objLotTrackDetails.decQty = LotTrack.decQty
                                        objLotTrackDetails.strLocation = LotTrack.strLocation
                                        objLotTrackDetails.intStatus = LotTrack.intStatus
                                        objLotTrackDetails.CustVendName = LotTrack.CustVendName
                                        objLotTrackDetails.dteExpiryDate = LotTrack.dteExpiryDate
                                        objLotTrackDetails.strReference = lstInvoiceAssemblyDetails9.ElementAt(idx).strComponent
                                        objLotTrackDetails.intLevel = 1
                                        objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                        objLotTrackDetails.decLevelZeroQty = LotTrack.decLevelZeroQty
                                        objLotTrackDetails.dteRowUpdated = LotTrack.dteRowUpdated
                                        lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                    Else
                                        ' Last lookup: the first entry with the invoice serial,
                                        ' copied under the selected component.
                                        LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails9.ElementAt(idx).strSerialNumber).FirstOrDefault
                                        If Not IsNothing(LotTrack) Then
                                            Dim objLotTrackDetails As New LotTrackingReportDetails
                                            objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                            objLotTrackDetails.strPartNumber = LotTrack.strPartNumber
                                            objLotTrackDetails.strDesc = LotTrack.strDesc
                                            objLotTrackDetails.strSerialNumber = LotTrack.strSerialNumber
                                            objLotTrackDetails.strUserName = LotTrack.strUserName
                                            objLotTrackDetails.dteUpdatedDate = LotTrack.dteUpdatedDate
                                            objLotTrackDetails.intType = LotTrack.intType
                                            objLotTrackDetails.strDocID = LotTrack.strDocID
                                            objLotTrackDetails.intLineNo = LotTrack.intLineNo
                                            objLotTrackDetails.decQty = LotTrack.decQty
                                            objLotTrackDetails.strLocation = LotTrack.strLocation
                                            objLotTrackDetails.intStatus = LotTrack.intStatus
                                            objLotTrackDetails.CustVendName = LotTrack.CustVendName
                                            objLotTrackDetails.dteExpiryDate = LotTrack.dteExpiryDate
                                            objLotTrackDetails.strReference = lstInvoiceAssemblyDetails9.ElementAt(idx).strComponent
                                            objLotTrackDetails.intLevel = 1
                                            objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                            objLotTrackDetails.decLevelZeroQty = LotTrack.decLevelZeroQty
                                            objLotTrackDetails.dteRowUpdated = LotTrack.dteRowUpdated
                                            lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    End If

                    'If Lot is the SN of the TopMost Item which has been manufactured & this Item Parent is being used to make up an Assembly
                    If lstInvoiceAssemblyDetails10.Count > 0 Then

                        ' details10 loop. Every entry whose part number equals the job id in
                        ' strDocId is marked under the component; otherwise every entry for the
                        ' assembled item is copied as a new level-one entry.
                        For idx As Integer = 0 To lstInvoiceAssemblyDetails10.Count - 1
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails10.ElementAt(idx).strComponent) Then
                                Dim LotTrack As List(Of LotTrackingReportDetails)
                                ' strDocId in details10 holds the job document id, compared here
                                ' with the entry's part number.
                                LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails10.ElementAt(idx).strDocId).ToList
                                If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                    For i As Integer = 0 To LotTrack.Count - 1
                                        Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)
                                        Dim idx1 As Integer = lstLotTrackingReportDetails.IndexOf(Lot)
                                        If idx1 >= 0 Then
                                            lstLotTrackingReportDetails.ElementAt(idx1).strReference = lstInvoiceAssemblyDetails10.ElementAt(idx).strComponent
                                            lstLotTrackingReportDetails.ElementAt(idx1).intLevel = 1
                                            lstLotTrackingReportDetails.ElementAt(idx1).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(idx1).decQty
                                        End If
                                    Next
                                Else
                                    ' Fallback: every entry for the job's output part gets a copy
                                    ' referenced to the selected component.
                                    LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strPartNumber = lstInvoiceAssemblyDetails10.ElementAt(idx).strAssembledItem).ToList
                                    ' And, unlike AndAlso, evaluates both tests; ToList never
                                    ' returns Nothing, so the outcome is the same.
                                    If Not IsNothing(LotTrack) And LotTrack.Count > 0 Then
                                        For i As Integer = 0 To LotTrack.Count - 1
                                            Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)
                                            Dim objLotTrackDetails As New LotTrackingReportDetails
                                            objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                            objLotTrackDetails.strPartNumber = Lot.strPartNumber
                                            objLotTrackDetails.strDesc = Lot.strDesc
                                            objLotTrackDetails.strSerialNumber = Lot.strSerialNumber
                                            objLotTrackDetails.strUserName = Lot.strUserName
                                            objLotTrackDetails.dteUpdatedDate = Lot.dteUpdatedDate
                                            objLotTrackDetails.intType = Lot.intType
                                            objLotTrackDetails.strDocID = Lot.strDocID
                                            objLotTrackDetails.intLineNo = Lot.intLineNo
                                            objLotTrackDetails.decQty = Lot.decQty
                                            objLotTrackDetails.strLocation = Lot.strLocation
                                            objLotTrackDetails.intStatus = Lot.intStatus
                                            objLotTrackDetails.CustVendName = Lot.CustVendName
                                            objLotTrackDetails.dteExpiryDate = Lot.dteExpiryDate
                                            objLotTrackDetails.strReference = lstInvoiceAssemblyDetails10.ElementAt(idx).strComponent
                                            objLotTrackDetails.intLevel = 1
                                            objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                            objLotTrackDetails.decLevelZeroQty = Lot.decLevelZeroQty
                                            objLotTrackDetails.dteRowUpdated = Lot.dteRowUpdated
                                            lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                        Next
                                    End If
                                End If
                            End If
                        Next

                    End If

                    ' details8 loop. Entries with the order serial are marked. Otherwise, entries
                    ' whose serial equals the assembled item text are copied as new level-one
                    ' entries, and failing that, entries whose serial equals strComponentSerialNo.
                    If lstInvoiceAssemblyDetails8.Count > 0 Then

                        For idx As Integer = 0 To lstInvoiceAssemblyDetails8.Count - 1
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails8.ElementAt(idx).strComponent) Then
                                Dim LotTrack As List(Of LotTrackingReportDetails)
                                ' strSerialNumber in details8 is the serial on the order document
                                ' line.
                                LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails8.ElementAt(idx).strSerialNumber).ToList
                                If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                    For i As Integer = 0 To LotTrack.Count - 1
                                        Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)
                                        Dim idx1 As Integer = lstLotTrackingReportDetails.IndexOf(Lot)
                                        If idx1 >= 0 Then
                                            lstLotTrackingReportDetails.ElementAt(idx1).strReference = lstInvoiceAssemblyDetails8.ElementAt(idx).strComponent
                                            lstLotTrackingReportDetails.ElementAt(idx1).intLevel = 1
                                            lstLotTrackingReportDetails.ElementAt(idx1).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(idx1).decQty
                                        End If
                                    Next
                                Else
                                    ' The second lookup compares entry serials with the assembled
                                    ' item text of the row.
                                    LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails8.ElementAt(idx).strAssembledItem).ToList
                                    If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                        For i As Integer = 0 To LotTrack.Count - 1
                                            Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)

                                            Dim objLotTrackDetails As New LotTrackingReportDetails
                                            objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                            objLotTrackDetails.strPartNumber = Lot.strPartNumber
                                            objLotTrackDetails.strDesc = Lot.strDesc
                                            objLotTrackDetails.strSerialNumber = Lot.strSerialNumber
                                            objLotTrackDetails.strUserName = Lot.strUserName
                                            objLotTrackDetails.dteUpdatedDate = Lot.dteUpdatedDate
                                            objLotTrackDetails.intType = Lot.intType
                                            objLotTrackDetails.strDocID = Lot.strDocID
                                            objLotTrackDetails.intLineNo = Lot.intLineNo
                                            objLotTrackDetails.decQty = Lot.decQty
                                            objLotTrackDetails.strLocation = Lot.strLocation
                                            objLotTrackDetails.intStatus = Lot.intStatus
                                            objLotTrackDetails.CustVendName = Lot.CustVendName
                                            objLotTrackDetails.dteExpiryDate = Lot.dteExpiryDate
                                            objLotTrackDetails.strReference = lstInvoiceAssemblyDetails8.ElementAt(idx).strComponent
                                            objLotTrackDetails.intLevel = 1
                                            objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                            objLotTrackDetails.decLevelZeroQty = Lot.decLevelZeroQty
                                            objLotTrackDetails.dteRowUpdated = Lot.dteRowUpdated
                                            lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                        Next
                                    Else
                                        ' Last fallback, keyed on strComponentSerialNo as in the
                                        ' details6 loop.
                                        LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails8.ElementAt(idx).strComponentSerialNo).ToList
                                        If Not IsNothing(LotTrack) AndAlso LotTrack.Count > 0 Then
                                            For i As Integer = 0 To LotTrack.Count - 1
                                                Dim Lot As LotTrackingReportDetails = LotTrack.ElementAt(i)

                                                Dim objLotTrackDetails As New LotTrackingReportDetails
                                                objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                                objLotTrackDetails.strPartNumber = Lot.strPartNumber
                                                objLotTrackDetails.strDesc = Lot.strDesc
                                                objLotTrackDetails.strSerialNumber = Lot.strSerialNumber
                                                objLotTrackDetails.strUserName = Lot.strUserName
                                                objLotTrackDetails.dteUpdatedDate = Lot.dteUpdatedDate
                                                objLotTrackDetails.intType = Lot.intType
                                                objLotTrackDetails.strDocID = Lot.strDocID
                                                objLotTrackDetails.intLineNo = Lot.intLineNo
                                                objLotTrackDetails.decQty = Lot.decQty
                                                objLotTrackDetails.strLocation = Lot.strLocation
                                                objLotTrackDetails.intStatus = Lot.intStatus
                                                objLotTrackDetails.CustVendName = Lot.CustVendName
                                                objLotTrackDetails.dteExpiryDate = Lot.dteExpiryDate
                                                objLotTrackDetails.strReference = lstInvoiceAssemblyDetails8.ElementAt(idx).strComponent
                                                objLotTrackDetails.intLevel = 1
                                                objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                                objLotTrackDetails.decLevelZeroQty = Lot.decLevelZeroQty
                                                objLotTrackDetails.dteRowUpdated = Lot.dteRowUpdated
                                                lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    End If

                    ' details11 loop. The first entry carrying the invoice serial is marked;
                    ' otherwise the first entry whose serial equals the assembled item text is
                    ' copied as a new level-one entry.
                    If lstInvoiceAssemblyDetails11.Count > 0 Then

                        For idx As Integer = 0 To lstInvoiceAssemblyDetails11.Count - 1
                            If InterestedPartNumbers.Contains(lstInvoiceAssemblyDetails11.ElementAt(idx).strComponent) Then
                                ' strSerialNumber in details11 is the job by-product serial found
                                ' on the invoice.
                                Dim LotTrack As LotTrackingReportDetails = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails11.ElementAt(idx).strSerialNumber).FirstOrDefault
                                If Not IsNothing(LotTrack) Then
                                    Dim idx1 As Integer = lstLotTrackingReportDetails.IndexOf(LotTrack)
                                    If idx1 >= 0 Then
                                        lstLotTrackingReportDetails.ElementAt(idx1).strReference = lstInvoiceAssemblyDetails11.ElementAt(idx).strComponent
                                        lstLotTrackingReportDetails.ElementAt(idx1).intLevel = 1
                                        lstLotTrackingReportDetails.ElementAt(idx1).decLevelOneQty = lstLotTrackingReportDetails.ElementAt(idx1).decQty
                                    End If
                                Else
                                    ' Fallback copy, added only when no entry carries the invoice
                                    ' serial.
                                    LotTrack = lstLotTrackingReportDetails.Where(Function(x) x.strSerialNumber = lstInvoiceAssemblyDetails11.ElementAt(idx).strAssembledItem).FirstOrDefault
                                    If Not IsNothing(LotTrack) Then
                                        Dim objLotTrackDetails As New LotTrackingReportDetails
                                        objLotTrackDetails.lngID = lstLotTrackingReportDetails.Max(Function(x) x.lngID) + 1
                                        objLotTrackDetails.strPartNumber = LotTrack.strPartNumber
                                        objLotTrackDetails.strDesc = LotTrack.strDesc
                                        objLotTrackDetails.strSerialNumber = LotTrack.strSerialNumber
                                        objLotTrackDetails.strUserName = LotTrack.strUserName
                                        objLotTrackDetails.dteUpdatedDate = LotTrack.dteUpdatedDate
                                        objLotTrackDetails.intType = LotTrack.intType
                                        objLotTrackDetails.strDocID = LotTrack.strDocID
                                        objLotTrackDetails.intLineNo = LotTrack.intLineNo
                                        objLotTrackDetails.decQty = LotTrack.decQty
                                        objLotTrackDetails.strLocation = LotTrack.strLocation
                                        objLotTrackDetails.intStatus = LotTrack.intStatus
                                        objLotTrackDetails.CustVendName = LotTrack.CustVendName
                                        objLotTrackDetails.dteExpiryDate = LotTrack.dteExpiryDate
                                        objLotTrackDetails.strReference = lstInvoiceAssemblyDetails11.ElementAt(idx).strComponent
                                        objLotTrackDetails.intLevel = 1
                                        objLotTrackDetails.decLevelOneQty = objLotTrackDetails.decQty
                                        objLotTrackDetails.decLevelZeroQty = LotTrack.decLevelZeroQty
                                        objLotTrackDetails.dteRowUpdated = LotTrack.dteRowUpdated
                                        lstLotTrackingReportDetails.Add(objLotTrackDetails)
                                    End If
                                End If
                            End If
                        Next

                    End If

                    ' Only linked entries survive: a non-empty reference and level 1. VB string
                    ' comparison treats Nothing as equal to an empty string, so entries with a
                    ' Nothing reference are dropped too.
                    lstLotTrackingReportDetails = lstLotTrackingReportDetails.Where(Function(x) x.strReference <> String.Empty AndAlso x.intLevel = 1).ToList
                    Dim lstLotTrackingZeroingParts As New List(Of LotTrackingReportDetails)
                    ' Entries whose own part is a selected part are removed, since those parts
                    ' already have their rows in Report1DataSet from the first run.
                    lstLotTrackingZeroingParts = lstLotTrackingReportDetails.Where(Function(x) InterestedPartNumbers.Contains(x.strPartNumber)).ToList
                    ' Except also collapses duplicate entries in the remaining list.
                    lstLotTrackingReportDetails = lstLotTrackingReportDetails.Except(lstLotTrackingZeroingParts).ToList

                    ' Each distinct reference becomes a block of rows inserted into Report1DataSet
                    ' after that reference's last row.
                    Dim lstReferences As List(Of String) = lstLotTrackingReportDetails.Select(Function(x) x.strReference).Distinct().ToList()

                    'Added a layer of Item & SNs 28092018
                    For i As Integer = 0 To lstReferences.Count - 1

                        ' Finds the last row for the reference part. If no row exists,
                        ' LastOrDefault returns Nothing and LastIndexOf returns -1, so insertion
                        ' starts at the top of the table.
                        Dim objLotTracking As dsSerialNumberTrackingNew.tblSerialNumberTrackingRow = Report1DataSet.tblSerialNumberTracking.ToList.Where(Function(x) x.strPartNumber = lstReferences.ElementAt(i)).LastOrDefault

                        ' The position is computed once per reference, before its inserts, and the
                        ' table is read again through ToList for each reference so blocks inserted
                        ' earlier are counted.
                        Dim intIndexOfHighestDate As Integer = Report1DataSet.tblSerialNumberTracking.ToList.LastIndexOf(objLotTracking)

                        ' Entries of this reference are inserted in list order at consecutive
                        ' positions after the anchor; an anchor at index 4 gives positions 5, 6
                        ' and 7.
                        Dim lstReferenceDetails As List(Of LotTrackingReportDetails) = lstLotTrackingReportDetails.Where(Function(x) x.strReference = lstReferences.ElementAt(i)).ToList

                        ' ToList never returns Nothing, so only the count decides whether this
                        ' reference adds rows.
                        If Not IsNothing(lstReferenceDetails) AndAlso lstReferenceDetails.Count > 0 Then

                            For counter As Integer = 0 To lstReferenceDetails.Count - 1

                                ' An entry is skipped when a row with the same part, description,
                                ' document, type, status, name and serial already exists. lngID,
                                ' quantity, location and dates are not compared. A skipped entry
                                ' still advances counter, and DataRowCollection.InsertAt appends a
                                ' row whose position is past the last row.
                                If Not Report1DataSet.tblSerialNumberTracking.ToList.Any(Function(x) x.strPartNumber = lstReferenceDetails(counter).strPartNumber _
                                                    AndAlso x.strDesc = lstReferenceDetails(counter).strDesc _
                                                    AndAlso x.strDocID = lstReferenceDetails(counter).strDocID _
                                                    AndAlso x.intType = lstReferenceDetails(counter).intType _
                                                    AndAlso x.intStatus = lstReferenceDetails(counter).intStatus _
                                                    AndAlso x.CustVendName = lstReferenceDetails(counter).CustVendName _
                                                    AndAlso x.strSerialNumber = lstReferenceDetails(counter).strSerialNumber) Then

                                    ' NewRow creates a detached row with the table's schema; it
                                    ' joins the table only at InsertAt below.
                                    Dim newRow1 As DataRow = Report1DataSet.tblSerialNumberTracking.NewRow()
                                    newRow1("lngID") = lstReferenceDetails(counter).lngID
                                    newRow1("strPartNumber") = lstReferenceDetails(counter).strPartNumber
                                    newRow1("strDesc") = lstReferenceDetails(counter).strDesc
                                    newRow1("strSerialNumber") = lstReferenceDetails(counter).strSerialNumber
                                    newRow1("strUserName") = lstReferenceDetails(counter).strUserName
                                    newRow1("dteUpdatedDate") = lstReferenceDetails(counter).dteUpdatedDate
                                    newRow1("intType") = lstReferenceDetails(counter).intType
                                    newRow1("strDocID") = lstReferenceDetails(counter).strDocID
                                    newRow1("intLineNo") = lstReferenceDetails(counter).intLineNo
                                    newRow1("decQty") = lstReferenceDetails(counter).decQty
                                    newRow1("strLocation") = lstReferenceDetails(counter).strLocation
                                    newRow1("intStatus") = lstReferenceDetails(counter).intStatus
                                    newRow1("CustVendName") = lstReferenceDetails(counter).CustVendName
                                    ' Expiry is copied only when the entry's flag is set;
                                    ' otherwise it is an empty string.
                                    If lstReferenceDetails(counter).bitExpiryDate = True Then
                                        newRow1("dteExpiryDate") = CStr(IIf(IsNothing(lstReferenceDetails(counter).dteExpiryDate), "", lstReferenceDetails(counter).dteExpiryDate))
                                    Else
                                        newRow1("dteExpiryDate") = ""
                                    End If

                                    ' Same reference fallback and quantity split as in the first
                                    ' run, so rows from both sources look alike in the report.
                                    If Not String.IsNullOrWhiteSpace(lstReferenceDetails(counter).strReference) Then
                                        newRow1("strReference") = lstReferenceDetails(counter).strReference
                                    Else
                                        newRow1("strReference") = lstReferenceDetails(counter).strPartNumber
                                    End If
                                    ' Every entry reaching this point is level 1, so
                                    ' decLevelOneQty receives the quantity.
                                    newRow1("intLevel") = lstReferenceDetails(counter).intLevel
                                    If lstReferenceDetails(counter).intLevel = 0 Then
                                        newRow1("decLevelZeroQty") = lstReferenceDetails(counter).decQty
                                    Else
                                        newRow1("decLevelOneQty") = lstReferenceDetails(counter).decQty
                                    End If
                                    newRow1("dteRowUpdated") = lstReferenceDetails(counter).dteRowUpdated
                                    ' InsertAt places the row at the computed position rather than
                                    ' appending it, which keeps each block next to its reference
                                    ' row.
                                    Report1DataSet.tblSerialNumberTracking.Rows.InsertAt(newRow1, intIndexOfHighestDate + counter + 1)
                                End If

                            Next
                        End If

                    Next
                    'Added a layer of Item & SNs 28092018 END

                    Dim lstLotTracking1 As List(Of dsSerialNumberTrackingNew.tblSerialNumberTrackingRow) = Report1DataSet.tblSerialNumberTracking.ToList
                    ' OrderBy is stable, so rows with the same dteUpdatedDate keep their table
                    ' order, including the inserted blocks.
                    Dim lstLotTracking3 As List(Of dsSerialNumberTrackingNew.tblSerialNumberTrackingRow) = lstLotTracking1.OrderBy(Function(x) x.dteUpdatedDate).ToList

                    'Added a bunch of ordering codes to the Report section
                    Dim lstOrderedReferences As List(Of String) = lstLotTracking3.Select(Function(x) x.strReference).Distinct().ToList()

                    ' References are visited in order of first appearance by date. For each one,
                    ' the rows whose part number equals that reference are copied into
                    ' dsLotTracking, ordered by dteRowUpdated. Rows whose part number is never a
                    ' reference value are not copied.
                    For i1 As Integer = 0 To lstOrderedReferences.Count - 1

                        ' Grouping by part number yields a single group, because the rows were
                        ' already filtered to one part. Ordering groups by their first
                        ' dteRowUpdated therefore changes nothing, and SelectMany flattens the
                        ' ordered rows.
                        Dim PartNumberData = lstLotTracking3.Where(Function(g) g.strPartNumber = lstOrderedReferences.ElementAt(i1)).GroupBy(Function(h) h.strPartNumber) _
                            .Select(Function(theGroup) theGroup.OrderBy(Function(y) y.dteRowUpdated)).OrderBy(Function(z) z.First.dteRowUpdated) _
                            .SelectMany(Function(seq) seq).ToList

                        ' PartNumberData is a materialized list, so ElementAt indexes it directly.
                        For i2 As Integer = 0 To PartNumberData.Count - 1
                            ' Rows are appended to dsLotTracking, which was cleared at the start
                            ' of this branch.
                            Dim newRow2 As DataRow = dsLotTracking.tblSerialNumberTracking.Rows.Add()
                            newRow2("lngID") = PartNumberData.ElementAt(i2).lngID
                            newRow2("strPartNumber") = PartNumberData.ElementAt(i2).strPartNumber
                            newRow2("strDesc") = PartNumberData.ElementAt(i2).strDesc
                            newRow2("strSerialNumber") = PartNumberData.ElementAt(i2).strSerialNumber
                            newRow2("strUserName") = PartNumberData.ElementAt(i2).strUserName
                            newRow2("dteUpdatedDate") = PartNumberData.ElementAt(i2).dteUpdatedDate
                            newRow2("intType") = PartNumberData.ElementAt(i2).intType
                            newRow2("strDocID") = PartNumberData.ElementAt(i2).strDocID
                            newRow2("intLineNo") = PartNumberData.ElementAt(i2).intLineNo
                            newRow2("decQty") = PartNumberData.ElementAt(i2).decQty
                            newRow2("strLocation") = PartNumberData.ElementAt(i2).strLocation
                            newRow2("intStatus") = PartNumberData.ElementAt(i2).intStatus
                            newRow2("CustVendName") = PartNumberData.ElementAt(i2).CustVendName
                            ' The expiry text is copied whether or not the row carried an expiry
                            ' flag.
                            newRow2("dteExpiryDate") = CStr(IIf(IsNothing(PartNumberData.ElementAt(i2).dteExpiryDate), "", PartNumberData.ElementAt(i2).dteExpiryDate))
                            If Not String.IsNullOrWhiteSpace(PartNumberData.ElementAt(i2).strReference) Then
                                newRow2("strReference") = PartNumberData.ElementAt(i2).strReference
                            Else
                                newRow2("strReference") = PartNumberData.ElementAt(i2).strPartNumber
                            End If
                            newRow2("intLevel") = PartNumberData.ElementAt(i2).intLevel
                            ' intLevel decides which quantity column is set, as in the earlier
                            ' copies.
                            If PartNumberData.ElementAt(i2).intLevel = 0 Then
                                newRow2("decLevelZeroQty") = PartNumberData.ElementAt(i2).decQty
                            Else
                                newRow2("decLevelOneQty") = PartNumberData.ElementAt(i2).decQty
                            End If
                            ' dteRowUpdated is carried over so the report keeps the same per-part
                            ' ordering key.
                            newRow2("dteRowUpdated") = PartNumberData.ElementAt(i2).dteRowUpdated
                        Next

                    Next
                End If

                ' Blank results raise NoDataFoundException, which the Catch turns into the error
                ' dialog and a btnRedo click, so no empty report reaches Viewer1.
                If OptionsForm.optSerial.Checked Then
                    If OptionsForm.optFilterOptSN.Checked Then
                        ' For serial reports grouped by serial number, emptiness is judged on
                        ' myDataSet.
                        If myDataSet.Tables(0).Rows.Count = 0 Then
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                    ElseIf dsLotTracking.Tables(0).Rows.Count = 0 Then
                        ' For serial reports grouped by item, emptiness is judged on
                        ' dsLotTracking.
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                End If
                ' Lot reports grouped by item are checked here, after dsLotTracking has been
                ' rebuilt. Lot reports grouped by serial number have no emptiness check.
                If OptionsForm.optFilterOptItem.Checked = True AndAlso OptionsForm.optLot.Checked = True Then
                    If dsLotTracking.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                End If
                ' The label passed to the report is "Lot" when the lot option is chosen, otherwise
                ' "Serial".
                Dim LotSerial As String = "Serial"
                If OptionsForm.optLot.Checked Then LotSerial = "Lot"
                If OptionsForm.optFilterOptItem.Checked = True Then
                    ' Merge adds dsLotTracking's rows to the report's own dataset. The report then
                    ' takes the company name, footer and date range from the settings and the
                    ' pickers.
                    aReportItem.DsSerialNumberTrackingNew1.Merge(dsLotTracking)
                    aReportItem.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportItem.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportItem.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportItem.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReportItem.SerialLotType.Value = LotSerial
                    ' The viewer loads only the report object that was created and filled at the
                    ' start of this call.
                    Viewer1.LoadDocument(aReportItem)
                Else
                    ' The serial-grouped report takes myDataSet in the same way.
                    aReportSN.DsSerialNumberTracking1.Merge(myDataSet)
                    aReportSN.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportSN.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                    aReportSN.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportSN.FinishDate.Value = OptionsForm.dtpFinish.Value
                    aReportSN.SerialLotType.Value = LotSerial
                    Viewer1.LoadDocument(aReportSN)
                End If
                ' Set only after the viewer has loaded, so it reflects the grouping of the report
                ' last shown.
                exportIsItem = OptionsForm.optFilterOptItem.Checked
            Catch ex As Exception
                ' Shows the exception without ending the program.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                ' Clicking btnRedo afterwards lets the user change the options after a failure or
                ' a blank report.
                Me.btnRedo.PerformClick()
            Finally
                ' Closing is wrapped in its own Try with an empty Catch, so a failure to close
                ' cannot replace an exception already being handled.
                Try
                    ' Closing whenever the state is not Closed also covers a connection left in
                    ' the Broken state.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch

                End Try

            End Try

        End Sub

    End Class
End Namespace
