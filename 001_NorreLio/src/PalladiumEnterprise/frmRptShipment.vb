' Displays a shipment report in an ActiveReports viewer, using one of four section reports chosen
' by two setup options: summary or detailed, and grouped by customer or by delivery route. Loading
' the form calls RefreshForm. If no setup form has been accepted yet, RefreshForm opens the setup
' dialog through the Redo button, and that handler calls it again once the user confirms.
' RefreshForm queries SQL Server over the shared connection into a typed dataset, has
' LoadReportToExport build and run a second, no-wrap copy of the same report, then loads its own
' copy into the viewer. PDF and Word output take the viewer document, while Excel output takes the
' export copy picked by the flags LoadReportToExport records.
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptShipment

#Region " global Variables "

    ''' <summary>
    ''' Setup dialog last accepted with OK, and Nothing until then. It is kept and shown again on
    ''' Redo so the earlier selections reappear. RefreshForm, LoadReportToExport and
    ''' RemovePageHeader all read the current options from it.
    ''' </summary>
    Dim OptionsForm As frmRptShipmentSetup

    ''' <summary>
    ''' Viewer copies of the four report kinds. RefreshForm creates only the one matching the
    ''' current options, so the other three stay Nothing or keep whatever they held before.
    ''' </summary>
    Private aReport As arShipmentSummary
    Private aReportDelRoute As arShipmentSummaryDR
    Private aReportDT As arShipment
    Private aReportDTDelRoute As arShipmentDR

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToParent()

    End Sub

    ''' <summary>
    ''' Builds the first report as soon as the form loads; with no accepted options yet, this goes
    ''' straight to the setup dialog.
    ''' </summary>
    Private Sub frmRptShipment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Drops the references to the viewer reports and disposes the viewer before forcing a
    ''' collection; any exception raised on the way is swallowed, so closing always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If

            If aReportDelRoute IsNot Nothing Then
                aReportDelRoute = Nothing
            End If

            If aReportDT IsNot Nothing Then
                aReportDT = Nothing
            End If

            If aReportDTDelRoute IsNot Nothing Then
                aReportDTDelRoute = Nothing
            End If

            'Clear all components
            Viewer1.Dispose()

            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()

        Catch

        End Try

    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim aForm As frmRptShipmentSetup
        ' The first time, a new setup dialog is made; afterwards the accepted one is reused, so
        ' its controls still show the previous choices.
        If OptionsForm Is Nothing Then
            aForm = New frmRptShipmentSetup
        Else
            aForm = OptionsForm
        End If
        ' Only OK rebuilds the report; any other result keeps or closes what is there.
        If aForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes when nothing has been accepted yet or when the viewer
            ' shows no pages, as after a blank or failed run; otherwise the report already on
            ' screen stays.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                'Exit if there is no selected options form
                Me.Close()
            Else
                'Return selected report
                Exit Sub
            End If
        Else
            ' All old viewer reports are released before the new run, since RefreshForm only
            ' replaces the one that matches the new options.
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                If aReportDelRoute IsNot Nothing Then
                    aReportDelRoute = Nothing
                End If

                If aReportDT IsNot Nothing Then
                    aReportDT = Nothing
                End If

                If aReportDTDelRoute IsNot Nothing Then
                    aReportDTDelRoute = Nothing
                End If

                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch

            End Try

            ' The dialog is stored only after OK, so a cancelled first dialog leaves OptionsForm
            ' Nothing.
            OptionsForm = aForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Email as PDF
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click

        ' The header text is the company name and the form caption joined by " - ", e.g. company X
        ' and caption Y give "X - Y". The email and export handlers differ only in the third
        ' argument, which is True for email and False for export.
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Email as Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click

        Dim strHeaderExport As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)

        ' Excel uses the export copy built by LoadReportToExport, not the viewer document. The
        ' branch follows exportIsSummary and exportIsCustomer, set there after the copy is built.
        If exportIsSummary = True Then                   'Summary was executed
            If exportIsCustomer = True Then                  'Customer
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else                                             'Delivery Route
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportExportDelRoute.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else                                                 'Detailed was executed
            If exportIsCustomer = True Then                  'Customer
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else                                             'Delivery Route
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportDTExportDelRoute.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Email as Word
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click

        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Export as PDF
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click

        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Export as Excel
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click

        ' Makes the same choice of export copy as the Excel email handler, with False as the third
        ' argument; that copy exists once a run of that kind has reached LoadReportToExport.
        Dim strHeaderExport As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text)

        If exportIsSummary = True Then                   'Summary was executed
            If exportIsCustomer = True Then                  'Customer
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else                                             'Delivery Route
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportExportDelRoute.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Else                                                 'Detailed was executed
            If exportIsCustomer = True Then                  'Customer
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            Else                                             'Delivery Route
                Call clExportReports.arSectionExportToExcel(strHeaderExport, Me.aReportDTExportDelRoute.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Export as Word
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click

        ' Like the PDF export, Word output takes the viewer document, so it keeps the page headers
        ' the viewer shows.
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Leaves this report open and only brings the main form forward, restoring it first if it was
    ''' minimised.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Executes the report
    ''' </summary>
    ''' <remarks></remarks>
    Sub RefreshForm()
        ' Without accepted options, the Redo click opens the setup dialog, and on OK that handler
        ' calls RefreshForm again, so this call just returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The connection is opened only if it is not already open, and the Finally block below
            ' closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Summary branch: one query giving one row per shipment header.
            If OptionsForm.optSummary.Checked Then 'Summary was executed

                If OptionsForm.optCustomer.Checked Then
                    ' Only the viewer report for the chosen grouping is created. The query fills
                    ' strGroupName with either customer text or route text, so both layouts group
                    ' on the same column.
                    aReport = New arShipmentSummary
                Else
                    aReportDelRoute = New arShipmentSummaryDR
                End If

                Dim ds As New dsShipmentSum
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = cn

                'Build the SQL String
                Dim str As String = ""
                str &= "SELECT SHP.strShpDocID, SHP.dteJournalDate, SHP.dteRequired, "
                If OptionsForm.optCustomer.Checked Then
                    str &= "CONCAT(CUST.strCustName, ' - ', CUST.strCustDesc) AS strGroupName, "
                Else
                    str &= "CONCAT(DEL.strDelRouteCode, ' - ', DEL.strDelRouteDesc) AS strGroupName, "
                End If

                ' strCustName is always the customer text, so route-grouped output still shows the
                ' customer on each row; in customer mode it equals strGroupName.
                str &= "CONCAT(CUST.strCustName, ' - ', CUST.strCustDesc) AS strCustName, SHP.strReference, SHP.strType, " &
                       "SHP.strTrackingNo, SHP.strWayBillNo "
                ' Both joins are inner, so shipments whose customer (or, in route mode, route) has
                ' no matching row are left out.
                str &= "FROM tblShipments SHP INNER JOIN tblCustomers CUST On SHP.strCustName = CUST.strCustName "

                If OptionsForm.optCustomer.Checked Then
                    ' The date range always applies. The name filter is added to it when not every
                    ' list item is selected, or when the list has only one item. Selected names go
                    ' in as one comma-joined string, e.g. A and B give "A,B".
                    str &= "WHERE (SHP.dteJournalDate BETWEEN @SQStart And @SQEnd) "
                    ' Example: with 5 items and all 5 selected, no name filter is added; with 5
                    ' items and 3 selected, or with a 1-item list, the IN filter is added.
                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (CUST.strCustName In (Select * FROM fnSplitStringAsTable(@SQCustName, ','))) "

                        Dim list As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            list.Add(lvw.Text)
                        Next
                        ' The parameter is added only together with the IN clause that uses it.
                        cmd.Parameters.AddWithValue("@SQCustName", String.Join(",", list.ToArray()))
                    End If
                    str &= "ORDER BY CUST.strCustName, SHP.strShpDocID"
                Else

                    ' Route mode adds the route join here and matches on the route code stored on
                    ' the shipment header.
                    str &= "INNER JOIN tblDeliveryRoutes DEL ON SHP.strDelRouteCode = DEL.strDelRouteCode " &
                         "WHERE (SHP.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (DEL.strDelRouteCode IN (SELECT * FROM fnSplitStringAsTable(@SQDelRouteCode, ','))) "

                        Dim list As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            list.Add(lvw.Text)
                        Next
                        cmd.Parameters.AddWithValue("@SQDelRouteCode", String.Join(",", list.ToArray()))
                    End If
                    str &= "ORDER BY DEL.strDelRouteCode, SHP.strShpDocID"
                End If


                cmd.CommandText = str
                ' BETWEEN includes both ends; the picker values are passed as they are, including
                ' any time-of-day part.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' The reader is closed before the connection is used by the next step and then
                ' closed in Finally.
                Using reader As SqlDataReader = cmd.ExecuteReader

                    While reader.Read
                        ' Rows.Add with no values adds an empty row, and the fields are then set
                        ' by position, so these indexes must follow the column order of
                        ' tblShipments in dsShipmentSum.
                        With ds.tblShipments.Rows.Add
                            .Item(0) = CStr(reader.Item("strShpDocID"))
                            .Item(1) = CDate(reader.Item("dteJournalDate"))
                            .Item(2) = CDate(reader.Item("dteRequired"))
                            .Item(3) = CStr(reader.Item("strGroupName"))
                            .Item(4) = CStr(reader.Item("strCustName"))
                            .Item(5) = CStr(reader.Item("strReference"))
                            .Item(6) = CStr(reader.Item("strType"))
                            .Item(7) = CStr(reader.Item("strTrackingNo"))
                            .Item(8) = CStr(reader.Item("strWayBillNo"))
                        End With
                    End While

                    reader.Close()

                End Using

                ' Throwing here sends a blank result to the Catch below, which shows the message
                ' and reopens the setup dialog.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built from the same dataset before the viewer copy is loaded;
                ' this call also records exportIsSummary and exportIsCustomer for the Excel
                ' handlers.
                LoadReportToExport(ds)

                If OptionsForm.optCustomer.Checked Then
                    ' Merge adds the query rows into the dataset held by the report; the header
                    ' fields are then set before the viewer runs it.
                    aReport.DsShipmentSum1.Merge(ds)

                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = OptionsForm.dtpStart.Value
                    aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

                    aReport.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReport.ReportFooter.Value = PL_ReportFooter

                    ' The viewer runs and shows this report, and the PDF and Word menus then read
                    ' Viewer1.Document.
                    Viewer1.LoadDocument(aReport)
                Else
                    aReportDelRoute.DsShipmentSum1.Merge(ds)

                    aReportDelRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDelRoute.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDelRoute.FinishDate.Value = OptionsForm.dtpFinish.Value

                    aReportDelRoute.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDelRoute.ReportFooter.Value = PL_ReportFooter

                    Viewer1.LoadDocument(aReportDelRoute)
                End If
            Else
                ' Detailed branch: a line-level query followed by a per-part totals query, both
                ' filling one dataset.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                If OptionsForm.optCustomer.Checked Then
                    aReportDT = New arShipment
                Else
                    aReportDTDelRoute = New arShipmentDR
                End If

                Dim ds As New dsShipment
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = PL_ReportTimeout
                cmd.Connection = cn

                'Build the SQL String
                Dim str As String = ""
                ' strDocID is the invoice document id of each shipment line, renamed so it matches
                ' the dataset column.
                str &= "SELECT HDR.strShpDocID, HDR.dteJournalDate, HDR.dteRequired, HDR.strReference, DTL.strInvDocID AS strDocID, "

                If OptionsForm.optCustomer.Checked Then
                    str &= "CONCAT(CUST.strCustName, ' - ', CUST.strCustDesc) AS strGroupName, "
                Else
                    str &= "CONCAT(DEL.strDelRouteCode, ' - ', DEL.strDelRouteDesc) AS strGroupName, "
                End If

                ' decRemainQty is the invoice's remaining quantity less this line's shipped
                ' quantity, e.g. 10 remaining and 4 shipped give 6.
                str &= "CONCAT(CUST.strCustName, ' - ', CUST.strCustDesc) AS strCustName, DTL.strPartNumber, DTL.strPartDesc, DTL.decShpQty, " &
                       "DTL.decInvRemQty - DTL.decShpQty AS decRemainQty "
                ' Unlike the summary query, the customer is joined from the detail line rather
                ' than the header.
                str &= "FROM tblShipments HDR INNER JOIN tblShipmentsDT DTL ON HDR.strShpDocID = DTL.strShpDocID INNER JOIN " &
                    "tblCustomers CUST ON DTL.strCustName = CUST.strCustName "

                If OptionsForm.optCustomer.Checked Then
                    str &= "WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) "
                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (CUST.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCustName, ','))) "

                        Dim list As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            list.Add(lvw.Text)
                        Next
                        cmd.Parameters.AddWithValue("@SQCustName", String.Join(",", list.ToArray()))
                    End If
                    str &= "ORDER BY CUST.strCustName, HDR.strShpDocID, DTL.strInvDocID"
                Else
                    ' The route join here uses the detail line's route code, not the header's.
                    str &= "INNER JOIN tblDeliveryRoutes DEL ON DTL.strDelRouteCode = DEL.strDelRouteCode " &
                        "WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (DEL.strDelRouteCode IN (SELECT * FROM fnSplitStringAsTable(@SQDelRouteCode, ','))) "

                        Dim list As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            list.Add(lvw.Text)
                        Next
                        cmd.Parameters.AddWithValue("@SQDelRouteCode", String.Join(",", list.ToArray()))
                    End If
                    str &= "ORDER BY DEL.strDelRouteCode, HDR.strShpDocID, DTL.strInvDocID"
                End If


                cmd.CommandText = str
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using reader As SqlDataReader = cmd.ExecuteReader

                    While reader.Read
                        ' Columns are again set by position; in dsShipment, strReference comes
                        ' before strDocID and strGroupName, unlike the summary table.
                        With ds.tblShipments.Rows.Add
                            .Item(0) = CStr(reader.Item("strShpDocID"))
                            .Item(1) = CDate(reader.Item("dteJournalDate"))
                            .Item(2) = CDate(reader.Item("dteRequired"))
                            .Item(3) = CStr(reader.Item("strReference"))
                            .Item(4) = CStr(reader.Item("strDocID"))
                            .Item(5) = CStr(reader.Item("strGroupName"))
                            .Item(6) = CStr(reader.Item("strCustName"))
                            .Item(7) = CStr(reader.Item("strPartNumber"))
                            .Item(8) = CStr(reader.Item("strPartDesc"))
                            .Item(9) = CDec(reader.Item("decShpQty"))
                            .Item(10) = CDec(reader.Item("decRemainQty"))
                        End With
                    End While

                    reader.Close()

                End Using

                ' This second command runs on the same open connection and needs its own
                ' parameters, so the filter list and dates are added to it again.
                Dim cmdSummary As New SqlCommand
                cmdSummary.CommandTimeout = PL_ReportTimeout
                cmdSummary.Connection = cn

                'Build the SQL String for summary table
                str = ""
                ' Totals the shipped quantity per part over the same dates and filter, e.g. two
                ' lines of one part with 3 and 5 give a single row of 8.
                str &= "SELECT DTL.strPartNumber, DTL.strPartDesc, SUM(DTL.decShpQty) AS decShpQty "

                str &= "FROM tblShipments HDR INNER JOIN tblShipmentsDT DTL ON HDR.strShpDocID = DTL.strShpDocID INNER JOIN " &
                    "tblCustomers CUST ON DTL.strCustName = CUST.strCustName "

                ' The WHERE and name filter repeat the line query's exactly, so the totals cover
                ' the same lines that the detail rows list.
                If OptionsForm.optCustomer.Checked Then
                    str &= "WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) "
                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (CUST.strCustName IN (SELECT * FROM fnSplitStringAsTable(@SQCustName, ','))) "

                        Dim listSum As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            listSum.Add(lvw.Text)
                        Next
                        cmdSummary.Parameters.AddWithValue("@SQCustName", String.Join(",", listSum.ToArray()))
                    End If
                Else
                    str &= "INNER JOIN tblDeliveryRoutes DEL ON DTL.strDelRouteCode = DEL.strDelRouteCode " &
                        "WHERE (HDR.dteJournalDate BETWEEN @SQStart AND @SQEnd) "
                    If OptionsForm.lvwFilter.Items.Count <> OptionsForm.lvwFilter.SelectedItems.Count Or OptionsForm.lvwFilter.Items.Count = 1 Then
                        str &= "AND (DEL.strDelRouteCode IN (SELECT * FROM fnSplitStringAsTable(@SQDelRouteCode, ','))) "

                        Dim listSum As New List(Of String)
                        For Each lvw As ListViewItem In OptionsForm.lvwFilter.SelectedItems
                            listSum.Add(lvw.Text)
                        Next
                        cmdSummary.Parameters.AddWithValue("@SQDelRouteCode", String.Join(",", listSum.ToArray()))
                    End If
                End If

                ' GROUP BY and ORDER BY follow the WHERE, so they must stay at the end of the
                ' string.
                str &= "GROUP BY DTL.strPartNumber, DTL.strPartDesc ORDER BY DTL.strPartNumber"

                cmdSummary.CommandText = str
                cmdSummary.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdSummary.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using reader As SqlDataReader = cmdSummary.ExecuteReader

                    While reader.Read
                        With ds.tblSummary.Rows.Add
                            .Item(0) = CStr(reader.Item("strPartNumber"))
                            .Item(1) = CStr(reader.Item("strPartDesc"))
                            .Item(2) = CDec(reader.Item("decShpQty"))
                        End With
                    End While

                    reader.Close()

                End Using

                ' Blankness is judged on the dataset's first table alone, after both queries have
                ' run.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(ds)

                If OptionsForm.optCustomer.Checked Then
                    aReportDT.DsShipment1.Merge(ds)

                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDT.FinishDate.Value = OptionsForm.dtpFinish.Value

                    aReportDT.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDT.ReportFooter.Value = PL_ReportFooter

                    ' The subreport gets a fresh instance and the same merged dataset, so it sees
                    ' both the line table and the totals table.
                    aReportDT.srShipment = New arShipmentSR
                    aReportDT.srShipment.DsShipment1.Merge(ds)
                    aReportDT.srShipment.DecimalPlaces.Value = PL_CurrencyDecimal

                    Viewer1.LoadDocument(aReportDT)
                Else
                    aReportDTDelRoute.DsShipment1.Merge(ds)

                    aReportDTDelRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDTDelRoute.StartDate.Value = OptionsForm.dtpStart.Value
                    aReportDTDelRoute.FinishDate.Value = OptionsForm.dtpFinish.Value

                    aReportDTDelRoute.DecimalPlaces.Value = PL_CurrencyDecimal
                    aReportDTDelRoute.ReportFooter.Value = PL_ReportFooter

                    aReportDTDelRoute.srShipment = New arShipmentSR
                    aReportDTDelRoute.srShipment.DsShipment1.Merge(ds)
                    aReportDTDelRoute.srShipment.DecimalPlaces.Value = PL_CurrencyDecimal

                    Viewer1.LoadDocument(aReportDTDelRoute)
                End If
            End If

        Catch ex As Exception
            ' Any failure, including a blank result, is shown and the setup dialog is reopened;
            ' cancelling there closes the form when the viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed, so the method returns normally from here.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        
    End Sub

    ''' <summary>
    ''' Load document from hyper link in report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ' a hyperlink has been clicked
        Dim frm As frmWHShipments = New frmWHShipments()
        ' A new shipment form opens on every click; it is shown before LoadShipment receives the
        ' link value.
        frm.Show()
        frm.LoadShipment(e.HyperLink)

    End Sub

    ''' <summary>
    ''' Load alternate report formate to SectionReport Export
    ''' </summary>
    ''' <param name="dataSet"></param>
    ''' <remarks></remarks>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Reset so that RemovePageHeader counts pages from one for the copy built below.
        reportPageCount = 0

        ' The four branches mirror RefreshForm, but each builds a separate instance used only for
        ' Excel output.
        If OptionsForm.optSummary.Checked = True Then    'Summary was executed
            If OptionsForm.optCustomer.Checked = True Then   'Customer

                'Build the Report object and export variable section object
                aReportExport = New arShipmentSummary

                aReportExport.DsShipmentSum1.Merge(dataSet)

                'Set all of the report parameters and formulas
                aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value

                aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportExport.ReportFooter.Value = PL_ReportFooter

                'Change the field width on export
                Dim ctlText As New SectionReportModel.TextBox
                Dim ctlLabel As New SectionReportModel.Label

                ' Each control in each section whose runtime type name is exactly TextBox or Label
                ' is set to no wrap.
                For Each sect As GrapeCity.ActiveReports.Section In aReportExport.Sections
                    For Each ctl As GrapeCity.ActiveReports.SectionReportModel.ARControl In sect.Controls
                        If ctl.GetType.Name = "TextBox" Then
                            CType(ctl, SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                        End If
                        If ctl.GetType.Name = "Label" Then
                            CType(ctl, SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                        End If

                    Next
                Next

                'Call procedure to remove header on all pages >1
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

                ' The handler is attached before Run, so it also fires for the first page. The
                ' copy is run here, while it is built, so the Excel handlers can export its
                ' document directly.
                Me.aReportExport.Run()

            Else                                             'Delivery Route

                'Build the Report object and export variable section object
                aReportExportDelRoute = New arShipmentSummaryDR

                aReportExportDelRoute.DsShipmentSum1.Merge(dataSet)

                'Set all of the report parameters and formulas
                aReportExportDelRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportExportDelRoute.StartDate.Value = OptionsForm.dtpStart.Value
                aReportExportDelRoute.FinishDate.Value = OptionsForm.dtpFinish.Value

                aReportExportDelRoute.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportExportDelRoute.ReportFooter.Value = PL_ReportFooter

                'Change the field width on export
                Dim ctlText As New SectionReportModel.TextBox
                Dim ctlLabel As New SectionReportModel.Label

                For Each sect As GrapeCity.ActiveReports.Section In aReportExportDelRoute.Sections
                    For Each ctl As GrapeCity.ActiveReports.SectionReportModel.ARControl In sect.Controls
                        If ctl.GetType.Name = "TextBox" Then
                            CType(ctl, SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                        End If
                        If ctl.GetType.Name = "Label" Then
                            CType(ctl, SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                        End If

                    Next
                Next

                'Call procedure to remove header on all pages >1
                AddHandler aReportExportDelRoute.PageStart, AddressOf RemovePageHeader

                ' Each new copy is a new instance, so it carries exactly one PageStart handler.
                Me.aReportExportDelRoute.Run()

            End If
        Else                                                 'Detailed was executed
            If OptionsForm.optCustomer.Checked = True Then   'Customer

                'Build the Report object and export variable section object
                aReportDTExport = New arShipment

                aReportDTExport.DsShipment1.Merge(dataSet)

                'Set all of the report parameters and formulas
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExport.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTExport.FinishDate.Value = OptionsForm.dtpFinish.Value

                aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTExport.ReportFooter.Value = PL_ReportFooter

                'Change the field width on export
                Dim ctlText As New SectionReportModel.TextBox
                Dim ctlLabel As New SectionReportModel.Label

                For Each sect As GrapeCity.ActiveReports.Section In aReportDTExport.Sections
                    For Each ctl As GrapeCity.ActiveReports.SectionReportModel.ARControl In sect.Controls
                        If ctl.GetType.Name = "TextBox" Then
                            CType(ctl, SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                        End If
                        If ctl.GetType.Name = "Label" Then
                            CType(ctl, SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                        End If

                    Next
                Next

                'Call procedure to remove header on all pages >1
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader

                Me.aReportDTExport.Run()

            Else                                             'Delivery Route

                'Build the Report object and export variable section object
                aReportDTExportDelRoute = New arShipmentDR

                aReportDTExportDelRoute.DsShipment1.Merge(dataSet)

                'Set all of the report parameters and formulas
                aReportDTExportDelRoute.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDTExportDelRoute.StartDate.Value = OptionsForm.dtpStart.Value
                aReportDTExportDelRoute.FinishDate.Value = OptionsForm.dtpFinish.Value

                aReportDTExportDelRoute.DecimalPlaces.Value = PL_CurrencyDecimal
                aReportDTExportDelRoute.ReportFooter.Value = PL_ReportFooter

                'Change the field width on export
                Dim ctlText As New SectionReportModel.TextBox
                Dim ctlLabel As New SectionReportModel.Label

                For Each sect As GrapeCity.ActiveReports.Section In aReportDTExportDelRoute.Sections
                    For Each ctl As GrapeCity.ActiveReports.SectionReportModel.ARControl In sect.Controls
                        If ctl.GetType.Name = "TextBox" Then
                            CType(ctl, SectionReportModel.TextBox).WrapMode = WrapMode.NoWrap
                        End If
                        If ctl.GetType.Name = "Label" Then
                            CType(ctl, SectionReportModel.Label).WrapMode = WrapMode.NoWrap
                        End If

                    Next
                Next

                'Call procedure to remove header on all pages >1
                AddHandler aReportDTExportDelRoute.PageStart, AddressOf RemovePageHeader

                Me.aReportDTExportDelRoute.Run()

            End If
        End If
        ' These are set only after Run returns, so if building throws, they still describe the
        ' previous kind.
        exportIsSummary = OptionsForm.optSummary.Checked
        exportIsCustomer = OptionsForm.optCustomer.Checked

    End Sub

    ''' <summary>
    ''' Remove the report header on all subsequent pages
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub RemovePageHeader(sender As Object, e As EventArgs)
        ' The counter is shared with LoadReportToExport, which zeroes it before each Run. On page
        ' 1 it is 1 and Section2 stays; on page 2 it is 2 and Section2 is hidden.
        reportPageCount += 1

        ' The report kind is read from the current options rather than from the sender, so the
        ' TryCast matches only while these options equal the ones the copy was built with.
        If OptionsForm.optSummary.Checked = True Then    'Summary was executed
            If OptionsForm.optCustomer.Checked = True Then   'Customer
                If reportPageCount > 1 Then
                    TryCast(sender, arShipmentSummary).Sections("Section2").Visible = False
                End If
                ' Section5 and the ReportInfo1 control inside Section2 are hidden on every page,
                ' the first included.
                TryCast(sender, arShipmentSummary).Sections("Section5").Visible = False      'Hide the Group Header 1 section
                TryCast(sender, arShipmentSummary).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else                                             'Delivery Route
                If reportPageCount > 1 Then
                    TryCast(sender, arShipmentSummaryDR).Sections("Section2").Visible = False
                End If
                TryCast(sender, arShipmentSummaryDR).Sections("Section5").Visible = False      'Hide the Group Header 1 section
                TryCast(sender, arShipmentSummaryDR).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        Else                                                 'Detailed was executed
            If OptionsForm.optCustomer.Checked = True Then   'Customer
                If reportPageCount > 1 Then
                    TryCast(sender, arShipment).Sections("Section2").Visible = False
                End If
                TryCast(sender, arShipment).Sections("Section5").Visible = False             'Hide the Group Header 1 section
                TryCast(sender, arShipment).Sections("Section2").Controls("ReportInfo1").Visible = False
            Else                                             'Delivery Route
                If reportPageCount > 1 Then
                    TryCast(sender, arShipmentDR).Sections("Section2").Visible = False
                End If
                TryCast(sender, arShipmentDR).Sections("Section5").Visible = False             'Hide the Group Header 1 section
                TryCast(sender, arShipmentDR).Sections("Section2").Controls("ReportInfo1").Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Export copies, one per report kind, built by LoadReportToExport and read by the Excel
    ''' handlers; each stays Nothing until its kind has been run once.
    ''' </summary>
    Public aReportExport As arShipmentSummary
    Public aReportExportDelRoute As arShipmentSummaryDR
    Public aReportDTExport As arShipment
    Public aReportDTExportDelRoute As arShipmentDR
    ''' <summary>
    ''' Record the kind of the last export copy built. Both start False, which selects the detailed
    ''' route copy.
    ''' </summary>
    Private exportIsSummary As Boolean = False
    Private exportIsCustomer As Boolean = False

    ''' <summary>
    ''' Number of pages started so far in the export copy being run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
End Class
End Namespace
