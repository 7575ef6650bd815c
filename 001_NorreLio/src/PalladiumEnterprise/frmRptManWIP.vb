' Shows a manufacturing work-in-progress report in a Crystal Reports viewer, either as a summary
' grouped by job or as a detail listing per WIP document. The setup dialog collects the filter
' choices, and RefreshForm turns them into one shared FROM/WHERE tail. uFillDataSum or uFillData
' wraps that tail in several queries to fill a typed dataset, and RefreshForm then binds the
' report with the company name and the two dates as parameters. Load calls RefreshForm, which on
' first use clicks Redo to show the dialog, and Redo calls RefreshForm again once the user presses
' OK. The report objects kept in fields are closed before each rerun and when the form closes, and
' the export and email items hand the viewer's current report to the export helper.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManWIP

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The setup dialog whose last confirmed choices drive RefreshForm. It stays Nothing until the
    ''' user first presses OK, and both RefreshForm and btnRedo_Click test for Nothing to tell
    ''' whether a report has ever been requested.
    ''' </summary>
    Dim OptionsForm As frmRptManWIPSetup
    ''' <summary>
    ''' Summary report instance. Only the field matching the last run's choice is replaced, so the
    ''' other may still hold an earlier report; that is why both are closed before each rerun and on
    ''' closing.
    ''' </summary>
    Dim cReport As crManWIPSum
    ''' <summary>
    ''' Detail report instance, set when the summary option is not checked.
    ''' </summary>
    Dim cReportDT As crManWIP


    ''' <summary>
    ''' Closes whichever report objects exist and disposes the viewer, then waits for pending
    ''' finalizers before forcing a collection so objects already queued for finalization run first.
    ''' Errors are swallowed so a failure here does not stop the form from closing.
    ''' </summary>
    Private Sub frmRptManWIP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then
                cReport.Close()
            End If
            If Not cReportDT Is Nothing Then
                cReportDT.Close()
            End If
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Centring runs after InitializeComponent so the designer's size is already applied when
        ' the position is worked out.
        Me.CenterToScreen()

    End Sub
    ''' <summary>
    ''' Restores the main form if it is minimised and brings it forward, leaving this report window
    ''' open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the kept dialog when there is one, so the user sees their previous selections; a new
    ''' dialog is built only before the first confirmed run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim NewOptionsForm As frmRptManWIPSetup

        If OptionsForm Is Nothing = True Then
            NewOptionsForm = New frmRptManWIPSetup
        Else
            NewOptionsForm = OptionsForm
        End If

        ' On Cancel the form closes only when there is nothing to show: no run has ever been
        ' confirmed, or the viewer is empty. For example, after a failed run the viewer was
        ' cleared below before RefreshForm, so cancelling the dialog that the error path reopens
        ' closes the form. Otherwise Cancel keeps the current report on screen.
        If NewOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' The report is detached from the viewer before the report objects are closed, so
                ' the viewer is not left pointing at a closed report. Cleanup errors are ignored
                ' so the rerun still happens.
                CrystalReportViewer1.ReportSource = Nothing
                If Not cReport Is Nothing Then
                    cReport.Close()
                End If
                If Not cReportDT Is Nothing Then
                    cReportDT.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a brand-new dialog that was cancelled is
            ' never kept. RefreshForm then rebuilds the report from the new choices.
            OptionsForm = NewOptionsForm
            RefreshForm()
        End If

    End Sub


    ''' <summary>
    ''' Hides the viewer logo, recolours its toolstrips and, in demo mode, drops the first tab page.
    ''' Failures in this cosmetic setup are ignored so RefreshForm still runs and the dialog still
    ''' appears.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Drawing.Color.FromArgb(207, 219, 224)
                End If
            Next
            If mSystemVariables.PL_IsDemoMode Then
                Me.TabControl1.TabPages.Remove(Me.TabControl1.TabPages(0))
            End If
        Catch
        End Try
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Builds the filter text from the dialog, fills the chosen dataset and binds the report.
    ''' Without a confirmed dialog it defers to Redo, which shows the dialog and calls back here on
    ''' OK. Exit Sub stops this outer call from building a query from Nothing.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strCommand As String

            ' The command starts at FROM with no SELECT, so each query in the fill functions can
            ' prepend its own SELECT DISTINCT column and reuse the same joins and filters. The
            ' fixed part keeps only inventory rows of type 1 and needs an inventory extension row
            ' at the by-product's location.
            With OptionsForm

                'Fixed part of command
                strCommand = "FROM tblManWIP " & _
                    "INNER JOIN tblManJob " & _
                    "ON tblManWIP.strJBDocID = tblManJob.strJBDocID " & _
                    "INNER JOIN tblManJobByProd " & _
                    "ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID " & _
                    "INNER JOIN tblInv " & _
                    "ON tblManJobByProd.strPartNumber = tblInv.strPartNumber " & _
                    "INNER JOIN tblInvExt " & _
                    "ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                    "AND tblInvExt.strLocName = tblManJobByProd.strLocation " & _
                    "INNER JOIN tblAccountSets " & _
                    "ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet " & _
                    "INNER JOIN tblAccounts " & _
                    "ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                    "WHERE (tblInv.intType = 1)"

                'Account Sets / Assets / Inventory Items
                Dim AcSetList As New List(Of String)
                ' The same selection list is used as account sets, GL numbers, categories or part
                ' numbers, depending on which option button is checked.
                For Each pItem As ListViewItem In .lvwItems.SelectedItems
                    AcSetList.Add(pItem.Text)
                Next
                ' Selections are joined with commas and single quotes are doubled so the SQL
                ' literal stays closed. For example, "A1" and "B'2" give 'A1,B''2', which the
                ' split function divides on ',' into A1 and B'2.
                If .optAcctSets.Checked Then
                    'User has chosen Account sets option
                    strCommand = strCommand & " AND (tblInvExt.strAcctSet IN " & _
                        "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", AcSetList.ToArray), "'", "''") & "', ',')))"
                ElseIf .optAssets.Checked Then
                    'User has chosen Asset option
                    strCommand = strCommand & " AND (tblAccounts.intGLNumber IN " & _
                        "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", AcSetList.ToArray), "'", "''") & "', ',')))"
                ' Any state other than the three named options falls through to filtering by
                ' by-product part number.
                ElseIf .optCategory.Checked Then
                    'User has chosen Category option
                    strCommand = strCommand & " AND (tblInv.strCategory IN " & _
                        "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", AcSetList.ToArray), "'", "''") & "', ',')))"
                Else
                    'User has chosen Inventory Items option
                    strCommand = strCommand & " AND (tblManJobByProd.strPartNumber IN " & _
                        "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", AcSetList.ToArray), "'", "''") & "', ',')))"
                End If

                'Jobs
                Dim JobList As New List(Of String)
                ' Restricts the jobs to the selected job document numbers, using the same join,
                ' escape and split pattern.
                For Each pItem As ListViewItem In .lvwJobs.SelectedItems
                    JobList.Add(pItem.Text)
                Next
                strCommand = strCommand & " AND (tblManJob.strJBDocID IN " & _
                    "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", JobList.ToArray), "'", "''") & "', ',')))"

                'Customers
                Dim CustList As New List(Of String)
                For Each pItem As ListViewItem In .lvwCust.SelectedItems
                    ' The placeholder row is found by comparing its second column,
                    ' case-insensitively, with the "<<No ...>>" label. That label is sent as-is so
                    ' it matches the ISNULL fallback below. Every other row sends its first column
                    ' with commas masked, so "North, South" becomes "North@;@ South", survives the
                    ' split as one item and is restored to "North, South".
                    If StrComp(pItem.SubItems.Item(1).Text, "<<No " & mSystemVariables.PL_NameCustomer & ">>", CompareMethod.Text) = 0 Then
                        CustList.Add(pItem.SubItems.Item(1).Text)
                    Else
                        CustList.Add(pItem.Text.Replace(",", "@;@"))
                    End If
                Next
                ' ISNULL turns a missing customer name into the same "<<No ...>>" text the list
                ' adds, so picking that row matches jobs with no customer. Quotes in the customer
                ' label are doubled so the SQL literal stays closed. A comma inside a name is sent as
                ' "@;@" and restored after the split.
                strCommand = strCommand & " AND (ISNULL(tblManJob.strCustName, '<<No " & Replace(mSystemVariables.PL_NameCustomer, "'", "''") & ">>') IN " & _
                    "(SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable('" & Replace(String.Join(",", CustList.ToArray), "'", "''") & "', ',')))"
                'Work Centre
                Dim WCList As New List(Of String)
                ' Filters on the work centre recorded on each WIP document, not the one on the
                ' job.
                For Each pItem As ListViewItem In .lvwWC.SelectedItems
                    WCList.Add(pItem.Text)

                Next
                strCommand = strCommand & " AND (tblManWIP.strWCCode IN " & _
                    "(SELECT * FROM fnSplitStringAsTable('" & Replace(String.Join(",", WCList.ToArray), "'", "''") & "', ',')))"

            End With

            ' The summary and detail branches share the same filter text and the same three report
            ' parameters; they differ in the report class, the dataset type and the fill function
            ' used.
            If OptionsForm.optSummary.Checked Then
                cReport = New crManWIPSum

                Dim ds As dsManWIPSum
                ds = uFillDataSum(strCommand)
                ' An empty first table in the typed dataset is raised as NoDataFoundException. The
                ' Catch below reports it and reopens the dialog, so a blank report is never shown.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                cReport.SetDataSource(ds)
                ' The report must define parameters named CoName, StartDate and FinishDate. The
                ' dates reach the report only as parameter values; the SQL built above does not
                ' filter on them.
                Dim crParameterValues As New ParameterValues()
                crParameterValues.AddValue(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = crParameterValues
                Dim crParameterValues1 As New ParameterValues
                crParameterValues1.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = crParameterValues1
                Dim crParameterValues2 As New ParameterValues
                crParameterValues2.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = crParameterValues2
                CrystalReportViewer1.ReportSource = cReport

            Else
                cReportDT = New crManWIP

                Dim ds As dsManWIP
                ds = uFillData(strCommand)
                ' Same empty check as the summary branch, applied to the first table of the detail
                ' dataset.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' Data is attached before the parameters are set, matching the summary branch.
                cReportDT.SetDataSource(ds)
                Dim crParameterValues As New ParameterValues()
                crParameterValues.AddValue(Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = crParameterValues
                Dim crParameterValues1 As New ParameterValues
                crParameterValues1.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = crParameterValues1
                Dim crParameterValues2 As New ParameterValues
                crParameterValues2.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = crParameterValues2
                CrystalReportViewer1.ReportSource = cReportDT


            End If


        Catch ex As Exception
            ' Any failure, including an empty result, is shown and the dialog reopened so the user
            ' can change the filters. Each retry nests another Redo and RefreshForm call on the
            ' stack until the user gets data or cancels.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Close errors are ignored so nothing is thrown out of the Finally block after the
            ' result has already been handled.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Every export and email item builds its title as the company name, a dash and this form's
    ''' caption. The Email items pass True as the third argument and the Export items pass False;
    ''' the calls are otherwise the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Export counterpart of the PDF email item; only the third argument differs.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Fills the detail dataset. Four subqueries are made by putting a SELECT DISTINCT column in
    ''' front of the shared tail: WIP documents, jobs, by-product part numbers and customer names.
    ''' Every main query restricts itself with IN over one of these, so the user's filters are
    ''' written once and applied everywhere. For example, strWIPCommand reads "SELECT DISTINCT
    ''' tblManWIP.strWIPDocID FROM tblManWIP INNER JOIN tblManJob ... WHERE (tblInv.intType = 1) AND
    ''' ...".
    ''' </summary>
    Private Function uFillData(ByVal strCommand As String) As dsManWIP
        Try
            Dim strWIPCommand As String = "SELECT DISTINCT tblManWIP.strWIPDocID " & strCommand
            Dim strJBCommand As String = "SELECT DISTINCT tblManWIP.strJBDocID " & strCommand
            Dim strPartNumberCommand As String = "SELECT DISTINCT tblManJobByProd.strPartNumber " & strCommand
            ' The fallback label must be built exactly as in RefreshForm, with quotes doubled the
            ' same way, so jobs with no customer yield the same text in both places.
            Dim strCustNameCommand As String = "SELECT DISTINCT ISNULL(tblManJob.strCustName, '<<No " & Replace(mSystemVariables.PL_NameCustomer, "'", "''") & ">>')" & strCommand

            Dim ds As New dsManWIP
            ' WIP header rows with their work centre description. The inner join drops any WIP
            ' document whose work centre code has no match in tblManWorkCentre.
            Dim cmdWIP As New SqlClient.SqlCommand("SELECT tblManWIP.strWIPDocID, tblManWIP.strJBDocID, tblManWIP.strWCCode, " & _
                       "tblManWorkCentre.strDesc, tblManWIP.dteSystemDate, tblManWIP.dteJournalDate, tblManWIP.strUserName, " & _
                       "tblManWIP.intType FROM tblManWIP INNER JOIN tblManWorkCentre ON tblManWIP.strWCCode = tblManWorkCentre.strWCCode " & _
                       "WHERE tblManWIP.strWIPDocID IN (" & strWIPCommand & ") ORDER BY tblManWIP.strWIPDocID", cn)
            ' Component inventory lines, with the stock unit taken from tblInv and aliased
            ' strUnit. The serial number query that follows keeps only serials whose part has a
            ' serial type with bitPrintInv = 1. Because that test sits in the WHERE clause, parts
            ' with no serial type are excluded as well, despite the LEFT JOIN.
            Dim cmdInv As New SqlClient.SqlCommand("SELECT tblManWIPCompInv.strWIPDocID, tblManWIPCompInv.intLineNo, tblManWIPCompInv.strPartNumber, " & _
                       "tblManWIPCompInv.strDesc, tblManWIPCompInv.strLocation, tblManWIPCompInv.decBOMQty, tblManWIPCompInv.decPostedQty, " & _
                       "tblManWIPCompInv.decPostQty, tblManWIPCompInv.decAmount, tblManWIPCompInv.decPostedAmount, tblManWIPCompInv.decPostAmount, " & _
                       "tblManWIPCompInv.lngID, tblInv.strStockUnit AS strUnit, tblManWIPCompInv.strBOMNumber, tblManWIP.strWCCode FROM tblManWIP " & _
                       "INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " & _
                       "INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber WHERE tblManWIPCompInv.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "ORDER BY tblManWIPCompInv.strWIPDocID, tblManWIPCompInv.intLineNo", cn)

            'Inventory Serial Numbers
            Dim cmdInvSerial As New SqlClient.SqlCommand("SELECT tblManWIPCompInvSerial.* FROM tblManWIPCompInvSerial " & _
                        "INNER JOIN tblManWIPCompInv " & _
                        "ON tblManWIPCompInvSerial.strWIPDocID = tblManWIPCompInv.strWIPDocID " & _
                        "AND tblManWIPCompInv.lngID = tblManWIPCompInvSerial.lngWIPID " & _
                        "AND tblManWIPCompInvSerial.intLineNo = tblManWIPCompInv.intLineNo " & _
                        "INNER JOIN tblInv " & _
                        "ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber " & _
                        "LEFT JOIN tblInvSerialTypes " & _
                        "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                        "WHERE tblManWIPCompInvSerial.strWIPDocID IN (" & strWIPCommand & ") AND tblInvSerialTypes.bitPrintInv = 1 " & _
                        "ORDER BY tblManWIPCompInvSerial.strWIPDocID, tblManWIPCompInvSerial.lngWIPID, tblManWIPCompInvSerial.intLineNo", cn)
            ' Labour lines with their description, keeping planned, posted and to-post hours and
            ' amounts as separate columns. The inner join to tblManLabour drops lines whose labour
            ' code is missing there.
            Dim cmdLab As New SqlClient.SqlCommand("SELECT tblManWIPCompLab.strWIPDocID, tblManWIPCompLab.intLineNo, tblManWIPCompLab.strLabCode, " & _
                       "tblManLabour.strDesc, tblManWIPCompLab.decVariableHours, tblManWIPCompLab.decVariableRate, " & _
                       "tblManWIPCompLab.decSetupHours, tblManWIPCompLab.decSetupRate, tblManWIPCompLab.decBreakdownHours, " & _
                       "tblManWIPCompLab.decBreakdownRate, tblManWIPCompLab.decAmount, tblManWIPCompLab.decPostedVariableHours, " & _
                       "tblManWIPCompLab.decPostedSetupHours, tblManWIPCompLab.decPostedBreakdownHours, tblManWIPCompLab.decPostedAmount, " & _
                       "tblManWIPCompLab.decPostVariableHours, tblManWIPCompLab.decPostSetupHours, tblManWIPCompLab.decPostBreakdownHours, " & _
                       "tblManWIPCompLab.decPostAmount, tblManWIPCompLab.lngID, tblManWIPCompLab.strBOMNumber, tblManWIP.strWCCode FROM tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID " & _
                       "INNER JOIN tblManLabour ON tblManWIPCompLab.strLabCode = tblManLabour.strLabCode " & _
                       "WHERE tblManWIPCompLab.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "ORDER BY tblManWIPCompLab.strWIPDocID, tblManWIPCompLab.intLineNo", cn)
            ' Machinery lines, built like the labour query, but ordered by machine code and then
            ' line number rather than by WIP document.
            Dim cmdMach As New SqlClient.SqlCommand("SELECT tblManWIPCompMach.strWIPDocID, tblManWIPCompMach.intLineNo, tblManWIPCompMach.strMachCode, " & _
                       "tblManMachinery.strDesc, tblManWIPCompMach.decVariableHours, tblManWIPCompMach.decVariableRate, " & _
                       "tblManWIPCompMach.decSetupHours, tblManWIPCompMach.decSetupRate, tblManWIPCompMach.decBreakdownHours, " & _
                       "tblManWIPCompMach.decBreakdownRate, tblManWIPCompMach.decAmount, tblManWIPCompMach.decPostedVariableHours, " & _
                       "tblManWIPCompMach.decPostedSetupHours, tblManWIPCompMach.decPostedBreakdownHours, tblManWIPCompMach.decPostedAmount, " & _
                       "tblManWIPCompMach.decPostVariableHours, tblManWIPCompMach.decPostSetupHours, tblManWIPCompMach.decPostBreakdownHours, " & _
                       "tblManWIPCompMach.decPostAmount, tblManWIPCompMach.lngID, tblManWIPCompMach.strBOMNumber, tblManWIP.strWCCode FROM tblManWIP INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID " & _
                       "INNER JOIN tblManMachinery ON tblManWIPCompMach.strMachCode = tblManMachinery.strMachCode " & _
                       "WHERE tblManWIPCompMach.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "ORDER BY tblManWIPCompMach.strMachCode, tblManWIPCompMach.intLineNo", cn)
            ' strCenter joins the centre levels with backslashes and stops at the first empty
            ' level. For example, levels "A", "B", "" and "D" give "A\B", while an empty first
            ' level gives ''. A missing department becomes 0 with an empty description, because
            ' both joins are LEFT joins.
            Dim cmdOverhead As New SqlClient.SqlCommand("SELECT tblManWIPCompOverhead.strWIPDocID, tblManWIPCompOverhead.intLineNo, " & _
                       "tblManWIPCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, " & _
                       "ISNULL(tblManWIPCompOverhead.intDept,0) AS intDept, ISNULL(tblDepartments.strDesc,'') " & _
                       "AS strDeptDesc, tblManWIPCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') " & _
                       "<> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' " & _
                       "+ ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + " & _
                       "ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + " & _
                       "ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + " & _
                       "ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END strCenter, " & _
                       "tblManWIPCompOverhead.decAmount, tblManWIPCompOverhead.decPostedAmount, " & _
                       "tblManWIPCompOverhead.decPostAmount, tblManWIPCompOverhead.lngID, " & _
                       "tblManWIPCompOverhead.strBOMNumber, tblManWIP.strWCCode " & _
                       "FROM tblManWIP INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID " & _
                       "INNER JOIN tblAccounts ON tblManWIPCompOverhead.intGLNumber = tblAccounts.intGLNumber " & _
                       "LEFT JOIN tblDepartments ON tblManWIPCompOverhead.intDept = tblDepartments.intDept " & _
                       "LEFT JOIN tblCenters ON tblManWIPCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                       "WHERE tblManWIPCompOverhead.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "ORDER BY tblManWIPCompOverhead.strWIPDocID, tblManWIPCompOverhead.intLineNo", cn)

            ' One row per by-product of each matched job, so a job with two by-products yields two
            ' rows. decManQty is aliased decBOMQty so it lands in the dataset column of that name.
            Dim cmdMJob As New SqlClient.SqlCommand("SELECT tblManJob.strJBDocID, tblManJob.dteSystemDate, " & _
                        "tblManJob.dteJournalDate, tblManJob.dteRequired, tblManJob.strUserName, " & _
                        "tblManJob.strReference, tblManJobByProd.decQty, tblManJob.strCustName, " & _
                        "tblManJobByProd.strPartNumber, tblManJobByProd.strDesc, tblManJobByProd.strLocation, " & _
                        "tblManJobByProd.dteRevDate, tblManJobByProd.decManQty AS decBOMQty, " & _
                       "tblManJob.intType, tblInv.strStockUnit AS strUnit " & _
                       "FROM tblManJob " & _
                       "INNER JOIN tblManJobByProd " & _
                       "ON tblManJob.strJBDocID = tblManJobByProd.strJBDocID " & _
                       "INNER JOIN tblInv ON tblManJobByProd.strPartNumber = tblInv.strPartNumber " & _
                       "WHERE tblManJob.strJBDocID IN (" & strJBCommand & ") ORDER BY tblManJob.strJBDocID", cn)
            ' Location rows come from the table-valued function and are aliased tblInv. They are
            ' limited to the by-product part numbers that passed the filters.
            Dim cmdInvLocation As New SqlClient.SqlCommand("SELECT * FROM dbo.fntblInvLocationsAll() tblInv WHERE strPartNumber IN (" & strPartNumberCommand & ") ORDER BY strPartNumber", cn)
            ' Customer rows whose name equals a matched job's customer. The "<<No ...>>" label
            ' finds a row only if a customer really has that name.
            Dim cmdCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName IN (" & strCustNameCommand & ") ORDER BY strCustName", cn)
            ' One row totalling the to-post quantity and amount over every inventory line of the
            ' matched WIP documents.
            Dim cmdTotals As New SqlClient.SqlCommand("SELECT SUM(tblManWIPCompInv.decPostQty) AS decPostQtyTotal, SUM(tblManWIPCompInv.decPostAmount) " & _
                       "AS decPostAmountTotal " & _
                       "FROM tblManWIP INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " & _
                       "INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber " & _
                       "WHERE tblManWIPCompInv.strWIPDocID IN (" & strWIPCommand & ")", cn)

            ' One adapter per query; each Fill below names the typed dataset table that receives
            ' the rows.
            Dim dat1 As New SqlClient.SqlDataAdapter(cmdWIP)
            Dim dat2 As New SqlClient.SqlDataAdapter(cmdInv)
            Dim dat3 As New SqlClient.SqlDataAdapter(cmdLab)
            Dim dat4 As New SqlClient.SqlDataAdapter(cmdMach)
            Dim dat5 As New SqlClient.SqlDataAdapter(cmdOverhead)
            Dim dat57 As New SqlClient.SqlDataAdapter(cmdInvSerial)
            Dim dat6 As New SqlClient.SqlDataAdapter(cmdMJob)
            Dim dat7 As New SqlClient.SqlDataAdapter(cmdInvLocation)
            Dim dat8 As New SqlClient.SqlDataAdapter(cmdCust)
            Dim dat9 As New SqlClient.SqlDataAdapter(cmdTotals)

            ' The table names passed to Fill must match the typed dataset's table names so the
            ' rows go into the typed tables the report reads.
            dat1.Fill(ds, "tblManWIP")
            dat2.Fill(ds, "tblManWIPCompInv")
            dat3.Fill(ds, "tblManWIPCompLab")
            dat4.Fill(ds, "tblManWIPCompMach")
            dat5.Fill(ds, "tblManWIPCompOverhead")
            dat57.Fill(ds, "tblManWIPCompInvSerial")
            dat6.Fill(ds, "tblManJob")
            dat7.Fill(ds, "tblInv")
            dat8.Fill(ds, "tblCustomers")
            dat9.Fill(ds, "tblManWIPCompInvTotals")

            Return ds
        Catch ex As Exception
            ' Errors are rethrown so RefreshForm's handler shows them and reopens the dialog.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the summary dataset with the same subqueries as uFillData, but it rolls up posted
    ''' quantities, hours and amounts per job. It has no WIP header, serial or totals tables. Every
    ''' non-summed column is a grouping column. For example, two WIP documents for one job, each
    ''' posting 5 of a part at the same location with equal BOM quantity and amount, give one row
    ''' with decPostQty 10; if their decAmount differed they would stay as two rows.
    ''' </summary>
    Private Function uFillDataSum(ByVal strCommand As String) As dsManWIPSum
        Try
            Dim strWIPCommand As String = "SELECT DISTINCT tblManWIP.strWIPDocID " & strCommand
            Dim strJBCommand As String = "SELECT DISTINCT tblManWIP.strJBDocID " & strCommand
            Dim strPartNumberCommand As String = "SELECT DISTINCT tblManJobByProd.strPartNumber " & strCommand
            Dim strCustNameCommand As String = "SELECT DISTINCT ISNULL(tblManJob.strCustName, '<<No " & Replace(mSystemVariables.PL_NameCustomer, "'", "''") & ">>')" & strCommand

            Dim ds As New dsManWIPSum
            Dim cmdInv As New SqlClient.SqlCommand("SELECT tblManWIP.strJBDocID, " & _
                       "tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strDesc, tblManWIPCompInv.strLocation, " & _
                       "tblManWIPCompInv.decBOMQty, SUM(tblManWIPCompInv.decPostQty) AS decPostQty, tblManWIPCompInv.decAmount, " & _
                       "SUM(tblManWIPCompInv.decPostAmount) AS decPostAmount, " & _
                       "tblInv.strStockUnit AS strUnit, tblManWIP.strWCCode FROM tblManWIP " & _
                       "INNER JOIN tblManWIPCompInv ON tblManWIP.strWIPDocID = tblManWIPCompInv.strWIPDocID " & _
                       "INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber " & _
                       "WHERE tblManWIPCompInv.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "GROUP BY tblManWIP.strJBDocID, tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strDesc, " & _
                       "tblManWIPCompInv.strLocation, tblManWIPCompInv.decBOMQty, " & _
                       "tblManWIPCompInv.decAmount, tblInv.strStockUnit, tblManWIP.strWCCode " & _
                       "ORDER BY tblManWIP.strJBDocID, tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strLocation", cn)

            ' Sums the to-post hours and amount per job and labour code. Rates, planned hours and
            ' decAmount are grouping columns, so lines that differ in any of them stay as separate
            ' rows.
            Dim cmdLab As New SqlClient.SqlCommand("SELECT tblManWIP.strJBDocID, tblManWIPCompLab.strLabCode, tblManLabour.strDesc, " & _
                       "tblManWIPCompLab.decVariableHours, tblManWIPCompLab.decVariableRate, tblManWIPCompLab.decSetupHours, " & _
                       "tblManWIPCompLab.decSetupRate, tblManWIPCompLab.decBreakdownHours, tblManWIPCompLab.decBreakdownRate, " & _
                       "tblManWIPCompLab.decAmount, SUM(tblManWIPCompLab.decPostVariableHours) AS decPostVariableHours, " & _
                       "SUM(tblManWIPCompLab.decPostSetupHours) AS decPostSetupHours, " & _
                       "SUM(tblManWIPCompLab.decPostBreakdownHours) AS decPostBreakdownHours, " & _
                       "SUM(tblManWIPCompLab.decPostAmount) AS decPostAmount, " & _
                       "tblManWIP.strWCCode FROM tblManWIP INNER JOIN tblManWIPCompLab ON tblManWIP.strWIPDocID = tblManWIPCompLab.strWIPDocID " & _
                       "INNER JOIN tblManLabour ON tblManWIPCompLab.strLabCode = tblManLabour.strLabCode " & _
                       "WHERE tblManWIPCompLab.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "GROUP BY tblManWIP.strJBDocID, tblManWIPCompLab.strLabCode, tblManLabour.strDesc, " & _
                       "tblManWIPCompLab.decVariableHours, tblManWIPCompLab.decVariableRate, tblManWIPCompLab.decSetupHours, " & _
                       "tblManWIPCompLab.decSetupRate, tblManWIPCompLab.decBreakdownHours, tblManWIPCompLab.decBreakdownRate, " & _
                       "tblManWIPCompLab.decAmount, tblManWIP.strWCCode " & _
                       "ORDER BY tblManWIP.strJBDocID, tblManWIPCompLab.strLabCode", cn)
            ' Same roll-up as labour, keyed on machine code and ordered by job, then machine code.
            Dim cmdMach As New SqlClient.SqlCommand("SELECT tblManWIP.strJBDocID, tblManWIPCompMach.strMachCode, tblManMachinery.strDesc, " & _
                       "tblManWIPCompMach.decVariableHours, tblManWIPCompMach.decVariableRate, tblManWIPCompMach.decSetupHours, " & _
                       "tblManWIPCompMach.decSetupRate, tblManWIPCompMach.decBreakdownHours, tblManWIPCompMach.decBreakdownRate, " & _
                       "tblManWIPCompMach.decAmount, SUM(tblManWIPCompMach.decPostVariableHours) " & _
                       "AS decPostVariableHours, SUM(tblManWIPCompMach.decPostSetupHours) AS decPostSetupHours, " & _
                       "SUM(tblManWIPCompMach.decPostBreakdownHours) AS decPostBreakdownHours, " & _
                       "SUM(tblManWIPCompMach.decPostAmount) AS decPostAmount, tblManWIP.strWCCode FROM tblManWIP " & _
                       "INNER JOIN tblManWIPCompMach ON tblManWIP.strWIPDocID = tblManWIPCompMach.strWIPDocID " & _
                       "INNER JOIN tblManMachinery ON tblManWIPCompMach.strMachCode = tblManMachinery.strMachCode " & _
                       "WHERE tblManWIPCompMach.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "GROUP BY tblManWIP.strJBDocID, tblManWIPCompMach.strMachCode, tblManMachinery.strDesc, " & _
                       "tblManWIPCompMach.decVariableHours, tblManWIPCompMach.decVariableRate, tblManWIPCompMach.decSetupHours, " & _
                       "tblManWIPCompMach.decSetupRate, tblManWIPCompMach.decBreakdownHours, tblManWIPCompMach.decBreakdownRate, " & _
                       "tblManWIPCompMach.decAmount, tblManWIP.strWCCode " & _
                       "ORDER BY tblManWIP.strJBDocID, tblManWIPCompMach.strMachCode", cn)
            ' The centre path expression is repeated in GROUP BY because the query groups on the
            ' expression itself, not on its strCenter alias. The two copies must stay identical,
            ' or SQL Server rejects the query.
            Dim cmdOverhead As New SqlClient.SqlCommand("SELECT tblManWIP.strJBDocID, tblManWIPCompOverhead.intGLNumber, " & _
                       "tblAccounts.strDesc AS strAccDesc, ISNULL(tblManWIPCompOverhead.intDept,0) AS intDept, " & _
                       "ISNULL(tblDepartments.strDesc,'') AS strDeptDesc, tblManWIPCompOverhead.uidCenterID, " & _
                       "CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' " & _
                       "ELSE '\' + ISNULL(tblCenters.strLvl2,'') + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' " & _
                       "ELSE '\' + ISNULL(tblCenters.strLvl3,'') + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' " & _
                       "ELSE '\' + ISNULL(tblCenters.strLvl4,'') + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' " & _
                       "ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END strCenter, " & _
                       "tblManWIPCompOverhead.decAmount, SUM(tblManWIPCompOverhead.decPostAmount) AS decPostAmount, " & _
                       "tblManWIP.strWCCode " & _
                       "FROM tblManWIP INNER JOIN tblManWIPCompOverhead ON tblManWIP.strWIPDocID = tblManWIPCompOverhead.strWIPDocID " & _
                       "INNER JOIN tblAccounts ON tblManWIPCompOverhead.intGLNumber = tblAccounts.intGLNumber " & _
                       "LEFT JOIN tblDepartments ON tblManWIPCompOverhead.intDept = tblDepartments.intDept " & _
                       "LEFT JOIN tblCenters ON tblManWIPCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                       "WHERE tblManWIPCompOverhead.strWIPDocID IN (" & strWIPCommand & ") " & _
                       "GROUP BY tblManWIP.strJBDocID, tblManWIPCompOverhead.intGLNumber, tblAccounts.strDesc, " & _
                       "ISNULL(tblManWIPCompOverhead.intDept,0), ISNULL(tblDepartments.strDesc,''), " & _
                       "tblManWIPCompOverhead.uidCenterID, CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + " & _
                       "CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + " & _
                       "CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + " & _
                       "CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + " & _
                       "CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') END END END END ELSE '' END, " & _
                       "tblManWIPCompOverhead.decAmount, tblManWIP.strWCCode " & _
                       "ORDER BY tblManWIP.strJBDocID, tblManWIPCompOverhead.intGLNumber", cn)
            ' Job headers are joined to the work centre stored on the job, not the one on each WIP
            ' document. Jobs whose work centre code has no match are dropped.
            Dim cmdMJob As New SqlClient.SqlCommand("SELECT tblManJob.strJBDocID, tblManJob.dteSystemDate, " & _
                        "tblManJob.dteJournalDate, tblManJob.dteRequired, tblManJob.strUserName, " & _
                        "tblManJob.strReference, tblManJob.strCustName, tblManJob.intType, tblManJob.strWCCode, tblManWorkCentre.strDesc AS strWCDesc " & _
                       "FROM tblManJob INNER JOIN tblManWorkCentre ON tblManJob.strWCCode = tblManWorkCentre.strWCCode " & _
                       "WHERE tblManJob.strJBDocID IN (" & strJBCommand & ") ORDER BY tblManJob.strJBDocID", cn)
            ' Same location lookup as the detail fill, limited to the matched by-product part
            ' numbers.
            Dim cmdInvLocation As New SqlClient.SqlCommand("SELECT * FROM dbo.fntblInvLocationsAll() tblInv WHERE strPartNumber IN (" & strPartNumberCommand & ") ORDER BY strPartNumber", cn)
            ' Same customer lookup as the detail fill, with the same rule for the placeholder
            ' label.
            Dim cmdCust As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName IN (" & strCustNameCommand & ") ORDER BY strCustName", cn)

            Dim dat2 As New SqlClient.SqlDataAdapter(cmdInv)
            Dim dat3 As New SqlClient.SqlDataAdapter(cmdLab)
            Dim dat4 As New SqlClient.SqlDataAdapter(cmdMach)
            Dim dat5 As New SqlClient.SqlDataAdapter(cmdOverhead)
            Dim dat6 As New SqlClient.SqlDataAdapter(cmdMJob)
            Dim dat7 As New SqlClient.SqlDataAdapter(cmdInvLocation)
            Dim dat8 As New SqlClient.SqlDataAdapter(cmdCust)

            ' The first Fill writes tblManWIPCompInv, the first table filled in this dataset,
            ' which may be the table RefreshForm checks for rows.
            dat2.Fill(ds, "tblManWIPCompInv")
            dat3.Fill(ds, "tblManWIPCompLab")
            dat4.Fill(ds, "tblManWIPCompMach")
            dat5.Fill(ds, "tblManWIPCompOverhead")
            dat6.Fill(ds, "tblManJob")
            dat7.Fill(ds, "tblInv")
            dat8.Fill(ds, "tblCustomers")

            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
