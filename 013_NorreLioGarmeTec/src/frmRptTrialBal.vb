' Builds a trial balance report across every company ticked in the main window's company list and
' shows it in the viewer. The options dialog supplies the year (current or previous), the as-at
' date and whether zero rows are omitted. RefreshForm runs one UNION ALL query over each company's
' database, folds the rows that share an account number and name into one, splits each balance
' into two amount columns by account type, and loads the result into the report. Until options
' have been accepted, RefreshForm and btnRedo_Click call each other so that the dialog comes
' first.
Imports System.Data.SqlClient

Public Class frmRptTrialBal
    ''' <summary>
    ''' Holds the options only after the dialog has been accepted; while it is Nothing, RefreshForm
    ''' opens the dialog instead of querying.
    ''' </summary>
    Dim OptionsForm As frmRptGLTrialBalSetup
    Dim aReport As arTrialBal

    ''' <summary>
    ''' Uses a temporary dialog so that a first cancel leaves OptionsForm as Nothing. A cancel
    ''' closes the form when no options exist yet or nothing has been rendered; otherwise the report
    ''' already shown stays.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim TmpOptionsForm As frmRptGLTrialBalSetup
        If OptionsForm Is Nothing Then
            TmpOptionsForm = New frmRptGLTrialBalSetup
        Else
            TmpOptionsForm = OptionsForm
        End If
        Dim DR As DialogResult = TmpOptionsForm.ShowDialog(Me)
        If DR <> DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Close()
                Exit Sub
            End If
        Else
            OptionsForm = TmpOptionsForm
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Since OptionsForm starts as Nothing, this first call opens the options dialog, and accepting
    ''' it calls RefreshForm again.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Friend Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arTrialBal
            Dim ds As New dsTrialBal
            Dim SQL As String = ""
            For Each LV As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' The company name is wrapped in brackets with any "]" doubled, so the database
                ' name stays one quoted identifier in the SQL.
                Dim DBName As String = "[paldb" & Replace(LV.Text, "]", "]]") & "]"
                ' Each company adds one SELECT: opening balance plus the sum of journal entries
                ' dated on or before the as-at date, for accounts with group code below 3 that are
                ' not linked to earnings. The previous-year branch reads the LY tables instead.
                If OptionsForm.ucRptTrialBalSetup.optCurrentYear.IsChecked Then
                    SQL += "SELECT intGLNumber, strDesc, decOpenBalance + " & _
                                    "(SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " & _
                                    DBName & ".dbo.tblJournalEnt INNER JOIN " & _
                                    DBName & ".dbo.tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                    "(tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)), intAccType " & _
                                    "FROM " & DBName & ".dbo.tblAccounts AS MASTERTABLE WHERE (intGroupCode < 3) AND " & _
                                    "bitLinkCEarnings = 0 UNION ALL "
                ElseIf OptionsForm.ucRptTrialBalSetup.optPreviousYear.IsChecked Then
                    SQL += "SELECT intGLNumber, strDesc, decOpenBalance + " & _
                                    "(SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " & _
                                    DBName & ".dbo.tblJournalEntLY INNER JOIN " & _
                                    DBName & ".dbo.tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                    "(tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)), intAccType " & _
                                    "FROM " & DBName & ".dbo.tblAccountsLY AS MASTERTABLE WHERE (intGroupCode < 3) AND " & _
                                    "bitLinkCEarnings = 0 UNION ALL "
                End If
            Next
            ' Drops the trailing " UNION ALL ", which is 11 characters long, left behind by the
            ' last company's SELECT.
            SQL = Mid(SQL, 1, Len(SQL) - 11)
            ' Sorting by account number and then description places matching accounts from
            ' different companies next to each other, which the merge loop below relies on.
            SQL += " ORDER BY intAccType, intGLNumber, strDesc"
            Dim SQ As New SqlCommand(SQL, cn)
            ' The one @SQAsAtDate parameter serves every SELECT in the union.
            SQ.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.ucRptTrialBalSetup.dtpAsAt.EditValue)

            Dim CurrentAccountNumber As Integer = 0
            Dim CurrentAccountName As String = ""
            ' Only the first ticked company is used here, as the connection's current database;
            ' the SQL names each database in full.
            For Each LV As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                cn.ChangeDatabase("paldb" & LV.Text)
                Exit For
            Next
            Dim ACTL As New clAcctLegend
            Dim R As DataRow = Nothing
            Using SDR1 As SqlDataReader = SQ.ExecuteReader
                Do While SDR1.Read
                    ' A row with the same number and a case-insensitive matching name as the
                    ' previous row belongs to the same account, so its balance is added to the
                    ' existing DataRow instead of starting a new one.
                    If CurrentAccountNumber = CInt(SDR1.GetValue(0)) And StrComp(CurrentAccountName, CStr(SDR1.GetValue(1)), CompareMethod.Text) = 0 Then
                        Dim OpenBalance As Decimal = CDec(SDR1.GetValue(2))
                        ' Credit-type accounts put a positive balance in column 3 and a negated
                        ' negative balance in column 2; other accounts do the reverse. A zero
                        ' balance adds nothing.
                        If ACTL.IsCreditAccountType(CStr(CInt(SDR1.GetValue(0)))) Then
                            If OpenBalance > 0 Then
                                R(3) += OpenBalance
                            ElseIf OpenBalance < 0 Then
                                R(2) += CDec(OpenBalance * -1)
                            End If
                        Else
                            If OpenBalance > 0 Then
                                R(2) += OpenBalance
                            ElseIf OpenBalance < 0 Then
                                R(3) += CDec(OpenBalance * -1)
                            End If
                        End If
                    Else
                        CurrentAccountNumber = CInt(SDR1.GetValue(0))
                        CurrentAccountName = CStr(SDR1.GetValue(1))
                        ' First row for an account: both amount columns are set, so the += in the
                        ' merge branch never meets an empty value.
                        R = ds.tblTrialBal.Rows.Add
                        R(0) = CInt(SDR1.GetValue(0))
                        R(1) = CStr(SDR1.GetValue(1))
                        Dim OpenBalance As Decimal = CDec(SDR1.GetValue(2))
                        If ACTL.IsCreditAccountType(CStr(CInt(SDR1.GetValue(0)))) Then
                            If OpenBalance > 0 Then
                                R(2) = 0D
                                R(3) = OpenBalance
                            ElseIf OpenBalance < 0 Then
                                R(2) = CDec(OpenBalance * -1)
                                R(3) = 0D
                            Else
                                R(2) = 0D
                                R(3) = 0D
                            End If
                        Else
                            If OpenBalance > 0 Then
                                R(2) = OpenBalance
                                R(3) = 0D
                            ElseIf OpenBalance < 0 Then
                                R(2) = 0D
                                R(3) = CDec(OpenBalance * -1)
                            Else
                                R(2) = 0D
                                R(3) = 0D
                            End If
                        End If
                        ' The account type is taken only from the first row of each merged group.
                        R(4) = CInt(SDR1.GetValue(3))
                    End If
                Loop
                SDR1.Close()
            End Using

            ' Merging can leave amounts in both columns; they are netted into one. For example,
            ' 500 in column 2 and 200 in column 3 become 300 and 0. When both are equal, column 3
            ' gets 0 and column 2 is cleared.
            For Each DR As DataRow In ds.tblTrialBal.Rows
                If CDec(DR(2)) > 0 And CDec(DR(3)) > 0 Then
                    If CDec(DR(2)) > CDec(DR(3)) Then
                        DR(2) = CDec(DR(2)) - CDec(DR(3))
                        DR(3) = 0D
                    Else
                        DR(3) = CDec(DR(3)) - CDec(DR(2))
                        DR(2) = 0D
                    End If
                End If
            Next
            If OptionsForm.ucRptTrialBalSetup.chkOmitZero.IsChecked Then
                ' Walks backwards so RemoveAt does not shift rows that are still to be checked.
                For CNT As Integer = ds.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim DR As DataRow = ds.tblTrialBal.Rows(CNT)
                    If CDec(DR(2)) = 0 And CDec(DR(3)) = 0 Then
                        ds.tblTrialBal.Rows.RemoveAt(CNT)
                    End If
                Next
            End If
            ' An empty result goes to the handler below, which shows this message and reopens the
            ' options dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Exception("The report requested was blank and therefore cancelled.")

            aReport.DsTrialBal1.Merge(ds)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.Title.Value = "As At: " & Format(OptionsForm.ucRptTrialBalSetup.dtpAsAt.EditValue, "SHORT DATE")
            aReport.Footer.Value = PL_ReportFooter
            Viewer1.LoadDocument(aReport)
        Catch myException As Exception
            MessageBox.Show(myException.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
        Finally
            ' The connection is closed whatever happened; any error while closing is ignored.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The Email items pass True and the Export items pass False to the same export helpers; each
    ''' names the output after the current company and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "")
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "")
    End Sub

End Class
