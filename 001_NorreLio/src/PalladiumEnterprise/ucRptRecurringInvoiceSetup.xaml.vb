' Builds a recurring-invoice report from contract billing data for a chosen journal-date range, in
' either a summary layout or a detail layout chosen by two option buttons. On load the control
' finds the Windows Forms form that hosts it, defaults to summary, and sets both date pickers to
' the session date. The OK handler checks the range and calls LoadQuery to fill a fresh dataset
' from SQL Server. It then calls LoadReportToExport to build and run a separate no-wrap copy, and
' finally fills the on-screen report and opens it in a viewer. Closing the viewer closes the host
' form, while Cancel only hides it.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Interop
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptRecurringInvoiceSetup
	Private dteMaxJourDate As Date
	Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Stays Nothing unless the control sits in an ElementHost whose parent is a Form, and every
    ''' handler checks it before use.
    ''' </summary>
    Dim parentForm As Form = Nothing
    Public aReport As arRecurringInvoice
    Public aReportDT As arRecurringInvoiceDT
    ''' <summary>
    ''' Replaced on every query and again on failure, so the OK handler always counts rows from the
    ''' latest run.
    ''' </summary>
    Dim myDataSet As New dsRecurringInvoice
    Public strReportName As String
    ''' <summary>
    ''' When True, OK rebuilds the report objects without opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Reset to 0 by LoadReportToExport and raised by RemovePageHeader once per page, so only page
    ''' 1 keeps Section2.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arRecurringInvoice
    Public aReportDTExport As arRecurringInvoiceDT
    ''' <summary>
    ''' Blocks re-entry into the OK handler while a report is being built, and is cleared in that
    ''' handler's Finally.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Opens cn if needed and runs one of two queries chosen by the option buttons. Each result row
    ''' is copied into the matching dataset table with type conversion, and the connection is closed
    ''' afterwards.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            myDataSet = New dsRecurringInvoice
            Dim cmdLoad As New SqlCommand
            cmdLoad.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmdLoad.Connection = cn
            ' If neither option is checked, CommandText stays empty, so ExecuteReader throws and
            ' the Catch runs.
            If optSummary.IsChecked = True Then

                aReport = New arRecurringInvoice
                ' One row per contract. The correlated MIN gives the earliest next-invoice date
                ' among the contract's lines, or NULL when it has none. The inner join drops
                ' contracts whose customer is not in tblCustomers, and both date bounds are
                ' inclusive.
                cmdLoad.CommandText = "SELECT (SELECT MIN(D.dtpNextInvoiceDate) FROM tblContractBillDT D WHERE D.strContDocID = M.strContDocID)  AS NextInvoiceDate, M.strContBillType AS ContractType, M.strContDocID AS ContractNumber, M.strCustName AS CustomerNumber, C.strCustDesc AS CustomerName, M.strReference AS Reference, ISNULL(M.decSubTotal,0) AS PriceExcl, ISNULL(M.decVAT, 0) AS TAX, ISNULL(M.decTotal, 0) AS PriceIncl FROM tblContractBill M INNER JOIN tblCustomers C ON M.strCustName = C.strCustName WHERE (M.dteJournalDate >= @SQStart) AND (M.dteJournalDate <= @SQEnd)"
            ElseIf optDetail.IsChecked = True Then
                aReportDT = New arRecurringInvoiceDT
                ' One row per contract line, ordered by customer, contract and part so that the
                ' detail layout groups lines together. PriceIncl is computed here as the line
                ' total plus the line tax.
                cmdLoad.CommandText = "SELECT D.dtpNextInvoiceDate AS NextInvoiceDate, M.strContBillType AS ContractType, M.strContDocID AS ContractNumber, M.strCustName AS CustomerNumber, C.strCustDesc AS CustomerName, M.strReference AS Reference, ISNULL(D.decLineTotExc,0) AS PriceExcl, ISNULL(D.decLineTaxAmt,0) AS TAX, (ISNULL(D.decLineTotExc ,0) + ISNULL(D.decLineTaxAmt, 0)) AS PriceIncl, D.strPartNumber AS ItemCode, D.strPartDesc AS ItemDesc, ISNULL(D.decQty,0) AS Quantity, D.strLocation AS Location FROM tblContractBillDT D INNER JOIN tblContractBill M ON M.strContDocID = D.strContDocID INNER JOIN tblCustomers C ON M.strCustName = C.strCustName WHERE (M.dteJournalDate >= @SQStart) AND (M.dteJournalDate <= @SQEnd) ORDER BY M.strCustName,C.strCustDesc, M.strContDocID,D.strPartNumber,D.strPartDesc"

            End If

            ' Both query texts use the same two parameter names, so they are bound once after the
            ' query is chosen.
            cmdLoad.Parameters.AddWithValue("@SQStart", dtpStart.DateTime)
            cmdLoad.Parameters.AddWithValue("@SQEnd", dtpFinish.DateTime)

            Using drLoad As SqlDataReader = cmdLoad.ExecuteReader
                With drLoad
                    Do While .Read
                        If optSummary.IsChecked = True Then
                            Dim myRow As DataRow = myDataSet.tblRecurringInvoiceSummary.Rows.Add
                            ' Column 0 is NextInvoiceDate in both queries. NULL becomes an empty
                            ' string, and any other value is stored as a short-date string in the
                            ' current culture, so the dataset holds text rather than a date.
                            If drLoad.IsDBNull(0) Then
                                myRow("NextInvoiceDate") = String.Empty
                            Else
                                myRow("NextInvoiceDate") = CDate(.Item("NextInvoiceDate")).ToShortDateString
                            End If
                            ' CStr throws on a NULL text column and sends control to the Catch.
                            ' The price columns are wrapped in ISNULL in SQL, so CDec receives 0
                            ' for them instead.
                            myRow.Item("ContractType") = CStr(.Item("ContractType"))
                            myRow.Item("ContractNumber") = CStr(.Item("ContractNumber"))
                            myRow.Item("CustomerNumber") = CStr(.Item("CustomerNumber"))
                            myRow.Item("CustomerName") = CStr(.Item("CustomerName"))
                            myRow.Item("Reference") = CStr(.Item("Reference"))

                            myRow.Item("PriceExcl") = CDec(.Item("PriceExcl"))
                            ' The reader alias TAX is written to the dataset column named Tax.
                            myRow.Item("Tax") = CDec(.Item("TAX"))
                            myRow.Item("PriceIncl") = CDec(.Item("PriceIncl"))
                        ElseIf optDetail.IsChecked = True Then
                            Dim myRow As DataRow = myDataSet.tblRecurringInvoiceDetails.Rows.Add
                            If drLoad.IsDBNull(0) Then
                                myRow("NextInvoiceDate") = String.Empty
                            Else
                                myRow("NextInvoiceDate") = CDate(.Item("NextInvoiceDate")).ToShortDateString
                            End If
                            myRow.Item("ContractType") = CStr(.Item("ContractType"))
                            myRow.Item("ContractNumber") = CStr(.Item("ContractNumber"))
                            myRow.Item("CustomerNumber") = CStr(.Item("CustomerNumber"))
                            myRow.Item("CustomerName") = CStr(.Item("CustomerName"))
                            myRow.Item("Reference") = CStr(.Item("Reference"))
                            myRow.Item("PriceExcl") = CDec(.Item("PriceExcl"))
                            myRow.Item("Tax") = CDec(.Item("TAX"))
                            myRow.Item("PriceIncl") = CDec(.Item("PriceIncl"))
                            myRow.Item("ItemCode") = CStr(.Item("ItemCode"))
                            myRow.Item("ItemDescription") = CStr(.Item("ItemDesc"))

                            ' Joins code and description with one space, so "P100" and "Bolt" give
                            ' "P100 Bolt".
                            myRow.Item("ItemDetails") = CStr(.Item("ItemCode")) & " " & CStr(.Item("ItemDesc"))
                            myRow.Item("Quantity") = CDec(.Item("Quantity"))
                            myRow.Item("Location") = CStr(.Item("Location"))
                        End If
                    Loop
                    .Close()
                End With
            End Using
        Catch ex As Exception
            ' The error is shown and not rethrown. The dataset is emptied, so the caller finds no
            ' rows and cancels the report.
            myDataSet = New dsRecurringInvoice
            Dim ocErrorForm As New DXChildErrorDialog()
            ocErrorForm.Show(ex, False)
            ocErrorForm.ShowDialog()
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed. Errors during the close are swallowed.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptRecurringInvoiceSetup_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            ' Walks from the WPF visual to its window handle, then to the ElementHost owning that
            ' handle, then to the host's parent Form. If the handle does not belong to an
            ' ElementHost, TryCast yields Nothing and reading Parent throws, which skips the
            ' defaults below.
            Dim currentCountrySource As HwndSource = TryCast(PresentationSource.FromVisual(Me), HwndSource)
            If currentCountrySource IsNot Nothing Then
                Dim ChartHostingControl As Forms.Integration.ElementHost = TryCast(Form.FromChildHandle(currentCountrySource.Handle), Forms.Integration.ElementHost)
                parentForm = TryCast(ChartHostingControl.Parent, Form)
            End If

            ' Checks summary only when neither option is set, so an earlier choice is kept.
            If Not optSummary.IsChecked And Not optDetail.IsChecked Then
                optSummary.IsChecked = True
            End If

            ' Both pickers start on the session date, which gives a one-day range.
            dtpStart.Text = mSysVariables.dteSessionDate
            dtpFinish.Text = mSysVariables.dteSessionDate

        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = False Then
            Try
                ' Rejects a reversed range before IsLoading is set, so the early return leaves the
                ' guard open.
                If dtpStart.DateTime > dtpFinish.DateTime Then
                    Windows.MessageBox.Show("Start date cannot be after ending date.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                    Return
                End If
                IsLoading = True
                ' LoadQuery shows its own errors and leaves an empty dataset, so the row check
                ' below then cancels with NoDataFoundException.
                LoadQuery()
                If optSummary.IsChecked Then
                    strReportName = "RecurringInvoiceSummary"
                    If myDataSet.Tables("tblRecurringInvoiceSummary").Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    ' The export copy is built and run before the viewer's report is filled. It
                    ' reads myDataSet directly.
                    LoadReportToExport(myDataSet)
                    ' aReport was replaced with a new instance in LoadQuery, so this object
                    ' carries no rows from an earlier run.
                    aReport.DsRecurringInvoice.Merge(myDataSet)
                    aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReport.StartDate.Value = dtpStart.DateTime
                    aReport.FinishDate.Value = dtpFinish.DateTime
                    aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReport.Footer.Value = mSystemVariables.PL_ReportFooter
                    ' On a redo only the report objects are refreshed and no viewer is opened
                    ' here.
                    If Not IsRedo Then
                        Dim ocRpt As New RptReportViewer(Nothing)
                        ocRpt.objUserControl = Me
                        ocRpt.objParentForm = parentForm
                        ocRpt.strReportFilterName = Common.strRecurringInvoice
                        ocRpt.btnRedo.Visibility = Windows.Visibility.Visible
                        ocRpt.Title = "Recurring Invoice"
                        ocRpt.vvReport.LoadDocument(aReport)
                        ocRpt.Show()
                        ' Attached after Show, so when the user closes the viewer, the host form
                        ' is closed with Cancel.
                        AddHandler ocRpt.Closed, AddressOf RptReportViewerClosed
                    End If
                ElseIf optDetail.IsChecked Then
                    strReportName = "RecurringInvoiceDetails"
                    If myDataSet.Tables("tblRecurringInvoiceDetails").Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    LoadReportToExport(myDataSet)
                    aReportDT.dsRecurringInvoice.Merge(myDataSet)
                    aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                    aReportDT.StartDate.Value = dtpStart.DateTime
                    aReportDT.FinishDate.Value = dtpFinish.DateTime
                    aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                    aReportDT.Footer.Value = mSystemVariables.PL_ReportFooter
                    If Not IsRedo Then
                        Dim ocRpt As New RptReportViewer(Nothing)
                        ocRpt.objUserControl = Me
                        ocRpt.objParentForm = parentForm
                        ocRpt.strReportFilterName = Common.strRecurringInvoice
                        ocRpt.btnRedo.Visibility = Windows.Visibility.Visible
                        ocRpt.Title = "Recurring Invoice"
                        ocRpt.vvReport.LoadDocument(aReportDT)
                        ocRpt.Show()
                        AddHandler ocRpt.Closed, AddressOf RptReportViewerClosed
                    End If
                End If
                ' The host is hidden rather than closed, so it stays alive until the viewer's
                ' Closed handler closes it.
                If Not IsNothing(parentForm) Then
                    parentForm.DialogResult = DialogResult.OK
                    parentForm.Hide()
                End If
                IsLoading = False
            Catch ex As Exception
                Dim ocErrorForm As New DXChildErrorDialog()
                ocErrorForm.Show(ex, False)
                ocErrorForm.ShowDialog()
            Finally
                Try
                    IsLoading = False
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Closes the host form outright, unlike Cancel, which only hides it.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the host form and this control's state survive for reuse.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Builds a separate instance of the layout that matches the selected option. Every TextBox and
    ''' Label is set to NoWrap, the page handler is hooked, and Run is called so the pages are
    ''' generated now.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset before Run, so the first page of this run counts as 1 in RemovePageHeader.
        reportPageCount = 0
        If optSummary.IsChecked Then
            aReportExport = New arRecurringInvoice
            aReportExport.DsRecurringInvoice.Merge(myDataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = dtpStart.DateTime
            aReportExport.FinishDate.Value = dtpFinish.DateTime
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
            Dim tx As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lx As New GrapeCity.ActiveReports.SectionReportModel.Label
            ' Matches controls by runtime type name only. Controls of any other type keep their
            ' wrap setting.
            For x As Integer = 0 To aReportExport.Sections.Count - 1 Step 1
                For y As Integer = 0 To aReportExport.Sections(x).Controls.Count - 1 Step 1
                    If aReportExport.Sections(x).Controls(y).GetType.Name = "TextBox" Then
                        DirectCast(DirectCast(aReportExport.Sections(x).Controls(y), Object), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(x).Controls(y).GetType.Name = "Label" Then
                        DirectCast(DirectCast(aReportExport.Sections(x).Controls(y), Object), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' A new instance is created on every call, so the handler is attached once per report
            ' object.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            ' Run raises PageStart for each page, and the visibility changes made there apply
            ' while that page is laid out.
            aReportExport.Run()
        ElseIf optDetail.IsChecked Then
            aReportDTExport = New arRecurringInvoiceDT
            aReportDTExport.dsRecurringInvoice.Merge(myDataSet)
            aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportDTExport.StartDate.Value = dtpStart.DateTime
            aReportDTExport.FinishDate.Value = dtpFinish.DateTime
            aReportDTExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportDTExport.Footer.Value = mSystemVariables.PL_ReportFooter
            Dim tx As New GrapeCity.ActiveReports.SectionReportModel.TextBox
            Dim lx As New GrapeCity.ActiveReports.SectionReportModel.Label
            For x As Integer = 0 To aReportDTExport.Sections.Count - 1 Step 1
                For y As Integer = 0 To aReportDTExport.Sections(x).Controls.Count - 1 Step 1
                    If aReportDTExport.Sections(x).Controls(y).GetType.Name = "TextBox" Then
                        DirectCast(DirectCast(aReportDTExport.Sections(x).Controls(y), Object), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections(x).Controls(y).GetType.Name = "Label" Then
                        DirectCast(DirectCast(aReportDTExport.Sections(x).Controls(y), Object), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Shared by both layouts and cast to the one matching the selected option, so the option must
    ''' not change during Run. Every page hides Section5 and the ReportInfo1 control in Section2,
    ''' and from page 2 on Section2 is hidden entirely. For a three-page run, page 1 shows Section2
    ''' without ReportInfo1, and pages 2 and 3 have no Section2.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If optSummary.IsChecked Then
            ' The page counter is 1 on the first page, so this test fails there and the header
            ' stays visible.
            If reportPageCount > 1 Then
                TryCast(sender, arRecurringInvoice).Sections.Item("Section2").Visible = False
            End If
            TryCast(sender, arRecurringInvoice).Sections.Item("Section5").Visible = False
            TryCast(sender, arRecurringInvoice).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        ElseIf optDetail.IsChecked Then
            If reportPageCount > 1 Then
                TryCast(sender, arRecurringInvoiceDT).Sections.Item("Section2").Visible = False
            End If
            TryCast(sender, arRecurringInvoiceDT).Sections.Item("Section5").Visible = False
            TryCast(sender, arRecurringInvoiceDT).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
        End If
    End Sub
End Class
End Namespace
