' Builds a balance-sheet style report from one or more company databases and shows it in Viewer1,
' with menu handlers that pass the shown document to PDF, Excel and Word export helpers. Loading
' the form calls RefreshForm, which first routes through btnRedo to get an options dialog; only
' after that dialog returns OK is OptionsForm kept and the report rebuilt. RefreshForm reads
' account balances with one UNION ALL query over every checked company and merges rows with the
' same GL number and description. It then adds a single computed earnings row, drops zero-balance
' rows and loads the report. The shared connection cn is opened at the start of each rebuild and
' closed in its Finally block.
Imports System.Data.SqlClient

Public Class frmRptBalSheet

    ''' <summary>
    ''' Holds the options dialog only after it has returned OK once; while it is Nothing,
    ''' RefreshForm cannot run and sends the user to the dialog instead.
    ''' </summary>
    Dim OptionsForm As frmRptGLBalSheetSetup = Nothing
    Dim aReport As arBalSheet

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim OptForm As frmRptGLBalSheetSetup
        If OptionsForm Is Nothing Then
            OptForm = New frmRptGLBalSheetSetup
        Else
            OptForm = OptionsForm
        End If

        ' Cancelling keeps the current report if options were accepted before and the viewer has
        ' pages; otherwise the form has nothing to show and closes itself.
        If OptForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            OptionsForm = OptForm
            RefreshForm()
        End If

    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Called from Load and again after each accepted options dialog, so every run rebuilds the
    ''' report, its dataset and the SQL from scratch.
    ''' </summary>
    Friend Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' The click handler shows the dialog and, on OK, calls back into this method, so this
            ' call exits rather than continuing without options.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ''1. DECLARE REPORT AND DATASET
            aReport = New arBalSheet
            Dim ds As New dsBalSheet
            Dim SQLStr As String = ""

            For Each Co As ListViewItem In MCRMain.lvwCompanies.CheckedItems

                ' Square brackets quote the database name for the three-part names below, and
                ' doubling any ']' in the company text keeps it inside the brackets.
                Dim CoDb As String = "[paldb" & Co.Text.Replace("]", "]]") & "]"

                If OptionsForm.ucRptBalSheetSetup.optCurrentYear.IsChecked = True Then
                    ' Each account's balance as at the chosen date is its opening balance plus the
                    ' sum of its journal amounts up to that date; ISNULL turns an account with no
                    ' entries into a plus 0. Accounts flagged bitLinkCEarnings are left out here
                    ' because the earnings row is added separately further down.
                    SQLStr = SQLStr & "SELECT intGLNumber, strDesc, intAccType, " & _
                                        "decOpenBalance + " & _
                                          "(SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " & CoDb & ".dbo.tblJournalEnt " & _
                                              "INNER JOIN " & CoDb & ".dbo.tblJournal " & _
                                              "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                           "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)) " & _
                                        ", intAccClass FROM " & CoDb & ".dbo.tblAccounts AS MASTERTABLE " & _
                                                      "WHERE (intAccType < 4) AND (intGroupCode < 3) AND (bitLinkCEarnings = 0) UNION ALL "
                ElseIf OptionsForm.ucRptBalSheetSetup.optPreviousYear.IsChecked = True Then
                    ' Same query against the LY tables, used when the previous-year option is
                    ' chosen.
                    SQLStr = SQLStr & "SELECT intGLNumber, strDesc, intAccType, " & _
                                        "decOpenBalance + " & _
                                          "(SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " & CoDb & ".dbo.tblJournalEntLY " & _
                                              "INNER JOIN " & CoDb & ".dbo.tblJournalLY " & _
                                              "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                           "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)) " & _
                                        ", intAccClass FROM " & CoDb & ".dbo.tblAccountsLY AS MASTERTABLE " & _
                                                      "WHERE (intAccType < 4) AND (intGroupCode < 3) AND (bitLinkCEarnings = 0) UNION ALL "
                End If

            Next

            ' Each company block ends with " UNION ALL ", which is 11 characters, so removing the
            ' last 11 leaves a valid union for the ORDER BY to attach to.
            SQLStr = Mid(SQLStr, 1, Len(SQLStr) - 11)

            SQLStr = SQLStr & " ORDER BY intGLNumber, strDesc"
            Dim cm As SqlCommand = New SqlCommand(SQLStr, cn)
            ' A single parameter serves every UNION branch, so all companies are read as at the
            ' same date.
            cm.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)

            Dim GLNoChk As Integer = 0
            Dim NomDesChk As String = ""
            Dim NewRow As DataRow = Nothing

            'Put All results into one dataset - Collate the GLs which are repeated
            Using dr As SqlDataReader = cm.ExecuteReader
                Do While dr.Read
                    ' Because the query sorts by GL number and then description, duplicates from
                    ' different companies arrive next to each other and can be merged into the row
                    ' just added. For example, GL 1200 "Bank" at 500 in one company and -200 in
                    ' another gives one row of 300. The description match ignores case.
                    If GLNoChk = CInt(dr(0)) And StrComp(NomDesChk, CStr(dr(1)), CompareMethod.Text) = 0 Then
                        NewRow(3) += CDec(dr(3))
                    Else
                        GLNoChk = CInt(dr(0))
                        NomDesChk = CStr(dr(1))
                        NewRow = ds.tblBalSheet.Rows.Add()
                        NewRow(0) = CInt(dr(0))
                        NewRow(1) = CStr(dr(1))
                        NewRow(2) = CInt(dr(2))
                        NewRow(3) = CDec(dr(3))
                        ' Column 4 takes the result of AccountClass for the class number, and
                        ' column 5 keeps the raw number.
                        NewRow(4) = AccountClass(CInt(dr(4)))
                        NewRow(5) = CInt(dr(4))
                    End If
                Loop
                dr.Close()
            End Using

            'Calculate the current years earnings
            Dim dblCurrentEarning As Decimal = Nothing
            Dim intGLNoCEarnings As Integer

            Dim intAccClass As Integer

            For Each Co As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' The earnings queries use unqualified table names, so the connection is switched
                ' to each company's database in turn.
                cn.ChangeDatabase("paldb" & Co.Text)

                Dim aL As New clAcctLegend
                Dim CurEarnAcc As clAccountLegend
                ' The first range comes from legend entry 3 and is used by the TRANS and OB
                ' commands. The second range, used by the Q4 commands, comes from entry 4.
                CurEarnAcc = aL(3) 'This is the GL Account to link to
                Dim aL2 As New clAcctLegend
                Dim CurEarnAcc2 As clAccountLegend
                CurEarnAcc2 = aL2(4) 'This is the Profit & Loss account range

                If OptionsForm.ucRptBalSheetSetup.optCurrentYear.IsChecked = True Then

                    'Get the LInked Account
                    Dim LinkCE_CurYr As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                    Dim LinkCE_CurYrClass As New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)

                    Dim cmTrnsCurYr As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " & _
                                                  "INNER JOIN tblJournal " & _
                                                  "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                                  "AND tblJournalEnt.intGLNumber >= @SQintGLNumberFrom " & _
                                                  "AND tblJournalEnt.intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmTrnsQ4CurYr As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " & _
                                                "INNER JOIN tblJournal " & _
                                                "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                                "AND tblJournalEnt.intGLNumber >= @SQintGLNumberFrom " & _
                                                "AND tblJournalEnt.intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmOB_Balance As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts " & _
                                                      "WHERE intGLNumber >= @SQintGLNumberFrom " & _
                                                      "AND intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmOB_BalanceQ4 As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts " & _
                                                  "WHERE intGLNumber >= @SQintGLNumberFrom " & _
                                                  "AND intGLNumber <= @SQintGLNumberTo", cn)
                    ' When no account has the flag, ExecuteScalar returns Nothing and CType gives
                    ' 0. With several companies checked, the GL number and class of the last
                    ' company are the ones used for the added row.
                    intGLNoCEarnings = CType(LinkCE_CurYr.ExecuteScalar, Integer)
                    intAccClass = CType(LinkCE_CurYrClass.ExecuteScalar, Integer)

                    cmTrnsCurYr.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)
                    cmTrnsCurYr.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc.GLNumberFrom)
                    cmTrnsCurYr.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc.GLNumberTo)

                    cmTrnsQ4CurYr.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)
                    cmTrnsQ4CurYr.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc2.GLNumberFrom)
                    cmTrnsQ4CurYr.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc2.GLNumberTo)

                    cmOB_Balance.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc.GLNumberFrom)
                    cmOB_Balance.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc.GLNumberTo)

                    cmOB_BalanceQ4.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc2.GLNumberFrom)
                    cmOB_BalanceQ4.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc2.GLNumberTo)

                    Dim dblCurrentEarningTRANS As Decimal = cmTrnsCurYr.ExecuteScalar
                    Dim dblCurrentEarningQ4TRANS As Decimal = cmTrnsQ4CurYr.ExecuteScalar
                    ' ISNULL gives 0 when no account is in the range, so no NULL reaches the
                    ' conversion to Decimal.
                    Dim dblCurrentEarningOB As Decimal = cmOB_Balance.ExecuteScalar
                    Dim dblCurrentEarningQ4OB As Decimal = cmOB_BalanceQ4.ExecuteScalar

                    ' Each company contributes the first range's journal total plus its opening
                    ' balances, less the same for the second range. For example, (1000 + 200) -
                    ' (700 + 100) adds 400.
                    dblCurrentEarning += (dblCurrentEarningTRANS + dblCurrentEarningOB) - (dblCurrentEarningQ4TRANS + dblCurrentEarningQ4OB)

                ElseIf OptionsForm.ucRptBalSheetSetup.optPreviousYear.IsChecked = True Then

                    'Get the LInked Account
                    Dim LinkCE_LastYr As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                    Dim LinkCE_LastYrClass As New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)

                    Dim cmTrnsLY As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " & _
                                                   "INNER JOIN tblJournalLY " & _
                                                   "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                   "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                                   "AND tblJournalEntLY.intGLNumber >= @SQintGLNumberFrom " & _
                                                   "AND tblJournalEntLY.intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmTrnsQ4LY As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " & _
                                                 "INNER JOIN tblJournalLY " & _
                                                 "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                 "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                                 "AND tblJournalEntLY.intGLNumber >= @SQintGLNumberFrom " & _
                                                 "AND tblJournalEntLY.intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmOB_BalanceLY As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY " & _
                                                          "WHERE intGLNumber >= @SQintGLNumberFrom " & _
                                                          "AND intGLNumber <= @SQintGLNumberTo", cn)
                    Dim cmOB_BalanceQ4LY As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY " & _
                                                        "WHERE intGLNumber >= @SQintGLNumberFrom " & _
                                                        "AND intGLNumber <= @SQintGLNumberTo", cn)
                    intGLNoCEarnings = CType(LinkCE_LastYr.ExecuteScalar, Integer)
                    intAccClass = CType(LinkCE_LastYrClass.ExecuteScalar, Integer)

                    cmTrnsLY.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)
                    cmTrnsLY.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc.GLNumberFrom)
                    cmTrnsLY.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc.GLNumberTo)

                    cmTrnsQ4LY.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)
                    cmTrnsQ4LY.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc2.GLNumberFrom)
                    cmTrnsQ4LY.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc2.GLNumberTo)

                    cmOB_BalanceLY.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc.GLNumberFrom)
                    cmOB_BalanceLY.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc.GLNumberTo)

                    cmOB_BalanceQ4LY.Parameters.AddWithValue("@SQintGLNumberFrom", CurEarnAcc2.GLNumberFrom)
                    cmOB_BalanceQ4LY.Parameters.AddWithValue("@SQintGLNumberTo", CurEarnAcc2.GLNumberTo)

                    Dim dblCurrentEarningTRANSLY As Decimal = cmTrnsLY.ExecuteScalar
                    Dim dblCurrentEarningQ4TRANSLY As Decimal = cmTrnsQ4LY.ExecuteScalar
                    Dim dblCurrentEarningOBLY As Decimal = cmOB_BalanceLY.ExecuteScalar
                    Dim dblCurrentEarningQ4OBLY As Decimal = cmOB_BalanceQ4LY.ExecuteScalar

                    ' Same arithmetic for the previous-year tables, added to the same running
                    ' total.
                    dblCurrentEarning += (dblCurrentEarningTRANSLY + dblCurrentEarningOBLY) - (dblCurrentEarningQ4TRANSLY + dblCurrentEarningQ4OBLY)

                End If

            Next

            ' The earnings row is added after collation, so it stays a separate row and never
            ' merges with a fetched GL. Type 3 also meets the intAccType < 4 condition used for
            ' the other rows.
            NewRow = ds.tblBalSheet.Rows.Add()
            NewRow(0) = intGLNoCEarnings
            NewRow(1) = "Current Earnings"
            NewRow(2) = 3
            NewRow(3) = dblCurrentEarning
            NewRow(4) = AccountClass(intAccClass)
            NewRow(5) = intAccClass

            ' Walking backwards means RemoveAt only shifts rows that have already been checked, so
            ' no row is skipped. The earnings row is removed too if it nets to zero.
            For r As Integer = ds.tblBalSheet.Rows.Count - 1 To 0 Step -1
                If CDec(ds.tblBalSheet.Rows(r)(3)) = 0 Then
                    ds.tblBalSheet.Rows.RemoveAt(r)
                End If
            Next

            ' An empty result is raised as an error so the Catch block reports it and reopens the
            ' options dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Exception("The report requested was blank and therefore cancelled.")

            ' The filled rows are merged into the report's own dataset, and the header and footer
            ' fields are then set from global values and the chosen date.
            aReport.DsBalSheet1.Merge(ds)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.AsAt.Value = CStr(OptionsForm.ucRptBalSheetSetup.dtpAsAt.EditValue)
            aReport.Footer.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Every failure in the build, including a blank report, is shown as a message, and the
            ' user is then sent back to the options dialog to try again.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
        Finally
            Try
                ' The close is wrapped in its own Try so that an error while closing cannot
                ' replace the exception already being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument and the export handlers pass False;
        ' otherwise all six calls are the same. Each uses a title made from the company name and
        ' the form caption, and the document currently in the viewer.
        arSectionExportToPDF(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Same as the PDF email handler, but calls the Excel export helper.
        arSectionExportToExcel(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")

    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Same as the PDF email handler, but calls the Word export helper.
        arSectionExportToWord(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")

    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler, with False as the third argument.
        arSectionExportToPDF(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same call as the Excel email handler, with False as the third argument.
        arSectionExportToExcel(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")

    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same call as the Word email handler, with False as the third argument.
        arSectionExportToWord(System.String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")

    End Sub

End Class
