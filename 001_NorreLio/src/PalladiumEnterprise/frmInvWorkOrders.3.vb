' Work orders are printed or previewed through Crystal Reports, and the transaction must be
' recorded before that can happen. The due date is kept from falling before the start date. A job
' is closed by hiding its row in flxWO and deleting its component rows. A bill of materials is
' loaded into a new temporary work order with scaled component quantities and a configurable stock
' check. flxWO and flxComponent are linked by the document number in column 0, and most methods
' share the form's connection cn, which the BOM loader closes when it finishes.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' Both the flag and the "Record" tag on btnRecord act as a re-entry guard, so a second
        ' click while recording is in progress does nothing.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub
        ' An enabled Record button marks the transaction as not yet recorded, so the user must
        ' agree to record it before anything is printed.
        If btnRecord.Enabled = True Then
            Try
                ' Exit Sub inside this Try still runs the Finally block, so the cursor, flag and
                ' tag are restored even when the user declines.
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor
                ' The empty Catch swallows any exception from FileRecord; the check after End Try
                ' is what decides whether printing goes on.
                FileRecord()
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' Printing continues only if btnRecord is no longer enabled after FileRecord returns.
            If btnRecord.Enabled = True Then Exit Sub
        End If
        ' The report is declared outside the Try so that the Catch block can close it.
        Dim CrReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim strForm As String = ""
            Dim Forms As New clFormsSets
            strForm = Forms.InvWO
            ' An empty layout path from clFormsSets.InvWO stops the print with a
            ' FileNotFoundException, which the Catch shows in ErrorDialog.
            If Len(strForm) = 0 Then Throw New IO.FileNotFoundException("Inventory Adjustment Form Not Found.")
            CrReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' OpenReportByTempCopy loads the report from a temporary copy of the layout file
            ' rather than the file itself.
            CrReport.Load(strForm, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
            Dim rptData As dsInvWorkOrder = uFillData()
            ' The report is cancelled when the first table filled by uFillData has no rows.
            If rptData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            CrReport.SetDataSource(rptData)
            Dim sqlCmd As SqlClient.SqlCommand
            ' Only the first row of tblCompany is read, and its fields are taken by position (0 to
            ' 5, 7, 9, 10, 11, 12; 6 and 8 are skipped), so reordering that table's columns would
            ' shift every parameter. A DBNull in any used column makes CStr throw, which lands in
            ' the outer Catch.
            sqlCmd = New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            ' The connection is opened here if needed but is not closed by this method.
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using dtrDataReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                With dtrDataReader
                    If .HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    .Read()
                    Dim paramValues1 As New CrystalDecisions.Shared.ParameterValues
                    ' Each report parameter gets its own ParameterValues holding exactly one value
                    ' from the company row.
                    paramValues1.AddValue(CStr(.Item(0)))
                    CrReport.ParameterFields.Item("CoName").CurrentValues = paramValues1
                    Dim paramValues2 As New CrystalDecisions.Shared.ParameterValues
                    paramValues2.AddValue(CStr(.Item(1)))
                    CrReport.ParameterFields.Item("CoAddress1").CurrentValues = paramValues2
                    Dim paramValues3 As New CrystalDecisions.Shared.ParameterValues
                    paramValues3.AddValue(CStr(.Item(2)))
                    CrReport.ParameterFields.Item("CoAddress2").CurrentValues = paramValues3
                    Dim paramValues4 As New CrystalDecisions.Shared.ParameterValues
                    paramValues4.AddValue(CStr(.Item(3)))
                    CrReport.ParameterFields.Item("CoCity").CurrentValues = paramValues4
                    Dim paramValues5 As New CrystalDecisions.Shared.ParameterValues
                    paramValues5.AddValue(CStr(.Item(4)))
                    CrReport.ParameterFields.Item("CoProvince").CurrentValues = paramValues5
                    Dim paramValues6 As New CrystalDecisions.Shared.ParameterValues
                    paramValues6.AddValue(CStr(.Item(5)))
                    CrReport.ParameterFields.Item("CoPostal").CurrentValues = paramValues6
                    Dim paramValues7 As New CrystalDecisions.Shared.ParameterValues
                    paramValues7.AddValue(CStr(.Item(7)))
                    CrReport.ParameterFields.Item("CoPhone1").CurrentValues = paramValues7
                    Dim paramValues8 As New CrystalDecisions.Shared.ParameterValues
                    paramValues8.AddValue(CStr(.Item(9)))
                    CrReport.ParameterFields.Item("CoFax").CurrentValues = paramValues8
                    Dim paramValues9 As New CrystalDecisions.Shared.ParameterValues
                    paramValues9.AddValue(CStr(.Item(10)))
                    CrReport.ParameterFields.Item("CoEmail").CurrentValues = paramValues9
                    Dim paramValues10 As New CrystalDecisions.Shared.ParameterValues
                    paramValues10.AddValue(CStr(.Item(11)))
                    CrReport.ParameterFields.Item("CoCK").CurrentValues = paramValues10
                    Dim paramValues11 As New CrystalDecisions.Shared.ParameterValues
                    paramValues11.AddValue(CStr(.Item(12)))
                    CrReport.ParameterFields.Item("CoVAT").CurrentValues = paramValues11
                    .Close()
                End With
            End Using
            ' The printer override applies only when one is configured. A rejected printer name is
            ' rethrown as InvalidPrinterException so the error dialog names the printer.
            If Len(Forms.PrinterInvWO) > 0 Then
                Try
                    CrReport.PrintOptions.PrinterName = Forms.PrinterInvWO
                Catch ex As Exception
                    Throw New InvalidPrinterException(Forms.PrinterInvWO)
                End Try
            End If
            ' One copy, collated; start and end page 0 print every page.
            CrReport.PrintToPrinter(1, True, 0, 0)
            Try
                ' The report is closed and finalizers and GC are forced to release its resources;
                ' any failure during this cleanup is ignored.
                If Not CrReport Is Nothing Then CrReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ' On any failure the report is closed before the error is shown, and errors from Close
            ' itself are ignored.
            Try
                If Not CrReport Is Nothing Then CrReport.Close()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub mnuFilePreview_Click(sender As Object, e As EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        ' This follows the same record-first gate and report setup as mnuFilePrint_Click, so a
        ' change to one usually needs the same change in the other.
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled = True Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If btnRecord.Enabled = True Then Exit Sub
        End If
        Dim CrReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim strForm As String = ""
            Dim Forms As New clFormsSets
            strForm = Forms.InvWO
            If Len(strForm) = 0 Then Throw New IO.FileNotFoundException("Inventory Adjustment Form Not Found.")
            CrReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            CrReport.Load(strForm, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
            Dim rptData As dsInvWorkOrder = uFillData()
            If rptData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            CrReport.SetDataSource(rptData)
            Dim sqlCmd As SqlClient.SqlCommand
            sqlCmd = New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using dtrDataReader As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                With dtrDataReader
                    If .HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    .Read()
                    Dim paramValues1 As New CrystalDecisions.Shared.ParameterValues
                    paramValues1.AddValue(CStr(.Item(0)))
                    CrReport.ParameterFields.Item("CoName").CurrentValues = paramValues1
                    Dim paramValues2 As New CrystalDecisions.Shared.ParameterValues
                    paramValues2.AddValue(CStr(.Item(1)))
                    CrReport.ParameterFields.Item("CoAddress1").CurrentValues = paramValues2
                    Dim paramValues3 As New CrystalDecisions.Shared.ParameterValues
                    paramValues3.AddValue(CStr(.Item(2)))
                    CrReport.ParameterFields.Item("CoAddress2").CurrentValues = paramValues3
                    Dim paramValues4 As New CrystalDecisions.Shared.ParameterValues
                    paramValues4.AddValue(CStr(.Item(3)))
                    CrReport.ParameterFields.Item("CoCity").CurrentValues = paramValues4
                    Dim paramValues5 As New CrystalDecisions.Shared.ParameterValues
                    paramValues5.AddValue(CStr(.Item(4)))
                    CrReport.ParameterFields.Item("CoProvince").CurrentValues = paramValues5
                    Dim paramValues6 As New CrystalDecisions.Shared.ParameterValues
                    paramValues6.AddValue(CStr(.Item(5)))
                    CrReport.ParameterFields.Item("CoPostal").CurrentValues = paramValues6
                    Dim paramValues7 As New CrystalDecisions.Shared.ParameterValues
                    paramValues7.AddValue(CStr(.Item(7)))
                    CrReport.ParameterFields.Item("CoPhone1").CurrentValues = paramValues7
                    Dim paramValues8 As New CrystalDecisions.Shared.ParameterValues
                    paramValues8.AddValue(CStr(.Item(9)))
                    CrReport.ParameterFields.Item("CoFax").CurrentValues = paramValues8
                    Dim paramValues9 As New CrystalDecisions.Shared.ParameterValues
                    paramValues9.AddValue(CStr(.Item(10)))
                    CrReport.ParameterFields.Item("CoEmail").CurrentValues = paramValues9
                    Dim paramValues10 As New CrystalDecisions.Shared.ParameterValues
                    paramValues10.AddValue(CStr(.Item(11)))
                    CrReport.ParameterFields.Item("CoCK").CurrentValues = paramValues10
                    Dim paramValues11 As New CrystalDecisions.Shared.ParameterValues
                    paramValues11.AddValue(CStr(.Item(12)))
                    CrReport.ParameterFields.Item("CoVAT").CurrentValues = paramValues11
                    .Close()
                End With
            End Using
            ' ShowDialog blocks until the viewer closes, so the report is closed and the viewer
            ' disposed only after the user is done with the preview.
            Dim rptViewer As New frmCrystalViewerCR(CrReport, Nothing)
            rptViewer.Text = Me.Text
            rptViewer.cvrReportView.ReportSource = CrReport
            rptViewer.ShowDialog(Me)
            Try
                If Not CrReport Is Nothing Then CrReport.Close()
                ' The viewer control is disposed before its form, and any error during cleanup is
                ' ignored.
                rptViewer.cvrReportView.Dispose()
                rptViewer.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            Try
                If Not CrReport Is Nothing Then CrReport.Close()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDueDate.ValueChanged, dtpStartDate.ValueChanged
        ' This clamps the due date to the start date. With a start of the 10th and a due date of
        ' the 8th, the due date becomes the 10th. That assignment raises ValueChanged again, but
        ' the condition is then false, so it does not loop.
        If dtpDueDate.Value < dtpStartDate.Value Then dtpDueDate.Value = dtpStartDate.Value
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' This runs only when btnAdjust is disabled and a data row is selected, since row 0 is the
        ' header.
        If btnAdjust.Enabled = False AndAlso flxWO.Row >= 1 Then
            ' Any answer other than No proceeds; with Yes/No buttons that means Yes.
            If (MessageBox.Show("Are you sure you want to Close this Job (" & CStr(flxWO(flxWO.Row, 0)) & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No) Then
                ' The loop walks backwards so that removing a row does not shift rows not yet
                ' checked. Components belong to the job when column 0 matches its document number,
                ' ignoring case.
                For i As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                    If StrComp(flxComponent(i, 0), flxWO(flxWO.Row, 0), CompareMethod.Text) = 0 Then
                        flxComponent.Rows.Remove(i)
                    End If
                Next
                ' The job row is hidden rather than removed, so it stays in flxWO while its
                ' components are gone.
                flxWO.Rows(flxWO.Row).Visible = False
                flxWO.Focus()
                ' The last row is reselected, column 1 and then column 0, whenever at least one
                ' data row exists.
                If flxWO.Rows.Count - 1 > 0 Then
                    flxWO.Select(flxWO.Rows.Count - 1, 1, True)
                    flxWO.Select(flxWO.Rows.Count - 1, 0, True)
                End If
                ' Cell notes are reloaded because rows were removed and hidden.
                LoadCellNotes()
            End If
        End If
    End Sub

    Private Sub btnLoadBOM_Click(sender As Object, e As EventArgs) Handles btnLoadBOM.Click
        ' The Using block disposes the search form once loading finishes or exits early.
        Using frmSearch As New frmInvAssemblyBOM
            frmSearch.optDisAssemble.Enabled = False
            If frmSearch.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim strNewDoc As String = ""
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' blnBusyLoading stays True while the grids are filled, and the Finally block
                    ' clears it.
                    blnBusyLoading = True
                    Dim lngCount As Long = 0
                    ' The scan runs from the bottom for the first document number containing
                    ' "TMP", strips "TMP-" and parses the rest as the counter. "TMP-7" gives 7, so
                    ' the new row uses 8. With no TMP rows the counter starts at 0 and the new row
                    ' uses 1. A non-numeric remainder makes CLng throw before any row is added.
                    For i As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                        If CStr(flxWO(i, 0)).Contains("TMP") Then
                            lngCount = CLng(CStr(flxWO(i, 0)).Replace("TMP-", ""))
                            Exit For
                        End If
                    Next
                    Dim strWorkCentre As String = ""
                    ' Index 0 of the work centre list leaves the work centre blank.
                    If frmSearch.cboWorkCentreSelected.SelectedIndex > 0 Then
                        strWorkCentre = frmSearch.cboWorkCentreSelected.Text
                    End If
                    flxWO.Redraw = False
                    flxComponent.Redraw = False
                    Dim sqlCmd As New SqlClient.SqlCommand("SELECT intBOMQty FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    sqlCmd.Parameters.AddWithValue("@SQPart", frmSearch.txtPartNumber.Text)
                    ' intBOMQty is the parent quantity the BOM is defined for, and decMultiply
                    ' scales component quantities to the requested quantity. A BOM for 4 with 10
                    ' requested gives 2.5. A part that is not found yields CInt(Nothing) = 0, and
                    ' dividing by zero throws DivideByZeroException into the Catch.
                    Dim intBOMQty As Integer = CInt(sqlCmd.ExecuteScalar)
                    Dim decMultiply As Decimal = frmSearch.nudBOMQty.Value / intBOMQty
                    Dim rowNew As C1.Win.C1FlexGrid.Row = flxWO.Rows.Add
                    lngCount += 1
                    ' strNewDoc is set only from this point, and the Catch uses it to find the
                    ' rows to remove.
                    strNewDoc = GetNextTempDocNumber(lngCount)
                    ' Columns are document number, two blanks, creation time, two blanks, part,
                    ' description, location, work centre, quantity, and BOM notes.
                    rowNew(0) = strNewDoc
                    rowNew(1) = ""
                    rowNew(2) = Date.Now
                    rowNew(3) = ""
                    rowNew(4) = ""
                    rowNew(5) = frmSearch.txtPartNumber.Text
                    rowNew(6) = frmSearch.txtDesc.Text
                    rowNew(7) = FetchInvLocation(frmSearch.txtPartNumber.Text)
                    rowNew(8) = strWorkCentre
                    rowNew(9) = frmSearch.nudBOMQty.Value    '<----- Quantity Here
                    Dim sqlCmd2 As New SqlClient.SqlCommand("SELECT ISNULL(strBOMNotes,'') FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                    sqlCmd2.Parameters.AddWithValue("@SQPartNumber", frmSearch.txtPartNumber.Text)
                    rowNew(10) = CStr(sqlCmd2.ExecuteScalar)
                    ' Non-empty BOM notes are attached as a frmCellNote to column 5 of the new
                    ' row. Rows.Count - 1 is that row because Add appends at the end.
                    If CStr(rowNew(10)).Length > 0 Then
                        Dim cnote As New frmCellNote(CStr(rowNew(10)))
                        Dim CR As C1.Win.C1FlexGrid.CellRange = flxWO.GetCellRange(flxWO.Rows.Count - 1, 5)
                        CR.UserData = cnote
                    End If
                    Dim sqlBOM As SqlClient.SqlCommand
                    ' For each component the query returns item number, description, quantity per
                    ' BOM batch, location, parent batch quantity, stock available at that location
                    ' (0 when no tblInvExt row exists), and bitUseBOM. The inner joins drop
                    ' components that have no tblInv row.
                    sqlBOM = New SqlClient.SqlCommand("SELECT BOM.strPartItemNumber, INV2.strDesc, BOM.intQtyToUse, BOM.strLocName, INV.intBOMQty, ISNULL((SELECT decAvail FROM tblInvExt WHERE strPartNumber = BOM.strPartItemNumber AND strLocName = BOM.strLocName),0) AS decStockAvail, INV2.bitUseBOM FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber WHERE BOM.strPartNumber = @SQstrPartNumber", cn)
                    sqlBOM.Parameters.AddWithValue("@SQstrPartNumber", frmSearch.txtPartNumber.Text)
                    Dim QtyReq As Decimal
                    Using dtrBOM As SqlClient.SqlDataReader = sqlBOM.ExecuteReader
                        With dtrBOM
                            ' A part with no BOM lines throws, and the Catch then removes the work
                            ' order row just added.
                            If .HasRows = False Then Throw New InventoryNotFoundException("Inventory Item Not Listed In Bill Of Materials.")
                            Do While .Read
                                QtyReq = Nothing
                                Dim strPartItemNumber As String = CStr(.Item(0))
                                Dim rowSub As C1.Win.C1FlexGrid.Row = flxComponent.Rows.Add
                                rowSub(0) = rowNew(0)
                                rowSub(1) = strPartItemNumber
                                rowSub(2) = CStr(.Item(1))
                                rowSub(3) = CStr(.Item(3))
                                ' The per-batch quantity is scaled and rounded to 4 places with
                                ' Math.Round's default round-half-to-even. A quantity of 3 at a
                                ' multiplier of 2.5 gives 7.5.
                                QtyReq = (CDec(.Item(2)) * decMultiply)
                                QtyReq = Math.Round(QtyReq, 4)
                                rowSub(4) = QtyReq
                                ' Column 5 of a component row holds that component's bitUseBOM
                                ' flag.
                                rowSub(5) = CBool(.Item(6))
                                ' Under ALLOW_ANY_STOCK_LEVELS no stock check is made. WARN asks
                                ' the user, and DENY removes the order and throws.
                                If SOUnavailableOnHand <> mEntEnums.PL_SOUnavailable.ALLOW_ANY_STOCK_LEVELS Then
                                    ' A shortfall is available stock minus the required quantity
                                    ' below zero; 5 available against 7.5 required gives -2.5.
                                    If CDec(.Item(5)) - QtyReq < 0 Then
                                        If SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.WARN_STOCK_LEVELS Then
                                            ' Answering No removes every row of the new order from
                                            ' both grids and exits. The Finally block still runs,
                                            ' but LoadCellNotes is skipped. Answering Yes keeps
                                            ' the shortfall and moves on to the next component.
                                            If MessageBox.Show("There is No Stock Available for Item (" & strPartItemNumber & ")." & vbNewLine & "Available Stock: " & CDec(.Item(5)).ToString & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                                For j As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                    ' Rows are matched against the document number
                                                    ' regenerated from lngCount, ignoring case.
                                                    If StrComp(flxComponent(j, 0), GetNextTempDocNumber(lngCount), CompareMethod.Text) = 0 Then
                                                        flxComponent.Rows.Remove(j)
                                                    End If
                                                Next
                                                For j As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                    If StrComp(flxWO(j, 0), GetNextTempDocNumber(lngCount), CompareMethod.Text) = 0 Then
                                                        flxWO.Rows.Remove(j)
                                                    End If
                                                Next
                                                Exit Sub
                                            End If
                                        ElseIf SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.DENY_STOCK_LEVELS Then
                                            ' After removing the rows the exception goes to the
                                            ' Catch. That Catch repeats the removal by strNewDoc
                                            ' and then shows the message.
                                            For j As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                                                If StrComp(flxComponent(j, 0), GetNextTempDocNumber(lngCount), CompareMethod.Text) = 0 Then
                                                    flxComponent.Rows.Remove(j)
                                                End If
                                            Next
                                            For j As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                                                If StrComp(flxWO(j, 0), GetNextTempDocNumber(lngCount), CompareMethod.Text) = 0 Then
                                                    flxWO.Rows.Remove(j)
                                                End If
                                            Next
                                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Works Order." & vbNewLine & "Item (" & strPartItemNumber & ")")
                                        End If

                                    End If
                                End If
                            Loop
                            .Close()
                        End With
                    End Using
                Catch ex As Exception
                    ' Rows are cleaned up only once a document number has been assigned, and only
                    ' rows carrying that number are removed.
                    If strNewDoc.Length > 0 Then
                        For j As Integer = flxComponent.Rows.Count - 1 To 1 Step -1
                            If StrComp(flxComponent(j, 0), strNewDoc, CompareMethod.Text) = 0 Then flxComponent.Rows.Remove(j)
                        Next
                        For j As Integer = flxWO.Rows.Count - 1 To 1 Step -1
                            If StrComp(flxWO(j, 0), strNewDoc, CompareMethod.Text) = 0 Then flxWO.Rows.Remove(j)
                        Next
                    End If
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    ' The Finally block runs on success, on error and on the early Exit Sub, so
                    ' redraw, sorting, selection and closing the connection always happen.
                    blnBusyLoading = False
                    flxWO.Redraw = True
                    flxComponent.Redraw = True
                    ' Sorting ascending by document number means the new row need not stay last.
                    flxWO.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)
                    flxWO.Focus()
                    If flxWO.Rows.Count - 1 > 0 Then
                        flxWO.Select(flxWO.Rows.Count - 1, 1, True)
                        flxWO.Select(flxWO.Rows.Count - 1, 0, True)
                    End If
                    If flxComponent.Rows.Count - 1 > 0 Then
                        flxComponent.Select(flxComponent.Rows.Count - 1, 1, True)
                        flxComponent.Select(flxComponent.Rows.Count - 1, 0, True)
                    End If
                    Try
                        ' The connection is closed after loading, and any error while closing is
                        ' ignored.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
                ' This is reached only when loading succeeded, because the Catch and the No answer
                ' both leave earlier.
                LoadCellNotes()
            End If
        End Using
    End Sub
End Class
End Namespace
