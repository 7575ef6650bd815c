' Builds and shows a departmental income statement. An options dialog picks the year source
' (current, previous or a historical year), the date range, the currency rate and the gross-profit
' grouping. RefreshForm then reads per-department account balances and journal movements into a
' typed dataset and binds it to a page report. RefreshForm needs OptionsForm to be set, so on
' first load it opens the dialog through btnRedo, which calls RefreshForm back once the user
' confirms. The report pulls its rows through the LocateDataSource handler, so myDataSet must be
' filled before the viewer loads the document.
Imports System.ComponentModel
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Data.SqlClient

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document

Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Views
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Public Class frmRptIncomeDeptC

    ''' <summary>
    ''' Set only after the user has confirmed the options dialog once; while it is Nothing,
    ''' RefreshForm opens the dialog instead of querying, and the dialog's controls are read afresh
    ''' on every refresh.
    ''' </summary>
    Private OptionsForm As frmRptIncomeDeptCSet
    ''' <summary>
    ''' Replaced with a new dataset on each refresh; the report's LocateDataSource handler reads its
    ''' tblIncome table, so it must be filled before the document is loaded into the viewer.
    ''' </summary>
    Private myDataSet As dsIncomeDeptC

#Region "Properties"
    'aReport Handling------------------------------------------------------------------------------------------
    Private WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
#End Region

#Region "Form Activity"
    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimised, and leaves this viewer
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Reuses the stored dialog when there is one, so earlier selections appear again. A cancel
    ''' closes the viewer when nothing has been confirmed yet or no pages are shown, and otherwise
    ''' leaves the current report in place.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim Form As frmRptIncomeDeptCSet
        If OptionsForm Is Nothing Then Form = New frmRptIncomeDeptCSet Else Form = OptionsForm
        If Form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If (OptionsForm Is Nothing) Or (Me.Viewer1.Document.Pages.Count = 0) Then
                Close()
                Exit Sub
            End If
        Else
            ' Stored only on OK, so a cancelled first dialog never leaves OptionsForm set.
            OptionsForm = Form
            Me.RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Load goes straight to RefreshForm, which opens the options dialog because OptionsForm is
    ''' still Nothing at this point.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole report from the database in three passes: account rows, then journal
    ''' movements added onto them, then per-department placeholder rows. It then loads the report
    ''' file and binds the dataset. Any failure is shown in the error dialog and the options dialog
    ''' is reopened.
    ''' </summary>
    Public Sub RefreshForm()
        ' Exit Sub stops this call from building the report a second time after the nested call
        ' made by btnRedo's OK path. It also stops the call from running with OptionsForm still
        ' Nothing after a cancel.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim sSQLc As String
        Dim sSQLa As String
        Dim sSQLl As String
        Dim aCommand As SqlCommand

        Dim blnOIF As Boolean
        Dim blnCOSF As Boolean
        Dim blnGAF As Boolean
        Dim blnASF As Boolean
        Dim blnFCF As Boolean
        Dim blnTXF As Boolean

        Dim dblOperatingIncome As Decimal
        Dim dblCostOfSales As Decimal
        Dim dblGeneralAdministration As Decimal
        Dim dblAdditionalShares As Decimal
        Dim dblFinanceCosts As Decimal
        Dim dblTaxation As Decimal


        Dim sSQLDept As String
        Dim CURDeptCommand As SqlCommand

        Dim strCOSCaption As String = ""
        Dim strOPCaption As String = ""
        Dim strGACaption As String = ""
        Dim strASCaption As String = ""
        Dim strFCCaption As String = ""
        Dim strGroupCaption As String = ""

        Try

            'Ensure we are connected to the database...
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Fill the dataset with the data...
            'Create a dataset...
            myDataSet = New dsIncomeDeptC


            'Get the accounts information (the data that will be entered in the report)...
            sSQLc = "SELECT tblAccounts.intGLNumber, tblAccountsDept.intDept, tblAccounts.strDesc, tblAccounts.intAccType, " & _
            "ISNULL(tblAccountsDept.decOpenBalance,0), tblAccounts.intAccClass " & _
            "FROM tblAccounts INNER JOIN tblAccountsDept ON tblAccounts.intGLNumber = tblAccountsDept.intGLNumber " & _
            "WHERE (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode <= 2) " & _
            "ORDER BY tblAccounts.intGLNumber,tblAccountsDept.intDept"
            ' Each of the three account queries keeps accounts with intAccType 4 or above and
            ' intGroupCode up to 2. It returns one row per account and department, reads a null
            ' opening balance as 0, and orders the rows by GL number then department.
            sSQLa = "SELECT tblAccountsLY.intGLNumber, tblAccountsDeptLY.intDept, tblAccountsLY.strDesc, tblAccountsLY.intAccType, " & _
            "ISNULL(tblAccountsDeptLY.decOpenBalance,0), tblAccountsLY.intAccClass " & _
            "FROM tblAccountsLY INNER JOIN tblAccountsDeptLY ON tblAccountsLY.intGLNumber = tblAccountsDeptLY.intGLNumber " & _
            "WHERE (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode <= 2) " & _
            "ORDER BY tblAccountsLY.intGLNumber, tblAccountsDeptLY.intDept"
            ' Historical tables hold several years, so both the join and the filter use uidYearID;
            ' the year comes from the dialog as @SQuidYearID.
            sSQLl = "SELECT tblAccountsHist.intGLNumber, tblAccountsDeptHist.intDept, tblAccountsHist.strDesc, tblAccountsHist.intAccType, " & _
            "ISNULL(tblAccountsDeptHist.decOpenBalance,0), tblAccountsHist.intAccClass " & _
            "FROM tblAccountsHist INNER JOIN tblAccountsDeptHist ON tblAccountsHist.intGLNumber = tblAccountsDeptHist.intGLNumber AND tblAccountsHist.uidYearID = tblAccountsDeptHist.uidYearID " & _
            "WHERE (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode <= 2) AND (tblAccountsHist.uidYearID = @SQuidYearID) " & _
            "ORDER BY tblAccountsHist.intGLNumber, tblAccountsDeptHist.intDept"

            aCommand = New SqlCommand
            ' PL_ReportTimeout is applied to every command built in this method.
            aCommand.CommandTimeout = PL_ReportTimeout
            aCommand.Connection = cn

            ' The year option picks which table set is read; the same choice is repeated for the
            ' journal and department queries, so all three passes read the same year.
            If OptionsForm.optCurrentYear.Checked Then
                'Current Year
                aCommand.CommandText = sSQLc
            ElseIf OptionsForm.optPreviousYear.Checked Then
                'Previous Year
                aCommand.CommandText = sSQLa
            ElseIf OptionsForm.optHistoryYear.Checked Then
                'Historical Year
                aCommand.CommandText = sSQLl
                ' Only the historical query uses @SQuidYearID, so the parameter is added on this
                ' branch alone.
                aCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If


            Using aDataReader As SqlDataReader = aCommand.ExecuteReader
                Do While aDataReader.Read
                    'Write the data to the dataset...
                    Dim NewRow As DataRow = myDataSet.tblIncome.Rows.Add
                    ' Column layout used throughout: 0 account type, 1 "GL description" label, 2
                    ' department as text, 3 balance, 4 GL number as text and 5 department as
                    ' integer (together the match key for the journal pass), 6 category code from
                    ' 0 to 5 chosen below.
                    NewRow.Item(0) = CInt(aDataReader.Item(3)) 'Account Type
                    NewRow.Item(1) = CStr(aDataReader.Item(0)) & " " & CStr(aDataReader.Item(2)) 'GL Number and Description
                    NewRow.Item(2) = CStr(aDataReader.Item(1)) 'Department
                    'Opening Balance Conditional
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                        ' Dividing by an exchange rate of zero raises DivideByZeroException, which
                        ' is handled by the Catch below.
                        NewRow.Item(3) = CDec(aDataReader.Item(4)) / OptionsForm.nudExchange.Value 'Opening Balance
                    Else
                        NewRow.Item(3) = 0D
                    End If
                    NewRow.Item(4) = CStr(aDataReader.Item(0)) 'GL Number
                    NewRow.Item(5) = CInt(aDataReader.Item(1)) 'Department
                    'Types
                    Select Case CInt(aDataReader.Item(5)) 'Account Class
                        Case 35 'Operating Income
                            NewRow.Item(6) = 1
                        Case 42 'Additional Shares
                            NewRow.Item(6) = 4
                        Case 43 'Finance Costs
                            NewRow.Item(6) = 5
                        Case Else
                            If CInt(aDataReader.Item(3)) = 4 Then
                                'Cost Of Sales / General Admin
                                If OptionsForm.chkShowOIAsGP.Checked Then
                                    NewRow.Item(6) = 0
                                Else
                                    If CInt(aDataReader.Item(5)) = 30 Then
                                        NewRow.Item(6) = 0
                                    Else
                                        NewRow.Item(6) = 2
                                    End If
                                End If
                            ElseIf CInt(aDataReader.Item(3)) = 5 Then
                                NewRow.Item(6) = 3
                            End If
                    End Select
                Loop
                aDataReader.Close()
            End Using

            ' An empty account list ends the refresh here; the exception is reported by the Catch,
            ' which then reopens the options dialog.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Get the detail information and enter the parameters into the appropriate places...
            blnOIF = False
            blnCOSF = False
            blnGAF = False
            blnASF = False
            blnFCF = False
            blnTXF = False

            dblOperatingIncome = 0
            dblCostOfSales = 0
            dblGeneralAdministration = 0
            dblAdditionalShares = 0
            dblFinanceCosts = 0
            dblTaxation = 0

            ' A new command is built so that @SQuidYearID is not added a second time to the one
            ' already used above.
            aCommand = New SqlCommand
            aCommand.CommandTimeout = PL_ReportTimeout
            aCommand.Connection = cn

            ' Journal entries are summed per GL number and department over the chosen date range,
            ' inclusive at both ends; entries without a department are left out.
            If OptionsForm.optCurrentYear.Checked Then
                'Current Year
                aCommand.CommandText = "SELECT tblJournalEnt.intGLNumber, tblJournalEnt.intDept, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) AND (tblJournalEnt.intDept IS NOT NULL) GROUP BY tblJournalEnt.intGLNumber, tblJournalEnt.intDept"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                'Previous Year
                aCommand.CommandText = "SELECT tblJournalEntLY.intGLNumber, tblJournalEntLY.intDept, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) AND (tblJournalEntLY.intDept IS NOT NULL) GROUP BY tblJournalEntLY.intGLNumber, tblJournalEntLY.intDept"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                'Historical Transactions Option
                aCommand.CommandText = "SELECT tblJournalEntHist.intGLNumber, tblJournalEntHist.intDept, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.intDept IS NOT NULL) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber, tblJournalEntHist.intDept"
                aCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If


            ' @SQStart and @SQFinish are added for every year option, since all three journal
            ' queries use them.
            aCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            aCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

            Using aDataReader As SqlDataReader = aCommand.ExecuteReader
                Do While aDataReader.Read
                    'Insert the data into the data grid...
                    Dim GLNum As String = CStr(aDataReader.Item(0))
                    Dim DeptNum As Integer = CInt(aDataReader.Item(1))
                    ' The movement goes through the same rate as the opening balance; for example,
                    ' a summed 300 at rate 1.5 adds 200.
                    Dim Amount As Decimal = CDec(aDataReader.Item(2)) / OptionsForm.nudExchange.Value
                    ' Every account row is scanned for each journal group, so the cost grows with
                    ' rows times groups. Groups with no matching account row, such as accounts
                    ' outside the account query's filter, add nothing.
                    For Each DSRow As DataRow In myDataSet.tblIncome.Rows
                        If CStr(DSRow(4)) = GLNum And CInt(DSRow(5)) = DeptNum Then
                            ' The movement is added onto the value set in the first pass. With the
                            ' start at the picker's minimum, an opening 500 plus a movement of 200
                            ' gives 700; with a later start, the result is just the 200.
                            DSRow(3) = CDec(DSRow(3)) + Amount
                            Select Case CInt(DSRow(6))
                                Case 35 'Operating Income
                                    dblOperatingIncome += Amount
                                    If Not blnOIF Then
                                        blnOIF = True
                                    End If
                                Case 42 'Additional Shares
                                    dblAdditionalShares += Amount
                                    If Not blnASF Then
                                        blnASF = True
                                    End If
                                Case 43 'Finance Costs
                                    dblFinanceCosts += Amount
                                    If Not blnFCF Then
                                        blnFCF = True
                                    End If
                                Case Else
                                    If CInt(DSRow(0)) = 4 Then
                                        If OptionsForm.chkShowOIAsGP.Checked Then
                                            dblCostOfSales += Amount
                                            If Not blnCOSF Then blnCOSF = True
                                        Else
                                            If CInt(DSRow(6)) = 30 Then
                                                dblCostOfSales += Amount
                                                If Not blnCOSF Then blnCOSF = True
                                            Else
                                                dblGeneralAdministration += Amount
                                                If Not blnGAF Then blnGAF = True
                                            End If
                                        End If
                                    ElseIf CInt(DSRow(0)) = 5 Then
                                        dblTaxation += Amount
                                        If Not blnTXF Then blnTXF = True
                                    End If
                            End Select
                        End If
                    Next
                Loop
                aDataReader.Close()
            End Using

            If dblOperatingIncome = 0 Then blnOIF = False
            If dblAdditionalShares = 0 Then blnASF = False
            If dblFinanceCosts = 0 Then blnFCF = False

            If dblCostOfSales = 0 Then blnCOSF = False
            If dblGeneralAdministration = 0 Then blnGAF = False
            If dblTaxation = 0 Then blnTXF = False

            'DELETE ROWS WITH BLANK DATA 0.00 (ZERO) AND ADD ROWS FOR OI OR GA and GP...
            For XCount As Integer = myDataSet.tblIncome.Rows.Count - 1 To 0 Step -1
                With myDataSet.tblIncome.Rows(XCount)
                    'Do not show 0 balances
                    If CDec(.Item(3)) = 0 Then
                        myDataSet.tblIncome.Rows.RemoveAt(XCount)
                    Else
                        Select Case CInt(.Item(6))
                            Case 0
                                ' Each category keeps the first label met on this backward walk,
                                ' so its caption comes from the last surviving row of that
                                ' category in GL and department order. A category with no
                                ' surviving rows keeps an empty caption.
                                If strCOSCaption = "" Then strCOSCaption = CStr(.Item(1))
                            Case 1
                                If strOPCaption = "" Then strOPCaption = CStr(.Item(1))
                            Case 2
                                If strGACaption = "" Then strGACaption = CStr(.Item(1))
                            Case 3
                                If strGroupCaption = "" Then strGroupCaption = CStr(.Item(1))
                            Case 4
                                If strASCaption = "" Then strASCaption = CStr(.Item(1))
                            Case 5
                                If strFCCaption = "" Then strFCCaption = CStr(.Item(1))
                        End Select
                    End If
                End With
            Next

            'Get the detail list of dept first, then add the relevant GL accounts...
            CURDeptCommand = New SqlCommand()
            CURDeptCommand.CommandTimeout = PL_ReportTimeout
            CURDeptCommand.Connection = cn

            sSQLDept = ""
            CURDeptCommand.CommandText = sSQLDept

            ' Distinct departments are read with the same account filter and year tables as the
            ' first query, so placeholders exist only for departments that hold such accounts.
            If OptionsForm.optCurrentYear.Checked Then
                'Current Year
                sSQLDept = "SELECT DISTINCT tblAccountsDept.intDept " & _
                           "FROM tblAccounts INNER JOIN tblAccountsDept ON tblAccounts.intGLNumber = tblAccountsDept.intGLNumber " & _
                           "WHERE (tblAccounts.intAccType >= 4) AND (tblAccounts.intGroupCode <= 2) ORDER BY tblAccountsDept.intDept"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                'Previous Year
                sSQLDept = "SELECT DISTINCT tblAccountsDeptLY.intDept " & _
                           "FROM tblAccountsLY INNER JOIN tblAccountsDeptLY ON tblAccountsLY.intGLNumber = tblAccountsDeptLY.intGLNumber " & _
                           "WHERE (tblAccountsLY.intAccType >= 4) AND (tblAccountsLY.intGroupCode <= 2) ORDER BY tblAccountsDeptLY.intDept"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                'Historical Year
                sSQLDept = "SELECT DISTINCT tblAccountsDeptHist.intDept FROM tblAccountsHist INNER JOIN tblAccountsDeptHist ON tblAccountsHist.intGLNumber = tblAccountsDeptHist.intGLNumber " & _
                           "AND tblAccountsHist.uidYearID = tblAccountsDeptHist.uidYearID " & _
                           "WHERE (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.intGroupCode <= 2) AND (tblAccountsHist.uidYearID = @SQuidYearID) ORDER BY tblAccountsDeptHist.intDept"
            End If

            CURDeptCommand.CommandText = sSQLDept

            If OptionsForm.optHistoryYear.Checked Then
                CURDeptCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            ' For each department, six zero-valued rows are added, one per category code 0 to 5,
            ' carrying the captions found above. They are added after the zero sweep, so they stay
            ' in the table and every department gets a row in each category even where it has no
            ' balance.
            Using aDataReader As SqlDataReader = CURDeptCommand.ExecuteReader
                Do While aDataReader.Read
                    'Write the data to the dataset...
                    Dim NewRow As DataRow
                    'COS
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 4
                    NewRow.Item(1) = strCOSCaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    ' GL number 0 and a 0 balance mark these as placeholder rows; no journal pass
                    ' runs after this point, so their balance stays 0.
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 0

                    'GP
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 5
                    NewRow.Item(1) = strGroupCaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 3

                    'OI
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 5
                    NewRow.Item(1) = strOPCaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 1

                    'GA
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 4
                    NewRow.Item(1) = strGACaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 2

                    'AS
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 5
                    NewRow.Item(1) = strASCaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 4

                    'FC
                    NewRow = myDataSet.tblIncome.Rows.Add
                    NewRow.Item(0) = 5
                    NewRow.Item(1) = strFCCaption
                    NewRow.Item(2) = CInt(aDataReader.Item(0))
                    NewRow.Item(3) = 0D
                    NewRow.Item(4) = 0
                    NewRow.Item(5) = CInt(aDataReader.Item(0))
                    NewRow.Item(6) = 5
                Loop
                aDataReader.Close()
            End Using

            ' After the placeholders are added, this count is zero only when no non-zero account
            ' row survived and no department was found.
            If myDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Determine the file to open, open it and set up the dataset...
            Dim xFile As New System.IO.FileInfo(Application.StartupPath & "\arIncomeDeptC.rdlx")
            Dim srptFile As GrapeCity.ActiveReports.PageReport = New GrapeCity.ActiveReports.PageReport(xFile)
            ' Assigning the WithEvents field here hooks the LocateDataSource handler below, which
            ' supplies tblIncome when the viewer renders the document.
            aReport = New GrapeCity.ActiveReports.Document.PageDocument(srptFile)

            'Add the parameters to the report
            Dim pv_CoName As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' Each value is added under a parameter name that must exist in the report definition:
            ' company name, start and finish dates, decimal places, footer and the gross-profit
            ' option.
            pv_CoName.Value = PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(pv_CoName)

            Dim pv_StartDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pv_StartDate.Value = OptionsForm.dtpStart.Value
            aReport.Parameters("StartDate").Values.Add(pv_StartDate)
            Dim pv_FinishDate As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pv_FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.Parameters("FinishDate").Values.Add(pv_FinishDate)

            Dim pv_DecimalPlaces As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pv_DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(pv_DecimalPlaces)
            Dim pv_Footer As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            pv_Footer.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(pv_Footer)

            Dim pv_ShowOIAsGP As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' The checkbox state is passed to the report as well as being used above to choose
            ' between categories 0 and 2.
            pv_ShowOIAsGP.Value = OptionsForm.chkShowOIAsGP.Checked
            aReport.Parameters("ShowOIAsGP").Values.Add(pv_ShowOIAsGP)


            ' The Currency parameter is filled only when the chosen currency code differs from the
            ' home code. Its text shows the selected currency and rate; for example, a rate of 1.5
            ' gives "[<currency> (ROE: 1.5)]".
            If OptionsForm.cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                Dim pv_Currency2 As New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
                pv_Currency2.Value = String.Format("[{0} (ROE: {1})]", OptionsForm.cboCurrency.SelectedItem, OptionsForm.nudExchange.Value)
                aReport.Parameters("Currency").Values.Add(pv_Currency2)
            End If

            'Display the report...
            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' The error is shown, then the options dialog reopens so the user can change settings,
            ' or cancel to close the viewer when no pages are loaded.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            ' Closing mSystemVariables.cn is attempted whatever happened above, and any error from
            ' closing is ignored so it cannot replace the outcome already reached.
            Try
                'Tidy Up and Close Database...
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The report asks for its data here and receives the tblIncome table of the dataset built by
    ''' the latest refresh.
    ''' </summary>
    Private Sub aReport_LocateDataSource(ByVal sender As Object, ByVal args As LocateDataSourceEventArgs) Handles aReport.LocateDataSource
        args.Data = myDataSet.Tables("tblIncome")
    End Sub
#End Region

#Region "Email"
    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False;
    ''' otherwise the calls match, titled with the company name and the window caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' The Excel helper takes one more Boolean and one more string than the PDF and Word helpers;
    ''' they are passed here as False and empty.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "Export"
    ''' <summary>
    ''' Same calls as the email menu, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

    ''' <summary>
    ''' The form is centred once its controls exist, before Load starts the first refresh.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        CenterToScreen()
    End Sub

End Class
End Namespace
