' Writes data sets fetched from a supplier's e-commerce service, or from a sister Palladium
' company, into this company's items, vendor links, price lists, bills of material, customers and
' purchase orders, and fetches the supplier's bills of material itself. Each Save method opens the
' shared connection cn if needed and handles all its rows in one transaction. It commits at the
' end, but on any exception it rolls the whole batch back, zeroes its counters and shows
' ErrorDialog; Finally closes cn. SaveItemVendorLink, SaveItemSellingPrice and InsertSyncRow take
' the caller's transaction and expect cn already open. The counters intInvUpdated, intInvAdded,
' intLnkCustUpdated and intLnkCustAdded are form fields the Save methods set for the caller to
' read afterwards, and the vendor key used throughout is txtVendorNumber.Text.
Imports System.Data.SqlClient
Imports System.Xml
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The vendor card's e-commerce sync: what cmdEComSync_Click saves from the data sets the fetches
''' fill (items, prices, bills of material, linked customers, purchase orders) into the company's
''' own tables, and the bill of material fetch from the supplier's service.
''' </summary>
Partial Public Class frmVendor

    ''' <summary>
    ''' Items from the supplier's service: an item already on file gets its description, unit,
    ''' barcode and inactive flag (and with Item Pricing its price); a new one is added as a stock
    ''' item in every location, category and account set as the supplier gives them, serialized
    ''' items with the default serial type. Each item is linked to this vendor at its price.
    ''' </summary>
    Private Sub SaveItemMasterData(ByVal ds As DataSet, ByVal strDefaultType As String)
        ' Counters start at zero so they describe only this call; the Catch block zeroes them
        ' again because a rollback undoes every counted row.
        intInvUpdated = 0 : intInvAdded = 0
        Dim trans As SqlTransaction = Nothing
        Try
            ' cn may already be open; opening an open connection throws, so it is opened only when
            ' not open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim strPart As String = CStr(dr("strPartNumber"))
                ' Rows without a part number are skipped and counted in neither counter.
                If strPart = "" Then Continue For
                Dim cmd As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE strPartNumber = @SQPart", cn, trans)
                cmd.Parameters.AddWithValue("@SQPart", strPart)
                ' An item on file keeps its category, account set and serial settings; only the
                ' insert branch below supplies those parameters, which is why they are added there
                ' and not with the shared ones.
                If CInt(cmd.ExecuteScalar) > 0 Then
                    cmd = New SqlCommand("UPDATE tblInv SET strDesc = @SQDesc, strBuyUnit = @SQUnit, strStockUnit = @SQUnit, strSellUnit = @SQUnit, strBarCode = @SQBarcode, bitInactive = @SQInactive, dteLastUpdated = @SQDate WHERE strPartNumber = @SQPart", cn, trans)
                    intInvUpdated += 1
                Else
                    ' New items are type 1 with buy, stock and sell units all set to the
                    ' supplier's unit, so the buy-to-stock factor is 1; the supplier's strType is
                    ' stored as the account set.
                    cmd = New SqlCommand("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strAcctSet, strBuyUnit, strStockUnit, strSellUnit, decBuyToStock, strBarCode, bitInvSerialType, strInvSerialType, bitInactive, dteLastUpdated) VALUES (@SQPart, @SQDesc, 1, @SQCategory, @SQAcctSet, @SQUnit, @SQUnit, @SQUnit, 1, @SQBarcode, @SQSerial, @SQSerialType, @SQInactive, @SQDate)", cn, trans)
                    cmd.Parameters.AddWithValue("@SQCategory", CStr(dr("strCategory")))
                    cmd.Parameters.AddWithValue("@SQAcctSet", CStr(dr("strType")))
                    cmd.Parameters.AddWithValue("@SQSerial", CBool(dr("bitSerialized")))
                    ' A serialized item gets the serial type the caller passed; otherwise the type
                    ' is empty.
                    cmd.Parameters.AddWithValue("@SQSerialType", If(CBool(dr("bitSerialized")), strDefaultType, ""))
                    intInvAdded += 1
                End If
                ' These parameters serve whichever statement was chosen above; the names match in
                ' both, so adding them after the choice works for update and insert alike.
                cmd.Parameters.AddWithValue("@SQPart", strPart)
                cmd.Parameters.AddWithValue("@SQDesc", CStr(dr("strDesc")))
                cmd.Parameters.AddWithValue("@SQUnit", CStr(dr("strUOM")))
                cmd.Parameters.AddWithValue("@SQBarcode", CStr(dr("strBarcode")))
                cmd.Parameters.AddWithValue("@SQInactive", CBool(dr("bitInactive")))
                cmd.Parameters.AddWithValue("@SQDate", Now)
                cmd.ExecuteNonQuery()

                ' Adds a tblInvExt row for each location in tblInvLoc that this item lacks, so
                ' rerunning the sync never duplicates a location. Example: with locations A, B and
                ' C and the item already in A, rows for B and C are added with the supplier's
                ' account set, and A keeps its own.
                cmd = New SqlCommand("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet) SELECT @SQPart, strLocName, @SQAcctSet FROM tblInvLoc WHERE strLocName NOT IN (SELECT strLocName FROM tblInvExt WHERE strPartNumber = @SQPart)", cn, trans)
                cmd.Parameters.AddWithValue("@SQPart", strPart)
                cmd.Parameters.AddWithValue("@SQAcctSet", CStr(dr("strType")))
                cmd.ExecuteNonQuery()

                ' The supplier's part number serves as both our part and the vendor's item code;
                ' on hand and available go in as zero and the link is not marked as another
                ' company's.
                SaveItemVendorLink(strPart, CStr(dr("strPartNumber")), CStr(dr("strDesc")), CDec(dr("decPrice")), 0, 0, "", False, trans)
                ' SaveItemSellingPrice also checks chkUpdateSP, so both boxes must be ticked for a
                ' selling price to change.
                If chkItemPricing.Checked Then SaveItemSellingPrice(strPart, CDec(dr("decPrice")), trans)
            Next
            ' Commit only after every row; one failing row discards all earlier rows of this
            ' batch.
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            intInvUpdated = 0 : intInvAdded = 0
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Items from a sister Palladium company: they are this vendor's stock, so each one on file here
    ''' gets the vendor's on hand and available quantities, location, price and part number on its
    ''' vendor link (marked as another company's); items not on file here are added as with the
    ''' supplier's service.
    ''' </summary>
    Private Sub SaveItemMasterPalladiumData(ByVal ds As DataSet, ByVal strDefaultType As String)
        ' Clone copies the columns but no rows, so dtNew can collect the items not on file and
        ' pass them to SaveItemMasterData with the same schema, which must therefore carry that
        ' method's columns such as strCategory, strType and bitSerialized.
        Dim dtNew As DataTable = ds.Tables(0).Clone
        intInvUpdated = 0
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim cmd As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE strPartNumber = @SQPart", cn, trans)
                cmd.Parameters.AddWithValue("@SQPart", CStr(dr("strPartNumber")))
                ' Items not on file are set aside rather than added here; their unit is blanked
                ' first, so they are added with an empty unit.
                If CInt(cmd.ExecuteScalar) = 0 Then
                    dr("strUOM") = ""
                    dtNew.ImportRow(dr)
                    Continue For
                End If
                ' For sister company items the vendor's item code is strVendPartNumber, the
                ' vendor's quantities and location are recorded, and bitOtherCmp is True.
                SaveItemVendorLink(CStr(dr("strPartNumber")), CStr(dr("strVendPartNumber")), CStr(dr("strDesc")), CDec(dr("decPrice")), CDec(dr("decOnHand")), CDec(dr("decAvail")), CStr(dr("strLocName")), True, trans)
                If chkItemPricing.Checked Then SaveItemSellingPrice(CStr(dr("strPartNumber")), CDec(dr("decPrice")), trans)
                intInvUpdated += 1
            Next
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            intInvUpdated = 0
            ErrorDialog.Show(ex, Me)
            ' Exit Sub leaves before the new items are added; Finally still closes cn.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Runs after this transaction has committed and cn has closed, in its own transaction, so
        ' a failure there leaves the updates made here in place.
        If dtNew.Rows.Count > 0 Then
            ' SaveItemMasterData resets intInvUpdated, so the count is held and added back.
            ' Example: 5 rows, 3 on file and 2 new: 3 here, the call sets intInvUpdated to 0 and
            ' intInvAdded to 2, then intInvUpdated becomes 3. If that call fails, its counters are
            ' zeroed and intInvUpdated still ends at 3.
            Dim intUpdated As Integer = intInvUpdated
            Dim dsNew As New DataSet
            dsNew.Tables.Add(dtNew)
            SaveItemMasterData(dsNew, strDefaultType)
            intInvUpdated += intUpdated
        End If
    End Sub

    ''' <summary>
    ''' Prices only: the vendor link of each item on file takes the supplier's price, and with
    ''' Update Pricelist Selling Price the chosen price list's selling price too.
    ''' </summary>
    Private Sub SaveItemPricing(ByVal ds As DataSet)
        intInvUpdated = 0
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Only an existing link to this vendor is updated; an item with no link is skipped
                ' and not counted, and no link or item is created.
                Dim cmd As New SqlCommand("UPDATE tblInvVend SET decPrice = @SQPrice WHERE strPartNumber = @SQPart AND strVendName = @SQVendor", cn, trans)
                cmd.Parameters.AddWithValue("@SQPrice", CDec(dr("decPrice")))
                cmd.Parameters.AddWithValue("@SQPart", CStr(dr("strPartNumber")))
                cmd.Parameters.AddWithValue("@SQVendor", txtVendorNumber.Text)
                ' ExecuteNonQuery returns the number of rows changed, so a positive count means
                ' the link existed.
                If cmd.ExecuteNonQuery() > 0 Then
                    ' This does nothing unless chkUpdateSP is checked; chkItemPricing is not
                    ' consulted here.
                    SaveItemSellingPrice(CStr(dr("strPartNumber")), CDec(dr("decPrice")), trans)
                    intInvUpdated += 1
                End If
            Next
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            intInvUpdated = 0
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>The item's link to this vendor (tblInvVend), added when it has none.</summary>
    Private Sub SaveItemVendorLink(ByVal strPart As String, ByVal strItemCode As String, ByVal strItemDesc As String, ByVal decPrice As Decimal, ByVal decOnHand As Decimal, ByVal decAvail As Decimal, ByVal strLocName As String, ByVal bitOtherCmp As Boolean, ByVal trans As SqlTransaction)
        ' Update first and insert when no row matched, giving one link per part and vendor without
        ' a separate existence query.
        Dim cmd As New SqlCommand("UPDATE tblInvVend SET strItemCode = @SQItemCode, strItemDesc = @SQItemDesc, decPrice = @SQPrice, decOnHand = @SQOnHand, decAvail = @SQAvail, strLocName = @SQLocName, bitOtherCmp = @SQOtherCmp WHERE strPartNumber = @SQPart AND strVendName = @SQVendor", cn, trans)
        cmd.Parameters.AddWithValue("@SQItemCode", strItemCode)
        cmd.Parameters.AddWithValue("@SQItemDesc", strItemDesc)
        cmd.Parameters.AddWithValue("@SQPrice", decPrice)
        cmd.Parameters.AddWithValue("@SQOnHand", decOnHand)
        cmd.Parameters.AddWithValue("@SQAvail", decAvail)
        cmd.Parameters.AddWithValue("@SQLocName", strLocName)
        cmd.Parameters.AddWithValue("@SQOtherCmp", bitOtherCmp)
        cmd.Parameters.AddWithValue("@SQPart", strPart)
        cmd.Parameters.AddWithValue("@SQVendor", txtVendorNumber.Text)
        If cmd.ExecuteNonQuery() = 0 Then
            ' Reuses cmd with its parameters, so the insert gets the same values; warranty days,
            ' preferred, discount, landed cost factor and local price start at 0.
            cmd.CommandText = "INSERT INTO tblInvVend (strPartNumber, strVendName, strItemCode, strItemDesc, intWarrantyDays, decPrice, bitPreferred, decDiscPerc, decLandedCostFactor, decLocalPrice, decOnHand, decAvail, bitOtherCmp, strLocName) VALUES (@SQPart, @SQVendor, @SQItemCode, @SQItemDesc, 0, @SQPrice, 0, 0, 0, 0, @SQOnHand, @SQAvail, @SQOtherCmp, @SQLocName)"
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>With Update Pricelist Selling Price: the chosen price list's selling price in its date range of the session date.</summary>
    Private Sub SaveItemSellingPrice(ByVal strPart As String, ByVal decPrice As Decimal, ByVal trans As SqlTransaction)
        ' The check lives here so each caller can call unconditionally.
        If Not chkUpdateSP.Checked Then Exit Sub
        ' Only price rows whose period in tblPriceListsByDate covers the session date are changed;
        ' rows for other periods of the same list keep their price.
        Dim cmd As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQPrice, dteLastUpdated = @SQNow WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist AND uidPriceBasedID IN (SELECT uidPriceBasedID FROM tblPriceListsByDate WHERE strPricelist = @SQPricelist AND @SQDate BETWEEN dteStartDate AND dteFinishDate)", cn, trans)
        cmd.Parameters.AddWithValue("@SQPrice", decPrice)
        cmd.Parameters.AddWithValue("@SQNow", Now)
        cmd.Parameters.AddWithValue("@SQPart", strPart)
        cmd.Parameters.AddWithValue("@SQPricelist", CStr(cboPricelist.SelectedItem))
        cmd.Parameters.AddWithValue("@SQDate", mSysVariables.dteSessionDate)
        ' With no matching price row, one is inserted for each period of the list that covers the
        ' session date; if no period covers it, nothing is written.
        If cmd.ExecuteNonQuery() = 0 Then
            cmd.CommandText = "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling, dteLastUpdated) SELECT uidPriceBasedID, @SQPart, @SQPricelist, @SQPrice, @SQNow FROM tblPriceListsByDate WHERE strPricelist = @SQPricelist AND @SQDate BETWEEN dteStartDate AND dteFinishDate"
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' The supplier's bills of material (AM_Get_BOM.Am, one bom element a component: citemno the
    ''' item made, ccompitem the component, nqty its quantity), the status codes as the other fetches
    ''' read them. Nothing after an error.
    ''' </summary>
    Private Function FetchItemBOM() As DataSet
        Dim oProgressDialog As New frmProgressDialog
        Try
            oProgressDialog.proStatusBar.Value = 0
            oProgressDialog.lblStatus.Text = "Connecting to URL...."
            oProgressDialog.Show()
            ' The download runs on the UI thread; DoEvents lets the progress dialog paint before
            ' the blocking request.
            Application.DoEvents()
            Dim dts As New DataSet("dsEComItemBOM")
            ' The three columns match, in order, the values added for each bom element below.
            With dts.Tables.Add("tblEComItemBOM").Columns
                .Add("strPartNumber", GetType(String))
                .Add("strPartItemNumber", GetType(String))
                .Add("decQty", GetType(Decimal))
            End With
            ' Each query value is URL-escaped so characters such as & or = in the key or
            ' credentials cannot break the query string.
            Dim strURL As String = txtURLPrefix.Text & txtURLAddress.Text & "/AM_Get_BOM.Am" &
                                   "?key=" & System.Uri.EscapeDataString(txtCustomerPassword.Text) & "&AmUser=" & System.Uri.EscapeDataString(txtERPAccountNo.Text) & "&AmPw=" & System.Uri.EscapeDataString(txtERPPassword.Text)
            Using oReader As New IO.StreamReader(New System.Net.WebClient().OpenRead(strURL))
                Dim strReply As String = oReader.ReadToEnd
                ' An XML reply starts with "<" after leading whitespace; anything else is read as
                ' a status code.
                If Not strReply.TrimStart.StartsWith("<") Then
                    ' Only the first two characters are compared, so a reply of -7 followed by
                    ' more text still maps to No Record Found; any other non-XML reply becomes
                    ' Unsuccessful. The exception reaches the Catch below, which returns Nothing.
                    Select Case Mid(strReply, 1, 2)
                        Case "-1" : Throw New InvalidUserOperationException("Invalid Palladium Key")
                        Case "-2" : Throw New InvalidUserOperationException("Invalid ERP Account Number")
                        Case "-3" : Throw New InvalidUserOperationException("Invalid ERP Account Password")
                        Case "-4" : Throw New InvalidUserOperationException("Accountmate SQL Error")
                        Case "-5" : Throw New InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                        Case "-6" : Throw New InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                        Case "-7" : Throw New InvalidUserOperationException("No Record Found")
                        Case Else : Throw New InvalidUserOperationException("Unsuccessful")
                    End Select
                End If
                oProgressDialog.lblStatus.Text = "Fetching Item BOM...."
                Application.DoEvents()
                ' With no resolver, XmlDocument fetches no external DTDs or entities named in the
                ' reply.
                Dim oXML As New XmlDocument With {.XmlResolver = Nothing}
                oXML.LoadXml(strReply)
                For Each oNode As XmlNode In oXML.GetElementsByTagName("bom")
                    ' Part numbers are cut to 50 characters. Val reads the leading number of the
                    ' quantity text, so "2.5" gives 2.5 and text with no leading digits gives 0.
                    dts.Tables(0).Rows.Add(Mid(oNode.Item("citemno")?.InnerText, 1, 50), Mid(oNode.Item("ccompitem")?.InnerText, 1, 50), CDec(Val(oNode.Item("nqty")?.InnerText)))
                Next
            End Using
            ' The Using block closes the reader before returning, and Finally closes the dialog.
            Return dts
        Catch ex As Exception
            oProgressDialog.Close()
            ErrorDialog.Show(ex, Me)
            ' Callers must check for Nothing before using the result.
            Return Nothing
        Finally
            oProgressDialog.Close()
        End Try
    End Function

    ''' <summary>
    ''' Each item made that is on file here gets the supplier's components as its bill of material
    ''' (tblInvBOM, in each location it is stocked in) and uses it; its earlier components go.
    ''' </summary>
    Private Sub SaveItemBOM(ByVal ds As DataSet)
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            ' All old components are deleted in a first pass over the distinct items made, so that
            ' the second pass can add several components for one item without them removing each
            ' other.
            For Each strPart As String In ds.Tables(0).AsEnumerable.Select(Function(r) CStr(r("strPartNumber"))).Distinct
                ' The EXISTS condition limits the delete to items on file here; the update below
                ' changes nothing for an item not on file.
                Dim cmd As New SqlCommand("DELETE FROM tblInvBOM WHERE strPartNumber = @SQPart AND EXISTS (SELECT strPartNumber FROM tblInv WHERE strPartNumber = @SQPart)", cn, trans)
                cmd.Parameters.AddWithValue("@SQPart", strPart)
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE tblInv SET bitUseBOM = 1 WHERE strPartNumber = @SQPart"
                cmd.ExecuteNonQuery()
            Next
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Inserts one row per location the item has in tblInvExt, so an item not on file,
                ' having none, gets no components. Example: item A with components B and C,
                ' stocked in 3 locations, gives 6 rows.
                Dim cmd As New SqlCommand("INSERT INTO tblInvBOM (strLocName, intQtyToUse, strPartNumber, strPartItemNumber) SELECT strLocName, @SQQty, strPartNumber, @SQComponent FROM tblInvExt WHERE strPartNumber = @SQPart", cn, trans)
                cmd.Parameters.AddWithValue("@SQQty", CDec(dr("decQty")))
                cmd.Parameters.AddWithValue("@SQComponent", CStr(dr("strPartItemNumber")))
                cmd.Parameters.AddWithValue("@SQPart", CStr(dr("strPartNumber")))
                cmd.ExecuteNonQuery()
            Next
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The supplier's customers linked to this company become (or update) customers here by their
    ''' number: address, phone, country, contact and description; new ones in the home currency.
    ''' </summary>
    Private Sub SaveLinkedCustomers(ByVal ds As DataSet)
        intLnkCustUpdated = 0 : intLnkCustAdded = 0
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            For Each dr As DataRow In ds.Tables(0).Rows
                ' Customers are matched by strCustName, the supplier's customer number.
                Dim cmd As New SqlCommand("UPDATE tblCustomers SET strStreet1 = @SQStreet1, strStreet2 = @SQStreet2, strCity = @SQCity, strProvince = @SQProvince, strPostal = @SQPostal, strPhone = @SQPhone, strCountry = @SQCountry, strContact = @SQContact, strCustDesc = @SQDesc, dteUpdated = @SQDate WHERE strCustName = @SQCustName", cn, trans)
                ' Each name is both a parameter suffix and, with "str" in front, a column of the
                ' fetched row, so this list must match the SQL above and the insert below.
                For Each strCol As String In {"Street1", "Street2", "City", "Province", "Postal", "Phone", "Country", "Contact"}
                    cmd.Parameters.AddWithValue("@SQ" & strCol, CStr(dr("str" & strCol)))
                Next
                cmd.Parameters.AddWithValue("@SQDesc", CStr(dr("strCustDesc")))
                cmd.Parameters.AddWithValue("@SQDate", CDate(dr("dteModified")))
                cmd.Parameters.AddWithValue("@SQCustName", CStr(dr("strCustName")))
                ' @SQCreated and @SQCurrency are used only by the insert, but are added now so the
                ' same command can run it.
                cmd.Parameters.AddWithValue("@SQCreated", CDate(dr("dteCreated")))
                cmd.Parameters.AddWithValue("@SQCurrency", mSystemVariables.PL_HomeCurrencyCode)
                ' No matched row means a new customer: the command text is swapped and run again
                ' with the same parameters.
                If cmd.ExecuteNonQuery() > 0 Then
                    intLnkCustUpdated += 1
                Else
                    ' New customers start with a zero balance, active, in the home currency, with
                    ' the supplier's created and modified dates.
                    cmd.CommandText = "INSERT INTO tblCustomers (strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCountry, strContact, strCustDesc, strCurrency, decBalDue, bitInactive, dteCreated, dteUpdated) VALUES (@SQCustName, @SQStreet1, @SQStreet2, @SQCity, @SQProvince, @SQPostal, @SQPhone, @SQCountry, @SQContact, @SQDesc, @SQCurrency, 0, 0, @SQCreated, @SQDate)"
                    cmd.ExecuteNonQuery()
                    intLnkCustAdded += 1
                End If
            Next
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            intLnkCustUpdated = 0 : intLnkCustAdded = 0
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The supplier's shipments become purchase orders from this (the only) vendor: headers, lines
    ''' and serial numbers as fetched, each order once (one already on file is left), the lines'
    ''' remaining stock quantities on order in their locations.
    ''' </summary>
    Private Sub SavePO(ByVal ds As DataSet)
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            ' Headers drive the loop; lines and serials are found for each header by strOrdPDocID.
            For Each drHead As DataRow In ds.Tables("tblOrderDocP").Rows
                Dim strDocID As String = CStr(drHead("strOrdPDocID"))
                Dim cmd As New SqlCommand("SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE strOrdPDocID = @SQDoc", cn, trans)
                cmd.Parameters.AddWithValue("@SQDoc", strDocID)
                ' An order already on file is skipped with its lines and serials, so a rerun
                ' neither duplicates it nor adds its quantities to on order again.
                If CInt(cmd.ExecuteScalar) > 0 Then Continue For
                ' The fetched row itself is changed so the order is stored under this vendor.
                drHead("strVendName") = txtVendorNumber.Text
                InsertSyncRow("tblOrderDocP", drHead, trans)
                ' DataTable.Select takes a filter expression; doubling single quotes keeps a
                ' document ID that contains one valid in the filter.
                For Each drLine As DataRow In ds.Tables("tblOrderDocPDT").Select("strOrdPDocID = '" & strDocID.Replace("'", "''") & "'")
                    InsertSyncRow("tblOrderDocPDT", drLine, trans)
                    ' ISNULL treats an empty on-order quantity as 0, so null plus a remaining 5
                    ' gives 5. A line whose part has no tblInvExt row at that location updates
                    ' nothing.
                    cmd = New SqlCommand("UPDATE tblInvExt SET decOnOrder = ISNULL(decOnOrder,0) + @SQQty WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, trans)
                    cmd.Parameters.AddWithValue("@SQQty", CDec(drLine("decStockQtyRemain")))
                    cmd.Parameters.AddWithValue("@SQPart", CStr(drLine("strPartNumber")))
                    cmd.Parameters.AddWithValue("@SQLoc", CStr(drLine("strLocation")))
                    cmd.ExecuteNonQuery()
                Next
                For Each drSerial As DataRow In ds.Tables("tblOrderDocPDTSerial").Select("strOrdPDocID = '" & strDocID.Replace("'", "''") & "'")
                    InsertSyncRow("tblOrderDocPDTSerial", drSerial, trans)
                Next
            Next
            ' All orders commit together; one failure rolls back every order of this sync.
            trans.Commit()
        Catch ex As Exception
            If trans IsNot Nothing Then trans.Rollback()
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>One fetched row into the company table of its name: the columns both have.</summary>
    Private Sub InsertSyncRow(ByVal strTable As String, ByVal dr As DataRow, ByVal trans As SqlTransaction)
        Dim lstCols As New List(Of String)
        ' WHERE 1 = 0 returns no rows, only the table's columns. The reader is disposed before the
        ' insert runs on the same connection.
        Using rd As SqlDataReader = New SqlCommand("SELECT * FROM " & strTable & " WHERE 1 = 0", cn, trans).ExecuteReader
            For i As Integer = 0 To rd.FieldCount - 1
                ' Only columns present in both the table and the fetched row are used, so extra
                ' fetched columns are dropped and missing ones take the table's default or null.
                ' DataColumnCollection.Contains compares names without regard to case.
                If dr.Table.Columns.Contains(rd.GetName(i)) Then lstCols.Add(rd.GetName(i))
            Next
        End Using
        ' Each column name also names its parameter, so strOrdPDocID becomes @SQstrOrdPDocID.
        Dim cmd As New SqlCommand("INSERT INTO " & strTable & " (" & String.Join(", ", lstCols) & ") VALUES (" & String.Join(", ", lstCols.Select(Function(c) "@SQ" & c)) & ")", cn, trans)
        For Each strCol As String In lstCols
            ' Values go in as they are in the row, DBNull included.
            cmd.Parameters.AddWithValue("@SQ" & strCol, dr(strCol))
        Next
        cmd.ExecuteNonQuery()
    End Sub

End Class
End Namespace
