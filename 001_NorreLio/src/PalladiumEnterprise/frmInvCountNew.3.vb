' These handlers produce output from an inventory count document. Preview and print stop a second
' click while a record is running, and they ask to record an unrecorded document through
' FileRecord first. They only go on once btnRecord has been disabled, then fill crStockCount from
' uFillDataCount. The journal and user-entered views refuse to run while btnRecord is still
' enabled. Export copies the rows of flxAdjustment, plus any serial or lot details, into two
' grids. It then saves both grids as sheets of one .xls file and opens that file in Excel.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The toolbar and menu items both route here. The two early exits stop a click from starting a
    ''' second record while FileRecord is already running from another handler.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click, PreviewToolStripMenuItem.Click
        If blnRecordInProgress Then
            Exit Sub
        End If
        If btnRecord.Tag = "Record" Then
            Exit Sub
        End If
        Try
            'Auto record the document
            If btnRecord.Enabled Then
                ' The Finally clears the cursor, flag and Tag even when the user declines or
                ' FileRecord throws.
                Try
                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor
                    FileRecord()
                Finally
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try
            End If
            ' FileRecord disables btnRecord only once the count is recorded.
            If btnRecord.Enabled Then Exit Sub
            ' Reaching this line means btnRecord is disabled, so the document is recorded and
            ' uFillDataCount can supply the report rows.
            Dim rpt As New crStockCount
            Dim ds As dsStockCount
            Dim pvCurrentCoName As ParameterValues
            Dim pvShowCost As ParameterValues
            ds = uFillDataCount()

            ' The exception goes to the outer Catch and is shown through ErrorDialog, so no viewer
            ' opens for an empty count.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            rpt.SetDataSource(ds)
            pvCurrentCoName = New ParameterValues
            pvCurrentCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            rpt.ParameterFields("CoName").CurrentValues = pvCurrentCoName
            Dim frmPreview As New frmCrystalViewerCR(rpt, Nothing)
            With frmPreview
                .Text = Me.Text
                .cvrReportView.ReportSource = rpt
            End With
            ' IsUnitCost is set on the same rpt instance the viewer already holds, before
            ' ShowDialog. Its value comes from the current user's InvShowItemCost setting.
            Dim boolIsUnitCost As Boolean = mSystemVariables.PL_oCurrentUser.InvShowItemCost
            pvShowCost = New ParameterValues
            pvShowCost.AddValue(boolIsUnitCost)
            rpt.ParameterFields("IsUnitCost").CurrentValues = pvShowCost
            frmPreview.ShowDialog(Me)
            ' This cleanup runs after the viewer closes. Its errors are swallowed so that a failed
            ' release is not reported as a failed preview.
            Try
                If rpt IsNot Nothing Then
                    rpt.Close()

                End If
                frmPreview.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' This uses the same guards and auto-record steps as btnPreview_Click, but sends the report
    ''' straight to the printer instead of a viewer.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, PrintToolStripMenuItem.Click
        If blnRecordInProgress Then
            Exit Sub
        End If
        If btnRecord.Tag = "Record" Then
            Exit Sub
        End If
        Try
            'Auto record the document
            If btnRecord.Enabled Then
                Try
                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor
                    FileRecord()
                Finally
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try
            End If
            ' If the user declined or FileRecord left btnRecord enabled, nothing is printed.
            If btnRecord.Enabled Then Exit Sub
            Dim rpt As New crStockCount
            Dim ds As dsStockCount
            Dim pvCurrentCoName As ParameterValues
            Dim pvShowCost As ParameterValues
            ds = uFillDataCount()

            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            rpt.SetDataSource(ds)
            pvCurrentCoName = New ParameterValues
            pvCurrentCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            rpt.ParameterFields("CoName").CurrentValues = pvCurrentCoName
            Dim boolIsUnitCost As Boolean = mSystemVariables.PL_oCurrentUser.InvShowItemCost
            pvShowCost = New ParameterValues
            pvShowCost.AddValue(boolIsUnitCost)
            rpt.ParameterFields("IsUnitCost").CurrentValues = pvShowCost
            ' This asks for one collated copy; start and end pages of 0 ask Crystal for all pages.
            rpt.PrintToPrinter(1, True, 0, 0)
            Try
                If rpt IsNot Nothing Then
                    rpt.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' A recorded document is needed because lngJournalID is used below. The throw and catch only
    ''' route the message through ErrorDialog.
    ''' </summary>
    Private Sub btnJournal_Click(sender As System.Object, e As System.EventArgs) Handles btnJournal.Click, DisplayJournalEntryToolStripMenuItem.Click
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            ' Only the constructor is called here, and rpt is not used afterwards.
            Dim rpt As New clFormJEReport(lngJournalID, dtpBuildDate.Value, Me, lblDocNumber.Text, False, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' This reads who entered the document and when, from tblInvAdjDoc, keyed by the number shown
    ''' in lblDocNumber.
    ''' </summary>
    Private Sub btnUserEntered_Click(sender As System.Object, e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If
        Dim u As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cm As New SqlClient.SqlCommand("SELECT dteSystemDate, strUserName FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocID", cn)
            cm.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                ' A missing row throws, is caught below, and exits before u is used.
                If Not dr.HasRows Then
                    Throw New NoDataFoundException("User / Document Not found.")
                End If
                dr.Read()
                ' By the SELECT order, item 1 is strUserName and item 0 is dteSystemDate.
                u = New frmUserEntered(CStr(dr.Item(1)), CDate(dr.Item(0)))
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' The Finally closes the connection on every path, including the Exit Sub in the
            ' Catch. Errors from closing are ignored.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        ' u is always assigned here, because every failing path above leaves through Exit Sub.
        u.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' This has no Handles clause. Like txtSearch_TextChanged, it calls DoSearch with an empty
    ''' string.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs)
        DoSearch("")

    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch("")
    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim strCategory As String = ""
            ' The first entry of cboCategory is written to the export as "ALL". Any other entry
            ' exports its own text.
            If cboCategory.SelectedIndex = 0 Then
                strCategory = "ALL"
            Else
                strCategory = cboCategory.Text
            End If

            ' Setting the column count to 0 drops any layout left from an earlier export before
            ' the grids are rebuilt. Redraw stays off until the Finally.
            flxImportAdj.Cols.Count = 0
            flxImportSN.Cols.Count = 0
            flxImportAdj.Redraw = False
            flxImportSN.Redraw = False

            flxImportAdj.Cols.Count = 7
            flxImportAdj.Rows.Count = 1

            ' Row 0 holds the column names; SaveExcel writes it because of IncludeFixedCells.
            flxImportAdj(0, 0) = "strLocName"
            flxImportAdj(0, 1) = "strCategory"
            flxImportAdj(0, 2) = "strPartNumber"
            flxImportAdj(0, 3) = "strDesc"
            flxImportAdj(0, 4) = "decOnHand"
            flxImportAdj(0, 5) = "decActual"
            flxImportAdj(0, 6) = "strBinLocName"

            flxImportAdj.Cols(4).TextAlignFixed = 7
            flxImportAdj.Cols(5).TextAlignFixed = 7
            flxImportAdj.Cols(4).DataType = GetType(Decimal)
            flxImportAdj.Cols(5).DataType = GetType(Decimal)
            flxImportAdj.Cols(4).Format = "#,##0.00##"
            flxImportAdj.Cols(5).Format = "#,##0.00##"

            'SERIAL LOT NUM
            flxImportSN.Cols.Count = 7
            flxImportSN.Rows.Count = 1
            flxImportSN(0, 0) = "strLocName"
            flxImportSN(0, 1) = "strCategory"
            flxImportSN(0, 2) = "strPartNumber"
            flxImportSN(0, 3) = "strSerialLotNum"
            flxImportSN(0, 4) = "decQty"
            flxImportSN(0, 5) = "dteExpiryDate"
            flxImportSN(0, 6) = "strBinLocName"

            flxImportSN.Cols(4).TextAlignFixed = 7
            flxImportSN.Cols(4).DataType = GetType(Decimal)
            flxImportSN.Cols(5).DataType = GetType(DateTime)
            flxImportSN.Cols(4).Format = "#,##0.00##"

            ' Row 0 of flxAdjustment is skipped. Rows whose column 1 (part number) is blank are
            ' skipped too.
            For z = 1 To flxAdjustment.Rows.Count - 1

                If String.IsNullOrWhiteSpace(flxAdjustment(z, 1)) Then
                    Continue For
                End If

                Dim nrow As Row = flxImportAdj.Rows.Add()
                nrow(0) = cboLocation.Text
                nrow(1) = strCategory
                nrow(2) = CStr(flxAdjustment(z, 1))
                nrow(3) = CStr(flxAdjustment(z, 2))
                ' The column mapping is 5 to on hand, 6 to actual and 3 to bin. An actual value of
                ' Nothing exports as 0.
                nrow(4) = CDec(flxAdjustment(z, 5))
                If flxAdjustment(z, 6) Is Nothing Then
                    nrow(5) = 0D
                Else
                    nrow(5) = CDec(flxAdjustment(z, 6))
                End If
                nrow(6) = CStr(flxAdjustment(z, 3))
                ' When column 9 is true, the row's UserData holds a clSerialNumbers. Each of its
                ' entries becomes one serial row, read by the zero-based index s - 1. For example,
                ' a Count of 3 reads items 0, 1 and 2.
                If CBool(flxAdjustment(z, 9)) = True Then
                    Dim nSerial As clSerialNumbers = DirectCast(flxAdjustment.Rows(z).UserData, clSerialNumbers)
                    If nSerial IsNot Nothing Then
                        For s = 1 To nSerial.Count
                            Dim nrowSN As Row = flxImportSN.Rows.Add()
                            nrowSN(0) = cboLocation.Text
                            nrowSN(1) = strCategory
                            nrowSN(2) = CStr(flxAdjustment(z, 1))
                            nrowSN(3) = nSerial.Item(s - 1).SerialNumber
                            nrowSN(4) = nSerial.Item(s - 1).Quantity
                            nrowSN(5) = nSerial.Item(s - 1).ExpiryDate
                            nrowSN(6) = CStr(flxAdjustment(z, 3))
                        Next
                    End If

                End If
            Next
        Catch ex As Exception
            ' On any failure, both grids are cut back to their header row and the method returns
            ' before any file is written.
            ErrorDialog.Show(ex, Me, False)
            flxImportAdj.Rows.Count = 1
            flxImportSN.Rows.Count = 1
            Exit Sub
        Finally
            flxImportAdj.Redraw = True
            flxImportSN.Redraw = True
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If

        End Try


        '=============================================================================================================================
        'NOW THE EXPORT IN EXCEL
        '=============================================================================================================================

        Dim xCtr As Integer = 0
        ' The file goes in the InternetCache folder and is named from the form caption. If an
        ' existing file can't be deleted with an IOException, a counter is added and the path is
        ' checked again. For example, a locked "Count.xls" leads to "Count1.xls", then
        ' "Count2.xls".
        Dim sXLSFn As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & Me.Text & ".xls"
RECHECK_PATH:
        If xCtr > 0 Then
            sXLSFn = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & Me.Text & CStr(xCtr) & ".xls"
        End If

        If System.IO.File.Exists(sXLSFn) Then
            Try
                System.IO.File.Delete(sXLSFn)
            Catch exIO As IO.IOException
                xCtr += 1
                GoTo RECHECK_PATH
            End Try
        End If

        ' Both grids are written to the same path, under different sheet names.
        flxImportAdj.SaveExcel(sXLSFn, "Adjustment", FileFlags.IncludeFixedCells)

        'SERIAL NUMBER
        flxImportSN.SaveExcel(sXLSFn, "Serial Lot Num", FileFlags.IncludeFixedCells)

        Try
            ' This starts Excel through interop and leaves it visible for the user. Any failure is
            ' shown in a plain message box instead of ErrorDialog.
            Dim oExcel As New Microsoft.Office.Interop.Excel.ApplicationClass
            Dim X As Microsoft.Office.Interop.Excel.Workbook
            X = oExcel.Workbooks.Open(sXLSFn)
            oExcel.Visible = True
            X.Activate()


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
End Class
End Namespace
