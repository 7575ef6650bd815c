' Builds a gross-profit income report for the current year, the previous year or a chosen history
' year from the account and journal tables, using settings from a modal setup form. Loading the
' form refreshes the report, and that refresh first opens the setup dialog when none has been
' confirmed; confirming stores the dialog and rebuilds the report. The refresh reads qualifying
' accounts into a dataset, adds journal sums for the date range converted by the exchange rate,
' drops zero-balance rows, and loads the result into the viewer. The settings of the shown report
' are kept so that hyperlinks open a matching GL transactions drill-down, and menu items export or
' email the viewed document.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeGP

    ''' <summary>
    ''' Stays Nothing until a setup dialog is confirmed with OK, and RefreshForm treats that as the
    ''' signal to ask for settings first; the same instance is reused afterwards so earlier choices
    ''' reappear.
    ''' </summary>
    Private OptionsForm As frmRptIncomeGPSetup
    Private aReport As arIncomeGP
    ''' <summary>
    ''' The Shown fields hold the settings of the report now in the viewer and are written only
    ''' after a successful load, so drill-downs follow what is displayed even if the dialog is later
    ''' changed and cancelled.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownExchange As Decimal

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' On cancel, the window closes if no setup was ever confirmed or the viewer holds no pages, so
    ''' a cancelled first run does not leave an empty report window open.
    ''' </summary>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        Dim oSetup As frmRptIncomeGPSetup
        If OptionsForm Is Nothing Then
            oSetup = New frmRptIncomeGPSetup
        Else
            oSetup = OptionsForm
        End If
        If oSetup.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            ' Stored only after OK, so a cancelled dialog keeps the previously confirmed settings
            ' in force.
            OptionsForm = oSetup

            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    Public Sub RefreshForm()
        ' With no settings yet, the Redo click shows the dialog and, on OK, calls back into
        ' RefreshForm with OptionsForm now set; the Return stops this first call from running the
        ' queries without settings.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If

        Try
            ' The shared connection opened here is closed again in the Finally block whatever the
            ' outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            aReport = New arIncomeGP

            Dim tbl1 As New dsBalSheet

            Dim strSQLSelCurrent, strSQLSelLastYear, strSQLSelHistory As String

            ' The three account queries differ only in source table, and the history one also
            ' filters by year ID. All take account type 4 and above in classes 29, 30, 35 and 36,
            ' ordered by type, then class, then GL number.
            strSQLSelCurrent = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " _
                        & "decOpenBalance, intAccClass " _
                        & "FROM tblAccounts " _
                        & "WHERE (intAccType >= 4) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"

            strSQLSelLastYear = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " _
                        & "decOpenBalance, intAccClass " _
                        & "FROM tblAccountsLY " _
                        & "WHERE (intAccType >= 4) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"

            strSQLSelHistory = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, " _
                                    & "decOpenBalance, intAccClass " _
                                    & "FROM tblAccountsHist " _
                                    & "WHERE (intAccType >= 4) AND (uidYearID = @SQuidYearID) AND (intAccClass = 29 OR intAccClass = 30 OR intAccClass = 35 OR intAccClass = 36) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim command As New SqlClient.SqlCommand
            command.CommandTimeout = mSystemVariables.PL_ReportTimeout
            command.Connection = mSystemVariables.cn

            If OptionsForm.optCurrentYear.Checked = True Then
                command.CommandText = strSQLSelCurrent
            ElseIf OptionsForm.optPreviousYear.Checked = True Then

                command.CommandText = strSQLSelLastYear
            ElseIf OptionsForm.optHistoryYear.Checked Then
                command.CommandText = strSQLSelHistory
                command.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            Using reader As SqlClient.SqlDataReader = command.ExecuteReader
                With reader
                    Do While .Read
                        Dim r As DataRow
                        ' Column layout: 0 GL number as text, 1 description, 2 account type, 3
                        ' group code, 4 running balance, 5 class name, 6 class number, 7 and 8
                        ' zeroed, 9 section key.
                        r = tbl1.tblBalSheet.Rows.Add()
                        r(0) = CStr(.Item(0))
                        r(1) = CStr(.Item(1))
                        r(2) = CInt(.Item(2))
                        r(3) = CInt(.Item(3))
                        ' The opening balance is carried only when the start date is the picker's
                        ' minimum date; any later start begins at zero and relies only on journal
                        ' sums within the range.
                        If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                            r(4) = CDec(.Item(4))
                        Else
                            r(4) = 0D
                        End If
                        r(5) = Palladium.Common.Settings.mSysFunctions.AccountClass(CInt(.Item(5)))
                        r(6) = CInt(.Item(5))
                        r(7) = 0
                        r(8) = 0D
                        ' Section key: class 35 gets 1 whatever its type; otherwise type 4 gets 0
                        ' and type 5 gets 2, and other types leave column 9 unset. For example
                        ' type 4 class 35 gives 1, and type 5 class 30 gives 2.
                        Select Case CInt(.Item(5))
                            Case 35
                                r(9) = 1
                            Case Else
                                Select Case CInt(.Item(2))
                                    Case 4
                                        r(9) = 0
                                    Case 5
                                        r(9) = 2
                                End Select
                        End Select
                    Loop
                    .Close()
                End With
            End Using

            ' The NoDataFoundException is caught below, which shows the message and reopens the
            ' setup dialog.
            If tbl1.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Each flag records whether a section (class 35, type 4, type 5) already has a row
            ' that should be kept; journal activity sets it, and the pruning pass uses it.
            Dim GPAdded, SalesAdded, ExpenseAdded As Boolean

            SalesAdded = False
            GPAdded = False
            ExpenseAdded = False

            Dim PeriodCommand As New SqlClient.SqlCommand
            PeriodCommand.CommandTimeout = mSystemVariables.PL_ReportTimeout
            PeriodCommand.Connection = mSystemVariables.cn

            If OptionsForm.optCurrentYear.Checked = True Then
                PeriodCommand.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " _
                    & "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                    & "WHERE (tblJournal.dteJournalDate >= @SQStart) " _
                    & "AND (tblJournal.dteJournalDate <= @SQFinish) " _
                    & "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                PeriodCommand.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " _
                    & "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                    & "WHERE (tblJournalLY.dteJournalDate >= @SQStart) " _
                    & "AND (tblJournalLY.dteJournalDate <= @SQFinish) " _
                    & "GROUP BY tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear.Checked Then
                PeriodCommand.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount)" _
                  & " FROM tblJournalEntHist INNER JOIN tblJournalHist " _
                  & "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                  & "WHERE (tblJournalHist.dteJournalDate >= @SQStart) " _
                  & "AND (tblJournalHist.dteJournalDate <= @SQFinish) " _
                  & "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " _
                  & "GROUP BY tblJournalEntHist.intGLNumber"
                PeriodCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            ' Start and finish are bound for all three period queries, after the optional year ID,
            ' and both ends of the date range are inclusive.
            PeriodCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            PeriodCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

            Using periodReader As SqlClient.SqlDataReader = PeriodCommand.ExecuteReader
                With periodReader
                    Do While .Read
                        Dim strGL As String = CStr(.Item(0))
                        ' Sums are converted by dividing by the exchange rate, so 1500 at a rate
                        ' of 1.5 gives 1000. A zero rate makes the Decimal division throw, which
                        ' the Catch handles.
                        Dim decPeriod As Decimal = CDec(.Item(1)) / OptionsForm.nudExchange.Value

                        With tbl1.tblBalSheet
                            Dim xt As DataRow
                            ' Every row is scanned for each journal group, comparing GL numbers as
                            ' text, and each matching row has the period sum added to the opening
                            ' balance already in column 4.
                            For Each xt In .Rows
                                If CStr(xt(0)) = strGL Then
                                    xt(4) = CDec(xt(4)) + decPeriod
                                    ' The section is marked as having activity even when the
                                    ' account's total nets to zero, so a row with +100 and -100
                                    ' ends at 0 and is still removed by the pruning pass.
                                    Select Case CInt(xt(6))
                                        Case 35
                                            If Not GPAdded Then
                                                GPAdded = True
                                            End If
                                        Case Else
                                            Select Case CInt(xt(2))
                                                Case 4
                                                    If Not SalesAdded Then
                                                        SalesAdded = True
                                                    End If
                                                Case 5
                                                    If Not ExpenseAdded Then
                                                        ExpenseAdded = True
                                                    End If
                                            End Select
                                    End Select
                                End If
                            Next
                        End With
                    Loop
                    .Close()
                End With
            End Using

            ' Runs backwards so that RemoveAt does not shift rows not yet visited. Zero-balance
            ' rows are removed, except that in a section whose flag is still false, the first zero
            ' row met from the end is kept so the section still appears. For example, if no type 4
            ' account had activity, the last type 4 row in query order survives with 0. Zero rows
            ' of any other type are always removed.
            For i As Integer = tbl1.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim bRemove As Boolean = False
                With tbl1.tblBalSheet.Rows(i)
                    If CDec(.Item(4)) = 0D Then
                        Select Case CInt(.Item(6))
                            Case 35
                                If Not GPAdded Then
                                    GPAdded = True
                                    bRemove = False
                                Else
                                    bRemove = True
                                End If
                            Case Else
                                Select Case CInt(.Item(2))
                                    Case 4
                                        If Not SalesAdded Then
                                            SalesAdded = True
                                            bRemove = False
                                        Else
                                            bRemove = True
                                        End If
                                    Case 5
                                        If Not ExpenseAdded Then
                                            ExpenseAdded = True
                                            bRemove = False
                                        Else
                                            bRemove = True
                                        End If
                                    Case Else
                                        bRemove = True
                                End Select
                        End Select
                        If bRemove = True Then
                            tbl1.tblBalSheet.Rows.RemoveAt(i)
                        End If
                    End If
                End With
            Next

            ' Checked again because pruning can empty a table that had rows before.
            If tbl1.Tables(0).Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Copies the filled dataset into the report's own dataset, which the report layout
            ' reads.
            aReport.DsBalSheet1.Merge(tbl1)

            aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            ' Report parameters are passed as text, so the account-code option arrives as "True"
            ' or "False".
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DisplayAccCode.Value = CStr(OptionsForm.chkAccountCode.Checked)
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' The currency label is set only when the chosen code differs from the home currency;
            ' it shows the item from the separate currency combo together with the rate.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If

            ' The Shown values are assigned only after the document loads, so an exception earlier
            ' leaves the values of the report still on screen.
            Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' Stores "Current", "Previous", "History" or an empty string, and the drill-down
            ' handler picks its constructor by this value.
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value

        Catch ex As Exception
            ' After any failure, the error is shown and the setup dialog is reopened; cancelling
            ' it closes the window if nothing is displayed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Errors while closing are swallowed so they do not replace the outcome already
            ' handled above.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The email handlers pass True as the third export argument and the export handlers pass
    ''' False; otherwise each format's pair of calls is identical, titled with the company name and
    ''' the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ' The link text is split on ";" and must hold at least two parts, otherwise indexing
        ' throws. Links exist only on a loaded report, so the Shown values are set here.
        Dim strValue() As String = e.HyperLink.Split(";"c)
        Dim oTrans As frmRptGLTransactions
        ' History links use the overload that takes the year ID, with a different argument order;
        ' the other years use an overload ending in False.
        If ShownYear = "History" Then
            oTrans = New frmRptGLTransactions(strValue(0), strValue(1), ShownYearID, ShownStart, ShownFinish, ShownYear, ShownExchange)
        Else
            oTrans = New frmRptGLTransactions(strValue(0), strValue(1), ShownStart, ShownFinish, ShownYear, ShownExchange, False)
        End If

        oTrans.Show(Me)
    End Sub

    ''' <summary>
    ''' Centers the form after the designer has built its controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

End Class
End Namespace
