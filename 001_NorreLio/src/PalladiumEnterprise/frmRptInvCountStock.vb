' Builds and shows a stock count report for the tracking records picked in a setup dialog, and
' keeps a second copy of the same data for Excel export. Load and the Redo button both lead to
' RefreshForm. When no setup has been accepted yet, RefreshForm clicks Redo, which shows the
' dialog, stores it in OptionsForm on OK and calls RefreshForm again. RefreshForm reads the detail
' lines into a typed dataset and adds the matching inventory rows. It hands the dataset to
' LoadReportToExport before loading the on-screen report. Any error, an empty result included,
' shows the error and reopens the dialog, so the cycle repeats until data loads or the user
' cancels.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvCountStock

    ''' <summary>
    ''' The report options form
    ''' </summary>
    Private OptionsForm As frmRptInvCountStockSetup

    ''' <summary>
    ''' The report
    ''' </summary>
    Private aReport As arStockCount

    ''' <summary>
    ''' report page count
    ''' </summary>
    Private reportPageCount As Int32 = 0


    ''' <summary>
    ''' Drops the report reference, disposes the viewer and then forces a collection; any exception
    ''' is swallowed so it does not escape the closing event.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Restores the main window first when it is minimized, then raises it above this report.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        ' Reusing the stored setup form keeps the user's earlier list selections and location; a
        ' new form is made only while no setup has been accepted.
        Dim SetupForm As frmRptInvCountStockSetup = If(OptionsForm Is Nothing, New frmRptInvCountStockSetup(), OptionsForm)

        Dim Result As DialogResult = SetupForm.ShowDialog(Me)

        ' On cancel the report form closes only when no setup was ever accepted or the viewer
        ' holds no pages; otherwise the earlier report stays on screen.
        If Result <> Windows.Forms.DialogResult.OK Then
            'If we don't have the option form then cancel out
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' OptionsForm must be set before RefreshForm runs, because its first check would
            ' otherwise click Redo again and reopen the dialog.
            OptionsForm = SetupForm

            ' Refresh the form now with the new data
            RefreshForm()
        End If

    End Sub

    Private Sub frmRptInvCountStock_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' Tints every toolstrip inside the viewer; failures are ignored so the report still
            ' loads.
            For Each objToolStrips As Control In Viewer1.Controls
                If TypeOf objToolStrips Is ToolStrip Then
                    objToolStrips.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch

        End Try

        Call RefreshForm()


    End Sub

    ''' <summary>
    ''' Refreshes the form based on what is in the data grid, sends back nothing.
    ''' </summary>
    Public Sub RefreshForm()

        'Validation
        If OptionsForm Is Nothing Then
            ' this should not happen
            btnRedo.PerformClick()
            ' If the user pressed OK, Redo has already run RefreshForm again, so this call stops
            ' here rather than continue without options.
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Create a new report 
            aReport = New arStockCount

            ' Create the datasets
            Dim dsStockCount As New dsStockCount
            ' Stays 0 until the first data row supplies its journal ID; later rows leave it
            ' unchanged, so only that journal's accounts are read below.
            Dim lngDocID As Long = 0

            'Create all the queries
            Dim cmdStockCount As New SqlCommand
            cmdStockCount.CommandTimeout = PL_ReportTimeout
            cmdStockCount.Connection = cn

            ' Unit value is value divided by quantity, forced to 0 when either is 0: value 50 and
            ' quantity 5 give 10, quantity 0 gives 0. For Stock Count sources the source column
            ' shows 'SC/' plus the adjustment document ID when one exists, otherwise the plain
            ' source text.
            Dim strSQL As String = "SELECT	tblInvTrackingDT.intLineNo, tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTrackingDT.decOnHand, tblInvTrackingDT.decQty" _
                & ", tblInvTracking.lngJourID, CASE WHEN tblInvTrackingDT.decValue = 0 OR tblInvTrackingDT.decQty = 0 THEN 0 ELSE ISNULL(tblInvTrackingDT.decValue / tblInvTrackingDT.decQty, 0) END, tblInvTrackingDT.decValue, tblInvTracking.lngInvTrackID" _
                & ", ( CASE WHEN tblInvTracking.strSource = 'Stock Count' THEN" _
                & "( CASE WHEN ( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngInvTrackID = tblInvTrackingDT.lngInvTrackID ) = 0 THEN tblInvTracking.strSource ELSE ( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblInvTracking.strSource) FROM tblInvAdjDoc WHERE tblInvAdjDoc.lngInvTrackID = tblInvTrackingDT.lngInvTrackID ) END )" _
                & " ELSE tblInvTracking.strSource" _
                & " END) AS strSource, tblInvTracking.dteJournalDate, tblInvTracking.strComment, tblInvTracking.strUserName" _
                & " FROM tblInvTrackingDT" _
                & " INNER JOIN tblInvTracking" _
                & " ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" _
                & " INNER JOIN tblInv" _
                & " ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber" _
                & " WHERE tblInvTrackingDT.lngInvTrackID IN ("
            ' All selected tracking IDs travel in one comma-separated parameter passed to
            ' fnSplitStringAsTable with a comma separator, so any number of selections needs a
            ' single parameter.
            strSQL &= "(SELECT * FROM fnSplitStringAsTable(@SQTrackID, ',')))"

            Dim selectedTrackingIDs As New List(Of String)
            ' iterate over each selected item and build comma separated string ID
            For Each selectedStockCount As ListViewItem In OptionsForm.lvwStockCounts.SelectedItems
                selectedTrackingIDs.Add(selectedStockCount.Text)
            Next
            ' For example, selected items 12 and 15 give the parameter value '12,15'.
            cmdStockCount.Parameters.AddWithValue("@SQTrackID", String.Join(",", selectedTrackingIDs.ToArray()))

            ' Rows come back in line-number order, which is the order they are added to the
            ' dataset.
            strSQL &= " ORDER BY tblInvTrackingDT.intLineNo"


            cmdStockCount.CommandText = strSQL
            ' Collects each row's part number for the inventory lookup below; it stays empty when
            ' the reader returns no rows, and that skips the lookup.
            Dim strPartNumbers As String = ""
            ' Get the report data
            Using drStockCount As SqlDataReader = cmdStockCount.ExecuteReader

                ' Process the stock count data reader
                Do While drStockCount.Read
                    ' Add a row of data for every selected stock count
                    Dim drNewDataRow As DataRow = dsStockCount.tblStockCount.Rows.Add()
                    drNewDataRow.Item(0) = CType(drStockCount.Item(0), Int32)
                    ' adding a comma so where this is passed into TVF in instring IN condition will have a
                    ' comma at end of last data to ensure correct processing at TVF
                    strPartNumbers += CStr(drStockCount.Item(1)).Replace(",", "@;@") & ","
                    drNewDataRow.Item(1) = CStr(drStockCount.Item(1))
                    drNewDataRow.Item(2) = CStr(drStockCount.Item(2))
                    ' Column 3 is on-hand plus quantity, e.g. on hand 10 and quantity -2 give 8;
                    ' columns 4 and 5 keep the two parts.
                    drNewDataRow.Item(3) = CDec(drStockCount.Item(3)) + CDec(drStockCount.Item(4))
                    drNewDataRow.Item(4) = CDec(drStockCount.Item(3))
                    drNewDataRow.Item(5) = CDec(drStockCount.Item(4))
                    drNewDataRow.Item(6) = CType(drStockCount.Item(6), Decimal)
                    drNewDataRow.Item(7) = CType(drStockCount.Item(7), Decimal)
                    drNewDataRow.Item(8) = CType(drStockCount.Item(8), Decimal)
                    drNewDataRow.Item(9) = CStr(drStockCount.Item(9))
                    ' The journal date is stored as short date text in the current culture, not as
                    ' a date value.
                    drNewDataRow.Item(10) = CDate(drStockCount.Item(10)).ToShortDateString()
                    drNewDataRow.Item(11) = CStr(drStockCount.Item(11))
                    ' The user name goes to column 17; this loop leaves columns 12 to 16 unset.
                    drNewDataRow.Item(17) = CStr(drStockCount.Item(12))
                    ' get Journal ID from Tracking table
                    If lngDocID = 0 Then lngDocID = drStockCount.Item(5)

                Loop
                drStockCount.Close()
            End Using

            ' special handling when no records found
            If strPartNumbers.Length > 0 Then
                ' trim last redundant ,
                strPartNumbers = strPartNumbers.TrimEnd(","c)
                ' Fetches inventory rows for the chosen location, limited to the distinct listed
                ' part numbers with '@;@' turned back into commas; they fill the tblInv table of
                ' the same dataset.
                Dim cmdDS2 As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT Replace(Value,'@;@',',') FROM dbo.fnSplitStringAsTable(@SQCriteria, ','))", cn)
                cmdDS2.Parameters.AddWithValue("@SQLocationCriteria", OptionsForm.cboLocation.Text)
                cmdDS2.Parameters.AddWithValue("@SQCriteria", strPartNumbers)
                Dim daDS2 As New SqlDataAdapter(cmdDS2)
                daDS2.Fill(dsStockCount, "tblInv")
            End If

            ' Load account legend
            Dim acctLegend As New clAcctLegend(False, Nothing)

            'Get Book Actual G/L acccount from fuction clAcctLegend
            Dim cmdDS5 As New SqlCommand("SELECT tblJournalEnt.intGLNumber, tblAccounts.strDesc FROM tblJournalEnt INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " _
                            & "WHERE tblJournalEnt.lngJourID = @SQDocID", cn)
            ' Uses the journal ID of the first detail row, or 0 when no row was read.
            cmdDS5.Parameters.AddWithValue("@SQDocID", lngDocID)

            Using drDS5 As SqlDataReader = cmdDS5.ExecuteReader
                Do While drDS5.Read
                    ' Each journal line's GL number is tested against the expenses type of the
                    ' account legend.
                    If acctLegend.IsCorrectAccount(drDS5.Item(0), clAcctLegend.enumAccountLegendType.lAL_TYPE_EXPENSES) Then

                        Dim strAccountNum As String = drDS5.Item(0)
                        Dim strAccountDesc As String = drDS5.Item(1)

                    End If
                Loop
                ' Added Close()
                drDS5.Close()
            End Using

            ' Check that we actually have data in our dataset
            If dsStockCount.Tables(0).Rows.Count = 0 Then
                ' This exception is caught below like any other error, so an empty result shows a
                ' message and reopens the setup dialog.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            Else
                ' if so export the coverage dataset
                LoadReportToExport(dsStockCount)
                ' Merge our data
                aReport.DsStockCount1.Merge(dsStockCount)
                ' Load the report into the form, fix up a few formatting options

                ' Create the report filters
                aReport.ReportFooter.Value = PL_ReportFooter
                aReport.CoName.Value = PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                ' Load the report
                Viewer1.LoadDocument(aReport)

            End If
        Catch exError As Exception
            ' Shows the error and reopens the setup dialog; OK there runs RefreshForm again, and
            ' cancel may close this form.
            ErrorDialog.Show(exError, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Runs after success and after errors alike; a failing close is ignored so it
                ' cannot replace the error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' PDF and Word take the document shown in the viewer; the email handlers pass True and the
    ''' plain export handlers pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        'Export the report in pdf format and email
        clExportReports.arSectionExportToPDF(PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, True)

    End Sub

    ''' <summary>
    ''' Excel uses the separate export report instead of the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        'Export the report to excel and email. Call the export function.
        clExportReports.arSectionExportToExcel(PL_CurrentCompanyName & " - " & Me.Text, aReportExport.Document, True)

    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        'Export the report to word and email
        clExportReports.arSectionExportToWord(PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, True)

    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        'Export the report to pdf
        clExportReports.arSectionExportToPDF(PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, False)

    End Sub

    ''' <summary>
    ''' Built by LoadReportToExport; it stays Nothing until a refresh has found data, and the Excel
    ''' handlers depend on it.
    ''' </summary>
    Public aReportExport As arStockCount

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        'Export the report to excel
        clExportReports.arSectionExportToExcel(PL_CurrentCompanyName & " - " & Me.Text, aReportExport.Document, False)

    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        'Export the report to word
        clExportReports.arSectionExportToWord(PL_CurrentCompanyName & " - " & Me.Text, Viewer1.Document, False)
    End Sub

    ''' <summary>
    ''' Builds the Excel copy from the given dataset with the same data, footer and company name.
    ''' Every TextBox and Label is set to no-wrap, and headers are hidden page by page through
    ''' RemovePageHeader while Run renders it.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)

        ' The page counter must restart for each new export report, because RemovePageHeader uses
        ' it to tell the first page from later ones.
        reportPageCount = 0

        aReportExport = New arStockCount

        aReportExport.DsStockCount1.Merge(dataSet)
        aReportExport.ReportFooter.Value = PL_ReportFooter
        aReportExport.CoName.Value = PL_CurrentCompanyName


        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim txtData As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                ' Controls are matched by runtime type name, so only types named exactly TextBox
                ' or Label get the no-wrap setting.
                If (aReportExport.Sections.Item(i).Controls.Item(j).GetType().Name = "TextBox") Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If (aReportExport.Sections.Item(i).Controls.Item(j).GetType().Name = "Label") Then
                    CType(aReportExport.Sections.Item(i).Controls.Item(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        'call remove header when each page starts rendering
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        ' run report to start rendering to page
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Handles each page start of the export report. Page 1 keeps Section2 and later pages hide it,
    ''' while Section5 and the ReportInfo1 control are hidden on every page; on the third page, for
    ''' example, the counter reads 3, so Section2 is hidden too.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        reportPageCount = reportPageCount + 1
        If (reportPageCount > 1) Then
            TryCast(sender, arStockCount).Sections("Section2").Visible = False
        End If

        TryCast(sender, arStockCount).Sections("Section5").Visible = False
        TryCast(sender, arStockCount).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub
End Class
End Namespace
