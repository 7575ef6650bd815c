' Builds and shows a departmental income report for one department over a chosen date range and
' financial year (current, previous or history), using options taken from a settings dialog.
' RefreshForm is the core: it loads every income-side account (type 4 and above) with its opening
' balance, adds summed journal movements for the period, trims zero rows, marks subtotals, and
' hands the data set to the report viewer. The dialog object is kept in OptionsForm and reused,
' and the Redo button, form load and error handler all route back through it. The parameters of
' the report last displayed are copied into the Shown fields so that drill-down links open a
' detail form matching what is on screen.
Imports GrapeCity.ActiveReports.Viewer.Win
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Viewer form that owns one settings dialog and one report instance; RefreshForm must not run its
''' query until OptionsForm has been set by an OK from that dialog.
''' </summary>
Public Class frmRptIncomeDept
    ''' <summary>
    ''' Nothing until the dialog first returns OK; afterwards the same instance is reused, so the
    ''' dialog reopens with the last choices.
    ''' </summary>
    Private OptionsForm As frmRptIncomeDeptSet

    ''' <summary>
    ''' Replaced with a new instance on each successful or attempted refresh.
    ''' </summary>
    Private aReport As arIncomeDept
    ''' <summary>
    ''' The Shown fields are set only after a report loads, so they keep the displayed parameters
    ''' even if the dialog's controls are later changed and cancelled.
    ''' </summary>
    Private ShownStart As Date
    Private ShownFinish As Date
    Private ShownYear As String
    Private ShownYearID As Guid
    Private ShownExchange As Decimal

#Region "Form Operations"
    ''' <summary>
    ''' Restores the main window if it is minimised and brings it in front, leaving this report
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the settings dialog; OK stores it and rebuilds the report, while a cancel closes this
    ''' form when no options were ever accepted or the viewer has no pages to show.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As System.EventArgs) Handles btnRedo.Click
        Dim OptionsDialog As frmRptIncomeDeptSet
        If OptionsForm Is Nothing Then
            OptionsDialog = New frmRptIncomeDeptSet
        Else
            OptionsDialog = Me.OptionsForm
        End If
        If OptionsDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OptionsForm = OptionsDialog
            Me.RefreshForm()
        Else
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loading with no options makes RefreshForm click Redo, so the settings dialog appears before
    ''' any query runs.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' Without options, the Redo click opens the dialog, and an OK there calls RefreshForm
        ' again, so this call simply returns.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try
            ' Uses the shared connection cn, which the Finally block closes again whatever
            ' happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arIncomeDept
            Dim dsReport As New dsBalSheet
            Dim i As Integer = 0
            ' i becomes the GroupSeq for type 4 accounts not in classes 30, 35, 42 or 43: 0 when
            ' that box is checked, so they join class 30 in group 0, otherwise 2.
            If OptionsForm.chkShowOIAsGP.Checked = False Then i = 2
            ' Current-year accounts; the ISNULL on intDept lets a null department match department
            ' 0, and a missing department balance becomes 0.
            Dim sqlString1 As String = "SELECT " _
                                       & "intGLNumber, " _
                                       & "strDesc, " _
                                       & "intAccType, " _
                                       & "intGroupCode, " _
                                       & "ISNULL((SELECT decOpenBalance FROM tblAccountsDept WHERE intGLNumber = tblAccounts.intGLNumber AND ISNULL(intDept,0) = @SQDept),0), " _
                                       & "intAccClass, " _
                                       & "'GroupSeq' = CASE " _
                                           & "WHEN intAccClass = 35 THEN 1 " _
                                           & "WHEN intAccClass = 42 THEN 4 " _
                                           & "WHEN intAccClass = 43 THEN 5 " _
                                           & "WHEN intAccType = 4 AND intAccClass = 30 THEN 0 " _
                                           & "WHEN intAccType = 4 THEN " & i & "" _
                                           & "WHEN intAccType = 5 THEN 3 " _
                                           & "ELSE NULL " _
                                       & "END " _
                                       & "FROM tblAccounts " _
                                       & "WHERE (intAccType >= 4) " _
                                       & "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"
            ' Same query against the previous-year tables.
            Dim sqlString2 As String = "SELECT " _
                                       & "intGLNumber, " _
                                       & "strDesc, " _
                                       & "intAccType, " _
                                       & "intGroupCode, " _
                                       & "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptLY WHERE intGLNumber = tblAccountsLY.intGLNumber AND ISNULL(intDept,0) = @SQDept),0), " _
                                       & "intAccClass, " _
                                       & "'GroupSeq' = CASE " _
                                           & "WHEN intAccClass = 35 THEN 1 " _
                                           & "WHEN intAccClass = 42 THEN 4 " _
                                           & "WHEN intAccClass = 43 THEN 5 " _
                                           & "WHEN intAccType = 4 AND intAccClass = 30 THEN 0 " _
                                           & "WHEN intAccType = 4 THEN " & i & "" _
                                           & "WHEN intAccType = 5 THEN 3 " _
                                           & "ELSE NULL " _
                                       & "END " _
                                       & "FROM tblAccountsLY " _
                                       & "WHERE (intAccType >= 4) " _
                                       & "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            ' History version: both the account rows and the department balance are restricted to
            ' the year chosen by @SQuidYearID.
            Dim sqlString3 As String = "SELECT " _
                                       & "intGLNumber, " _
                                       & "strDesc, " _
                                       & "intAccType, " _
                                       & "intGroupCode, " _
                                       & "ISNULL((SELECT decOpenBalance FROM tblAccountsDeptHist WHERE intGLNumber = tblAccountsHist.intGLNumber AND ISNULL(intDept,0) = @SQDept AND uidYearID = tblAccountsHist.uidYearID),0), " _
                                       & "intAccClass, " _
                                       & "'GroupSeq' = CASE " _
                                           & "WHEN intAccClass = 35 THEN 1 " _
                                           & "WHEN intAccClass = 42 THEN 4 " _
                                           & "WHEN intAccClass = 43 THEN 5 " _
                                           & "WHEN intAccType = 4 AND intAccClass = 30 THEN 0 " _
                                           & "WHEN intAccType = 4 THEN " & i & "" _
                                           & "WHEN intAccType = 5 THEN 3 " _
                                           & "ELSE NULL " _
                                       & "END " _
                                       & "FROM tblAccountsHist " _
                                       & "WHERE (intAccType >= 4) AND (uidYearID = @SQuidYearID) " _
                                       & "ORDER BY GroupSeq, intAccType, intAccClass, intGLNumber"

            Dim BalSheetCmd As New SqlCommand
            ' Timeout comes from the shared report timeout setting, since these aggregate queries
            ' can be slow.
            BalSheetCmd.CommandTimeout = PL_ReportTimeout
            BalSheetCmd.Connection = cn
            ' The year option chooses the query; only the history query needs the year ID
            ' parameter.
            If OptionsForm.optCurrentYear.Checked = True Then
                BalSheetCmd.CommandText = sqlString1
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                BalSheetCmd.CommandText = sqlString2

            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                BalSheetCmd.CommandText = sqlString3
                BalSheetCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            ' Department number is the text of the first selected list item converted to Integer,
            ' so a department must be selected and its code must be numeric.
            BalSheetCmd.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
            Dim BalSheetRow As DataRow
            Using BalSheetDR As SqlDataReader = BalSheetCmd.ExecuteReader
                Do While BalSheetDR.Read
                    ' Columns filled here: 0 GL number, 1 description, 2 account type, 3 group
                    ' code, 4 amount, 5 class name, 6 class number, 7 subtotal flag, 8 subtotal
                    ' value, 9 group sequence.
                    BalSheetRow = dsReport.tblBalSheet.Rows.Add()
                    BalSheetRow(0) = CStr(BalSheetDR.Item(0))
                    BalSheetRow(1) = CStr(BalSheetDR.Item(1))
                    BalSheetRow(2) = CInt(BalSheetDR.Item(2))
                    BalSheetRow(3) = CInt(BalSheetDR.Item(3))
                    ' The opening balance counts only when the start date is the picker's minimum,
                    ' i.e. a report from the beginning; otherwise column 4 starts at 0 and holds
                    ' only movement in the range.
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                        BalSheetRow(4) = CDec(BalSheetDR.Item(4))
                    Else
                        BalSheetRow(4) = 0D
                    End If
                    BalSheetRow(5) = mSysFunctions.AccountClass(CInt(BalSheetDR.Item(5)))
                    BalSheetRow(6) = CInt(BalSheetDR.Item(5))
                    BalSheetRow(7) = 0
                    BalSheetRow(8) = 0D
                    ' Recomputes the SQL GroupSeq in code using the same rules, so column 9
                    ' matches the query ordering; for example a type 4, class 30 row gets 0
                    ' whether or not the box is checked.
                    Select Case CInt(BalSheetDR.Item(5))
                        Case 35
                            BalSheetRow(9) = 1
                        Case 42
                            BalSheetRow(9) = 4
                        Case 43
                            BalSheetRow(9) = 5
                        Case Else
                            If CInt(BalSheetDR.Item(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    BalSheetRow(9) = 0
                                ElseIf CInt(BalSheetDR.Item(5)) = 30 Then
                                    BalSheetRow(9) = 0
                                Else
                                    BalSheetRow(9) = 2
                                End If
                            ElseIf CInt(BalSheetDR.Item(2)) = 5 Then
                                BalSheetRow(9) = 3
                            End If
                    End Select
                Loop
                BalSheetDR.Close()
            End Using
            ' Raised when no accounts match; the Catch below shows it and reopens the settings
            ' dialog.
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' Each Added flag and total pairs with one category: stock class 35, class 42, class
            ' 43, income, other income and type 5 costs.
            Dim AddedIT As Boolean = False
            Dim AddedIN As Boolean = False
            Dim AddedOIT As Boolean = False
            Dim AddedOIN As Boolean = False
            Dim AddedOOT As Boolean = False
            Dim AddedOON As Boolean = False
            Dim Stock As Decimal = 0
            Dim otherCost As Decimal = 0
            Dim otherProvision As Decimal = 0
            Dim Income As Decimal = 0
            Dim Costs As Decimal = 0
            Dim OtherIncome As Decimal = 0
            Dim sqlString4 As String
            Dim GLCmd As New SqlCommand
            GLCmd.CommandTimeout = PL_ReportTimeout
            GLCmd.Connection = cn
            If OptionsForm.optCurrentYear.Checked = True Then
                sqlString4 = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " _
                             & "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                             & "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " _
                             & "AND (ISNULL(tblJournalEnt.intDept,0) = @SQDept) " _
                             & "GROUP BY tblJournalEnt.intGLNumber"
                GLCmd.CommandText = sqlString4
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                sqlString4 = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " _
                             & "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                             & "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " _
                             & "AND (ISNULL(tblJournalEntLY.intDept,0) = @SQDept) " _
                             & "GROUP BY tblJournalEntLY.intGLNumber"

                GLCmd.CommandText = sqlString4
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                sqlString4 = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " _
                             & "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                             & "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) " _
                             & "AND (ISNULL(tblJournalEntHist.intDept,0) = @SQDept) " _
                             & "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " _
                             & "GROUP BY tblJournalEntHist.intGLNumber"
                GLCmd.CommandText = sqlString4
                GLCmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            GLCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            GLCmd.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            GLCmd.Parameters.AddWithValue("@SQDept", CInt(OptionsForm.lvwDepartment.SelectedItems(0).Text))
            Dim glNumber As String
            Dim glAmount As Decimal
            Using GLDR As SqlDataReader = GLCmd.ExecuteReader
                Do While GLDR.Read
                    glNumber = CStr(GLDR.Item(0))
                    ' Converts to the chosen currency by dividing by the rate; for example a sum
                    ' of 1500 at rate 1.5 gives 1000. A rate of zero raises a division error that
                    ' the Catch handles.
                    glAmount = CDec(GLDR.Item(1)) / OptionsForm.nudExchange.Value
                    ' Linear scan of all account rows for each GL result, adding the amount to
                    ' every row with that GL number and to the matching category total.
                    For Each GLRow As DataRow In dsReport.tblBalSheet.Rows
                        If CStr(GLRow(0)) = glNumber Then
                            GLRow(4) = CDec(GLRow(4)) + glAmount
                            ' Classification here mirrors the column 9 rules, so each category
                            ' total covers the same rows as its report group.
                            Select Case CInt(GLRow(6))
                                Case 35
                                    Stock += CDec(glAmount)
                                    If Not AddedIT Then AddedIT = True
                                Case 42
                                    otherCost += CDec(glAmount)
                                    If Not AddedIN Then AddedIN = True
                                Case 43
                                    otherProvision += CDec(glAmount)
                                    If Not AddedOIT Then AddedOIT = True
                                Case Else
                                    If CInt(GLRow(2)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked = True Then
                                            Income += CDec(glAmount)
                                            If Not AddedOIN Then AddedOIN = True
                                        ElseIf CInt(GLRow(6)) = 30 Then
                                            Income += CDec(glAmount)
                                            If Not AddedOIN Then AddedOIN = True
                                        Else
                                            OtherIncome += CDec(glAmount)
                                            If Not AddedOOT Then AddedOOT = True
                                        End If
                                    ElseIf CInt(GLRow(2)) = 5 Then
                                        Costs += CDec(glAmount)
                                        If Not AddedOON Then AddedOON = True
                                    End If
                            End Select
                        End If
                    Next
                Loop
                GLDR.Close()
            End Using
            ' A category whose movements net to zero is treated as having none, so the removal
            ' loop below keeps one of its zero rows.
            If Stock = 0 Then AddedIT = False
            If otherCost = 0 Then AddedIN = False
            If otherProvision = 0 Then AddedOIT = False
            If Income = 0 Then AddedOIN = False
            If OtherIncome = 0 Then AddedOOT = False
            If Costs = 0 Then AddedOON = False
            ' Runs backwards so RemoveAt does not shift rows not yet visited; i is the same
            ' variable used earlier for the group number.
            For i = dsReport.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim removerow As Boolean = False
                Dim CheckRow As DataRow = dsReport.tblBalSheet.Rows(i)
                ' Only zero-amount rows can go; in each category the first zero row met (the last
                ' in table order) is kept when the category has no net movement, and every other
                ' zero row is removed.
                If CDec(CheckRow(4)) = 0 Then
                    ' Choose row to remove...
                    Select Case CInt(CheckRow(6))
                        Case 35
                            If Not AddedIT Then
                                AddedIT = True
                                removerow = False
                            Else
                                removerow = True
                            End If
                        Case 42
                            If Not AddedIN Then
                                AddedIN = True
                                removerow = False
                            Else
                                removerow = True
                            End If
                        Case 43
                            If Not AddedOIT Then
                                AddedOIT = True
                                removerow = False
                            Else
                                removerow = True
                            End If
                        Case Else
                            If CInt(CheckRow(2)) = 4 Then
                                If OptionsForm.chkShowOIAsGP.Checked = True Then
                                    If Not AddedOIN Then
                                        AddedOIN = True
                                        removerow = False
                                    Else
                                        removerow = True
                                    End If
                                ElseIf CInt(CheckRow(6)) = 30 Then
                                    If Not AddedOIN Then
                                        AddedOIN = True
                                        removerow = False
                                    Else
                                        removerow = True
                                    End If
                                Else
                                    If Not AddedOOT Then
                                        AddedOOT = True
                                        removerow = False
                                    Else
                                        removerow = True
                                    End If
                                End If
                            ElseIf CInt(CheckRow(2)) = 5 Then
                                If Not AddedOON Then
                                    AddedOON = True
                                    removerow = False
                                Else
                                    removerow = True
                                End If
                            Else
                                ' Zero rows whose type is neither 4 nor 5 and whose class is not
                                ' 35, 42 or 43 are always dropped.
                                removerow = True
                            End If
                    End Select
                    ' Delete row...
                    If removerow Then
                        dsReport.tblBalSheet.Rows.RemoveAt(i)
                    End If
                End If
            Next
            ' Subtotal pass: consecutive rows with group code 2 in the same class are summed, and
            ' the last row of each run gets flag 1 in column 7 and the sum in column 8.
            Dim PrevType As Boolean = False
            Dim PrevGroup As Integer = -1
            Dim SubTotal As Decimal = 0
            For i = 0 To dsReport.tblBalSheet.Rows.Count - 1
                Dim tmpbs As DataRow = dsReport.tblBalSheet.Rows(i)
                If i = 0 Then PrevGroup = CInt(tmpbs(6))
                ' A run ends when the row is not group code 2 or its class differs from the
                ' previous row. Example: A(code 2, 100), B(code 2, 50), C(code 1) in one class
                ' gives B flag 1 and subtotal 150.
                If PrevType And (CInt(tmpbs(3)) <> 2 Or CInt(tmpbs(6)) <> PrevGroup) Then
                    Dim tmpbs2 As DataRow = dsReport.tblBalSheet.Rows(i - 1)
                    tmpbs2(7) = 1
                    tmpbs2(8) = SubTotal
                    PrevType = False
                    SubTotal = 0
                Else
                    If CInt(tmpbs(3)) = 1 Then
                        ' A group code 1 row that does not close a run writes its own amount into
                        ' column 8 of the previous row, or of itself when it is the first row.
                        dsReport.tblBalSheet.Rows(CInt(IIf(i = 0, 0, i - 1)))(8) = CDec(tmpbs(4))
                    End If
                End If
                If CInt(tmpbs(3)) = 2 Then
                    PrevType = True
                    SubTotal += CDec(tmpbs(4))
                End If
                PrevGroup = CInt(tmpbs(6))
            Next
            ' Closes a run still open at the end by flagging the final row, unless that row was
            ' already flagged.
            If PrevType Then
                Dim tmpbs2 As DataRow = dsReport.tblBalSheet.Rows(dsReport.tblBalSheet.Rows.Count - 1)
                If CInt(tmpbs2(7)) = 0 Then
                    tmpbs2(7) = 1
                    tmpbs2(8) = SubTotal
                End If
            End If

            ' Checked again because the removal loop can delete every row, for example when all
            ' remaining rows have zero amounts and types other than 4 or 5.
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' The report binds to its own data set, so the built rows are merged into it rather
            ' than assigned.
            aReport.DsBalSheet1.Merge(dsReport)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' Dates and the account-code option go to the report as strings.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.DisplayAccCode.Value = CStr(OptionsForm.chkAccountCode.Checked)
            ' Department label combines the code with the description from the list's second
            ' column.
            aReport.Department.Value = OptionsForm.lvwDepartment.SelectedItems(0).Text & " - " & OptionsForm.lvwDepartment.SelectedItems(0).SubItems(1).Text
            aReport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter
            ' The currency label is set only when the selected code differs from the home currency code.
            If OptionsForm.cboCurrencyCodes.SelectedItem <> mSystemVariables.PL_HomeCurrencyCode Then
                aReport.Currency.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
            End If
            ' Parameters are captured only after the document loads, so a failed refresh leaves
            ' the earlier Shown values for the links.
            Viewer1.LoadDocument(aReport)
            ShownStart = OptionsForm.dtpStart.Value
            ShownFinish = OptionsForm.dtpFinish.Value
            ' Gives an empty string if no year option is checked; the hyperlink handler compares
            ' this to "History".
            ShownYear = If(OptionsForm.optCurrentYear.Checked, "Current", If(OptionsForm.optPreviousYear.Checked, "Previous", If(OptionsForm.optHistoryYear.Checked, "History", "")))
            ShownYearID = OptionsForm.uidYearID
            ShownExchange = OptionsForm.nudExchange.Value
        Catch ex As Exception
            ' After the error is shown, Redo reopens the dialog; cancelling it with an empty
            ' viewer closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Closing errors are ignored so they cannot hide the error already reported.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "Form functions"

#End Region

#Region "Export settings"
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Title is company name plus form caption; the email handlers differ from the export
        ' handlers only in passing True rather than False as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(sender As System.Object, e As HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The report link is split on semicolons and must have at least three parts; from the
        ' third, only the text before its first space is passed on.
        Dim aString() As String = e.HyperLink.Split(New Char() {";"c})
        ' History needs the year ID, so it uses the constructor taking ShownYearID; both calls
        ' pass the dates, year and rate of the displayed report, not the dialog's current values.
        If ShownYear = "History" Then
            Dim ChildForm As New frmRptGeneralDpt(aString(0), aString(1), ShownYearID, ShownStart, ShownFinish, ShownYear, ShownExchange, aString(2).Split(New Char() {" "c})(0))
            ChildForm.Show(Me)
        Else
            Dim ChildForm As New frmRptGeneralDpt(aString(0), aString(1), ShownStart, ShownFinish, ShownYear, ShownExchange, aString(2).Split(New Char() {" "c})(0))
            ChildForm.Show(Me)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Centres the form once it is built; data loading waits for the Load event.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

End Class
End Namespace
