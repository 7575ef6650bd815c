' Lists sales invoices or sales orders whose delivery method is enabled, filtered by document type
' (sent or not sent), journal-date range and delivery method, then checks each listed document for
' missing sender, receiver and parcel data and writes the result into a Status column. Checked
' documents whose status is "Complete" can be issued: a waybill header goes to the live or test
' web service, then one entry per parcel, and on success the document's bitShipmentsAuditTrail
' flag is set. Every step shares the form-level connection cn, opening it only when it is not open
' and closing it in a Finally block. RefreshForm does the real work: Load, every filter change and
' the end of an issue run all lead to it, so the grid and its statuses are always rebuilt from the
' database. Preview and print build the same report from uFillData plus the first company row and
' the two picker dates.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Form whose filter controls (cboDocType, cboDelMethods, dtpFromDate, dtpToDate, chkDisplayAll)
''' drive what lvwSalesInvoice shows; the list's sub-item positions (4 customer name, 6 reference, 9
''' delivery method code, 10 status) are relied on by both the status check and the issue handler.
''' </summary>
Public Class frmShipmentsAuditTrail

    ''' <summary>
    ''' Sets the filter defaults and fills the delivery method list, then loads the grid. Each
    ''' assignment to SelectedIndex or a picker Value can raise that control's change handler, which
    ''' calls RefreshForm, so the grid may be rebuilt several times before the explicit refresh at
    ''' the end.
    ''' </summary>
    Private Sub frmWHPickTickets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' cn is shared by every method here; each one opens it only if it is not already open,
            ' and closes it again in its own Finally.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            tslCoName.Text = PL_CurrentCompanyName
            ' Must run before the picker assignments, because their ValueChanged handlers call
            ' RefreshForm, which calls ToString on cboDocType.SelectedItem and would throw with no
            ' selection.
            cboDocType.SelectedIndex = 0
            dtpToDate.Value = dteSessionDate
            ' AddMonths clamps the day to the target month's length, so a session date on the 31st
            ' gives a start date on the 30th when the previous month has only 30 days.
            dtpFromDate.Value = dteSessionDate.AddMonths(-1)
            ' RetrieveDeliveryMethods clears the list, which leaves SelectedIndex at -1, so on
            ' success the next check selects index 0, the "<<All Delivery Methods>>" entry, and
            ' that selection change triggers another refresh.
            RetrieveDeliveryMethods()
            If cboDelMethods.SelectedIndex = -1 Then cboDelMethods.SelectedIndex = 0
        Catch ex As Exception
            ' A failure is reported without closing the form; if RetrieveDeliveryMethods threw,
            ' the delivery method list stays empty and nothing is selected.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' cn.State is converted to Boolean: Closed is 0 and so false, and any other state
                ' is true and gets closed. Errors from Close are swallowed so they cannot hide the
                ' original exception.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        ' Runs after the Finally has closed the connection; RefreshForm reopens it itself.
        Call RefreshForm()
        Dim dpiX As Integer
        Using g As Graphics = Me.CreateGraphics
            ' Only the horizontal DPI is used by the test below.
            dpiX = g.DpiX
            Dim dpiY As Integer = g.DpiY
        End Using
        ' Strictly between 100 and 125: for example 120 DPI passes, while 96 and 144 do not.
        ' Because And is not short-circuiting, both comparisons are always evaluated.
        If 100 < dpiX And 125 > dpiX Then
            Dim MyList As List(Of String) = New List(Of String)
            Dim x As New FontResize
            Dim form As Form = Me
            ' Passes this form and an empty list to FontResize.ChangeFontSize; the FontResize
            ' instance created above is not what the call uses.
            FontResize.ChangeFontSize(form, MyList)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cboDelMethods with the "&lt;&lt;All Delivery Methods&gt;&gt;" entry at index 0,
    ''' followed by the enabled delivery method codes. RefreshForm depends on that layout:
    ''' SelectedIndex 0 means no filter, and any higher index means the Text is a real code.
    ''' </summary>
    Private Sub RetrieveDeliveryMethods()
        cboDelMethods.Items.Clear()
        cboDelMethods.Items.Add("<<All Delivery Methods>>")
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only methods with bitEnableEnviron = 1 are offered, matching the join condition that
            ' RefreshForm's listing queries use, so every code shown can produce rows.
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strDelMethodCode " &
                                                                       "FROM tblDeliveryMethods " &
                                                                       "WHERE bitEnableEnviron = 1 " &
                                                                       "ORDER BY strDelMethodCode", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Null codes are skipped so the list only ever holds real code strings.
                    If Not IsDBNull(rdr.Item(0)) Then cboDelMethods.Items.Add(CStr(rdr.Item(0)))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ' On a query error the list is cleared, including the "<<All Delivery Methods>>"
            ' entry, and the error is passed on to Load's Catch.
            cboDelMethods.Items.Clear()
            Throw
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwSalesInvoice in two phases. First, one of four listing queries (invoice or
    ''' order, all dates or date range) is extended with the optional delivery method and sent-flag
    ''' filters and read into the grid. Second, every row is checked for the data the waybill
    ''' service needs, and the result goes into the Status sub-item. An error in the first phase, or
    ''' one that escapes a row's own handler, clears the whole list.
    ''' </summary>
    Sub RefreshForm()
        Dim cmd As SqlClient.SqlCommand
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Painting is suspended while rows are added and statuses are written; EndUpdate is in
            ' the Finally so the list redraws even after an error.
            lvwSalesInvoice.BeginUpdate()
            lvwSalesInvoice.Items.Clear()
            cmd = New SqlClient.SqlCommand
            cmd.Connection = cn
            ' Any document type entry whose text contains "Invoice" uses the invoice tables; every
            ' other entry uses the order tables.
            If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                If chkDisplayAll.Checked = True Then
                    ' DISTINCT is needed because the inner join to detail lines with intType = 1
                    ' repeats the header once per such line; the same join also drops documents
                    ' that have no intType 1 line. Location counts the distinct detail locations:
                    ' lines at A, A and B form two groups, giving '<MULTIPLE>', while lines at A
                    ' and A give 'A', and no location gives ''. TotalItems counts every detail
                    ' row, whatever its intType. The eleven columns, ending with an empty Status,
                    ' line up with the sub-item positions the rest of the form reads.
                    cmd.CommandText = " SELECT DISTINCT tblInvoiceDoc.strInvDocID " &
                                        ",dteJournalDate " &
                                        ",dteRequired " &
                                        ",strUserName " &
                                        ",tblCustomers.strCustName " &
                                        ",tblCustomers.strCustDesc " &
                                        ",strReference " &
                                        ",CASE WHEN ( " &
                                               "SELECT COUNT(Z.strLocation) FROM ( SELECT strLocation FROM tblInvoiceDocDT WHERE (strInvDocID = tblInvoiceDoc.strInvDocID) GROUP BY strLocation ) Z " &
                                        ") > 1 THEN '<MULTIPLE>' " &
                                        "ELSE ISNULL(( " &
                                                     "SELECT strLocation FROM tblInvoiceDocDT WHERE (strInvDocID = tblInvoiceDoc.strInvDocID) GROUP BY strLocation " &
                                        "), '') " &
                                        "END AS Location " &
                                        ",( SELECT COUNT(strInvDocID) FROM tblInvoiceDocDT WHERE (tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID) ) AS TotalItems, tblInvoiceDoc.strDelMethodCode, '' as 'Status' " &
                                     "FROM " &
                                        "tblInvoiceDoc inner join tblDeliveryMethods on tblDeliveryMethods.strDelMethodCode =tblInvoiceDoc .strDelMethodCode " &
                                                    "and tblDeliveryMethods.bitEnableEnviron =1 " &
                                        " INNER JOIN tblCustomers ON tblCustomers.strCustName = tblInvoiceDoc.strCustName" &
                                        " inner join tblInvoiceDocDT  ON tblInvoiceDocDT.strInvDocID =tblInvoiceDoc.strInvDocID and tblInvoiceDocDT.intType =1" &
                                        " WHERE tblInvoiceDoc.bitShipmentsAuditTrail=@bitShipmentsAuditTrail"
                Else
                    ' Same query limited to journal dates in the picker range; BETWEEN includes
                    ' both ends and compares against the picker values as passed, including any
                    ' time part.
                    cmd.CommandText = " SELECT DISTINCT tblInvoiceDoc.strInvDocID " &
                                        ",dteJournalDate " &
                                        ",dteRequired " &
                                        ",strUserName " &
                                        ",tblCustomers.strCustName " &
                                        ",tblCustomers.strCustDesc " &
                                        ",strReference " &
                                        ",CASE WHEN ( " &
                                               "SELECT COUNT(Z.strLocation) FROM ( SELECT strLocation FROM tblInvoiceDocDT WHERE (strInvDocID = tblInvoiceDoc.strInvDocID) GROUP BY strLocation ) Z " &
                                        ") > 1 THEN '<MULTIPLE>' " &
                                        "ELSE ISNULL(( " &
                                                     "SELECT strLocation FROM tblInvoiceDocDT WHERE (strInvDocID = tblInvoiceDoc.strInvDocID) GROUP BY strLocation " &
                                        "), '') " &
                                        "END AS Location " &
                                        ",( SELECT COUNT(strInvDocID) FROM tblInvoiceDocDT WHERE (tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID) ) AS TotalItems, tblInvoiceDoc.strDelMethodCode, '' as 'Status' " &
                                     "FROM " &
                                        "tblInvoiceDoc inner join tblDeliveryMethods on tblDeliveryMethods.strDelMethodCode =tblInvoiceDoc .strDelMethodCode " &
                                                    "and tblDeliveryMethods.bitEnableEnviron =1 " &
                                        " INNER JOIN tblCustomers ON tblCustomers.strCustName = tblInvoiceDoc.strCustName" &
                                        " inner join tblInvoiceDocDT  ON tblInvoiceDocDT.strInvDocID =tblInvoiceDoc.strInvDocID and tblInvoiceDocDT.intType =1" &
                                        " WHERE tblInvoiceDoc.bitShipmentsAuditTrail=@bitShipmentsAuditTrail" &
                                        " AND tblInvoiceDoc.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate"
                    ' These parameters are added only in this branch, because only this command
                    ' text refers to them.
                    cmd.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    cmd.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If

                ' Index 0 is the "All" entry, so a higher index means the combo Text holds a
                ' delivery method code to filter on.
                If cboDelMethods.SelectedIndex > 0 Then
                    cmd.CommandText &= " and tblInvoiceDoc.strDelMethodCode = @strDelMethodCode"
                    cmd.Parameters.AddWithValue("@strDelMethodCode", cboDelMethods.Text)
                End If
                ' "Invoice (Not Sent)" shows unflagged invoices whose delivery method is marked
                ' for sales invoices; every other invoice entry shows the flagged (sent) ones.
                ' Parameters are bound by name, so it does not matter that this one is added after
                ' the WHERE text that uses it.
                If cboDocType.SelectedItem = "Invoice (Not Sent)" Then
                    cmd.CommandText &= " AND tblDeliveryMethods.bitSalesInvoice = 1 "
                    cmd.Parameters.AddWithValue("@bitShipmentsAuditTrail", False)
                Else
                    cmd.Parameters.AddWithValue("@bitShipmentsAuditTrail", True)
                End If
                ' ORDER BY is appended last because every optional filter is appended before it;
                ' rows come back in descending document ID order.
                cmd.CommandText &= " ORDER BY strInvDocID DESC "
            Else
                If chkDisplayAll.Checked = True Then
                    ' Order version of the listing query: it also requires intDocType = 1 and
                    ' returns the same eleven columns in the same order, so the shared reading
                    ' loop below works for both branches.
                    cmd.CommandText = " SELECT DISTINCT tblOrderDoc.strOrdDocID " &
                                        ",dteJournalDate " &
                                        ",dteRequired " &
                                        ",strUserName " &
                                        ",tblCustomers.strCustName " &
                                        ",tblCustomers.strCustDesc " &
                                        ",strReference " &
                                        ",CASE WHEN ( " &
                                           "SELECT COUNT(Z.strLocation) FROM ( SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc .strOrdDocID ) GROUP BY strLocation ) Z " &
                                        ") > 1 THEN '<MULTIPLE>' " &
                                        "ELSE ISNULL(( " &
                                                     "SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc .strOrdDocID ) GROUP BY strLocation " &
                                        "), '') " &
                                        "END AS Location " &
                                        ",( SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (tblOrderDocDT.strOrdDocID = tblOrderDoc .strOrdDocID ) ) AS TotalItems " &
                                        ",tblOrderDoc .strDelMethodCode, '' as 'Status' " &
                                     "FROM tblOrderDoc " &
                                     "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = tblOrderDoc .strDelMethodCode " &
                                        "AND tblDeliveryMethods.bitEnableEnviron = 1" &
                                    " INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc .strCustName" &
                                    " inner join tblOrderDocDT ON tblOrderDocDT.strOrdDocID =tblOrderDoc.strOrdDocID  and tblOrderDocDT.intType =1" &
                                    " WHERE intDocType = 1 and tblOrderDoc.bitShipmentsAuditTrail = @bitShipmentsAuditTrail"
                Else
                    ' Order listing limited to the picker date range, inclusive at both ends.
                    cmd.CommandText = " SELECT DISTINCT tblOrderDoc.strOrdDocID " &
                                        ",dteJournalDate " &
                                        ",dteRequired " &
                                        ",strUserName " &
                                        ",tblCustomers.strCustName " &
                                        ",tblCustomers.strCustDesc " &
                                        ",strReference " &
                                        ",CASE WHEN ( " &
                                           "SELECT COUNT(Z.strLocation) FROM ( SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc .strOrdDocID ) GROUP BY strLocation ) Z " &
                                        ") > 1 THEN '<MULTIPLE>' " &
                                        "ELSE ISNULL(( " &
                                                     "SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc .strOrdDocID ) GROUP BY strLocation " &
                                        "), '') " &
                                        "END AS Location " &
                                        ",( SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (tblOrderDocDT.strOrdDocID = tblOrderDoc .strOrdDocID ) ) AS TotalItems " &
                                        ",tblOrderDoc .strDelMethodCode, '' as 'Status' " &
                                     "FROM tblOrderDoc " &
                                     "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = tblOrderDoc .strDelMethodCode " &
                                        "AND tblDeliveryMethods.bitEnableEnviron = 1" &
                                    " INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc .strCustName" &
                                    " inner join tblOrderDocDT ON tblOrderDocDT.strOrdDocID =tblOrderDoc.strOrdDocID  and tblOrderDocDT.intType =1" &
                                    " WHERE intDocType = 1 and tblOrderDoc.bitShipmentsAuditTrail = @bitShipmentsAuditTrail" &
                                    " AND tblOrderDoc.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate"
                    cmd.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    cmd.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If
                ' Same delivery method filter as the invoice branch, applied to the order header's
                ' code.
                If cboDelMethods.SelectedIndex > 0 Then
                    cmd.CommandText &= " and tblOrderDoc.strDelMethodCode = @strDelMethodCode"
                    cmd.Parameters.AddWithValue("@strDelMethodCode", cboDelMethods.Text)
                End If
                ' "Order (Not Sent)" shows unflagged orders whose delivery method is marked for
                ' sales orders; the other order entry shows the flagged ones.
                If cboDocType.SelectedItem = "Order (Not Sent)" Then
                    cmd.CommandText &= " AND tblDeliveryMethods.bitSalesOrder = 1 "
                    cmd.Parameters.AddWithValue("@bitShipmentsAuditTrail", False)
                Else
                    cmd.Parameters.AddWithValue("@bitShipmentsAuditTrail", True)
                End If
                cmd.CommandText &= " ORDER BY strOrdDocID DESC "
            End If


            ' Column 0 becomes the item text, so sub-item 0 is the document ID. Columns 1 and 2
            ' are converted to dates and shown in the short date format. A null in any column that
            ' is converted makes the conversion throw, which reaches the outer Catch and empties
            ' the list.
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Dim lstItem As ListViewItem
                While rdr.Read()
                    lstItem = lvwSalesInvoice.Items.Add(CStr(rdr(0)))
                    lstItem.SubItems.Add(Format(CDate(rdr(1)), "SHORT DATE"))
                    lstItem.SubItems.Add(Format(CDate(rdr(2)), "SHORT DATE"))
                    ' Columns 3 to 10 become sub-items 3 to 10, giving each item eleven sub-items;
                    ' the status check writes into sub-item 10 and the issue handler reads it
                    ' back.
                    For i = 3 To 10
                        lstItem.SubItems.Add(CStr(rdr(i)))
                    Next
                End While
                rdr.Close()
            End Using
            '--- Check for Bad orders ---
            For Each ls As ListViewItem In lvwSalesInvoice.Items
                ' Each row has its own Try, so a row whose lookups fail shows an error and the
                ' loop goes on to the next row.
                Try

                    ' strAdd2, strAdd3, strSenderHTel and strCellTel are never read from the
                    ' delivery method row, so they stay as empty strings.
                    Dim boolSalesInvoiceEnviron As Boolean = False
                    Dim bitLive As Boolean = False
                    Dim strSenderAccNo As String = ""
                    Dim strContact As String = ""
                    Dim StrCompany As String = ""
                    Dim strAdd1 As String = ""
                    Dim strAdd2 As String = ""
                    Dim strAdd3 As String = ""
                    Dim strAdd4 As String = ""
                    Dim strAdd5 As String = ""
                    Dim strWebsite As String = ""
                    Dim strSenderHTel As String = ""
                    Dim strSenderWTel As String = ""
                    Dim strCellTel As String = ""
                    Dim strServiceType As String = ""
                    Dim strStoreCode As String = ""
                    ' The connection is normally still open from the listing query; the guard
                    ' reopens it if a previous step closed it.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim CmdDel As New SqlClient.SqlCommand("SELECT * FROM tblDeliveryMethods " &
                                "WHERE strDelMethodCode = @SQstrDelCode", cn)
                    ' Sub-item 9 is the strDelMethodCode column from the listing query.
                    CmdDel.Parameters.AddWithValue("@SQstrDelCode", ls.SubItems(9).Text)
                    Using rdrDelMethod As SqlClient.SqlDataReader = CmdDel.ExecuteReader
                        ' When no delivery method row matches, every value keeps its default,
                        ' including boolSalesInvoiceEnviron = False.
                        If rdrDelMethod.HasRows = True Then
                            rdrDelMethod.Read()
                            ' These are late-bound conversions from the reader values; a null in
                            ' any of these columns raises a cast error, which the row's Catch
                            ' reports.
                            boolSalesInvoiceEnviron = rdrDelMethod("bitEnableEnviron")
                            ' bitMethod decides whether the live or the test service types are
                            ' used below.
                            If rdrDelMethod("bitMethod") Then bitLive = True
                            Dim StrCourierCode As String = rdrDelMethod("strCourierOpt")
                            strSenderAccNo = rdrDelMethod("strCourierSenderAccNo")
                            strContact = rdrDelMethod("strCourierSenderContactPerson")
                            StrCompany = rdrDelMethod("strCourierSenderCompany")
                            strAdd1 = rdrDelMethod("strCourierSenderAdd1")
                            strAdd4 = rdrDelMethod("strCourierSenderAdd4")
                            strAdd5 = rdrDelMethod("strCourierSenderAdd5")
                            strWebsite = rdrDelMethod("strCourierSenderWebsite")
                            strSenderWTel = rdrDelMethod("strCourierSenderWorkTel")
                            strServiceType = rdrDelMethod("strCourierServiceType")
                            strStoreCode = rdrDelMethod("strCourierStoreCode")
                        End If
                        rdrDelMethod.Close()
                    End Using
                    ' Exit Sub leaves RefreshForm entirely, not just this row, so rows after it
                    ' keep an empty Status; the outer Finally still ends the update and closes the
                    ' connection. The listing query already requires an enabled method, so this
                    ' normally happens only when no delivery method row was found.
                    If boolSalesInvoiceEnviron = False Then Exit Sub
                    ' Declared as Object so the same late-bound property assignments work for both
                    ' the live and the test WBHInfo types.
                    Dim wbhService As Object
                    If bitLive = True Then
                        wbhService = New WBHServiceLive.WBHInfo
                    Else
                        wbhService = New WBHServiceTest.WBHInfo
                    End If
                    Dim waybill As String = ""
                    Dim strPre As String = ""
                    ' For the check, the waybill number is the document ID with its hyphens
                    ' removed, so "IN-123" becomes "IN123".
                    waybill = ls.Text.Replace("-", "")
                    ' Sub-item 6 is strReference, which is sent as the customer reference.
                    strPre = ls.SubItems(6).Text
                    wbhService.WaybillNo = waybill
                    wbhService.SenderAdd1 = strAdd1
                    wbhService.SenderAdd2 = strAdd2
                    wbhService.SenderAdd3 = strAdd3
                    wbhService.SenderAdd4 = strAdd4
                    wbhService.SenderAdd5 = strAdd5

                    wbhService.SenderAccNo = strSenderAccNo
                    wbhService.SenderSite = strWebsite
                    wbhService.SenderCompany = StrCompany
                    wbhService.SenderWorkTel = strSenderWTel
                    wbhService.SenderHomeTel = strSenderHTel
                    wbhService.SenderCell = strCellTel

                    wbhService.ServiceType = strServiceType
                    wbhService.StoreCode = strStoreCode
                    wbhService.CustomerRef = strPre

                    ' Apart from strCustName, these receiver values start as Nothing, so they stay
                    ' Nothing when the customer or parcel lookup finds no row.
                    Dim strCustName As String = ""
                    Dim strCustContact As String
                    Dim strCustCell As String
                    Dim strB1 As String
                    Dim strB2 As String
                    Dim strB3 As String
                    Dim strB4 As String
                    Dim strB5 As String
                    Dim strCustNo As String
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The customer is looked up by strCustName from sub-item 4; the phone number
                    ' is read through the database function dbo.fnStripNonNumerics.
                    Dim Cmdc As New SqlClient.SqlCommand("SELECT strCustName, strCustDesc, dbo.fnStripNonNumerics(strPhone) AS strPhone, strContact FROM tblCustomers " &
                                                            "WHERE strCustName = @SQCustID", cn)
                    Cmdc.Parameters.AddWithValue("@SQCustID", ls.SubItems(4).Text)
                    Using rdrcust As DataTableReader = JSqlCommand.ExecuteReader(Cmdc)
                        ' Loops over every match, so if several rows matched, the last one's
                        ' values would be kept.
                        While rdrcust.Read
                            strCustName = rdrcust("strCustDesc")
                            strCustContact = rdrcust("strContact")
                            strCustCell = rdrcust("strPhone")
                            strCustNo = rdrcust("strCustName")
                        End While
                        rdrcust.Close()
                    End Using
                    ' Receiver addresses come from the parcel table of the selected document type;
                    ' both variants name their parameter @strInvDocID so the same binding works
                    ' for either.
                    Dim strStoreAdd As String = ""
                    If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                        strStoreAdd = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                    Else  'Sales Order
                        strStoreAdd = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                    End If
                    Dim Cmdstra As New SqlClient.SqlCommand(strStoreAdd, cn)
                    Cmdstra.Parameters.AddWithValue("@strInvDocID", ls.Text)
                    Using rdrSa As DataTableReader = JSqlCommand.ExecuteReader(Cmdstra)
                        ' Only the first parcel row supplies the receiver address.
                        If rdrSa.HasRows = True Then
                            rdrSa.Read()
                            strB1 = rdrSa("strReceiverAddr1")
                            strB2 = rdrSa("strReceiverAddr2")
                            strB4 = rdrSa("strReceiverAddr3")
                            strB3 = rdrSa("strReceiverAddr4")
                            strB5 = rdrSa("strReceiverAddr5")
                        End If
                        rdrSa.Close()
                    End Using
                    wbhService.ReceiverCompany = strCustName
                    wbhService.ReceiverContactPerson = strCustContact
                    wbhService.ReceiverCell = strCustCell

                    wbhService.ReceiverAdd1 = strB1
                    wbhService.ReceiverAdd2 = strB2
                    wbhService.ReceiverAdd3 = strB3
                    wbhService.ReceiverAdd4 = strB4
                    wbhService.ReceiverAdd5 = strB5
                    wbhService.Misc = strCustNo

                    ' Builds a list of missing fields, each followed by a comma. If only the
                    ' sender website and the store code are empty and parcels exist, the result is
                    ' " Sender Website, Store Code, are missing".
                    Dim strRes As Object = ""
                    If wbhService.WaybillNo.Length = 0 Then
                    End If
                    ' A field counts as missing only when its string length is zero.
                    If wbhService.SenderAdd1.Length = 0 Then
                        strRes += " Sender Street,"
                    End If
                    If wbhService.SenderAdd4.Length = 0 Then
                        strRes += " City,"
                    End If
                    If wbhService.SenderAdd5.Length = 0 Then
                        strRes += " Post Code,"
                    End If
                    If wbhService.SenderAccNo.Length = 0 Then
                        strRes += " Sender Acc No,"
                    End If
                    If wbhService.SenderSite.Length = 0 Then
                        strRes += " Sender Website,"
                    End If
                    If wbhService.SenderCompany.Length = 0 Then
                        strRes += " Sender Company,"
                    End If
                    If wbhService.SenderWorkTel.Length = 0 Then
                        strRes += "Sender Work Tel.,"
                    End If
                    If wbhService.ServiceType.Length = 0 Then
                        strRes += " Service Type,"
                    End If
                    If wbhService.StoreCode.Length = 0 Then
                        strRes += " Store Code,"
                    End If
                    If wbhService.ReceiverCompany.Length = 0 Then
                        strRes += " Customer's Name,"
                    End If
                    If wbhService.ReceiverCell.Length = 0 Then
                        strRes += " Customer's Phone No,"
                    End If
                    If wbhService.ReceiverAdd1.Length = 0 Then
                        strRes += " Customer's Street1,"
                    End If
                    If wbhService.ReceiverAdd4.Length = 0 Then
                        strRes += " Customer's City,"
                    End If
                    If wbhService.ReceiverAdd5.Length = 0 Then
                        strRes += " Customer's Post Code,"
                    End If
                    ' Counts the parcel rows for this document; a document with no parcels has no
                    ' mass or dimensions to send.
                    Dim inrDim As Integer = 0
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim strInCount As String = ""
                    If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                        strInCount = "select Count(*) from tblInvoiceDocParcels where strInvDocID=@strInvDocID"
                    Else  'Sales Order
                        strInCount = "select Count(*) from tblOrderDocParcels where strOrdDocID=@strInvDocID"
                    End If
                    Dim CmdINC As New SqlClient.SqlCommand(strInCount, cn)
                    CmdINC.Parameters.AddWithValue("@strInvDocID", ls.Text)
                    Using rdrINC As DataTableReader = JSqlCommand.ExecuteReader(CmdINC)
                        rdrINC.Read()
                        ' COUNT(*) always returns one row, so the single Read is enough.
                        inrDim = rdrINC(0)
                        rdrINC.Close()
                    End Using
                    If inrDim = 0 Then
                        ' No parcel rows adds one combined entry for all four dimension fields,
                        ' with no trailing comma.
                        strRes += " Mass, Length, Height, Width"
                    End If
                    ' The suffix is added in every case, so an untouched strRes becomes exactly "
                    ' are missing", and the next line recognises that.
                    strRes += " are missing"
                    ' "Complete" is the exact text btnIssue_Click requires before it will send a
                    ' document.
                    If strRes = " are missing" Then strRes = "Complete"
                    ' Sub-item 10 always exists, because the reading loop added eleven sub-items
                    ' to every item.
                    ls.SubItems(10).Text = strRes
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try

            Next
        Catch ex As Exception
            ' Clearing avoids showing a partly loaded list after a failure in the listing phase.
            lvwSalesInvoice.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSalesInvoice.EndUpdate()
            Try
                ' Same Boolean test of cn.State as in Load: any state other than Closed leads to
                ' Close.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks every listed item; any error is ignored.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        Try
            For Each ls As ListViewItem In lvwSalesInvoice.Items
                ls.Checked = True
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The sent views are read-only: the issue controls are hidden, the checkboxes are removed and
    ''' the Status column is dropped. The not-sent views bring them back. RefreshForm then reloads
    ''' the list for the new type.
    ''' </summary>
    Private Sub cboDocType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDocType.SelectedIndexChanged
        If cboDocType.SelectedItem = "Invoice (Sent)" Or cboDocType.SelectedItem = "Order (Sent)" Then
            btnIssue.Visible = False
            btnSelectAll.Visible = False
            ToolStripSeparator1.Visible = False
            ToolStripSeparator2.Visible = False
            lvwSalesInvoice.CheckBoxes = False
            ' Removing the eleventh column only hides the Status text; RefreshForm still fills
            ' sub-item 10 for every row.
            If lvwSalesInvoice.Columns.Count > 10 Then lvwSalesInvoice.Columns.RemoveAt(10)
        Else
            btnIssue.Visible = True
            btnSelectAll.Visible = True
            ToolStripSeparator1.Visible = True
            ToolStripSeparator2.Visible = True
            lvwSalesInvoice.CheckBoxes = True
            ' Reinserts a 100-pixel "Status" column at position 10 whenever the list does not
            ' already have eleven columns.
            If lvwSalesInvoice.Columns.Count <> 11 Then lvwSalesInvoice.Columns.Insert(10, "Status", 100)
        End If
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Any selection change, including the one Load makes, reloads the grid with the new delivery
    ''' method filter.
    ''' </summary>
    Private Sub cboDelMethods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDelMethods.SelectedIndexChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' For each checked row whose Status is "Complete", sends a waybill header and then the parcel
    ''' list to the live or test service chosen by the delivery method, and flags the document as
    ''' sent on success. Each row has its own Try, so one failure is reported and the next checked
    ''' row is still processed. At the end the view is rebuilt.
    ''' </summary>
    Private Sub btnIssue_Click(sender As Object, e As EventArgs) Handles btnIssue.Click
        ' With nothing checked there is nothing to send and no refresh.
        If lvwSalesInvoice.CheckedItems.Count = 0 Then Exit Sub

        For Each ls As ListViewItem In lvwSalesInvoice.CheckedItems
            Try
                ' Only rows whose status check found nothing missing are sent; other rows only
                ' produce the "adjust" message.
                If ls.SubItems(10).Text = "Complete" Then
                    'Check Courier Code
                    Dim boolSalesInvoiceEnviron As Boolean = False
                    Dim bitLive As Boolean = False
                    Dim StrCourierCode As String = ""
                    Dim strPre As String
                    Dim strSenderAccNo As String = ""
                    Dim strContact As String = ""
                    Dim StrCompany As String = ""
                    Dim strAdd1 As String = ""
                    Dim strAdd2 As String = ""
                    Dim strAdd3 As String = ""
                    Dim strAdd4 As String = ""
                    Dim strAdd5 As String = ""
                    Dim strWebsite As String = ""
                    Dim strSenderHTel As String = ""
                    Dim strSenderWTel As String = ""
                    Dim strCellTel As String = ""
                    Dim strServiceType As String = ""
                    Dim strStoreCode As String = ""
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim CmdDel As New SqlClient.SqlCommand("SELECT * FROM tblDeliveryMethods " &
                                "WHERE strDelMethodCode = @SQstrDelCode", cn)
                    ' Same lookup as the status check: the delivery method row for the code in
                    ' sub-item 9.
                    CmdDel.Parameters.AddWithValue("@SQstrDelCode", ls.SubItems(9).Text)
                    Using rdrDelMethod As SqlClient.SqlDataReader = CmdDel.ExecuteReader
                        If rdrDelMethod.HasRows = True Then
                            rdrDelMethod.Read()
                            boolSalesInvoiceEnviron = rdrDelMethod("bitEnableEnviron")
                            If rdrDelMethod("bitMethod") Then bitLive = True
                            StrCourierCode = rdrDelMethod("strCourierOpt")
                            strSenderAccNo = rdrDelMethod("strCourierSenderAccNo")
                            strContact = rdrDelMethod("strCourierSenderContactPerson")
                            StrCompany = rdrDelMethod("strCourierSenderCompany")
                            strAdd1 = rdrDelMethod("strCourierSenderAdd1")
                            strAdd4 = rdrDelMethod("strCourierSenderAdd4")
                            strAdd5 = rdrDelMethod("strCourierSenderAdd5")
                            strWebsite = rdrDelMethod("strCourierSenderWebsite")
                            strSenderWTel = rdrDelMethod("strCourierSenderWorkTel")
                            strServiceType = rdrDelMethod("strCourierServiceType")
                            strStoreCode = rdrDelMethod("strCourierStoreCode")
                            ' ToString turns a DBNull prefix into an empty string instead of
                            ' throwing, unlike the plain assignments above.
                            strPre = rdrDelMethod("strCourierPrefix").ToString()
                        End If
                        rdrDelMethod.Close()
                    End Using
                    ' Exit Sub ends the whole handler: any remaining checked rows are skipped, and
                    ' so is the final refresh.
                    If boolSalesInvoiceEnviron = False Then Exit Sub
                    Dim wbhService As Object
                    If bitLive = True Then
                        wbhService = New WBHServiceLive.WBHInfo
                    Else
                        wbhService = New WBHServiceTest.WBHInfo
                    End If
                    Dim waybill As String = ""
                    ' The waybill number is the courier prefix followed by the second
                    ' hyphen-separated part of the document ID, so prefix "XY" and ID "IN-000123"
                    ' give "XY000123". An ID without a hyphen makes arrWayBill(1) throw, which the
                    ' row's Catch reports.
                    Dim arrWayBill() As String = ls.Text.Split("-"c)
                    strPre = strPre + arrWayBill(1)
                    ' Despite its name, this variable holds the reference column (sub-item 6) and
                    ' is sent as CustomerRef.
                    waybill = ls.SubItems(6).Text
                    wbhService.WaybillNo = strPre
                    wbhService.SenderAdd1 = strAdd1
                    wbhService.SenderAdd2 = strAdd2
                    wbhService.SenderAdd3 = strAdd3
                    wbhService.SenderAdd4 = strAdd4
                    wbhService.SenderAdd5 = strAdd5

                    wbhService.SenderAccNo = strSenderAccNo
                    wbhService.SenderSite = strWebsite
                    wbhService.SenderCompany = StrCompany
                    wbhService.SenderWorkTel = strSenderWTel
                    wbhService.SenderHomeTel = strSenderHTel
                    wbhService.SenderCell = strCellTel

                    wbhService.ServiceType = strServiceType
                    wbhService.StoreCode = strStoreCode
                    wbhService.CustomerRef = waybill

                    Dim strCustName As String = ""
                    Dim strCustContact As String
                    Dim strCustCell As String
                    Dim strB1 As String
                    Dim strB2 As String
                    Dim strB3 As String
                    Dim strB4 As String
                    Dim strB5 As String
                    Dim strCustNo As String
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim Cmdc As New SqlClient.SqlCommand("SELECT strCustName, strCustDesc, dbo.fnStripNonNumerics(strPhone) AS strPhone, strContact FROM tblCustomers " &
                                                            "WHERE strCustName = @SQCustID", cn)
                    Cmdc.Parameters.AddWithValue("@SQCustID", ls.SubItems(4).Text)
                    Using rdrcust As DataTableReader = JSqlCommand.ExecuteReader(Cmdc)
                        ' Here only the first matching customer row is read.
                        If rdrcust.HasRows = True Then
                            rdrcust.Read()
                            strCustName = rdrcust("strCustDesc")
                            strCustContact = rdrcust("strContact")
                            strCustCell = rdrcust("strPhone")
                            strCustNo = rdrcust("strCustName")
                        End If
                        rdrcust.Close()
                    End Using
                    Dim strStoreAdd As String = ""
                    If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                        strStoreAdd = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                    Else  'Sales Order
                        strStoreAdd = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                    End If
                    Dim Cmdstra As New SqlClient.SqlCommand(strStoreAdd, cn)
                    Cmdstra.Parameters.AddWithValue("@strInvDocID", ls.Text)
                    Using rdrSa As DataTableReader = JSqlCommand.ExecuteReader(Cmdstra)
                        ' As in the status check, only the first parcel row supplies the receiver
                        ' address.
                        If rdrSa.HasRows = True Then
                            rdrSa.Read()
                            strB1 = rdrSa("strReceiverAddr1")
                            strB2 = rdrSa("strReceiverAddr2")
                            strB4 = rdrSa("strReceiverAddr3")
                            strB3 = rdrSa("strReceiverAddr4")
                            strB5 = rdrSa("strReceiverAddr5")
                        End If
                        rdrSa.Close()
                    End Using
                    wbhService.ReceiverCompany = strCustName
                    wbhService.ReceiverContactPerson = strCustContact
                    wbhService.ReceiverCell = strCustCell

                    wbhService.ReceiverAdd1 = strB1
                    wbhService.ReceiverAdd2 = strB2
                    wbhService.ReceiverAdd3 = strB3
                    wbhService.ReceiverAdd4 = strB4
                    wbhService.ReceiverAdd5 = strB5
                    wbhService.Misc = strCustNo

                    ' The header submitter must come from the same live or test service as the
                    ' WBHInfo built above, so the late-bound call gets matching types.
                    Dim specInfo As Object = ""
                    If bitLive = True Then
                        specInfo = New WBHServiceLive.SetWBH
                    Else
                        specInfo = New WBHServiceTest.SetWBH
                    End If
                    Dim eMsg1 As String = ""
                    Dim eMsg2 As String = ""
                    Try
                        ' eMsg1 and eMsg2 are read after the call; eMsg1 decides whether the
                        ' parcel step runs.
                        specInfo.submitWBH(wbhService, eMsg1, eMsg2)
                    Catch ex As Exception
                        ' Known transport and address errors, matched on their exact message text,
                        ' become InvalidUserOperationException with a user-facing message; any
                        ' other wording falls through to the rethrow.
                        If ex.Message.Contains("Unable to connect to the remote server") Then
                            Throw New InvalidUserOperationException("Internet is not available, Please check Internet connection.")
                        ElseIf ex.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                            Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                        ElseIf ex.Message.Contains("Server did not recognize the value of HTTP Header SOAPAction: http://tempuri.org/submitWBH.") Then
                            Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                        ElseIf ex.Message.Contains("Invalid URI: The format of the URI could not be determined.") Then
                            Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                        ElseIf ex.Message.Contains("Invalid URI: The Authority/Host could not be parsed.") Then
                            Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                        Else
                            Throw ex
                        End If
                    End Try
                    ' The header step accepts two codes before going on to the parcels; any other
                    ' eMsg1 ends with the connection-failure message.
                    If eMsg1 = "0000" Or eMsg1 = "0001" Then
                        Dim intW As Integer = 0
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim strInCount As String = ""
                        If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                            strInCount = "SELECT COUNT(*) FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                        Else  'Sales Order
                            strInCount = "SELECT COUNT(*) FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                        End If
                        Dim CmdINC As New SqlClient.SqlCommand(strInCount, cn)
                        CmdINC.Parameters.AddWithValue("@strInvDocID", ls.Text)
                        Using rdrINC As DataTableReader = JSqlCommand.ExecuteReader(CmdINC)
                            rdrINC.Read()
                            ' COUNT(*) returns a single row; intW sizes the parcel arrays below.
                            intW = rdrINC(0)
                            rdrINC.Close()
                        End Using
                        ' Dim with upper bound intW - 1 gives intW elements, so 3 parcels give
                        ' indices 0 to 2, and 0 parcels gives an empty array. Both arrays are
                        ' allocated, but only the one for the chosen environment is filled.
                        Dim pickUpParcelinfo(intW - 1) As WBDServiceLive.WBDInfo
                        Dim FBLpickUpParcelinfo(intW - 1) As WBDServiceTest.WBDInfo
                        Dim x As Integer = 0
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim strSelt As String = ""
                        If cboDocType.SelectedItem.ToString.Contains("Invoice") Then
                            strSelt = "SELECT * FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                        Else  'Sales Order
                            strSelt = "SELECT * FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                        End If
                        Dim CmdINP As New SqlClient.SqlCommand(strSelt, cn)
                        CmdINP.Parameters.AddWithValue("@strInvDocID", ls.Text)
                        Using rdrINP As DataTableReader = JSqlCommand.ExecuteReader(CmdINP)
                            ' x follows the read order, so each parcel row fills the next array
                            ' slot.
                            Do While rdrINP.Read
                                If bitLive = True Then
                                    pickUpParcelinfo(x) = New WBDServiceLive.WBDInfo
                                    pickUpParcelinfo(x).Height = rdrINP("decHeight")
                                    pickUpParcelinfo(x).Width = rdrINP("decWidth")
                                    ' Every parcel carries the same waybill number as the header,
                                    ' the prefix plus ID part built above.
                                    pickUpParcelinfo(x).WaybillNo = strPre
                                    pickUpParcelinfo(x).Length = rdrINP("decLength")
                                    pickUpParcelinfo(x).Mass = rdrINP("decMass")
                                    ' Parcel numbers are 1-based: slot 0 is parcel 1.
                                    pickUpParcelinfo(x).Parcel = x + 1
                                Else
                                    FBLpickUpParcelinfo(x) = New WBDServiceTest.WBDInfo
                                    FBLpickUpParcelinfo(x).Height = rdrINP("decHeight")
                                    FBLpickUpParcelinfo(x).Width = rdrINP("decWidth")
                                    FBLpickUpParcelinfo(x).WaybillNo = strPre
                                    FBLpickUpParcelinfo(x).Length = rdrINP("decLength")
                                    FBLpickUpParcelinfo(x).Mass = rdrINP("decMass")
                                    FBLpickUpParcelinfo(x).Parcel = x + 1
                                End If
                                x += 1
                            Loop
                            rdrINP.Close()
                        End Using

                        Dim eMsg3 As String = ""
                        Dim eMsg4 As String = ""
                        ' Sends whichever array matches the environment; the other array is never
                        ' touched.
                        Try
                            If bitLive = True Then
                                Dim SetWbdService As New WBDServiceLive.SetWBD
                                SetWbdService.submitWBD(pickUpParcelinfo, eMsg3, eMsg4)
                            Else
                                Dim SetWbdService As New WBDServiceTest.SetWBD
                                SetWbdService.submitWBD(FBLpickUpParcelinfo, eMsg3, eMsg4)
                            End If
                        Catch ex As Exception
                            ' Same mapping of transport errors as in the header step, with
                            ' messages that name setWBD.
                            If ex.Message.Contains("Unable to connect to the remote server") Then
                                Throw New InvalidUserOperationException("Internet is not available, Please check Internet connection.")
                            ElseIf ex.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                                Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                            ElseIf ex.Message.Contains("Server did not recognize the value of HTTP Header SOAPAction: http://tempuri.org/submitWBD.") Then
                                Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                            ElseIf ex.Message.Contains("Invalid URI: The format of the URI could not be determined.") Then
                                Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                            ElseIf ex.Message.Contains("Invalid URI: The Authority/Host could not be parsed.") Then
                                Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                            Else
                                Throw ex
                            End If
                        End Try
                        ' Only "0000" from the parcel step counts as success, while the header
                        ' step also accepted a second code.
                        If eMsg3 = "0000" Then
                            ' The message shows the waybill number as sent, the prefix plus ID
                            ' part.
                            MessageBox.Show("Information passed successfully." & vbCrLf & "Waybill Number : " & wbhService.WaybillNo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' The table to flag is chosen from the document ID text, not from
                            ' cboDocType: an ID containing "SO" updates tblOrderDoc, otherwise one
                            ' containing "IN" updates tblInvoiceDoc. An ID containing neither is
                            ' not flagged, although the success message has already been shown.
                            If ls.Text.Contains("SO") Then
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                Dim UpdateCmd As New SqlClient.SqlCommand("UPDATE tblOrderDoc SET " &
                                                    "bitShipmentsAuditTrail = 1 " &
                                                    "WHERE strOrdDocId = @strOrdDocId", cn)
                                UpdateCmd.Parameters.AddWithValue("@strOrdDocId", ls.Text)
                                ' Setting bitShipmentsAuditTrail = 1 moves the document out of the
                                ' "Not Sent" query and into the "Sent" one on the next refresh.
                                UpdateCmd.ExecuteNonQuery()
                            ElseIf ls.Text.Contains("IN") Then
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                Dim UpdateCmd As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc SET " &
                                                    "bitShipmentsAuditTrail = 1 " &
                                                    "WHERE strInvDocID = @strInvDocID", cn)
                                UpdateCmd.Parameters.AddWithValue("@strInvDocID", ls.Text)
                                UpdateCmd.ExecuteNonQuery()
                            End If
                        Else
                            Throw New InvalidUserOperationException("Connection to DawnWing has failed. Please try again.")
                        End If
                    Else
                        Throw New InvalidUserOperationException("Connection to DawnWing has failed. Please try again.")
                    End If
                Else
                    ' Shown once for each checked row whose Status is anything other than
                    ' "Complete".
                    MessageBox.Show("Please adjust this transaction.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        Next
        ' Reapplies the column and button layout for the current type and reloads the list, so
        ' documents issued in this run drop out of the not-sent view.
        cboDocType_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Passes this form to BackToHome.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        Call BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Fills the report from uFillData, cancels it if there are no rows, sets the company
    ''' parameters from the first tblCompany row and the two date parameters, then shows it modally
    ''' and tears everything down.
    ''' </summary>
    Private Sub bmnuPreview_Click(sender As Object, e As EventArgs) Handles bmnuPreview.Click
        Dim cryRpt As crShipmentAuditTrail = Nothing
        Try
            cryRpt = New crShipmentAuditTrail
            Dim datSet As dsShipmentsAuditTrail = uFillData()
            ' An empty first table aborts with NoDataFoundException, which the Catch below reports
            ' after closing the report.
            If datSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            cryRpt.SetDataSource(datSet)
            ' Company values are read by column position from SELECT *, so they depend on
            ' tblCompany's column order; positions 6 and 8 are not used. A null at any position
            ' used makes CStr throw.
            Using rdr As DataTableReader = JSqlCommand.ExecuteReader(New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn))
                If rdr.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                rdr.Read()
                Dim prmCoName As New ParameterValues
                prmCoName.AddValue(CStr(rdr(0)))
                cryRpt.ParameterFields("CoName").CurrentValues = prmCoName
                Dim prmCoAddress1 As New ParameterValues
                prmCoAddress1.AddValue(CStr(rdr(1)))
                cryRpt.ParameterFields("CoAddress1").CurrentValues = prmCoAddress1
                Dim prmCoAddress2 As New ParameterValues
                prmCoAddress2.AddValue(CStr(rdr(2)))
                cryRpt.ParameterFields("CoAddress2").CurrentValues = prmCoAddress2
                Dim prmCoCity As New ParameterValues
                prmCoCity.AddValue(CStr(rdr(3)))
                cryRpt.ParameterFields("CoCity").CurrentValues = prmCoCity
                Dim prmCoProvince As New ParameterValues
                prmCoProvince.AddValue(CStr(rdr(4)))
                cryRpt.ParameterFields("CoProvince").CurrentValues = prmCoProvince
                Dim prmCoPostal As New ParameterValues
                prmCoPostal.AddValue(CStr(rdr(5)))
                cryRpt.ParameterFields("CoPostal").CurrentValues = prmCoPostal
                Dim prmCoPhone1 As New ParameterValues
                prmCoPhone1.AddValue(CStr(rdr(7)))
                cryRpt.ParameterFields("CoPhone1").CurrentValues = prmCoPhone1
                Dim prmCoFax As New ParameterValues
                prmCoFax.AddValue(CStr(rdr(9)))
                cryRpt.ParameterFields("CoFax").CurrentValues = prmCoFax
                Dim prmCoEmail As New ParameterValues
                prmCoEmail.AddValue(CStr(rdr(10)))
                cryRpt.ParameterFields("CoEmail").CurrentValues = prmCoEmail
                Dim prmCoCK As New ParameterValues
                prmCoCK.AddValue(CStr(rdr(11)))
                cryRpt.ParameterFields("CoCK").CurrentValues = prmCoCK
                Dim prmCoVAT As New ParameterValues
                prmCoVAT.AddValue(CStr(rdr(12)))
                cryRpt.ParameterFields("CoVAT").CurrentValues = prmCoVAT
                rdr.Close()
            End Using
            ' The picker dates are passed even when Display All is checked, although the data then
            ' covers every date.
            Dim paraFromDate As New ParameterValues
            paraFromDate.AddValue(dtpFromDate.Value)
            cryRpt.ParameterFields("FromDate").CurrentValues = paraFromDate

            Dim paraToDate As New ParameterValues
            paraToDate.AddValue(dtpToDate.Value)
            cryRpt.ParameterFields("ToDate").CurrentValues = paraToDate

            ' After the modal viewer closes, the report is closed, the viewer control and form are
            ' disposed, and pending finalizers and a full collection run; cleanup errors are
            ' swallowed so they never reach the outer Catch.
            With New frmCrystalViewerCR(cryRpt, Nothing)
                .Text = Me.Text
                .cvrReportView.ReportSource = cryRpt
                .ShowDialog(Me)
                Try
                    If cryRpt IsNot Nothing Then cryRpt.Close()
                    .cvrReportView.Dispose()
                    .Dispose()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            End With
        Catch ex As Exception
            ' Closes a report that was already created before the failure is shown.
            If cryRpt IsNot Nothing Then cryRpt.Close()
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the print button and the print menu item; the data and parameter setup is the
    ''' same as in preview.
    ''' </summary>
    Private Sub bmnuPrint_Click(sender As Object, e As EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click
        Dim cryRpt As crShipmentAuditTrail = Nothing
        Try
            cryRpt = New crShipmentAuditTrail
            Dim datSet As dsShipmentsAuditTrail = uFillData()
            If datSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            cryRpt.SetDataSource(datSet)
            Using rdr As DataTableReader = JSqlCommand.ExecuteReader(New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn))
                If rdr.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                rdr.Read()
                Dim prmCoName As New ParameterValues
                prmCoName.AddValue(CStr(rdr(0)))
                cryRpt.ParameterFields("CoName").CurrentValues = prmCoName
                Dim prmCoAddress1 As New ParameterValues
                prmCoAddress1.AddValue(CStr(rdr(1)))
                cryRpt.ParameterFields("CoAddress1").CurrentValues = prmCoAddress1
                Dim prmCoAddress2 As New ParameterValues
                prmCoAddress2.AddValue(CStr(rdr(2)))
                cryRpt.ParameterFields("CoAddress2").CurrentValues = prmCoAddress2
                Dim prmCoCity As New ParameterValues
                prmCoCity.AddValue(CStr(rdr(3)))
                cryRpt.ParameterFields("CoCity").CurrentValues = prmCoCity
                Dim prmCoProvince As New ParameterValues
                prmCoProvince.AddValue(CStr(rdr(4)))
                cryRpt.ParameterFields("CoProvince").CurrentValues = prmCoProvince
                Dim prmCoPostal As New ParameterValues
                prmCoPostal.AddValue(CStr(rdr(5)))
                cryRpt.ParameterFields("CoPostal").CurrentValues = prmCoPostal
                Dim prmCoPhone1 As New ParameterValues
                prmCoPhone1.AddValue(CStr(rdr(7)))
                cryRpt.ParameterFields("CoPhone1").CurrentValues = prmCoPhone1
                Dim prmCoFax As New ParameterValues
                prmCoFax.AddValue(CStr(rdr(9)))
                cryRpt.ParameterFields("CoFax").CurrentValues = prmCoFax
                Dim prmCoEmail As New ParameterValues
                prmCoEmail.AddValue(CStr(rdr(10)))
                cryRpt.ParameterFields("CoEmail").CurrentValues = prmCoEmail
                Dim prmCoCK As New ParameterValues
                prmCoCK.AddValue(CStr(rdr(11)))
                cryRpt.ParameterFields("CoCK").CurrentValues = prmCoCK
                Dim prmCoVAT As New ParameterValues
                prmCoVAT.AddValue(CStr(rdr(12)))
                cryRpt.ParameterFields("CoVAT").CurrentValues = prmCoVAT
                rdr.Close()
            End Using
            Dim paraFromDate As New ParameterValues
            paraFromDate.AddValue(dtpFromDate.Value)
            cryRpt.ParameterFields("FromDate").CurrentValues = paraFromDate

            Dim paraToDate As New ParameterValues
            paraToDate.AddValue(dtpToDate.Value)
            cryRpt.ParameterFields("ToDate").CurrentValues = paraToDate

            ' Prints one collated copy; page bounds of 0 and 0 print every page.
            cryRpt.PrintToPrinter(1, True, 0, 0)
            Try
                If cryRpt IsNot Nothing Then cryRpt.Close()
                ' After printing, pending finalizers and a full collection run; errors here are
                ' ignored.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            If cryRpt IsNot Nothing Then cryRpt.Close()
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the typed dataset's "tblShipmentAuditTrial" table for the selected document type,
    ''' using either every date or the picker range. The sent queries inner-join the parcel table,
    ''' so documents without parcels are left out. The not-sent queries left-join it and use ISNULL
    ''' defaults. The result has one row per parcel row, with the document's total mass repeated on
    ''' each. The delivery method combo is not applied, and a type matching none of the four texts
    ''' returns an empty dataset.
    ''' </summary>
    Private Function uFillData() As dsShipmentsAuditTrail
        Try
            Dim dsData As New dsShipmentsAuditTrail

            If cboDocType.SelectedItem = "Invoice (Sent)" Then
                Dim sqlComm As New SqlClient.SqlCommand
                sqlComm.Connection = cn
                If chkDisplayAll.Checked = True Then
                    ' For an invoice with two parcel rows of mass 3 and 5, the fill gives two
                    ' rows, each with decTotalMass 8.
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, tblInvoiceDocParcels.strWaybillNo, " &
                                          "tblInvoiceDocParcels.strReceiverAddr4 AS strSuburb, " &
                                          "tblDeliveryMethods.strCourierServiceType, " &
                                          "tblInvoiceDocParcels.decNoOfParcel AS decParcel, " &
                                          "(SELECT SUM(IDP.decMass) FROM tblInvoiceDocParcels IDP WHERE IDP.strInvDocID = Main.strInvDocID GROUP BY IDP.strInvDocID) AS decTotalMass " &
                                          "FROM tblInvoiceDoc Main " &
                                          "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                          "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                          "INNER JOIN tblInvoiceDocParcels ON tblInvoiceDocParcels.strInvDocID = Main.strInvDocID " &
                                          "WHERE (Main.bitShipmentsAuditTrail = 1)"
                Else
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, tblInvoiceDocParcels.strWaybillNo, " &
                                            "tblInvoiceDocParcels.strReceiverAddr4 AS strSuburb, " &
                                            "tblDeliveryMethods.strCourierServiceType, " &
                                            "tblInvoiceDocParcels.decNoOfParcel AS decParcel, " &
                                            "(SELECT SUM(IDP.decMass) FROM tblInvoiceDocParcels IDP WHERE IDP.strInvDocID = Main.strInvDocID GROUP BY IDP.strInvDocID) AS decTotalMass " &
                                            "FROM tblInvoiceDoc Main " &
                                            "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                            "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                            "INNER JOIN tblInvoiceDocParcels ON tblInvoiceDocParcels.strInvDocID = Main.strInvDocID " &
                                            "WHERE (Main.bitShipmentsAuditTrail = 1) AND (Main.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate)"
                    sqlComm.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    sqlComm.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If

                ' SqlDataAdapter.Fill opens a closed connection for the fill and closes it again
                ' afterwards.
                Dim dad As New SqlClient.SqlDataAdapter(sqlComm)
                dad.Fill(dsData, "tblShipmentAuditTrial")

            ElseIf cboDocType.SelectedItem = "Invoice (Not Sent)" Then
                Dim sqlComm As New SqlClient.SqlCommand
                sqlComm.Connection = cn
                If chkDisplayAll.Checked = True Then
                    ' strSuburb falls back to the customer's city when the parcel's fourth
                    ' receiver line is null or empty; with no parcel row at all, the waybill
                    ' number defaults to '', and the parcel count and total mass default to 0.
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, ISNULL(tblInvoiceDocParcels.strWaybillNo,'') AS strWaybillNo, " &
                                            "CASE WHEN ISNULL(tblInvoiceDocParcels.strReceiverAddr4,'') = '' THEN tblCustomers.strCity " &
                                            "ELSE tblInvoiceDocParcels.strReceiverAddr4 " &
                                            "END AS strSuburb, tblDeliveryMethods.strCourierServiceType, " &
                                            "ISNULL(tblInvoiceDocParcels.decNoOfParcel,0) AS decParcel, " &
                                            "ISNULL((SELECT SUM(IDP.decMass) FROM tblInvoiceDocParcels IDP WHERE IDP.strInvDocID = Main.strInvDocID GROUP BY IDP.strInvDocID),0) AS decTotalMass " &
                                            "FROM tblInvoiceDoc Main " &
                                            "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                            "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                            "LEFT JOIN tblInvoiceDocParcels ON tblInvoiceDocParcels.strInvDocID = Main.strInvDocID " &
                                            "WHERE (tblDeliveryMethods.bitSalesInvoice = 1) AND (Main.bitShipmentsAuditTrail = 0)"
                Else
                    ' Same not-sent invoice query limited to the picker range, inclusive at both
                    ' ends.
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, ISNULL(tblInvoiceDocParcels.strWaybillNo,'') AS strWaybillNo, " &
                                            "CASE WHEN ISNULL(tblInvoiceDocParcels.strReceiverAddr4,'') = '' THEN tblCustomers.strCity " &
                                            "ELSE tblInvoiceDocParcels.strReceiverAddr4 " &
                                            "END AS strSuburb, tblDeliveryMethods.strCourierServiceType, " &
                                            "ISNULL(tblInvoiceDocParcels.decNoOfParcel,0) AS decParcel, " &
                                            "ISNULL((SELECT SUM(IDP.decMass) FROM tblInvoiceDocParcels IDP WHERE IDP.strInvDocID = Main.strInvDocID GROUP BY IDP.strInvDocID),0) AS decTotalMass " &
                                            "FROM tblInvoiceDoc Main " &
                                            "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                            "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                            "LEFT JOIN tblInvoiceDocParcels ON tblInvoiceDocParcels.strInvDocID = Main.strInvDocID " &
                                            "WHERE (tblDeliveryMethods.bitSalesInvoice = 1) AND (Main.bitShipmentsAuditTrail = 0)" &
                                            " AND (Main.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate)"
                    sqlComm.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    sqlComm.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If

                Dim dad As New SqlClient.SqlDataAdapter(sqlComm)
                dad.Fill(dsData, "tblShipmentAuditTrial")

            ElseIf cboDocType.SelectedItem = "Order (Sent)" Then
                Dim sqlComm As New SqlClient.SqlCommand
                sqlComm.Connection = cn
                If chkDisplayAll.Checked = True Then
                    ' Sent orders; the inner join to the parcel table leaves out orders with no
                    ' parcel rows.
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, " &
                                          "tblOrderDocParcels.strWaybillNo, " &
                                          "tblOrderDocParcels.strReceiverAddr4 AS strSuburb, " &
                                          "tblDeliveryMethods.strCourierServiceType, " &
                                          "tblOrderDocParcels.decNoOfParcel AS decParcel, " &
                                          "(SELECT SUM(ODP.decMass) FROM tblOrderDocParcels ODP WHERE ODP.strOrdDocID = Main.strOrdDocID " &
                                          "GROUP BY ODP.strOrdDocID) AS decTotalMass " &
                                          "FROM tblOrderDoc Main " &
                                          "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                          "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                          "INNER JOIN tblOrderDocParcels ON tblOrderDocParcels.strOrdDocID = Main.strOrdDocID " &
                                          "WHERE (Main.bitShipmentsAuditTrail = 1)"
                Else
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, " &
                                            "tblOrderDocParcels.strWaybillNo, " &
                                            "tblOrderDocParcels.strReceiverAddr4 AS strSuburb, " &
                                            "tblDeliveryMethods.strCourierServiceType, " &
                                            "tblOrderDocParcels.decNoOfParcel AS decParcel, " &
                                            "(SELECT SUM(ODP.decMass) FROM tblOrderDocParcels ODP WHERE ODP.strOrdDocID = Main.strOrdDocID " &
                                          "GROUP BY ODP.strOrdDocID) AS decTotalMass " &
                                          "FROM tblOrderDoc Main " &
                                          "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                          "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                          "INNER JOIN tblOrderDocParcels ON tblOrderDocParcels.strOrdDocID = Main.strOrdDocID " &
                                            "WHERE (Main.bitShipmentsAuditTrail = 1) AND (Main.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate)"
                    sqlComm.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    sqlComm.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If

                Dim dad As New SqlClient.SqlDataAdapter(sqlComm)
                dad.Fill(dsData, "tblShipmentAuditTrial")

            ElseIf cboDocType.SelectedItem = "Order (Not Sent)" Then
                Dim sqlComm As New SqlClient.SqlCommand
                sqlComm.Connection = cn
                If chkDisplayAll.Checked = True Then
                    ' Not-sent orders whose delivery method is marked for sales orders, with the
                    ' same city fallback and zero defaults as the invoice version.
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, " &
                                             "ISNULL(tblOrderDocParcels.strWaybillNo,'') AS strWaybillNo, " &
                                             "CASE WHEN ISNULL(tblOrderDocParcels.strReceiverAddr4,'') = '' THEN tblCustomers.strCity " &
                                             "ELSE tblOrderDocParcels.strReceiverAddr4 " &
                                             "END AS strSuburb, " &
                                             "tblDeliveryMethods.strCourierServiceType, " &
                                             "ISNULL(tblOrderDocParcels.decNoOfParcel,0) AS decParcel, " &
                                             "ISNULL((SELECT SUM(ODP.decMass) FROM tblOrderDocParcels ODP WHERE ODP.strOrdDocID = Main.strOrdDocID " &
                                                "GROUP BY ODP.strOrdDocID),0) AS decTotalMass " &
                                             "FROM tblOrderDoc Main " &
                                             "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                             "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                             "LEFT JOIN tblOrderDocParcels ON tblOrderDocParcels.strOrdDocID = Main.strOrdDocID " &
                                             "WHERE (tblDeliveryMethods.bitSalesOrder = 1) AND (Main.bitShipmentsAuditTrail = 0)"
                Else
                    sqlComm.CommandText = "SELECT tblCustomers.strCustDesc, " &
                                             "ISNULL(tblOrderDocParcels.strWaybillNo,'') AS strWaybillNo, " &
                                             "CASE WHEN ISNULL(tblOrderDocParcels.strReceiverAddr4,'') = '' THEN tblCustomers.strCity " &
                                             "ELSE tblOrderDocParcels.strReceiverAddr4 " &
                                             "END AS strSuburb, " &
                                             "tblDeliveryMethods.strCourierServiceType, " &
                                             "ISNULL(tblOrderDocParcels.decNoOfParcel,0) AS decParcel, " &
                                             "ISNULL((SELECT SUM(ODP.decMass) FROM tblOrderDocParcels ODP WHERE ODP.strOrdDocID = Main.strOrdDocID " &
                                                "GROUP BY ODP.strOrdDocID),0) AS decTotalMass " &
                                             "FROM tblOrderDoc Main " &
                                             "INNER JOIN tblCustomers ON tblCustomers.strCustName = Main.strCustName " &
                                             "INNER JOIN tblDeliveryMethods ON tblDeliveryMethods.strDelMethodCode = Main.strDelMethodCode " &
                                             "LEFT JOIN tblOrderDocParcels ON tblOrderDocParcels.strOrdDocID = Main.strOrdDocID " &
                                             "WHERE (tblDeliveryMethods.bitSalesOrder = 1) AND (Main.bitShipmentsAuditTrail = 0)" &
                                             " AND (Main.dteJournalDate BETWEEN @SQStartDate AND @SQEndDate)"
                    sqlComm.Parameters.AddWithValue("@SQStartDate", dtpFromDate.Value)
                    sqlComm.Parameters.AddWithValue("@SQEndDate", dtpToDate.Value)
                End If

                Dim dad As New SqlClient.SqlDataAdapter(sqlComm)
                dad.Fill(dsData, "tblShipmentAuditTrial")

            End If
            Return dsData

        Catch ex As Exception
            ' Errors go back to the preview or print handler, which closes the report and shows
            ' the error.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Changing either date reloads the grid; with Display All checked the listing queries ignore
    ''' the dates.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromDate.ValueChanged
        Call RefreshForm()
    End Sub

    Private Sub dtpToDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpToDate.ValueChanged
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' The date panel is disabled while Display All is checked because the all-dates queries ignore
    ''' the range; the change reloads the grid with the other query variant.
    ''' </summary>
    Private Sub chkDisplayAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayAll.CheckedChanged
        If chkDisplayAll.Checked Then
            pnlDates.Enabled = False
        Else
            pnlDates.Enabled = True
        End If
        Call RefreshForm()
    End Sub

End Class
End Namespace
