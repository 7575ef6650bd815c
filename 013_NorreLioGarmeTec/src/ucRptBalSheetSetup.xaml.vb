' Builds and shows a balance-sheet report for the companies checked in MCRMain.lvwCompanies, as at
' the date in dtpAsAt, for the current year or last year. The Loaded handler reads the year
' boundaries and enables the year options, and each option handler limits dtpAsAt to its year. The
' OK click runs LoadQuery to fill myDataSet with account totals plus a computed Current Earnings
' row, then fills two arBalSheet reports from it. aReport goes to a viewer window, while
' aReportExport is run with no wrapping and with header sections hidden. Closing the viewer closes
' the host form, which OK and Cancel only hide.
Option Explicit On

Imports GrapeCity.ActiveReports
Imports DevExpress.Xpf.Core
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Forms.Integration
Imports System.Data.SqlClient

Public Class ucRptBalSheetSetup

    ''' <summary>
    ''' Year boundaries filled once by the Loaded handler and then used by the option handlers as
    ''' the allowed range for dtpAsAt.
    ''' </summary>
    Private dteCurrentYearBegan As Date
    Private dteCurrentYearEnds As Date
    Private dteLYStarted As Date
    Private dteLYEnded As Date
    Private dteMinJourDateHist As Date
    Private dteMaxJourDateHist As Date
    ''' <summary>
    ''' WinForms form that hosts this WPF control, found in the Loaded handler; it stays Nothing
    ''' when no host is found, so every use first checks IsNothing.
    ''' </summary>
    Private parentForm As Forms.Form = Nothing
    ''' <summary>
    ''' Report created anew by each LoadQuery call and filled from myDataSet by the OK click.
    ''' </summary>
    Public aReport As arBalSheet

    ''' <summary>
    ''' Rows for the report, replaced on each LoadQuery call; column 3 holds the balance, and
    ''' columns 4 and 5 hold the class text and the class number.
    ''' </summary>
    Dim myDataSet As New dsBalSheet
    ''' <summary>
    ''' When True, the OK click rebuilds the report objects but does not open another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False

    Private Sub LoadQuery()
        Try

            ' LoadQuery opens cn here and its Finally block closes it again, so each run starts
            ' and ends with cn in the same state.
            If Not cn.State = ConnectionState.Open Then cn.Open()

            'New AtvPDF dataset

            aReport = New arBalSheet()
            myDataSet = New dsBalSheet()

            'Load up with data - then add the current earnings balance

            Dim CmdString As String = ""

            ' Adds one SELECT per checked company, each ending in " UNION ALL ", so that a single
            ' query returns the rows of every company together.
            For Each lvwItems As Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' Doubles any "]" in the company name so the name stays inside the bracketed
                ' identifier; for example, "A]B" becomes "[paldbA]]B]".
                Dim strDatabase As String = "[paldb" & lvwItems.Text.Replace("]", "]]") & "]"
                If optCurrentYear.IsChecked Then
                    ' Current year: each account's balance is its opening balance plus all of its
                    ' tblJournalEnt amounts dated on or before @SQAsAtDate. ISNULL makes an
                    ' account with no entries show its opening balance alone. The account flagged
                    ' bitLinkCEarnings is left out here because its figure is computed below.
                    CmdString = CmdString & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance + " &
                    "(SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " &
                    strDatabase &
                    ".dbo.tblJournalEnt INNER JOIN " &
                    strDatabase &
                    ".dbo.tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                    "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass " &
                    "FROM " & strDatabase & ".dbo.tblAccounts AS MASTERTABLE " &
                    "WHERE (intAccType < 4) AND (intGroupCode < 3) AND (bitLinkCEarnings = 0) UNION ALL "
                ElseIf optPreviousYear.IsChecked Then
                    ' Last year: the same calculation made against the LY tables, tblAccountsLY,
                    ' tblJournalEntLY and tblJournalLY.
                    CmdString = CmdString & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance + " &
                    "(SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " &
                    strDatabase &
                    ".dbo.tblJournalEntLY INNER JOIN " &
                    strDatabase &
                    ".dbo.tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                    "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass " &
                    "FROM " & strDatabase & ".dbo.tblAccountsLY AS MASTERTABLE " &
                    "WHERE (intAccType < 4) AND (intGroupCode < 3) AND (bitLinkCEarnings = 0) UNION ALL "
                End If
            Next

            ' " UNION ALL " is 11 characters long, so cutting the last 11 removes the trailing
            ' connector left by the final company's SELECT.
            CmdString = Mid(CmdString, 1, Len(CmdString) - 11)
            CmdString = CmdString & " ORDER BY intGLNumber, strDesc"

            ' The single @SQAsAtDate parameter serves every SELECT in the union, because all of
            ' them refer to it by the same name.
            Dim cmd As New SqlCommand(CmdString, cn)

            ' Add Parameters to SQL Query

            cmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)

            ' intGLNumber and strDesc hold the key of the last row added, so that matching rows
            ' which follow it can be folded into that row.
            Dim intGLNumber As String = 0
            Dim strDesc As String = ""
            Dim rowFirstFull As DataRow = Nothing

            Using readerDB As SqlDataReader = cmd.ExecuteReader()

                While readerDB.Read()

                    ' The ORDER BY puts rows for the same account from different companies next to
                    ' each other. When the number matches and the description matches ignoring
                    ' case, the amount is added to the previous row. For example, 1000 "Cash" 500
                    ' followed by 1000 "CASH" 300 gives one row of 800. Rows that match but are
                    ' not adjacent are not merged.
                    If CStr(intGLNumber) = CStr(readerDB(0)) And StrComp(strDesc, CStr(readerDB(1)), CompareMethod.Text) = 0 Then

                        'Record already exists - so add to the amount

                        rowFirstFull(3) += CDec(readerDB(3))

                    Else

                        'new row required

                        intGLNumber = CStr(readerDB(0))
                        strDesc = CStr(readerDB(1))

                        ' The first row for a new key; rowFirstFull keeps pointing at it so that
                        ' later duplicates can add to column 3.
                        rowFirstFull = myDataSet.tblBalSheet.Rows.Add()
                        rowFirstFull(0) = CStr(readerDB(0))
                        rowFirstFull(1) = CStr(readerDB(1))
                        rowFirstFull(2) = CInt(readerDB(2))
                        rowFirstFull(3) = CDec(readerDB(3))
                        ' Column 4 holds the class number passed through AccountClass, and column
                        ' 5 keeps the raw number.
                        rowFirstFull(4) = AccountClass(CInt(readerDB(4)))
                        rowFirstFull(5) = CInt(readerDB(4))

                    End If

                End While

                readerDB.Close()

            End Using

            'Get the current earnings figure and drop into a row
            'We will then just pass it through the report and if it is zero. Then remove it

            Dim dclCurrentEarnings As Decimal = 0
            Dim strAccountNumber As String = ""
            Dim intAccountClass As Integer = 0

            For Each lvwItems As Forms.ListViewItem In MCRMain.lvwCompanies.CheckedItems

                ' Switches cn to each company's database in turn, so the unqualified table names
                ' below refer to that company.
                cn.ChangeDatabase("paldb" & lvwItems.Text)

                ' Entries 3 and 4 of clAcctLegend give the GL ranges used for the balance-sheet
                ' sums and the income-statement sums.
                Dim accBSCurrentEarnings As clAccountLegend = (New clAcctLegend)(3)
                Dim accPLCurrentEarnings As clAccountLegend = (New clAcctLegend)(4)

                If optCurrentYear.IsChecked Then

                    'get the length of the first segment
                    Dim cmdSEG As New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)

                    'get the G/L Number for the Current Earnings Account
                    Dim cmdAccNb As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)

                    'get the account class for the G/L Number for the Current Earnings Account
                    Dim cmdAccCl As New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)

                    'command to get the sum of journals

                    Dim cmdJSum As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " &
                                                  "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " &
                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    'command to get the sum of journals

                    Dim cmdJSumRevenue As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " &
                                                  "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " &
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " &
                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                  "SUBSTRING(tblJournalEnt.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    'command to get the sum of opening balances

                    Dim cmdOB As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE " &
                                                "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    'command to get the sum of opening balances

                    Dim cmdOBRevenue As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE " &
                                                       "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                       "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    ' The account number and class are overwritten for each company, so the
                    ' Current Earnings row takes the values of the last company in the loop.
                    strAccountNumber = CStr(cmdAccNb.ExecuteScalar())
                    intAccountClass = CInt(cmdAccCl.ExecuteScalar)

                    cmdJSum.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)
                    cmdJSum.Parameters.AddWithValue("@SQintGLNumberFrom", accBSCurrentEarnings.GLNumberFrom)
                    cmdJSum.Parameters.AddWithValue("@SQintGLNumberTo", accBSCurrentEarnings.GLNumberTo)

                    'Revenue Values - Income statement
                    cmdJSumRevenue.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintGLNumberFrom", accPLCurrentEarnings.GLNumberFrom)
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintGLNumberTo", accPLCurrentEarnings.GLNumberTo)

                    'Balance Sheet 
                    cmdOB.Parameters.AddWithValue("@SQintGLNumberFrom", accBSCurrentEarnings.GLNumberFrom)
                    cmdOB.Parameters.AddWithValue("@SQintGLNumberTo", accBSCurrentEarnings.GLNumberTo)

                    'Revenue Values - Income Statement
                    cmdOBRevenue.Parameters.AddWithValue("@SQintGLNumberFrom", accPLCurrentEarnings.GLNumberFrom)
                    cmdOBRevenue.Parameters.AddWithValue("@SQintGLNumberTo", accPLCurrentEarnings.GLNumberTo)

                    ' Each comparison uses only the first segment of the GL number. In T-SQL,
                    ' SUBSTRING(x, 0, n + 1) returns the first n characters, so with a length of
                    ' 2, "4010" becomes "40", which is then compared with the From and To limits.
                    cmdJSum.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdOB.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdOBRevenue.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))

                    Dim dclJourSum As Decimal = CDec(cmdJSum.ExecuteScalar)
                    Dim dclJourSumRevenue As Decimal = CDec(cmdJSumRevenue.ExecuteScalar)
                    Dim dclOpensSum As Decimal = CDec(cmdOB.ExecuteScalar)
                    Dim dclOpensSumRevenue As Decimal = CDec(cmdOBRevenue.ExecuteScalar)

                    ' Adds this company's figure to the running total: balance-sheet journals plus
                    ' openings, minus income-statement journals plus openings. For example, (-200
                    ' + -1000) - (500 + 0) = -1700.
                    dclCurrentEarnings += (dclJourSum + dclOpensSum) - (dclJourSumRevenue + dclOpensSumRevenue)

                ElseIf optPreviousYear.IsChecked Then
                    'LAST YEAR
                    'get the length of the first segment
                    Dim cmdSEG As New SqlCommand("SELECT intSeg1Length from tblGLSegmentFormatSetup", cn)

                    'get the G/L Number for the Current Earnings Account
                    Dim cmdAccNb As New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)

                    'get the account class for the G/L Number for the Current Earnings Account
                    Dim cmdAccCl As New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)

                    'command to get the sum of journals

                    Dim cmdJSum As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " &
                                                      "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                                      "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " &
                                                      "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                      "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    'command to get the sum of journals

                    Dim cmdJSumRevenue As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY " &
                                                  "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " &
                                                  "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " &
                                                  "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                  "SUBSTRING(tblJournalEntLY.intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    'command to get the sum of opening balances

                    Dim cmdOB As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE " &
                                                    "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                    "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    Dim cmdOBRevenue As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE " &
                                                   "SUBSTRING(intGLNumber, 0, @SQintLength + 1) >= @SQintGLNumberFrom AND " &
                                                   "SUBSTRING(intGLNumber, 0, @SQintLength + 1) <= @SQintGLNumberTo", cn)

                    ' Last-year version of the current-year branch: it runs the same commands
                    ' against the LY tables, and the result adds to the same total.
                    strAccountNumber = CStr(CInt(cmdAccNb.ExecuteScalar()))
                    intAccountClass = CInt(cmdAccCl.ExecuteScalar)

                    cmdJSum.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)
                    cmdJSum.Parameters.AddWithValue("@SQintGLNumberFrom", accBSCurrentEarnings.GLNumberFrom)
                    cmdJSum.Parameters.AddWithValue("@SQintGLNumberTo", accBSCurrentEarnings.GLNumberTo)

                    'Revenue Values - Income statement
                    cmdJSumRevenue.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintGLNumberFrom", accPLCurrentEarnings.GLNumberFrom)
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintGLNumberTo", accPLCurrentEarnings.GLNumberTo)

                    'Balance Sheet 
                    cmdOB.Parameters.AddWithValue("@SQintGLNumberFrom", accBSCurrentEarnings.GLNumberFrom)
                    cmdOB.Parameters.AddWithValue("@SQintGLNumberTo", accBSCurrentEarnings.GLNumberTo)

                    'Revenue Values - Income Statement
                    cmdOBRevenue.Parameters.AddWithValue("@SQintGLNumberFrom", accPLCurrentEarnings.GLNumberFrom)
                    cmdOBRevenue.Parameters.AddWithValue("@SQintGLNumberTo", accPLCurrentEarnings.GLNumberTo)

                    cmdJSum.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdJSumRevenue.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdOB.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))
                    cmdOBRevenue.Parameters.AddWithValue("@SQintLength", CInt(cmdSEG.ExecuteScalar))


                    Dim dclJourSum As Decimal = CDec(cmdJSum.ExecuteScalar)
                    Dim dclJourSumRevenue As Decimal = CDec(cmdJSumRevenue.ExecuteScalar)
                    Dim dclOpensSum As Decimal = CDec(cmdOB.ExecuteScalar)
                    Dim dclOpenSumRevenue As Decimal = CDec(cmdOBRevenue.ExecuteScalar)

                    ' Same formula as the current-year branch, so companies of either year add
                    ' into one total.
                    dclCurrentEarnings += (dclJourSum + dclOpensSum) - (dclJourSumRevenue + dclOpenSumRevenue)

                End If

            Next

            ' The Current Earnings row is always added, even when its total is zero, and the
            ' zero-line pass below then removes it.
            rowFirstFull = myDataSet.tblBalSheet.Rows.Add()
            rowFirstFull(0) = strAccountNumber
            rowFirstFull(1) = "Current Earnings"
            rowFirstFull(2) = AccountType.CurrentEarnings
            rowFirstFull(3) = dclCurrentEarnings
            rowFirstFull(4) = AccountClass(intAccountClass)
            rowFirstFull(5) = intAccountClass

            'Remove any zero lines

            For intLoop As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                ' Walks backwards so that RemoveAt does not shift rows that have not been checked
                ' yet.
                If CDec(myDataSet.tblBalSheet.Rows(intLoop).Item(3)) = 0 Then
                    myDataSet.tblBalSheet.Rows.RemoveAt(intLoop)
                End If
            Next

        Catch ex As Exception

            ' Shows the error without passing it on, which leaves myDataSet with no rows so the OK
            ' click reports a blank report.
            Dim dxErr As New DXChildErrorDialog
            dxErr.Show(ex, False)
            dxErr.ShowDialog()
            ' Drop any rows read before the error so no report is built from part of the data.
            myDataSet.Clear()

        Finally

            Try
                ' Closes cn whether the load worked or failed; any error from Close is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Finds the hosting form and loads the year boundaries. Any failure disables OK and raises
    ''' Cancel's click, so the host is hidden without a report.
    ''' </summary>
    Private Sub ucRptBalSheetSetup_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        Try
            ' The chain is WPF window source, then its handle, then the ElementHost that owns the
            ' handle, then that host's parent form.
            Dim hwndSrc As Interop.HwndSource =
            TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)

            If hwndSrc IsNot Nothing Then
                Dim host As ElementHost =
                TryCast(Forms.Control.FromChildHandle(hwndSrc.Handle), ElementHost)
                parentForm = TryCast(host.Parent, Forms.Form)
            End If

            'Get multi dates from mSystemVariables - used Just In Time (JIT)

            Dim clDates = New clMultiDates

            ' These values are read once here; the option handlers read the fields and not
            ' clDates.
            dteCurrentYearBegan = clDates.CurrentYearBegan
            dteCurrentYearEnds = clDates.CurrentYearEnds

            dteLYStarted = clDates.LYStarted
            dteLYEnded = clDates.LYEnded
            dteMinJourDateHist = clDates.MinJourDateHist
            dteMaxJourDateHist = clDates.MaxJourDateHist

            ' Last-year and history options are enabled only when those periods exist.
            optPreviousYear.IsEnabled = clDates.LastYearExists
            optHistoryYear.IsEnabled = clDates.HistoricalExists

            ' When no option is selected yet, current year is picked, which also runs
            ' optCurrentYear_CheckedChanged and sets the date range and default date.
            If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
                optCurrentYear.IsChecked = True
            End If

        Catch ex As Exception

            OK_Button.IsEnabled = False

            Windows.MessageBox.Show(ex.Message, Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
            ' Raising Click runs Cancel_Button_Click, which hides the host with a Cancel result.
            Cancel_Button.RaiseEvent(New RoutedEventArgs(Primitives.ButtonBase.ClickEvent))

        End Try

    End Sub

    ''' <summary>
    ''' Guards against re-entry, so a second OK click made while a report is still being built does
    ''' nothing.
    ''' </summary>
    Public IsLoading As Boolean = False

    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click

        If IsLoading = False Then

            Try

                IsLoading = True

                ' LoadQuery handles its own errors and leaves myDataSet empty on failure, so the
                ' row count check below also covers a failed load.
                LoadQuery()

                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("The report requested was blank and therefore cancelled.")
                End If

                ' Builds the separate export copy from the same data before aReport is filled.
                LoadReportToExport(myDataSet)

                ' aReport was created inside LoadQuery, so this merge fills a fresh report.
                aReport.DsBalSheet1.Merge(myDataSet)

                'Add in fields for Report Footer to work
                aReport.CoName.Value = PL_CurrentCompanyName
                aReport.AsAt.Value = CStr(dtpAsAt.EditValue)
                aReport.Footer.Value = PL_ReportFooter

                If Me.IsRedo = False Then

                    ' The viewer holds this control and the host form, and its Closed event is
                    ' wired to RptReportViewerClosed, which closes the host later.
                    Dim frmViewer As New RptReportViewer(Nothing)

                    frmViewer.objUserControl = Me
                    frmViewer.objParentForm = Me.parentForm
                    frmViewer.strReportFilterName = Common.strBalanceSheet
                    frmViewer.btnRedo.Visibility = Visibility.Visible
                    frmViewer.Title = "Balance Sheet"

                    frmViewer.vvReport.LoadDocument(aReport)
                    frmViewer.Show()
                    AddHandler frmViewer.Closed, AddressOf Me.RptReportViewerClosed

                End If

                ' The host is hidden, not closed, so the control and its reports stay alive while
                ' the viewer is open.
                If IsNothing(Me.parentForm) = False Then
                    Me.parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.parentForm.Hide()
                    IsLoading = False
                End If

            Catch ex As Exception

                Dim dxErr As New DXChildErrorDialog
                dxErr.Show(ex, False)
                dxErr.ShowDialog()

            Finally

                Try
                    ' IsLoading is reset here as well, so the guard clears after errors and when
                    ' there is no host form.
                    IsLoading = False
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Runs when the viewer closes, and closes the hidden host form with a Cancel result.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As System.EventArgs)

        If IsNothing(Me.parentForm) = False Then
            Me.parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.parentForm.Close()
        End If

    End Sub

    ''' <summary>
    ''' Hides the host rather than closing it, and sets the result to Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click

        If IsNothing(Me.parentForm) = False Then
            Me.parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.parentForm.Hide()
        End If

    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked

        If optCurrentYear.IsChecked Then

            ' Widening to a broad range first means the new minimum is never set above the old
            ' maximum, for example when moving from last year's range to this year's. The two
            ' limits therefore never cross while they are being reassigned.
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteCurrentYearBegan
            dtpAsAt.MaxValue = dteCurrentYearEnds

            ' Defaults the as-at date to the year end. The Unchecked event also reaches this
            ' handler but changes nothing.
            dtpAsAt.EditValue = dteCurrentYearEnds

        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked

        If optPreviousYear.IsChecked Then

            ' Same widen-then-narrow order as the current-year handler, this time using last
            ' year's boundaries.
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteLYStarted
            dtpAsAt.MaxValue = dteLYEnded

            dtpAsAt.EditValue = dteLYEnded

        End If

    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked

        If optHistoryYear.IsChecked Then

            ' Same widen-then-narrow order, using the earliest and latest history journal dates,
            ' with the latest as the default.
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteMinJourDateHist
            dtpAsAt.MaxValue = dteMaxJourDateHist

            dtpAsAt.EditValue = dteMaxJourDateHist

        End If

    End Sub

    ''' <summary>
    ''' Second copy of the report, filled by LoadReportToExport and run with no wrapping and reduced
    ''' headers.
    ''' </summary>
    Public aReportExport As arBalSheet

    ''' <summary>
    ''' Page counter used by RemovePageHeader; LoadReportToExport sets it back to zero before each
    ''' run.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    ''' <summary>
    ''' Builds aReportExport from the given dataset, switches every TextBox and Label in all
    ''' sections to NoWrap, and hooks RemovePageHeader before calling Run.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As System.Data.DataSet)

        reportPageCount = 0

        aReportExport = New arBalSheet

        aReportExport.DsBalSheet1.Merge(dataSet)

        'Add in fields for Report Footer
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.AsAt.Value = CStr(dtpAsAt.DateTime)
        aReportExport.Footer.Value = PL_ReportFooter

        'Format for Word export and then remove header 
        Dim CTrl As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim Label As New GrapeCity.ActiveReports.SectionReportModel.Label

        For intSectionCount As Integer = 0 To aReportExport.Sections.Count - 1

            For intControlCount As Integer = 0 To aReportExport.Sections(intSectionCount).Controls.Count - 1

                ' Controls are matched by their type name, so only controls whose type is named
                ' exactly "TextBox" or "Label" are changed.
                If aReportExport.Sections(intSectionCount).Controls(intControlCount).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(intSectionCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                If aReportExport.Sections(intSectionCount).Controls(intControlCount).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(intSectionCount).Controls(intControlCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

            Next

        Next

        ' The handler is attached before Run so that it sees the start of every page, including
        ' the first.
        AddHandler aReportExport.PageStart, AddressOf Me.RemovePageHeader

        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Counts pages. From the second page on, Section2 is hidden. Section5 and the ReportInfo1
    ''' control in Section2 are hidden on every page, including the first.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            TryCast(sender, arBalSheet).Sections("Section2").Visible = False
        End If

        TryCast(sender, arBalSheet).Sections("Section5").Visible = False

        TryCast(sender, arBalSheet).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
