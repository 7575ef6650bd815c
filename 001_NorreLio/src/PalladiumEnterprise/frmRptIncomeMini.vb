' Builds and shows an income report for accounts of type 4 and above, using the choices made in a
' frmRptIncomeMiniSetup dialog. RefreshForm reads the accounts from the chosen year's tables and
' keeps only those ticked in the dialog. It then adds the journal totals for the chosen date
' range, divided by the exchange rate, drops zero rows, marks subtotal rows and loads the result
' into the viewer. The dialog must be accepted before any report is built: RefreshForm opens it
' through btnRedo when no options exist, and btnRedo calls RefreshForm again on OK. The period,
' year and rate of the report on screen are kept so its hyperlinks can open a matching
' transactions report.
Imports System.Windows.Forms
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports
Imports System.Data.SqlClient
Imports System.Convert
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeMini

    ''' <summary>
    ''' Set only when the setup dialog returns OK; while it is Nothing, RefreshForm builds nothing
    ''' and reopens the dialog instead.
    ''' </summary>
    Private OptionsForm As frmRptIncomeMiniSetup

    Private aReport As arIncomeMini
    ''' <summary>
    ''' Settings of the last report that loaded. They are assigned only after LoadDocument succeeds,
    ''' so a failed refresh leaves the drill-down links using the previous report's values.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownExchange As Decimal

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub


    ''' <summary>
    ''' Reuses the existing dialog so earlier selections stay filled in. On cancel the form closes
    ''' if no options were ever accepted or the viewer has no pages, so it is not left open with
    ''' nothing to show.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Form As frmRptIncomeMiniSetup
        If OptionsForm Is Nothing Then
            Form = New frmRptIncomeMiniSetup
        Else
            Form = OptionsForm
        End If
        If Form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            ' The dialog is stored only on OK. This call and RefreshForm's call to btnRedo
            ' re-enter each other until a report loads or the user cancels.
            OptionsForm = Form
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' On first opening there are no options yet, so RefreshForm shows the setup dialog before
    ''' anything is queried.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    Public Sub New()
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' The shared connection is opened here and closed in Finally, whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arIncomeMini
            Dim ds As New dsIncomeMini
            ' The three queries differ only in the account table they read. The history one is
            ' also filtered by year ID, whose parameter is added only in that branch.
            Dim SQSimple As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType >= 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim SQSimpleLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType >= 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim SQSimpleHist As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsHist WHERE (intAccType >= 4) AND (uidYearID = @SQuidYearID) ORDER BY intAccType, intAccClass, intGLNumber"

            Dim Acc As SqlCommand = New SqlCommand
            Acc.CommandTimeout = PL_ReportTimeout
            Acc.Connection = cn

            If OptionsForm.optCurrentYear.Checked Then
                Acc.CommandText = SQSimple
            ElseIf OptionsForm.optPreviousYear.Checked Then
                Acc.CommandText = SQSimpleLY
            ElseIf OptionsForm.optHistoryYear.Checked Then
                Acc.CommandText = SQSimpleHist
                Acc.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)

            End If


            'Main accounts loop.
            Using dr As SqlDataReader = Acc.ExecuteReader
                ' An account row is kept only if its GL number equals the text of a checked item
                ' in the revenue or expense list. GoTo 12 adds the row; GoTo 13 skips to the next
                ' one.
                Do While dr.Read
                    Dim intGLNumber As String = dr(0)
                    Dim AccountInList As Boolean = False
                    For Each Account As ListViewItem In OptionsForm.lvwRevenue.CheckedItems
                        If Account.Text = intGLNumber Then
                            AccountInList = True

                            GoTo 12
                        End If
                    Next
                    For Each Account As ListViewItem In OptionsForm.lvwExpense.CheckedItems
                        If Account.Text = intGLNumber Then
                            AccountInList = True

                            GoTo 12
                        End If
                    Next
                    If Not AccountInList Then GoTo 13
12:                 With ds.tblIncomeMini.Rows.Add
                        .Item(0) = CStr(dr(0))
                        .Item(1) = CStr(dr(1))
                        .Item(2) = CType(dr(2), Integer)
                        .Item(3) = CType(dr(3), Integer)
                        ' The opening balance counts only when the start date sits at the picker's
                        ' minimum. Any other start begins at 0, and only the range's journal
                        ' totals are added.
                        If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                            .Item(4) = CDec(dr(4))
                        Else
                            .Item(4) = 0D
                        End If

                        ' Column 5 holds the class text and column 6 the class number used for
                        ' grouping below. Columns 7 and 8 start at 0 for the subtotal pass.
                        .Item(5) = mSysFunctions.AccountClass(CInt(dr(5)))
                        .Item(6) = CInt(dr(5))
                        .Item(7) = 0
                        .Item(8) = 0D
                    End With
13:             Loop
                dr.Close()
            End Using

            ' An empty account set ends the refresh here; the Catch shows the message and reopens
            ' the dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Entries
            Dim cmdEntries As New SqlCommand
            cmdEntries.CommandTimeout = PL_ReportTimeout
            cmdEntries.Connection = cn

            If OptionsForm.optCurrentYear.Checked Then
                cmdEntries.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cmdEntries.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' Journal headers are matched on both journal ID and year ID, so entries from
                ' different years that share a journal ID are not paired.
                cmdEntries.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                                         "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                         "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                         "GROUP BY tblJournalEntHist.intGLNumber"
                cmdEntries.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Both ends of the date range are inclusive.
            cmdEntries.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdEntries.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Using er As SqlDataReader = cmdEntries.ExecuteReader
                Do While er.Read
                    Dim intGLNumber As String = er(0)
                    ' Each account's sum is divided by the rate; for example, 1,000 at rate 2
                    ' gives 500. The result is added to column 4 of every row with that GL number,
                    ' and accounts not in the table are ignored.
                    Dim decAmount As Decimal = CDec(er(1)) / OptionsForm.nudExchange.Value
                    For Each dr As DataRow In ds.tblIncomeMini.Rows
                        If CType(dr(0), String) = intGLNumber Then
                            dr(4) = CType(dr(4), Decimal) + decAmount
                        End If
                    Next
                Loop
                er.Close()
            End Using

            'Remove the rows with zeros!
            For i = ds.tblIncomeMini.Rows.Count - 1 To 0 Step -1
                If CType(ds.tblIncomeMini.Rows(i)(4), Decimal) = 0D Then
                    ds.tblIncomeMini.Rows.RemoveAt(i)
                End If
            Next


            ' Consecutive group-code-2 rows of one class form a run. When the run ends, its last
            ' row gets flag 1 in column 7 and the run total in column 8. Example: rows A(2, 10),
            ' B(2, 5), C(0, 7) of one class; total reaches 15 after B, and at C row B is marked 1
            ' and 15.
            Dim TotalFooter As Boolean = False

            Dim prevType As Integer = -1

            Dim total As Decimal = 0D

            For i = 0 To ds.tblIncomeMini.Rows.Count - 1
                Dim dr As DataRow = ds.tblIncomeMini.Rows(i)

                If i = 0 Then prevType = CInt(dr(6))

                ' A run closes when the current row is not group 2 or its class differs. For that
                ' row the group-code-1 step is then skipped.
                If TotalFooter And (CInt(dr(3)) <> 2 Or prevType <> CInt(dr(6))) Then
                    With ds.tblIncomeMini.Rows(i - 1)
                        .Item(7) = 1
                        .Item(8) = total
                    End With
                    TotalFooter = False
                    total = 0D
                Else
                    If CInt(dr(3)) = 1 Then
                        ' A group-code-1 row copies its own amount into column 8 of the row before
                        ' it; at i = 0 it writes into itself.
                        ds.tblIncomeMini.Rows(IIf(i = 0, 0, i - 1))(8) = CDec(dr(4))
                    End If

                End If

                If CInt(dr(3)) = 2 Then
                    TotalFooter = True
                    total += CDec(dr(4))
                End If
                prevType = CInt(dr(6))
            Next
            ' A run still open after the last row is closed on the final row.
            If TotalFooter Then
                Dim dr As DataRow = ds.tblIncomeMini.Rows(ds.tblIncomeMini.Rows.Count - 1)
                If CInt(dr(7)) = 0 Then
                    With dr
                        .Item(7) = 1
                        .Item(8) = total
                    End With
                End If
            End If

            ' Checked again because removing zero rows can empty the table.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            aReport.DsIncomeMini1.Merge(ds)
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DisplayAccCode.Value = CStr(OptionsForm.chkAccountCode.Checked)
            aReport.DecimalPlaces.Value = CStr(PL_CurrencyDecimal)
            aReport.Footer.Value = PL_ReportFooter

            ' The currency label is set only when the selected code differs from the home code. It
            ' shows cboCurrency's item and the rate.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As System.Exception
            ' Any failure shows the error and reopens the dialog. Exit Sub still runs Finally,
            ' which closes the connection and ignores errors from closing.
            Call ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False. All
    ''' of them title the output as company name, a dash, then the form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.arSectionExportToPDF(
    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
    Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.arSectionExportToExcel(
                String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
                Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
                    Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(
    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
    Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(
                String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
                Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(
                    String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text),
                    Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As Object, e As HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The link text needs at least two ';'-separated parts, which become the first two
        ' constructor arguments. History reports use the overload that also takes the stored year
        ' ID.
        Dim strArray() As String = e.HyperLink.Split(";"c)
        Dim GLTrans As frmRptGLTransactions
        If ShownYear = "History" Then
            GLTrans = New frmRptGLTransactions(strArray(0), strArray(1), ShownYearID, ShownStart, ShownFinish, ShownYear, ShownExchange)
        Else
            GLTrans = New frmRptGLTransactions(strArray(0), strArray(1), ShownStart, ShownFinish, ShownYear, ShownExchange, False)
        End If
        GLTrans.Show(Me)
    End Sub
End Class
End Namespace
