' Builds a report of cleared sales documents that carry a reason code, either as one row per
' document (summary) or one row per line (detail), and shows it in an ActiveReports viewer. The
' options dialog drives everything: loading the form calls RefreshForm, which opens the dialog
' through btnRedo when no options exist yet, and an accepted dialog stores the options and calls
' RefreshForm again. RefreshForm builds a parameterised query from the dialog's choices on the
' shared connection and copies the rows into a typed dataset. It then builds a separate export
' copy of the report through LoadReportToExport before loading the on-screen report. Excel output
' uses that export copy, whose page events hide the header after the first page, while PDF and
' Word output use the viewer's document.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCancelledSalesDocuments

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Options dialog the user last accepted. It stays Nothing until the first OK, and both
    ''' RefreshForm and RemovePageHeader read their choices from it.
    ''' </summary>
    Private OptionsForm As frmRptCancelledSalesDocumentsSet
    ''' <summary>
    ''' Summary report shown in the viewer. It is created only when the summary option is chosen and
    ''' is released on redo and on close.
    ''' </summary>
    Private aReport As arCancelledSalesDocumentsSum = Nothing
    ''' <summary>
    ''' Detail report shown in the viewer, the per-line counterpart of aReport.
    ''' </summary>
    Private aReportDT As arCancelledSalesDocuments = Nothing
    ''' <summary>
    ''' Pages started so far by the export report. LoadReportToExport resets it and RemovePageHeader
    ''' counts it up, so that only the first exported page keeps Section2.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copy of the summary report, used by the Excel handlers. After LoadReportToExport, at
    ''' most one of this field and aReportDTExport is set.
    ''' </summary>
    Public aReportExport As arCancelledSalesDocumentsSum
    Public aReportDTExport As arCancelledSalesDocuments

#End Region

#Region " Template Section -> Variables, Constructor and Form Closing Event"

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection so the report
    ''' objects are freed when the form closes. Any exception raised here is ignored.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then aReport = Nothing
            If Not aReportDT Is Nothing Then aReportDT = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it in front of this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored dialog so the previous selections reappear. If the dialog is cancelled
    ''' before any options were ever accepted, the form closes because there is nothing to show; a
    ''' later cancel keeps the current report on screen.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frm As frmRptCancelledSalesDocumentsSet

        If OptionsForm Is Nothing Then
            frm = New frmRptCancelledSalesDocumentsSet
        Else
            frm = OptionsForm
        End If

        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1 Is Nothing Then
                Me.Close()
                Return
            End If
        Else
            ' On OK the old report references are dropped and a collection is forced before the
            ' report is rebuilt with the new options.
            Try
                If Not aReport Is Nothing Then aReport = Nothing
                If Not aReportDT Is Nothing Then aReportDT = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try
            ' This must be stored before RefreshForm runs, because RefreshForm sends control
            ' straight back here while OptionsForm is still Nothing.
            OptionsForm = frm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The first refresh finds no options and so opens the options dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Fills the viewer from the current options. It runs the summary or detail query, fills the
    ''' matching typed dataset, builds the export copy and then loads the viewer. Any failure,
    ''' including an empty result, shows an error and reopens the options dialog.
    ''' </summary>
    Public Sub RefreshForm()

        ' On the first call PerformClick runs btnRedo. Its OK path stores the dialog and re-enters
        ' this method, so the outer call only returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If

        Try
            ' Uses the shared connection and opens it only if needed; the Finally block closes it
            ' whatever its state was on entry.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Summary path: one row per document, with a remaining value computed for that
            ' document.
            If OptionsForm.optSummary.Checked Then

                aReport = New arCancelledSalesDocumentsSum
                Dim ds As New dsClosedSOSum
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn
                ' The first half of the UNION reads order documents of type 1 or 2, and the second
                ' half reads the Q tables. Expr1 is the gross line total when every unit is still
                ' outstanding; otherwise it is scaled by the share remaining. For example, lines
                ' of 100 plus tax 15 with quantity 10 and 4 remaining give 115 / 10 * 4 = 46. The
                ' Q half also groups by line quantity, so one such document can give several rows.
                ' The outer WHERE on the derived table z keeps only rows whose reason code is not
                ' empty; ISNULL turns a NULL code into '' so it is dropped too.
                Dim SQLstr As String = "SELECT * FROM (SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, " & _
                                           "tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, " & _
                                           "CASE SUM(tblOrderDocDT.decQty) " & _
                                           "WHEN SUM(tblOrderDocDT.decQtyRemaining) THEN " & _
                                           "(SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) " & _
                                           "ELSE ((SUM(tblOrderDocDT.decLineTotExc)  + SUM(tblOrderDocDT.decLineTaxAmt)) / SUM(tblOrderDocDT.decQty)) * SUM(tblOrderDocDT.decQtyRemaining) " & _
                                           "END AS Expr1, ISNULL(tblOrderDoc.strSOReasonCode, N'') AS strSOReasonCode, " & _
                                           " tblOrderDoc.strCustName, ISNULL(tblCustomers.strCustDesc, '') AS strCustDesc " & _
                                           "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID LEFT OUTER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                           "WHERE (tblOrderDoc.intDocType = 1 OR tblOrderDoc.intDocType = 2) AND (tblOrderDoc.bitCleared = 1) " & _
                                           "AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                           "GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, " & _
                                           "tblOrderDoc.dteRequired, tblOrderDoc.decTotal, tblOrderDoc.strSOReasonCode, tblOrderDoc.strCustName, tblcustomers.strCustDesc " & _
                                           "UNION ALL " & _
                                           "SELECT tblOrderDocQ.strOrdDocID, tblOrderDocQ.dteSystemDate, tblOrderDocQ.strUserName, " & _
                                           "tblOrderDocQ.dteJournalDate, tblOrderDocQ.dteRequired, tblOrderDocQ.decTotal, " & _
                                           "CASE SUM(tblOrderDocQDT.decQty) " & _
                                           " WHEN 1 THEN " & _
                                           "(SUM(tblOrderDocQDT.decLineTotExc) + SUM(tblOrderDocQDT.decLineTaxAmt)) " & _
                                           "ELSE ((SUM(tblOrderDocQDT.decLineTotExc) + SUM(tblOrderDocQDT.decLineTaxAmt)) / SUM(tblOrderDocQDT.decQty)) * tblOrderDocQDT.decQty " & _
                                           "END AS Expr1, ISNULL(tblOrderDocQ.strSOReasonCode, N'') AS strSOReasonCode, " & _
                                           "ISNULL(tblOrderDocQ.strCustName, '') AS strCustName, ISNULL(tblCustomers.strCustDesc, '') AS strCustDesc " & _
                                           "FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID LEFT OUTER JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName " & _
                                           "WHERE (tblOrderDocQ.bitCleared = 1) AND (tblOrderDocQ.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                           "GROUP BY tblOrderDocQ.strOrdDocID, tblOrderDocQ.dteSystemDate, tblOrderDocQ.strUserName, " & _
                                           "tblOrderDocQ.dteJournalDate, tblOrderDocQ.dteRequired, tblOrderDocQ.decTotal, tblOrderDocQ.strSOReasonCode, tblOrderDocQ.strCustName, tblcustomers.strCustDesc, tblOrderDocQDT.decQty) z " & _
                                           "WHERE strSOReasonCode <> '' "

                ' Filters are added to the outer WHERE, so they refer to the column names of z and
                ' not to either source table.
                With OptionsForm

                    If Not .optAllCustomers.Checked Then
                        ' A filter is added only when part of the list is selected, or when the
                        ' list holds exactly one item. For example, with 5 customers and 5
                        ' selected no clause is added, while with 3 selected those 3 become OR
                        ' terms. Each parameter name uses the item's list index, so the names stay
                        ' unique within one list.
                        If Not (.lvwCustomers.Items.Count = .lvwCustomers.SelectedItems.Count) Or .lvwCustomers.Items.Count = 1 Then
                            SQLstr = SQLstr + " AND ("
                            For Each itmX As ListViewItem In .lvwCustomers.SelectedItems
                                SQLstr = SQLstr + "strCustName = @SQCode" & itmX.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQCode" & itmX.Index, itmX.Text)
                            Next
                            ' Removes the trailing " OR " (four characters) left by the loop, then
                            ' closes the bracket.
                            SQLstr = Mid(SQLstr, 1, Len(SQLstr) - 4)
                            SQLstr = SQLstr + ")"
                        End If
                    End If

                    If Not .optAllUsers.Checked Then
                        If Not (.lvwUsers.Items.Count = .lvwUsers.SelectedItems.Count) Or .lvwUsers.Items.Count = 1 Then
                            SQLstr = SQLstr + " AND ("
                            For Each itmX As ListViewItem In .lvwUsers.SelectedItems
                                SQLstr = SQLstr + "strUserName = @SQUser" & itmX.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQUser" & itmX.Index, itmX.Text)
                            Next
                            SQLstr = Mid(SQLstr, 1, Len(SQLstr) - 4)
                            SQLstr = SQLstr + ")"
                        End If
                    End If

                    ' The sort order follows the grouping option, and the report groups rows in
                    ' that order.
                    If .optGroupCust.Checked Then
                        SQLstr = SQLstr + " ORDER BY strCustName "
                    Else
                        SQLstr = SQLstr + " ORDER BY strUserName"
                    End If

                End With

                cmd.CommandText = SQLstr
                ' BETWEEN includes both dates, so documents dated exactly on the start or finish
                ' value are included.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' The columns are read by ordinal, in the SELECT order: document ID, system date,
                ' user, journal date, required date, total, Expr1, reason code. Reordering the
                ' SELECT would move data into the wrong dataset columns. Column 0 joins customer
                ' name and description. The casts expect values that are not NULL; a DBNull raises
                ' an exception that is handled by the outer Catch.
                Using reader As SqlDataReader = cmd.ExecuteReader
                    Do While reader.Read()
                        Dim dRow As DataRow = ds.tblClosedSO.Rows.Add()
                        dRow(0) = CStr(reader("strCustName")) & " - " & CStr(reader("strCustDesc"))
                        dRow(1) = CStr(reader(0))
                        dRow(2) = CDate(reader(1))
                        dRow(3) = CStr(reader(2))
                        dRow(4) = CDate(reader(3))
                        dRow(5) = CDate(reader(4))
                        dRow(6) = CDec(reader(5))
                        dRow(7) = CDec(reader(6))
                        dRow(8) = CStr(reader(7))
                    Loop
                    reader.Close()
                End Using
                ' An empty result is turned into NoDataFoundException, so the user sees a message
                ' and the options dialog instead of a blank report.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The export copy is built from the same dataset before the viewer report, so the
                ' Excel output matches what is displayed.
                LoadReportToExport(ds)

                aReport.DsClosedSOSum1.Merge(ds)
                aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReport)
            Else

                ' Detail path: one row per document line, with the part number and quantities.
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                aReportDT = New arCancelledSalesDocuments

                Dim ds As New dsClosedSO
                Dim cmd As New SqlCommand
                cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
                cmd.Connection = mSystemVariables.cn

                ' Col7 applies the same remaining-value rule as the summary, but to each line. For
                ' example, a line of 40 plus tax 6 with quantity 2 and 1 remaining gives 46 / 2 *
                ' 1 = 23. Rows from the Q tables report their line quantity in place of
                ' decQtyRemaining. The result has no GROUP BY, so every matching line gives one
                ' row.
                Dim SQLstr As String = "SELECT * FROM (SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, " & _
                                       "tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, " & _
                                       " CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining THEN " & _
                                       "(tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) ELSE ((tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) / tblOrderDocDT.decQty) " & _
                                       "* tblOrderDocDT.decQtyRemaining END AS Col7, tblOrderDocDT.strPartNumber, tblOrderDocDT.decQty, tblOrderDocDT.decQtyRemaining, " & _
                                       "ISNULL(tblOrderDoc.strSOReasonCode, N'')  AS 'strSOReasonCode', " & _
                                       "tblOrderDoc.strCustName, ISNULL(tblCustomers.strCustDesc, '') AS strCustDesc " & _
                                       "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID LEFT OUTER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName " & _
                                       "WHERE (tblOrderDoc.intDocType = 1 OR tblOrderDoc.intDocType = 2) AND (tblOrderDoc.bitCleared = 1) " & _
                                       "AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) UNION ALL " & _
                                       "SELECT tblOrderDocQ.strOrdDocID, tblOrderDocQ.dteSystemDate, tblOrderDocQ.strUserName, " & _
                                       "tblOrderDocQ.dteJournalDate, tblOrderDocQ.dteRequired, tblOrderDocQ.decTotal, " & _
                                       "CASE tblOrderDocQDT.decQty WHEN 1 THEN " & _
                                       "(tblOrderDocQDT.decLineTotExc + tblOrderDocQDT.decLineTaxAmt) " & _
                                       "ELSE ((tblOrderDocQDT.decLineTotExc + tblOrderDocQDT.decLineTaxAmt) / tblOrderDocQDT.decQty) * tblOrderDocQDT.decQty " & _
                                       "END AS Col7, tblOrderDocQDT.strPartNumber, tblOrderDocQDT.decQty, tblOrderDocQDT.decQty AS decQtyRemaining, " & _
                                       "ISNULL(tblOrderDocQ.strSOReasonCode, N'') AS 'strSOReasonCode', " & _
                                       " ISNULL(tblOrderDocQ.strCustName, '') AS strCustName, ISNULL(tblCustomers.strCustDesc, '') AS strCustDesc " & _
                                       "FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID LEFT OUTER JOIN tblCustomers ON tblOrderDocQ.strCustName = tblCustomers.strCustName " & _
                                       "WHERE (tblOrderDocQ.bitCleared = 1) " & _
                                       "AND (tblOrderDocQ.dteJournalDate BETWEEN @SQStart AND @SQEnd)) z " & _
                                       "WHERE strSOReasonCode <> '' "

                ' Builds the same customer, user and sort clauses as the summary path; changes to
                ' the filter rules must be made in both places.
                With OptionsForm

                    If Not .optAllCustomers.Checked Then
                        If Not (.lvwCustomers.Items.Count = .lvwCustomers.SelectedItems.Count) Or .lvwCustomers.Items.Count = 1 Then
                            SQLstr = SQLstr + " AND ("
                            For Each itmX As ListViewItem In .lvwCustomers.SelectedItems
                                SQLstr = SQLstr + "strCustName = @SQCode" & itmX.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQCode" & itmX.Index, itmX.Text)
                            Next
                            SQLstr = Mid(SQLstr, 1, Len(SQLstr) - 4)
                            SQLstr = SQLstr + ")"
                        End If
                    End If

                    If Not .optAllUsers.Checked Then
                        If Not (.lvwUsers.Items.Count = .lvwUsers.SelectedItems.Count) Or .lvwUsers.Items.Count = 1 Then
                            SQLstr = SQLstr + " AND ("
                            For Each itmX As ListViewItem In .lvwUsers.SelectedItems
                                SQLstr = SQLstr + "strUserName = @SQUser" & itmX.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQUser" & itmX.Index, itmX.Text)
                            Next
                            SQLstr = Mid(SQLstr, 1, Len(SQLstr) - 4)
                            SQLstr = SQLstr + ")"
                        End If
                    End If

                    If .optGroupCust.Checked Then
                        SQLstr = SQLstr + " ORDER BY strCustName "
                    Else
                        SQLstr = SQLstr + " ORDER BY strUserName"
                    End If

                End With

                cmd.CommandText = SQLstr
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Reads the same eight leading ordinals as the summary, then part number,
                ' quantity, remaining quantity and reason code at ordinals 7 to 10. That puts the
                ' part number in column 8 and the reason code in column 11.
                Using reader As SqlDataReader = cmd.ExecuteReader
                    Do While reader.Read()
                        Dim dRow As DataRow = ds.tblClosedSO.Rows.Add()
                        dRow(0) = CStr(reader("strCustName")) & " - " & CStr(reader("strCustDesc"))
                        dRow(1) = CStr(reader(0))
                        dRow(2) = CDate(reader(1))
                        dRow(3) = CStr(reader(2))
                        dRow(4) = CDate(reader(3))
                        dRow(5) = CDate(reader(4))
                        dRow(6) = CDec(reader(5))
                        dRow(7) = CDec(reader(6))
                        dRow(8) = CStr(reader(7))
                        dRow(9) = CDec(reader(8))
                        dRow(10) = CDec(reader(9))
                        dRow(11) = CStr(reader(10))
                    Loop
                    reader.Close()
                End Using
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                LoadReportToExport(ds)

                aReportDT.DsClosedSO1.Merge(ds)
                aReportDT.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReportDT.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReportDT.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Viewer1.LoadDocument(aReportDT)
            End If
        Catch ex As Exception
            ' OptionsForm is already set at this point, so a cancel in the reopened dialog keeps
            ' this form open with its previous content.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Closes the shared connection even if this method did not open it. Errors raised
            ' while closing are ignored so they cannot hide the real outcome.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Emails the report as shown in the viewer; passing True as the third argument is what
    ''' separates the email handlers from the export handlers.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Excel output uses the export copy, with no wrapping and a header only on the first page,
    ''' rather than the viewer document. Nothing is sent if neither copy exists.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim fileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        If aReportExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(fileName, aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf aReportDTExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(fileName, aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The same PDF call as the email handler, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Exports the export copy to Excel with the same file name pattern as the email handler.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim fileName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)
        If aReportExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(fileName, aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        ElseIf aReportDTExport IsNot Nothing Then
            clExportReports.arSectionExportToExcel(fileName, aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Exports the viewer's document to Word.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Opens the sales document behind a clicked link, where the link text is the document ID.
    ''' First it works out which table the ID belongs to.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs)
        Dim Typ As String = ""
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Type 1 in tblOrderDoc is treated as an order and every other type as a quote; IDs
            ' from tblOrderDocQ count as freehand.
            Dim co As New SqlCommand("SELECT Type FROM (SELECT strOrdDocID, CASE intDocType WHEN 1 THEN 'ORDER' ELSE 'QUOTE' END as 'Type' FROM tblOrderDoc " & _
                                     "UNION ALL " & _
                                     "SELECT strOrdDocID, 'FREEHAND' FROM tblOrderDocQ)z WHERE strOrdDocID = @SQstrOrdDocID", mSystemVariables.cn)
            co.Parameters.AddWithValue("@SQstrOrdDocID", e.HyperLink)
            ' ExecuteScalar gives Nothing for an unknown ID, and any exception leaves Typ empty.
            ' In both cases no Case matches and nothing opens.
            Typ = co.ExecuteScalar

        Catch ex As Exception
        End Try

        ' Each form is shown before the document is loaded into it.
        Select Case Typ
            Case "ORDER"
                Dim OrderForm As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                OrderForm.Show()
                OrderForm.LoadDocument(e.HyperLink)
                Exit Sub
            Case "QUOTE"
                Dim QuoteForm As New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
                QuoteForm.Show()
                QuoteForm.LoadDocument(e.HyperLink)
                Exit Sub
            Case "FREEHAND"
                Dim FreehandForm As New frmSalesQuote
                FreehandForm.Show()
                FreehandForm.LoadDocument(e.HyperLink)
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Centres the form once its controls are created.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()


    End Sub

    ''' <summary>
    ''' Builds a second instance of the selected report from the dataset for Excel output. It clears
    ''' both export fields first so only the current layout remains, and resets the page counter
    ''' used by RemovePageHeader.
    ''' </summary>
    Public Overloads Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = Nothing
        aReportDTExport = Nothing
        If OptionsForm.optSummary.Checked Then
            aReportExport = New arCancelledSalesDocumentsSum
            aReportExport.DsClosedSOSum1.Merge(dataSet)
            aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim _ET As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim _EL As New GrapeCity.ActiveReports.SectionReportModel.Label()
            ' Sets every TextBox and Label in every section to NoWrap. Controls are matched by
            ' their exact type name, so subclasses with other names keep their wrapping.
            For _D As Integer = 0 To aReportExport.Sections.Count - 1
                For _DF As Integer = 0 To aReportExport.Sections(_D).Controls.Count - 1
                    If aReportExport.Sections(_D).Controls(_DF).GetType().Name = "TextBox" Then
                        CType(aReportExport.Sections(_D).Controls(_DF), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportExport.Sections(_D).Controls(_DF).GetType().Name = "Label" Then
                        CType(aReportExport.Sections(_D).Controls(_DF), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            ' The handler must be attached before Run, because PageStart fires while the report is
            ' being generated.
            AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
            aReportExport.Run()
        Else
            aReportDTExport = New arCancelledSalesDocuments
            aReportDTExport.DsClosedSO1.Merge(dataSet)
            aReportDTExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReportDTExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportDTExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Dim _ET As New GrapeCity.ActiveReports.SectionReportModel.TextBox()
            Dim _EL As New GrapeCity.ActiveReports.SectionReportModel.Label()
            For _D As Integer = 0 To aReportDTExport.Sections.Count - 1
                For _DF As Integer = 0 To aReportDTExport.Sections(_D).Controls.Count - 1
                    If aReportDTExport.Sections(_D).Controls(_DF).GetType().Name = "TextBox" Then
                        CType(aReportDTExport.Sections(_D).Controls(_DF), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                    If aReportDTExport.Sections(_D).Controls(_DF).GetType().Name = "Label" Then
                        CType(aReportDTExport.Sections(_D).Controls(_DF), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                    End If
                Next
            Next
            AddHandler aReportDTExport.PageStart, AddressOf RemovePageHeader
            ' Running the report here generates its pages, so the Excel handlers can use its
            ' Document directly.
            aReportDTExport.Run()
        End If
    End Sub

    ''' <summary>
    ''' Runs at the start of each export page. It hides Section5 on every page and hides ReportInfo1
    ''' inside Section2; from the second page on, it hides the whole of Section2. For example, on
    ''' page 1 the counter becomes 1 and Section2 stays visible; on page 2 it becomes 2 and Section2
    ''' is hidden.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        ' The sender is cast to the report class that matches the current option, which is the
        ' same choice LoadReportToExport made.
        If OptionsForm.optSummary.Checked Then
            If reportPageCount > 1 Then
                TryCast(sender, arCancelledSalesDocumentsSum).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCancelledSalesDocumentsSum).Sections("Section5").Visible = False

            TryCast(sender, arCancelledSalesDocumentsSum).Sections("Section2").Controls("ReportInfo1").Visible = False
        Else
            If reportPageCount > 1 Then
                TryCast(sender, arCancelledSalesDocuments).Sections("Section2").Visible = False
            End If
            TryCast(sender, arCancelledSalesDocuments).Sections("Section5").Visible = False

            TryCast(sender, arCancelledSalesDocuments).Sections("Section2").Controls("ReportInfo1").Visible = False
        End If
    End Sub

#End Region

End Class
End Namespace
