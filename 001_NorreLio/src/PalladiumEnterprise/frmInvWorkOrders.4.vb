' Adds works-order rows to flxWO and their component rows to flxComponent, either from production
' jobs picked in a dialog or from sales-order lines copied from another dialog. Component rows are
' tied to their works order by the document number in column 0, and that same number is used to
' take a refused or failed order back out of both grids. For each new component the available
' stock is compared with the required quantity, and SOUnavailableOnHand decides whether a
' shortfall is allowed, asked about or refused. Both handlers keep the dialog's date range,
' suspend grid painting while loading, close cn after use, and finish by sorting flxWO by document
' number and selecting the last rows. LoadCellNotes runs only when the load does not leave early.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

#Region "Generate Order (by Jobs)"
    ''' <summary>
    ''' Loads the checked production jobs from the picker into the works-order grid, together with
    ''' their scheduled components. One connection stays open for the whole loop and is closed in
    ''' Finally.
    ''' </summary>
    Private Sub btnJobs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobs.Click
        Dim strWONumber As String

        Dim dlg As New frmInvWorkOrdersPicker(frmInvWorkOrdersPicker.TypeToFind.ProductionJob, dtePickerStartDate, dtePickerEndDate, False)
        ' This parses as (ShowDialog = OK) = False, so the branch runs when the dialog is not
        ' accepted. The date range is saved in both branches so the next picker opens with the
        ' range the user last chose.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK = False Then
            dtePickerStartDate = dlg.dtpStart.Value
            dtePickerEndDate = dlg.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = dlg.dtpStart.Value
            dtePickerEndDate = dlg.dtpEnd.Value
        End If

        Try
            blnBusyLoading = True
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxWO.Redraw = False
            flxComponent.Redraw = False
            ' Each checked job is handled in turn. An early Exit Sub or a Throw further down stops
            ' the loop, so any jobs still checked after that point are not loaded.
            For i As Integer = 0 To dlg.lvwDocs.Items.Count - 1
                If dlg.lvwDocs.Items(i).Checked = True Then
                    Dim found As Boolean = False
                    ' Row 0 is the header, so the scan starts at 1. The case-insensitive match on
                    ' column 0 skips a job that is already in the grid, so the same job is never
                    ' added twice.
                    For r As Integer = 1 To flxWO.Rows.Count - 1
                        If StrComp(dlg.lvwDocs.Items(i).Text, CType(flxWO(r, 0), String), CompareMethod.Text) = 0 Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        Dim cmdGetWO As New SqlCommand("SELECT strProdNumber, dteDueDate, tblProductionSchedule.strPartNumber, tblInv.strDesc, strLocName, decReqQty, tblInv.strBOMNotes, ISNULL(tblProductionSchedule.strInvWCCode,'') FROM tblProductionSchedule INNER JOIN tblInv ON tblProductionSchedule.strPartNumber = tblInv.strPartNumber WHERE strProdNumber = @SQDocNumber", cn)
                        ' decStockAvail falls back to 0 when tblInvExt has no row for the part and
                        ' location. A component with no stock record therefore counts as having
                        ' nothing available.
                        Dim cmdComponent As New SqlCommand("SELECT strProdNumber, tblProductionScheduleDT.strPartNumber, tblInv.strDesc, strLocName, decReqQty, ISNULL((SELECT decAvail FROM tblInvExt WHERE strPartNumber = tblProductionScheduleDT.strPartNumber AND strLocName = tblProductionScheduleDT.strLocName),0) AS decStockAvail, bitUseBOM, tblProductionScheduleDT.lngID FROM tblProductionScheduleDT INNER JOIN tblInv ON tblProductionScheduleDT.strPartNumber = tblInv.strPartNumber WHERE strProdNumber = @SQDocNumber ORDER BY tblProductionScheduleDT.strPartNumber", cn)
                        Dim rowWO As C1.Win.C1FlexGrid.Row
                        Dim strPartNumber As String
                        cmdGetWO.Parameters.AddWithValue("@SQDocNumber", dlg.lvwDocs.Items(i).Text)
                        cmdComponent.Parameters.AddWithValue("@SQDocNumber", dlg.lvwDocs.Items(i).Text)
                        Using readWO As SqlDataReader = cmdGetWO.ExecuteReader
                            While readWO.Read
                                ' Rows.Add appends at the bottom. The grid is only re-sorted in
                                ' Finally, so while loading, the newest row is always the last
                                ' one.
                                rowWO = flxWO.Rows.Add
                                rowWO(0) = CType(readWO(0), String)
                                rowWO(1) = ""
                                rowWO(2) = CType(readWO(1), Date)
                                rowWO(3) = ""
                                rowWO(4) = ""
                                rowWO(5) = CType(readWO(2), String)
                                rowWO(6) = CType(readWO(3), String)
                                rowWO(7) = CType(readWO(4), String)
                                ' Column 8 takes reader field 7, the ISNULL'd work-centre code,
                                ' not the next field in SELECT order. Field 6 (BOM notes) goes to
                                ' column 10.
                                rowWO(8) = CType(readWO(7), String)
                                rowWO(9) = CType(readWO(5), Decimal)
                                ' An item the card saved has no BOM notes (NULL).
                                rowWO(10) = If(IsDBNull(readWO(6)), "", CType(readWO(6), String))
                            End While
                            readWO.Close()
                        End Using
                        flxComponent.Redraw = False
                        Using readCOMPONENT As SqlDataReader = cmdComponent.ExecuteReader
                            While readCOMPONENT.Read
                                ' strWONumber keeps the job number of the current component so
                                ' that, on a stock refusal, every row for that job can be found
                                ' and removed.
                                strWONumber = CStr(readCOMPONENT(0))
                                strPartNumber = CStr(readCOMPONENT(1))
                                Dim rowComponent As C1.Win.C1FlexGrid.Row = flxComponent.Rows.Add
                                rowComponent(0) = strWONumber
                                rowComponent(1) = strPartNumber
                                rowComponent(2) = CStr(readCOMPONENT(2))
                                rowComponent(3) = CStr(readCOMPONENT(3))
                                rowComponent(4) = CType(readCOMPONENT(4), Decimal)
                                rowComponent(5) = CType(readCOMPONENT(6), Boolean)
                                ' Column 7 keeps the schedule detail lngID. Column 6 is left unset
                                ' here.
                                rowComponent(7) = CLng(readCOMPONENT(7))
                                If SOUnavailableOnHand <> Settings.mEntEnums.PL_SOUnavailable.AllowSelling_AndGeneration Then
                                    ' The check fails only when required quantity is greater than
                                    ' available. For example, available 3 and required 5 gives -2,
                                    ' which fails, while available 5 and required 5 gives 0, which
                                    ' passes.
                                    If CType(readCOMPONENT(5), Decimal) - CType(readCOMPONENT(4), Decimal) < 0 Then
                                        If SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.AllowSellingBut_NoGeneration Then
                                            ' Any answer other than No keeps the component and
                                            ' moves on to the next one. On No, the whole job is
                                            ' taken back out below.
                                            If MessageBox.Show("There is No Stock Available for Item (" & strPartNumber & ")." & vbCrLf & "Available Stock: " & (CType(readCOMPONENT(5), Decimal)).ToString & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
                                                Continue While
                                            End If
                                            ' Remove the Works Order and its components
                                            For index As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                If StrComp(CType(flxComponent(index, 0), String), strWONumber, CompareMethod.Text) = 0 Then
                                                    flxComponent.Rows.Remove(index)
                                                End If
                                            Next
                                            For index As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                If StrComp(CType(flxWO(index, 0), String), strWONumber, CompareMethod.Text) = 0 Then
                                                    flxWO.Rows.Remove(index)
                                                End If
                                            Next
                                            ' Leaving here still runs Finally, which closes cn and
                                            ' restores the grids, but it skips LoadCellNotes and
                                            ' any remaining checked jobs.
                                            Exit Sub
                                        ElseIf SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.AllowNeitherSaleNorGeneration Then
                                            For index As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                If StrComp(CType(flxComponent(index, 0), String), strWONumber, CompareMethod.Text) = 0 Then
                                                    flxComponent.Rows.Remove(index)
                                                End If
                                            Next
                                            For index As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                If StrComp(CType(flxWO(index, 0), String), strWONumber, CompareMethod.Text) = 0 Then
                                                    flxWO.Rows.Remove(index)
                                                End If
                                            Next
                                            ' The job's rows are removed before throwing. The
                                            ' outer Catch then shows the message through
                                            ' ErrorDialog and ends the load.
                                            Throw New Settings.InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Works Order." & vbCrLf & "Item (" & strPartNumber & ")")
                                        End If
                                    End If
                                End If
                            End While
                            readCOMPONENT.Close()
                        End Using
                    End If
                End If
            Next

        Catch ex As Exception
            ' Exit Sub after the dialog means LoadCellNotes is not called on a failed load.
            ' Finally still runs first.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Flags and Redraw are restored whether the load succeeded, was refused or failed.
            ' This means the grids cannot be left frozen.
            blnBusyLoading = False
            flxWO.Redraw = True
            flxComponent.Redraw = True
            ' Appended rows are put into document-number order only here, after all additions are
            ' done.
            flxWO.Sort(SortFlags.Ascending, 0)
            flxWO.Focus()
            If flxWO.Rows.Count - 1 > 0 Then
                ' Selecting column 1 and then column 0 of the last row leaves the cursor on that
                ' row's first cell.
                flxWO.Select(flxWO.Rows.Count - 1, 1, True)
                flxWO.Select(flxWO.Rows.Count - 1, 0, True)
            End If
            If flxComponent.Rows.Count - 1 > 0 Then
                flxComponent.Select(flxComponent.Rows.Count - 1, 1, True)
                flxComponent.Select(flxComponent.Rows.Count - 1, 0, True)
            End If
            Try
                ' Close errors are discarded so that this Finally cannot raise an exception of its
                ' own.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        LoadCellNotes()

    End Sub
#End Region

#Region "Copy Sales Order"
    ''' <summary>
    ''' Turns the checked sales-order lines from the copy dialog into new works orders with
    ''' temporary numbers. Their components are built from the item's bill of materials, scaled to
    ''' the ordered quantity.
    ''' </summary>
    Private Sub btnCopySO_Click(sender As System.Object, e As System.EventArgs) Handles btnCopySO.Click
        Dim dlg As New frmPurchasesCopySO(frmPurchasesCopySO.TranType.CopySO, dtePickerStartDate, dtePickerEndDate, "", True, False)
        ' The condition is true when the dialog is not accepted. The date range is stored in both
        ' branches, just as in btnJobs_Click.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK = False Then
            dtePickerStartDate = dlg.dtpStart.Value
            dtePickerEndDate = dlg.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = dlg.dtpStart.Value
            dtePickerEndDate = dlg.dtpEnd.Value
        End If

        Try
            blnBusyLoading = True
            flxWO.Redraw = False
            flxComponent.Redraw = False
            Dim strSQDocNumber As String = ""
            Dim strCustName As String = ""
            Dim lngAutoNumber As Long = 0
            ' Takes the counter from the lowest grid row whose number contains "TMP". After the
            ' ascending sort in Finally, that is the last one. For example, "TMP-3" gives 3, so
            ' the next order is numbered from 4. Text that is still not numeric after removing
            ' "TMP-" makes CType fail, which the outer Catch reports.
            For i As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                If CType(flxWO(i, 0), String).Contains("TMP") Then
                    lngAutoNumber = CType(CType(flxWO(i, 0), String).Replace("TMP-", ""), Long)
                    Exit For
                End If
            Next
            For i As Integer = 1 To dlg.flxCopySO.Rows.Count - 1
                If CType(dlg.flxCopySO(i, 4), Boolean) = True Then

                    Dim found As Boolean = False
                    For a As Integer = 1 To flxWO.Rows.Count - 1
                        ' A line counts as already present only when both the sales-order number
                        ' (dialog column 0 against column 1) and the part number (column 5) match,
                        ' compared without regard to case.
                        If StrComp(CType(dlg.flxCopySO(i, 0), String), CType(flxWO(a, 1), String), CompareMethod.Text) = 0 And StrComp(CType(dlg.flxCopySO(i, 5), String), CType(flxWO(a, 5), String), CompareMethod.Text) = 0 Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        Dim rowWO As C1.Win.C1FlexGrid.Row = flxWO.Rows.Add
                        lngAutoNumber = lngAutoNumber + 1
                        ' The counter is raised before use. The rollback code below recomputes the
                        ' same number from lngAutoNumber to find this order's rows.
                        rowWO(0) = GetNextTempDocNumber(lngAutoNumber)
                        rowWO(1) = CType(dlg.flxCopySO(i, 0), String)
                        rowWO(2) = CType(dlg.flxCopySO(i, 20), Date)
                        rowWO(4) = CType(dlg.flxCopySO(i, 2), String)
                        rowWO(5) = CType(dlg.flxCopySO(i, 5), String)
                        rowWO(6) = CType(dlg.flxCopySO(i, 6), String)
                        rowWO(7) = CType(dlg.flxCopySO(i, 21), String)
                        rowWO(9) = CType(dlg.flxCopySO(i, 9), Decimal)
                        Dim cmdGet As SqlCommand
                        Dim cmdGetComponents As SqlCommand
                        Dim strComponentPartNumber As String
                        Dim decReqQty As Decimal
                        ' Every failure inside this Try, including the two Throws below, lands in
                        ' the inner Catch. That Catch removes this order's rows and continues with
                        ' the next selected line without showing a message.
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' The customer name is looked up only when the sales-order number
                            ' changes from the last line added. Consecutive lines from one order
                            ' reuse strCustName.
                            If StrComp(strSQDocNumber, CType(rowWO(1), String), CompareMethod.Text) <> 0 Then
                                cmdGet = New SqlCommand("SELECT strCustName FROM tblOrderDoc WHERE strOrdDocID = @SQOrdDocID", cn)
                                cmdGet.Parameters.AddWithValue("@SQOrdDocID", CType(rowWO(1), String))
                                strCustName = CType(cmdGet.ExecuteScalar, String)
                            End If
                            rowWO(3) = strCustName
                            cmdGet = New SqlCommand("SELECT ISNULL(strBOMNotes,''), ISNULL(strInvWCCode,'') FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                            cmdGet.Parameters.AddWithValue("@SQPartNumber", CType(rowWO(5), String))
                            Using readCmdGet As SqlDataReader = cmdGet.ExecuteReader
                                ' When the part is missing from tblInv, the work-centre code and
                                ' notes are set to empty, so the Length test below is safe.
                                If readCmdGet.HasRows = True Then
                                    readCmdGet.Read()
                                    rowWO(8) = CType(readCmdGet(1), String)
                                    rowWO(10) = CType(readCmdGet(0), String)
                                Else
                                    rowWO(8) = ""
                                    rowWO(10) = ""
                                End If
                                readCmdGet.Close()
                            End Using
                            If CType(rowWO(10), String).Length > 0 Then
                                Dim objNote As New frmCellNote(CType(rowWO(10), String))
                                ' Rows.Count - 1 is the row just added, because sorting waits
                                ' until Finally. The note is attached to its part-number cell.
                                Dim cr As C1.Win.C1FlexGrid.CellRange = flxWO.GetCellRange(flxWO.Rows.Count - 1, 5)
                                cr.UserData = objNote
                            End If
                            cmdGetComponents = New SqlCommand("SELECT BOM.strPartItemNumber, INV2.strDesc, BOM.intQtyToUse, BOM.strLocName, INV.intBOMQty, ISNULL((SELECT decAvail FROM tblInvExt WHERE strPartNumber = BOM.strPartItemNumber AND strLocName = BOM.strLocName),0) AS decStockAvail, INV2.bitUseBOM FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE BOM.strPartNumber = @SQstrPartNumber", cn)
                            cmdGetComponents.Parameters.AddWithValue("@SQstrPartNumber", CType(rowWO(5), String))
                            Using readCmdGetComponents As SqlDataReader = cmdGetComponents.ExecuteReader
                                ' An item with no bill of materials cannot produce components, so
                                ' the order is dropped through the inner Catch.
                                If readCmdGetComponents.HasRows = False Then Throw New Settings.InventoryNotFoundException("Inventory Item Not Listed In Bill Of Materials.")

                                While readCmdGetComponents.Read
                                    decReqQty = 0
                                    strComponentPartNumber = CStr(readCmdGetComponents(0))
                                    Dim rowComponent As C1.Win.C1FlexGrid.Row = flxComponent.Rows.Add
                                    rowComponent(0) = rowWO(0)
                                    rowComponent(1) = strComponentPartNumber
                                    rowComponent(2) = CStr(readCmdGetComponents(1))
                                    rowComponent(3) = CStr(readCmdGetComponents(3))
                                    ' Required quantity is the BOM usage per batch divided by the
                                    ' batch size, times the order quantity. For example, 4 used
                                    ' per batch of 2 with 5 ordered gives (4 / 2) × 5 = 10. A
                                    ' batch size of 0 raises DivideByZeroException, which the
                                    ' inner Catch handles like any other failure.
                                    decReqQty = (CType(readCmdGetComponents(2), Decimal) / CType(readCmdGetComponents(4), Integer)) * CType(rowWO(9), Decimal)
                                    rowComponent(4) = decReqQty
                                    rowComponent(5) = CType(readCmdGetComponents(6), Boolean)
                                    If SOUnavailableOnHand <> Settings.mEntEnums.PL_SOUnavailable.AllowSelling_AndGeneration Then
                                        If CType(readCmdGetComponents(5), Decimal) - decReqQty < 0 Then
                                            If SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.AllowSellingBut_NoGeneration Then
                                                ' Unlike btnJobs_Click, only a No answer acts here.
                                                ' Any other answer keeps the component and reading
                                                ' continues.
                                                If MessageBox.Show("There is No Stock Available for Item (" & strComponentPartNumber & ")." & vbCrLf & "Available Stock: " & (CType(readCmdGetComponents(5), Decimal)).ToString & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                                    For index As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                        If StrComp(CType(flxComponent(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                                            flxComponent.Rows.Remove(index)
                                                        End If
                                                    Next
                                                    For index As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                        If StrComp(CType(flxWO(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                                            flxWO.Rows.Remove(index)
                                                        End If
                                                    Next
                                                    ' Both Finally blocks run, closing cn and restoring
                                                    ' the grids. LoadCellNotes and the remaining
                                                    ' selected lines are skipped.
                                                    Exit Sub
                                                End If
                                            ElseIf SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.AllowNeitherSaleNorGeneration Then
                                                For index As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                    If StrComp(CType(flxComponent(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                                        flxComponent.Rows.Remove(index)
                                                    End If
                                                Next
                                                For index As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                    If StrComp(CType(flxWO(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                                        flxWO.Rows.Remove(index)
                                                    End If
                                                Next
                                                ' This exception is caught by the inner Catch, not
                                                ' the outer one. The rows are already gone, and the
                                                ' loop goes on to the next selected line with no
                                                ' ErrorDialog shown.
                                                Throw New Settings.InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Works Order." & vbCrLf & "Item (" & strComponentPartNumber & ")")
                                            End If
                                        End If
                                    End If
                                End While
                                readCmdGetComponents.Close()
                            End Using
                        Catch ex As Exception
                            ' Removes every component and works-order row carrying the current
                            ' temporary number. This undoes a partly built order whatever step
                            ' failed.
                            For index As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                If StrComp(CType(flxComponent(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                    flxComponent.Rows.Remove(index)
                                End If
                            Next
                            For index As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                If StrComp(CType(flxWO(index, 0), String), GetNextTempDocNumber(lngAutoNumber), CompareMethod.Text) = 0 Then
                                    flxWO.Rows.Remove(index)
                                End If
                            Next
                        Finally
                            Try
                                ' The connection is opened and closed once for each added line, so
                                ' each line starts with its own Open.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try
                        ' Records the sales-order number for the customer-name cache. This happens
                        ' even when the line was dropped by the inner Catch.
                        strSQDocNumber = CType(dlg.flxCopySO(i, 0), String)
                    End If
                End If
            Next
        Catch ex As Exception
            ' This is reached only by failures outside the per-line Try, such as the counter parse
            ' or the conversions of dialog cells.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            blnBusyLoading = False
            flxWO.Redraw = True
            flxComponent.Redraw = True
            flxWO.Sort(SortFlags.Ascending, 0)
            flxWO.Focus()
            If flxWO.Rows.Count - 1 > 0 Then
                flxWO.Select(flxWO.Rows.Count - 1, 1, True)
                flxWO.Select(flxWO.Rows.Count - 1, 0, True)
            End If
            If flxComponent.Rows.Count - 1 > 0 Then
                flxComponent.Select(flxComponent.Rows.Count - 1, 1, True)
                flxComponent.Select(flxComponent.Rows.Count - 1, 0, True)
            End If
        End Try
        ' Runs only after a load that did not leave through an Exit Sub.
        LoadCellNotes()
    End Sub
#End Region
End Class
End Namespace
