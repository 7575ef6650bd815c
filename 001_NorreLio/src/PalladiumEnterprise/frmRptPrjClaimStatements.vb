' Builds a project claim statement report for each chosen customer and delivers it as a preview
' tab, a PDF file, a printout, an email, or by the customer's stored delivery method. Loading the
' form clicks the redo button, which shows the set-up dialog; on OK, old preview tabs are disposed
' and RefreshForm calls SendSelectedReports, which calls SendSummaryReport once per customer name.
' SendSummaryReport fills a dataset from the "SPProjClaimStatements" stored procedure, with an
' @Opt value choosing what it returns, then passes the report to PopulateReportCompanyInfo and
' ApplyOptionsToReport. The shared connection mSystemVariables.cn is opened on demand and closed
' in Finally blocks, and OptionsForm keeps the accepted set-up form so its choices reappear on
' redo. Menu handlers export or email the document shown in the selected preview tab.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEmail
Imports NorreLio.Palladium.Common.Settings.mCustomer
Imports NorreLio.Palladium.Common.Settings.mFiles


Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjClaimStatements

    ''' <summary>
    ''' Set-up dialog from the last accepted run; it stays Nothing until the user first presses OK,
    ''' and RefreshForm reads Nothing as a signal to show the dialog again.
    ''' </summary>
    Private OptionsForm As frmRptPrjClaimStatementsSetUp
    ''' <summary>
    ''' Report most recently built by SendSummaryReport; each customer gets a new instance, so after
    ''' a run for several customers this holds only the last one.
    ''' </summary>
    Private aReport As arPrjClaimStatementsSummary

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()
    End Sub

    Private Sub frmRptPrjClaimStatements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening the form shows the options dialog at once through the redo handler, so no report
        ' runs before options are chosen.
        btnRedo.PerformClick()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the set-up dialog, reusing the previous one so its choices persist between runs.
    ''' Cancelling closes the form when there was no earlier run or the viewer has no pages; OK
    ''' clears the old preview tabs and runs the reports again.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim NewOptionsForm As New frmRptPrjClaimStatementsSetUp
        If OptionsForm Is Nothing Then
            NewOptionsForm = New frmRptPrjClaimStatementsSetUp
        Else
            NewOptionsForm = OptionsForm
        End If

        If NewOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                'dispose and GC
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                ' Each preview tab holds a viewer added by ApplyOptionsToReport; disposing the
                ' controls and tabs clears the previous run's previews before new ones are added.
                For Each aTabPage As TabPage In Me.tcActive.TabPages
                    For Each aControl As Control In aTabPage.Controls
                        aControl.Dispose()
                    Next
                    aTabPage.Dispose()
                Next
                ' Waits for finalizers and then collects, to release memory held by the discarded
                ' viewers and report. Any exception in this cleanup is swallowed so the new run
                ' still starts.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored only after OK, so a cancelled dialog never replaces the settings of the last
            ' accepted run.
            OptionsForm = NewOptionsForm
            RefreshForm()
        End If
    End Sub

    Public Sub RefreshForm()

        'call sub to populate report
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Try

            SendSelectedReports()

            ' Print, PDF and email send output outside this window, so the form closes after them;
            ' only preview keeps it open with its tabs.
            If OptionsForm.ucRptPrjClaimStatementsSetUp.optPrint.IsChecked Or OptionsForm.ucRptPrjClaimStatementsSetUp.optPDF.IsChecked Or OptionsForm.ucRptPrjClaimStatementsSetUp.optEmail.IsChecked Then
                Me.Close()
            End If

        Catch ex As Exception
            ' Shows the error, then reopens the options dialog so the user can change settings and
            ' try again.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection whether the run succeeded or failed.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Chooses which customer names from the set-up list are processed, taking the first column of
    ''' each DataRowView as the name. With "all" checked every listed item is sent; otherwise the
    ''' selected items are sent, and when the selection covers every item the full Items list is
    ''' walked instead, which gives the same set in list order.
    ''' </summary>
    Public Sub SendSelectedReports()
        ' Opens the connection if needed; SendSummaryReport also reopens it, because its Finally
        ' closes it after each customer.
        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

        If OptionsForm.ucRptPrjClaimStatementsSetUp.optAll.IsChecked = True Then
            For Each lvw As DataRowView In OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.Items
                SendSummaryReport(lvw.Item(0).ToString)
            Next
        Else
            If OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.Items.Count = OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.SelectedItems.Count Then
                For Each lvw As DataRowView In OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.Items
                    SendSummaryReport(lvw.Item(0).ToString)
                Next
            Else
                For Each drAddress As DataRowView In OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.SelectedItems
                    SendSummaryReport(drAddress.Item(0).ToString)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds one statement for strCustName: fills the dataset, skips or rejects an empty result,
    ''' sets captions, then adds company details and delivers the report. Errors are shown and the
    ''' options dialog reopens; control then returns to the caller's loop.
    ''' </summary>
    Public Sub SendSummaryReport(ByVal strCustName As String)
        Dim aDataset As New dsPrjClaimStatementsSum
        Dim cls As New clFormsSets
        aReport = New arPrjClaimStatementsSummary

        Try
            'open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'LOCAL VAR
            Dim intOmit As Integer = 0
            Dim decOmitAmt As Decimal = 0

            ' Omit mode goes to the procedure as @SQOmit: 0 keeps everything, 1 is omit-zero, 2 is
            ' omit-less-than with the amount from nudOmitLess in @SQOmitAmt. For example omit-less
            ' with 50 sends 2 and 50, while the other modes send 0 as the amount.
            If OptionsForm.ucRptPrjClaimStatementsSetUp.optOmitZero.IsChecked = True Then
                intOmit = 1
            ElseIf OptionsForm.ucRptPrjClaimStatementsSetUp.optOmitLess.IsChecked = True Then
                intOmit = 2
                decOmitAmt = OptionsForm.ucRptPrjClaimStatementsSetUp.nudOmitLess.Value
            End If

            ' With @Opt 2 the procedure is given the customer name, the consolidation setting, a
            ' "Y"/"N" logo flag from PL_LogoARCustomerStatements, the omit settings and the
            ' open-orders choice.
            Dim cmdExportQuery As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cmdExportQuery.CommandType = CommandType.StoredProcedure
            cmdExportQuery.Parameters.AddWithValue("@Opt", 2)
            cmdExportQuery.Parameters.AddWithValue("@SQCustName", strCustName)
            cmdExportQuery.Parameters.AddWithValue("@SQConsolidated", mEntEnums.PL_NationalAccounts.ConsolidatedbyAccount)
            cmdExportQuery.Parameters.AddWithValue("@SQDisplayLogo", If(mSysVariables.PL_LogoARCustomerStatements = True, "Y", "N"))
            cmdExportQuery.Parameters.AddWithValue("@SQOmit", intOmit)
            cmdExportQuery.Parameters.AddWithValue("@SQOmitAmt", decOmitAmt)
            cmdExportQuery.Parameters.AddWithValue("@SQOrders", OptionsForm.ucRptPrjClaimStatementsSetUp.optOpenOrders.IsChecked.Value)

            Dim datReport As SqlDataAdapter
            datReport = New SqlDataAdapter(cmdExportQuery)
            ' Rows land in the typed dataset's "tblSalesOrdersSUM" table, which the check below
            ' reads as Tables(0).
            datReport.Fill(aDataset, "tblSalesOrdersSUM")

            ' An empty result is an error only when exactly one list item is selected, so a single
            ' blank request explains why nothing appeared; in other runs the blank customer is
            ' skipped and the loop moves on.
            If aDataset.Tables(0).Rows.Count = 0 Then
                If OptionsForm.ucRptPrjClaimStatementsSetUp.lvwNames.SelectedItems.Count = 1 Then
                    ' Caught by the Catch below, which shows the message and reopens the options
                    ' dialog.
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    Exit Sub
                End If
            End If

            'assigning the Dataset to the Data Source property in the Report Designer                        
            aReport.DataSource = aDataset
            ' The report's own typed dataset receives the rows by Merge; the record check further
            ' down reads this merged table, not aDataset.
            aReport.DsPrjClaimStatementsSum1.Merge(aDataset)

            Dim clCurrencyFormat As New clCurrencyFormat()

            ' @Opt 3, sent without a customer name, returns a single value that becomes the
            ' report's currency caption.
            Dim cms As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cms.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cms.CommandType = CommandType.StoredProcedure
            cms.Parameters.AddWithValue("@Opt", 3)
            aReport.CustCurrency.Value = CStr(cms.ExecuteScalar)

            'captions on report
            aReport.Customer.Value = strCustName
            aReport.Footer.Value = PL_ReportFooter
            'send report if records exist
            If Not aReport.DsPrjClaimStatementsSum1.tblSalesOrdersSUM.Count <= 0 Then
                PopulateReportCompanyInfo(aReport)
                ' cls.PrinterSTORD supplies the printer name used by the print paths; an empty
                ' string leaves the report's own printer setting.
                ApplyOptionsToReport(aReport, strCustName, cls.PrinterSTORD)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Closes the connection after each customer; the next SendSummaryReport call
                ' reopens it.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Public Sub PopulateReportCompanyInfo(ByRef aReport As arPrjClaimStatementsSummary)
        Dim CoName As String
        Dim Coadd1 As String
        Dim Coadd2 As String
        Dim Cocity As String
        Dim CoProv As String
        Dim CoPostal As String
        Dim CoPhone1 As String
        Dim CoPhone2 As String
        Dim CoFax As String
        Dim CoEmail As String
        Dim CoCK As String
        Dim CoVAT As String

        Dim cmsCompanyDesc As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
        cmsCompanyDesc.CommandType = CommandType.StoredProcedure
        cmsCompanyDesc.Parameters.AddWithValue("@Opt", 6)

        ' Using closes the reader even on failure; it has to be closed before further commands run
        ' on the same connection.
        Using aReader As SqlDataReader = cmsCompanyDesc.ExecuteReader()
            aReader.Read()
            CoName = CStr(aReader(0))
            Coadd1 = CStr(aReader(1))
            Coadd2 = CStr(aReader(2))
            Cocity = CStr(aReader(3))
            CoProv = CStr(aReader(4))
            CoPostal = CStr(aReader(5))
            CoPhone1 = CStr(aReader(6))
            CoPhone2 = CStr(aReader(7))
            CoFax = CStr(aReader(8))
            CoEmail = CStr(aReader(9))
            CoCK = CStr(aReader(10))
            CoVAT = CStr(aReader(11))
            aReader.Close()
        End Using

        aReport.CoName.Value = CoName
        aReport.CoAddress1.Value = Coadd1
        aReport.CoAddress2.Value = Coadd2
        aReport.CoCity.Value = Cocity
        aReport.CoProvince.Value = CoProv
        aReport.CoPostal.Value = CoPostal
        aReport.CoPhone1.Value = CoPhone1
        aReport.CoPhone2.Value = CoPhone2
        aReport.CoFax.Value = CoFax
        aReport.CoEmail.Value = CoEmail
        aReport.CoCK.Value = CoCK
        aReport.CoVAT.Value = CoVAT

    End Sub

    ''' <summary>
    ''' Delivers one built report according to the set-up choices. Preview, PDF, print and email are
    ''' separate checks, so several can apply to one customer. The delivery-method branch looks up
    ''' the customer's stored method and jumps back into the print or email block with GoTo; code
    ''' after the jump target runs on down to the delivery-method check again, where
    ''' blnDelMethodDone stops a second pass.
    ''' </summary>
    Public Sub ApplyOptionsToReport(ByRef aReport As arPrjClaimStatementsSummary, ByRef CustName As String, strFormPrinter As String)
        Dim aTabPage As TabPage
        Dim intFlow As Integer
        Dim blnDelMethodDone As Boolean = False

        If OptionsForm.ucRptPrjClaimStatementsSetUp.optPreview.IsChecked Then
            ' The counter only grows, so each viewer gets a distinct name across runs; the third
            ' previewed customer, for example, gets "aViewer3".
            previewTabCounter += 1

            aTabPage = New TabPage
            ' Tab is titled with the customer name; the export menu handlers act on the viewer in
            ' whichever tab is selected.
            aTabPage.Text = CustName
            tcActive.TabPages.Add(aTabPage)

            Dim aPreviewViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
            aPreviewViewer.Name = "aViewer" & previewTabCounter.ToString
            aPreviewViewer.Dock = DockStyle.Fill

            ' Tints the viewer's built-in toolstrips to RGB (207, 219, 224); the same tint is
            ' applied to the viewers used for PDF and email.
            For Each ctl As Control In aPreviewViewer.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

            aTabPage.Controls.Add(aPreviewViewer)
            aPreviewViewer.LoadDocument(aReport)
        End If

        If OptionsForm.ucRptPrjClaimStatementsSetUp.optPDF.IsChecked Then

            ' This starting value is replaced by the folder chosen below.
            Dim strLoc As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\"

            fbdFolders.Description = "Please select a location to store the PDF documents. Each " & PL_NameCustomer & " will have a separate PDF document created in this folder."

            ' The folder dialog opens once per customer; cancelling or choosing no path leaves the
            ' method, skipping the PDF and also the print, email and delivery-method steps for
            ' this customer.
            If fbdFolders.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            strLoc = fbdFolders.SelectedPath

            If Len(strLoc) = 0 Then Exit Sub

            Dim aPrintViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
            aPrintViewer.Name = "aViewer"
            aPrintViewer.Dock = DockStyle.Fill

            For Each ctl As Control In aPrintViewer.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

            ' Name is "<folder>\<customer> <company>.pdf" with both names passed through
            ' ReplaceUnwantedCharaters; customer "Acme" in company "Main" gives "...\Acme
            ' Main.pdf".
            Dim FileName As String = strLoc & "\" & clExportReports.ReplaceUnwantedCharaters(CustName) & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"

            ' The viewer takes the report's document before Run fills its pages, and the export
            ' reads those pages through the viewer's reference to that document.
            aPrintViewer.Document = aReport.Document

            aReport.Run(False)

            Dim pdfExport As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport()
            pdfExport.Export(aPrintViewer.Document, FileName)
        End If

        ' Entered when print is checked, or when email is checked and the customer name is blank,
        ' because And binds tighter than Or; the PrintFromLine0 label also lets the Fax delivery
        ' method jump here.
        If CustName = "" And OptionsForm.ucRptPrjClaimStatementsSetUp.optEmail.IsChecked Or OptionsForm.ucRptPrjClaimStatementsSetUp.optPrint.IsChecked Then
PrintFromLine0:
            intFlow = 101
            ' A printer name from the form settings overrides the default; if assigning it throws,
            ' the failure is rethrown as InvalidPrinterException carrying that name.
            If Len(strFormPrinter) > 0 Then
                Try
                    aReport.Document.Printer.PrinterName = strFormPrinter
                Catch ex As Exception
                    Throw New InvalidPrinterException(strFormPrinter)
                End Try
            End If

            aReport.Run(False)
            aReport.Document.Print(True, True)

PrintFromLine1:
        End If

        ' Email block, also entered by GoTo from the delivery-method branch; after it, control
        ' reaches the delivery-method check, which blnDelMethodDone then skips.
        If OptionsForm.ucRptPrjClaimStatementsSetUp.optEmail.IsChecked Then
EmailStatementLine2:
            ' Now email the report
            intFlow = 201
            'load email stuff
            Dim sEmailFrom As String
            ' @Opt 7 returns the sender address and @Opt 10 with the customer name returns the
            ' recipient address, each read as a single scalar.
            Dim cms As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cms.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cms.CommandType = CommandType.StoredProcedure
            cms.Parameters.AddWithValue("@Opt", 7)
            sEmailFrom = CStr(cms.ExecuteScalar())

            Dim sEmailTo As String
            Dim cmsEmailAdd As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cmsEmailAdd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmsEmailAdd.CommandType = CommandType.StoredProcedure
            cmsEmailAdd.Parameters.AddWithValue("@Opt", 10)
            cmsEmailAdd.Parameters.AddWithValue("@SQCustName", CustName)
            sEmailTo = CStr(cmsEmailAdd.ExecuteScalar())

            Dim sEmailSubject As String
            ' For example "Customer Acme Project Claim Statements" when PL_NameCustomer is
            ' "Customer" and the customer is "Acme".
            sEmailSubject = PL_NameCustomer & " " & CustName & " Project Claim Statements"

            Dim semail As New clEmail

            'Save the report
            Dim aPrintViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
            aPrintViewer.Name = "aViewer"
            aPrintViewer.Dock = DockStyle.Fill

            For Each ctl As Control In aPrintViewer.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

            ' The attachment goes to the user's Internet cache folder as "<company>
            ' <customer>.pdf", the reverse order from the PDF option's file name.
            Dim FileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & " " & clExportReports.ReplaceUnwantedCharaters(CustName) & ".pdf"

            aPrintViewer.Document = aReport.Document

            aReport.Run(False)

            Dim pdfExport As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport()
            pdfExport.Export(aPrintViewer.Document, FileName)

            'send the email
            semail.SendMail(sEmailTo, sEmailSubject, sEmailFrom, FileName, Nothing, Nothing, False)
EditStatementLine3:
        End If

        ' blnDelMethodDone starts False on each call and is set before any GoTo, so reaching this
        ' check again after a jump falls through instead of looping.
        If OptionsForm.ucRptPrjClaimStatementsSetUp.optCustDelMethod.IsChecked And Not blnDelMethodDone Then 'Send by customer delivery method
            blnDelMethodDone = True
            Dim cmsSelectDelMeth As New SqlCommand("SPProjClaimStatements", mSystemVariables.cn)
            cmsSelectDelMeth.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmsSelectDelMeth.CommandType = CommandType.StoredProcedure
            cmsSelectDelMeth.Parameters.AddWithValue("@Opt", 8)
            cmsSelectDelMeth.Parameters.AddWithValue("@SQCustName", CustName)
            ' @Opt 8 returns the customer's delivery method as an integer converted to
            ' PL_DelMethod; any value other than Email, Fax or Hybrid raises ArgumentException.
            Dim intDelMethod As PL_DelMethod = CInt(cmsSelectDelMeth.ExecuteScalar())
            Select Case intDelMethod
                Case PL_DelMethod.Email
                    ' The test is on the customer name, not an address; the message appears only
                    ' when the name is blank.
                    If CustName <> "" Then
                        GoTo EmailStatementLine2
                    Else
                        MessageBox.Show("The customer delivery method is set to email but the Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                ' Fax is handled by printing: control jumps to the print block, then runs on
                ' through the email check and back here, where the flag ends it.
                Case PL_DelMethod.Fax
                    GoTo PrintFromLine0
                ' Hybrid prints here with the same printer override as the print block, then jumps
                ' into the email block.
                Case PL_DelMethod.Hybrid 'Send by email and print
                    If Len(strFormPrinter) > 0 Then
                        Try
                            aReport.Document.Printer.PrinterName = strFormPrinter
                        Catch ex As Exception
                            Throw New InvalidPrinterException(strFormPrinter)
                        End Try
                    End If
                    aReport.Run(False)
                    aReport.Document.Print(True, True)
                    If CustName <> "" Then
                        GoTo EmailStatementLine2
                    Else
                        MessageBox.Show("The customer delivery method requires email in addition to print. The Sales Order email address is not setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Exit Sub
                    End If
                Case Else
                    Throw New ArgumentException("Delivery Method " & intDelMethod & " is invalid.")
            End Select

        End If

    End Sub

    ''' <summary>
    ''' The six menu handlers share one pattern: a "&lt;company&gt; - &lt;form caption&gt;" title
    ''' and the document of each viewer in the selected tab, passed to clExportReports. The email
    ''' variants pass True as the third argument and the export variants pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToPDF(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Email variant for Excel; the Excel routine takes one more argument than the PDF and Word
    ''' ones.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToExcel(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Email variant for Word, with the same arguments as the PDF call.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToWord(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Export variant of the PDF handler, differing from the email one only in the False third
    ''' argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToPDF(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Export variant for Excel, False in place of the email handler's True.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToExcel(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Export variant for Word, False in place of the email handler's True.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim strTitle As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        For Each ctl As Control In tcActive.TabPages(tcActive.SelectedIndex).Controls
            If TypeOf (ctl) Is GrapeCity.ActiveReports.Viewer.Win.Viewer Then
                clExportReports.arSectionExportToWord(strTitle, CType(ctl, GrapeCity.ActiveReports.Viewer.Win.Viewer).Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Increased for each preview tab and never reset, so viewer names stay unique while the form
    ''' is open.
    ''' </summary>
    Private previewTabCounter As Integer = 0
End Class
End Namespace
