' Shows a cash-up report of customer payments, filtered by a date range and by the tender types
' chosen on a frmRptCashUpSet options dialog. Load calls RefreshForm. When no options exist yet,
' RefreshForm clicks Redo to show the dialog, and on OK Redo stores it and calls RefreshForm
' again. RefreshForm then queries tblCustPay over the shared connection, fills a dsCashUp dataset
' and loads it into the viewer. The same dataset also feeds a second report copy built by
' LoadReportToExport, with unwrapped controls and trimmed headers, which only the Excel exports
' use.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCashUp

    Private OptionsForm As frmRptCashUpSet 'form-level variable to hold the options otherwise
    'you must always show the options dialog to create a new instance of it
    Private aReport As arCashUp
    ''' <summary>
    ''' Counts pages started by aReportExport. LoadReportToExport resets it and RemovePageHeader
    ''' increments it, so the first page can be told apart from later ones.
    ''' </summary>
    Private reportPageCount As Int32 = 0

    ''' <summary>
    ''' Rebuilt on every successful refresh, and read by the Excel handlers instead of the viewer's
    ''' document.
    ''' </summary>
    Public aReportExport As arCashUp

    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing

        'try to explicitely clean up, although hopefully whoever is calling
        'this shows it with using or disposes the form
        Try
            'clean up the report
            If Not aReport Is Nothing Then aReport = Nothing
            ' The viewer is disposed here. The report reference is only cleared, and then left to
            ' the forced collection below.
            Viewer1.Dispose()

            ' Waits for pending finalizers before collecting, so objects finalized from the
            ' dropped report can be reclaimed in the same pass.
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()

        Catch
        End Try

    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, because BringToFront alone would leave it
        ' minimized.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim RedoReportForm As frmRptCashUpSet

        ' Reuses the stored dialog so the user sees their last date range and tender selections
        ' again.
        If Me.OptionsForm Is Nothing Then
            RedoReportForm = New frmRptCashUpSet
        Else
            RedoReportForm = Me.OptionsForm
        End If

        ' On cancel, the form closes when no options were ever accepted or the viewer has no
        ' pages; otherwise the existing report stays. VB's Or evaluates both sides, so the
        ' viewer's page count is read even when OptionsForm is Nothing.
        If RedoReportForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If Me.OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            'clean up the previous version of the report
            Try
                If Not aReport Is Nothing Then aReport = Nothing
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' The dialog is stored only after OK, so cancelling the first prompt leaves
            ' OptionsForm Nothing and closes the form.
            Me.OptionsForm = RedoReportForm
            Me.RefreshForm()
        End If

    End Sub

    Private Sub frmRptCashUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.RefreshForm()

    End Sub

    Public Sub RefreshForm()

        'if no options have been selected then bomb out and ask them for some!
        If Me.OptionsForm Is Nothing Then
            ' Clicking Redo shows the dialog. On OK it sets OptionsForm and calls back into this
            ' method; on cancel it closes the form.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

#Region "Load Report Options"

        Try

            ' Opens the shared connection only if it is not already open. The Finally block closes
            ' it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            '1. get the report definition
            Me.aReport = New arCashUp

            '2. make sure you create the associated dataset
            Dim ds As New dsCashUp

            '3. load the dataset with data
            Dim objCmd As New SqlClient.SqlCommand
            objCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            objCmd.Connection = mSystemVariables.cn
            ' The unnamed ninth column is the customer description. The tenth is '<MULTIPLE>' when
            ' the payment links to more than one tblCustTransDT row, otherwise the linked invoice
            ' document id, or '' when there is none. The text ends in WHERE, so a date clause must
            ' follow.
            objCmd.CommandText = "SELECT strPaidBy, strSource, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, " & _
                "decAmount,(SELECT strCustDesc FROM tblCustomers " & _
                "WHERE strCustName = tblCustPay.strCustName), " & _
                "CASE WHEN ISNULL((SELECT COUNT(tblCustTransDT.lngCustTrID) FROM tblCustTransDT " & _
                "WHERE tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID),0) > 1 THEN '<MULTIPLE>' " & _
                "ELSE ISNULL((SELECT tblCustTrans.strInvDocID FROM tblCustTrans INNER JOIN tblCustTransDT ON " & _
                "tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                "WHERE tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID),'') END " & _
                "FROM tblCustPay WHERE"

            ' The same radio choice picks both the filtered date column here and the ORDER BY
            ' column below, so the two stay consistent.
            If Me.OptionsForm.optEntDate.Checked = True Then
                objCmd.CommandText &= " dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd "
            Else
                objCmd.CommandText &= " dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd "
            End If

            ' Opens the parenthesised group of OR'd tender conditions, which is closed together
            ' with the ORDER BY.
            objCmd.CommandText &= "AND decAmount <> 0 AND bitReversed = 0 AND bitReversal = 0 AND ("

            Dim litem As ListViewItem
            For Each litem In Me.OptionsForm.lvwTenderTypes.Items
            Next

            ' Parameters are named by list index. For example, with items 0 and 2 checked this
            ' appends "strPaidBy = @SQPaidBy0 OR strPaidBy = @SQPaidBy2 OR ".
            For iCount As Integer = 0 To Me.OptionsForm.lvwTenderTypes.Items.Count - 1
                If Me.OptionsForm.lvwTenderTypes.Items(iCount).Checked = True Then
                    objCmd.CommandText &= "strPaidBy = @SQPaidBy" & iCount & " OR "
                    objCmd.Parameters.AddWithValue("@SQPaidBy" & iCount, Me.OptionsForm.lvwTenderTypes.Items(iCount).Text)
                End If
            Next

            ' Drops the last four characters, i.e. the trailing " OR ". In the example above the
            ' text then ends at "@SQPaidBy2".
            objCmd.CommandText = Mid(objCmd.CommandText, 1, Len(objCmd.CommandText) - 4)

            If Me.OptionsForm.optEntDate.Checked = True Then
                objCmd.CommandText &= ") ORDER BY strPaidBy, dteSystemDate, lngJourID"
            Else
                objCmd.CommandText &= ") ORDER BY strPaidBy, dteJournalDate, lngJourID"
            End If

            ' The parameters are named, so adding them after the text is built works regardless of
            ' their position in the SQL.
            objCmd.Parameters.AddWithValue("@SQStart", Me.OptionsForm.dtpStart.Value)
            objCmd.Parameters.AddWithValue("@SQEnd", Me.OptionsForm.dtpFinish.Value)

            Using sdr As SqlClient.SqlDataReader = objCmd.ExecuteReader

                While sdr.Read
                    Dim row As DataRow
                    row = ds.tblCashUp.Rows.Add()
                    ' Columns map by position. Row 6 joins the customer name and description
                    ' (reader columns 6 and 8) with a space, and row 8 takes the invoice text from
                    ' column 9. CStr and CDate throw on DBNull, which sends control to the Catch
                    ' below.
                    row(0) = CStr(sdr(0))
                    row(1) = CStr(sdr(1))
                    row(2) = CDate(sdr(2))
                    row(3) = CDate(sdr(3))
                    row(4) = CStr(sdr(4))
                    row(5) = CLng(sdr(5))
                    row(6) = CStr(sdr(6)) & " " & CStr(sdr(8))
                    row(7) = CDec(sdr(7))
                    row(8) = CStr(sdr(9))
                End While

                sdr.Close()
            End Using

            ' An empty result raises an exception, so the Catch shows the message and reopens the
            ' options dialog instead of loading a blank report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The export copy is built from the same dataset before the viewer report is loaded.
            LoadReportToExport(ds)

            Me.aReport.DsCashUp1.Merge(ds)

            'add the standard header fields to each report here:
            Me.aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            ' The header fields use CStr of the pickers' DateTime values, so they follow the
            ' current culture's date format.
            Me.aReport.StartDate.Value = CStr(Me.OptionsForm.dtpStart.Value)
            Me.aReport.FinishDate.Value = CStr(Me.OptionsForm.dtpFinish.Value)
            Me.aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            Me.aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            'actually run the report and use the results to populate the viewer
            Me.Viewer1.LoadDocument(Me.aReport)

#End Region
        Catch ex As Exception
            ' After the error is shown, Redo reopens the options. Cancelling there closes the form
            ' only if no options were stored or the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            ' Closes the shared connection whatever the outcome. A failure while closing is
            ' ignored so it cannot mask the original error.
            Try
                'close the database connection if necessary
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' The Email handlers pass True as the third argument and the matching Export handlers pass
        ' False; the arguments are otherwise identical per format.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' Excel uses aReportExport rather than the viewer document, so the sheet gets the no-wrap
        ' controls and trimmed headers.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Reset before Run so the first PageStart sees a count of 1.
        reportPageCount = 0

        aReportExport = New arCashUp

        '4. load the dataset with data
        aReportExport.DsCashUp1.Merge(dataSet)

        'add the standard header fields to each report here:
        aReportExport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = CStr(Me.OptionsForm.dtpStart.Value)
        aReportExport.FinishDate.Value = CStr(Me.OptionsForm.dtpFinish.Value)
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim l As New GrapeCity.ActiveReports.SectionReportModel.Label
        ' Visits every control in every section. Matching by runtime type name switches each
        ' TextBox and Label to NoWrap.
        For i = 0 To aReportExport.Sections.Count - 1
            For j = 0 To aReportExport.Sections(i).Controls.Count - 1
                If aReportExport.Sections(i).Controls(j).GetType.Name = "TextBox" Then _
                    DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap

                If aReportExport.Sections(i).Controls(j).GetType.Name = "Label" Then _
                    DirectCast(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
            Next
        Next

        ' Attached before Run, so the handler fires as each page starts.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        aReportExport.Run()
    End Sub

    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        Dim rptC As arCashUp

        ' Page 1 raises the count to 1 and keeps Section2. Page 2 raises it to 2, which hides
        ' Section2 from then on.
        reportPageCount += 1

        If reportPageCount > 1 Then
            rptC = TryCast(sender, arCashUp)
            rptC.Sections("Section2").Visible = False
        End If

        ' Section5 and the ReportInfo1 control inside Section2 are hidden on every page, including
        ' the first.
        rptC = TryCast(sender, arCashUp)
        rptC.Sections("Section5").Visible = False

        rptC = TryCast(sender, arCashUp)
        rptC.Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub

End Class
End Namespace
