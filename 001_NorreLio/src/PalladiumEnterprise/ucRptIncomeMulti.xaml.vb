' Collects the options for a multi-period income statement (period, date range, currency and rate,
' and whether other income counts as revenue), loads per-account monthly amounts through the DAL
' into a typed dataset, and renders them with an ActiveReports page report. Loaded sets the date
' defaults and fills the history-year and currency combo boxes. The period handlers then bound the
' date pickers. OK runs LoadQuery, then LoadQuerySegmentsData, then the segment filter control,
' and builds a screen document and an export document that both draw tblIncome through
' LocateDataSource. The methods share myDataSet, which LoadQuery replaces on each run, and a
' lazily created objDal, and each Finally closes the shared cn connection.
Imports System.IO
Imports System.Windows
Imports DevExpress.Xpf
Imports mdlGeneral
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Viewer.Win
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Result is set True only after OK has built the report and hidden the window, and False on cancel
''' or when the viewer closes.
''' </summary>
Public Class ucRptIncomeMulti : Inherits System.Windows.Window

    ''' <summary>
    ''' Latest journal date for the current year, read in Loaded and clamped to no earlier than
    ''' dteCurrentYearBegan; it is the default end date when the current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the previous year's end date, may be replaced by the date query in Loaded, and is
    ''' the default end date for the previous-year option.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
    ''' <summary>
    ''' One year before the previous year's start; Loaded's Catch reassigns it to this same value.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before the previous year started; Loaded replaces it from the date query and clamps
    ''' it back here if it falls too early.
    ''' </summary>
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Passed to both income queries; within this class only the history-year lookup assigns it, so
    ''' current and previous year runs send whatever ID was last set.
    ''' </summary>
    Friend uidYearID As Guid
    ''' <summary>
    ''' Last rate fetched for the chosen currency; btnExchange puts it back into nudExchange after a
    ''' manual edit.
    ''' </summary>
    Private decRate As Decimal = 1
    ''' <summary>
    ''' Backs cboCurrency; its index order matches the codes in cboCurrencyCodes, so the two combos
    ''' can be kept in step by index.
    ''' </summary>
    Dim lstComboboxCurrencyIncomeMulti As New List(Of clsComboboxCurrencyIncomeMulti)
    Dim lstComboboxHistoryIncomeMulti As New List(Of clsComboboxHistoryIncomeMulti)
    ''' <summary>
    ''' Declared WithEvents so aReport_LocateDataSource can supply tblIncome when the screen
    ''' document renders.
    ''' </summary>
    Public WithEvents aReport As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' LoadQuery replaces this object, so the segment filter control is given its own filtered
    ''' copies rather than this live instance.
    ''' </summary>
    Dim myDataSet As New dsIncomeMulti
    ''' <summary>
    ''' When set, Loaded only passes the flag to the segment filter control and returns, and OK
    ''' rebuilds the documents without opening a new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim objDal As Global.Palladium.DAL.DAL
    Public IsIncomeMulti As Boolean = True
    ''' <summary>
    ''' Filled by FetchAccountClassDB with one custom label per row.
    ''' </summary>
    Private lstAccountClass As List(Of String)
    ''' <summary>
    ''' Call counter for RemovePageHeader; LoadReportToExport resets it to zero for each new export
    ''' document.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Export copy of the report, built with the same parameters as aReport but a different layout.
    ''' </summary>
    Public WithEvents aReportExport As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' Guards OK against a second click while a report is being built; the Finally in OK clears it.
    ''' </summary>
    Public IsLoading As Boolean = False
    Public Result As Boolean = False
    ''' <summary>
    ''' Set by LoadQuery's Catch so OK can stop before building a report from partial data.
    ''' </summary>
    Private blnQueryFailed As Boolean = False

    ''' <summary>
    ''' Reads strCustomLabel from every row LoadListData returns into a new list; on error the list
    ''' keeps the labels added so far and the exception is shown in the error dialog.
    ''' </summary>
    Private Function FetchAccountClassDB()
        Try
            Dim dt As DataTable
            Dim dr As DataRow
            lstAccountClass = New List(Of String)

            ' objDal must already exist, because this method does not create it as the other
            ' loaders do.
            dt = objDal.LoadListData
            If dt.Rows.Count > 0 Then
                For Each dr In dt.Rows
                    lstAccountClass.Add(dr("strCustomLabel"))
                Next
            End If
        Catch ex As Exception
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                ' Closing inside its own Try keeps a failed close from replacing the error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Builds the sub-account criteria text, grouped by segment. For example, rows (A, 01, Sales),
    ''' (A, 02, Export) and (B, 10, North) give "A : 01 - Sales ,02 - Export ,B : 10 - North ". It
    ''' returns an empty string when tblSubAcctDetails has no rows.
    ''' </summary>
    Private Function LoadReportData() As String

        Dim dv = myDataSet.tblSubAcctDetails.DefaultView
        Dim strCriteria As String
        Dim dt As DataTable
        Dim dtr As DataRow
        Dim dtr2 As DataRow
        If myDataSet.tblSubAcctDetails.Rows.Count > 0 Then
            ' The distinct flag yields one row per SegmentID; each inner pass rescans every detail
            ' row, so the cost grows with segments times rows.
            dt = dv.ToTable(True, "SegmentID")
            For Each drv2 As DataRowView In dt.DefaultView
                dtr2 = drv2.Row
                ' strCriteria starts as Nothing, and in Visual Basic Nothing + a string yields
                ' that string, so the first segment header starts the text.
                strCriteria = strCriteria + (dtr2("SegmentID") & " : ")
                For Each drv As DataRowView In dv
                    dtr = drv.Row
                    If dtr2("SegmentID") = dtr("SegmentID") Then
                        strCriteria = strCriteria + String.Format("{0} - {1} ,", dtr("SubAcctNumber"), dtr("Description"))
                    End If
                Next
            Next
            ' TrimEnd strips only the final comma; the space written before it stays on the
            ' result.
            Return strCriteria.TrimEnd(",")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Appends the first three columns of each segment row, as strings, to tblSubAcctDetails. It
    ''' must run after LoadQuery, which replaces the dataset; a second call without LoadQuery would
    ''' add the same rows again. A DBNull value makes CStr throw, which stops the loop and shows the
    ''' dialog.
    ''' </summary>
    Private Sub LoadQuerySegmentsData()
        Try
            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim dt = objDal.ucRptLoadQuerySegmentData
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr = myDataSet.tblSubAcctDetails.Rows.Add()
                dr(0) = CStr(dt.Rows(i)(0))
                dr(1) = CStr(dt.Rows(i)(1))
                dr(2) = CStr(dt.Rows(i)(2))
            Next
        Catch ex As Exception
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub LoadQuery()
        ' Cleared on entry so a failure from an earlier run does not block this one.
        blnQueryFailed = False
        Try
            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new dataset drops every earlier row, including the sub-account details, so OK
            ' reloads the segments after this call.
            myDataSet = New dsIncomeMulti

            Dim dtGross As DataTable
            Dim dtGrossTotal As DataTable

            Dim dxr As DataRow
            Dim strGrossGLNumber As String = ""
            Dim strGrossDesc As String = ""
            Dim strOtherIncomeGLNumber As String = ""
            Dim strOtherIncomeDesc As String = ""
            Dim strExpensesGLNumber As String = ""
            Dim strExpensesDesc As String = ""
            Dim strCOSGLNumber As String = ""
            Dim strCOSDesc As String = ""
            Dim strInterestGLNumber As String = ""
            Dim strInterestDesc As String = ""
            Dim strTaxAdjustmentGLNumber As String = ""
            Dim strTaxAdjustmentDesc As String = ""

            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
            cmd.CommandTimeout = PL_ReportTimeout
            Dim cmd2 As SqlClient.SqlCommand = New SqlClient.SqlCommand()
            cmd2.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            cmd2.Connection = cn

            ' From the code, the columns of each row are: 0 GL number, 1 description, 2 account
            ' class, 3 year, 4 month, 5 amount, 6 a section code. Each option box's checked state
            ' is passed to the query together with the dates and uidYearID.
            dtGross = objDal.ucRptIncomeMultiLoadQuery_1_1(dtpStartAt.DateTime, dtpEndAt.DateTime, uidYearID, optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked)
            ' Only columns 2 (year) and 3 (month) of each row are read; each row produces one set
            ' of zero-amount section rows below.
            dtGrossTotal = objDal.ucRptIncomeMultiLoadQuery_1_2(dtpStartAt.DateTime, dtpEndAt.DateTime, uidYearID, optCurrentYear.IsChecked, optPreviousYear.IsChecked, optHistoryYear.IsChecked)

            For i As Integer = 0 To dtGross.Rows.Count - 1
                ' In tblIncome, column 0 holds the class, 1 "number description", 6 the number
                ' alone, 2 the first day of the month, 3 the converted amount, 4 the section order
                ' and 5 the section caption.
                dxr = myDataSet.tblIncome.Rows.Add()
                dxr(0) = CInt(dtGross.Rows(i)(2))
                dxr(1) = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                dxr(6) = CStr(dtGross.Rows(i)(0))
                dxr(2) = New DateTime(CInt(dtGross.Rows(i)(3)), CInt(dtGross.Rows(i)(4)), 1)
                ' Amounts are divided by the rate on screen, so 1500 at a rate of 1.5 becomes
                ' 1000. A rate of zero raises a Decimal divide-by-zero error, which the Catch
                ' turns into blnQueryFailed.
                dxr(3) = CDec(dtGross.Rows(i)(5)) / nudExchange.Value
                ' Section codes -1, 35, 42, 43 and -2 map to fixed sections 2, 1, 5, 6 and 7. Any
                ' other code is placed by account class in Case Else.
                Select Case CInt(dtGross.Rows(i)(6))

                    Case -1
                        dxr(4) = 2
                        dxr(5) = "GROSS PROFIT"

                    Case 35
                        ' Only the first account met in each section is kept; it later labels that
                        ' section's zero-amount rows.
                        If strCOSGLNumber = "" Then
                            strCOSGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                            strCOSDesc = CStr(dtGross.Rows(i)(0))
                        End If
                        dxr(4) = 1
                        dxr(5) = "COST OF SALES"

                    Case 42
                        If strInterestGLNumber = "" Then
                            strInterestGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                            strInterestDesc = CStr(dtGross.Rows(i)(0))
                        End If
                        dxr(4) = 5
                        dxr(5) = "INTEREST"

                    Case 43
                        If strTaxAdjustmentGLNumber = "" Then
                            strTaxAdjustmentGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                            strTaxAdjustmentDesc = CStr(dtGross.Rows(i)(0))
                        End If
                        dxr(4) = 6
                        dxr(5) = "TAX"

                    Case -2
                        dxr(4) = 7
                        dxr(5) = "PROFIT/LOSS AFTER INTEREST & TAX"

                    Case Else

                        ' Class 4 goes entirely to REVENUE when other income is shown as gross
                        ' profit. Otherwise only code 30 goes to REVENUE and the rest go to OTHER
                        ' INCOME, section 3.
                        If CInt(dtGross.Rows(i)(2)) = 4 Then
                            If chkShowOIAsGP.IsChecked Then
                                If strGrossGLNumber = "" Then
                                    strGrossGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                                    strGrossDesc = CStr(dtGross.Rows(i)(0))
                                End If
                                dxr(4) = 0
                                dxr(5) = "REVENUE"
                            Else
                                If CInt(dtGross.Rows(i)(6)) = 30 Then
                                    If strGrossGLNumber = "" Then
                                        strGrossGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                                        strGrossDesc = CStr(dtGross.Rows(i)(0))
                                    End If
                                    dxr(4) = 0
                                    dxr(5) = "REVENUE"
                                Else
                                    If strOtherIncomeGLNumber = "" Then
                                        strOtherIncomeGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                                        strOtherIncomeDesc = CStr(dtGross.Rows(i)(0))
                                    End If
                                    dxr(4) = 3
                                    dxr(5) = "OTHER INCOME"
                                End If
                            End If
                        ElseIf CInt(dtGross.Rows(i)(2)) = 5 Then
                            If strExpensesGLNumber = "" Then
                                strExpensesGLNumber = CStr(dtGross.Rows(i)(0)) + " " + CStr(dtGross.Rows(i)(1))
                                strExpensesDesc = CStr(dtGross.Rows(i)(0))
                            End If
                            dxr(4) = 4
                            dxr(5) = "EXPENSES"
                        End If

                End Select
            Next

            ' Adds a zero-amount row per section for each period so every month appears in each
            ' section even without postings. Three periods give 24 rows, or 21 when other income
            ' is shown as gross profit, because that section is skipped.
            For i As Integer = 0 To dtGrossTotal.Rows.Count - 1
                Dim dxr1 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr1(0) = 4
                ' Labels come from the first account found above; when a section had no accounts
                ' the label is an empty string.
                dxr1(1) = strGrossGLNumber
                dxr1(6) = strGrossDesc
                dxr1(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr1(3) = 0D
                dxr1(4) = 0
                dxr1(5) = "REVENUE"

                Dim dxr2 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr2(0) = 5
                dxr2(1) = strExpensesGLNumber
                dxr2(6) = strExpensesDesc
                dxr2(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr2(3) = 0D
                dxr2(4) = 4
                dxr2(5) = "EXPENSES"

                Dim dxr3 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr3(0) = 5
                dxr3(1) = strCOSGLNumber
                dxr3(6) = strCOSDesc
                dxr3(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr3(3) = 0D
                dxr3(4) = 1
                dxr3(5) = "COST OF SALES"

                ' OTHER INCOME placeholders are only needed when class 4 is split, which matches
                ' the Case Else branch above.
                If chkShowOIAsGP.IsChecked = False Then
                    Dim dxr4 As DataRow = myDataSet.tblIncome.Rows.Add()
                    dxr4(0) = 4
                    dxr4(1) = strOtherIncomeGLNumber
                    dxr4(6) = strOtherIncomeDesc
                    dxr4(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                    dxr4(3) = 0D
                    dxr4(4) = 3
                    dxr4(5) = "OTHER INCOME"
                End If

                Dim dxr6 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr6(0) = 5
                dxr6(1) = strInterestGLNumber
                dxr6(6) = strInterestDesc
                dxr6(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr6(3) = 0D
                dxr6(4) = 5
                dxr6(5) = "INTEREST"

                Dim dxr7 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr7(0) = 5
                dxr7(1) = strTaxAdjustmentGLNumber
                dxr7(6) = strTaxAdjustmentDesc
                dxr7(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr7(3) = 0D
                dxr7(4) = 6
                dxr7(5) = "TAX"

                Dim dxr8 As DataRow = myDataSet.tblIncome.Rows.Add()
                ' The gross profit and profit/loss rows take fixed labels, since no account
                ' supplies them.
                dxr8(0) = 6
                dxr8(1) = "Cost Of Sales"
                dxr8(6) = "Cost"
                dxr8(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr8(3) = 0D
                dxr8(4) = 2
                dxr8(5) = "GROSS PROFIT"

                Dim dxr9 As DataRow = myDataSet.tblIncome.Rows.Add()
                dxr9(0) = 7
                dxr9(1) = "Profit/Loss after Interest & Tax"
                dxr9(6) = "Profit/Loss"
                dxr9(2) = New DateTime(CInt(dtGrossTotal.Rows(i)(2)), CInt(dtGrossTotal.Rows(i)(3)), 1)
                dxr9(3) = 0D
                dxr9(4) = 7
                dxr9(5) = "PROFIT/LOSS AFTER INTEREST & TAX"
            Next

        Catch ex As Exception
            ' The dataset may be partly filled at this point; OK checks the flag and stops.
            blnQueryFailed = True
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' When IsRedo is set, all of the setup below is skipped, including the filter handler
    ''' registration. Otherwise the journal-date bounds, the history years and the currencies are
    ''' read, the dates are clamped, and the segment filter control is wired up.
    ''' </summary>
    Private Sub ucRptIncomeMulti_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            Dim dt As DataTable
            Dim dtHistoryYear As DataTable
            Dim dtCurrency As DataTable

            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            If IsRedo Then
                ucSegmentFilterCtrl.IsRedo = IsRedo
                Exit Sub
            End If

            ' Columns 0, 1 and 2 carry the latest journal dates for the current, previous and
            ' history years; each row overwrites the last, so the final row wins.
            dt = objDal.ucRptBusinessLogicOnLoaded_1

            For i As Integer = 0 To dt.Rows.Count - 1
                Try
                    ' IsNothing returns False for DBNull, so a null date reaches the assignment;
                    ' the conversion to Date then throws, and the Catch applies the same fallback.
                    If Not IsNothing(dt.Rows(i)(0)) Then
                        dteMaxJourDate = dt.Rows(i)(0)
                    Else
                        dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                Catch
                    dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    If Not IsNothing(dt.Rows(i)(1)) Then
                        dteMaxJourDateLY = dt.Rows(i)(1)
                    Else
                        ' With no previous-year date, that option stays unavailable.
                        optPreviousYear.IsEnabled = False
                    End If
                Catch
                    optPreviousYear.IsEnabled = False
                End Try

                Try
                    If Not IsNothing(dt.Rows(i)(2)) Then
                        dteMaxJourDateHist = dt.Rows(i)(2)
                    Else
                        optHistoryYear.IsEnabled = False
                    End If
                    ' The history combo is filled only while the history option is still enabled;
                    ' any failure here empties it and disables the option.
                    If Not optHistoryYear.IsEnabled Then
                    Else
                        'Populate and set ComboBoxEdit (for Historical Year)
                        cboHistoryYear.ItemsSource = Nothing
                        lstComboboxHistoryIncomeMulti = New List(Of clsComboboxHistoryIncomeMulti)

                        dtHistoryYear = objDal.ucRptBusinessLogicOnLoaded_2
                        For k As Integer = 0 To dtHistoryYear.Rows.Count - 1
                            Dim clsObject = New clsComboboxHistoryIncomeMulti
                            clsObject.intFiscalYr = CInt(dtHistoryYear.Rows(k)(0))
                            lstComboboxHistoryIncomeMulti.Add(clsObject)
                        Next
                        cboHistoryYear.ItemsSource = lstComboboxHistoryIncomeMulti
                    End If
                Catch
                    optHistoryYear.IsEnabled = False
                    cboHistoryYear.ItemsSource = Nothing
                    lstComboboxHistoryIncomeMulti = New List(Of clsComboboxHistoryIncomeMulti)
                End Try

            Next

            'Populate and set ComboBoxEdit (for Currency)
            cboCurrency.ItemsSource = Nothing
            ' Currency names go to cboCurrency and codes to cboCurrencyCodes in the same order, so
            ' one index selects both.
            lstComboboxCurrencyIncomeMulti = New List(Of clsComboboxCurrencyIncomeMulti)
            cboCurrencyCodes.Items.Clear()

            Dim intCurrencyIndex As Integer = 0

            dtCurrency = objDal.ucRptBusinessLogicOnLoaded_4
            For k As Integer = 0 To dtCurrency.Rows.Count - 1
                Dim clsObject = New clsComboboxCurrencyIncomeMulti
                clsObject.strCurrName = CStr(dtCurrency.Rows(k)(1))
                lstComboboxCurrencyIncomeMulti.Add(clsObject)
                Dim intIndex As Integer = lstComboboxCurrencyIncomeMulti.Count - 1
                cboCurrencyCodes.Items.Add(CStr(dtCurrency.Rows(k)(0)))
                ' Column 2 flags the default currency; the last flagged row wins, and index 0 is
                ' used when none is flagged.
                If CBool(dtCurrency.Rows(k)(2)) Then
                    intCurrencyIndex = intIndex
                End If
            Next
            cboCurrency.ItemsSource = lstComboboxCurrencyIncomeMulti

            cboCurrency.SelectedIndex = intCurrencyIndex
            cboCurrencyCodes.SelectedIndex = intCurrencyIndex

        Catch ex As Exception
            ' On any failure the four dates go back to their settings-based defaults; the combos
            ' keep whatever was filled before the error.
            dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' A query with no rows leaves Date's default value of year 1, which this clamps to the
        ' start of the current year.
        If dteMaxJourDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        ' A previous-year date before that year's start is replaced by the year's end date, not
        ' its start.
        If dteMaxJourDateLY < NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
        If dteMaxJourDateHist < DateAdd(DateInterval.Year, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted) Then dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted)

        ' At least one period option must be checked before the filter control is set up.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked And Not optHistoryYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If

        Dim dtData As DataTable
        Dim dsMainSegment As dsIncomeMulti
        dsMainSegment = New dsIncomeMulti
        ' Rows with an empty GLNumber are left out of the copy handed to the filter control.
        dtData = New DataView(myDataSet.Tables(0), "GLNumber <> ''", "", DataViewRowState.CurrentRows).ToTable
        dsMainSegment.Tables(0).Merge(dtData)

        ucSegmentFilterCtrl.myDataSet = dsMainSegment
        ucSegmentFilterCtrl.strGLNumber = "GLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent

    End Sub

    ''' <summary>
    ''' Serves both documents, so each render reads tblIncome from whatever dataset LoadQuery and
    ''' the filter control last left in myDataSet.
    ''' </summary>
    Private Sub aReport_LocateDataSource(sender As Object, args As GrapeCity.ActiveReports.LocateDataSourceEventArgs) Handles aReport.LocateDataSource, aReportExport.LocateDataSource
        args.Data = myDataSet.tblIncome
    End Sub

    ''' <summary>
    ''' Reruns LoadQuery with the current options whenever the segment filter control raises
    ''' ExecuteMethod, then gives the control a fresh filtered copy. If LoadQuery fails, the copy
    ''' holds whatever rows were loaded before the error.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(ByVal sender As Object, ByVal e As EventArgs)
        LoadQuery()
        Dim dtData As DataTable
        Dim dsMainSegment As dsIncomeMulti
        dsMainSegment = New dsIncomeMulti
        dtData = New DataView(myDataSet.Tables(0), "GLNumber <> ''", "", DataViewRowState.CurrentRows).ToTable
        dsMainSegment.Tables(0).Merge(dtData)

        ucSegmentFilterCtrl.myDataSet = dsMainSegment
    End Sub

    ''' <summary>
    ''' The order matters: the query replaces the dataset, the segment rows are then added to it,
    ''' the filter control acts on it, and only then is it checked for blank output and turned into
    ''' a report.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
        If IsLoading Then Return

        Try
            IsLoading = True
            LoadQuery()
            ' Returning inside the Try still runs the Finally, which clears IsLoading and closes
            ' the connection.
            If blnQueryFailed Then Return
            LoadQuerySegmentsData()

            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            ucSegmentFilterCtrl.DataSetReportFilterData(myDataSet)

            ' The check counts table 0 after both filter calls, so output that the filter leaves
            ' empty cancels the report.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' Err.Raise throws; the Catch shows this message in the error dialog and the
                ' window stays open.
                Err.Raise(vbObjectError, "", "The report requested was blank and therefore cancelled.")
            End If

            Dim strCriteria As String = LoadReportData()

            Dim reportDefinition = New FileInfo(System.Windows.Forms.Application.StartupPath & "\arIncomeMulti.rdlx")
            Dim pgReport = New PageReport(reportDefinition)
            aReport = New GrapeCity.ActiveReports.Document.PageDocument(pgReport)

            Dim parameter As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.Parameters("CoName").Values.Add(parameter)

            Dim parameter1 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            ' The report's AsAt value is the start date, not the end date.
            parameter1.Value = dtpStartAt.DateTime
            aReport.Parameters("AsAt").Values.Add(parameter1)

            Dim parameter22 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter22.Value = PL_CurrencyDecimal
            aReport.Parameters("DecimalPlaces").Values.Add(parameter22)

            Dim parameter23 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter23.Value = PL_ReportFooter
            aReport.Parameters("Footer").Values.Add(parameter23)

            Dim parameter25 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter25.Value = chkShowOIAsGP.IsChecked
            aReport.Parameters("ShowOIAsGP").Values.Add(parameter25)

            ' The currency caption is added only for a non-home currency, in the form "[name (ROE:
            ' rate)]" using the rate currently in nudExchange.
            If cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
                Dim parameter2 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
                parameter2.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
                aReport.Parameters("Currency").Values.Add(parameter2)
            End If

            Dim parameter4 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter4.Value = strCriteria
            aReport.Parameters("ShowSubAcctDetails").Values.Add(parameter4)

            Dim parameter21 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            ' The screen copy wraps text; the export copy sets this to False.
            parameter21.Value = True
            aReport.Parameters("IsTextWrap").Values.Add(parameter21)

            ' The export document is rebuilt on every run, so it always matches the options used
            ' for the screen document.
            LoadReportToExport()

            ' On a redo the documents are rebuilt and the window is hidden, but no new viewer is
            ' opened.
            If Not IsRedo Then
                Dim objRptReportViewer As New RptReportViewer(aReport, IsIncomeMulti)
                objRptReportViewer.objUserControl = Me
                objRptReportViewer.objParentForm = Me
                objRptReportViewer.wfhReportViewer.Visibility = Visibility.Collapsed
                objRptReportViewer.wfhGrapeCityReportViewer.Visibility = Visibility.Visible
                objRptReportViewer.strReportFilterName = strMultiPeriodIncomeStatement
                objRptReportViewer.btnRedo.Visibility = Visibility.Hidden
                objRptReportViewer.Title = "Multi-Period Income Statement"
                objRptReportViewer.vvGrapeCityReport.LoadDocument(aReport)
                SetWPFScreenOwnerAsWindowsForm(MainForm, objRptReportViewer)
                objRptReportViewer.Show()
                ' Closing the viewer closes this window through RptReportViewerClosed.
                AddHandler objRptReportViewer.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(Me) Then Exit Sub
            ' The Finally also clears IsLoading, so the next OK click works once the window is
            ' shown again.
            Result = True
            Me.Hide()
            IsLoading = False

        Catch ex As Exception
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Cancel, this closes the window for good, because the viewer that showed its report
    ''' has gone.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hiding keeps every option and the loaded data, so the same instance can be shown again.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(Me) Then Exit Sub
        Result = False
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clears the history year and limits both pickers to the current fiscal year, with the end
    ''' date defaulting to the latest journal date.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optCurrentYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            ' Widening to the general limits first means the new minimum is never set above a
            ' maximum left behind by another period choice.
            dtpStartAt.MinValue = PL_MinDate
            dtpStartAt.MaxValue = PL_MaxDate
            dtpStartAt.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStartAt.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpStartAt.EditValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan

            dtpEndAt.MinValue = PL_MinDate
            dtpEndAt.MaxValue = PL_MaxDate
            dtpEndAt.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpEndAt.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpEndAt.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using the previous year's bounds and its latest
    ''' journal date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optPreviousYear.IsChecked Then
            cboHistoryYear.SelectedIndex = -1
            cboHistoryYear.IsEnabled = False

            dtpStartAt.MinValue = PL_MinDate
            dtpStartAt.MaxValue = PL_MaxDate
            dtpStartAt.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpStartAt.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpStartAt.EditValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted

            dtpEndAt.MinValue = PL_MinDate
            dtpEndAt.MaxValue = PL_MaxDate
            dtpEndAt.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted
            dtpEndAt.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded
            dtpEndAt.EditValue = dteMaxJourDateLY
        End If
    End Sub


    ''' <summary>
    ''' Leaves both pickers at the general limits and selects the first history year, whose
    ''' selection handler sets the actual bounds and uidYearID.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optHistoryYear.IsChecked Then
            dtpStartAt.MinValue = PL_MinDate
            dtpStartAt.MaxValue = PL_MaxDate
            dtpEndAt.MinValue = PL_MinDate
            dtpEndAt.MaxValue = PL_MaxDate

            cboHistoryYear.SelectedIndex = 0
            cboHistoryYear.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' An index of -1 is set by the current and previous year handlers when they clear this combo,
    ''' so nothing is looked up then.
    ''' </summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            dtpStartAt.MinValue = PL_MinDate
            dtpStartAt.MaxValue = PL_MaxDate

            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            ' The year is looked up by the shown fiscal year text, and the last row returned sets
            ' uidYearID and the bounds. Errors are shown in a dialog, and leave both date pickers at
            ' the wide PL limits.
            Dim dt = objDal.ucRptBusinessLogicHistoryYear_4(cboHistoryYear.Text)
            For i As Integer = 0 To dt.Rows.Count - 1
                uidYearID = dt.Rows(i)(0)
                dtpStartAt.MinValue = CDate(dt.Rows(i)(1))
                dtpStartAt.MaxValue = CDate(dt.Rows(i)(2))
                dtpStartAt.EditValue = CDate(dt.Rows(i)(1))
                dtpEndAt.MinValue = CDate(dt.Rows(i)(1))
                dtpEndAt.MaxValue = CDate(dt.Rows(i)(2))
                dtpEndAt.EditValue = CDate(dt.Rows(i)(2))
            Next
        Catch ex As Exception
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the code combo on the same index as the name combo, fetches that code's rate (the last
    ''' row wins, 1 when none), and locks rate editing for the home currency. A rate of 1.25 turns
    ''' 1000 into 800 in LoadQuery.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)
        Try
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            decRate = 1
            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim dt As DataTable = objDal.ucRptBusinessLogicCurrency_5(cboCurrencyCodes.Text)
            For j As Integer = 0 To dt.Rows.Count - 1
                decRate = CDec(dt.Rows(j)(0))
            Next
            nudExchange.Value = decRate
            If PL_HomeCurrencyCode = cboCurrencyCodes.Text Then
                nudExchange.IsEnabled = False
                btnExchange.IsEnabled = False
            Else
                nudExchange.IsEnabled = True
                btnExchange.IsEnabled = True
            End If
        Catch ex As Exception
            Dim objChildErrorDialog = New DXChildErrorDialog
            objChildErrorDialog.Show(ex)
            objChildErrorDialog.ShowDialog()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Undoes a manual rate edit by restoring the rate last fetched for the chosen currency.
    ''' </summary>
    Private Sub btnExchange_Click(sender As Object, e As RoutedEventArgs)
        nudExchange.Value = decRate
    End Sub

    Private Sub dtpStartAt_EditValueChanged(sender As Object, e As Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpEndAt_EditValueChanged(sender As Object, e As Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub nudExchange_EditValueChanged(sender As Object, e As Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub cboCurrencyCodes_SelectedIndexChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    Private Sub chkShowOIAsGP_CheckedChanged(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Builds the export document with the same parameters as the screen copy, except that text
    ''' wrap is turned off. Page number, company name and footer items are hidden in the layout, and
    ''' top-level text boxes are allowed to grow. It resets the page counter used by
    ''' RemovePageHeader.
    ''' </summary>
    Public Sub LoadReportToExport()
        reportPageCount = 0

        Dim strCriteria As String = LoadReportData()
        Dim reportDefinition = New FileInfo(System.Windows.Forms.Application.StartupPath & "\arIncomeMulti.rdlx")
        Dim pgReport = New PageReport(reportDefinition)
        aReportExport = New GrapeCity.ActiveReports.Document.PageDocument(pgReport)

        Dim parameter As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.Parameters("CoName").Values.Add(parameter)

        Dim parameter1 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter1.Value = dtpStartAt.DateTime
        aReportExport.Parameters("AsAt").Values.Add(parameter1)

        Dim parameter22 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter22.Value = PL_CurrencyDecimal
        aReportExport.Parameters("DecimalPlaces").Values.Add(parameter22)

        Dim parameter23 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter23.Value = PL_ReportFooter
        aReportExport.Parameters("Footer").Values.Add(parameter23)

        Dim parameter25 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter25.Value = chkShowOIAsGP.IsChecked
        aReportExport.Parameters("ShowOIAsGP").Values.Add(parameter25)

        If cboCurrencyCodes.SelectedItem <> PL_HomeCurrencyCode Then
            Dim parameter2 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
            parameter2.Value = String.Format("[{0} (ROE: {1})]", cboCurrency.SelectedItem, nudExchange.Value)
            aReportExport.Parameters("Currency").Values.Add(parameter2)
        End If

        Dim parameter4 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter4.Value = strCriteria
        aReportExport.Parameters("ShowSubAcctDetails").Values.Add(parameter4)

        Dim parameter5 As GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue = New GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue()
        parameter5.Value = False
        aReportExport.Parameters("IsTextWrap").Values.Add(parameter5)

        ' Hiding these in the layout before rendering keeps them off every exported page.
        aReportExport.PageReport.Report.PageHeader.ReportItems("PageNofM1").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageHeader.ReportItems("CoName1").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageHeader.ReportItems("Text6").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text2").Visibility.Hidden = True
        aReportExport.PageReport.Report.PageFooter.ReportItems("Text14").Visibility.Hidden = True

        Dim objTextBox As New GrapeCity.ActiveReports.PageReportModel.TextBox
        For i As Integer = 0 To aReportExport.PageReport.Report.Components.Count - 1
            For j As Integer = 0 To aReportExport.PageReport.Report.Components(i).ReportItems.Count - 1
                ' Only items directly under each component are visited, matched by the type name
                ' "TextBox"; text boxes nested inside other items keep their settings.
                If aReportExport.PageReport.Report.Components(i).ReportItems(j).GetType.Name = "TextBox" Then
                    CType(aReportExport.PageReport.Report.Components(i).ReportItems(j), GrapeCity.ActiveReports.PageReportModel.TextBox).CanGrow = True
                End If
            Next
        Next
    End Sub

    ' Remove the page headers
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender must be a PageDocument, since TryCast gives Nothing otherwise. The first call
        ' hides only the page number and footer items, and later calls also hide the company name
        ' and Text6.
        reportPageCount += 1
        If reportPageCount > 1 Then
            ' These changes go into the shared layout, so they stay in effect for every page
            ' rendered after this call.
            TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader.ReportItems("CoName1").Visibility.Hidden = True
            TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader.ReportItems("Text6").Visibility.Hidden = True
        End If
        TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageHeader.ReportItems("PageNofM1").Visibility.Hidden = True
        TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageFooter.ReportItems("Text2").Visibility.Hidden = True
        TryCast(sender, GrapeCity.ActiveReports.Document.PageDocument).PageReport.Report.PageFooter.ReportItems("Text14").Visibility.Hidden = True
    End Sub

End Class
End Namespace
