' Builds open sales order statements for each chosen customer, in a summary or a detail layout.
' Each statement is printed, emailed, saved as PDF, routed by a stored delivery method, or shown
' in its own preview tab. Load and the Redo button show the setup dialog, whose options and
' customer list drive RefreshForm and then SendSelectedReports. For each list item,
' SendDetailReport or SendSummaryReport queries the SPCustStatOrders procedure, fills a typed
' dataset, loads it into a report and hands it to ApplyOptionsToReport. The shared connection cn
' is opened per build step and closed in finally blocks. Excel export rebuilds the previewed
' statement through LoadReportToExport, whose page-start handler trims headers and footers.
Imports GrapeCity
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptEmailPendingSO

    ''' <summary>
    ''' Setup dialog, stored only after its first OK so a later Redo reopens it with the earlier
    ''' choices. While it is Nothing, RefreshForm shows the dialog instead of building reports.
    ''' </summary>
    Private OptionsForm As frmRptEmailPendingSOSetup
    ''' <summary>
    ''' Summary statement for the customer being processed; replaced on each SendSummaryReport call
    ''' and read by the summary block of ApplyOptionsToReport.
    ''' </summary>
    Private aReport As arCustStatOrdersSummary
    ''' <summary>
    ''' Detail statement for the customer being processed; replaced on each SendDetailReport call
    ''' and read by the detail block of ApplyOptionsToReport.
    ''' </summary>
    Private aReportDT As arCustStatOrders
    ''' <summary>
    ''' Folder picked in RefreshForm for PDF mode; it stays empty in other modes, and then
    ''' ApplyOptionsToReport writes PDFs to the Internet cache folder.
    ''' </summary>
    Private fileSavePath As String = String.Empty
    ''' <summary>
    ''' Reset to 0 in RefreshForm; SendSelectedReports counts with a local of the same name, so the
    ''' progress text does not read this field.
    ''' </summary>
    Private intCounter As Integer
    ''' <summary>
    ''' Pages started so far by the report being rebuilt for export; LoadReportToExport resets it
    ''' and RemovePageHeader reads it to keep the page header on page 1 only.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Summary statement rebuilt by LoadReportToExport for Excel output; set back to Nothing when
    ''' that rebuild fails, so the Excel handlers skip the export.
    ''' </summary>
    Public aReportExport As arCustStatOrdersSummary
    ''' <summary>
    ''' Detail statement rebuilt by LoadReportToExport for Excel output; Nothing after a failed
    ''' rebuild.
    ''' </summary>
    Public aReportDTExport As arCustStatOrders

    Public Sub New()
        InitializeComponent()
        CenterToParent()
    End Sub

    ''' <summary>
    ''' Drops the report references, disposes every tab page with its viewer, then runs pending
    ''' finalizers and a full collection. The empty Catch swallows any exception here, so an error
    ''' while cleaning up never cancels the close.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            ' Disposing each tab's controls releases the report viewers that ApplyOptionsToReport
            ' added in preview mode.
            For Each myTabPage As TabPage In tcActive.TabPages
                For Each ctl As Control In myTabPage.Controls
                    ctl.Dispose()
                Next
                myTabPage.Dispose()
            Next
            If Not aReportDT Is Nothing Then
                aReportDT = Nothing
            End If
            For Each myTabPage As TabPage In tcActive.TabPages
                For Each ctl As Control In myTabPage.Controls
                    ctl.Dispose()
                Next
                myTabPage.Dispose()
            Next
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Load starts the first build: with no options yet, RefreshForm goes through btnRedo to show
    ''' the setup dialog. Only preview adds tabs, so after a print, PDF, email or delivery-method
    ''' run, or a preview that produced nothing, the form closes here.
    ''' </summary>
    Private Sub ME_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = PL_NameCustomer + " Open Order Statements"
        'Redo Report
        RefreshForm()
        If tcActive.TabPages.Count = 0 Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized and brings it to the front, leaving this
    ''' statement form open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnHome.Click

        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog. On OK it clears the current output, stores the dialog and rebuilds.
    ''' On Cancel the form closes only when no options were ever accepted; otherwise the existing
    ''' tabs stay as they are.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim tmpOptionsForm As frmRptEmailPendingSOSetup
        'Display Options Form
        If OptionsForm Is Nothing Then
            tmpOptionsForm = New frmRptEmailPendingSOSetup()
        Else
            tmpOptionsForm = OptionsForm
        End If
        If tmpOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' A cancelled first dialog leaves nothing to build from, so the form closes and
            ' returns before any work is done.
            If OptionsForm Is Nothing Then
                Me.Close()
                Return
            End If
        Else
            Try
                ' Clears the previous reports and disposes every tab and viewer before the
                ' rebuild, so the new run's preview tabs replace the old ones instead of joining
                ' them. Errors here are ignored.
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                For Each myTabPage As TabPage In tcActive.TabPages
                    For Each ctl As Control In myTabPage.Controls
                        ctl.Dispose()
                    Next
                    myTabPage.Dispose()
                Next
                If Not aReportDT Is Nothing Then
                    aReportDT = Nothing
                End If
                For Each myTabPage As TabPage In tcActive.TabPages
                    For Each ctl As Control In myTabPage.Controls
                        ctl.Dispose()
                    Next
                    myTabPage.Dispose()
                Next
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            'Refresh Data
            OptionsForm = tmpOptionsForm
            ' The dialog is stored before this call, so RefreshForm takes its build branch instead
            ' of calling back into btnRedo.
            RefreshForm()
            ' A preview in which every customer failed leaves no tab, so the form closes as before.
            If OptionsForm.optPreview.Checked AndAlso tcActive.TabPages.Count = 0 Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Entry point for a build. Once options exist, it collects a PDF folder if PDF mode needs one
    ''' and runs SendSelectedReports. An exception reaching it is shown, and the setup dialog is
    ''' reopened for another try.
    ''' </summary>
    Public Sub RefreshForm()
        'Redo Report
        If OptionsForm Is Nothing Then
            ' PerformClick shows the dialog; on OK, btnRedo calls RefreshForm again with
            ' OptionsForm set, that nested call does the build, and this call then returns.
            btnRedo.PerformClick()
        Else
            intCounter = 0
            ' PDF mode needs a folder before any statement is built; cancelling the folder browser
            ' or getting an empty path ends the run with nothing generated.
            If OptionsForm.optPDF.Checked Then
                fileSavePath = String.Empty
                Dim dirDialog As New FolderBrowserDialog
                dirDialog.Description = "Please select a location to store the PDF documents. Each " + PL_NameCustomer + " will have a separate PDF document created in this folder."
                If dirDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                fileSavePath = dirDialog.SelectedPath
                If Len(fileSavePath) = 0 Then
                    Exit Sub
                End If
            End If

            Try
                SendSelectedReports()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Reopens the setup dialog after a failure, so the user can change options and run
                ' again.
                btnRedo.PerformClick()
            Finally
                Try
                    ' The connection is closed even after a failure; errors from closing it are
                    ' ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try

        End If 'OptionsForm Is nothing

    End Sub

    ''' <summary>
    ''' Picks detail or summary by the layout option, and all items or only the highlighted ones by
    ''' the range option. It then builds one statement per list item in list order, updating a
    ''' progress dialog before each one. An exception reaching this level closes the progress
    ''' dialog, shows the error and closes this form.
    ''' </summary>
    Public Sub SendSelectedReports()
        Dim dlgProgress As New frmProgressDialog
        Try
            ' Counts statements started. With 3 highlighted items, the second pass shows
            ' "Generating Statement 2 of 3. Please Wait...".
            Dim intCounter As Integer = 0

            If OptionsForm.optDetail.Checked Then
                ' With the all-customers range and more than one customer, a Yes/No prompt gives
                ' the total and warns that the run cannot be interrupted. Answering No leaves
                ' before any statement is built.
                If OptionsForm.optAll.Checked Then
                    If OptionsForm.lvwNames.Items.Count > 1 Then
                        If MessageBox.Show(CStr(OptionsForm.lvwNames.Items.Count) & " " & PL_NameCustomer & " Statements Will Be Generated." & vbCrLf & vbCrLf _
                            & "Function Cannot Be Terminated." & vbCrLf & vbCrLf _
                            & PL_MessageDisplay _
                            , Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                            = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                    For Each ItmX As ListViewItem In OptionsForm.lvwNames.Items
                        intCounter = intCounter + 1
                        dlgProgress.proStatusBar.Value = intCounter
                        dlgProgress.proStatusBar.Maximum = OptionsForm.lvwNames.Items.Count
                        dlgProgress.lblStatus.Text = "Generating Statement " & intCounter & " of " & OptionsForm.lvwNames.Items.Count & ". Please Wait..."
                        dlgProgress.Show()
                        ' DoEvents lets the progress dialog paint before this item's report work
                        ' blocks the UI thread.
                        Application.DoEvents()
                        SendDetailReport(ItmX)
                    Next
                Else
                    ' Only the highlighted rows are processed; the label counts them against the
                    ' number of selected items.
                    For Each ItmX As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        intCounter = intCounter + 1
                        dlgProgress.proStatusBar.Value = intCounter
                        dlgProgress.proStatusBar.Maximum = OptionsForm.lvwNames.Items.Count
                        dlgProgress.lblStatus.Text = "Generating Statement " & intCounter & " of " & OptionsForm.lvwNames.SelectedItems.Count & ". Please Wait..."
                        dlgProgress.Show()
                        Application.DoEvents()
                        SendDetailReport(ItmX)
                    Next
                End If
            Else
                If OptionsForm.optAll.Checked Then
                    If OptionsForm.lvwNames.Items.Count > 1 Then
                        If MessageBox.Show(CStr(OptionsForm.lvwNames.Items.Count) & " " & PL_NameCustomer & " Statements Will Be Generated." & vbCrLf & vbCrLf _
                            & "Function Cannot Be Terminated." & vbCrLf & vbCrLf _
                            & PL_MessageDisplay _
                            , Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) _
                            = Windows.Forms.DialogResult.No Then Exit Sub
                    End If
                    ' Summary layout: the same confirmation and progress handling as the detail
                    ' branch, with SendSummaryReport building each statement.
                    For Each ItmX As ListViewItem In OptionsForm.lvwNames.Items
                        intCounter = intCounter + 1
                        dlgProgress.proStatusBar.Value = intCounter
                        dlgProgress.proStatusBar.Maximum = OptionsForm.lvwNames.Items.Count
                        dlgProgress.lblStatus.Text = "Generating Statement " & intCounter & " of " & OptionsForm.lvwNames.Items.Count & ". Please Wait..."
                        dlgProgress.Show()
                        Application.DoEvents()
                        SendSummaryReport(ItmX)
                    Next
                Else
                    For Each ItmX As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        intCounter = intCounter + 1
                        dlgProgress.proStatusBar.Value = intCounter
                        dlgProgress.proStatusBar.Maximum = OptionsForm.lvwNames.Items.Count
                        dlgProgress.lblStatus.Text = "Generating Statement " & intCounter & " of " & OptionsForm.lvwNames.SelectedItems.Count & ". Please Wait..."
                        dlgProgress.Show()
                        Application.DoEvents()
                        SendSummaryReport(ItmX)
                    Next
                End If
            End If
            dlgProgress.Close()
        Catch ex As Exception
            dlgProgress.Close()
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        End Try
    End Sub

    Public Sub SendDetailReport(ByRef OldItem As ListViewItem)
        aReportDT = New arCustStatOrders
        Dim FormSets As New clFormsSets
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim myDataSet As New dsPendingSO
            Dim cmdBuild As New SqlClient.SqlCommand("SPCustStatOrders", cn)
            cmdBuild.CommandType = CommandType.StoredProcedure
            cmdBuild.CommandTimeout = PL_ReportTimeout
            ' Opt picks the query that the shared stored procedure runs. This file uses 1 for
            ' detail lines; 2, 4, 5 and 8 for the summary; and 6 and 7 during delivery.
            cmdBuild.Parameters.AddWithValue("@Opt", 1)
            cmdBuild.Parameters.AddWithValue("@SQCustomer", OldItem.Text)
            cmdBuild.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Detail)

            ' Each reader row becomes one table row. Column 0 joins code and name, so code C100
            ' with name Acme gives "C100 Acme". Reader columns 0 to 9 fill table columns 1 to 10
            ' with string, date or decimal conversions, and a DBNull in any of them throws, ending
            ' this customer's statement.
            Using myReader As SqlClient.SqlDataReader = cmdBuild.ExecuteReader
                While myReader.Read
                    Dim row As DataRow = myDataSet.tblPendingSO.Rows.Add()
                    row(0) = OldItem.Text & " " & OldItem.SubItems(1).Text
                    row(1) = CStr(myReader(0))
                    row(2) = CDate(myReader(1))
                    row(3) = CDate(myReader(2))
                    row(4) = CDec(myReader(3))
                    row(5) = CDec(myReader(4))
                    row(6) = CStr(myReader(5))
                    row(7) = CDec(myReader(6))
                    row(8) = CDec(myReader(7))
                    row(9) = CStr(myReader(8))
                    row(10) = CStr(myReader(9))
                End While
                myReader.Close()
            End Using
            aReportDT.DsPendingSO1.Merge(myDataSet)
            Dim Params As New CrystalDecisions.Shared.ParameterValues
            Params.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' The detail report gets only the current company name, not the full company details
            ' that PopulateReportCompanyInfo supplies for the summary.
            aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The empty check comes after the merge. An empty result still throws
            ' NoDataFoundException, which the catch turns into an error dialog, and a form close
            ' unless previewing.
            If myDataSet.Tables("tblPendingSO").Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Both report fields are passed; the detail block of ApplyOptionsToReport acts on
            ' aReportDT, and the printer name comes from the forms settings.
            Call ApplyOptionsToReport(aReport, aReportDT, OldItem, FormSets.PrinterSTORD)


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Outside preview a failure closes the form; in preview, SendSelectedReports goes on
            ' to the next customer, because the exception stops here.
            If Not OptionsForm.optPreview.Checked Then Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
            ' In print, PDF or email mode the form is closed once this customer is handled,
            ' whether or not it succeeded. Preview and delivery-method runs leave it open here.
            If OptionsForm.optPrint.Checked Or OptionsForm.optPDF.Checked Or OptionsForm.optEmail.Checked Then
                Me.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the summary statement for one customer. Opt 2 loads company rows with a logo, Opt 4
    ''' the customer's summary rows, Opt 5 the company details through PopulateReportCompanyInfo,
    ''' and Opt 8 a value turned into a currency symbol. Everything goes into a new
    ''' arCustStatOrdersSummary, which ApplyOptionsToReport then delivers. Errors are shown here,
    ''' and the form closes unless the run is a preview.
    ''' </summary>
    Public Sub SendSummaryReport(ByRef OldItem As ListViewItem)
        Dim aDataSet As New dsSalesOrdersSUM
        Dim FormSets As New clFormsSets
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim mySCommand As New SqlClient.SqlCommand("SPCustStatOrders", cn)
            mySCommand.CommandType = CommandType.StoredProcedure
            mySCommand.CommandTimeout = PL_ReportTimeout
            mySCommand.Parameters.AddWithValue("@Opt", 2)
            mySCommand.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCustomerStatements)
            Dim SCmdSal1 As New SqlClient.SqlDataAdapter(mySCommand)
            ' Opt 2 fills tblCompany first; the logo step below rewrites those rows in place.
            SCmdSal1.Fill(aDataSet, "tblCompany")

            Try
                ' Each non-null logo is decoded from its bytes into a bitmap and replaced by the
                ' result of ImageHelper.ConvertImage. Any failure is swallowed, which ends the
                ' loop, leaves later rows untouched and lets the statement be built anyway.
                For Each row As DataRow In aDataSet.tblCompany.Rows
                    If Not IsDBNull(row("imgLogo")) Then
                        Dim bm As Object
                        ' The stream and bitmap are disposed at End Using, so ConvertImage must be
                        ' done with the bitmap inside this block.
                        Using ms As New System.IO.MemoryStream(CType(row("imgLogo"), Byte())), bmp As New System.Drawing.Bitmap(ms)
                            bm = bmp
                            row("imgLogo") = ImageHelper.ConvertImage(CType(bm, Drawing.Bitmap), 120, 120, 100, "")
                        End Using
                    End If
                Next
            Catch
            End Try

            Dim aSCommand As New SqlClient.SqlCommand("SPCustStatOrders", cn)
            aSCommand.CommandType = CommandType.StoredProcedure
            aSCommand.CommandTimeout = PL_ReportTimeout
            aSCommand.Parameters.AddWithValue("@Opt", 4)
            aSCommand.Parameters.AddWithValue("@SQCustomer", OldItem.Text)
            aSCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Detail)

            Dim GrossSales As New SqlClient.SqlDataAdapter(aSCommand)
            ' The customer's rows go into SalesOrdersSUM in the same dataset, so a single merge
            ' later moves both tables into the report.
            GrossSales.Fill(aDataSet, "SalesOrdersSUM")

            'Fetch field settings for each form
            Dim TitleSO As String = FormSets.OSOS

            ' The report is created before the empty check, so a customer with no rows leaves
            ' aReport holding a new, empty report when NoDataFoundException is raised.
            aReport = New arCustStatOrdersSummary
            If aDataSet.Tables("SalesOrdersSUM").Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Merging copies the company and summary tables into the report's own dataset; the
            ' connection must still be open for the company lookup that follows.
            aReport.DsSalesOrdersSUM1.Merge(aDataSet)
            Call PopulateReportCompanyInfo(aReport)
            'Get currency format
            Dim cf As New clCurrencyFormat
            Dim mySCmd2 As New SqlClient.SqlCommand("SPCustStatOrders", cn)
            mySCmd2.CommandType = CommandType.StoredProcedure
            mySCmd2.Parameters.AddWithValue("@Opt", 8)
            mySCmd2.CommandTimeout = PL_ReportTimeout
            Dim Params As New CrystalDecisions.Shared.ParameterValues
            ' Opt 8 is executed twice, once for the parameter list and once for the report field;
            ' both results go through clCurrencyFormat.CurrencySymbol.
            Params.AddValue(cf.CurrencySymbol(CStr(mySCmd2.ExecuteScalar())))
            aReport.CustCurrency.Value = cf.CurrencySymbol(CStr(mySCmd2.ExecuteScalar()))
            Params = New CrystalDecisions.Shared.ParameterValues
            Params.AddValue(OldItem.Text)
            ' The report's Customer field carries the list item's code, not its display name.
            aReport.Customer.Value = OldItem.Text
            Call ApplyOptionsToReport(aReport, aReportDT, OldItem, FormSets.PrinterSTORD)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            If Not OptionsForm.optPreview.Checked Then Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
            If OptionsForm.optPrint.Checked Or OptionsForm.optPDF.Checked Or OptionsForm.optEmail.Checked Then
                Me.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first row of Opt 5 into the summary report's company fields. Column 6 is skipped,
    ''' so reader columns 0 to 5 and 7 to 12 map in order to name, two address lines, city,
    ''' province, postal code, two phones, fax, email, CoCK and CoVAT. The connection must already
    ''' be open, as both callers ensure. An empty result or a DBNull column throws, and the caller's
    ''' catch shows it.
    ''' </summary>
    Public Sub PopulateReportCompanyInfo(ByRef aReport As arCustStatOrdersSummary)
        Dim mySCmdVend As New SqlClient.SqlCommand("SPCustStatOrders", cn)
        mySCmdVend.CommandType = CommandType.StoredProcedure
        mySCmdVend.Parameters.AddWithValue("@Opt", 5)
        mySCmdVend.CommandTimeout = PL_ReportTimeout

        'Set Entries
        Dim SQLCoName, SQLCoAddress1, SQLCoAddress2, SQLCoCity, SQLCoProvince, SQLCoPostal, SQLCoPhone1, SQLCoPhone2, SQLCoFax, SQLCoEmail, SQLCoCK, SQLCoVAT As String

        Using myReader As SqlClient.SqlDataReader = mySCmdVend.ExecuteReader
            myReader.Read()
            SQLCoName = CStr(myReader(0))
            SQLCoAddress1 = CStr(myReader(1))
            SQLCoAddress2 = CStr(myReader(2))
            SQLCoCity = CStr(myReader(3))
            SQLCoProvince = CStr(myReader(4))
            SQLCoPostal = CStr(myReader(5))
            SQLCoPhone1 = CStr(myReader(7))
            SQLCoPhone2 = CStr(myReader(8))
            SQLCoFax = CStr(myReader(9))
            SQLCoEmail = CStr(myReader(10))
            SQLCoCK = CStr(myReader(11))
            SQLCoVAT = CStr(myReader(12))
            myReader.Close()
        End Using

        aReport.CoName.Value = SQLCoName
        aReport.CoAddress1.Value = SQLCoAddress1
        aReport.CoAddress2.Value = SQLCoAddress2
        aReport.CoCity.Value = SQLCoCity
        aReport.CoProvince.Value = SQLCoProvince
        aReport.CoPostal.Value = SQLCoPostal
        aReport.CoPhone1.Value = SQLCoPhone1
        aReport.CoPhone2.Value = SQLCoPhone2
        aReport.CoFax.Value = SQLCoFax
        aReport.CoEmail.Value = SQLCoEmail
        aReport.CoCK.Value = SQLCoCK
        aReport.CoVAT.Value = SQLCoVAT
    End Sub

    ''' <summary>
    ''' Delivers one customer's statement by the dialog options. The summary block acts on aReport
    ''' and the detail block on aReportDT. Each one prints, emails a PDF, saves a PDF, follows the
    ''' stored delivery method, or adds a preview tab. OldItem gives the code as its text, the name
    ''' in column 1 and the email address in column 2; a non-empty strFormPrinter overrides the
    ''' printer.
    ''' </summary>
    Public Sub ApplyOptionsToReport(ByRef aReport As arCustStatOrdersSummary, ByRef aReportDT As arCustStatOrders, ByRef OldItem As ListViewItem, ByVal strFormPrinter As String)
        ' Starts at 0 on every call, so each preview viewer added by a call is named aViewer1.
        Dim intTabs As Integer = 0
        If OptionsForm.optSummary.Checked Then
            ' Printing runs in print mode and also in email mode when column 2 is empty, so a
            ' customer without an email address gets a printed copy instead. The Fax delivery
            ' method jumps to label 100 here.
            If (OldItem.SubItems(2).Text = "" And OptionsForm.optEmail.Checked) Or OptionsForm.optPrint.Checked Then
100:
                ' An empty printer setting keeps the report's default printer; a name that cannot
                ' be applied becomes InvalidPrinterException, which the caller shows.
                If Len(strFormPrinter) > 0 Then
                    Try
                        'Set custom Printer for this function
                        aReport.Document.Printer.PrinterName = strFormPrinter
                    Catch ex As Exception
                        Throw New InvalidPrinterException(strFormPrinter)
                    End Try
                End If

                'Print the Report
                aReport.Run(False)
                ActiveReports.PrintExtension.Print(aReport.Document, True, True)
            ElseIf OptionsForm.optEmail.Checked Then
200:            'Sends EMail
                ' Label 200 is also reached from the Email and Both delivery methods. Opt 6 takes
                ' no customer parameter and returns the sender passed to SendMail.
                Dim mySCmdStDef2 As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                mySCmdStDef2.CommandType = CommandType.StoredProcedure
                mySCmdStDef2.Parameters.AddWithValue("@Opt", 6)
                mySCmdStDef2.CommandTimeout = PL_ReportTimeout
                Dim EmailSender As Object = CStr(mySCmdStDef2.ExecuteScalar())
                'Define EMail Subject Line
                Dim EmailSubject As Object = PL_NameCustomer + " " + OldItem.Text + " Open Sales Orders"
                Dim objMail As New clEmail

                ' The attachment goes to the Internet cache, named from the cleaned company name,
                ' a space, the customer code and ".pdf". For company Acme and code C100, with no
                ' characters replaced, that gives "Acme C100.pdf".
                Dim tmpFileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & OldItem.Text & ".pdf"
                ' This viewer is not added to the form; it only holds the document that PdfExport
                ' writes out.
                Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                aViewer.Name = "aViewer"
                aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                For Each cControl As Control In aViewer.Controls
                    If TypeOf cControl Is ToolStrip Then
                        cControl.BackColor = Color.FromArgb(207, 219, 224)
                    End If
                Next
                aViewer.Document = aReport.Document
                'Generate the Report
                aReport.Run(False)
                'Export the document into .pdf file...
                Dim pdfExport As New ActiveReports.Export.Pdf.Section.PdfExport
                ' The export reads the viewer's document after Run has generated its pages. When
                ' the attachment password setting is on, the file is then encrypted with the
                ' customer code and the Customer password type before it is mailed.
                pdfExport.Export(aViewer.Document, tmpFileName)
                If mSystemVariables.PL_IsCustAttchEmailPassword Then
                    clExportReports.EncryptPDF(tmpFileName, OldItem.Text, clExportReports.EnumPasswordType.Customer)
                End If
                ' Sends the message to the column-2 address, with the subject built above and the
                ' cache PDF attached.
                objMail.SendMail(OldItem.SubItems(2).Text, EmailSubject, EmailSender, tmpFileName, Nothing, Nothing, False)
            Else
                ' With a chosen folder, the file name is column 1 with "/" turned into a space,
                ' because "/" would split the path, followed by the cleaned company name. Name
                ' "A/B Ltd" with company Acme gives "A B Ltd Acme.pdf"; without a folder, the same
                ' name is used in the Internet cache.
                If OptionsForm.optPDF.Checked Then
                    Dim tmpFileName As String = String.Empty
                    'If user has selected a folder in prior code and not cancelled then the path will be set
                    If Not String.IsNullOrEmpty(fileSavePath) Then
                        tmpFileName = fileSavePath & "\" & OldItem.SubItems(1).Text.Replace("/", " ") & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                    End If
                    Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                    aViewer.Name = "aViewer"
                    aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                    For Each cControl As Control In aViewer.Controls
                        If TypeOf cControl Is ToolStrip Then
                            cControl.BackColor = Color.FromArgb(207, 219, 224)
                        End If
                    Next

                    If String.IsNullOrEmpty(tmpFileName) Then
                        tmpFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & OldItem.SubItems(1).Text.Replace("/", " ") & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                    End If
                    aViewer.Document = aReport.Document
                    'Generate the Report
                    aReport.Run(False)
                    'Export the document into .pdf file...
                    Dim pdfExport As New ActiveReports.Export.Pdf.Section.PdfExport
                    pdfExport.Export(aViewer.Document, tmpFileName)
                Else
                    ' Opt 7 returns a delivery method as an integer. Email jumps to the email
                    ' block, Fax to the print block, and Both prints here and then jumps to email.
                    ' When column 2 is empty, Email and Both show a message instead of sending.
                    If OptionsForm.optCustDelMethod.Checked Then
                        'Send To Printer or emailed depending on Customer Preference
                        Dim cmdDelMeth As SqlClient.SqlCommand
                        cmdDelMeth = New SqlClient.SqlCommand("SPCustStatOrders", cn)
                        cmdDelMeth.CommandType = CommandType.StoredProcedure
                        cmdDelMeth.Parameters.AddWithValue("@Opt", 7)
                        cmdDelMeth.CommandTimeout = PL_ReportTimeout
                        ' A DBNull result makes CInt throw, which stops this statement through the
                        ' caller's catch.
                        Dim intDelMethod As Object = CInt(cmdDelMeth.ExecuteScalar())
                        If intDelMethod = mEnums.PL_DelMethod.Email Then
                            If OldItem.SubItems(2).Text = "" Then
                                MessageBox.Show("The customer delivery method is set to email but the Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                'Sends EMail
                                GoTo 200
                            End If
                        ElseIf intDelMethod = mEnums.PL_DelMethod.Fax Then
                            'Send to Printer
                            GoTo 100
                        ElseIf intDelMethod = mEnums.PL_DelMethod.BothEmailAndFax Then
                            ' For Both, the statement is printed first, so a missing email address
                            ' still leaves the printed copy; only then is the email tried.
                            If Len(strFormPrinter) > 0 Then
                                Try
                                    'Set custom Printer for this function
                                    aReport.Document.Printer.PrinterName = strFormPrinter
                                Catch ex As Exception
                                    Throw New InvalidPrinterException(strFormPrinter)
                                End Try
                            End If

                            'Print the Report
                            aReport.Run(False)
                            ActiveReports.PrintExtension.Print(aReport.Document, True, True)

                            If OldItem.SubItems(2).Text = "" Then
                                MessageBox.Show("The customer delivery method requires email in addition to print. The Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                'Sends EMail
                                GoTo 200
                            End If
                        Else
                            ' Any other value stops this customer with an error that names it, for
                            ' example "Delivery Method 9 is invalid."
                            Throw New ArgumentException("Delivery Method " & CStr(intDelMethod) & " is invalid.")
                        End If
                    Else
                        'Preview'ed values
                        If OptionsForm.optPreview.Checked Then
                            ' Preview adds one tab per customer, titled with the customer code and
                            ' holding a docked viewer. The Excel handlers later read that tab text
                            ' back as the customer code.
                            intTabs = intTabs + 1
                            Dim tPage As New TabPage
                            tPage.Text = OldItem.Text
                            tcActive.TabPages.Add(tPage)
                            Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                            aViewer.Name = "aViewer" + intTabs.ToString
                            aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                            For Each cControl As Control In aViewer.Controls
                                If TypeOf cControl Is ToolStrip Then
                                    cControl.BackColor = Color.FromArgb(207, 219, 224)
                                End If
                            Next
                            tPage.Controls.Add(aViewer)
                            'WorkAround for displaying multiple reports
                            aViewer.LoadDocument(aReport)
                        End If
                    End If
                End If
            End If
        End If
        ' The detail block repeats the summary block's choices for aReportDT, using labels 101 and
        ' 201 as the jump targets.
        If OptionsForm.optDetail.Checked Then
            If (OldItem.SubItems(2).Text = "" And OptionsForm.optEmail.Checked) Or OptionsForm.optPrint.Checked Then
101:
                If Len(strFormPrinter) > 0 Then
                    Try
                        'Sets custom Printer for this function
                        aReportDT.Document.Printer.PrinterName = strFormPrinter
                    Catch ex As Exception
                        Throw New InvalidPrinterException(strFormPrinter)
                    End Try
                End If

                'Prints the Report
                aReportDT.Run(False)
                ActiveReports.PrintExtension.Print(aReportDT.Document, True, True)
            ElseIf OptionsForm.optEmail.Checked Then
201:            'Sends EMail
                Dim mySCmdStDef2 As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                mySCmdStDef2.CommandType = CommandType.StoredProcedure
                mySCmdStDef2.Parameters.AddWithValue("@Opt", 6)
                mySCmdStDef2.CommandTimeout = PL_ReportTimeout
                Dim EmailSender As Object = CStr(mySCmdStDef2.ExecuteScalar())
                'Define EMail Subject Line
                Dim EmailSubject As Object = PL_NameCustomer + " " + OldItem.Text + " Open Sales Orders"
                Dim objMail As New clEmail
                'Store the file in the Internet Cache to be used to send the email with
                Dim tmpFileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & OldItem.Text & ".pdf"
                Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                aViewer.Name = "aViewer"
                aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                For Each cControl As Control In aViewer.Controls
                    If TypeOf cControl Is ToolStrip Then
                        cControl.BackColor = Color.FromArgb(207, 219, 224)
                    End If
                Next
                aViewer.Document = aReportDT.Document
                'Generate the Report
                aReportDT.Run(False)
                'Export the document into .pdf file...
                Dim pdfExport As New ActiveReports.Export.Pdf.Section.PdfExport
                pdfExport.Export(aViewer.Document, tmpFileName)
                If mSystemVariables.PL_IsCustAttchEmailPassword Then
                    clExportReports.EncryptPDF(tmpFileName, OldItem.Text, clExportReports.EnumPasswordType.Customer)
                End If
                objMail.SendMail(OldItem.SubItems(2).Text, EmailSubject, EmailSender, tmpFileName, Nothing, Nothing, False)
            Else
                If OptionsForm.optPDF.Checked Then
                    Dim tmpFileName As String = String.Empty
                    'If user has selected a folder in prior code and not cancelled then the path will be set
                    If Not String.IsNullOrEmpty(fileSavePath) Then
                        tmpFileName = fileSavePath & "\" & OldItem.SubItems(1).Text.Replace("/", " ") & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                    End If
                    Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                    aViewer.Name = "aViewer"
                    aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                    For Each cControl As Control In aViewer.Controls
                        If TypeOf cControl Is ToolStrip Then
                            cControl.BackColor = Color.FromArgb(207, 219, 224)
                        End If
                    Next

                    If String.IsNullOrEmpty(tmpFileName) Then
                        tmpFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & OldItem.SubItems(1).Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                    End If
                    aViewer.Document = aReportDT.Document
                    'Generate the Report
                    aReportDT.Run(False)
                    'Export the document into .pdf file...
                    Dim pdfExport As New ActiveReports.Export.Pdf.Section.PdfExport
                    pdfExport.Export(aViewer.Document, tmpFileName)
                Else
                    ' Same delivery-method routing as the summary block: Email jumps to label 201,
                    ' Fax to label 101, and Both prints and then jumps to 201.
                    If OptionsForm.optCustDelMethod.Checked Then
                        'Send To Printer or emailed depending on Customer Preference
                        Dim cmdDelMeth As SqlClient.SqlCommand
                        cmdDelMeth = New SqlClient.SqlCommand("SPCustStatOrders", cn)
                        cmdDelMeth.CommandType = CommandType.StoredProcedure
                        cmdDelMeth.Parameters.AddWithValue("@Opt", 7)
                        cmdDelMeth.CommandTimeout = PL_ReportTimeout
                        Dim intDelMethod As Object = CInt(cmdDelMeth.ExecuteScalar())
                        If intDelMethod = mEnums.PL_DelMethod.Email Then
                            If OldItem.SubItems(2).Text = "" Then
                                MessageBox.Show("The customer delivery method is set to email but the Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                'Sends EMail
                                GoTo 201
                            End If
                        ElseIf intDelMethod = mEnums.PL_DelMethod.Fax Then
                            'Send to Printer
                            GoTo 101
                        ElseIf intDelMethod = mEnums.PL_DelMethod.BothEmailAndFax Then
                            If Len(strFormPrinter) > 0 Then
                                Try
                                    'Set custom Printer for this function
                                    aReportDT.Document.Printer.PrinterName = strFormPrinter
                                Catch ex As Exception
                                    Throw New InvalidPrinterException(strFormPrinter)
                                End Try
                            End If
                            'Run the Report
                            aReportDT.Run(False)
                            ActiveReports.PrintExtension.Print(aReportDT.Document, True, True)
                            If OldItem.SubItems(2).Text = "" Then
                                MessageBox.Show("The customer delivery method requires email in addition to print. The Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                'Sends EMail
                                GoTo 201
                            End If
                        Else
                            Throw New ArgumentException("Delivery Method " & CStr(intDelMethod) & " is invalid.")
                        End If
                    Else
                        'Preview'ed values
                        If OptionsForm.optPreview.Checked Then
                            intTabs = intTabs + 1
                            Dim tPage As New TabPage
                            tPage.Text = OldItem.Text
                            tcActive.TabPages.Add(tPage)
                            Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                            aViewer.Name = "aViewer" + intTabs.ToString
                            aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                            For Each cControl As Control In aViewer.Controls
                                If TypeOf cControl Is ToolStrip Then
                                    cControl.BackColor = Color.FromArgb(207, 219, 224)
                                End If
                            Next
                            tPage.Controls.Add(aViewer)
                            'WorkAround for displaying multiple reports
                            aViewer.LoadDocument(aReportDT)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports the selected tab's viewer document to PDF through clExportReports. Unlike the plain
    ''' PDF export it passes True, the tab's customer code and the attachment password setting. The
    ''' default name is the company name, " - " and this form's caption. A tab must be selected,
    ''' since an empty tab control makes the indexer throw.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToPDF(strDefaultFileNames, DirectCast(cControl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, True, Nothing, "", tcActive.TabPages(tcActive.SelectedIndex).Text, mSystemVariables.PL_IsCustAttchEmailPassword, clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Excel output does not use the viewer's document. It rebuilds the statement for the tab's
    ''' customer code with LoadReportToExport, which turns off wrapping and trims headers and
    ''' footers, and exports that copy. After a failed rebuild the export field is Nothing and
    ''' nothing is exported.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                LoadReportToExport(cControl.Parent.Text)
                ' The layout option of the stored dialog decides which rebuilt report is exported.
                If OptionsForm.optSummary.Checked AndAlso aReportExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strDefaultFileNames, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                ElseIf OptionsForm.optDetail.Checked AndAlso aReportDTExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strDefaultFileNames, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the PDF email handler but through arSectionExportToWord, using the viewer's own
    ''' document.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToWord(strDefaultFileNames, DirectCast(cControl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, True, Nothing, "", tcActive.TabPages(tcActive.SelectedIndex).Text, mSystemVariables.PL_IsCustAttchEmailPassword, clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Plain PDF export: the same call as the email variant but with False, an empty tab text and
    ''' no password type.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToPDF(strDefaultFileNames, DirectCast(cControl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same rebuild-then-export path as the Excel email handler, with False in place of True.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                LoadReportToExport(cControl.Parent.Text)
                If OptionsForm.optSummary.Checked AndAlso aReportExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strDefaultFileNames, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                ElseIf OptionsForm.optDetail.Checked AndAlso aReportDTExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strDefaultFileNames, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Word export of the viewer's own document, with False, an empty tab text and no password
    ''' type.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Dim strDefaultFileNames As String = $"{mSysVariables.PL_CurrentCompanyName} - {Text}"
        For Each cControl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf cControl Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToWord(strDefaultFileNames, DirectCast(cControl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A hyperlink raised by Viewer1 opens a new sales order window and loads the document named by
    ''' the link.
    ''' </summary>
    Private Sub Viewer1_HyperLink(sender As Object, e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim newForm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
        newForm.Show()
        newForm.LoadDocument(e.HyperLink)
    End Sub

    ''' <summary>
    ''' Rebuilds one customer's statement for export into aReportExport or aReportDTExport,
    ''' depending on the layout option. It repeats the queries of SendSummaryReport or
    ''' SendDetailReport, sets each TextBox and Label to NoWrap, attaches RemovePageHeader to
    ''' PageStart and runs the report. Errors are shown here and leave the export field Nothing.
    ''' </summary>
    Public Sub LoadReportToExport(OldItem As String)
        ' The page counter is reset first, so RemovePageHeader counts from page 1 of this run.
        reportPageCount = 0
        If OptionsForm.optSummary.Checked Then
            Dim aDataSet As New dsSalesOrdersSUM
            Dim FormSets As New clFormsSets
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim mySCommand As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                mySCommand.CommandType = CommandType.StoredProcedure
                mySCommand.CommandTimeout = PL_ReportTimeout
                mySCommand.Parameters.AddWithValue("@Opt", 2)
                mySCommand.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCustomerStatements)
                Dim SCmdSal1 As New SqlClient.SqlDataAdapter(mySCommand)
                SCmdSal1.Fill(aDataSet, "tblCompany")

                ' Logo handling matches SendSummaryReport: failures are swallowed and the
                ' statement is built anyway.
                Try
                    Dim bm As Object
                    For Each row As DataRow In aDataSet.tblCompany.Rows
                        If Not IsDBNull(row("imgLogo")) Then
                            Using ms As New System.IO.MemoryStream(CType(row("imgLogo"), Byte())), bmp As New System.Drawing.Bitmap(ms)
                                bm = bmp
                                row("imgLogo") = ImageHelper.ConvertImage(CType(bm, Drawing.Bitmap), 120, 120, 100, "")
                            End Using
                        End If
                    Next
                Catch
                End Try

                Dim aSCommand As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                aSCommand.CommandType = CommandType.StoredProcedure
                aSCommand.CommandTimeout = PL_ReportTimeout
                aSCommand.Parameters.AddWithValue("@Opt", 4)
                aSCommand.Parameters.AddWithValue("@SQCustomer", OldItem)
                aSCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Detail)

                Dim GrossSales As New SqlClient.SqlDataAdapter(aSCommand)
                GrossSales.Fill(aDataSet, "SalesOrdersSUM")

                'Fetch field settings for each form
                Dim TitleSO As String = FormSets.OSOS

                ' Here the empty check comes before the report is created, so a customer with no
                ' rows raises NoDataFoundException and the catch leaves aReportExport as Nothing.
                If aDataSet.Tables("SalesOrdersSUM").Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                aReportExport = New arCustStatOrdersSummary
                aReportExport.DsSalesOrdersSUM1.Merge(aDataSet)
                Call PopulateReportCompanyInfo(aReportExport)
                'Get currency format
                Dim cf As New clCurrencyFormat
                Dim mySCmd2 As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                mySCmd2.CommandType = CommandType.StoredProcedure
                mySCmd2.Parameters.AddWithValue("@Opt", 8)
                mySCmd2.CommandTimeout = PL_ReportTimeout
                Dim Params As New CrystalDecisions.Shared.ParameterValues
                Params.AddValue(cf.CurrencySymbol(CStr(mySCmd2.ExecuteScalar())))
                aReportExport.CustCurrency.Value = cf.CurrencySymbol(CStr(mySCmd2.ExecuteScalar()))
                Params = New CrystalDecisions.Shared.ParameterValues
                Params.AddValue(OldItem)
                aReportExport.Customer.Value = OldItem

                'Set wrap mode of all text boxes and labels
                Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
                ' Controls are matched by the exact name of their runtime type. In a section with
                ' three text boxes and a picture, only the three text boxes switch to NoWrap.
                For intCount As Integer = 0 To aReportExport.Sections.Count - 1
                    For intControlCount As Integer = 0 To aReportExport.Sections(intCount).Controls.Count - 1
                        If aReportExport.Sections(intCount).Controls(intControlCount).[GetType]().Name = "TextBox" Then
                            DirectCast(aReportExport.Sections(intCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                        If aReportExport.Sections(intCount).Controls(intControlCount).[GetType]().Name = "Label" Then
                            DirectCast(aReportExport.Sections(intCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next

                'remove page header
                AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
                ' The handler is attached before Run, so each page started during generation calls
                ' RemovePageHeader.
                aReportExport.Run()
            Catch ex As Exception
                ' A failed rebuild sets the field to Nothing, so the Excel handlers skip the
                ' export.
                aReportExport = Nothing
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
            ' Exit Sub keeps the detail rebuild below from also running when the summary option is
            ' set.
            Exit Sub
        End If
        If OptionsForm.optDetail.Checked Then
            Dim myDataSet As New dsPendingSO
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdBuild As New SqlClient.SqlCommand("SPCustStatOrders", cn)
                cmdBuild.CommandType = CommandType.StoredProcedure
                cmdBuild.CommandTimeout = PL_ReportTimeout
                cmdBuild.Parameters.AddWithValue("@Opt", 1)
                cmdBuild.Parameters.AddWithValue("@SQCustomer", OldItem)
                cmdBuild.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.Detail)

                Using myReader As SqlClient.SqlDataReader = cmdBuild.ExecuteReader
                    While myReader.Read
                        Dim row As DataRow = myDataSet.tblPendingSO.Rows.Add()
                        ' Only the code is known here, so column 0 holds the tab's customer code
                        ' without the name that SendDetailReport appends.
                        row(0) = OldItem
                        row(1) = CStr(myReader(0))
                        row(2) = CDate(myReader(1))
                        row(3) = CDate(myReader(2))
                        row(4) = CDec(myReader(3))
                        row(5) = CDec(myReader(4))
                        row(6) = CStr(myReader(5))
                        row(7) = CDec(myReader(6))
                        row(8) = CDec(myReader(7))
                        row(9) = CStr(myReader(8))
                        row(10) = CStr(myReader(9))
                    End While
                    myReader.Close()
                End Using
                ' As in the summary rebuild, the empty check comes before the report is created.
                If myDataSet.Tables("tblPendingSO").Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                aReportDTExport = New arCustStatOrders
                aReportDTExport.DsPendingSO1.Merge(myDataSet)
                aReportDTExport.CoName.Value = mSysVariables.PL_CurrentCompanyName

                'Set wrap mode of all text boxes and labels
                Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
                For intCount As Integer = 0 To aReportDTExport.Sections.Count - 1
                    For intControlCount As Integer = 0 To aReportDTExport.Sections(intCount).Controls.Count - 1
                        If aReportDTExport.Sections(intCount).Controls(intControlCount).[GetType]().Name = "TextBox" Then
                            DirectCast(aReportDTExport.Sections(intCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                        If aReportDTExport.Sections(intCount).Controls(intControlCount).[GetType]().Name = "Label" Then
                            DirectCast(aReportDTExport.Sections(intCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                        End If
                    Next
                Next

                'remove page header
                AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
                ' Running the report raises PageStart for each page, driving RemovePageHeader on
                ' the detail layout.
                aReportDTExport.Run()
            Catch ex As Exception
                aReportDTExport = Nothing
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' PageStart handler for the export copies; each call counts one page. In a three-page summary,
    ''' page 1 keeps PageHeader1 but hides TextBox10 and ReportInfo1, and pages 2 and 3 hide the
    ''' whole header. Text14 in PageFooter1 is hidden on every page. The detail layout hides its
    ''' whole PageFooter1 instead.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        ' The layout comes from the stored dialog when the event fires, and sender must be the
        ' matching report type; otherwise TryCast yields Nothing and the next member access
        ' throws.
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then TryCast(sender, arCustStatOrdersSummary).Sections("PageHeader1").Visible = False
            TryCast(sender, arCustStatOrdersSummary).Sections("PageHeader1").Controls("TextBox10").Visible = False
            TryCast(sender, arCustStatOrdersSummary).Sections("PageHeader1").Controls("ReportInfo1").Visible = False

            TryCast(sender, arCustStatOrdersSummary).Sections("PageFooter1").Controls("Text14").Visible = False
        ElseIf OptionsForm.optDetail.Checked Then
            If reportPageCount > 1 Then TryCast(sender, arCustStatOrders).Sections("PageHeader1").Visible = False
            TryCast(sender, arCustStatOrders).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
            TryCast(sender, arCustStatOrders).Sections("PageFooter1").Visible = False
        End If
    End Sub

End Class
End Namespace
