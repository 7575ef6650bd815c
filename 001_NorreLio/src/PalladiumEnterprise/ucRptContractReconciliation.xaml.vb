' Builds a two-period contract reconciliation report from contract bill lines. OK_Button_Click
' checks the date ranges, then LoadQuery fills myDataSet with one row per contract detail line,
' adds each line total whose bill journal date falls in period 1 or period 2, and drops rows that
' are zero in both periods. LoadReportToExport then runs a hidden no-wrap copy of the report for
' export, and aReport is filled and shown in RptReportViewer. Every method opens and closes the
' shared connection cn itself. LoadQuery replaces myDataSet and aReport, so it must run before
' either report is filled.
#Region " Imports "

Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

#End Region

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for ucRptContractReconciliation.xaml
''' </summary>
Partial Public Class ucRptContractReconciliation

    ''' <summary>
    ''' Found in the Loaded handler; stays Nothing when the control is not hosted in an ElementHost,
    ''' and every use checks it first.
    ''' </summary>
    Private parentForm As Form = Nothing
    ''' <summary>
    ''' Replaced on each LoadQuery, so it only ever holds the last requested run.
    ''' </summary>
    Private myDataSet As dsContractReconciliation = New dsContractReconciliation
    Public aReport As arContractReconciliation
    ''' <summary>
    ''' Public so the caller can set it; when True, OK fills aReport but opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Page counter read by RemovePageHeader; LoadReportToExport resets it before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arContractReconciliation
    ''' <summary>
    ''' Blocks a second OK click while a load is running.
    ''' </summary>
    Public IsLoading As Boolean = False

#Region " Form Code "

    Private Sub LoadQuery()
        Try
            ' The reader needs an open connection; the Finally block closes it again whatever
            ' happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Populate Unbound Datatable myDataSet.tblContractReconciliation 
            myDataSet = New dsContractReconciliation
            aReport = New arContractReconciliation
            Dim cmdComm As New System.Data.SqlClient.SqlCommand
            cmdComm.CommandTimeout = PL_ReportTimeout
            cmdComm.Connection = cn
            cmdComm.CommandText = "SELECT M.strContBillType AS ContractType, D.strContDocID AS ContractNumber, M.strCustName AS CustomerNumber, C.strCustDesc AS CustomerName, D.strPartNumber AS ItemCode, D.strPartDesc AS ItemDescription, M.strReference AS Reference FROM tblContractBillDT D INNER JOIN tblContractBill M ON D.strContDocID = M.strContDocID INNER JOIN tblCustomers C ON M.strCustName = C.strCustName ORDER BY D.strContDocID "
            Using rdr As SqlDataReader = cmdComm.ExecuteReader
                While rdr.Read 'Got a record now
                    Dim DataSetRow As DataRow
                    DataSetRow = myDataSet.tblContractReconciliation.Rows.Add() 'Add a new datarow to table
                    ' CStr on a NULL column throws, so one NULL in these fields ends the whole
                    ' load, and the error goes to OK_Button_Click.
                    DataSetRow("ContractType") = CStr(rdr("ContractType"))
                    DataSetRow("ContractNumber") = CStr(rdr("ContractNumber"))
                    DataSetRow("CustomerNumber") = CStr(rdr("CustomerNumber"))
                    DataSetRow("CustomerName") = CStr(rdr("CustomerName"))
                    DataSetRow("Reference") = CStr(rdr("Reference"))
                    DataSetRow("ItemCode") = CStr(rdr("ItemCode"))
                    DataSetRow("ItemDescription") = CStr(rdr("ItemDescription"))
                    DataSetRow("ItemDetails") = CStr(rdr("ItemCode")) & " " & CStr(rdr("ItemDescription"))
                    ' Both period totals start at zero so the later queries can add to them.
                    DataSetRow("PriceExclPeriod1") = 0D
                    DataSetRow("PriceExclPeriod2") = 0D
                End While
                rdr.Close()
            End Using

            Dim cmdComm1 As New System.Data.SqlClient.SqlCommand
            cmdComm1.CommandTimeout = PL_ReportTimeout
            cmdComm1.Connection = cn
            cmdComm1.CommandText = "SELECT tblContractBillDT.strContDocID, tblContractBillDT.decLineTotExc, tblContractBillDT.strPartNumber FROM tblContractBillDT INNER JOIN tblContractBill ON tblContractBill.strContDocID = tblContractBillDT.strContDocID WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) "
            cmdComm1.Parameters.AddWithValue("@SQStart", dtpStartDatePeriod1.DateTime)
            cmdComm1.Parameters.AddWithValue("@SQFinish", dtpEndDatePeriod1.DateTime)
            Using rdr As SqlDataReader = cmdComm1.ExecuteReader
                While rdr.Read 'Got a record now
                    Dim ContractID As String = CStr(rdr(0))
                    Dim Price As Decimal = CDec(rdr(1))
                    Dim ItemCode As String = CStr(rdr(2))
                    ' Each period row is added to every grid row with the same contract and item.
                    ' If contract C1 has two detail lines for item X, worth 40 and 60 in period 1,
                    ' there are two C1/X grid rows and each ends with 100.
                    For Each aRow As DataRow In myDataSet.tblContractReconciliation.Rows
                        If CStr(aRow("ContractNumber")) = ContractID And CStr(aRow("ItemCode")) = ItemCode Then
                            aRow("PriceExclPeriod1") = CDec(aRow("PriceExclPeriod1")) + Price
                        End If
                    Next
                End While
                rdr.Close()
            End Using
            ' Clearing the parameters lets the same names be bound again to the period 2 dates.
            cmdComm1.Parameters.Clear()

            cmdComm1.CommandText = "SELECT tblContractBillDT.strContDocID, tblContractBillDT.decLineTotExc, tblContractBillDT.strPartNumber FROM tblContractBillDT INNER JOIN tblContractBill ON tblContractBill.strContDocID = tblContractBillDT.strContDocID WHERE (tblContractBill.dteJournalDate >= @SQStart) AND (tblContractBill.dteJournalDate <= @SQFinish) "
            cmdComm1.Parameters.AddWithValue("@SQStart", dtpStartDatePeriod2.DateTime)
            cmdComm1.Parameters.AddWithValue("@SQFinish", dtpEndDatePeriod2.DateTime)
            Using rdr As SqlDataReader = cmdComm1.ExecuteReader
                While rdr.Read 'Got a record now
                    Dim ContractID As String = CStr(rdr(0))
                    Dim Price As Decimal = CDec(rdr(1))
                    Dim ItemCode As String = CStr(rdr(2))
                    For Each aRow As DataRow In myDataSet.tblContractReconciliation.Rows
                        If CStr(aRow("ContractNumber")) = ContractID And CStr(aRow("ItemCode")) = ItemCode Then
                            aRow("PriceExclPeriod2") = CDec(aRow("PriceExclPeriod2")) + Price
                        End If
                    Next
                End While
                rdr.Close()
            End Using

            ' Walks backwards so RemoveAt does not shift rows that are still to be checked.
            For I As Integer = myDataSet.tblContractReconciliation.Rows.Count - 1 To 0 Step -1
                Dim aRow As DataRow = myDataSet.tblContractReconciliation.Rows.Item(I)
                ' Removes only rows zero in both periods, which includes lines whose amounts
                ' cancel out, such as +50 and -50.
                If CDec(aRow.Item("PriceExclPeriod1")) = 0 And CDec(aRow.Item("PriceExclPeriod2")) = 0 Then
                    myDataSet.tblContractReconciliation.Rows.RemoveAt(I)
                End If
            Next I

        Finally
            Try
                ' Close errors are swallowed so they cannot hide the error being raised.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptRecurringInvoiceSetup_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            ' Defaults both periods to the three months ending on the session date; a session date
            ' of 15-Jun gives 15-Mar to 15-Jun.
            dtpStartDatePeriod1.EditValue = DateAdd(DateInterval.Month, -3, mSysVariables.dteSessionDate)
            dtpStartDatePeriod2.EditValue = dtpStartDatePeriod1.EditValue
            dtpEndDatePeriod1.EditValue = mSysVariables.dteSessionDate
            dtpEndDatePeriod2.EditValue = dtpEndDatePeriod1.EditValue

            '// Get parent form handle
            Dim source As System.Windows.Interop.HwndSource = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
            If Not source Is Nothing Then
                Dim host As System.Windows.Forms.Integration.ElementHost = TryCast(System.Windows.Forms.Integration.ElementHost.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(host.Parent, Form)
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdComm As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
        Catch ex As Exception
            ' Loading errors go to the error dialog instead of reaching the caller.
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Exit Sub

        Try
            ' A blank period 1 date leaves quietly with no message; the period 2 boxes are not
            ' checked for blank here.
            If dtpStartDatePeriod1.Text.Length = 0 Or dtpEndDatePeriod1.Text.Length = 0 Then Exit Sub

            ' Rejects the request if either period starts after it ends.
            If dtpStartDatePeriod1.EditValue > dtpEndDatePeriod1.EditValue Or dtpStartDatePeriod2.EditValue > dtpEndDatePeriod2.EditValue Then
                MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Set before the load so clicks during it are ignored; Finally clears it even if the
            ' load fails.
            IsLoading = True
            LoadQuery()
            If myDataSet.Tables("tblContractReconciliation").Rows.Count = 0 Then
                ' An empty result becomes an exception, so the Catch block shows the message and
                ' the viewer never opens.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from myDataSet before aReport is filled.
            LoadReportToExport(myDataSet)

            ' Copies the loaded rows into the report's own dataset, where its fields are bound.
            aReport.DsContractReconciliation.Merge(myDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStartDatePeriod1.DateTime.ToString("dd-MMM-yyyy")
            aReport.FinishDate.Value = dtpEndDatePeriod1.DateTime.ToString("dd-MMM-yyyy")
            aReport.StartDate2.Value = dtpStartDatePeriod2.DateTime.ToString("dd-MMM-yyyy")
            aReport.FinishDate2.Value = dtpEndDatePeriod2.DateTime.ToString("dd-MMM-yyyy")
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            If Not IsRedo Then
                Dim rptViewer As RptReportViewer = New RptReportViewer(Nothing) With _
                    {.objUserControl = Me, .objParentForm = parentForm, .strReportFilterName = Common.strContractReconciliation}
                rptViewer.btnRedo.Visibility = System.Windows.Visibility.Visible
                rptViewer.Title = "Contract Reconciliation"
                rptViewer.vvReport.LoadDocument(aReport)
                rptViewer.Show()

                '' add event handler in case the preview window is closed early.
                AddHandler rptViewer.Closed, AddressOf RptReportViewerClosed
            End If

            ' Hidden, not closed, so the form stays alive for the open viewer and its redo button.
            If IsNothing(parentForm) = False Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                parentForm.Hide()
            End If
            IsLoading = False
        Catch ex As Exception
            Dim frm As New DXChildErrorDialog
            frm.Show(ex, False)
            frm.ShowDialog()
        Finally
            Try
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the preview window closes, ending the parent dialog with Cancel.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsNothing(parentForm) = False Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the dialog and leaves closing it to whoever opened it.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) = False Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reads the date boxes, so it must run on the UI thread after LoadQuery has filled myDataSet.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' RemovePageHeader counts pages from here, so without the reset a second run would hide
        ' the header on page 1 too.
        reportPageCount = 0 'reset page counter
        '' load the report but do not show it
        aReportExport = New arContractReconciliation
        aReportExport.DsContractReconciliation.Merge(myDataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStartDatePeriod1.DateTime.ToString("dd-MMM-yyyy")
            aReportExport.FinishDate.Value = dtpEndDatePeriod1.DateTime.ToString("dd-MMM-yyyy")
            aReportExport.StartDate2.Value = dtpStartDatePeriod2.DateTime.ToString("dd-MMM-yyyy")
        aReportExport.FinishDate2.Value = dtpEndDatePeriod2.DateTime.ToString("dd-MMM-yyyy")
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.Footer.Value = PL_ReportFooter

        'look for text boxes in the report and turn off wrap - this was done to correct the alignment between export to excel and the printed/viewed reports
        Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Goes through every control in every section and sets text boxes and labels to no wrap,
        ' matching on the control's type name.
        For S1 As Integer = 0 To aReportExport.Sections.Count - 1
            For i As Integer = 0 To aReportExport.Sections.Item(S1).Controls.Count - 1
                If aReportExport.Sections.Item(S1).Controls.Item(i).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections.Item(S1).Controls.Item(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections.Item(S1).Controls.Item(i).GetType().Name = "Label" Then
                    CType(aReportExport.Sections.Item(S1).Controls.Item(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

            Next
        Next

        ' Attached before Run so the page event fires for every page of this run, the first
        ' included.
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

        '' load the report but do not show it
        aReportExport.Run()
    End Sub


    ''' <summary>
    ''' Called at the start of each page of the export run: Section2 stays on page 1 only, Section5
    ''' is hidden on every page, and ReportInfo1 is always hidden. A three-page run keeps Section2
    ''' on page 1 and hides it on pages 2 and 3.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arContractReconciliation).Sections("Section2").Visible = False
        End If
        TryCast(sender, arContractReconciliation).Sections("Section5").Visible = False

        'remove all report info except for date and user from the end of the report
        TryCast(sender, arContractReconciliation).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
