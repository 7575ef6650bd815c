Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Entities.Common
Imports NorreLio.Palladium.Enterprise.BusinessObjects
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Forms.LinkedDocumentsViewModel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user enter dimensions for one grid row and turns the result into that row's
    ''' quantity. It needs a dimension profile code on the row and the item's bitDimProSales flag in
    ''' tblInv; without the flag it returns without changing anything. After an OK dialog, the row's
    ''' stored dimensions in DimensionsList are replaced as a whole and the new total is passed
    ''' through FlxAfterEdit. Every Exit Sub inside the Try still runs the Finally, so cn is closed
    ''' on each path out.
    ''' </summary>
    Private Sub LoadDimensions(Row As Integer)
        Try

            If cn.State <> Data.ConnectionState.Open Then cn.Open()

            ' The exception thrown here is caught below and shown through ErrorDialog, so a row
            ' without a profile code only reports the message.
            If flxSales(Row, SalOrderDACols.strDimProCode) = "" Then
                Throw New Palladium.Common.Settings.InvalidUserOperationException("Dimension Profile Not Set Up For This Item.")
            End If

            Dim cmd As New SqlCommand("SELECT bitDimProSales FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(Row, SalOrderDACols.strPartNumber)))

            ' A false flag means the item takes no dimensions on sales, so the row is left as it
            ' is.
            If Not CBool(cmd.ExecuteScalar) Then Exit Sub

            Dim frmDimensions As New frmSalesDimensions(False, False)
            frmDimensions.strDimProCode = flxSales(Row, SalOrderDACols.strDimProCode)

            ' A row gets a GUID on its first dimension entry. That GUID is the key tying the row
            ' to its LineDimensionProfile, so it must exist before the lookup and before the later
            ' removal and insert.
            If flxSales(Row, SalOrderDACols.uidTransactionFieldID) Is Nothing Then
                flxSales(Row, SalOrderDACols.uidTransactionFieldID) = Guid.NewGuid
            End If

            frmDimensions.oDimensions = DimensionsList.FirstOrDefault(Function(ByVal div As LineDimensionProfile) div.DocGUID = flxSales(Row, SalOrderDACols.uidTransactionFieldID))

            If Not IsNothing(frmDimensions.oDimensions) Then
                If cn.State <> Data.ConnectionState.Open Then cn.Open()

                ' Detects a changed profile by comparing the number of visible lines now defined
                ' for the profile with the number of visible stored cells on dimension row 1,
                ' which equals the visible columns saved for that line. For example, 3 visible
                ' profile lines against 2 visible stored columns is a mismatch and triggers the
                ' prompt.
                Dim cmd1 As New SqlCommand("SELECT COUNT(intLineNo) FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)
                cmd1.Parameters.AddWithValue("@SQstrDimProCode", flxSales(Row, SalOrderDACols.strDimProCode))

                Dim cmdResult = CInt(cmd1.ExecuteScalar)

                Dim cmdResult1 = frmDimensions.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible = True).Count
                If cmdResult <> cmdResult1 Then
                    ' Declining leaves the stored dimensions and the row untouched. Accepting
                    ' clears oDimensions, so the dialog opens without the old entries.
                    If MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                    frmDimensions.oDimensions = Nothing
                End If

            End If

            ' Cancelling exits before anything is removed, so existing dimensions survive a
            ' cancel.
            If frmDimensions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim oDimensions = frmDimensions

            ' FindAll returns a separate list, so removing from DimensionsList while looping over
            ' it is allowed. This clears every profile stored for the row, not only the first
            ' match.
            For Each PP In DimensionsList.FindAll(Function(ByVal x As LineDimensionProfile) x.DocGUID = flxSales(Row, SalOrderDACols.uidTransactionFieldID))
                DimensionsList.Remove(PP)
            Next

            ' The dialog's nudTotal becomes the row's sales order quantity.
            flxSales(Row, SalOrderDACols.decSOQty) = oDimensions.nudTotal.Value
            Application.DoEvents()

            Dim oItem As New LineDimensionProfile
            oItem.DocGUID = flxSales(Row, SalOrderDACols.uidTransactionFieldID)
            ' Row 0, column 0 and the last column of the dimensions grid are not stored, because
            ' Cols.Count - 2 is the last index read. With 5 rows and 6 columns, rows 1 to 4 and
            ' columns 1 to 4 are kept: 16 items, each with its row, column, caption, visibility
            ' and editability.
            For mRow As Integer = 1 To oDimensions.flxSalesDimensions.Rows.Count - 1
                For mCol As Integer = 1 To oDimensions.flxSalesDimensions.Cols.Count - 2
                    Dim LineDimensions As New Dimensions
                    LineDimensions.LineNo = mRow
                    LineDimensions.ColNo = mCol
                    LineDimensions.Value = CDec(oDimensions.flxSalesDimensions(mRow, mCol))
                    LineDimensions.ColHeading = oDimensions.flxSalesDimensions.Cols(mCol).Caption
                    LineDimensions.Visible = oDimensions.flxSalesDimensions.Cols(mCol).Visible
                    LineDimensions.AllowEditing = oDimensions.flxSalesDimensions.Cols(mCol).AllowEditing

                    oItem.ProfileItems.Add(LineDimensions)
                Next
            Next

            DimensionsList.Add(oItem)

            ' Passes the quantity column and this row to FlxAfterEdit so the line's follow-on
            ' handling runs for the new quantity.
            FlxAfterEdit(SalOrderDACols.decSOQty, Row, False, False)


            Exit Sub
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Closing is wrapped in its own Try so a failure to close cannot replace the error
            ' already shown or escape the method.
            Try
                If cn.State <> Data.ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Loads the decimal places for quantity from tblInv into intDecPlaces, for the part on the
    ''' given row. With no matching part, intDecPlaces keeps its previous value, and any error is
    ''' discarded with the same result. It uses its own connection, disposed by Using, rather than
    ''' cn.
    ''' </summary>
    Private Sub SetDecimal(ByVal Row As Integer)
        Try
            Dim dtmResults As New Data.DataTable
            Using objConnection As New SqlConnection(PL_CurrentConnectionString)
                Dim myDataAdapter As New SqlDataAdapter("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQPartNumber", objConnection)
                myDataAdapter.SelectCommand.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(Row, SalOrderDACols.strPartNumber)))
                myDataAdapter.Fill(dtmResults)
            End Using

            If dtmResults.Rows.Count > 0 Then intDecPlaces = dtmResults.Rows(0).Item("intDecimalQuantity")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs caller-supplied SQL text on the current connection string and returns the rows as a
    ''' DataTable, or Nothing on any error. Closing the connection before Fill still works, because
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As System.Data.DataTable

        Try
            Dim myTable As New Data.DataTable
            Dim objConnection As SqlConnection
            Dim myDataAdapter As SqlDataAdapter
            Dim strConn As String

            strConn = PL_CurrentConnectionString

            objConnection = New SqlConnection(strConn)
            objConnection.Open()
            myDataAdapter = New SqlDataAdapter(sqlString, objConnection)

            objConnection.Close()
            myDataAdapter.Fill(myTable)

            Return myTable
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Re-bolds the delivery days for the month now shown when the requested date changes. Errors
    ''' are ignored so the date picker keeps working.
    ''' </summary>
    Private Sub dtpReqDate_ValueChanged(sender As Object, e As EventArgs)
        Try
            HighlightDays(dtpRequested.Value)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Acts only in delivery advice mode. It bolds each date in dtCurrent's month whose weekday
    ''' name appears in listAllowDeliveryDays. That list is refreshed from the customer's enabled
    ''' delivery days, with names lowered on both sides so case does not matter. If the lookup
    ''' returns Nothing, the previously loaded list is reused.
    ''' </summary>
    Public Sub HighlightDays(ByVal dtCurrent As DateTime)
        If blnDeliveryAdvice Then
            Dim oCustomerTradingTimes As List(Of clCustomerTradingTimes) = clCustomerTradingTimes.GetCustomerEnabledDaysByEnquiryType(txtCustNumber.Text, EnquiryType.DELIVERY.ToString)

            If Not IsNothing(oCustomerTradingTimes) Then
                listAllowDeliveryDays = (From x In oCustomerTradingTimes Select x.strDay.ToLower).ToList
            End If

            Dim dayOne As DateTime = New DateTime(dtCurrent.Year, dtCurrent.Month, 1)
            Dim numberOfDays As Integer = DateTime.DaysInMonth(dtCurrent.Year, dtCurrent.Month)

            Dim listBoldDates As New List(Of DateTime)
            ' DayOfWeek names such as "monday" are compared with the lowered stored names. A
            ' customer allowed only on Mondays therefore gets four or five bolded dates, depending
            ' on the month.
            For dayIndex As Integer = 1 To numberOfDays
                Dim xDt As New DateTime(dtCurrent.Year, dtCurrent.Month, dayIndex)
                Dim strDayOfWeek = xDt.DayOfWeek.ToString.ToLower

                If listAllowDeliveryDays.Contains(strDayOfWeek) Then
                    listBoldDates.Add(xDt)
                End If
            Next

            ' The new bold dates are assigned first, then existing highlights are cleared and
            ' applied again, so the picker shows only this month's set.
            dtpRequested.BoldedDates = listBoldDates.ToArray
            dtpRequested.RemoveAllHighlightDates()
            dtpRequested.HighlightDates()
        End If

    End Sub

    ''' <summary>
    ''' Opens the attached-files browser modally for this document, keyed by strTempGuid, the same
    ''' key used when files are dropped on the panels.
    ''' </summary>
    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click
        Dim oFileBrowser As New frmFileBrowser
        oFileBrowser.TransactionType = frmFileBrowser.eTransactionTypes.ARDeliveryAdvice
        oFileBrowser.CustName = txtCustNumber.Text
        oFileBrowser.TransactionID = strTempGuid
        oFileBrowser.Type = ""
        oFileBrowser.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Files dropped on either panel are attached under strTempGuid; btnFiles is passed along with
    ''' the drop data.
    ''' </summary>
    Private Sub Panel_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' The proof of delivery browser is keyed by strPODGuid and shown modeless, so the form stays
    ''' usable while it is open.
    ''' </summary>
    Private Sub btnPOD_Click(sender As Object, e As EventArgs) Handles btnPOD.Click
        Dim oFileBrowser As New frmFileBrowser
        oFileBrowser.TransactionType = frmFileBrowser.eTransactionTypes.POD
        oFileBrowser.TransactionID = strPODGuid
        oFileBrowser.Type = "POD"
        oFileBrowser.Show(Me)

    End Sub

    ''' <summary>
    ''' Returns the revision numbers to offer for a document, as strings. Existing module 10
    ''' snapshot revisions are returned as found. When blnRevAdjust is set, the next number (highest
    ''' plus one) is appended and the flag is cleared, so the extra number is offered once. With no
    ''' snapshots yet, a saved document returns its header row count from tblOrderDocDA, and an
    ''' unsaved one returns highest plus one.
    ''' </summary>
    Private Function GetRevisionNumber(Optional ByVal DocNumber As String = "") As List(Of String)
        Dim lngReturnID As Integer
        Dim list As New List(Of String)
        ' intModule is a form-level field, so after any call other code sees it set to 10.
        intModule = 10

        ' Only an explicit Nothing falls back to txtDocNumber.Text; the default empty string is
        ' used as given.
        If DocNumber Is Nothing Then DocNumber = txtDocNumber.Text
        'get the highest revision no 
        If cn.State <> Data.ConnectionState.Open Then cn.Open()

        Dim cmdGetHighestRev As New SqlClient.SqlCommand("SELECT intRevisionNumber FROM tblInvoiceDocREV (NOLOCK) WHERE strInvDocID = @SQDocID AND intModule = @intModule", cn)
        cmdGetHighestRev.Parameters.AddWithValue("SQDocID", DocNumber)
        cmdGetHighestRev.Parameters.AddWithValue("@intModule", intModule)
        Using drp As SqlDataReader = cmdGetHighestRev.ExecuteReader
            While drp.Read
                list.Add(CInt(drp(0)))
            End While
            drp.Close()
        End Using

        'if no records exists in INVREVDOC then generate new rev no
        If list.Count = 0 Then
            Dim cmdGetNewRev As New SqlClient.SqlCommand
            cmdGetNewRev.CommandText = "SELECT count(strOrdDADocID) FROM tblOrderDocDA (NOLOCK) where strOrdDADocID = @SQDocID"
            cmdGetNewRev.Connection = cn
            cmdGetNewRev.Parameters.AddWithValue("SQDocID", DocNumber)
            Using dr As SqlDataReader = cmdGetNewRev.ExecuteReader
                While dr.Read
                    lngReturnID = dr.Item(0)
                End While
                dr.Close()

                ' For example, a saved document with one header row and no snapshots gets the
                ' single revision "1".
                If lngReturnID > 0 Then
                    list.Add(lngReturnID)
                    Return list
                ElseIf lngReturnID = 0 Then
                    ' ISNULL turns the missing maximum into 0, so a document with no revision rows
                    ' gets 1.
                    Dim cmdGetNewRev2 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV (NOLOCK) WHERE strInvDocID = @SQDocID AND intModule = @intModule", cn)
                    cmdGetNewRev2.Parameters.AddWithValue("@SQDocID", DocNumber)
                    cmdGetNewRev2.Parameters.AddWithValue("@intModule", intModule)
                    Using drp1 As SqlDataReader = cmdGetNewRev2.ExecuteReader
                        While drp1.Read
                            list.Add(CInt(drp1(0)))
                        End While
                        drp1.Close()
                    End Using
                    Return list
                Else
                    Return list
                End If
            End Using
        ElseIf blnRevAdjust Then
            'this code is for generating new revision after saving the first revision
            Dim cmdGetNewRev5 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV (NOLOCK) WHERE strInvDocID = @SQDocID AND intModule = @intModule", cn)
            cmdGetNewRev5.Parameters.AddWithValue("@SQDocID", DocNumber)
            cmdGetNewRev5.Parameters.AddWithValue("@intModule", intModule)
            Using drp3 As SqlDataReader = cmdGetNewRev5.ExecuteReader
                While drp3.Read
                    list.Add(CInt(drp3(0)))
                End While
                drp3.Close()
            End Using
            ' Clearing the flag stops the next refresh from adding yet another number. For
            ' example, stored revisions 1 and 2 give 1, 2, 3 once, then 1, 2 again.
            blnRevAdjust = False
            Return list
        End If
        Return list

    End Function

    ''' <summary>
    ''' Snapshots the delivery advice header and lines into tblInvoiceDocREV and tblInvoiceDocREVDT
    ''' under the revision chosen in cboRevisionNumbers. This happens only when that document and
    ''' revision number are not already stored; an existing revision is left unchanged. Both inserts
    ''' share one transaction, committed after the second one.
    ''' </summary>
    Private Sub ValidateRevisionDataEntry()
        Try
            If cn.State <> Data.ConnectionState.Open Then cn.Open()

            Dim objTrans As SqlTransaction = Nothing

            ' This existence check does not filter on intModule, so any stored row with the same
            ' document ID and revision number counts.
            Dim cmdValidateRevision As New SqlClient.SqlCommand("select COUNT(*) from tblInvoiceDocREV (NOLOCK) where strInvDocID = @SQDocNumber and intRevisionNumber = @SQRevNumber", cn)
            cmdValidateRevision.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdValidateRevision.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

            'First time revision exists

            If CInt(cmdValidateRevision.ExecuteScalar) <= 0 Then
                Try
                    objTrans = cn.BeginTransaction

                    ' The snapshot is written as the picked revision with intModule 10. lngEntID continues
                    ' from the table maximum, e.g. a maximum of 41 gives 42 for the single header
                    ' row.
                    Dim InsertInvoiceDocREV As New SqlClient.SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREV] ([lngEntID], [strInvDocID], [lngInvTrackID], [lngJourID], [dteSystemDate], [dteJournalDate], [dteRequired], [strUsername], [strCustName], [strSoldTo], [strShipTo], [strReference], [decSubTotal], [decVAT], [decTotal], [bitFromSO], [strOrdDocID], [bitHistoryTrans], [strNotes], [bitPrinted], [bitEmailed], [intPaidBy], [intAccount], [strSalesName], [strAddInfo], [bitReserved], [strCurrency], [bitIsForeign], [decSubTotalF], [decVATF], [decTotalF], [decExchange], [strTerm], [intDept], [strField1], [strField2], [strField3], [strField4], [strField5], [strField6], [strField7], [strField8], [strField9], [strField10], [strField11], [strField12], [strSubFormated], [strVATFormatted], [strTotFormatted], [dteField13], [dteField14], [decDiscPerc], [decDiscAmt], [decDiscAmtF], [strDiscFormatted], [strOrdFQDocID], [strStatusTypeCode], [strCNReasonCode], [bitBookmark], [dteSystemDateTime], [strPaidBy], [intSentDoc], [strVAT], [strDelMethodCode], [decTotalWeight], [decTotalVolWeight], [decDeliveryCost], [decDeliveryCostF], [strDeliveryCostFormatted], [intRevisionNumber], [dteRevisionDate], [strUserCreated], [bitIsRepair], [strVendName], [strBoughtFrom], [bitFQConvert], [bitSOCopy], [bitSOCopyMulti], [strVendInvNo], [bitFromPO], [decNetItemWeight], [decNetVolumetricWeight], [strSourceMOP], [bitCleared], [strOrdRFQDocID], [bitRFQConvert], [strOrdPDocID], [intModule], [strSOReasonCode], [strDelNoteNo]) SELECT	(SELECT ISNULL(MAX([lngEntID]),0) FROM [dbo].[tblInvoiceDocREV]) + (row_number() OVER (ORDER BY (SELECT NULL))),[strOrdDADocID],[lngInvTrackID],[lngJourID],[dteSystemDate],[dteJournalDate],[dteRequired],[strUserName],[strCustName],[strSoldTo],[strShipTo],[strReference],[decSubTotal],[decVAT],[decTotal],NULL,[strOrdDocID],NULL,[strNotes],[bitPrinted],[bitEmailed],NULL,NULL,[strSalesName],[strAddInfo],NULL,[strCurrency],[bitIsForeign],[decSubTotalF],[decVATF],[decTotalF],[decExchange],[strTerm],[intDept],[strField1],[strField2],[strField3],[strField4],[strField5],[strField6],[strField7],[strField8],[strField9],[strField10],[strField11],[strField12],[strSubFormated],[strVATFormatted],[strTotFormatted],[dteField13],[dteField14],[decDiscPerc],[decDiscAmt],[decDiscAmtF],[strDiscFormatted],[strOrdFQDocID],[strStatusTypeCode],NULL,[bitBookmark],NULL,NULL,NULL,NULL,[strDelMethodCode],[decTotalWeight],[decTotalVolWeight],[decDeliveryCost],[decDeliveryCostF],[strDeliveryCostFormatted ],@SQRevNumber,[dteSystemDate],[strUserName],NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,[bitCleared],NULL,NULL,NULL,10,[strSOReasonCode],NULL FROM [dbo].[tblOrderDocDA] WHERE [strOrdDADocID] = @SQstrDocNumber ", cn, objTrans)

                    ' Lines take lngEntID from the header row by joining on the document ID and revision, so
                    ' this must run after the header insert in the same transaction. With no
                    ' header row, no lines are copied.
                    Dim InsertInvoiceDocRevDT As New SqlClient.SqlCommand("INSERT INTO [dbo].[tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS],[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID]) SELECT  rev.[lngEntID],dt.[strOrdDADocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],dt.[strCurrency],dt.[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],NULL,NULL,dt.[strSalesName],NULL,NULL,NULL,NULL,[decItemWeight],[decVolumetricWeight],[bitContainerItem],NULL,NULL,NULL,NULL,NULL,NULL,[decStockQtyRemain],[decBuyoutCost],NULL,1,dt.[uidTransactionFieldID] FROM [dbo].[tblOrderDocDADT] dt INNER JOIN [dbo].[tblInvoiceDocREV] rev ON dt.[strOrdDADocID] = rev.[strInvDocID] AND rev.[intRevisionNumber] = @SQRevNumber WHERE dt.[strOrdDADocID] = @SQstrDocNumber ", cn, objTrans)

                    InsertInvoiceDocREV.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                    InsertInvoiceDocRevDT.Parameters.AddWithValue("@SQstrDocNumber", txtDocNumber.Text)
                    ' The revision is sent as the combo text. The same value is written on the
                    ' header and used in the join that links the lines to it.
                    InsertInvoiceDocREV.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))
                    InsertInvoiceDocRevDT.Parameters.AddWithValue("@SQRevNumber", CStr(cboRevisionNumbers.SelectedItem))

                    InsertInvoiceDocREV.ExecuteNonQuery()
                    InsertInvoiceDocRevDT.ExecuteNonQuery()

                    ' Commit is reached only after both inserts succeed; on an exception the error
                    ' is shown and the commit is skipped.
                    objTrans.Commit()
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        ' The inner Finally closes cn, and the outer Finally checks the state
                        ' again, so the second close is skipped.
                        If cn.State <> Data.ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                End Try
            End If

        Catch ex As Exception
            ' Any failure outside the insert block is reported through the error dialog with its
            ' real cause.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> Data.ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the revision combo from GetRevisionNumber for the current document and selects the
    ''' last entry; with an empty list nothing is selected. Because GetRevisionNumber may clear
    ''' blnRevAdjust, calling this twice in a row can give a shorter list the second time.
    ''' </summary>
    Private Sub GetRevisionDetails()
        Dim myItems As New List(Of String)
        Dim intcontr As Integer
        myItems = GetRevisionNumber(txtDocNumber.Text)

        cboRevisionNumbers.Items.Clear()

        For intcontr = 0 To myItems.Count - 1
            cboRevisionNumbers.Items.Add(myItems.Item(intcontr))
        Next

        If cboRevisionNumbers.Items.Count > 0 Then
            cboRevisionNumbers.SelectedIndex = cboRevisionNumbers.Items.Count - 1
        End If

    End Sub

    ''' <summary>
    ''' Loads bin locations for one part, location and grid row into listInvBinExt. The row's
    ''' previous bin entries are removed first. The search results are then stamped with the row and
    ''' document IDs and appended. Non-default users search only bins tied to their user name.
    ''' </summary>
    Private Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try

            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            End If
            Dim listInvBinExtTempA As New List(Of Global.Palladium.DAL.InvBinExt)
            Dim blnUserName As Boolean = False
            Dim InvBinExtSrc As New Global.Palladium.DAL.InvBinExt
            InvBinExtSrc.bitAllowed = True

            InvBinExtSrc.strPartNumber = strPartNumber
            InvBinExtSrc.strLocName = strLocName
            InvBinExtSrc.intRowId = intRowId
            InvBinExtSrc.strDocId = strDocId
            If mSystemVariables.PL_oCurrentUser.IsDefaultUser = False Then
                blnUserName = True
                InvBinExtSrc.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If

            ' Results go into the form-level listInvBinExtTemp rather than a local, so they stay
            ' visible to other code after the call.
            listInvBinExtTemp = dal.BinExt_Search(InvBinExtSrc, String.Empty)
            ' Removal happens before the empty-result check, so when an exception is thrown below,
            ' the row is left with no bin entries.
            If listInvBinExt IsNot Nothing Then listInvBinExt.RemoveAll(Function(ByVal x As Global.Palladium.DAL.InvBinExt) x.intRowId = intRowId)

            ' When bins are required and none matched, a non-default user's search is repeated
            ' without the user name. Bins found then mean the user may not use them, giving a
            ' privilege exception that names the first bin; none found means no bins are set up.
            ' Default users get the setup message directly. When PL_BinAllow is off, an empty
            ' result just adds nothing.
            If PL_BinAllow And listInvBinExtTemp.Count = 0 Then
                If blnUserName Then
                    InvBinExtSrc.strUserName = Nothing
                    listInvBinExtTempA = dal.BinExt_Search(InvBinExtSrc, String.Empty)
                    If listInvBinExtTempA.Count > 0 Then
                        Throw New Palladium.Common.Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listInvBinExtTempA(0).strBinCode)
                    Else
                        Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                Else
                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
            End If

            ' Each result is stamped with this row and document, so a later call for the same row
            ' finds and removes it by intRowId.
            For Each oData In listInvBinExtTemp
                oData.intRowId = intRowId
                oData.strDocId = strDocId
                listInvBinExt.Add(oData)
            Next

        Catch ex As Exception
            ' The bin exceptions thrown above end here and are shown to the user, not passed to
            ' the caller.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

End Class
End Namespace
