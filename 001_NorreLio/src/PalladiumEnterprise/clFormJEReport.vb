' Builds a journal entry report for one document and either prints it or shows it in a modal
' viewer. One constructor reads a posted journal by number; the other builds rows from in-memory
' cJEEntry items and reads only account descriptions. Each constructor checks permission and
' period, then fills a dsJournalEnt table. It calls LoadReportToExport to build and run a separate
' word-wrapped report copy with RemovePageHeader attached, then fills the report it shows.
' LoadReportToExport resets reportPageCount and RemovePageHeader counts pages with it. The shared
' connection cn is opened as needed and closed in each constructor's Finally.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports.Viewer.Win
Imports GrapeCity.ActiveReports.Extensibility.Printing
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class clFormJEReport

    ''' <summary>
    ''' Pages started so far in the export run; reset to zero before each run so RemovePageHeader
    ''' can tell the first page from later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Report copy built and run by LoadReportToExport, separate from the report the constructors
    ''' show or print, and replaced on each call.
    ''' </summary>
    Public aReportExport As arJournalEnt
    ''' <summary>
    ''' Reports a posted journal by its number; TransactionDate only chooses between the current and
    ''' LY tables, or refuses the request when the date is too old.
    ''' </summary>
    Sub New(ByVal JournalEntry As Long, ByVal TransactionDate As Date, ByRef OwnerForm As Form, ByRef DocNumber As String,
            Optional ByVal LineCommentFlag As Boolean = False, Optional ByVal ForPrint As Boolean = False)
        Dim bolUseCY As Boolean = True

        ' The permission test uses And, so both flags are evaluated; the report is refused only
        ' when the user has neither the GLLRTranEntryType right nor admin status.
        Try
            'ensure the current user has the permission to generate the report
            'permission is 'GL Reporting'
            If PL_oCurrentUser.GLLRTranEntryType = False _
                And PL_oCurrentUser.IsAdmin = False Then _
                Throw New UserPrivilegeException("Journal Entry Report Requires GL Reporting Permission.")

            'Is JE in historical period
            If TransactionDate < mSysVariables.dteLYStarted Then _
                Throw New InvalidUserOperationException("Transaction took place in historical period, journal information is not available.")

            ' Three ranges: dates before dteLYStarted were rejected above, dates from dteLYStarted
            ' up to dteCurrentYearBegan read the LY tables, and dates on or after
            ' dteCurrentYearBegan read the current tables.
            If TransactionDate < mSysVariables.dteCurrentYearBegan Then
                bolUseCY = False
            Else
                bolUseCY = True
            End If

            ' Checked after the date tests, so a historical date reports that error before a zero
            ' journal number does.
            If JournalEntry = 0 Then _
                Throw New InvalidUserOperationException("No journal entries were generated from this transaction and therefore cannot be reported on.")

        Catch ex As Exception
            Throw ex
        End Try

        'Initialize Crystal Report
        Dim rptJournalEntry As New arJournalEnt
        ' Created only after validation passes, so the early throws need no cleanup; the Finally
        ' below disposes it on every later path.
        Dim frmReportViewer As New frmCrystalViewer

        frmReportViewer.Text = "Journal Entries for Document:  " & DocNumber
        Try
            'open db connection
            If cn.State <> ConnectionState.Open Then _
                cn.Open()

            Dim DS As New dsJournalEnt
            Dim SQReadData As String = ""

            ' Both queries return the same nine columns in the same order, so one reader mapping
            ' serves either. A 'Stock Count' source becomes 'SC/' plus the adjustment document id
            ' when tblInvAdjDoc has a row with the same journal number and date; otherwise it
            ' keeps its plain source.
            If bolUseCY = True Then
                SQReadData = "SELECT tblJournal.dteJournalDate, tblJournal.lngJourID, " &
                             "(CASE WHEN tblJournal.strSource = 'Stock Count' THEN" &
                             "( CASE WHEN(SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc INNER JOIN tblJournal ON " &
                             "tblInvAdjDoc.lngJourID = tblJournal.lngJourID AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate WHERE tblJournal.lngJourID = @SQJourNumber) = 0 THEN " &
                             "tblJournal.strSource ELSE(SELECT ISNULL(CONCAT ('SC/',strAdjDocID), tblJournal.strSource) FROM tblInvAdjDoc INNER JOIN tblJournal ON tblInvAdjDoc.lngJourID = tblJournal.lngJourID" &
                             " AND tblInvAdjDoc.dteJournalDate = tblJournal.dteJournalDate WHERE " &
                             "tblJournal.lngJourID = @SQJourNumber) END) ELSE strSource END) AS strSource, tblJournalEnt.strComment, tblJournalEnt.intGLNumber, " &
                             "tblAccounts.strDesc, tblJournalEnt.decDebits, tblJournalEnt.decCredits,tblJournalEnt.strFormula FROM tblAccounts INNER JOIN tblJournalEnt " &
                             "ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblJournal" &
                             " ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " &
                             "(tblJournal.lngJourID = @SQJourNumber) ORDER BY tblJournal.lngJourID, tblJournalEnt.intGLNumber"


            Else
                SQReadData = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.lngJourID, " &
                             "( CASE WHEN tblJournalLY.strSource = 'Stock Count' THEN( CASE WHEN " &
                             "( SELECT COUNT(strAdjDocID) FROM tblInvAdjDoc INNER JOIN tblJournalLY ON tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID" &
                             " AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate WHERE" &
                             " tblJournalLY.lngJourID = @SQJourNumber) = 0 THEN tblJournalLY.strSource " &
                             "ELSE ( SELECT ISNULL(CONCAT ( 'SC/' ,strAdjDocID ), tblJournalLY.strSource) FROM tblInvAdjDoc INNER JOIN tblJournalLY ON tblInvAdjDoc.lngJourID = tblJournalLY.lngJourID " &
                             "AND tblInvAdjDoc.dteJournalDate = tblJournalLY.dteJournalDate WHERE tblJournalLY.lngJourID = @SQJourNumber ) END ) ELSE strSource END ) AS strSource, tblJournalEntLY.strComment, " &
                             "tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits,tblJournalEntLY.strFormula FROM tblAccountsLY INNER JOIN tblJournalEntLY " &
                             "ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblJournalLY" &
                             " ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " &
                             "(tblJournalLY.lngJourID = @SQJourNumber) ORDER BY tblJournalLY.lngJourID, tblJournalEntLY.intGLNumber"
            End If

            'Build Data set
            Dim cmdReadData As New SqlCommand(SQReadData, cn)
            'Add Parameter
            cmdReadData.Parameters.AddWithValue("@SQJourNumber", JournalEntry)
            'execute Command
            Using rdrReadData As SqlDataReader = cmdReadData.ExecuteReader
                ' Reader columns 0 to 7 fill table columns 0 to 7, and strFormula (reader column
                ' 8) fills table column 10, leaving 8 and 9 unset; only strFormula is checked for
                ' DBNull and becomes an empty string.
                While rdrReadData.Read
                    'Create new datarow
                    Dim DR As DataRow = DS.tblJournalEnt.Rows.Add()
                    DR(0) = CDate(rdrReadData(0))
                    DR(1) = CLng(rdrReadData(1))
                    DR(2) = CStr(rdrReadData(2))
                    DR(3) = CStr(rdrReadData(3))
                    DR(4) = CStr(rdrReadData(4))
                    DR(5) = CStr(rdrReadData(5))
                    DR(6) = CDec(rdrReadData(6))
                    DR(7) = CDec(rdrReadData(7))
                    DR(10) = CStr(IIf(IsDBNull(rdrReadData(8)), "", rdrReadData(8)))
                End While
                'close reader
                rdrReadData.Close()
            End Using

            'check if the dataset is empty
            If DS.Tables(0).Rows.Count = 0 Then _
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Load data to Report ready to export
            LoadReportToExport(DS, DocNumber, LineCommentFlag)

            'add data to report
            rptJournalEntry.DsJournalEnt1.Merge(DS)
            ' The shown report gets the same data and values as the export copy; flags and numbers
            ' pass as strings, so True becomes "True" and 2 becomes "2".
            rptJournalEntry.CoName.Value = mSysVariables.PL_CurrentCompanyName

            Dim reportPeriod As String = "Journal Entries for Document:  " & DocNumber
            rptJournalEntry.Period.Value = reportPeriod
            rptJournalEntry.DisplayComment.Value = CStr(LineCommentFlag)
            rptJournalEntry.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            rptJournalEntry.Footer.Value = mSystemVariables.PL_ReportFooter
            'report ready, create viewer to show data
            frmReportViewer.strReportFilterName = Common.strJournalEntriesTransaction
            frmReportViewer.objUserControl = Me
            ' Printing renders the report with Run(False) and sends its document to the printer
            ' without the viewer; otherwise the viewer loads the report and blocks until the
            ' dialog closes.
            If ForPrint Then
                rptJournalEntry.Run(False)
                GrapeCity.ActiveReports.PrintExtension.Print(rptJournalEntry.Document, False, False, False)
            Else
                frmReportViewer.Viewer1.LoadDocument(rptJournalEntry)
                frmReportViewer.ShowDialog(OwnerForm)
            End If
        Catch ex As Exception
            Throw ex

        Finally
            ' Runs after ShowDialog has returned. cn is closed even if it was open on entry, and
            ' errors from closing are swallowed so any earlier exception is the one that surfaces.
            frmReportViewer.Dispose()
            Try
                If cn.State <> ConnectionState.Closed Then _
                    cn.Close()

            Catch

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Reports unposted entries: each cJEEntry supplies GL number, home amount, credit flag and
    ''' formula, and descriptions always come from tblAccounts with no LY split.
    ''' </summary>
    Sub New(ByVal JournalEntry As List(Of cJEEntry), ByVal TransactionDate As Date, ByRef OwnerForm As Form, ByRef DocNumber As String,
            Optional ByVal LineCommentFlag As Boolean = False, Optional ByVal ForPrint As Boolean = False, Optional ByVal comment As String = "")

        Try
            'ensure the current user has the permission to generate the report
            'permission is 'GL Reporting'
            If PL_oCurrentUser.GLLRTranEntryType = False _
                And PL_oCurrentUser.IsAdmin = False Then _
                Throw New UserPrivilegeException("Journal Entry Report Requires GL Reporting Permission.")

            'Is JE in historical period
            If TransactionDate < mSysVariables.dteLYStarted Then _
                Throw New InvalidUserOperationException("Transaction took place in historical period, journal information is not available.")

            If JournalEntry Is Nothing OrElse JournalEntry.Count <= 0 Then _
                Throw New InvalidUserOperationException("No journal entries were generated from this transaction and therefore cannot be reported on.")

        Catch ex As Exception
            Throw ex
        End Try

        'Initialize Crystal Report
        Dim rptJournalEntry As New arJournalEnt
        Dim frmReportViewer As New frmCrystalViewer

        frmReportViewer.Text = "Journal Entries for Document:  " & DocNumber
        Try
            'open db connection
            If cn.State <> ConnectionState.Open Then _
                cn.Open()

            Dim DS As New dsJournalEnt

            'Build Data set

            For Each entry In JournalEntry.OrderBy(Function(x) x.GLNumber)

                ' One query per entry, in GL number order; an entry whose GL number has no
                ' tblAccounts row adds nothing, so a list of only unknown accounts ends in the
                ' blank report error.
                Dim SQReadData = "Select tblAccounts.strDesc from tblAccounts Where intGLNumber=@GLNumber"

                Dim cmdReadData As New SqlCommand(SQReadData, cn)
                'Add Parameter
                cmdReadData.Parameters.AddWithValue("@GLNumber", entry.GLNumber)
                'execute Command
                Using rdrReadData As SqlDataReader = cmdReadData.ExecuteReader
                    While rdrReadData.Read
                        'Create new datarow
                        Dim DR As DataRow = DS.tblJournalEnt.Rows.Add()
                        ' Every row gets journal id 0, the document number in the source column
                        ' and the comment argument in the comment column.
                        DR(0) = CDate(TransactionDate)
                        DR(1) = 0
                        DR(2) = CStr(DocNumber)
                        DR(3) = CStr(comment)
                        DR(4) = CStr(entry.GLNumber)
                        DR(5) = CStr(rdrReadData("strDesc"))
                        ' AmountHome goes to exactly one side: 150 with AmountIsCredit True gives
                        ' debits 0 and credits 150, and with False gives debits 150 and credits 0.
                        If entry.AmountIsCredit Then
                            DR(6) = 0D
                            DR(7) = CDec(entry.AmountHome)
                        Else
                            DR(6) = CDec(entry.AmountHome)
                            DR(7) = 0D
                        End If

                        ' Null, empty or whitespace-only formulas are stored as an empty string.
                        DR(10) = CStr(IIf(String.IsNullOrWhiteSpace(entry.Formula), "", entry.Formula))
                    End While
                    'close reader
                    rdrReadData.Close()
                End Using
            Next

            'check if the dataset is empty
            If DS.Tables(0).Rows.Count = 0 Then _
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Load data to Report ready to export
            LoadReportToExport(DS, DocNumber, LineCommentFlag)

            'add data to report
            rptJournalEntry.DsJournalEnt1.Merge(DS)
            rptJournalEntry.CoName.Value = mSysVariables.PL_CurrentCompanyName

            Dim reportPeriod As String = "Journal Entries for Document:  " & DocNumber
            rptJournalEntry.Period.Value = reportPeriod
            rptJournalEntry.DisplayComment.Value = CStr(LineCommentFlag)
            rptJournalEntry.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
            rptJournalEntry.Footer.Value = mSystemVariables.PL_ReportFooter
            'report ready, create viewer to show data
            frmReportViewer.strReportFilterName = Common.strJournalEntriesTransaction
            frmReportViewer.objUserControl = Me
            If ForPrint Then
                rptJournalEntry.Run(False)
                GrapeCity.ActiveReports.PrintExtension.Print(rptJournalEntry.Document, False, False, False)
            Else
                frmReportViewer.Viewer1.LoadDocument(rptJournalEntry)
                frmReportViewer.ShowDialog(OwnerForm)
            End If
        Catch ex As Exception
            Throw ex

        Finally
            frmReportViewer.Dispose()
            Try
                If cn.State <> ConnectionState.Closed Then _
                    cn.Close()

            Catch

            End Try
        End Try


    End Sub
    ''' <summary>
    ''' Builds a fresh arJournalEnt from the data set, sets the same header values, and turns on
    ''' word wrap for controls whose type name is TextBox or Label. It then runs the report so
    ''' aReportExport holds a rendered document.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet, ByRef DocNumber As String,
            Optional ByVal LineCommentFlag As Boolean = False)

        reportPageCount = 0
        aReportExport = New arJournalEnt
        'add data to report
        aReportExport.DsJournalEnt1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName

        Dim reportPeriod As String = "Journal Entries for Document:  " & DocNumber
        aReportExport.Period.Value = reportPeriod
        aReportExport.DisplayComment.Value = CStr(LineCommentFlag)
        aReportExport.DecimalPlaces.Value = CStr(mSystemVariables.PL_CurrencyDecimal)
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        'set wrapping on every text box and label of the report
        For k As Integer = 0 To aReportExport.Sections.Count - 1
            For i As Integer = 0 To aReportExport.Sections(k).Controls.Count - 1
                If aReportExport.Sections(k).Controls(i).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(k).Controls(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = WrapMode.WordWrap
                End If
                If aReportExport.Sections(k).Controls(i).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(k).Controls(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = WrapMode.WordWrap
                End If
            Next
        Next
        ' Attached before Run so the handler sees every page; each call attaches it to the new
        ' instance only.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' On page 1 the counter becomes 1 and Section2 stays visible; from page 2 on it is hidden.
    ''' Section5 and ReportInfo1 are hidden on every page, and the sender must be an arJournalEnt
    ''' with those named sections.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arJournalEnt).Sections("Section2").Visible = False
        End If
        TryCast(sender, arJournalEnt).Sections("Section5").Visible = False
        TryCast(sender, arJournalEnt).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
