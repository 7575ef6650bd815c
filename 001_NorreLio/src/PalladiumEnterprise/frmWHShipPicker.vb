' Lets the user pick open invoice lines for shipping, filtered by one customer or one delivery
' route and a journal-date range, or permanently clear picked lines by writing zero-value history
' shipments. Each lookup button fills one filter and blanks the other. RefreshForm then loads the
' lines whose invoiced quantity still exceeds the quantity already recorded in tblShipmentsDT.
' Check changes drive GoodToGo, which enables OK only while a line is checked. OK requires the
' checked lines to share one delivery address and records whether they span customers; the remove
' button writes a shipment for each checked line in one transaction and then reloads.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmWHShipPicker
    ''' <summary>
    ''' Set True by OK_Button_Click when the checked lines belong to more than one customer; nothing
    ''' in this form sets it back to False, so it keeps that value for the life of the instance.
    ''' </summary>
    Friend blnCustMultiple = False

    ''' <summary>
    ''' Sets up labels and default dates only; the list stays empty until a customer or route is
    ''' chosen, because RefreshForm needs one of them.
    ''' </summary>
    Private Sub frmWHShipPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Remove stays disabled until a lookup succeeds, since before that there are no lines to
        ' clear.
        btnRemove.Enabled = False
        ToolStripLabel2.Text = "Select " & PL_NameCustomer & ":"
        chCustomer.Text = PL_NameCustomer

        ' The default range is the current year's bounds, which RefreshForm passes as @SQStart and
        ' @SQEnd.
        dtpStart.Value = mSysVariables.dteCurrentYearBegan
        dtpEnd.Value = mSysVariables.dteCurrentYearEnds

        'CHECK IF MACHINE'S DISPLAY IS SET AT 125%
        Dim resolutionScale As Integer
        Using screenGraphics As Graphics = Me.CreateGraphics()
            ' DpiX is 96 at 100% display scaling and 120 at 125%; assigning it to an Integer
            ' converts the Single value.
            resolutionScale = screenGraphics.DpiX
            Dim yDpi As Integer = screenGraphics.DpiY
        End Using

        ' Only a DPI strictly between 100 and 125 triggers the resize: 120 (125% scaling)
        ' qualifies, while 96 (100%) and 144 (150%) do not.
        If 100 < resolutionScale And 125 > resolutionScale Then
            ' The ignore list is empty, so ChangeFontSize receives no control names to skip.
            Dim ignoreControls As New List(Of String)
            Dim f As New FontResize
            Call f.ChangeFontSize(Me, ignoreControls)
        End If
    End Sub

    Private Sub btnCustLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustLookup.Click
        Dim frmCN As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
        ' Only an OK result changes the filter; cancelling leaves the current list as it was.
        If frmCN.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' Blanking the route matters because RefreshForm tests the customer field before the
        ' route, so only one filter is ever applied.
        txtCustName.Text = frmCN.strCustNumberPicked
        txtDeliveryRoute.Text = ""
        txtDelRouteDesc.Text = ""
        btnRemove.Enabled = True

        Call RefreshForm()
    End Sub

    Private Sub btnDeliveryRoute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeliveryRouteLookup.Click
        Dim frmDL As New frmWHDeliveryPicker
        frmDL.intDelType = 2
        If frmDL.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' The customer name is blanked here; if it were left filled, RefreshForm would keep
        ' filtering by that customer and ignore the route.
        txtDeliveryRoute.Text = frmDL.strDelCodePicked
        txtDelRouteDesc.Text = frmDL.strDelDescPicked
        txtCustName.Text = ""
        btnRemove.Enabled = True

        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the check state changes, so the count seen here is the old one;
    ''' the ItemChecked handler below runs after the change and leaves OK in the right state.
    ''' </summary>
    Private Sub lvwInvLines_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwInvLines.ItemCheck
        Call GoodToGo()
    End Sub
    Private Sub lvwInvLines_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwInvLines.ItemChecked
        Call GoodToGo()
    End Sub
    Private Sub lvwInvLines_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInvLines.SelectedIndexChanged
        Call GoodToGo()
    End Sub
    ''' <summary>
    ''' RefreshForm also calls this after every reload, so a list that comes back empty disables OK.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwInvLines.CheckedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the checked lines before returning OK; it does not write anything to the database.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If lvwInvLines.CheckedItems.Count = 0 Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If

            ' The first checked line sets the reference customer and address that each later
            ' checked line is compared with.
            Dim firstItem As Boolean = True
            Dim strCustomer As String = ""
            Dim strAddress As String = ""
            For Each iTmp As ListViewItem In lvwInvLines.CheckedItems
                If firstItem = True Then
                    strCustomer = iTmp.Text
                    strAddress = iTmp.SubItems(2).Text
                End If
                firstItem = False

                ' Addresses are compared with line breaks and spaces removed and without regard to
                ' case, so "12 Main St" + CRLF + "Town" matches "12 main stTown". StrComp returns
                ' 0 when equal and nonzero otherwise, and nonzero counts as True, so any
                ' difference throws; the Catch shows the message and the dialog stays open.
                If StrComp(Replace(Replace(strAddress, vbCrLf, ""), " ", ""), Replace(Replace(iTmp.SubItems(2).Text, vbCrLf, ""), " ", ""), CompareMethod.Text) Then
                    Throw New ArgumentException("Multiple Delivery Addresses Exist. Individual Shipments Need To Be Created.")
                End If

                ' At the first line whose customer differs from the first one, the flag is set and
                ' the loop stops, so lines after it are not compared for address.
                If strCustomer <> iTmp.Text Then
                    blnCustMultiple = True
                    Exit For
                End If
            Next

            ' OK is returned whether or not several customers were seen; blnCustMultiple is what
            ' tells them apart.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdChkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChkAll.Click
        Try
            ' Setting Checked raises ItemChecked for each item, so GoodToGo updates OK as the loop
            ' runs.
            For Each iItmIn As ListViewItem In lvwInvLines.Items
                iItmIn.Checked = True
            Next
        Catch
            'Nothing
        End Try
    End Sub

    Private Sub cmdUnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnCheck.Click
        Try
            For Each iItmIn As ListViewItem In lvwInvLines.Items
                iItmIn.Checked = False
            Next
        Catch
            'Nothing
        End Try
    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        ' A reversed range is refused only on this path; the lookup buttons call RefreshForm
        ' without this check.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Call RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the database using whichever filter is set, the date range and,
    ''' outside BP tools mode, the user's category access; the lookups, Refresh and a completed
    ''' remove all end here.
    ''' </summary>
    Private Sub RefreshForm()
        ' With neither filter set there is nothing to query, so the current list is left
        ' untouched.
        If Len(txtCustName.Text) = 0 And Len(txtDeliveryRoute.Text) = 0 Then Exit Sub 'Nothing selected

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate suspends redraw while rows are added; the Finally block runs EndUpdate
            ' even after an error.
            lvwInvLines.BeginUpdate()
            lvwInvLines.Items.Clear()
            ' Restores OK in case an earlier failed load hid it in the Catch below.
            OK_Button.Visible = True

            Dim loadCommand As New SqlCommand
            loadCommand.Connection = cn

            ' When both fields hold text, only this customer branch runs.
            If Len(txtCustName.Text) > 0 Then
                ' Returns lines of intType 1 or 11 with positive quantity, on invoices not flagged
                ' history or reserved, whose quantity exceeds the decShpQty already summed from
                ' tblShipmentsDT. The column aliased QtyToShip is that shipped sum, not the
                ' remainder: a line of 10 with 4 shipped is listed as 10.00 and 4.00, and drops
                ' out once shipments total 10.
                loadCommand.CommandText = "SELECT tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strShipTo, " & _
                                          "MASTERTABLE.intLineNo, MASTERTABLE.strPartNumber, MASTERTABLE.strPartDesc, " & _
                                          "MASTERTABLE.decQty, " & _
                                          "(SELECT ISNULL(SUM(decShpQty),0) FROM tblShipmentsDT WHERE strInvDocID = tblInvoiceDoc.strInvDocID AND intLineNo = MASTERTABLE.intLineNo) AS QtyToShip " & _
                                           "FROM tblInvoiceDoc " & _
                                           "INNER JOIN tblInvoiceDocDT AS MASTERTABLE ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " & _
                                           "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                                           "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                                "AND (tblInvoiceDoc.strCustName = @SQCustID) AND (MASTERTABLE.intType IN (1, 11)) AND (MASTERTABLE.decQty > 0) " & _
                                                "AND (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.bitReserved = 0) " & _
                                                "AND (MASTERTABLE.decQty > (SELECT ISNULL(SUM(decShpQty),0) FROM tblShipmentsDT WHERE strInvDocID = tblInvoiceDoc.strInvDocID AND intLineNo = MASTERTABLE.intLineNo)) "
                loadCommand.Parameters.AddWithValue("@SQCustID", txtCustName.Text)
            ElseIf Len(txtDeliveryRoute.Text) > 0 Then
                ' Same query as the customer branch, but it reaches the route through
                ' tblCustomerLoc. That table is used in an IN filter, so a customer with several
                ' locations on the route still returns each line once.
                loadCommand.CommandText = "SELECT tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strShipTo, " & _
                                          "MASTERTABLE.intLineNo, MASTERTABLE.strPartNumber, MASTERTABLE.strPartDesc, " & _
                                          "MASTERTABLE.decQty, " & _
                                          "(SELECT ISNULL(SUM(decShpQty),0) FROM tblShipmentsDT WHERE strInvDocID = tblInvoiceDoc.strInvDocID AND intLineNo = MASTERTABLE.intLineNo) AS QtyToShip " & _
                                           "FROM tblInvoiceDoc " & _
                                           "INNER JOIN tblInvoiceDocDT AS MASTERTABLE ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " & _
                                           "INNER JOIN tblCustomers ON tblInvoiceDoc.strCustName = tblCustomers.strCustName " & _
                                           "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                                "AND (tblInvoiceDoc.strCustName IN (SELECT tblCustomerLoc.strCustName FROM tblCustomerLoc WHERE tblCustomerLoc.strDelRouteCode = @SQDelRouteCode)) AND (MASTERTABLE.intType IN (1, 11)) AND (MASTERTABLE.decQty > 0) " & _
                                                "AND (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.bitReserved = 0) " & _
                                                "AND (MASTERTABLE.decQty > (SELECT ISNULL(SUM(decShpQty),0) FROM tblShipmentsDT WHERE strInvDocID = tblInvoiceDoc.strInvDocID AND intLineNo = MASTERTABLE.intLineNo)) "
                loadCommand.Parameters.AddWithValue("@SQDelRouteCode", txtDeliveryRoute.Text)
            End If
            ' Outside BP tools mode, rows are limited by customer category: a category with no
            ' rows in tblCustomerCatSec is open to everyone, and a category that has rows is
            ' allowed only when one of them names the current user.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then
                loadCommand.CommandText &= " AND (tblCustomers.strCustCategory IN " & _
                                           "(SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE " & _
                                            "ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR " & _
                                            "(ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                loadCommand.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            ' ORDER BY is appended after the optional category filter and must remain the last
            ' clause of the text.
            loadCommand.CommandText &= " ORDER BY tblInvoiceDoc.strInvDocID, MASTERTABLE.intLineNo"
            loadCommand.CommandTimeout = PL_ReportTimeout
            ' The date parameters serve both branches; SqlClient binds them by name, so adding
            ' them after the others is fine.
            loadCommand.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            loadCommand.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

            Using tmpRdr As SqlDataReader = loadCommand.ExecuteReader
                Do While tmpRdr.Read = True
                    ' Column layout that OK_Button_Click and btnRemove_Click read back by index:
                    ' item text is the customer, then 1 invoice ID, 2 ship-to address, 3 line
                    ' number, 4 part number, 5 description, 6 invoiced quantity, 7 quantity
                    ' already shipped.
                    Dim iItem As ListViewItem = lvwInvLines.Items.Add(CStr(tmpRdr(0)))
                    iItem.SubItems.Add(CStr(tmpRdr(1)))
                    iItem.SubItems.Add(CStr(tmpRdr(2)))
                    ' Numbers are stored as formatted text, e.g. 1234 shows as "1,234", and
                    ' btnRemove_Click converts that text back with CInt and CDec.
                    iItem.SubItems.Add(Format(CInt(tmpRdr(3)), "#,##0"))
                    iItem.SubItems.Add(CStr(tmpRdr(4)))
                    iItem.SubItems.Add(CStr(tmpRdr(5)))
                    iItem.SubItems.Add(Format(CDec(tmpRdr(6)), "#,##0.00"))
                    iItem.SubItems.Add(Format(CDec(tmpRdr(7)), "#,##0.00"))
                Loop
                tmpRdr.Close()
            End Using

        Catch ex As Exception
            ' The next refresh makes OK visible again.
            OK_Button.Visible = False
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwInvLines.EndUpdate()
            Try
                ' cn is closed after each load and reopened by the next call; an error while
                ' closing is ignored so it cannot replace the real outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Nothing
            End Try
            ' Runs even after a failure, so OK's enabled state matches the list as it now stands.
            Call GoodToGo()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the checked lines permanently by recording them as fully shipped in history
    ''' shipments, without creating a real delivery.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' With nothing checked the user is not asked and nothing is written.
        If lvwInvLines.CheckedItems.Count = 0 Then Exit Sub

        Dim yourAns As DialogResult = MessageBox.Show("You are about to mark all checked invoice lines as having been shipped. Once this process has been completed, you will be unable to ship these lines again. This process cannot be reversed." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If yourAns <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim tmpTrans As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' All checked lines share one transaction, so a failure on any line rolls back every
            ' shipment row and ID update made so far.
            tmpTrans = cn.BeginTransaction
            For Each ItmL As ListViewItem In lvwInvLines.CheckedItems
                'Find New Shipment ID
                Dim lngShipNum As Long = 0

                ' The next number is the stored maximum plus one, or 1 when tblLastIDs holds
                ' nothing; because it is read inside the transaction, it sees the UPDATE from the
                ' previous iteration, so each checked line gets its own number.
                Dim insCMD As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngSHNumber), 0) + 1 FROM tblLastIDs", cn, tmpTrans)
                Using tmpRDR As SqlClient.SqlDataReader = insCMD.ExecuteReader
                    tmpRDR.Read()
                    lngShipNum = tmpRDR.Item(0)
                    tmpRDR.Close()
                End Using

                Dim nID As String = ""
                Dim cID As String = ""

                ' Pads with zeros to nine digits: number 57 gets seven zeros and becomes
                ' "SH-000000057"; a number of nine or more digits gets no padding.
                For tmpZ As Integer = 1 To 9 - Len(CStr(lngShipNum))
                    cID &= "0"
                Next

                ' A user with a SHNumber prefix has it placed before the zeros, e.g. prefix X and
                ' number 57 give "SH-X-000000057".
                If Len(PL_oCurrentUser.SHNumber) > 0 Then cID = PL_oCurrentUser.SHNumber & "-" & cID

                nID = "SH-" & cID & lngShipNum

                ' Each checked line gets its own header row flagged as history, with placeholder
                ' text, zero values and no route, vehicle or driver. The INSERT names no columns,
                ' so the values, including the three trailing literals, must follow the column
                ' order of tblShipments exactly.
                Dim insCount As New SqlClient.SqlCommand( _
                      "INSERT INTO tblShipments VALUES (" & _
                         "@SQstrShpDocID" & _
                        ",@SQdteSystemDate" & _
                        ",@SQdteJournalDate" & _
                        ",@SQdteRequired" & _
                        ",@SQstrUserName" & _
                        ",@SQstrCustName" & _
                        ",@SQstrSoldTo" & _
                        ",@SQstrShipTo" & _
                        ",@SQstrReference" & _
                        ",@SQbitHistoryTrans" & _
                        ",@SQstrNotes" & _
                        ",@SQstrTrackingNo" & _
                        ",@SQstrWayBillNo" & _
                        ",@SQbitPrinted" & _
                        ",@SQbitEmailed" & _
                        ",@SQdecTotalValue" & _
                        ",@SQdecVolW" & _
                        ",@SQdecVolH" & _
                        ",@SQdecVolD" & _
                        ",@SQdecCuVol" & _
                        ",@SQdecWeight" & _
                        ",@SQstrType" & _
                        ",@SQbitCustMultiple" & _
                        ",@SQstrDelRouteCode" & _
                        ",@SQstrDelVehicleCode" & _
                        ",@SQstrDelDriverCode" & _
                        ",0" & _
                        ",0" & _
                        ",N'')", cn, tmpTrans)

                insCount.Parameters.Clear()
                insCount.Parameters.AddWithValue("@SQstrShpDocID", nID)
                insCount.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                insCount.Parameters.AddWithValue("@SQdteJournalDate", mSysVariables.dteSessionDate)
                insCount.Parameters.AddWithValue("@SQdteRequired", mSysVariables.dteSessionDate)
                insCount.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                insCount.Parameters.AddWithValue("@SQstrCustName", ItmL.Text)
                insCount.Parameters.AddWithValue("@SQstrSoldTo", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQstrShipTo", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQstrReference", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                insCount.Parameters.AddWithValue("@SQstrNotes", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQstrTrackingNo", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQstrWayBillNo", "History / Cleared Trans")
                insCount.Parameters.AddWithValue("@SQbitPrinted", True)
                insCount.Parameters.AddWithValue("@SQbitEmailed", True)
                insCount.Parameters.AddWithValue("@SQdecTotalValue", 0D)
                insCount.Parameters.AddWithValue("@SQdecVolW", 0D)
                insCount.Parameters.AddWithValue("@SQdecVolH", 0D)
                insCount.Parameters.AddWithValue("@SQdecVolD", 0D)
                insCount.Parameters.AddWithValue("@SQdecCuVol", 0D)
                insCount.Parameters.AddWithValue("@SQdecWeight", 0D)
                insCount.Parameters.AddWithValue("@SQstrType", "")
                insCount.Parameters.AddWithValue("@SQbitCustMultiple", 0)
                insCount.Parameters.AddWithValue("@SQstrDelRouteCode", DBNull.Value)
                insCount.Parameters.AddWithValue("@SQstrDelVehicleCode", DBNull.Value)
                insCount.Parameters.AddWithValue("@SQstrDelDriverCode", DBNull.Value)
                insCount.ExecuteNonQuery()

                ' The same positional rule holds here: the value list must match the column order
                ' of tblShipmentsDT.
                Dim upcCmd As New SqlClient.SqlCommand( _
                      "INSERT INTO tblShipmentsDT VALUES (" & _
                         "@SQstrShpDocID" & _
                        ",@SQstrInvDocID" & _
                        ",@SQintLineNo" & _
                        ",@SQstrPartNumber" & _
                        ",@SQstrPartDesc" & _
                        ",@SQdecInvQty" & _
                        ",@SQdecInvRemQty" & _
                        ",@SQstrUnit" & _
                        ",@SQdecShpQty" & _
                        ",@SQdecPriceEaExc" & _
                        ",@SQdecPriceEaInc" & _
                        ",@SQdecTotalValueExc" & _
                        ",@SQdecTotalValueInc" & _
                        ",@SQstrReference" & _
                        ",@SQstrField1" & _
                        ",@SQstrField2" & _
                        ",@SQstrField3" & _
                        ",@SQstrField4" & _
                        ",@SQstrField5" & _
                        ",@SQstrField6" & _
                        ",@SQstrField7" & _
                        ",@SQstrField8" & _
                        ",@SQstrField9" & _
                        ",@SQstrField10" & _
                        ",@SQstrField11" & _
                        ",@SQstrField12" & _
                        ",@SQdteField13" & _
                        ",@SQdteField14" & _
                        ",@SQstrInvField1" & _
                        ",@SQstrInvField2" & _
                        ",@SQstrInvField3" & _
                        ",@SQstrInvField4" & _
                        ",@SQstrInvField5" & _
                        ",@SQstrInvField6" & _
                        ",@SQstrLineField1" & _
                        ",@SQstrLineField2" & _
                        ",@SQstrLineField3" & _
                        ",@SQstrLineField4" & _
                        ",@SQstrLineField5" & _
                        ",@SQstrLineField6" & _
                        ",@SQstrLineField7" & _
                        ",@SQstrLineField8" & _
                        ",@SQstrLineField9" & _
                        ",@SQstrLineField10" & _
                        ",@SQstrLineField11" & _
                        ",@SQstrLineField12" & _
                        ",@SQstrCustName" & _
                        ",@SQstrSoldTo" & _
                        ",@SQstrShipTo" & _
                        ",@SQstrNotes" & _
                        ",@SQintSeqNo" & _
                         ")", cn, tmpTrans)

                upcCmd.Parameters.Clear()

                upcCmd.Parameters.AddWithValue("@SQstrShpDocID", nID)
                upcCmd.Parameters.AddWithValue("@SQstrInvDocID", ItmL.SubItems(1).Text)
                ' The line number is parsed back from its displayed text, so it must keep the
                ' format RefreshForm gave it.
                upcCmd.Parameters.AddWithValue("@SQintLineNo", CInt(ItmL.SubItems(3).Text))
                upcCmd.Parameters.AddWithValue("@SQstrPartNumber", ItmL.SubItems(4).Text)
                upcCmd.Parameters.AddWithValue("@SQstrPartDesc", ItmL.SubItems(5).Text)
                upcCmd.Parameters.AddWithValue("@SQdecInvQty", CDec(ItmL.SubItems(6).Text))
                ' Both the remaining and the shipped quantity are invoiced minus already shipped,
                ' e.g. 10.00 and 4.00 give 6. That brings the line's shipped total up to 10, so
                ' RefreshForm's filter no longer returns it.
                upcCmd.Parameters.AddWithValue("@SQdecInvRemQty", CDec(ItmL.SubItems(6).Text) - CDec(ItmL.SubItems(7).Text))
                upcCmd.Parameters.AddWithValue("@SQstrUnit", "Each")
                upcCmd.Parameters.AddWithValue("@SQdecShpQty", CDec(ItmL.SubItems(6).Text) - CDec(ItmL.SubItems(7).Text))
                upcCmd.Parameters.AddWithValue("@SQdecPriceEaExc", 0D)
                upcCmd.Parameters.AddWithValue("@SQdecPriceEaInc", 0D)
                upcCmd.Parameters.AddWithValue("@SQdecTotalValueExc", 0D)
                upcCmd.Parameters.AddWithValue("@SQdecTotalValueInc", 0D)
                upcCmd.Parameters.AddWithValue("@SQstrReference", "")
                upcCmd.Parameters.AddWithValue("@SQstrField1", "")
                upcCmd.Parameters.AddWithValue("@SQstrField2", "")
                upcCmd.Parameters.AddWithValue("@SQstrField3", "")
                upcCmd.Parameters.AddWithValue("@SQstrField4", "")
                upcCmd.Parameters.AddWithValue("@SQstrField5", "")
                upcCmd.Parameters.AddWithValue("@SQstrField6", "")
                upcCmd.Parameters.AddWithValue("@SQstrField7", "")
                upcCmd.Parameters.AddWithValue("@SQstrField8", "")
                upcCmd.Parameters.AddWithValue("@SQstrField9", "")
                upcCmd.Parameters.AddWithValue("@SQstrField10", "")
                upcCmd.Parameters.AddWithValue("@SQstrField11", "")
                upcCmd.Parameters.AddWithValue("@SQstrField12", "")
                upcCmd.Parameters.AddWithValue("@SQdteField13", Date.Today)
                upcCmd.Parameters.AddWithValue("@SQdteField14", Date.Today)
                upcCmd.Parameters.AddWithValue("@SQstrInvField1", "")
                upcCmd.Parameters.AddWithValue("@SQstrInvField2", "")
                upcCmd.Parameters.AddWithValue("@SQstrInvField3", "")
                upcCmd.Parameters.AddWithValue("@SQstrInvField4", "")
                upcCmd.Parameters.AddWithValue("@SQstrInvField5", "")
                upcCmd.Parameters.AddWithValue("@SQstrInvField6", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField1", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField2", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField3", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField4", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField5", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField6", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField7", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField8", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField9", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField10", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField11", "")
                upcCmd.Parameters.AddWithValue("@SQstrLineField12", "")
                upcCmd.Parameters.AddWithValue("@SQstrCustName", "")
                upcCmd.Parameters.AddWithValue("@SQstrSoldTo", "")
                upcCmd.Parameters.AddWithValue("@SQstrShipTo", "")
                upcCmd.Parameters.AddWithValue("@SQstrNotes", "")
                upcCmd.Parameters.AddWithValue("@SQintSeqNo", 1D)
                upcCmd.ExecuteNonQuery()


                ' Stores the number just used so the next MAX plus one read, in this loop or
                ' later, moves past it; with no WHERE clause every row of tblLastIDs gets the
                ' value.
                Dim insCMD2 As New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngSHNumber = @SQNum", cn, tmpTrans)
                insCMD2.Parameters.AddWithValue("@SQNum", lngShipNum)
                insCMD2.ExecuteNonQuery()
            Next

            tmpTrans.Commit()

        Catch ex As Exception
            ' Errors from Rollback are ignored so the original exception is the one shown.
            Try : If Not tmpTrans Is Nothing Then tmpTrans.Rollback()
            Catch : End Try

            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips the reload after a failure, but Finally still closes cn.
            Exit Sub
        Finally
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        ' Reloading after the commit drops the cleared lines from the list; RefreshForm reopens
        ' cn, which the Finally block has just closed.
        Call Me.RefreshForm()
    End Sub
End Class
End Namespace
