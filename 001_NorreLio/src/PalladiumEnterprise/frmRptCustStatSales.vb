' Builds sales statements for each customer picked in a setup dialog and delivers them as preview
' tabs, printed copies, PDF files, emails, or by each customer's own delivery method. Loading the
' form calls RefreshForm, which first routes through btnRedo to show the setup dialog; an OK there
' stores the dialog in OptionsForm and calls RefreshForm again. For each customer, RefreshForm
' calls the SPCustStatSales stored procedure with @Opt 1 to 5 for company details, customer
' record, company logo, currency and statement lines, then ages each line into five period
' buckets. The export menu items act on the viewer in the selected tab, and the Excel ones rebuild
' that tab's statement through LoadReportToExport and RemovePageHeader, which share aReportExport
' and reportPageCount.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports System.IO
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports NorreLio.Palladium.Controls
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustStatSales
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Setup dialog kept between runs so a redo shows the earlier choices; it is Nothing until the
    ''' first OK, and RefreshForm reads every option, selected name and date range from it.
    ''' </summary>
    Private OptionsForm As frmRptCustStatSalesSetup
    ''' <summary>
    ''' Report built for the customer now being processed; a new instance replaces it on every pass
    ''' of RefreshForm's loop.
    ''' </summary>
    Private aReport As arCustStatSales
    ''' <summary>
    ''' Read only by aReport_LocateDataSource, which indexes it with intCounter.
    ''' </summary>
    Private aDataSet() As dsCustStatSales
    ''' <summary>
    ''' Index into aDataSet, reset to 0 at the start of each RefreshForm and advanced once per
    ''' LocateDataSource call.
    ''' </summary>
    Private intCounter As Integer
    ''' <summary>
    ''' Page counter for the Excel rebuild, reset in LoadReportToExport before Run and raised by
    ''' RemovePageHeader on each page start.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Statement rebuilt by LoadReportToExport for Excel output; it is Nothing after a failed
    ''' rebuild, which the Excel handlers check before exporting.
    ''' </summary>
    Public aReportExport As arCustStatSales

    ''' <summary>
    ''' Tears down the preview tabs on close by disposing every control on each tab and then the tab
    ''' itself, then waits for finalizers and forces a collection to release report memory.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles MyBase.FormClosing
        Try
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If
            For Each tPage As TabPage In tcActive.TabPages
                For Each ctrl As Control In tPage.Controls
                    ctrl.Dispose()
                Next
                tPage.Dispose()
            Next
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ' Most probably the form isn't loaded.
        End Try
    End Sub

    ''' <summary>
    ''' Returns the user to the main window, restoring it first when it is minimised so BringToFront
    ''' has a visible window to raise.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing OptionsForm when one exists so earlier choices stay filled
    ''' in, and starts a new run when the user confirms.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnRedo.Click

        Dim setupForm As frmRptCustStatSalesSetup
        If OptionsForm Is Nothing Then
            setupForm = New frmRptCustStatSalesSetup
        Else
            setupForm = OptionsForm
        End If
        ' On cancel, the form closes when this was the first setup (no options stored) or when no
        ' preview tabs exist. Otherwise the current tabs stay as they are.
        If setupForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Then
                Me.Close()
                Exit Sub
            ElseIf tcActive.TabPages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' On OK, the old preview tabs and their viewers are disposed before the new run so
            ' tabs from the earlier selection do not mix with new ones.
            Try
                If Not (aReport Is Nothing) Then
                    aReport = Nothing
                End If
                For Each tPage As TabPage In tcActive.TabPages
                    For Each ctrl As Control In tPage.Controls
                        ctrl.Dispose()
                    Next
                    tPage.Dispose()
                Next
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
                ' Most probably the form isn't loaded.
            End Try
            ' The options must be stored before RefreshForm runs, because RefreshForm sends
            ' control back here while OptionsForm is Nothing.
            Me.OptionsForm = setupForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' The first RefreshForm opens the setup dialog through btnRedo. When the run leaves no tabs
    ''' (cancel, print, PDF or email), there is nothing to show, so the form closes.
    ''' </summary>
    Private Sub ME_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        RefreshForm()
        If tcActive.TabPages.Count = 0 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Runs one batch for every selected customer: it fetches data, fills a fresh dataset and
    ''' report per customer, and then previews, prints, exports or emails it according to the chosen
    ''' option.
    ''' </summary>
    Public Sub RefreshForm()

        ' With no stored options, the setup dialog is shown through btnRedo; an OK there calls
        ' this method again with OptionsForm set, so this call exits to avoid running twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        intCounter = 0

        ' Default folder is only a placeholder; it is replaced when PDF output is chosen, and a
        ' cancelled or empty folder choice exits before the Try, so neither the connection nor the
        ' closing logic in Finally is touched.
        Dim PDFPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\"
        If OptionsForm.optPDF.Checked Then
            fbdFolders.Description = "Please select a location to store the PDF documents. Each " & _
                PL_NameCustomer & " will have a separate PDF document created in this folder."
            If fbdFolders.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            PDFPath = fbdFolders.SelectedPath
            If Len(PDFPath) = 0 Then
                Exit Sub
            End If
        End If

        'Set the Progress Bar Here
        Dim frmProgress As New frmProgressDialog
        frmProgress.Text = "Generating Sales Statements..."
        Dim intProgressCount As Integer = 0

        Try

            ' Opened once for the whole batch; the Finally block closes it however the run ends.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim _clEmail As New clEmail
            Dim Setting As New clFormsSets

            Dim strLogoPath As String = Setting.STSLS

            ' This is used to set the label to identify the Report Number currently on processing.
            frmProgress.lblStatus.Text = "Generating Sales Statements, Please Wait..."

            ' The bar's maximum equals the number of selected customers, and the loop sets its
            ' value to 1, 2 … N as each customer starts.
            frmProgress.proStatusBar.Maximum = OptionsForm.lvwNames.SelectedItems.Count
            frmProgress.Show()
            Application.DoEvents()

            Dim rSource As String
            Dim rAddress1 As String
            Dim rAddress2 As String
            Dim rCity As String
            Dim rProvince As String
            Dim rPostal As String
            Dim rPhone1 As String
            Dim rPhone2 As String
            Dim rFax As String
            Dim rEMail As String
            Dim rCK As String
            Dim rVAT As String
            Dim aCommand As SqlCommand
            Dim strCurr As String

            ' @Opt 1 returns the company header row, read by ordinal with column 6 skipped. A null
            ' in any of these columns makes CStr throw, and the outer Catch then ends the run.
            Dim oCompCommand As New SqlCommand("SPCustStatSales", cn)
            oCompCommand.CommandType = CommandType.StoredProcedure
            oCompCommand.Parameters.AddWithValue("@Opt", 1)
            oCompCommand.CommandTimeout = PL_ReportTimeout
            Dim oCompReader As SqlDataReader = oCompCommand.ExecuteReader()

            oCompReader.Read()
            rSource = CStr(oCompReader(0))
            rAddress1 = CStr(oCompReader(1))
            rAddress2 = CStr(oCompReader(2))
            rCity = CStr(oCompReader(3))
            rProvince = CStr(oCompReader(4))
            rPostal = CStr(oCompReader(5))
            rPhone1 = CStr(oCompReader(7))
            rPhone2 = CStr(oCompReader(8))
            rFax = CStr(oCompReader(9))
            rEMail = CStr(oCompReader(10))
            rCK = CStr(oCompReader(11))
            rVAT = CStr(oCompReader(12))
            oCompReader.Close()


            Dim lvItem As ListViewItem
            Dim i As Integer

            ' Previewing more than 75 customers is refused and the setup dialog is reopened. For 2
            ' to 75 customers, or any count with another delivery method, the user confirms first,
            ' and No exits with Finally still running.
            If OptionsForm.lvwNames.SelectedItems.Count > 75 AndAlso _
                OptionsForm.optPreview.Checked Then
                Dim strmessage As String = "The Maximum Default Number Allowed (75) " & _
                    "for Previewing Reports will be Exceeded ({0}). " & _
                    "Please Select another Delivery Method and Continue."
                MessageBox.Show(String.Format(strmessage, OptionsForm.lvwNames.SelectedItems.Count.ToString), _
                    Application.ProductName, MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
                btnRedo.PerformClick()
                Exit Sub
            ElseIf OptionsForm.lvwNames.SelectedItems.Count > 1 Then
                If MessageBox.Show(OptionsForm.lvwNames.SelectedItems.Count & " " & PL_NameCustomer & " " & _
                    "Sales Statements Will Be Generated." & vbNewLine & vbNewLine & _
                    "Function Cannot Be Terminated." & vbNewLine & vbNewLine & _
                    PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If


            ' i counts every selected customer, including skipped ones, and gives each preview
            ' viewer a unique name.
            i = 0
            ' The list item's text is the customer key passed as @SQCustName to every per-customer
            ' call; its second column supplies the PDF file name.
            For Each lvItem In OptionsForm.lvwNames.SelectedItems

                intProgressCount += 1
                frmProgress.proStatusBar.Value = intProgressCount
                frmProgress.lblStatus.Text = "Generating Sales Statement " & intProgressCount & " of " & _
                    OptionsForm.lvwNames.SelectedItems.Count & ". Please Wait..."
                ' Lets the progress dialog repaint between customers, since the loop otherwise
                ' holds the UI thread.
                Application.DoEvents()
                Application.DoEvents()

                ' A new dataset and report for each customer keeps rows from the previous customer
                ' out of this statement.
                Dim dsUseDateReports As New dsCustStatSales
                aReport = New arCustStatSales

                aCommand = New SqlCommand("SPCustStatSales", cn)
                aCommand.CommandType = CommandType.StoredProcedure
                aCommand.CommandTimeout = PL_ReportTimeout

                ' @Opt 2 fills tblCustomers for this customer; its first row later supplies
                ' intDelMethod and strEmailStat for delivery.
                aCommand.Parameters.AddWithValue("@Opt", 2)
                Dim saParam As SqlParameter = aCommand.Parameters.AddWithValue("@SQCustName", lvItem.Text)
                saParam.SqlDbType = SqlDbType.NVarChar
                Dim oDbAdp As New SqlDataAdapter(aCommand)

                oDbAdp.Fill(dsUseDateReports, "tblCustomers")

                Dim cmCompany As New SqlCommand("SPCustStatSales", cn)
                cmCompany.CommandType = CommandType.StoredProcedure
                cmCompany.CommandTimeout = PL_ReportTimeout
                ' @Opt 3 fills tblCompany, with the logo display setting passed through so the
                ' procedure decides whether a logo is returned.
                cmCompany.Parameters.AddWithValue("@Opt", 3)
                cmCompany.Parameters.AddWithValue("@SQbitDisplayLogo", PL_LogoARSalesStatements)
                Dim daCompany As New SqlDataAdapter(cmCompany)
                daCompany.Fill(dsUseDateReports, "tblCompany")

                ' Loop through the current dataset and convert the image present in each record.
                ' The process compresses the image file sizes to speed up report loadtime significantly.
                ' aReport.Run is the statement that takes the longest to run, thus limiting its runtime advantages the program.
                ' Adding @GetThumbnail Attribute to SPCustStatSales will fetch the thumbnail version instead (when created), making
                ' the SQL Query take longer and the program run quicker. However, at present the Query is best left as is with these
                ' arrangements.

                Try
                    ' Each non-null logo is redrawn at 120 by 120 through
                    ' ImageHelper.ConvertImage. Any failure leaves the remaining rows' logos
                    ' unchanged, because the empty Catch ends the loop silently.
                    For Each _dr As dsCustStatSales.tblCompanyRow In dsUseDateReports.tblCompany
                        ' If the company logo is not null then convert it to a thumbnail, which will compress the image size.
                        If Not IsDBNull(_dr.Item("imgLogo")) Then
                            Dim bmp As Object
                            Dim rImage As New MemoryStream(CType(_dr.Item("imgLogo"), Byte()))
                            bmp = New Bitmap(rImage)
                            _dr.Item("imgLogo") = ImageHelper.ConvertImage(bmp, 120, 120, 100, "")
                            CType(bmp, Bitmap).Dispose()
                            rImage.Dispose()
                        End If
                    Next
                Catch
                End Try

                Dim dCommand As New SqlCommand("SPCustStatSales", cn)
                dCommand.CommandType = CommandType.StoredProcedure
                dCommand.CommandTimeout = PL_ReportTimeout

                ' @Opt 4 returns a single value, the currency code, which is later used to format
                ' the period totals.
                dCommand.Parameters.AddWithValue("@Opt", 4)
                Dim tParam As SqlParameter = dCommand.Parameters.AddWithValue("@SQCustName", lvItem.Text)
                tParam.SqlDbType = SqlDbType.NVarChar
                strCurr = dCommand.ExecuteScalar()


                Dim rCommand As New SqlCommand("SPCustStatSales", cn)
                rCommand.CommandType = CommandType.StoredProcedure
                rCommand.CommandTimeout = PL_ReportTimeout


                ' @Opt 5 returns the statement lines for this customer between the setup dialog's
                ' From and To dates, with the consolidated-accounts setting passed along.
                rCommand.Parameters.AddWithValue("@Opt", 5)
                Dim rParam As SqlParameter = rCommand.Parameters.AddWithValue("@SQCustName", lvItem.Text)
                rParam.SqlDbType = SqlDbType.NVarChar

                rCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpFrom.Value)
                rCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpTo.Value)
                rCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.ConsolidatedAccounts)

                ' Bucket totals are reset per customer, so each statement's aging covers only its
                ' own lines.
                Dim rs0To30Total As Decimal = 0
                Dim rs31To60Total As Decimal = 0
                Dim rs61To90Total As Decimal = 0
                Dim rs91To180Total As Decimal = 0
                Dim rs180PlusTotal As Decimal = 0

                Dim rsTotal As Decimal = 0

                Dim rr As SqlDataReader = rCommand.ExecuteReader()

                Dim rStartdate As Date
                Dim rsNrDays As Long

                ' Each reader row becomes one tblCustomerStat row: reader columns 10 and 11 go to
                ' columns 0 and 1, columns 0 to 8 go to 2 to 10 with column 0 as the line date and
                ' 8 as the amount, column 9 goes to 16, and the customer name goes to 17.
                While rr.Read()

                    Dim crow As DataRow
                    crow = dsUseDateReports.tblCustomerStat.Rows.Add()

                    crow(0) = CStr(rr(10))
                    crow(1) = CStr(rr(11))

                    crow(2) = CDate(rr(0))
                    crow(3) = CStr(rr(1))
                    crow(4) = CStr(rr(2))
                    crow(5) = CStr(rr(3))
                    crow(6) = CStr(rr(4))
                    crow(7) = CDec(rr(5))
                    crow(8) = CDec(rr(6))
                    crow(9) = CDec(rr(7))
                    crow(10) = CDec(rr(8))
                    crow(16) = CStr(rr(9))
                    crow(17) = lvItem.Text

                    ' The grand total adds every amount, whatever its bucket, so it always equals
                    ' the sum of the five bucket totals.
                    rsTotal = rsTotal + CDec(rr(8))

                    rStartdate = CDate(rr(0))
                    ' Age is the number of days from the line date to the session date; the week
                    ' arguments do not affect a Day interval. A future-dated line gives a negative
                    ' age.
                    rsNrDays = DateDiff(DateInterval.Day, rStartdate, dteSessionDate, _
                        FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)

                    ' The first matching case wins, so ages fall into 30 or less, 31 to 60, 61 to
                    ' 90, 91 to 180 and over 180. For example, a line dated 45 days before the
                    ' session date adds its amount to the 31–60 total and to column 12, and zeros
                    ' columns 11, 13, 14 and 15. Negative ages land in the first bucket.
                    Select Case rsNrDays

                        Case Is <= 30
                            rs0To30Total = rs0To30Total + CDec(rr(8))
                            crow(11) = CDec(rr(8))
                            crow(12) = 0D
                            crow(13) = 0D
                            crow(14) = 0D
                            crow(15) = 0D

                        Case Is <= 60
                            rs31To60Total = rs31To60Total + CDec(rr(8))
                            crow(11) = 0D
                            crow(12) = CDec(rr(8))
                            crow(13) = 0D
                            crow(14) = 0D
                            crow(15) = 0D

                        Case Is <= 90
                            rs61To90Total = rs61To90Total + CDec(rr(8))
                            crow(11) = 0D
                            crow(12) = 0D
                            crow(13) = CDec(rr(8))
                            crow(14) = 0D
                            crow(15) = 0D

                        Case Is <= 180
                            rs91To180Total = rs91To180Total + CDec(rr(8))
                            crow(11) = 0D
                            crow(12) = 0D
                            crow(13) = 0D
                            crow(14) = CDec(rr(8))
                            crow(15) = 0D

                        Case Else
                            rs180PlusTotal = rs180PlusTotal + CDec(rr(8))
                            crow(11) = 0D
                            crow(12) = 0D
                            crow(13) = 0D
                            crow(14) = 0D
                            crow(15) = CDec(rr(8))

                    End Select

                End While

                rr.Close()

                ' A customer with no lines produces no statement. Only a single-customer run
                ' reports this and closes the form; in a batch, the customer is skipped quietly
                ' and i still advances.
                If dsUseDateReports.tblCustomerStat.Rows.Count = 0 Then
                    Try
                        If OptionsForm.lvwNames.SelectedItems.Count = 1 Then _
                            Throw New NoDataFoundException("No Sales Statement data matching criteria found for " & _
                                PL_NameCustomer & ": " & lvItem.Text & ".")
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Close()
                    End Try
                    i += 1
                    Continue For
                End If

                Dim PeriodRow As DataRow
                ' tblPeriodAmt gets one row holding the five bucket totals and the grand total, in
                ' that column order.
                PeriodRow = dsUseDateReports.tblPeriodAmt.Rows.Add()

                PeriodRow(0) = rs0To30Total
                PeriodRow(1) = rs31To60Total
                PeriodRow(2) = rs61To90Total
                PeriodRow(3) = rs91To180Total
                PeriodRow(4) = rs180PlusTotal
                PeriodRow(5) = rsTotal

                ' Merging copies the filled tables into the report's own dataset, which the report
                ' binds to.
                aReport.DsCustStatSales1.Merge(dsUseDateReports)

                aReport.CoName.Value = rSource
                aReport.CoAddress1.Value = rAddress1

                aReport.CoAddress2.Value = rAddress2
                aReport.CoCity.Value = rCity
                aReport.CoProvince.Value = rProvince
                aReport.CoPostal.Value = rPostal

                aReport.CoPhone1.Value = rPhone1
                aReport.CoPhone2.Value = rPhone2

                aReport.CoFax.Value = rFax
                aReport.CoEmail.Value = rEMail
                aReport.CoCK.Value = rCK
                aReport.CoVAT.Value = rVAT
                aReport.AsAt.Value = CStr(dteSessionDate)

                aReport.FromDate.Value = CStr(OptionsForm.dtpFrom.Value)
                aReport.ToDate.Value = CStr(OptionsForm.dtpTo.Value)


                ' The summary fields show the same totals as tblPeriodAmt, formatted with this
                ' customer's currency code from @Opt 4.
                aReport.Period1Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs0To30Total, strCurr)
                aReport.Period2Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs31To60Total, strCurr)
                aReport.Period3Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs61To90Total, strCurr)
                aReport.Period4Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs91To180Total, strCurr)
                aReport.Period5Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs180PlusTotal, strCurr)
                aReport.TotalDue.Value = oCurrencyFormat.FormatNumberToCurrency(rsTotal, strCurr)

                aReport.ReportFooter.Value = PL_ReportFooter

                ' The form's main viewer is also loaded with each report, so after the loop it
                ' holds the last customer's statement.
                Viewer1.LoadDocument(aReport)

                ' Preview adds a tab titled with the customer name and a docked viewer holding
                ' that report. The tab title is used later as the customer key by the Excel
                ' rebuild and as the password owner for emailed files.
                If OptionsForm.optPreview.Checked Then

                    Dim aTabPage As New TabPage
                    aTabPage.Text = lvItem.Text
                    tcActive.TabPages.Add(aTabPage)

                    Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer

                    aViewer.Name = "aViewer" & i.ToString
                    aViewer.Dock = DockStyle.Fill

                    For Each ctr As Control In aViewer.Controls
                        If TypeOf ctr Is ToolStrip Then ctr.BackColor = Color.FromArgb(207, 219, 224)
                    Next

                    aTabPage.Controls.Add(aViewer)
                    aViewer.LoadDocument(CType(aReport, SectionReport))

                ElseIf OptionsForm.optPrint.Checked Then
                    'Print the Reports
                    If Len(Setting.PrinterST) > 0 Then
                        Try
                            aReport.Document.Printer.PrinterName = Setting.PrinterST
                        Catch _ex As Exception
                            Throw New InvalidPrinterException(Setting.PrinterST)
                        End Try
                    End If
                    aReport.Run(False)
                    aReport.Document.Print(True, True)
                ElseIf OptionsForm.optPDF.Checked Then
                    Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                    aViewer.Name = "aViewer"
                    aViewer.Dock = DockStyle.Fill
                    For Each ctr As Control In aViewer.Controls
                        If TypeOf ctr Is ToolStrip Then ctr.BackColor = Color.FromArgb(207, 219, 224)
                    Next
                    Dim filename As String = PDFPath & "\" & lvItem.SubItems(1).Text & _
                        " " & PL_CurrentCompanyName & ".pdf" ''For each customer create pdf
                    aViewer.Document = CType(aReport, SectionReport).Document
                    aReport.Run(False)
                    Dim aExport As New PdfExport
                    aExport.Export(aViewer.Document, filename)

                Else
                    ' With per-customer delivery, intDelMethod from tblCustomers decides the path.
                    ' Printer prints and moves to the next customer. PrintAndEmail prints and then
                    ' falls through to the email block. Email goes straight there. Any other value
                    ' throws and ends the whole batch.
                    If OptionsForm.optCustDelMethod.Checked = True Then
                        ' Order by customers intDelMthd
                        Select Case CInt(dsUseDateReports.tblCustomers.Rows(0).Item("intDelMethod"))
                            Case clEnumerators.PL_DeliveryMet.Printer
                                If Len(Setting.PrinterST) > 0 Then
                                    Try
                                        aReport.Document.Printer.PrinterName = Setting.PrinterST
                                    Catch _ex As Exception
                                        Throw New InvalidPrinterException(Setting.PrinterST)
                                    End Try
                                End If
                                aReport.Run(False)
                                aReport.Document.Print(True, True)
                                i += 1
                                Continue For

                            Case clEnumerators.PL_DeliveryMet.PrintAndEmail
                                If Len(Setting.PrinterST) > 0 Then
                                    Try
                                        aReport.Document.Printer.PrinterName = Setting.PrinterST
                                    Catch _ex As Exception
                                        Throw New InvalidPrinterException(Setting.PrinterST)
                                    End Try
                                End If
                                aReport.Run(False)
                                aReport.Document.Print(True, True)

                            Case clEnumerators.PL_DeliveryMet.Email

                            Case Else

                                Throw New ArgumentException( _
                                    "Delivery Method " & CInt(dsUseDateReports.tblCustomers.Rows(0).Item( _
                                    "intDelMethod")) & " is invalid.")

                        End Select
                    ElseIf OptionsForm.optEmail.Checked = True Then
                    Else
                        i += 1
                        Continue For
                    End If

20204:
                    ' ToString on a DBNull address gives an empty string, which the checks below
                    ' treat as having no address.
                    Dim toEmailAddress As String = dsUseDateReports.tblCustomers.Rows(0).Item("strEmailStat").ToString
                    ' Three cases follow. A missing address under PrintAndEmail does nothing more,
                    ' since the statement was already printed. A missing address in any other case
                    ' prints instead of emailing. An address present exports a PDF and sends it.
                    If Len(toEmailAddress) = 0 AndAlso OptionsForm.optCustDelMethod.Checked AndAlso _
                        CInt(dsUseDateReports.tblCustomers.Rows(0).Item("intDelMethod")) = clEnumerators.PL_DeliveryMet.PrintAndEmail Then
                        ' Already printed by the print-and-email delivery above.
                    ElseIf Len(toEmailAddress) = 0 Then
                        If Len(Setting.PrinterST) > 0 Then
                            Try
                                aReport.Document.Printer.PrinterName = Setting.PrinterST
                            Catch _ex As Exception
                                Throw New InvalidPrinterException(Setting.PrinterST)
                            End Try
                        End If

                        aReport.Run(False)
                        aReport.Document.Print(True, True)

                    Else

                        ' The temporary PDF name depends only on the company, so each customer's
                        ' file overwrites the previous one; it is sent before the loop moves on.
                        ' With the password setting on, the file is encrypted using the customer
                        ' key.
                        Dim filename As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & _
                            "\Sales Statement " & PL_CurrentCompanyName & ".pdf"
                        Dim aExport As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport

                        Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                        aViewer.Name = "aViewer"
                        aViewer.Dock = DockStyle.Fill
                        For Each ctr As Control In aViewer.Controls
                            If TypeOf ctr Is ToolStrip Then ctr.BackColor = Color.FromArgb(207, 219, 224)
                        Next
                        aViewer.Document = CType(aReport, SectionReport).Document
                        aReport.Run(False)
                        aExport.Export(aViewer.Document, filename)
                        If PL_IsCustAttchEmailPassword = True Then clExportReports.EncryptPDF(filename, lvItem.Text, _
                            clExportReports.EnumPasswordType.Customer)

                        ' A failed send shows a message naming the customer and address, and the
                        ' batch carries on with the next customer.
                        Try
                            _clEmail.SendMail(toEmailAddress, "Sales Statement from: " & PL_CurrentCompanyName, _
                                Setting.ReceivablesEmailST, filename, Nothing, Nothing, False)
                        Catch
                            MessageBox.Show("An Email Issue was encountered whilst sending the following Sales Statement." & _
                                vbNewLine & PL_NameCustomer & " - " & lvItem.Text.ToString & vbNewLine & _
                                "Email - " & toEmailAddress, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try


                    End If
                End If

                ' Counted for every customer that reaches the end of the loop body, which keeps i
                ' equal to the selection index.
                i += 1
            Next
        Catch ex As Exception
            ' Any unhandled error stops the batch: progress is hidden, the error is shown and the
            ' form closes. Finally still runs after Exit Sub.
            frmProgress.Hide()
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
            Exit Sub

        Finally

            Try
                ' Errors while closing are ignored, so a failed close cannot hide the original
                ' error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            frmProgress.Close()
            'CLOSE THE FORM IF PRINTING OR GENERATING PDF FILES OR EMAILING OR PER-CUSTOMER DELIVERY WAS SELECTED
            If OptionsForm.optPrint.Checked Or _
                OptionsForm.optPDF.Checked Or _
                OptionsForm.optEmail.Checked Or _
                OptionsForm.optCustDelMethod.Checked Then
                Me.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Sends the selected tab's statement as a PDF. It differs from the PDF export only in passing
    ''' True, the tab's customer name and the attachment-password setting.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmEmail_PDF.Click
        ' The file name is the current company name plus the form caption, for example "Company -
        ' caption".
        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                clExportReports.arSectionExportToPDF(strFileName, CType(ctrl, Viewer).Document, _
                    True, Nothing, "", tcActive.TabPages(tcActive.SelectedIndex).Text, PL_IsCustAttchEmailPassword, _
                    clExportReports.EnumPasswordType.Customer)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Excel output is rebuilt from the database rather than taken from the viewer, so
    ''' LoadReportToExport can turn off wrapping and hide repeated headers first. The tab title is
    ''' passed as the customer key.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmEmail_Excel.Click
        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                LoadReportToExport(ctrl.Parent.Text)
                ' A failed rebuild leaves aReportExport Nothing, so nothing is sent.
                If aReportExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strFileName, aReportExport.Document, True, Nothing, "", False, _
                        "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sends the selected tab's statement as a Word document, with the tab's customer name and the
    ''' password setting, like the PDF email.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmEmail_Word.Click
        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                clExportReports.arSectionExportToWord(strFileName, CType(ctrl, Viewer).Document, True, Nothing, _
                    "", tcActive.TabPages(tcActive.SelectedIndex).Text, PL_IsCustAttchEmailPassword, _
                    clExportReports.EnumPasswordType.Customer)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves the selected tab's statement as PDF without email or password; only top-level controls
    ''' of the tab are checked for a viewer.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmExport_PDF.Click

        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                clExportReports.arSectionExportToPDF(strFileName, CType(ctrl, Viewer).Document, _
                    False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves the selected tab's statement as Excel, using the same rebuild as the Excel email.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmExport_Excel.Click

        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                LoadReportToExport(ctrl.Parent.Text)
                If aReportExport IsNot Nothing Then
                    clExportReports.arSectionExportToExcel(strFileName, aReportExport.Document, False, Nothing, _
                        "", False, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Saves the selected tab's statement as a Word document, without email or password.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles tsmExport_Word.Click

        Dim strFileName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)

        ' This will only search for top level controls
        For Each ctrl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf ctrl Is Viewer Then
                clExportReports.arSectionExportToWord(strFileName, CType(ctrl, Viewer).Document, _
                    False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the report the next dataset's statement table on each call, so consecutive calls walk
    ''' aDataSet in order from the index RefreshForm reset to 0.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As LocateDataSourceEventArgs)
        args.Data = aDataSet(intCounter).tblCustomerStat
        intCounter += 1

    End Sub

    ''' <summary>
    ''' The form centres itself once its designer controls exist.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()

    End Sub
    ''' <summary>
    ''' Rebuilds one customer's statement, named by the tab text, into aReportExport for Excel
    ''' output. Text does not wrap and repeated headers are hidden. On error it shows the message
    ''' and sets aReportExport to Nothing.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal OldItem As String)
        ' Reset before Run so RemovePageHeader sees 1 on the first page and treats it as the only
        ' page that keeps its header.
        reportPageCount = 0

        Dim dsUseDateReports As New dsCustStatSales
        Try
            ' The steps below repeat RefreshForm's per-customer work for the single customer named
            ' by OldItem, using the same @Opt 1 to 5 calls and the same aging rules.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim rSource As String
            Dim rAddress1 As String
            Dim rAddress2 As String
            Dim rCity As String
            Dim rProvince As String
            Dim rPostal As String
            Dim rPhone1 As String
            Dim rPhone2 As String
            Dim rFax As String
            Dim rEMail As String
            Dim rCK As String
            Dim rVAT As String
            Dim aCommand As SqlCommand
            Dim strCurr As String


            Dim oCompCommand As New SqlCommand("SPCustStatSales", cn)
            oCompCommand.CommandType = CommandType.StoredProcedure
            oCompCommand.CommandTimeout = PL_ReportTimeout

            oCompCommand.Parameters.AddWithValue("@Opt", 1)
            Dim oCompReader As SqlDataReader = oCompCommand.ExecuteReader()

            oCompReader.Read()
            rSource = CStr(oCompReader(0))
            rAddress1 = CStr(oCompReader(1))
            rAddress2 = CStr(oCompReader(2))
            rCity = CStr(oCompReader(3))
            rProvince = CStr(oCompReader(4))
            rPostal = CStr(oCompReader(5))
            rPhone1 = CStr(oCompReader(7))
            rPhone2 = CStr(oCompReader(8))
            rFax = CStr(oCompReader(9))
            rEMail = CStr(oCompReader(10))
            rCK = CStr(oCompReader(11))
            rVAT = CStr(oCompReader(12))
            oCompReader.Close()

            ' The preview limit applies here too: with more than 75 customers selected under
            ' preview, the setup dialog is reopened and no export report is built.
            If OptionsForm.lvwNames.SelectedItems.Count > 75 AndAlso OptionsForm.optPreview.Checked Then
                Dim strmessage As String = "The Maximum Default Number Allowed (75) " & _
                       "for Previewing Reports will be Exceeded ({0}). " & _
                       "Please Select another Delivery Method and Continue."
                MessageBox.Show(String.Format(strmessage, OptionsForm.lvwNames.SelectedItems.Count.ToString), _
                    Application.ProductName, MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
                btnRedo.PerformClick()
                Exit Sub
            End If


            aCommand = New SqlCommand("SPCustStatSales", cn)
            aCommand.CommandType = CommandType.StoredProcedure
            aCommand.CommandTimeout = PL_ReportTimeout

            aCommand.Parameters.AddWithValue("@Opt", 2)
            Dim saParam As SqlParameter = aCommand.Parameters.AddWithValue("@SQCustName", OldItem)
            saParam.SqlDbType = SqlDbType.NVarChar
            Dim oDbAdp As New SqlDataAdapter(aCommand)

            oDbAdp.Fill(dsUseDateReports, "tblCustomers")

            Dim cmCompany As New SqlCommand("SPCustStatSales", cn)
            cmCompany.CommandType = CommandType.StoredProcedure
            cmCompany.CommandTimeout = PL_ReportTimeout
            cmCompany.Parameters.AddWithValue("@Opt", 3)
            cmCompany.Parameters.AddWithValue("@SQbitDisplayLogo", PL_LogoARSalesStatements)
            Dim daCompany As New SqlDataAdapter(cmCompany)
            daCompany.Fill(dsUseDateReports, "tblCompany")
            ' Loop through the current dataset and convert the image present in each record.
            ' The process compresses the image file sizes to speed up report loadtime significantly.
            ' aReport.Run is the statement that takes the longest to run, thus limiting its runtime advantages the program.
            ' Adding @GetThumbnail Attribute to SPCustStatSales will fetch the thumbnail version instead (when created), making
            ' the SQL Query take longer and the program run quicker. However, at present the Query is best left as is with these
            ' arrangements.

            Try
                ' Same logo resizing as in RefreshForm. Any failure leaves the logos as fetched,
                ' because the empty Catch ends the loop.
                For Each _dr As dsCustStatSales.tblCompanyRow In dsUseDateReports.tblCompany
                    ' If the company logo is not null then convert it to a thumbnail, which will compress the image size.
                    If Not IsDBNull(_dr.Item("imgLogo")) Then
                        Dim bmp As Object
                        Dim rImage As New MemoryStream(CType(_dr.Item("imgLogo"), Byte()))
                        bmp = New Bitmap(rImage)
                        _dr.Item("imgLogo") = ImageHelper.ConvertImage(bmp, 120, 120, 100, "")
                    End If
                Next
            Catch
            End Try

            Dim dCommand As New SqlCommand("SPCustStatSales", cn)
            dCommand.CommandType = CommandType.StoredProcedure
            dCommand.CommandTimeout = PL_ReportTimeout

            dCommand.Parameters.AddWithValue("@Opt", 4)
            Dim tParam As SqlParameter = dCommand.Parameters.AddWithValue("@SQCustName", OldItem)
            tParam.SqlDbType = SqlDbType.NVarChar
            strCurr = dCommand.ExecuteScalar()


            Dim rCommand As New SqlCommand("SPCustStatSales", cn)
            rCommand.CommandType = CommandType.StoredProcedure
            rCommand.CommandTimeout = PL_ReportTimeout


            rCommand.Parameters.AddWithValue("@Opt", 5)
            Dim rParam As SqlParameter = rCommand.Parameters.AddWithValue("@SQCustName", OldItem)
            rParam.SqlDbType = SqlDbType.NVarChar

            rCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpFrom.Value)
            rCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpTo.Value)
            rCommand.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.ConsolidatedAccounts)

            Dim rs0To30Total As Decimal = 0
            Dim rs31To60Total As Decimal = 0
            Dim rs61To90Total As Decimal = 0
            Dim rs91To180Total As Decimal = 0
            Dim rs180PlusTotal As Decimal = 0
            Dim rsTotal As Decimal = 0

            Dim rr As SqlDataReader = rCommand.ExecuteReader()

            Dim rStartdate As Date
            Dim rsNrDays As Long

            ' Rows and buckets are built exactly as in RefreshForm. For example, a line aged 200
            ' days lands in the over-180 total and column 15.
            While rr.Read()

                Dim crow As DataRow
                crow = dsUseDateReports.tblCustomerStat.Rows.Add()

                crow(0) = CStr(rr(10))
                crow(1) = CStr(rr(11))

                crow(2) = CDate(rr(0))
                crow(3) = CStr(rr(1))
                crow(4) = CStr(rr(2))
                crow(5) = CStr(rr(3))
                crow(6) = CStr(rr(4))
                crow(7) = CDec(rr(5))
                crow(8) = CDec(rr(6))
                crow(9) = CDec(rr(7))
                crow(10) = CDec(rr(8))
                crow(16) = CStr(rr(9))
                crow(17) = OldItem

                rsTotal = rsTotal + CDec(rr(8))

                rStartdate = CDate(rr(0))
                rsNrDays = DateDiff(DateInterval.Day, rStartdate, dteSessionDate, _
                    FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1)

                Select Case rsNrDays

                    Case Is <= 30
                        rs0To30Total = rs0To30Total + CDec(rr(8))
                        crow(11) = CDec(rr(8))
                        crow(12) = 0D
                        crow(13) = 0D
                        crow(14) = 0D
                        crow(15) = 0D

                    Case Is <= 60
                        rs31To60Total = rs31To60Total + CDec(rr(8))
                        crow(11) = 0D
                        crow(12) = CDec(rr(8))
                        crow(13) = 0D
                        crow(14) = 0D
                        crow(15) = 0D

                    Case Is <= 90
                        rs61To90Total = rs61To90Total + CDec(rr(8))
                        crow(11) = 0D
                        crow(12) = 0D
                        crow(13) = CDec(rr(8))
                        crow(14) = 0D
                        crow(15) = 0D

                    Case Is <= 180
                        rs91To180Total = rs91To180Total + CDec(rr(8))
                        crow(11) = 0D
                        crow(12) = 0D
                        crow(13) = 0D
                        crow(14) = CDec(rr(8))
                        crow(15) = 0D

                    Case Else
                        rs180PlusTotal = rs180PlusTotal + CDec(rr(8))
                        crow(11) = 0D
                        crow(12) = 0D
                        crow(13) = 0D
                        crow(14) = 0D
                        crow(15) = CDec(rr(8))

                End Select

            End While

            rr.Close()

            ' With no lines, a single selection shows an error and closes the form, yet an empty
            ' report is still built below. With lines, one period-total row is added, as in
            ' RefreshForm.
            If dsUseDateReports.tblCustomerStat.Rows.Count = 0 Then
                Try
                    If OptionsForm.lvwNames.SelectedItems.Count = 1 Then _
                        Throw New NoDataFoundException("No Sales Statement data matching criteria found for " & _
                            PL_NameCustomer & ": " & OldItem & ".")
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Close()
                End Try
            Else
                Dim PeriodRow As DataRow
                PeriodRow = dsUseDateReports.tblPeriodAmt.Rows.Add()

                PeriodRow(0) = rs0To30Total
                PeriodRow(1) = rs31To60Total
                PeriodRow(2) = rs61To90Total
                PeriodRow(3) = rs91To180Total
                PeriodRow(4) = rs180PlusTotal
                PeriodRow(5) = rsTotal
            End If


            ' A new report instance on each call means the PageStart handler below is attached
            ' only once per report.
            aReportExport = New arCustStatSales

            aReportExport.DsCustStatSales1.Merge(dsUseDateReports)

            aReportExport.CoName.Value = rSource
            aReportExport.CoAddress1.Value = rAddress1

            aReportExport.CoAddress2.Value = rAddress2
            aReportExport.CoCity.Value = rCity
            aReportExport.CoProvince.Value = rProvince
            aReportExport.CoPostal.Value = rPostal

            aReportExport.CoPhone1.Value = rPhone1
            aReportExport.CoPhone2.Value = rPhone2

            aReportExport.CoFax.Value = rFax
            aReportExport.CoEmail.Value = rEMail
            aReportExport.CoCK.Value = rCK
            aReportExport.CoVAT.Value = rVAT
            aReportExport.AsAt.Value = CStr(dteSessionDate)

            aReportExport.FromDate.Value = CStr(OptionsForm.dtpFrom.Value)
            aReportExport.ToDate.Value = CStr(OptionsForm.dtpTo.Value)


            aReportExport.Period1Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs0To30Total, strCurr)
            aReportExport.Period2Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs31To60Total, strCurr)
            aReportExport.Period3Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs61To90Total, strCurr)
            aReportExport.Period4Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs91To180Total, strCurr)
            aReportExport.Period5Amt.Value = oCurrencyFormat.FormatNumberToCurrency(rs180PlusTotal, strCurr)
            aReportExport.TotalDue.Value = oCurrencyFormat.FormatNumberToCurrency(rsTotal, strCurr)

            aReportExport.ReportFooter.Value = PL_ReportFooter
            Dim txtControl1 As New TextBox
            Dim lblControl1 As New Label
            ' Every TextBox and Label in every section is set to no wrap so each value stays on
            ' one line in Excel. The match is on the exact runtime type name, so only controls of
            ' exactly those types are changed.
            For i As Integer = 0 To aReportExport.Sections.Count - 1
                For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                    If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then
                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then
                        CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' Make sure the report is in memory before exporting it.
            ' So we can add it to the export filter.
            Viewer1.LoadDocument(aReportExport)
            ' The handler must be attached before Run, because PageStart fires while pages are
            ' being generated.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Catch ex As Exception
            ' Clearing the field signals failure to the Excel handlers, which then skip the
            ' export.
            aReportExport = Nothing
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' The connection is closed after every rebuild, successful or not; errors while
                ' closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Runs at the start of each page of the Excel rebuild. From the second page on, it hides
    ''' PageHeader1 and its title and date fields, so a 3-page statement shows them on page 1 only.
    ''' On every page, it hides ReportInfo1, TextBox10 and the footer's Text14. The lookups rely on
    ''' these section and control names existing in arCustStatSales.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1

        ' This will allow for multipage reports, and hide existing header on future pages.
        If reportPageCount > 1 Then
            CType(sender, arCustStatSales).Sections("PageHeader1").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("TextBox9").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("txtAsAt").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("TextBox20").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("txtFromDate1").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("TextBox21").Visible = False
            CType(sender, arCustStatSales).Sections("PageHeader1").Controls("txtToDate1").Visible = False
        End If
        ' Any reportPageCount will still hide this existing header area.
        CType(sender, arCustStatSales).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
        CType(sender, arCustStatSales).Sections("PageHeader1").Controls("TextBox10").Visible = False
        CType(sender, arCustStatSales).Sections("PageFooter1").Controls("Text14").Visible = False
    End Sub
End Class
End Namespace
