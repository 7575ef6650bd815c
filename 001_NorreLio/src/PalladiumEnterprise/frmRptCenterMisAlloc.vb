' Shows a report of journal documents (sales and purchase invoices and two kinds of journal entry
' documents) that fall in a chosen date range, whose journal is not yet in the centre-entry table,
' and that have lines in the revenue or expense GL ranges. An options dialog supplies the date
' range and the choice between current-year and last-year tables. The dialog is kept in
' OptionsForm once the user accepts it, and RefreshForm reads from it. Load calls RefreshForm,
' which opens the dialog through btnRedo on first use; btnRedo calls RefreshForm again on OK. Any
' failure, including an empty result, shows an error and reopens the dialog.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterMisAlloc
    ''' <summary>
    ''' Nothing until the options dialog first returns OK. After that the same instance is reused,
    ''' so the user's earlier choices are still set when the dialog reopens.
    ''' </summary>
    Private OptionsForm As frmRptCenterMisAllocSetup
    ''' <summary>
    ''' A new report object is built on every refresh, so nothing from an earlier run carries over.
    ''' </summary>
    Private aReport As arCenterMisAlloc


    ''' <summary>
    ''' Restores the main window if it is minimized and brings it to the front. This report form
    ''' stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        With mSystemVariables.MainForm
            If .WindowState = FormWindowState.Minimized Then .WindowState = FormWindowState.Normal
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Reopens the saved dialog, or a fresh one if none was ever accepted. OptionsForm is replaced
    ''' only on OK, so cancelling leaves the last good settings in place.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OptionsFormLocal As frmRptCenterMisAllocSetup
        If OptionsForm Is Nothing Then
            OptionsFormLocal = New frmRptCenterMisAllocSetup
        Else
            OptionsFormLocal = OptionsForm
        End If

        ' On cancel the form closes when no options were ever accepted or the viewer holds no
        ' pages. When an earlier report is on screen, cancelling keeps it.
        If OptionsFormLocal.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            OptionsForm = OptionsFormLocal
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Before any options exist, RefreshForm routes to btnRedo. The path is Load → RefreshForm →
    ''' dialog OK → btnRedo sets OptionsForm → RefreshForm runs the query.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Public, so other code can re-run the report with the current options. It always rebuilds the
    ''' dataset and report from scratch, and any exception ends in the Catch block.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without accepted options there are no dates or year choice to query with, so the dialog
        ' is shown instead. An OK there calls back into this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only if needed, and the Finally block closes it
            ' whatever happens. Both cmd and cmdGLLength depend on it being open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arCenterMisAlloc

            Dim ds As New dsCenterMisAlloc
            Dim cmd As New SqlClient.SqlCommand

            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            ' The indexed entries of the two legend lists supply the GL ranges bound to the Rev
            ' and Exp parameters.
            Dim acctLegend As New clAcctLegend(False, Nothing)
            Dim acctLegendRev As clAccountLegend = acctLegend(3)
            Dim acctLegendExpList As New clAcctLegend(False, Nothing)
            Dim acctLegendExp As clAccountLegend = acctLegendExpList(4)
            ' This only prepares the query. It is executed when @SQintLength is added, after the
            ' connection is open.
            Dim cmdGLLength As New SqlClient.SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)

            ' Both branches use the same document tables. They differ only in the journal,
            ' journal-entry and centre-entry tables, where the else branch uses the LY tables.
            ' Each of the four UNION ALL parts keeps documents in the date range whose journal is
            ' absent from the centre-entry table and has lines in the revenue or expense range.
            ' UNION ALL does not remove duplicate rows. ORDER BY takes the first SELECT's column
            ' name for the whole union.
            If OptionsForm.optCurrentYear.Checked Then
                cmd.CommandText = "SELECT strInvDocID, lngJourID, dteJournalDate, strUserName, strCustName " & _
                        "FROM tblInvoiceDoc " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEnt)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournal.lngJourID " & _
                                "FROM tblJournal INNER JOIN " & _
                                "tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "UNION ALL " & _
                        "SELECT strInvPDocID, lngJourID, dteJournalDate, strUserName, strVendName " & _
                        "FROM tblInvoiceDocP " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEnt)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournal.lngJourID " & _
                                "FROM tblJournal INNER JOIN " & _
                                "tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "UNION ALL " & _
                        "SELECT strJEDocID, lngJourID, dteJournalDate, strUserName, strComment " & _
                        "FROM tblJournalEntryDoc " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEnt)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournal.lngJourID " & _
                                "FROM tblJournal INNER JOIN " & _
                                "tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp)))  " & _
                        "UNION ALL " & _
                        "SELECT strJEDocID, lngJourID, dteJournalDate, strUserName, strComment " & _
                        "FROM tblJournalEntryDocCB " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEnt)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournal.lngJourID " & _
                                "FROM tblJournal INNER JOIN " & _
                                "tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "ORDER BY strInvDocID"
            Else
                ' Mirrors the current-year text part for part, so any change to one query must be
                ' repeated here. The reader loop depends on both returning the same five columns
                ' in the same order.
                cmd.CommandText = "SELECT strInvDocID, lngJourID, dteJournalDate, strUserName, strCustName " & _
                        "FROM tblInvoiceDoc " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEntLY)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournalLY.lngJourID " & _
                                "FROM tblJournalLY INNER JOIN " & _
                                "tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "WHERE (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "UNION ALL " & _
                        "SELECT strInvPDocID, lngJourID, dteJournalDate, strUserName, strVendName " & _
                        "FROM tblInvoiceDocP " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEntLY)) AND " & _
                        "(lngJourID IN " & _
                                             "(SELECT DISTINCT tblJournalLY.lngJourID " & _
                                "FROM tblJournalLY INNER JOIN " & _
                                "tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "WHERE (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "UNION ALL " & _
                        "SELECT strJEDocID, lngJourID, dteJournalDate, strUserName, strComment " & _
                        "FROM tblJournalEntryDoc " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEntLY)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournalLY.lngJourID " & _
                                "FROM tblJournalLY INNER JOIN " & _
                                "tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "WHERE (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp)))  " & _
                        "UNION ALL " & _
                        "SELECT strJEDocID, lngJourID, dteJournalDate, strUserName, strComment " & _
                        "FROM tblJournalEntryDocCB " & _
                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                        "(lngJourID NOT IN " & _
                            "(SELECT lngJourID FROM tblCenterEntLY)) AND " & _
                        "(lngJourID IN " & _
                            "(SELECT DISTINCT tblJournalLY.lngJourID " & _
                                "FROM tblJournalLY INNER JOIN " & _
                                "tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                 "WHERE (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromRev AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToRev) OR " & _
                                "(SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFromExp AND SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberToExp))) " & _
                        "ORDER BY strInvDocID"
            End If


            ' The dates come straight from the dialog's pickers, and BETWEEN includes both ends.
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            ' The GL numbers are compared as leading characters. In SQL Server, SUBSTRING(x, 0, n
            ' + 1) returns the first n characters; for example, with a length of 4, '40100'
            ' becomes '4010'.
            cmd.Parameters.AddWithValue("@SQintGLNumberFromRev", acctLegendRev.GLNumberFrom)
            cmd.Parameters.AddWithValue("@SQintGLNumberToRev", acctLegendRev.GLNumberTo)
            cmd.Parameters.AddWithValue("@SQintGLNumberFromExp", acctLegendExp.GLNumberFrom)
            cmd.Parameters.AddWithValue("@SQintGLNumberToExp", acctLegendExp.GLNumberTo)

            ' If the segment setup table has no row, ExecuteScalar returns Nothing and CInt turns
            ' it into 0. With more than one row, only the first row's value is used.
            cmd.Parameters.AddWithValue("@SQintLength", CInt(cmdGLLength.ExecuteScalar))

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    With ds.tblCentDocs
                        Dim drMain As DataRow = .Rows.Add()
                        ' The reader columns are copied by position, so every SELECT must keep
                        ' this five-column order, and a NULL in any of the first four throws here
                        ' and ends in the Catch below.
                        drMain(0) = CType(dr(0), String)
                        ' A DBNull journal ID or date fails these casts with an
                        ' InvalidCastException.
                        drMain(1) = CType(dr(1), Long)
                        drMain(2) = CType(dr(2), Date)
                        drMain(3) = CType(dr(3), String)
                        ' The name or comment column may be NULL. ToString turns DBNull into an
                        ' empty string rather than throwing, so only this column tolerates nulls.
                        drMain(4) = dr(4).ToString()

                    End With
                End While
                ' The Using block also disposes the reader on exceptions.
                dr.Close()
            End Using

            ' An empty result is raised as an exception, so it goes through the same error dialog
            ' and options reopen as any other failure.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The filled local dataset is merged into the report's own dataset instance, which is
            ' what the report binds to.
            aReport.DsCenterMisAlloc1.Merge(ds)

            ' These report parameters are the title and formatting values, taken from the global
            ' settings and the dialog dates.
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter

            ' The viewer only shows a new document once everything above has succeeded. A failure
            ' leaves any earlier document displayed.
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ' The dialog reopens on every failure. OptionsForm is already set at this point, so
            ' cancelling closes the form only if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' An error while closing is swallowed so it cannot hide the outcome of the Try
                ' block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Titled "company name - form caption". It differs from the PDF export handler only in passing
    ''' True as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the Excel export below except for True in the third argument.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same call as the Word export below except for True in the third argument.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Exports whatever document the viewer currently shows. Because the viewer is not rebuilt
    ''' after a failed refresh, this may be the earlier report.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel's export call takes a different argument list from the PDF and Word calls, with an
    ''' extra Boolean before the password type.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Passes False as the third argument, matching the other export handlers.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' CenterToScreen runs after InitializeComponent so it uses the designer's size.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub
End Class
End Namespace
