' Builds and delivers rebate statements, one Crystal report per selected customer. On load,
' RefreshForm finds no kept setup form, so it clicks the redo button to show the setup dialog
' first. Confirming that dialog stores it in OptionsForm and runs RefreshForm again. RefreshForm
' fills a new dataset and report for each customer over the shared connection, then previews,
' prints, saves as PDF or emails the report, according to the setup options. Preview tabs keep
' their report in the tab's Tag, which the redo and closing handlers close and dispose, and the
' menu handlers export or email the report in the selected tab.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.Collections.Generic
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.ComponentModel

Imports System.Data.SqlClient

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.NoDataFoundException
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustMLM

    ''' <summary>
    ''' Setup dialog kept after the first confirmed run, so a redo reopens it with the previous
    ''' selections and RefreshForm reads its options and selected customers from it; Nothing means
    ''' no run has been confirmed yet.
    ''' </summary>
    Dim OptionsForm As frmRptCustMLMSetup
    ''' <summary>
    ''' Report for the customer being processed; a new instance replaces it on each loop pass, and
    ''' in preview mode that instance is also held by its tab's Tag and viewer.
    ''' </summary>
    Dim cReport As crCustMLM

    ''' <summary>
    ''' Releases what preview tabs hold before the form goes away: each tab's report document in Tag
    ''' is closed and disposed, then the tab's controls and the tab itself, and a full collection
    ''' runs afterwards. Any exception is swallowed so closing always proceeds.
    ''' </summary>
    Private Sub frmRptCustMLM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument

            For Each tab As TabPage In tcCrystal.TabPages
                rptDoc = TryCast(tab.Tag, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                If rptDoc IsNot Nothing Then
                    rptDoc.Close()
                    rptDoc.Dispose()
                End If
                For Each Control As Control In tab.Controls
                    Control.Dispose()
                Next
                tab.Dispose()
            Next
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch
            'Do nothing.
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it to the front, leaving this form
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the kept one if there is one; on confirmation it tears down
    ''' existing preview tabs the same way the closing handler does and then rebuilds the output
    ''' through RefreshForm.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim SetupForm As frmRptCustMLMSetup

        'If we have already showed the options form then re-use the information.
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptCustMLMSetup
        Else
            SetupForm = OptionsForm
        End If

        If SetupForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'The user pressed the 'Cancel' or 'X' button.  Close down the parent window if the form was loaded for the first time.
            If OptionsForm Is Nothing Then Me.Close()

            Exit Sub
        End If

        'Close and dispose all CrystalReportDocument objects that we may have in each tab
        'Retrieve the last saved option values from the options form
        'Refresh the parent form
        Try
            Dim rptDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument

            For Each tab As TabPage In tcCrystal.TabPages
                rptDoc = TryCast(tab.Tag, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                If rptDoc IsNot Nothing Then
                    rptDoc.Close()
                    rptDoc.Dispose()
                End If
                For Each Control As Control In tab.Controls
                    Control.Dispose()
                Next
                tab.Dispose()
            Next
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch
            'Do nothing
        End Try

        ' Stored only after OK, so a cancelled first dialog leaves OptionsForm as Nothing and the
        ' form closes above.
        OptionsForm = SetupForm

        RefreshForm()

        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs the first generation on load; because OptionsForm is still Nothing here, RefreshForm
    ''' goes through the redo button to show the setup dialog.
    ''' </summary>
    Private Sub frmRptCustMLM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = mSystemVariables.PL_NameCustomer & " Rebate Statements"
        RefreshForm()
    End Sub

    Sub New()
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Produces one statement per selected customer. ReportCounter counts every customer and drives
    ''' the progress bar, ReportCounter2 counts only those with a customer row, and ViewerCounter
    ''' names the preview viewers. GoTo PROC_EXIT jumps over the whole Try block, so those exits
    ''' leave the form open and the connection untouched.
    ''' </summary>
    Sub RefreshForm()
        'Subroutine to refresh and renew the report given the options in the form
        Dim LocStr As String
        Dim Data As dsCustMLM
        Dim Customers As New List(Of ListViewItem)
        Dim ReportCounter As Integer
        Dim ReportCounter2 As Integer
        Dim ViewerCounter As Integer

        ' First call: clicking redo shows the setup dialog and, on OK, calls RefreshForm again
        ' with OptionsForm set, so this call has nothing left to do.
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        'Configure the export path.
        LocStr = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Palladium\"

        'Configure the export path.
        If OptionsForm.optPDF.Checked = True Then
            Dim DialogResult As DialogResult
            fbdFolders.Description = "Please select a location to store the PDF documents. Each " & mSystemVariables.PL_NameCustomer & " will have a separate PDF document created in this folder."
            DialogResult = fbdFolders.ShowDialog(Me)
            ' Cancelling the folder choice or getting an empty path jumps past the Try, so no
            ' progress dialog is shown and the form is not closed.
            If DialogResult <> Windows.Forms.DialogResult.OK Then GoTo PROC_EXIT
            LocStr = fbdFolders.SelectedPath

            If Len(LocStr) = 0 Then GoTo PROC_EXIT
        End If

        Dim Values As New frmProgressDialog
        Values.Text = "Generating Rebate Statements..."

        ReportCounter = 0

        Dim SqlCommand As SqlCommand
        Dim SqlDat As SqlDataAdapter

        Try
            'Connect to the database.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            ' The shared connection is opened above if it is not already open and closed in
            ' Finally; one clEmail instance serves every customer.
            Dim EMail As New clEmail()

            Values.lblStatus.Text = "Generating Rebate Statements, Please Wait..."
            Windows.Forms.Application.DoEvents()

            'Loading all selected customers into a list means the user can modify
            'the setup form at runtime, for example to cancel sending emails to specific
            'customers from within the Email dialog.
            '09-May-2019
            For Each SelectedCustomer As ListViewItem In OptionsForm.lvwNames.SelectedItems
                Customers.Add(SelectedCustomer)
            Next

            Values.proStatusBar.Maximum = Customers.Count
            Values.Show()

            ' Confirmation is asked only when more than one customer is selected; answering No
            ' leaves through Exit Sub, which still runs Finally, closing the connection and
            ' progress dialog and, in non-preview modes, the form.
            If Customers.Count > 1 Then
                If MessageBox.Show(Customers.Count & " " & mSystemVariables.PL_NameCustomer & " Rebate Statements Will Be Generated." & vbCrLf & vbCrLf & "Function Cannot Be Terminated." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ViewerCounter = 0
            ReportCounter2 = 0

            For Each Customer As ListViewItem In Customers
                ReportCounter = ReportCounter + 1
                Values.proStatusBar.Value = ReportCounter
                Values.lblStatus.Text = "Generating Rebate Statement " & ReportCounter & " of " & Customers.Count & ". Please Wait..."
                Windows.Forms.Application.DoEvents()

                'Setup the report and data tables.
                cReport = New crCustMLM

                Data = New dsCustMLM

                ' Each customer gets three fills into a new dataset: its tblCustomers row matched
                ' on the list item's text, the rbtmlm rows whose csponsor equals that text, and
                ' the whole ardisc table. Both parameters are typed as NVarChar.
                SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", mSystemVariables.cn)
                SqlCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                SqlCommand.Parameters.AddWithValue("@SQCustName", Customer.Text).SqlDbType = SqlDbType.NVarChar
                SqlDat = New SqlDataAdapter(SqlCommand)
                SqlDat.Fill(Data, "tblCustomers")

                SqlCommand = New SqlClient.SqlCommand("SELECT * FROM rbtmlm WHERE csponsor = @SQCustName", mSystemVariables.cn)
                SqlCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                SqlCommand.Parameters.AddWithValue("@SQCustName", Customer.Text).SqlDbType = SqlDbType.NVarChar
                SqlDat = New SqlDataAdapter(SqlCommand)
                SqlDat.Fill(Data, "rbtmlm")

                SqlCommand = New SqlClient.SqlCommand("SELECT * FROM ardisc", mSystemVariables.cn)
                SqlCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
                SqlDat = New SqlDataAdapter(SqlCommand)
                SqlDat.Fill(Data, "ardisc")

                ' A customer without a tblCustomers row is skipped before any output. The named
                ' exception is raised only when exactly one customer is selected, and the inner
                ' handler shows it at once. Skipped customers never reach NEXT_CUSTOMER, so
                ' ViewerCounter is not advanced for them. Example: one selection with no row shows
                ' this named message, then ReportCounter2 is still 0, so the general message at
                ' the end is shown and the form closes.
                If Data.tblCustomers.Rows.Count = 0 Then
                    Try
                        cReport.Close()
                        cReport.Dispose()
                        If OptionsForm.lvwNames.SelectedItems.Count = 1 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("No Rebate Statement data matching criteria found for " & mSystemVariables.PL_NameCustomer & ": " & Customer.Text & ".")
                        Continue For
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me, False)
                        Continue For
                    End Try
                Else
                    ReportCounter2 = ReportCounter2 + 1
                End If

                cReport.SetDataSource(Data)

                ' Preview mode leaves the report open: the tab's Tag and the viewer keep it until
                ' redo or closing disposes it.
                If OptionsForm.optPreview.Checked = True Then
                    'User may view multiple tabs (multiple customers) at once.
                    Dim tpCrystalTab As New TabPage

                    tpCrystalTab.Text = Customer.Text
                    tpCrystalTab.Tag = cReport
                    tcCrystal.TabPages.Add(tpCrystalTab)

                    Dim cViewer As New CrystalReportViewer

                    ' ViewerCounter gives each viewer a distinct name, such as cViewer0 and then
                    ' cViewer1, and grows once for each customer that produced a report.
                    cViewer.Name = "cViewer" & ViewerCounter.ToString
                    cViewer.Dock = System.Windows.Forms.DockStyle.Fill
                    cViewer.ShowGroupTreeButton = False
                    cViewer.ShowParameterPanelButton = False
                    cViewer.ShowRefreshButton = False
                    cViewer.EnableDrillDown = False
                    cViewer.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                    cViewer.ShowLogo = False

                    ' Recolours the viewer's toolbars by finding its ToolStrip children.
                    For Each ctlControl As Control In cViewer.Controls
                        If TypeOf ctlControl Is ToolStrip Then ctlControl.BackColor = Drawing.Color.FromArgb(207, 219, 224)
                    Next
                    cViewer.ReportSource = cReport

                    tpCrystalTab.Controls.Add(cViewer)
                ElseIf OptionsForm.optPrint.Checked = True Then
                    ' Prints one collated copy with both page bounds given as 0; the report is
                    ' released straight away since nothing else references it.
                    cReport.PrintToPrinter(1, True, 0, 0)
                    cReport.Close()
                    cReport.Dispose()
                ElseIf OptionsForm.optPDF.Checked = True Then
                    Try
                        Dim PathName As String
                        ' The file name is the item's second column, a space and the cleaned
                        ' company name plus .pdf, placed in the chosen folder. If anything in this
                        ' attempt throws, such as a missing second column or the export itself,
                        ' the catch repeats the export using the item's main text.
                        PathName = LocStr & "\" & Customer.SubItems(1).Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"

                        cReport.ExportToDisk(ExportFormatType.PortableDocFormat, PathName)
                        clExportReports.EncryptPDF(PathName, "", clExportReports.EnumPasswordType.None)
                        cReport.Close()
                        cReport.Dispose()
                    Catch ex As Exception
                        Dim PathName As String
                        PathName = LocStr & "\" & Customer.Text & " " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"

                        cReport.ExportToDisk(ExportFormatType.PortableDocFormat, PathName)
                        clExportReports.EncryptPDF(PathName, "", clExportReports.EnumPasswordType.None)
                        cReport.Close()
                        cReport.Dispose()
                    End Try
                Else
                    ' Delivery method from intDelMethod: 0 prints only and skips to the next
                    ' customer, 1 goes on to email only, and 2 prints and then also emails. Any
                    ' other value throws; the outer handler reports it and closes the form, and
                    ' the remaining customers are not processed.
                    If OptionsForm.optCustDelMethod.Checked = True Then
                        Dim DeliveryMethod As Integer
                        DeliveryMethod = CInt(Data.tblCustomers.Rows(0).Item("intDelMethod"))
                        Select Case DeliveryMethod
                            Case 0
                                cReport.PrintToPrinter(1, True, 0, 0)
                                cReport.Close()
                                cReport.Dispose()
                                GoTo NEXT_CUSTOMER
                            Case 1
                                'Continue on.
                            Case 2
                                cReport.PrintToPrinter(1, True, 0, 0)
                            Case Else
                                Throw New ArgumentException("Delivery Method " & DeliveryMethod & " is invalid.")
                        End Select
                    ElseIf OptionsForm.optEmail.Checked = False Then
                        GoTo NEXT_CUSTOMER
                    End If

                    ' Get the customer email address.
20202:
                    Dim strEMail As String
                    ' strEmailStat holds the recipient; it is read through ToString, so a database
                    ' null gives an empty string.
                    strEMail = Data.tblCustomers.Rows(0).Item("strEmailStat").ToString

                    ' Without an address the statement is printed instead, unless method 2 already
                    ' printed it above. Example: intDelMethod 1 with no address prints here once;
                    ' intDelMethod 2 with no address printed in the Select Case and is not printed
                    ' again.
                    If Len(strEMail) = 0 Then
                        If Not (OptionsForm.optCustDelMethod.Checked AndAlso CInt(Data.tblCustomers.Rows(0).Item("intDelMethod")) = 2) Then cReport.PrintToPrinter(1, True, 0, 0)
                        cReport.Close()
                        cReport.Dispose()
                        GoTo NEXT_CUSTOMER
                    End If

                    Dim strFilePath As String
                    ' The attachment goes to the user's internet cache under a name built only
                    ' from the company, so each customer's export overwrites the previous
                    ' customer's file.
                    strFilePath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\Statement " & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"

                    cReport.ExportToDisk(ExportFormatType.PortableDocFormat, strFilePath)
                    clExportReports.EncryptPDF(strFilePath, "", clExportReports.EnumPasswordType.None)

                    Dim aryAttachments As New List(Of String)
                    aryAttachments.Add(strFilePath)

                    ' The no-preview option is passed as its Boolean text, True or False, and the
                    ' exported file is the only attachment.
                    EMail.SendMail(strEMail, "Rebate Statement from: " & mSysVariables.PL_CurrentCompanyName, "", "", aryAttachments, OptionsForm.optNoPreview.Checked.ToString, False)

                    cReport.Close()
                    cReport.Dispose()
                End If
' Reached after every customer that had data, including those sent here by GoTo, so ViewerCounter
' counts all of them.
NEXT_CUSTOMER:
                ViewerCounter = ViewerCounter + 1
            Next
            ' Raised when no selected customer had a tblCustomers row, for example three
            ' selections that all matched nothing; the catch below shows it and closes the form.
            If ReportCounter2 = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("No Rebate Statement data matching criteria found.")

        Catch ex As Exception
            ' Any failure hides the progress dialog, shows the error and closes this form;
            ' customers after the failing one are not processed.
            Values.Hide()

            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                ' Errors while closing the connection are ignored so the rest of the cleanup still
                ' runs.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
            ' The progress dialog is always closed; the form stays open only in preview mode,
            ' where the tabs are the result.
            Values.Close()
            'Close the form if the purpose of running the report wasn't to preview the result.  
            '09-May-2019.
            If OptionsForm.optPrint.Checked Or OptionsForm.optPDF.Checked Or OptionsForm.optEmail.Checked Or OptionsForm.optCustDelMethod.Checked Then
                Me.Close()
            End If
        End Try

PROC_EXIT:
        Exit Sub
    End Sub

    ''' <summary>
    ''' Emails the selected tab's report as PDF through clExportReports. The email handlers pass
    ''' True as the third argument and the matching export handlers pass False, which is the only
    ''' difference between each pair. The subject is the company name, a dash and the window title.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Only the selected tab is searched, and each CrystalReportViewer found in it is passed
        ' on; tabs created by RefreshForm hold one viewer each.
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToPDF(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as the PDF email handler, but through ExportToExcel.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToExcel(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as the PDF email handler, but through ExportToWord.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToWord(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Export counterpart of the PDF email handler: the same call with False as the third argument,
    ''' and the subject string is still built and passed.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToPDF(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Export counterpart of the Excel email handler, passing False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToExcel(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Export counterpart of the Word email handler, passing False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim sEmailSubject As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        For Each Control As Control In tcCrystal.TabPages(tcCrystal.SelectedIndex).Controls
            If TypeOf Control Is CrystalDecisions.Windows.Forms.CrystalReportViewer Then
                clExportReports.ExportToWord(sEmailSubject, DirectCast(Control, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
            End If

        Next
    End Sub

End Class
End Namespace
