' Shows the general-ledger lines of one journal as a report and lets the user open the source
' document behind a line. A constructor stores the journal number, an optional date window, which
' table set to read (current, previous or history) and an exchange divisor. Load calls
' RefreshForm, which builds and runs one SQL query from that state, copies the rows into a typed
' dataset and feeds two report instances. One instance goes to the viewer and is used for display,
' PDF and Word output; the other is run with wrapping off and headers trimmed for Excel output. A
' hyperlink click in the viewer is parsed by Viewer1_HyperLink, which is guarded by a flag that a
' timer resets, and opens the matching entry form.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Data.OleDb
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mGeneral
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.CrystalReportEngine

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The fields below hold the filter state; a constructor sets them once, RefreshForm and
''' LoadReportToExport read them, and nothing in this class changes them afterwards.
''' </summary>
Public Class frmRptJournal


    Private _lngJourID As Integer = 0
    ''' <summary>
    ''' Start of the optional date window. A Date left at Nothing holds the type's default value,
    ''' and every test in this class compares against that default to mean that no date was given.
    ''' </summary>
    Private _dteJournalDate As Date = Nothing
    ''' <summary>
    ''' End of the date window. It is used only when the start is also set; an end with no start
    ''' adds no filter at all.
    ''' </summary>
    Private _dteJournalDate2 As Date = Nothing
    ''' <summary>
    ''' Selects the table set. Both the query and the period caption branch on the exact strings
    ''' "Current", "Previous" and "History".
    ''' </summary>
    Private _strYear As String = ""
    ''' <summary>
    ''' Year key for the "History" tables; only that branch binds it.
    ''' </summary>
    Private _guidYear As Guid = Nothing
    ''' <summary>
    ''' Divisor applied to every debit and credit amount that is read. The default of 1 leaves
    ''' amounts unchanged, and zero makes the division throw inside RefreshForm, where the error
    ''' dialog reports it.
    ''' </summary>
    Private _decExchange As Decimal = 1
    ''' <summary>
    ''' When True, the date window filters on dteSystemDate instead of dteJournalDate.
    ''' </summary>
    Private _blnEntryDate As Boolean = False

    ''' <summary>
    ''' Builds the form for the current-year or previous-year tables; _guidYear stays unset, so the
    ''' overload that takes guidYear is the one to use with "History". Dates are copied only when
    ''' they differ from the default; otherwise the fields keep that same default.
    ''' </summary>
    Public Sub New(ByVal JournalID As Integer, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1, Optional ByVal blnEntryDate As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Centres the form once the designer has created its controls.
        CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.
        _lngJourID = JournalID
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _blnEntryDate = blnEntryDate
    End Sub


    ''' <summary>
    ''' Same as the first constructor, but it also records the year key that the "History" query
    ''' uses to filter accounts and entries.
    ''' </summary>
    Public Sub New(ByVal JournalID As Integer, ByVal guidYear As Guid, Optional ByVal dteJournalDate As Date = Nothing, Optional ByVal dteJournalDate2 As Date = Nothing, Optional ByVal strYear As String = "Current", Optional ByVal decExchange As Decimal = 1, Optional ByVal blnEntryDate As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.
        _lngJourID = JournalID
        If dteJournalDate <> Nothing Then
            _dteJournalDate = dteJournalDate
        End If
        If dteJournalDate2 <> Nothing Then
            _dteJournalDate2 = dteJournalDate2
        End If
        _strYear = strYear
        _decExchange = decExchange
        _guidYear = guidYear
        _blnEntryDate = blnEntryDate
    End Sub

    ''' <summary>
    ''' Asks the runtime to finish pending finalizers and then to collect, so that report objects
    ''' released with the form can be reclaimed. Any exception here is swallowed, so it cannot stop
    ''' the form from closing.
    ''' </summary>
    Private Sub frmRptJournal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised and brings it in front; this form stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Runs the query and loads the report as soon as the form loads, so the constructor arguments
    ''' are the only inputs.
    ''' </summary>
    Private Sub frmRptJournal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Report shown in the viewer; each RefreshForm call replaces it.
    ''' </summary>
    Dim aReport As arJournalEnt

    ''' <summary>
    ''' Rebuilds both reports from the database. The query text and its parameters are assembled
    ''' from the fields, the rows are copied column by column into a dsJournalEnt, and an empty
    ''' result becomes a NoDataFoundException. Any exception, including that one, goes to the error
    ''' dialog and leaves the viewer without a new document; the Finally block closes the connection
    ''' whatever happens.
    ''' </summary>
    Public Sub RefreshForm()
        Try
            Dim ds As New dsJournalEnt
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmd As New SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            Dim strSQL As String = String.Empty

            ' Each of the three branches has the same shape and differs only in table names: the
            ' base query, then an optional date clause, then ORDER BY. If _strYear matches none of
            ' them, the command text stays empty, executing it throws, and the Catch reports the
            ' error.
            If _strYear = "Current" Then
                ' For a journal whose source is 'Stock Count', the CASE looks for an inventory
                ' adjustment row with the same journal number and journal date. If there is none,
                ' it keeps the source text; otherwise it returns 'SC/' followed by the adjustment
                ' document id, a prefix that the hyperlink handler recognises.
                strSQL = "SELECT tblJournal.dteJournalDate, tblJournal.lngJourID, ( CASE WHEN tblJournal.strSource = 'Stock Count' THEN( CASE WHEN (SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc INNER JOIN tblJournal ON tblInvAdjDoc.lngJourID = tblJournal.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate WHERE tblJournal.lngJourID = @SQlngJourID) = 0 THEN tblJournal.strSource ElSE (SELECT ISNULL(CONCAT ('SC/',strAdjDocID), tblJournal.strSource) FROM tblInvAdjDoc INNER JOIN tblJournal ON tblInvAdjDoc.lngJourID = tblJournal.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate WHERE tblJournal.lngJourID = @SQlngJourID) END) ELSE strSource END) AS strSource, tblJournalEnt.strComment, tblJournalEnt.intGLNumber, tblAccounts.strDesc, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournal.intModule, tblJournal.intEntryType, tblJournalEnt.strFormula FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE tblJournal.lngJourID = @SQlngJourID"

                ' Date window: with both dates, BETWEEN is inclusive at both ends; with only the
                ' start, rows on or before that date are kept; with only the end, or with neither,
                ' no date clause is added. SqlClient binds parameters by name, so adding @SQEnd
                ' before @SQStart does no harm.
                If _dteJournalDate2 <> Nothing And _dteJournalDate <> Nothing Then
                    ' The flag picks only which column is filtered; the parameters are the same
                    ' either way.
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournal.dteSystemDate BETWEEN @SQStart AND @SQEnd)"
                    Else
                        strSQL += " AND (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If
                    cmd.Parameters.AddWithValue("@SQEnd", _dteJournalDate2)
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                ElseIf _dteJournalDate2 = Nothing And _dteJournalDate <> Nothing Then
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournal.dteSystemDate <= @SQStart)"
                    Else
                        strSQL += " AND (tblJournal.dteJournalDate <= @SQStart)"
                    End If
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                End If
                ' Sorting by journal and then by GL number puts each journal's lines in account
                ' order.
                strSQL += " ORDER BY tblJournal.lngJourID, tblJournalEnt.intGLNumber"

            ElseIf _strYear = "Previous" Then
                ' Previous-year version: the same logic against the LY tables, while the
                ' adjustment lookup still reads tblInvAdjDoc.
                strSQL = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.lngJourID, ( CASE WHEN tblJournalLY.strSource = 'Stock Count' THEN( CASE WHEN ( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc INNER JOIN tblJournalLY ON tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate WHERE tblJournalLY.lngJourID = @SQlngJourID) = 0 THEN tblJournalLY.strSource ELSE ( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblJournalLY.strSource) FROM tblInvAdjDoc INNER JOIN tblJournalLY ON tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate WHERE tblJournalLY.lngJourID = @SQlngJourID ) END ) ELSE strSource END ) AS strSource, tblJournalEntLY.strComment, tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalLY.intModule, tblJournalLY.intEntryType, tblJournalEntLY.strFormula FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE tblJournalLY.lngJourID = @SQlngJourID"

                If _dteJournalDate2 <> Nothing And _dteJournalDate <> Nothing Then
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournalLY.dteSystemDate BETWEEN @SQStart AND @SQEnd)"
                    Else
                        strSQL += " AND (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If
                    cmd.Parameters.AddWithValue("@SQEnd", _dteJournalDate2)
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                ElseIf _dteJournalDate2 = Nothing And _dteJournalDate <> Nothing Then
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournalLY.dteSystemDate <= @SQStart)"
                    Else
                        strSQL += " AND (tblJournalLY.dteJournalDate <= @SQStart)"
                    End If
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                End If
                strSQL += " ORDER BY tblJournalLY.lngJourID, tblJournalEntLY.intGLNumber"
            ElseIf _strYear = "History" Then
                ' History version: entries, journals and accounts are also joined on uidYearID,
                ' and accounts are restricted to @SQuidYearID, so only lines of the chosen
                ' historical year can match.
                strSQL = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.lngJourID, ( CASE WHEN tblJournalHist.strSource = 'Stock Count' THEN( CASE WHEN ( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc INNER JOIN tblJournalHist ON tblInvAdjDoc.lngJourID = tblJournalHist.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalHist.dteJournalDate WHERE tblJournalHist.lngJourID = @SQlngJourID) = 0 THEN tblJournalHist.strSource ELSE ( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblJournalHist.strSource) FROM tblInvAdjDoc INNER JOIN tblJournalHist ON tblInvAdjDoc.lngJourID = tblJournalHist.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournalHist.dteJournalDate WHERE tblJournalHist.lngJourID = @SQlngJourID ) END ) ELSE strSource END ) AS strSource, tblJournalEntHist.strComment, tblJournalEntHist.intGLNumber, tblAccountsHist.strDesc, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalHist.intModule, tblJournalHist.intEntryType, tblJournalEntHist.strFormula FROM tblAccountsHist INNER JOIN tblJournalEntHist ON tblAccountsHist.intGLNumber = tblJournalEntHist.intGLNumber AND tblAccountsHist.uidYearID = tblJournalEntHist.uidYearID INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE tblJournalHist.lngJourID = @SQlngJourID AND tblAccountsHist.uidYearID = @SQuidYearID"

                If _dteJournalDate2 <> Nothing And _dteJournalDate <> Nothing Then
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournalHist.dteSystemDate BETWEEN @SQStart AND @SQEnd)"
                    Else
                        strSQL += " AND (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If
                    cmd.Parameters.AddWithValue("@SQEnd", _dteJournalDate2)
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                ElseIf _dteJournalDate2 = Nothing And _dteJournalDate <> Nothing Then
                    If _blnEntryDate = True Then
                        strSQL += " AND (tblJournalHist.dteSystemDate <= @SQStart)"
                    Else
                        strSQL += " AND (tblJournalHist.dteJournalDate <= @SQStart)"
                    End If
                    cmd.Parameters.AddWithValue("@SQStart", _dteJournalDate)
                End If
                strSQL += " ORDER BY tblJournalHist.lngJourID, tblJournalEntHist.intGLNumber"

                ' Only the History query refers to @SQuidYearID, so it is bound here and not for
                ' the other two branches.
                cmd.Parameters.AddWithValue("@SQuidYearID", _guidYear)
            End If
            ' Bound for every branch, because each query filters on @SQlngJourID, including inside
            ' the Stock Count subqueries.
            cmd.Parameters.AddWithValue("@SQlngJourID", _lngJourID)
            cmd.CommandText = strSQL
            ' Each row is copied by position, so the select list order must match columns 0 to 10
            ' of tblJournalEnt in dsJournalEnt. Only the formula column is guarded against NULL
            ' and becomes an empty string; a NULL in any other column fails its cast, and the
            ' Catch reports it.
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With ds.tblJournalEnt.Rows.Add()
                        .Item(0) = CType(dr.Item(0), Date)
                        .Item(1) = CType(dr.Item(1), Long)
                        .Item(2) = CType(dr.Item(2), String)
                        .Item(3) = CType(dr.Item(3), String)
                        .Item(4) = CType(dr.Item(4), String)
                        .Item(5) = CType(dr.Item(5), String)
                        ' Amounts are divided by the exchange divisor. For example, a debit of
                        ' 1500 with _decExchange 15 is stored as 100, and with the default of 1 it
                        ' stays 1500.
                        .Item(6) = CType(dr.Item(6), Decimal) / _decExchange
                        .Item(7) = CType(dr.Item(7), Decimal) / _decExchange
                        .Item(8) = CType(dr.Item(8), Integer)
                        .Item(9) = CType(dr.Item(9), Integer)
                        .Item(10) = CType(IIf(IsDBNull(dr.Item(10)) = True, "", dr.Item(10)), String)
                    End With
                Loop
                dr.Close()
            End Using

            ' An empty result stops here, before either report is built. aReportExport therefore
            ' keeps its earlier value, or Nothing on the first load, and the Excel handlers check
            ' for that.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


            'Use ActiveReports for exporting
            LoadReportToExport(ds)

            ' Builds the on-screen report from the same dataset; Merge copies the rows into the
            ' report's own dataset instance.
            aReport = New arJournalEnt
            aReport.DsJournalEnt1.Merge(ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' Caption: a label chosen by _strYear, followed by the date window in short date
            ' format. A full window reads start " to " end, a start alone shows that one date, and
            ' an end alone adds no date, which matches the query having no date filter in that
            ' case.
            Dim strPeriod As String = ""
            If _strYear = "Current" Then
                strPeriod = "Current Year Journal Entries "
            ElseIf _strYear = "Previous" Then
                strPeriod = "Previous Year Journal Entries "
            ElseIf _strYear = "History" Then
                strPeriod = "Historical Journal Entries "
            End If
            If _dteJournalDate2 <> Nothing And _dteJournalDate <> Nothing Then
                strPeriod += _dteJournalDate.ToShortDateString
                strPeriod += " to "
                strPeriod += _dteJournalDate2.ToShortDateString
            ElseIf _dteJournalDate2 = Nothing And _dteJournalDate <> Nothing Then
                strPeriod += _dteJournalDate.ToShortDateString
            End If
            aReport.Period.Value = strPeriod
            aReport.DisplayComment.Value = True
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.Footer.Value = PL_ReportFooter
            ' Only this instance reaches the viewer, and PDF and Word output read the viewer's
            ' document, so those outputs reflect this report.
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Errors, including the empty-result exception, are shown to the user and not
            ' rethrown, so the form stays open even when no report was loaded.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Closing has its own Try, so a failure here cannot replace the error already
            ' reported.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Set by the first hyperlink event and cleared by Timer1_Tick; while it is set, further
    ''' hyperlink events are ignored, so a quick repeat click does not open a second form.
    ''' </summary>
    Private blnDblClick As Boolean = False
    ''' <summary>
    ''' Drill-down from a report line. The hyperlink text is split on commas into a document number,
    ''' an entry type, a module and an id; it needs at least four parts, or the indexing throws
    ''' before any Try block. The entry type picks the branch, and within it the module number, or a
    ''' prefix found in the document number, picks which form opens.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        If blnDblClick = False Then
            Timer1.Start()
            blnDblClick = True
            Dim arrStr() As String = Split(e.HyperLink, ",")
            Dim strDoc As String = arrStr(0)
            Dim intType As String = arrStr(1)
            Dim strModule As String = arrStr(2)
            Dim strPayID As String = arrStr(3)
            ' The parts are strings while the Case values and module tests are numbers, so Visual
            ' Basic converts the strings for each comparison. A type outside 0 to 3 opens nothing.
            Select Case intType
                ' Type 0: module 0 opens the journal entry form, module 8 the cash book batch
                ' form, and any other module the deposit slip form, except a document named "Bank
                ' Transfer", which opens nothing.
                Case 0
                    Try
                        If strModule = 0 Then
                            Dim frm As New frmJournalEntry
                            frm.Show()
                            frm.LoadDocument(strDoc)
                        ElseIf strModule = 8 Then
                            Dim frm As New frmCashBookBatch
                            frm.Show()
                            frm.LoadDocument(strDoc)
                        Else
                            If strDoc = "Bank Transfer" Then
                                'do nothing here
                            Else
                                Dim frm As New frmDepositSlips
                                frm.Show()
                                frm.LoadDocument(strDoc)
                            End If

                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                ' Type 1: module 6 is a vendor payment found through tblVendPay by its source
                ' text. Other modules open a goods received document when the number contains
                ' "GR-", and a purchase invoice otherwise.
                Case 1
                    Try
                        If strModule = 6 Then
                            If cn.State <> ConnectionState.Open Then
                                cn.Open()
                            End If
                            ' The count shows whether any payment row still carries this source.
                            ' Zero shows the reversed-payment message instead of a form; when
                            ' several rows match, the form opens the first one the reader returns.
                            Dim cmd As New SqlCommand("SELECT Count(lngVendPayID) FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                            cmd.Parameters.AddWithValue("@SQstrSource", strDoc)
                            If CLng(cmd.ExecuteScalar) > 0 Then
                                Dim lngVendPayID As Long
                                Dim cmd2 As New SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                                cmd2.Parameters.AddWithValue("@SQstrSource", strDoc)
                                Using dr As SqlDataReader = cmd2.ExecuteReader
                                    dr.Read()
                                    lngVendPayID = dr.Item(0)
                                End Using

                                'LOAD UP VendorPayment DOC
                                Dim frm As New frmPayments
                                frm.Show()
                                frm.LoadPY(lngVendPayID, "")
                            Else
                                MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            If strDoc.Contains("GR-") Then
                                Dim frm As New frmWHReceiving
                                frm.Show()
                                frm.LoadGRV(strDoc)
                            Else

                                Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                                frm.Show()
                                frm.LoadPI(strDoc)
                            End If
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                ' Type 2: module 5 is a customer receipt, found through tblCustPay the same way as
                ' vendor payments. Otherwise a number containing "IJB-" opens the workshop
                ' quotation view in invoice mode, "DA-" opens a delivery advice, and anything else
                ' opens a sales invoice; "IJB-" is tested first.
                Case 2
                    Try
                        If strModule = 5 Then
                            Try
                                If cn.State <> ConnectionState.Open Then
                                    cn.Open()
                                End If
                                Dim cmd As New SqlCommand("SELECT Count(lngCustPayID) FROM tblCustPay WHERE strSource = @SQstrSource", cn)
                                cmd.Parameters.AddWithValue("@SQstrSource", strDoc)
                                If CLng(cmd.ExecuteScalar) > 0 Then
                                    Dim lngCustPayID As Long
                                    Dim cmd2 As New SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE strSource = @SQstrSource", cn)
                                    cmd2.Parameters.AddWithValue("@SQstrSource", strDoc)
                                    Using dr As SqlDataReader = cmd2.ExecuteReader
                                        dr.Read()
                                        lngCustPayID = dr.Item(0)
                                    End Using

                                    'LOAD UP Receipt DOC
                                    Dim frm As New frmReceipts
                                    frm.Show()
                                    frm.LoadRC(lngCustPayID, "", False)
                                Else
                                    MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            Catch ex As Exception
                                ErrorDialog.Show(ex, Me, False)
                            End Try
                        ElseIf strDoc.Contains("IJB-") Then
                            ' The view model receives the document number and the job-loading flag
                            ' before LoadInvoiceJob runs, and the view is then built around the
                            ' loaded model.
                            Dim vmcq As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.Invoice, False)
                            vmcq.DocNumberForNavigate = strDoc
                            vmcq.IsLoadingJob = True
                            vmcq.LoadInvoiceJob(True)
                            Dim vw As New Global.Palladium.Views.Workshop.CreateQuotation(vmcq)
                            vw.Show()
                        Else
                            If strDoc.Contains("DA-") Then
                                Dim frm As New frmSalesDeliveryAdvice
                                frm.Show()
                                frm.LoadDeliveryAdvice(strDoc)
                            Else
                                Dim frm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                                frm.Show()
                                frm.LoadInv(strDoc)
                            End If
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                ' Type 3: the prefix found in the document number picks an inventory or
                ' manufacturing form, tested in the order written, and a number that matches none
                ' opens nothing. Because Contains is used, the earlier test wins when a number
                ' holds more than one prefix.
                Case 3

                    Try
                        If strDoc.Contains("IAJ-") Then
                            ' A stock count number starts with "SC/". Substring from the first "I"
                            ' drops that prefix because none of S, C or / is an I, so "SC/IAJ-7"
                            ' becomes "IAJ-7".
                            If strDoc.StartsWith("SC/") Then
                                Dim frm As New frmInvCountNew
                                frm.Show()
                                frm.LoadDocument(strDoc.Substring(strDoc.IndexOf("I")))
                            Else
                                Dim frm As New frmInvAdjustments
                                frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.Adjustment)
                                frm.Show()
                                frm.LoadDocument(strDoc)
                            End If
                        ElseIf strDoc.Contains("IIR-") Then
                            Dim frm As New frmInvAdjustments
                            frm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.Issue)
                            frm.Show()
                            frm.LoadDocument(strDoc)
                        ElseIf strDoc.Contains("WP-") Then
                            Dim frm As New frmManufacturePostWIP
                            frm.Show()
                            frm.LoadWIP(strDoc)
                        ElseIf strDoc.Contains("JB-") Then
                            Dim frm As New frmManufactureJobClose
                            frm.Show()
                            frm.LoadClosedJob(CType(strPayID, Long))
                        ElseIf strDoc.Contains("IAS-") Then
                            Dim frm As New frmInvAssembly
                            frm.Show()
                            frm.LoadDocument(strDoc, False)
                        ElseIf strDoc.Contains("ITR-") Then
                            ' Warehouse and branch transfers share one form, and the string passed
                            ' to its constructor picks between them.
                            Dim frm As New frmInvTransfer("WarehouseTransfer")
                            frm.Show()
                            frm.LoadTransfer(strDoc)
                        ElseIf strDoc.Contains("IBT-") Then
                            Dim frm As New frmInvTransfer("BranchTransfer")
                            frm.Show()
                            frm.LoadTransfer(strDoc)
                        End If
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Each email handler differs from its export twin only in the third argument, True for email
    ''' and False for export. PDF and Word use the viewer's document, while Excel uses the
    ''' separately run export report.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' aReportExport stays Nothing until a refresh has found rows, so before then the click does
    ''' nothing.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        If aReportExport Is Nothing Then Exit Sub
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Same guard as the email Excel handler, for the same reason.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        If aReportExport Is Nothing Then Exit Sub
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Clears the hyperlink guard on the first tick and stops the timer, so the guard lasts for one
    ''' timer interval and the next hyperlink event is handled again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        blnDblClick = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Report used only for Excel output. It is built from the same rows as aReport, but with
    ''' wrapping turned off and page headers trimmed.
    ''' </summary>
    Public aReportExport As arJournalEnt
    ''' <summary>
    ''' Number of pages started in the current run of aReportExport; RemovePageHeader relies on it
    ''' being 0 when Run begins.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Builds and runs the Excel report. Its parameters mirror those of the on-screen report; then
    ''' every TextBox and Label in every section is set to NoWrap, and RemovePageHeader is attached
    ''' before Run so that it sees the first page. RefreshForm calls this only once the dataset is
    ''' known to have rows.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        reportPageCount = 0 'reset count (only 1 report header on 1st page)
        aReportExport = New arJournalEnt
        aReportExport.DsJournalEnt1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        Dim strPeriod As String = ""
        If _strYear = "Current" Then
            strPeriod = "Current Year Journal Entries "
        ElseIf _strYear = "Previous" Then
            strPeriod = "Previous Year Journal Entries "
        ElseIf _strYear = "History" Then
            strPeriod = "Historical Journal Entries "
        End If
        If _dteJournalDate2 <> Nothing And _dteJournalDate <> Nothing Then
            strPeriod += _dteJournalDate.ToShortDateString
            strPeriod += " to "
            strPeriod += _dteJournalDate2.ToShortDateString
        ElseIf _dteJournalDate2 = Nothing And _dteJournalDate <> Nothing Then
            strPeriod += _dteJournalDate.ToShortDateString
        End If
        aReportExport.Period.Value = strPeriod
        aReportExport.DisplayComment.Value = True
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.Footer.Value = PL_ReportFooter

        Dim tbx As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i As Integer = 0 To aReportExport.Sections.Count - 1
            For j As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1
                ' Controls are matched by the simple name of their runtime type, so only controls
                ' whose class is named exactly TextBox or Label are changed.
                If aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        'To remove page header on pages after first page. Place AddHandler just before aReport.Run executes
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Run renders every page now and raises PageStart for each one, so the document is already
        ' built when an Excel output is requested.
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' PageStart handler for aReportExport. The counter lets page 1 keep Section2 while later pages
    ''' hide it, and Section5 and the ReportInfo1 control inside Section2 are hidden on every page.
    ''' In a three-page run the counter goes 1, 2, 3, and Section2 is hidden from the second call
    ''' onward.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then 'FIRST PAGE ALWAYS DISPLAYED WITH HEADER (> 1 MEANS NOT FIRST PAGE)
            'Remove page header for 2nd page and onwards
            TryCast(sender, arJournalEnt).Sections("Section2").Visible = False
        End If
        TryCast(sender, arJournalEnt).Sections("Section5").Visible = False  'ALWAYS ON EVERY PAGE - WILL TURN OF THE REPORTINFO ON EVERY PAGE
        TryCast(sender, arJournalEnt).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
