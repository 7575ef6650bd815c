' Builds a report of documents dated within a chosen range that have no matching rows in their
' paired tables whose names end in Prj or DTPrj. Loading the form clicks the redo button, which
' shows the date-range dialog. Accepting the dialog stores it and calls RefreshForm; cancelling
' before any report is shown closes the form. RefreshForm runs one UNION ALL query over the shared
' connection in mSystemVariables, copies the rows into a typed dataset, merges them into the
' report and loads the viewer. An empty result or any error is reported and sends the user back to
' the dialog.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjMiss

    ''' <summary>
    ''' The last accepted options dialog, kept so its date pickers keep their values between runs.
    ''' It stays Nothing until the first OK, and RefreshForm reads its start and finish dates.
    ''' </summary>
    Private OptionsForm As frmRptPrjMissSet
    ''' <summary>
    ''' The report object is replaced on every refresh and then handed to Viewer1.
    ''' </summary>
    Private aReport As arProjMiss

    ''' <summary>
    ''' Disposes the viewer and forces pending finalizers and a collection before the form goes
    ''' away. Any exception from this cleanup is swallowed so closing cannot fail.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it in front, leaving this report open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the options dialog and either rebuilds the report or, on cancel, decides whether the
    ''' form is still worth keeping. It runs on load, after every failed refresh, and when
    ''' RefreshForm finds no options yet.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        Dim optDialog As frmRptPrjMissSet
        ' Reusing the stored dialog reopens it with the dates last accepted. The first run gets a
        ' fresh dialog.
        If OptionsForm Is Nothing Then optDialog = New frmRptPrjMissSet Else optDialog = OptionsForm
        If optDialog.ShowDialog(Me) <> DialogResult.OK Then
            ' On cancel the form closes when no options have been accepted yet or the viewer has
            ' no pages. Otherwise the report already shown stays in place.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then Me.Close() : Return
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a cancelled first dialog never becomes the
            ' options source.
            OptionsForm = optDialog
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Opening the form goes straight to the options dialog through the redo button's click
    ''' handler.
    ''' </summary>
    Private Sub frmRptPrjMiss_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.btnRedo.PerformClick()

    End Sub

    ''' <summary>
    ''' Rebuilds the report from the stored options. It must not run with OptionsForm empty, so it
    ''' falls back to the dialog in that case.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without accepted options there are no dates to query, so the dialog is shown instead. On
        ' OK the dialog calls back into this method.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            '******* OPEN CONNECTION ******** 
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' A new report instance per refresh, so data merged on earlier runs does not carry
            ' over.
            aReport = New arProjMiss

            Dim dsProject As New dsProjMiss
            'Setup work table to contain the report data.
            Dim dcProject As SqlCommand
            Dim drProject1 As DataRow

            dcProject = New SqlCommand
            ' Every UNION ALL branch yields six columns by position: document ID, date, user,
            ' party code, description and amount. Each branch drops any document whose ID appears
            ' in its paired Prj or DTPrj table. The column names come from the first SELECT, so
            ' the aliases in later branches are ignored. The final ORDER BY therefore sorts on
            ' document ID, date and the fourth column (party code) across all branches.
            With dcProject

                .CommandTimeout = mSystemVariables.PL_ReportTimeout
                .Connection = mSystemVariables.cn
                ' Amounts are derived per source. A receipt journal shows decDebits negated, so
                ' 250 becomes -250. A journal entry sums debit minus credit over its lines, so
                ' lines of 100/0 and 0/40 give 60. A process job sums the decManAmount values of
                ' its inventory, labour, machine and overhead components. The inner UNION ALL
                ' keeps two equal component amounts, so two inventory lines of 50 give 100.
                ' Through its INNER JOIN to the summed components, a job with no component rows in
                ' the range produces no row.
                .CommandText = "SELECT strOrdDocID, dteJournalDate, strUserName, strCustName," & _
                    "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblOrderDoc.strCustName), decTotal" & _
                    " FROM tblOrderDoc" & _
                    " WHERE strOrdDocID NOT IN (SELECT strOrdDocID FROM tblOrderDocDTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT ProcessDocID, DocumentDate, CreatedBy AS strUserName, CustomerCode," _
                    + " ( SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblWSProcessDoc.CustomerCode ) AS strCustName, Total" _
                    + " FROM tblWSProcessDoc" _
                    + " WHERE ProcessDocID NOT IN ( SELECT strOrdDocID FROM tblWSOrderDocDTPrj )" _
                    + " AND ( DocumentDate BETWEEN @SQStart AND @SQFinish )" & _
                    " UNION ALL" & _
                    " SELECT strInvDocID, dteJournalDate, strUserName, strCustName," & _
                    "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblInvoiceDoc.strCustName), decTotal" & _
                    " FROM tblInvoiceDoc" & _
                    " WHERE strInvDocID NOT IN (SELECT strInvDocID FROM tblInvoiceDocDTPrj)" & _
                    " AND (bitHistoryTrans = 0)" & _
                    " AND (bitReserved = 0)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strOrdPDocID, dteJournalDate, strUserName, strVendName," & _
                    "(SELECT strVendDesc FROM tblVendors WHERE strVendName = tblOrderDocP.strVendName), decTotal" & _
                    " FROM tblOrderDocP" & _
                    " WHERE strOrdPDocID NOT IN (SELECT strOrdPDocID FROM tblOrderDocPDTPrj) " & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strOrdPGDocID, dteJournalDate, strUserName, strVendName," & _
                    "(SELECT strVendDesc FROM tblVendors WHERE strVendName = tblOrderDocPG.strVendName), decTotal" & _
                    " FROM tblOrderDocPG" & _
                    " WHERE strOrdPGDocID NOT IN (SELECT strOrdPGDocID FROM tblOrderDocPGDTPrj) " & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strInvPDocID, dteJournalDate, strUserName, strVendName," & _
                    "(SELECT strVendDesc FROM tblVendors WHERE strVendName = tblInvoiceDocP.strVendName), decTotal" & _
                    " FROM tblInvoiceDocP" & _
                    " WHERE strInvPDocID NOT IN (SELECT strInvPDocID FROM tblInvoiceDocPDTPrj)" & _
                    " AND (bitHistoryTrans = 0)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strOrdDocID, dteJournalDate, strUserName, ISNULL(strCustName,'') AS strCustName," & _
                    " ISNULL((SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblOrderDocQ.strCustName),'')," & _
                    " decTotal FROM tblOrderDocQ" & _
                    " WHERE strOrdDocID NOT IN (SELECT strOrdDocID FROM tblOrderDocQDTPrj)" + _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strJEDocID AS strOrdDocID, dteJournalDate, strUserName, ISNULL(CONVERT(nVarchar(50),intGLNumber),'') AS strCustName," & _
                    " 'Payment Journal - ' + strComment, decCredits AS decTotal" & _
                    " FROM tblJournalEntryDocCB" & _
                    " WHERE strJEDocID NOT IN (SELECT strJEDocID FROM tblJournalEntryDocCBDTPrj WHERE intType = @SQPayType)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strJEDocID AS strOrdDocID, dteJournalDate, strUserName, ISNULL(CONVERT(nVarchar(50),intGLNumber),'') AS strCustName," & _
                    " 'Receipt Journal - ' + strComment, (decDebits * -1) AS decTotal" & _
                    " FROM tblJournalEntryDocCB" & _
                    " WHERE strJEDocID NOT IN (SELECT strJEDocID FROM tblJournalEntryDocCBDTPrj WHERE intType = @SQRecType)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT tblJournalEntryDoc.strJEDocID AS strOrdDocID, dteJournalDate, strUserName, '' AS strCustName," & _
                    " 'Journal Entry - ' + strComment, SUM(decDebits - decCredits) AS decTotal" & _
                    " FROM tblJournalEntryDoc" & _
                    " INNER JOIN tblJournalEntryDocDT ON tblJournalEntryDoc.strJEDocID = tblJournalEntryDocDT.strJEDocID" & _
                    " WHERE tblJournalEntryDoc.strJEDocID NOT IN (SELECT strJEDocID FROM tblJournalEntryDocDTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " GROUP BY tblJournalEntryDoc.strJEDocID, dteJournalDate, strUserName, strComment" & _
                    " UNION ALL" & _
                    " SELECT strOrdDADocID, dteJournalDate, strUserName, strCustName," & _
                    " (SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblOrderDocDA.strCustName), decTotal FROM tblOrderDocDA" & _
                    " WHERE strOrdDADocID NOT IN (SELECT strOrdDADocID FROM tblOrderDocDADTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strAdjDocID,dteJournalDate,strUserName,'' AS strCustName, 'Stock Adjustment - ' + strComment,decTotal" & _
                    " FROM tblInvAdjDoc" & _
                    " WHERE strAdjDocID NOT IN (SELECT strAdjDocID FROM tblInvAdjDocDTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strInvIssReqDocID,dteJournalDate,strUserName,'' AS strCustName, 'Stock Issue - ' + strComment,decTotal" & _
                    " FROM tblInvIssReqDoc" & _
                    " WHERE strInvIssReqDocID NOT IN (SELECT strInvIssReqDocID FROM tblInvIssReqDocDTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strRepackDocID,dteJournalDate,strUserName,'' AS strCustName, 'Stock Repack - ' + strComment,decTotalCostRepackaged" & _
                    " FROM tblInvRepackDoc" & _
                    " WHERE strRepackDocID NOT IN (SELECT strRepackDocID FROM tblInvRepackDocDTPrj)" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT tblManJob.strJBDocID, dteJournalDate, strUserName, ISNULL(strCustName,'') AS strCustName," & _
                    " 'Process Job - ' + tblManJob.strReference, MA.decManAmount AS decTotal" & _
                    " FROM tblManJob INNER JOIN (SELECT T1.strJBDocID, SUM(T1.decManAmount) AS decManAmount" & _
                    " FROM (SELECT tblManJob.strJBDocID, tblManJobCompInv.decManAmount" & _
                    " FROM tblManJob INNER JOIN tblManJobCompInv ON tblManJob.strJBDocID = tblManJobCompInv.strJBDocID" & _
                    " WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL SELECT tblManJob.strJBDocID, tblManJobCompLab.decManAmount" & _
                    " FROM tblManJob INNER JOIN tblManJobCompLab ON tblManJob.strJBDocID = tblManJobCompLab.strJBDocID" & _
                    " WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL SELECT tblManJob.strJBDocID, tblManJobCompMach.decManAmount" & _
                    " FROM tblManJob INNER JOIN tblManJobCompMach ON tblManJob.strJBDocID = tblManJobCompMach.strJBDocID" & _
                    " WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT tblManJob.strJBDocID, tblManJobCompOverhead.decManAmount" & _
                    " FROM tblManJob INNER JOIN tblManJobCompOverhead ON tblManJob.strJBDocID = tblManJobCompOverhead.strJBDocID" & _
                    " WHERE (tblManJob.dteJournalDate BETWEEN @SQStart AND @SQFinish)) T1 GROUP BY T1.strJBDocID) MA" & _
                    " ON tblManJob.strJBDocID = MA.strJBDocID" & _
                    " WHERE (tblManJob.strJBDocID NOT IN (SELECT strJBDocID FROM tblManJobPrj))" & _
                    " AND (dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT strWIPDocID, tblManWIP.dteJournalDate, tblManWIP.strUserName, ISNULL(tblManJob.strCustName,'') AS strCustName," & _
                    " CASE WHEN ISNULL(tblManJob.strCustName,'') = '' THEN 'Issue Work In Progress - ' + tblManJob.strReference" & _
                    " ELSE ISNULL((SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblManJob.strCustName), '') END," & _
                    " (SELECT SUM(decPostAmount) FROM tblManWIPCompInv WHERE tblManWIPCompInv.strWIPDocID = tblManWIP.strWIPDocID) AS decTotal" & _
                    " FROM tblManWIP" & _
                    " INNER JOIN tblManJob ON tblManWIP.strJBDocID = tblManJob.strJBDocID" & _
                    " WHERE strWIPDocID NOT IN (SELECT strWIPDocID FROM tblManWIPPrj)" & _
                    " AND (tblManWIP.dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " UNION ALL" & _
                    " SELECT tblManJobClose.strJBDocID, tblManJobClose.dteJournalDate, tblManJobClose.strUserName, ISNULL(tblManJob.strCustName,'') AS strCustName," _
                    + " 'Close Job - ' + tblManJob.strReference, decManAmount AS decTotal" _
                    + " FROM tblManJobClose" _
                    + " INNER JOIN tblManJob ON tblManJobClose.strJBDocID = tblManJob.strJBDocID" _
                    + " WHERE tblManJobClose.strJBDocID NOT IN (SELECT strJBDocID FROM tblManJobClosePrj)" _
                    + " AND (tblManJobClose.dteJournalDate BETWEEN @SQStart AND @SQFinish)" & _
                    " ORDER BY strOrdDocID,dteJournalDate,strCustName"
                ' The same bounds filter every branch, including the component subqueries for
                ' jobs. BETWEEN includes both ends.
                .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                ' The CB journal table feeds two branches. A document is dropped from the payment
                ' branch only if it has paired rows of the payment type, and from the receipt
                ' branch only if it has rows of the receipt type. So one document can appear once
                ' under each heading.
                .Parameters.AddWithValue("@SQPayType", mEnums.PL_ReceiptPaymentType.Payment)
                .Parameters.AddWithValue("@SQRecType", mEnums.PL_ReceiptPaymentType.Receipt)

                ' The Using block disposes the reader even when a conversion below throws.
                Using drProject As SqlDataReader = .ExecuteReader
                    With drProject
                        Do While .Read
                            ' Rows.Add with no values appends a row of defaults and returns it,
                            ' which is then filled column by column by index.
                            drProject1 = dsProject.tblProject.Rows.Add()
                            ' CStr, CDate and CDec accept no DBNull values. The ISNULL wrappers in
                            ' several query branches give those columns empty strings instead.
                            drProject1(0) = CStr(.Item(0))
                            drProject1(1) = CDate(.Item(1))
                            drProject1(2) = CStr(.Item(2))
                            drProject1(3) = CStr(.Item(3))
                            drProject1(4) = CStr(.Item(4))
                            drProject1(5) = CDec(.Item(5))
                        Loop
                        .Close()
                    End With
                End Using

            End With

            ' An empty result is raised as an exception so that it takes the same path as a
            ' failure: the error dialog, then the options dialog again.
            If dsProject.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The report reads its rows from its own dataset, so the collected rows are merged
            ' into it before loading.
            aReport.DsProjMiss1.Merge(dsProject)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' The dates are shown as text converted with the current culture's date format.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)

            ' Loading the viewer is the last step, so an earlier failure leaves the previously
            ' shown report untouched.
            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Errors here include connection failures, conversion errors, the timeout and the
            ' empty-report exception. All of them are shown without ending the application.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' The redo click runs before the Finally below. The connection is therefore still open
            ' while the dialog shows, and a nested RefreshForm reuses it. Cancelling closes the
            ' form only when the viewer has no pages, because OptionsForm is already set here.
            Me.btnRedo.PerformClick() : Exit Sub
        Finally
            Try
                ' ConnectionState is a flags value whose Closed member is zero, so any other state
                ' reads as True and triggers Close. Errors from closing are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

#Region " E-Mailing "


    ''' <summary>
    ''' E-mails the viewer's current document as PDF, titled with the company name and the form
    ''' caption. It differs from the PDF export handler only in the third argument, True here.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The Excel counterpart of the e-mail handler, again differing from its export twin only by
    ''' the True third argument.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' The Word counterpart of the e-mail handler, built the same way as the PDF one.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
#End Region

#Region " Exporting "

    ''' <summary>
    ''' Exports the current document as PDF with the same title as the e-mail path but False as the
    ''' third argument. With no report loaded there is no document to export.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The Excel export, mirroring the e-mail handler except for the False third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The Word export, mirroring the e-mail handler except for the False third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

End Class

End Namespace
