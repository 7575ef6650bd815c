' Builds and shows a sales document report of each document's header and lines by revision, in one
' of two modes chosen by whether a parent form name was passed. Without one, an options dialog
' supplies a date range and module list, and RefreshForm queries by those. With one,
' RefreshFormNew queries a single document number and also copies lines that vanish between
' consecutive revisions. Both paths fill a dsOrigInv dataset and pass it to LoadReportToExport,
' which runs a second, no-wrap copy for Excel output, then load their own report into the viewer.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Document
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptOrigInv

    ''' <summary>
    ''' Last options dialog the user accepted. It stays Nothing until the first OK, and RefreshForm
    ''' treats Nothing as the signal to show the dialog instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptOrigInvSet
    Private aReport As arOrigInv
    ''' <summary>
    ''' Nothing selects the date-range options mode throughout the form; any value selects the
    ''' single-document mode.
    ''' </summary>
    Private parentFormName As String = Nothing
    Private docNumber As String
    Private docSubType As String
    ''' <summary>
    ''' Highest revision number found for the invoice currently being scanned in RefreshFormNew.
    ''' </summary>
    Private querymaxrevision As Integer
    Private dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Pages started so far while aReportExport runs; RemovePageHeader uses it to tell the first
    ''' page from the rest.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' Report run by LoadReportToExport with wrapping off and headers trimmed; the Excel handlers
    ''' export its document rather than the viewer's.
    ''' </summary>
    Public aReportExport As arOrigInv
    ''' <summary>
    ''' Drops the report reference and disposes the viewer before forcing a collection. Any error is
    ''' swallowed, so closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A non-Nothing parent name makes Load and the redo button go through RefreshFormNew for this
    ''' document number and subtype.
    ''' </summary>
    Public Sub New(ByVal parentform As String, documentNumber As String, SubType As String)
        parentFormName = parentform
        ' This call is required by the designer.
        InitializeComponent()
        docNumber = documentNumber
        docSubType = SubType
        ' Add any initialization after the InitializeComponent() call.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Me.CenterToScreen()
    End Sub
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' In options mode, a previously accepted dialog is reused so it reopens with the earlier
    ''' choices. In document mode there is nothing to choose, so the report is just rebuilt.
    ''' </summary>
    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click

        If parentFormName Is Nothing Then

            Dim dlgOptions As frmRptOrigInvSet
            If OptionsForm Is Nothing Then
                dlgOptions = New frmRptOrigInvSet()
            Else
                dlgOptions = OptionsForm
            End If
            If dlgOptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Try
                    If aReport IsNot Nothing Then
                        aReport = Nothing
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
                ' Stored only after OK, so cancelling the first dialog leaves OptionsForm Nothing.
                OptionsForm = dlgOptions
                RefreshForm()
            Else
                ' Cancelling closes the form when no options were ever accepted or nothing is
                ' displayed, so an empty viewer is not left open. Otherwise the current report
                ' stays.
                If OptionsForm Is Nothing Or viewer1.Document.Pages.Count = 0 Then
                    Me.Close()
                End If
            End If
        Else
            RefreshFormNew()
        End If


    End Sub

    Private Sub frmRptOrigInv_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The parameterless constructor does not create the data layer, so it is made here before
        ' the first query.
        If dal Is Nothing Then
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        End If
        If parentFormName Is Nothing Then
            RefreshForm()
        Else
            RefreshFormNew()
        End If



    End Sub

    ''' <summary>
    ''' Rebuilds the report for one document. Headers and lines come from two queries filtered by a
    ''' fixed transaction type list. Lines present in revision n but absent from n+1 of the same
    ''' invoice are then copied into n+1 with column 15 set True, and the rows are re-sorted. Any
    ''' failure shows the error dialog and closes the form.
    ''' </summary>
    Public Sub RefreshFormNew()
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Dim transactiontypeid As String = "1, 2, 3, 7, 8, 10, 12"

            Dim ds1 As New dsOrigInv

            Dim dtsummary As DataTable = New DataTable
            dtsummary = dal.ucRptOrigInvNew(transactiontypeid, mSystemVariables.MainForm.blnBPToolsMode, mSystemVariables.PL_oCurrentUser.UserName, docNumber)
            If dtsummary.Rows.Count > 0 Then
                For Each drw As DataRow In dtsummary.Rows
                    Dim dr As DataRow = ds1.tblInvDoc.Rows.Add()
                    dr(0) = CLng((drw("lngEntID")))
                    dr(1) = CStr((drw("strInvDocID")))
                    ' A missing journal id is stored as 0 rather than left null.
                    If Not IsDBNull(drw("lngJourID")) Then
                        dr(2) = CLng((drw("lngJourID")))
                    Else
                        dr(2) = 0
                    End If
                    dr(3) = CDate((drw("dteSystemDate")))
                    dr(4) = CDate((drw("dteJournalDate")))
                    dr(5) = CStr(drw("strUserName"))
                    ' The display name joins customer name and description with a space when a
                    ' description exists. Column 8 gets the description alone only in that case
                    ' and is otherwise left unset.
                    If Not IsDBNull(drw("strCustDesc")) Then
                        dr(6) = CStr(drw("strCustName")) & " " & CStr(drw("strCustDesc"))
                    Else
                        dr(6) = CStr(drw("strCustName"))
                    End If

                    dr(7) = CDec(drw("decTotal"))
                    If Not IsDBNull(drw("strCustDesc")) Then dr(8) = CStr(drw("strCustDesc"))
                    dr(9) = CInt(drw("intRevisionNumber"))
                    dr(10) = CInt(drw("intModule"))
                Next
            End If

            If ds1.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Collects each line's revision date in the order the query returns rows. The first
            ' and last entries become the report's start and finish dates, so that order decides
            ' the shown range. With no line rows the list stays empty, reading its first entry
            ' throws, and the Catch closes the form.
            Dim dd As System.Collections.Generic.List(Of DateTime) = New System.Collections.Generic.List(Of DateTime)
            Dim dtdt As DataTable = New DataTable
            dtdt = dal.ucRptOrigInvNewDT(transactiontypeid, docNumber, docSubType)
            If dtdt.Rows.Count > 0 Then
                For Each drw As DataRow In dtdt.Rows
                    Dim dr As DataRow = ds1.tblInvDocDT.Rows.Add()
                    dr(0) = CLng((drw("lngEntID")))
                    dr(1) = CInt((drw("intLineNo")))
                    dr(2) = CStr((drw("strPartNumber")))
                    dr(3) = CStr((drw("strLocation")))
                    dr(4) = CStr((drw("strPartDesc")))
                    dr(5) = CDec((drw("decQty")))
                    dr(6) = CStr(drw("Unit"))
                    dr(7) = Math.Round(CDec((drw("Price"))), 2)
                    dr(8) = Math.Round(CDec((drw("Discount"))), 2)
                    dr(10) = CStr((drw("TaxCode")))
                    dr(11) = Math.Round(CDec((drw("TaxAmount"))), 2)
                    dr(12) = Math.Round(CDec((drw("decLineTotInc"))), 2)
                    dr(13) = CInt((drw("intRevisionNumber")))
                    dd.Add(CDate(drw("dteRevisionDate")))
                    ' Column 14 holds the line's transaction field id, which the revision
                    ' comparison below matches on.
                    dr(14) = drw("uidTransactionID")
                    ' False marks a line read from the database; True is used for the lines copied
                    ' forward below.
                    dr(15) = False
                    dr(16) = CStr((drw("strInvDocID")))
                Next
            End If
            ' Each distinct invoice is scanned separately, because revision numbers are compared
            ' only within one invoice.
            Dim results As List(Of String) = (From s As dsOrigInv.tblInvDocDTRow In ds1.tblInvDocDT Select s.Invoice).Distinct.ToList
            Dim summaryline As New List(Of String)
            Dim intnumber As New List(Of Integer)
            Dim revnumber As Integer
            Dim i As Integer
            Dim intentid As Long
            ' i is never changed, so the loop condition reduces to "more than one revision and
            ' revnumber below the maximum". This steps revnumber from 1 to max minus 1.
            i = 1
            revnumber = 1
            For Each m In results
                revnumber = 1
                querymaxrevision = (From s As dsOrigInv.tblInvDocDTRow In ds1.tblInvDocDT
                                   Where s.Invoice = m).Max(Function(s) s.RevisionNumber)
                ' Example: an invoice has revisions 1 to 3. Revision 1 has lines A and B;
                ' revisions 2 and 3 have only A. At revnumber 1, B has no match in revision 2, so
                ' (B, 1) is recorded. At revnumber 2, A matches in revision 3 and nothing is
                ' recorded.
                Do While querymaxrevision > i And revnumber < querymaxrevision
                    Dim incomplatecaselist As List(Of dsOrigInv.tblInvDocDTRow) = (From s In ds1.tblInvDocDT
                                          Where s.RevisionNumber = revnumber And s.Invoice = m).ToList
                    Dim incompletecaseadd As List(Of dsOrigInv.tblInvDocDTRow) = (From s In ds1.tblInvDocDT
                                          Where s.RevisionNumber = revnumber + 1 And s.Invoice = m).ToList

                    For Each mp In incomplatecaselist
                        Dim resultadd = (From s In incompletecaseadd
                                     Where s.uidTransactionFieldID = mp.uidTransactionFieldID Select s).ToList
                        ' summaryline and intnumber are parallel lists: position k holds a missing
                        ' field id and the revision it was last seen in. An id already recorded,
                        ' from any invoice, is skipped, so each id is copied forward at most once.
                        If resultadd.Count = 0 Then
                            If summaryline.Count > 0 Then
                                If Not summaryline.Exists(Function(o) o = mp.uidTransactionFieldID) Then
                                    summaryline.Add(mp.uidTransactionFieldID)
                                    intnumber.Add(mp.RevisionNumber)
                                End If
                            Else
                                summaryline.Add(mp.uidTransactionFieldID)
                                intnumber.Add(mp.RevisionNumber)
                            End If


                        End If
                    Next
                    revnumber = revnumber + 1
                Loop
            Next



            ' Copies each recorded line into the revision right after the one it was last seen in;
            ' it is not carried into later revisions.
            For count = 0 To summaryline.Count - 1
                ' The row exists because the scan found it, so CopyToDataTable gets at least one
                ' row; only the first is used.
                Dim newline As System.Data.DataTable = (From s As dsOrigInv.tblInvDocDTRow In ds1.tblInvDocDT
                                      Where s.uidTransactionFieldID = summaryline(count) And s.RevisionNumber = intnumber(count) Select s).CopyToDataTable
                ' The new line number is one past the highest in the target revision, or 1 when
                ' that revision has no lines. Copies added earlier in this loop are already in the
                ' table. So two copies into a revision whose lines run 1 to 4 get 5 and then 6.
                Dim linemax As Integer = (From s As dsOrigInv.tblInvDocDTRow In ds1.tblInvDocDT
                                          Where s.Invoice = newline.Rows(0)("Invoice") And s.RevisionNumber = intnumber(count) + 1 Select s.LineNo).DefaultIfEmpty(0).Max()
                Dim newindex As Integer = CInt(linemax.ToString) + 1
                ' The copy takes the entry id of the target revision's header so it groups with that
                ' revision and not with its source, also when that revision has no lines.
                intentid = (From s As dsOrigInv.tblInvDocRow In ds1.tblInvDoc
                                          Where s("Invoice") = newline.Rows(0).Item("Invoice") And s("RevisionNumber") = intnumber(count) + 1 Select CLng(s("lngEntID"))).FirstOrDefault
                Dim ent As Integer = CInt(intentid.ToString)
                Dim dr As DataRow = ds1.tblInvDocDT.Rows.Add
                dr(0) = ent
                dr(1) = newindex
                dr(2) = CStr(newline.Rows(0)("Part"))
                dr(3) = CStr(newline.Rows(0)("Location"))
                dr(4) = CStr(newline.Rows(0)("Description"))
                dr(5) = CDec(newline.Rows(0)("Qty"))
                dr(6) = CStr(newline.Rows(0)("Unit"))
                dr(7) = Math.Round(CDec((newline.Rows(0)("Price"))), 2)
                dr(8) = Math.Round(CDec((newline.Rows(0)("DiscountAmount"))), 2)
                dr(10) = CStr((newline.Rows(0)("TaxCode")))
                dr(11) = Math.Round(CDec((newline.Rows(0)("TaxAmount"))), 2)
                dr(12) = Math.Round(CDec((newline.Rows(0)("LineTotal"))), 2)
                ' The target revision is one above the source row's revision.
                dr(13) = CInt((newline.Rows(0)("RevisionNumber"))) + 1
                dr(14) = newline.Rows(0)("uidTransactionFieldID")
                dr(15) = True
                dr(16) = (newline.Rows(0)("Invoice"))
            Next

            ' A DefaultView sort does not reorder the table's own rows. So the sorted view is
            ' copied out, the table is cleared and the rows are re-added. The reports then receive
            ' lines in invoice, revision, entry and line order, with copies after the real lines
            ' of their revision.
            ds1.Tables(1).DefaultView.Sort = "Invoice ASC, RevisionNumber ASC, lngEntID ASC, LineNo ASC"
            Dim df As DataTable = ds1.Tables(1).DefaultView.ToTable()
            ds1.Tables(1).Clear()
            For Each row As DataRow In df.Rows
                ds1.tblInvDocDT.Rows.Add(row.ItemArray)
            Next

            ' Runs before the viewer report is built, and in this mode needs dd to be non-empty.
            LoadReportToExport(ds1, dd)

            aReport = New arOrigInv("frmSalesDocumentReport", docSubType, "Sales")
            aReport.DsOrigInv1.Merge(ds1)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = dd(0).ToString("yyyy/MM/dd")
            aReport.FinishDate.Value = dd(dd.Count - 1).ToString("yyyy/MM/dd")
            aReport.DocumentType.Value = "Sales"
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                ' Closes the shared connection whenever its state is anything other than Closed,
                ' which is the only state that converts to False.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try


    End Sub
    ''' <summary>
    ''' Builds the report for a date range and module list taken from OptionsForm. Without accepted
    ''' options, it clicks the redo button, whose OK path calls back into this method, then returns.
    ''' Failures show the error dialog and reopen the options dialog through the same button.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If

            Dim strmodules As String = ""
            Dim i As Integer
            Dim ds1 As New dsOrigInv

            ' Joins the modules with ", " and no trailing separator. For example, modules 1, 3 and
            ' 7 give "1, 3, 7"; an empty list gives an empty string.
            For i = 0 To OptionsForm.lstModule.Count - 1
                If i = OptionsForm.lstModule.Count - 1 Then
                    strmodules += OptionsForm.lstModule.Item(i).ToString
                ElseIf i < OptionsForm.lstModule.Count - 1 Then
                    strmodules += OptionsForm.lstModule.Item(i).ToString & ", "
                End If
            Next


            Dim dt As DataTable = New DataTable
            dt = dal.ucRptOrigInv(OptionsForm.dtpStart.Value, OptionsForm.dtpFinish.Value, strmodules, OptionsForm.optDocDate.Checked, mSystemVariables.MainForm.blnBPToolsMode, mSystemVariables.PL_oCurrentUser.UserName)
            If dt.Rows.Count > 0 Then
                For Each drw As DataRow In dt.Rows
                    Dim dr As DataRow = ds1.tblInvDoc.Rows.Add()
                    dr(0) = CLng((drw("lngEntID")))
                    dr(1) = CStr((drw("strInvDocID")))
                    If Not IsDBNull(drw("lngJourID")) Then
                        dr(2) = CLng((drw("lngJourID")))
                    Else
                        dr(2) = 0
                    End If
                    dr(3) = CDate((drw("dteSystemDate")))
                    dr(4) = CDate((drw("dteJournalDate")))
                    dr(5) = CStr(drw("strUserName"))
                    If Not IsDBNull(drw("strCustDesc")) Then
                        dr(6) = CStr(drw("strCustName")) & " " & CStr(drw("strCustDesc"))
                    Else
                        dr(6) = CStr(drw("strCustName"))
                    End If

                    dr(7) = CDec(drw("decTotal"))
                    If Not IsDBNull(drw("strCustDesc")) Then dr(8) = CStr(drw("strCustDesc"))
                    dr(9) = CInt(drw("intRevisionNumber"))
                    dr(10) = CInt(drw("intModule"))
                Next
            End If

            ' No headers raises NoDataFoundException, which the Catch turns into the error dialog
            ' and a reopened options dialog.
            If ds1.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim dtdt As DataTable = New DataTable
            dtdt = dal.ucRptOrigInvDT(OptionsForm.dtpStart.Value, OptionsForm.dtpFinish.Value, strmodules, OptionsForm.optDocDate.Checked)
            If dtdt.Rows.Count > 0 Then
                For Each drw As DataRow In dtdt.Rows
                    Dim dr As DataRow = ds1.tblInvDocDT.Rows.Add()
                    dr(0) = CLng((drw("lngEntID")))
                    dr(1) = CInt((drw("intLineNo")))
                    dr(2) = CStr((drw("strPartNumber")))
                    dr(3) = CStr((drw("strLocation")))
                    dr(4) = CStr((drw("strPartDesc")))
                    dr(5) = CDec((drw("decQty")))
                    dr(6) = CStr(drw("Unit"))
                    dr(7) = Math.Round(CDec((drw("Price"))), 2)
                    dr(8) = Math.Round(CDec((drw("Discount"))), 2)
                    dr(10) = CStr((drw("TaxCode")))
                    dr(11) = Math.Round(CDec((drw("TaxAmount"))), 2)
                    dr(12) = Math.Round(CDec((drw("decLineTotInc"))), 2)
                    dr(13) = CInt((drw("intRevisionNumber")))
                    dr(14) = drw("uidTransactionID")
                    dr(15) = False
                    dr(16) = CStr((drw("strInvDocID")))
                Next
            End If

            ' Left empty because in options mode LoadReportToExport takes its dates from
            ' OptionsForm, not from this list.
            Dim dd As New List(Of DateTime)
            LoadReportToExport(ds1, dd)


            'the Reports

            aReport = New arOrigInv("", "", "Sales")
            aReport.DsOrigInv1.Merge(ds1)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The dates come straight from the pickers here, not from line revision dates.
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.DocumentType.Value = "Sales"
            aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        End Try


    End Sub
    ''' <summary>
    ''' The email handlers differ from the export handlers only in the third argument: True here,
    ''' False there. PDF and Word use the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel uses the no-wrap export report, not the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)


    End Sub
    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Options mode: parentFormName stays Nothing, and Load creates the data layer.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Builds and runs a second report over the same dataset for Excel output. Every text box and
    ''' label in every section is set not to wrap. In options mode OptionsForm must be set and the
    ''' date list is ignored. In document mode the list's first and last entries supply the dates.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet, datearray As List(Of DateTime))
        ' Reset before each run so the first page of this run counts as page 1.
        reportPageCount = 0
        aReportExport = New arOrigInv
        If parentFormName Is Nothing Then
            aReportExport = New arOrigInv("", "", "Sales")
            aReportExport.DsOrigInv1.Merge(dataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
            aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReportExport.DocumentType.Value = "Sales"
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Else
            aReportExport = New arOrigInv("frmSalesDocumentReport", docSubType, "Sales")
            aReportExport.DsOrigInv1.Merge(DataSet)
            aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReportExport.StartDate.Value = datearray(0).ToString("yyyy/MM/dd")
            aReportExport.FinishDate.Value = datearray(datearray.Count - 1).ToString("yyyy/MM/dd")
            aReportExport.DocumentType.Value = "Sales"
            aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
            aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        End If
        Dim tagvalue As TextBox = New TextBox
        Dim taglabel As Label = New Label
        For secnumber = 0 To aReportExport.Sections.Count - 1
            For contnum = 0 To aReportExport.Sections(secnumber).Controls.Count - 1
                ' Matches on the runtime type name, then casts to the section-model type to switch
                ' wrapping off.
                If aReportExport.Sections(secnumber).Controls.Item(contnum).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(secnumber).Controls.Item(contnum), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(secnumber).Controls.Item(contnum).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(secnumber).Controls.Item(contnum), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' Attached before Run, which generates the pages and raises PageStart for each one.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Handles the start of each export page. Section2 stays visible on page 1 and is hidden from
    ''' page 2 onward. Section5, and the ReportInfo1 control inside Section2, are hidden on every
    ''' page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arOrigInv).Sections("Section2").Visible = False
        End If
        TryCast(sender, arOrigInv).Sections("Section5").Visible = False
        TryCast(sender, arOrigInv).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
