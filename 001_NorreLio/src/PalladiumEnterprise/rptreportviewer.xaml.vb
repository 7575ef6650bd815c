' Shows a finished report in an ActiveReports viewer inside a WPF window, and lets the user email
' or export it as PDF, Excel or Word, run it again, and follow links in it to source documents and
' further reports. Before the menu, Redo or link handlers can act, the caller sets
' strReportFilterName and objUserControl. objParentForm is also needed for setups that live inside
' a parent dialog. Every handler starts from strReportFilterName. The export handlers pass a
' document to clExportReports, Redo shows the setup again and loads its new document into a
' viewer, and the link handler opens a new window for the clicked target. The Loaded handler
' configures both viewers and attaches one of them to its host, so nothing is seen until it has
' run. aReport2 and IsIncomeMulti2 come from one constructor and lstFilePaths from the other, and
' no code here changes them afterwards.
Imports System.Windows
Imports System.Windows.Input
Imports GrapeCity.ActiveReports.Viewer.Win
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' WPF window hosting ActiveReports WinForms viewers. It handles emailing, exporting, re-running
''' and link drill-down for the report shown. Most behaviour is keyed on strReportFilterName, with
''' objUserControl holding the setup object of the matching type.
''' </summary>
Public Class RptReportViewer

    ''' <summary>
    ''' Chooses the branch in the export, redo and link handlers, and the type objUserControl is
    ''' cast to. It must be set together with an objUserControl of the matching type, or CType
    ''' throws InvalidCastException. While it is Nothing, Excel email and export, Redo and link
    ''' clicks do nothing, but PDF and Word still work from the viewer document.
    ''' </summary>
    Public strReportFilterName As String

    ''' <summary>
    ''' Primary viewer. The PDF and Word handlers, and the Excel fallback, read its Document
    ''' whenever IsIncomeMulti2 is False. Most Redo branches reload into it, and it is the only
    ''' viewer whose links reach Viewer1_HyperLink. Its Document is read at click time, not cached.
    ''' What is sent is therefore whatever was last loaded, including a document loaded by Redo. A
    ''' document loaded into vvGrapeCityReport is never sent by these handlers.
    ''' </summary>
    Public vvReport As New Viewer()
    ''' <summary>
    ''' Second viewer. It is attached only when its host is visible at load, and it gets no
    ''' HyperLink handler.
    ''' </summary>
    Friend WithEvents vvGrapeCityReport As New Viewer()
    ''' <summary>
    ''' Holds the setup control or form that produced the report; each handler casts it to the type
    ''' for strReportFilterName. A Nothing value casts to Nothing, so the export and link branches
    ''' skip it. Redo dereferences it without a check, and the error ends in Redo's Catch.
    ''' </summary>
    Public objUserControl As Object
    ''' <summary>
    ''' Used late-bound: ShowDialog is called through Object and the result is compared with a
    ''' Windows Forms DialogResult. It must therefore be a form whose ShowDialog returns that type.
    ''' Redo uses it for the setups that live inside a parent dialog.
    ''' </summary>
    Public objParentForm As Object
    ''' <summary>
    ''' When True, email and export subjects use the company name followed by strDocNumber instead
    ''' of the company name and a dash.
    ''' </summary>
    Friend blnChangeSubjectDocNum As Boolean = False
    ''' <summary>
    ''' Used only inside the subject text, and only while blnChangeSubjectDocNum is True. With
    ''' company "ABC" and this field left at its empty default, the subject becomes "ABC " with a
    ''' trailing space, because the format string puts a space between the two placeholders. Nothing
    ''' else in the class reads this field. The link handler declares a local of the same name, and
    ''' that local does not touch this field.
    ''' </summary>
    Friend strDocNumber As String = ""
    ''' <summary>
    ''' Passed as the fifth argument of the PDF, Excel and Word email calls. Every export call
    ''' passes "" in that place instead. Setting this field therefore changes emails only, never
    ''' file exports. Its empty default is passed through as it is, and no handler here checks it or
    ''' replaces it.
    ''' </summary>
    Friend strSubject As String = ""
    ''' <summary>
    ''' Extra file paths attached to every email. The export handlers pass Nothing in its place.
    ''' </summary>
    Private lstFilePaths As New List(Of String)
    ''' <summary>
    ''' The document sent instead of the viewer's when IsIncomeMulti2 is True.
    ''' </summary>
    Public WithEvents aReport2 As GrapeCity.ActiveReports.Document.PageDocument
    ''' <summary>
    ''' Set only by the constructor that takes a document. The other constructor leaves it at its
    ''' default of False. aReport2 is therefore ignored unless the first constructor was called with
    ''' True. Once set, it is never changed by any handler here, so it applies to every email and
    ''' export for the lifetime of the window.
    ''' </summary>
    Public IsIncomeMulti2 As Boolean
    ''' <summary>
    ''' Used when the caller already holds the document. aReport2 is sent by Email and Export in
    ''' place of the viewer's document whenever IsIncomeMulti is True. The fields are set before
    ''' InitializeComponent; the Loaded handler runs later. lstFilePaths keeps its empty default
    ''' list, so emails carry no extra attachments.
    ''' </summary>
    Sub New(ByVal aReport As GrapeCity.ActiveReports.Document.PageDocument, ByVal IsIncomeMulti As Boolean)
        ' No check is made here. If aReport is Nothing and IsIncomeMulti is True, every handler
        ' that chooses aReport2 passes Nothing on to clExportReports. Redo never replaces
        ' aReport2, so this document stays the one that is sent even after a rerun has loaded
        ' something new into the viewer.
        aReport2 = aReport
        IsIncomeMulti2 = IsIncomeMulti
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Both viewers get identical settings, but only one is attached to a host below. With Dock set
    ''' to Fill, the host sizes the control, so Location and Size apply only until it is docked.
    ''' </summary>
    Private Sub RptReportViewer_OnLoaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
        ' The company name is copied into tbCompanyName once, when the window loads. The email and
        ' export handlers read PL_CurrentCompanyName again on every click. Their subjects
        ' therefore follow the current value even if the text box still shows the name from load
        ' time.
        tbCompanyName.Text = mSysVariables.PL_CurrentCompanyName
        vvReport.CurrentPage = 0
        vvReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvReport.GalleyMode = False
        vvReport.HyperlinkUnderline = False
        vvReport.Location = New System.Drawing.Point(3, 3)
        ' Both viewers are given the same name, "Viewer1", so code that looks a viewer up by its
        ' Name cannot tell them apart. Only one of them is attached to a host below, and that is
        ' the one the user sees.
        vvReport.Name = "Viewer1"
        vvReport.PreviewPages = 0
        ' Setting each sidebar panel's ContextMenu to Nothing removes its right-click menu.
        vvReport.Sidebar.ParametersPanel.ContextMenu = Nothing
        vvReport.Sidebar.ParametersPanel.Width = 180
        vvReport.Sidebar.SearchPanel.ContextMenu = Nothing
        vvReport.Sidebar.SearchPanel.Width = 180
        vvReport.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        vvReport.Sidebar.ThumbnailsPanel.Width = 180
        vvReport.Sidebar.TocPanel.ContextMenu = Nothing
        vvReport.Sidebar.TocPanel.Width = 180
        vvReport.Sidebar.Width = 180
        vvReport.Size = New System.Drawing.Size(1190, 483)
        vvReport.TabIndex = 0
        ' The HyperLink handler is added to vvReport only. Links clicked in vvGrapeCityReport
        ' never reach Viewer1_HyperLink.
        AddHandler vvReport.HyperLink, AddressOf Viewer1_HyperLink

        ' The settings here are the same values, in the same order, as the vvReport block above. A
        ' setting changed in one block needs the same change in the other for the two viewers to
        ' look and behave alike. The only difference between them is the HyperLink handler, which
        ' was added to vvReport alone.
        vvGrapeCityReport.CurrentPage = 0
        vvGrapeCityReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvGrapeCityReport.GalleyMode = False
        vvGrapeCityReport.HyperlinkUnderline = False
        vvGrapeCityReport.Location = New System.Drawing.Point(3, 3)
        vvGrapeCityReport.Name = "Viewer1"
        vvGrapeCityReport.PreviewPages = 0
        vvGrapeCityReport.Sidebar.ParametersPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.ParametersPanel.Width = 180
        vvGrapeCityReport.Sidebar.SearchPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.SearchPanel.Width = 180
        vvGrapeCityReport.Sidebar.ThumbnailsPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.ThumbnailsPanel.Width = 180
        vvGrapeCityReport.Sidebar.TocPanel.ContextMenu = Nothing
        vvGrapeCityReport.Sidebar.TocPanel.Width = 180
        vvGrapeCityReport.Sidebar.Width = 180
        vvGrapeCityReport.Size = New System.Drawing.Size(1190, 483)
        vvGrapeCityReport.TabIndex = 0

        ' Only the host that is visible when the window loads gets its viewer as a child. The
        ' markup leaves wfhReportViewer visible and wfhGrapeCityReportViewer collapsed, so
        ' vvGrapeCityReport appears only if those visibilities are switched before Loaded.
        ' Changing visibility after Loaded does not attach it.
        If wfhReportViewer.Visibility = Visibility.Visible Then
            ' wfhReportViewer is tested first. When both hosts are visible, only vvReport is
            ' attached. When neither is visible, no viewer is attached at all, yet the menu
            ' handlers still read vvReport.Document and Redo still loads into vvReport.
            wfhReportViewer.Child = vvReport
        ElseIf wfhGrapeCityReportViewer.Visibility = Visibility.Visible Then
            ' When this branch runs, vvReport has no host. The PDF, Word and fallback Excel
            ' handlers still read vvReport.Document rather than this viewer's document, so what is
            ' sent can differ from what is on screen.
            wfhGrapeCityReportViewer.Child = vvGrapeCityReport
        End If
    End Sub

    ''' <summary>
    ''' Emails the report as PDF. IsIncomeMulti2 sends aReport2 instead of what the viewer shows.
    ''' The email handlers differ from the export handlers only in passing True, lstFilePaths and
    ''' strSubject where the exports pass False, Nothing and "".
    ''' </summary>
    Private Sub MenuItemEmailPdf_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Every email and export handler builds the subject with these same six lines. The empty
        ' initial value never survives, because both branches of the If below assign it. A change
        ' to the subject format has to be made in all six handlers for them to stay consistent.
        Dim strEmailSubject As String = ""
        ' Example: with company name "ABC" and strDocNumber "IN-100", the subject is "ABC IN-100"
        ' when blnChangeSubjectDocNum is True and "ABC - " otherwise. The second placeholder is
        ' always the empty string, so the text ends in a dash and a space.
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If
        ' The flag alone decides the source. If aReport2 is Nothing while the flag is True, the
        ' viewer's document is not used in its place. The Nothing is passed on instead.
        If IsIncomeMulti2 Then
            ' Every export call in this class ends with "", False and
            ' clExportReports.EnumPasswordType.None. None of them passes any other password type
            ' or a non-empty value in that seventh position.
            clExportReports.arSectionExportToPDF(strEmailSubject, aReport2, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)
        Else
            ' After Redo runs the profit-center multi-period report, the new document is loaded
            ' into vvGrapeCityReport. This line still sends whatever vvReport holds, so the
            ' emailed PDF can be the older document. vvReport.Document is read at the moment of
            ' the click.
            clExportReports.arSectionExportToPDF(strEmailSubject, vvReport.Document, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub
    ''' <summary>
    ''' Excel output comes from the export documents held on objUserControl (aReportExport and
    ''' similar), not from vvReport.Document. Only the Case Else fallback uses the viewer or
    ''' aReport2.
    ''' </summary>
    Private Sub MenuItemEmailExcel_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' Same subject rule as the PDF email. With blnChangeSubjectDocNum False and company "ABC",
        ' strEmailSubject is "ABC - ". The Excel output below, though, comes from a different
        ' document than the PDF: the setup's export copy rather than the viewer.
        Dim strEmailSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If
        ' While strReportFilterName is Nothing this handler sends nothing, although the PDF and
        ' Word emails still work from the viewer document.
        If Not IsNothing(strReportFilterName) Then
            ' Cases are tested from the top, and the first constant equal to strReportFilterName
            ' wins. If two report-name constants ever share a value, only the earlier case runs. A
            ' name with no case of its own reaches Case Else at the bottom and is sent from the
            ' viewer or aReport2 rather than from objUserControl.
            Select Case strReportFilterName
                Case strGeneralLedgerTransaction
                    ' CType throws InvalidCastException when objUserControl is a different type,
                    ' and this handler has no Try, so the exception leaves the click handler. A
                    ' Nothing objUserControl casts to Nothing, and the check below skips the
                    ' export.
                    Dim ucRptGeneral As ucRptGeneral = CType(objUserControl, ucRptGeneral)
                    If Not IsNothing(ucRptGeneral) Then
                        ' The foreign-currency checkbox is read at click time and chooses
                        ' aReportFExport over aReportExport. Changing it after the report was run
                        ' changes which export is sent.
                        If ucRptGeneral.chkIncludeForeign.IsChecked = True Then
                            ' When the chosen export document is Nothing, the click sends nothing
                            ' and shows no message. The other document, aReportExport here, is not
                            ' tried in its place. The same silence applies to every Nothing check
                            ' on an export document in this handler.
                            If Not IsNothing(ucRptGeneral.aReportFExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGeneral.aReportFExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptGeneral.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGeneral.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strSalesTaxesTransaction
                    ' A tax setup of the wrong type throws InvalidCastException here, just as in
                    ' the general-ledger branch, with no Try to catch it. A Nothing objUserControl
                    ' casts to Nothing, and the inner Select is skipped.
                    Dim ucRptTaxes As ucRptTaxes = CType(objUserControl, ucRptTaxes)
                    If Not IsNothing(ucRptTaxes) Then
                        ' strReportName picks one of four tax export documents. An unknown name
                        ' only writes a console line; nothing is sent and no message is shown.
                        Select Case ucRptTaxes.strReportName
                            ' Each tax report name maps to its own export document: TaxDetail to
                            ' aReportDTExport, TaxDetailInv to aReportGExport, TaxSummary to
                            ' aReportExport and TaxSummaryCodes to aReportTCExport. Redo uses the
                            ' same four names to load aReportDT, aReportG, aReport and aReportTC
                            ' into the viewer.
                            Case "TaxDetail"
                                If Not IsNothing(ucRptTaxes.aReportDTExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportDTExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxDetailInv"
                                If Not IsNothing(ucRptTaxes.aReportGExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportGExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxSummary"
                                If Not IsNothing(ucRptTaxes.aReportExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxSummaryCodes"
                                If Not IsNothing(ucRptTaxes.aReportTCExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportTCExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case Else
                                Console.WriteLine("Invalid grade")
                        End Select
                    End If
                Case strIncomeStatement
                    ' Most branches from here on follow one pattern. They cast objUserControl to
                    ' the setup type for the report, skip everything if the result is Nothing,
                    ' skip again if aReportExport is Nothing, then send aReportExport.Document
                    ' with True as the sixth argument. A setup whose aReportExport is still
                    ' Nothing leaves the click silent, with no message.
                    Dim ucRptIncome As ucRptIncome = CType(objUserControl, ucRptIncome)
                    If Not IsNothing(ucRptIncome) Then
                        If Not IsNothing(ucRptIncome.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncome.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strBalanceSheet
                    Dim ucRptBalSheet As ucRptBalSheet = CType(objUserControl, ucRptBalSheet)
                    If Not IsNothing(ucRptBalSheet) Then
                        If Not IsNothing(ucRptBalSheet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBalSheet.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeBudgetBalanceSheet
                    Dim ucRptBudgetBalanceSheet As ucRptBudgetBalanceSheet = CType(objUserControl, ucRptBudgetBalanceSheet)
                    If Not IsNothing(ucRptBudgetBalanceSheet) Then
                        If Not IsNothing(ucRptBudgetBalanceSheet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetBalanceSheet.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeBalanceSheet
                    Dim ucRptBalSheetComp As ucRptBalSheetComp = CType(objUserControl, ucRptBalSheetComp)
                    If Not IsNothing(ucRptBalSheetComp) Then
                        If Not IsNothing(ucRptBalSheetComp.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBalSheetComp.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatementFinance
                    Dim ucRptIncomeCompSetup As ucRptIncomeCompSetup = CType(objUserControl, ucRptIncomeCompSetup)
                    If Not IsNothing(ucRptIncomeCompSetup) Then
                        If Not IsNothing(ucRptIncomeCompSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeCompSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strMultiPeriodIncomeStatement
                    Dim ucRptIncomeMulti As ucRptIncomeMulti = CType(objUserControl, ucRptIncomeMulti)
                    If Not IsNothing(ucRptIncomeMulti) Then
                        If Not IsNothing(ucRptIncomeMulti.aReportExport) Then
                            ' Unlike most branches, this passes aReportExport itself rather than
                            ' its Document, and False as the sixth argument. Throughout the Excel
                            ' handlers, every call that passes a .Document passes True there, and
                            ' every other call passes False. Keep that pairing when adding
                            ' reports.
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeMulti.aReportExport, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterIncomeMultiPeriod
                    ' The profit-center multi-period export is passed as an object with False as
                    ' the sixth argument, in the same way as the multi-period income statement
                    ' above, rather than through a Document property. The same form is kept in the
                    ' Excel export handler.
                    Dim ucRptCenterIncomeMultiSet As ucRptCenterIncomeMultiSet = CType(objUserControl, ucRptCenterIncomeMultiSet)
                    If Not IsNothing(ucRptCenterIncomeMultiSet) Then
                        If Not IsNothing(ucRptCenterIncomeMultiSet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeMultiSet.aReportExport, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strGrossProfitIncomeStatement
                    Dim ucRptIncomeGP As ucRptIncomeGP = CType(objUserControl, ucRptIncomeGP)
                    If Not IsNothing(ucRptIncomeGP) Then
                        If Not IsNothing(ucRptIncomeGP.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeGP.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strMiniIncomeStatement
                    Dim ucRptIncomeMini As ucRptIncomeMini = CType(objUserControl, ucRptIncomeMini)
                    If Not IsNothing(ucRptIncomeMini) Then
                        If Not IsNothing(ucRptIncomeMini.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeMini.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strTrialBalance
                    Dim ucRptTrialBal As ucRptTrialBal = CType(objUserControl, ucRptTrialBal)
                    If Not IsNothing(ucRptTrialBal) Then
                        If Not IsNothing(ucRptTrialBal.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTrialBal.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strPeriodicMovement
                    Dim ucRptTrialBalMovement As ucRptTrialBalMovement = CType(objUserControl, ucRptTrialBalMovement)
                    If Not IsNothing(ucRptTrialBalMovement) Then
                        If Not IsNothing(ucRptTrialBalMovement.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTrialBalMovement.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strJournalEntriesTransaction
                    Dim ucRptJournalEnt As ucRptJournalEnt = CType(objUserControl, ucRptJournalEnt)
                    If Not IsNothing(ucRptJournalEnt) Then
                        If Not IsNothing(ucRptJournalEnt.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptJournalEnt.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strCashBookTransaction
                    Dim ucRptCashBook As ucRptCashBook = CType(objUserControl, ucRptCashBook)
                    If Not IsNothing(ucRptCashBook) Then
                        If Not IsNothing(ucRptCashBook.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCashBook.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDocumentTransaction
                    Dim ucRptDocTrans As ucRptDocTrans = CType(objUserControl, ucRptDocTrans)
                    If Not IsNothing(ucRptDocTrans) Then
                        If Not IsNothing(ucRptDocTrans.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptDocTrans.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strBudgets
                    Dim ucRptBudgets As ucRptBudgets = CType(objUserControl, ucRptBudgets)
                    If Not IsNothing(ucRptBudgets) Then
                        If Not IsNothing(ucRptBudgets.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgets.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatement
                    Dim ucRptBudgetIncomeSetup As ucRptBudgetIncomeSetup = CType(objUserControl, ucRptBudgetIncomeSetup)
                    If Not IsNothing(ucRptBudgetIncomeSetup) Then
                        If Not IsNothing(ucRptBudgetIncomeSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetIncomeSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strFiscalComparativeIncomeStatement
                    Dim ucRptBudgetIncomeFSet As ucRptBudgetIncomeFSet = CType(objUserControl, ucRptBudgetIncomeFSet)
                    If Not IsNothing(ucRptBudgetIncomeFSet) Then
                        If Not IsNothing(ucRptBudgetIncomeFSet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetIncomeFSet.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalBalanceSheet
                    Dim ucRptListBalSheetDept As ucRptListBalSheetDept = CType(objUserControl, ucRptListBalSheetDept)
                    If Not IsNothing(ucRptListBalSheetDept) Then
                        If Not IsNothing(ucRptListBalSheetDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBalSheetDept.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalIncomeSheet
                    Dim ucRptListIncomeDept As ucRptListIncomeDept = CType(objUserControl, ucRptListIncomeDept)
                    If Not IsNothing(ucRptListIncomeDept) Then
                        If Not IsNothing(ucRptListIncomeDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListIncomeDept.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalIncomeComparative
                    Dim ucRptListIncomeDeptC As ucRptListIncomeDeptC = CType(objUserControl, ucRptListIncomeDeptC)
                    If Not IsNothing(ucRptListIncomeDeptC) Then
                        If Not IsNothing(ucRptListIncomeDeptC.aReportExport) Then
                            ' aReportExport is passed directly here, paired with False as in the
                            ' multi-period branches.
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListIncomeDeptC.aReportExport, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalTrialBalance
                    Dim ucRptListTrialBalDept As ucRptListTrialBalDept = CType(objUserControl, ucRptListTrialBalDept)
                    If Not IsNothing(ucRptListTrialBalDept) Then
                        If Not IsNothing(ucRptListTrialBalDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListTrialBalDept.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strGeneralLedgerByDepartment
                    Dim ucRptGLGeneralDpt As ucRptGLGeneralDpt = CType(objUserControl, ucRptGLGeneralDpt)
                    If Not IsNothing(ucRptGLGeneralDpt) Then
                        If Not IsNothing(ucRptGLGeneralDpt.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGLGeneralDpt.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalBudgets
                    Dim ucRptListBudgetsDept As ucRptListBudgetsDept = CType(objUserControl, ucRptListBudgetsDept)
                    If Not IsNothing(ucRptListBudgetsDept) Then
                        If Not IsNothing(ucRptListBudgetsDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBudgetsDept.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatementDepartment
                    Dim ucRptListBudgetIncomeDept As ucRptListBudgetIncomeDept = CType(objUserControl, ucRptListBudgetIncomeDept)
                    If Not IsNothing(ucRptListBudgetIncomeDept) Then
                        If Not IsNothing(ucRptListBudgetIncomeDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBudgetIncomeDept.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strActiveContract
                    ' The two contract reports are held as window types, but they are handled
                    ' exactly like the user-control setups: one cast, two Nothing checks, then
                    ' aReportExport.Document with True. Their Redo branches differ, because they
                    ' read blnOkPressed rather than Result.
                    Dim winRptGLActiveContract As winRptGLActiveContract = CType(objUserControl, winRptGLActiveContract)
                    If Not IsNothing(winRptGLActiveContract) Then
                        If Not IsNothing(winRptGLActiveContract.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptGLActiveContract.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strContractIncome
                    Dim winRptGLContractsIncomeSetup As winRptGLContractsIncomeSetup = CType(objUserControl, winRptGLContractsIncomeSetup)
                    If Not IsNothing(winRptGLContractsIncomeSetup) Then
                        If Not IsNothing(winRptGLContractsIncomeSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptGLContractsIncomeSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strChartOfAccounts
                    Dim ucRptListAccounts As ucRptListAccounts = CType(objUserControl, ucRptListAccounts)
                    If Not IsNothing(ucRptListAccounts) Then
                        If Not IsNothing(ucRptListAccounts.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListAccounts.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strAccountSets
                    ' Account sets and journal codes share the frmMain_Ledger type but send
                    ' different documents: aReportExport here and aReportJExport below.
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    If Not IsNothing(frmMain_Ledger) Then
                        If Not IsNothing(frmMain_Ledger.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmMain_Ledger.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strJouranalCodes
                    ' Each Case block has its own scope in Visual Basic. The same local name,
                    ' frmMain_Ledger, can therefore be declared here and in the account-sets case
                    ' above without a clash. Each declaration refers to the same objUserControl
                    ' object.
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    If Not IsNothing(frmMain_Ledger) Then
                        If Not IsNothing(frmMain_Ledger.aReportJExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmMain_Ledger.aReportJExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strInvSynBin
                    ' The Excel output follows the general pattern. The Redo branch for this
                    ' report only calls Show on the window and never loads anything into the
                    ' viewer, so a new result from that window does not appear here through Redo.
                    Dim winRptInvSynBin As winRptInvSynBin = CType(objUserControl, winRptInvSynBin)
                    If Not IsNothing(winRptInvSynBin) Then
                        If Not IsNothing(winRptInvSynBin.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptInvSynBin.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strListInvService
                    ' Same pattern for frmRptListInvServ. Its Redo branch also calls Show without
                    ' loading a document. A fresh instance is shown modally only if that Show
                    ' throws.
                    Dim frmRptListInvServ As frmRptListInvServ = CType(objUserControl, frmRptListInvServ)
                    If Not IsNothing(frmRptListInvServ) Then
                        If Not IsNothing(frmRptListInvServ.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmRptListInvServ.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strPurchaseDocuments
                    ' Purchase documents send the export held on the setup control, not anything
                    ' held on objParentForm. Redo shows objParentForm for this report and then
                    ' reads the setup control's aReport, so the control must stay the one inside
                    ' that parent.
                    Dim ucRptOrigInvSetP As ucRptOrigInvSetP = CType(objUserControl, ucRptOrigInvSetP)
                    If Not IsNothing(ucRptOrigInvSetP) Then
                        If Not IsNothing(ucRptOrigInvSetP.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptOrigInvSetP.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strRecurringInvoice
                    Dim ucRptRecurringInvoiceSetup As ucRptRecurringInvoiceSetup = CType(objUserControl, ucRptRecurringInvoiceSetup)
                    If Not IsNothing(ucRptRecurringInvoiceSetup) Then
                        ' Only the two named report kinds are handled. Any other strReportName
                        ' sends nothing and writes nothing.
                        Select Case ucRptRecurringInvoiceSetup.strReportName
                            Case "RecurringInvoiceSummary"
                                If Not IsNothing(ucRptRecurringInvoiceSetup.aReportExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptRecurringInvoiceSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "RecurringInvoiceDetails"
                                ' Details send aReportDTExport and the summary sends
                                ' aReportExport. Redo loads aReportDT and aReport for the same two
                                ' names, so each pair refers to the same report kind.
                                If Not IsNothing(ucRptRecurringInvoiceSetup.aReportDTExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptRecurringInvoiceSetup.aReportDTExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                        End Select
                    End If
                Case strContractExpiry
                    Dim ucRptContractExpiryReport As ucRptContractExpiryReport = CType(objUserControl, ucRptContractExpiryReport)
                    If Not IsNothing(ucRptContractExpiryReport) Then
                        If Not IsNothing(ucRptContractExpiryReport.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptContractExpiryReport.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strContractReconciliation
                    Dim ucRptContractReconciliation As ucRptContractReconciliation = CType(objUserControl, ucRptContractReconciliation)
                    If Not IsNothing(ucRptContractReconciliation) Then
                        If Not IsNothing(ucRptContractReconciliation.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptContractReconciliation.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If

                Case strPODManagement
                    ' The POD management report sends aReportExport.Document like most branches.
                    ' Its links are handled by prefix in Viewer1_HyperLink, and its Redo shows
                    ' objParentForm without checking the dialog result.
                    Dim winImportPODReport As winImportPODReport = CType(objUserControl, winImportPODReport)
                    If Not IsNothing(winImportPODReport) Then
                        If Not IsNothing(winImportPODReport.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winImportPODReport.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterIncome
                    Dim ucRptCenterIncomeSetup As ucRptCenterIncomeSetup = CType(objUserControl, ucRptCenterIncomeSetup)
                    If Not IsNothing(ucRptCenterIncomeSetup) Then
                        ' Summary or detail is decided by optSummary at click time. Checked sends
                        ' aReportExport; otherwise aReportDTExport is sent.
                        If ucRptCenterIncomeSetup.optSummary.IsChecked = True Then
                            If Not IsNothing(ucRptCenterIncomeSetup.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptCenterIncomeSetup.aReportDTExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeSetup.aReportDTExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strProfitCenterAllocations
                    Dim ucRptCenterAllocSetup As ucRptCenterAllocSetup = CType(objUserControl, ucRptCenterAllocSetup)
                    If Not IsNothing(ucRptCenterAllocSetup) Then
                        ' Same rule for allocations: optSummary chooses between aReportExport and
                        ' aReportDTExport.
                        If ucRptCenterAllocSetup.optSummary.IsChecked = True Then
                            If Not IsNothing(ucRptCenterAllocSetup.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterAllocSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptCenterAllocSetup.aReportDTExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterAllocSetup.aReportDTExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strMissingAllocations
                    Dim ucRptCenterMisAllocSetup As ucRptCenterMisAllocSetup = CType(objUserControl, ucRptCenterMisAllocSetup)
                    If Not IsNothing(ucRptCenterMisAllocSetup) Then
                        If Not IsNothing(ucRptCenterMisAllocSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterMisAllocSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterComparativetoBudget
                    Dim ucRptCentersCompareSetup As ucRptCentersCompareSetup = CType(objUserControl, ucRptCentersCompareSetup)
                    If Not IsNothing(ucRptCentersCompareSetup) Then
                        If Not IsNothing(ucRptCentersCompareSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCentersCompareSetup.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCentersList
                    Dim ucRptListCenters As ucRptListCenters = CType(objUserControl, ucRptListCenters)
                    If Not IsNothing(ucRptListCenters) Then
                        If Not IsNothing(ucRptListCenters.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListCenters.aReportExport.Document, True, lstFilePaths, strSubject, True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                ' Reports without a case of their own are sent from aReport2 when IsIncomeMulti2
                ' is True, otherwise from the viewer's document, with False as the sixth argument.
                Case Else
                    If IsIncomeMulti2 Then
                        ' aReport2 is passed as it is, with False as the sixth argument, like the
                        ' per-report calls that pass an export object directly rather than a
                        ' Document.
                        clExportReports.arSectionExportToExcel(strEmailSubject, aReport2, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)
                    Else
                        ' The viewer's Document is also paired with False here. This differs from
                        ' the per-report branches, which pass an export Document with True. The
                        ' sixth argument therefore depends on the branch as well as on the kind of
                        ' value passed.
                        clExportReports.arSectionExportToExcel(strEmailSubject, vvReport.Document, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)

                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The Word email mirrors the PDF email: IsIncomeMulti2 chooses between aReport2 and the viewer
    ''' document, and there is no per-report branching.
    ''' </summary>
    Private Sub MenuItemEmailWord_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim strEmailSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If

        ' There is no strReportFilterName check in this handler. The Word email works even before
        ' the filter name and setup control are set, as the PDF email does.
        If IsIncomeMulti2 Then
            clExportReports.arSectionExportToWord(strEmailSubject, aReport2, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(strEmailSubject, vvReport.Document, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)

        End If
    End Sub
    ''' <summary>
    ''' Export uses the same document choice as the PDF email. False, Nothing and "" take the place
    ''' of the email flag, attachment list and subject. strEmailSubject is still built and passed.
    ''' </summary>
    Private Sub MenuItemExportPdf_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim strEmailSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If
        If IsIncomeMulti2 Then
            ' Nothing takes the place of lstFilePaths. Files supplied through the list-taking
            ' constructor are therefore never part of an export, only of emails.
            clExportReports.arSectionExportToPDF(strEmailSubject, aReport2, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToPDF(strEmailSubject, vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub
    ''' <summary>
    ''' Repeats the Excel email branches case for case, with False, Nothing and "" in place of the
    ''' email flag, attachment list and subject. A report added to one of the two methods needs the
    ''' same branch in the other.
    ''' </summary>
    Private Sub MenuItemExportExcel_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim strEmailSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If
        ' Same guard as the Excel email. Without a filter name this export does nothing, although
        ' the PDF and Word exports still produce output from the viewer document.
        If Not IsNothing(strReportFilterName) Then
            Select Case strReportFilterName
                Case strGeneralLedgerTransaction
                    ' A mismatched objUserControl throws InvalidCastException out of this handler;
                    ' a Nothing one skips the branch.
                    Dim ucRptGeneral As ucRptGeneral = CType(objUserControl, ucRptGeneral)
                    If Not IsNothing(ucRptGeneral) Then
                        If ucRptGeneral.chkIncludeForeign.IsChecked = True Then
                            If Not IsNothing(ucRptGeneral.aReportFExport) Then
                                ' False, Nothing and "" replace True, lstFilePaths and strSubject.
                                ' The sixth argument stays True for an export Document, exactly as
                                ' in the matching email branch.
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGeneral.aReportFExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptGeneral.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGeneral.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strSalesTaxesTransaction
                    ' Tax exports use the same four name-to-document pairs as the tax email. An
                    ' unknown strReportName again only writes a console line, and nothing is
                    ' exported.
                    Dim ucRptTaxes As ucRptTaxes = CType(objUserControl, ucRptTaxes)
                    If Not IsNothing(ucRptTaxes) Then
                        Select Case ucRptTaxes.strReportName
                            Case "TaxDetail"
                                If Not IsNothing(ucRptTaxes.aReportDTExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportDTExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxDetailInv"
                                If Not IsNothing(ucRptTaxes.aReportGExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportGExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxSummary"
                                If Not IsNothing(ucRptTaxes.aReportExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "TaxSummaryCodes"
                                If Not IsNothing(ucRptTaxes.aReportTCExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTaxes.aReportTCExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case Else
                                Console.WriteLine("Invalid grade")
                        End Select
                    End If
                Case strIncomeStatement
                    Dim ucRptIncome As ucRptIncome = CType(objUserControl, ucRptIncome)
                    If Not IsNothing(ucRptIncome) Then
                        If Not IsNothing(ucRptIncome.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncome.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strBalanceSheet
                    Dim ucRptBalSheet As ucRptBalSheet = CType(objUserControl, ucRptBalSheet)
                    If Not IsNothing(ucRptBalSheet) Then
                        If Not IsNothing(ucRptBalSheet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBalSheet.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeBudgetBalanceSheet
                    Dim ucRptBudgetBalanceSheet As ucRptBudgetBalanceSheet = CType(objUserControl, ucRptBudgetBalanceSheet)
                    If Not IsNothing(ucRptBudgetBalanceSheet) Then
                        If Not IsNothing(ucRptBudgetBalanceSheet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetBalanceSheet.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeBalanceSheet
                    Dim ucRptBalSheetComp As ucRptBalSheetComp = CType(objUserControl, ucRptBalSheetComp)
                    If Not IsNothing(ucRptBalSheetComp) Then
                        If Not IsNothing(ucRptBalSheetComp.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBalSheetComp.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatementFinance
                    Dim ucRptIncomeCompSetup As ucRptIncomeCompSetup = CType(objUserControl, ucRptIncomeCompSetup)
                    If Not IsNothing(ucRptIncomeCompSetup) Then
                        If Not IsNothing(ucRptIncomeCompSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeCompSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strMultiPeriodIncomeStatement
                    Dim ucRptIncomeMulti As ucRptIncomeMulti = CType(objUserControl, ucRptIncomeMulti)
                    If Not IsNothing(ucRptIncomeMulti) Then
                        If Not IsNothing(ucRptIncomeMulti.aReportExport) Then
                            ' The multi-period income statement is exported as the object itself
                            ' with False as the sixth argument. This is the same combination its
                            ' email branch uses.
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeMulti.aReportExport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterIncomeMultiPeriod
                    Dim ucRptCenterIncomeMultiSet As ucRptCenterIncomeMultiSet = CType(objUserControl, ucRptCenterIncomeMultiSet)
                    If Not IsNothing(ucRptCenterIncomeMultiSet) Then
                        If Not IsNothing(ucRptCenterIncomeMultiSet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeMultiSet.aReportExport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strGrossProfitIncomeStatement
                    Dim ucRptIncomeGP As ucRptIncomeGP = CType(objUserControl, ucRptIncomeGP)
                    If Not IsNothing(ucRptIncomeGP) Then
                        If Not IsNothing(ucRptIncomeGP.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeGP.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strMiniIncomeStatement
                    Dim ucRptIncomeMini As ucRptIncomeMini = CType(objUserControl, ucRptIncomeMini)
                    If Not IsNothing(ucRptIncomeMini) Then
                        If Not IsNothing(ucRptIncomeMini.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptIncomeMini.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strTrialBalance
                    Dim ucRptTrialBal As ucRptTrialBal = CType(objUserControl, ucRptTrialBal)
                    If Not IsNothing(ucRptTrialBal) Then
                        If Not IsNothing(ucRptTrialBal.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTrialBal.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strPeriodicMovement
                    Dim ucRptTrialBalMovement As ucRptTrialBalMovement = CType(objUserControl, ucRptTrialBalMovement)
                    If Not IsNothing(ucRptTrialBalMovement) Then
                        If Not IsNothing(ucRptTrialBalMovement.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptTrialBalMovement.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strJournalEntriesTransaction
                    Dim ucRptJournalEnt As ucRptJournalEnt = CType(objUserControl, ucRptJournalEnt)
                    If Not IsNothing(ucRptJournalEnt) Then
                        If Not IsNothing(ucRptJournalEnt.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptJournalEnt.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strCashBookTransaction
                    Dim ucRptCashBook As ucRptCashBook = CType(objUserControl, ucRptCashBook)
                    If Not IsNothing(ucRptCashBook) Then
                        If Not IsNothing(ucRptCashBook.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCashBook.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDocumentTransaction
                    Dim ucRptDocTrans As ucRptDocTrans = CType(objUserControl, ucRptDocTrans)
                    If Not IsNothing(ucRptDocTrans) Then
                        If Not IsNothing(ucRptDocTrans.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptDocTrans.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strBudgets
                    Dim ucRptBudgets As ucRptBudgets = CType(objUserControl, ucRptBudgets)
                    If Not IsNothing(ucRptBudgets) Then
                        If Not IsNothing(ucRptBudgets.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgets.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatement
                    Dim ucRptBudgetIncomeSetup As ucRptBudgetIncomeSetup = CType(objUserControl, ucRptBudgetIncomeSetup)
                    If Not IsNothing(ucRptBudgetIncomeSetup) Then
                        If Not IsNothing(ucRptBudgetIncomeSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetIncomeSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strFiscalComparativeIncomeStatement
                    Dim ucRptBudgetIncomeFSet As ucRptBudgetIncomeFSet = CType(objUserControl, ucRptBudgetIncomeFSet)
                    If Not IsNothing(ucRptBudgetIncomeFSet) Then
                        If Not IsNothing(ucRptBudgetIncomeFSet.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptBudgetIncomeFSet.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalBalanceSheet
                    Dim ucRptListBalSheetDept As ucRptListBalSheetDept = CType(objUserControl, ucRptListBalSheetDept)
                    If Not IsNothing(ucRptListBalSheetDept) Then
                        If Not IsNothing(ucRptListBalSheetDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBalSheetDept.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalIncomeSheet
                    Dim ucRptListIncomeDept As ucRptListIncomeDept = CType(objUserControl, ucRptListIncomeDept)
                    If Not IsNothing(ucRptListIncomeDept) Then
                        If Not IsNothing(ucRptListIncomeDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListIncomeDept.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalIncomeComparative
                    Dim ucRptListIncomeDeptC As ucRptListIncomeDeptC = CType(objUserControl, ucRptListIncomeDeptC)
                    If Not IsNothing(ucRptListIncomeDeptC) Then
                        If Not IsNothing(ucRptListIncomeDeptC.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListIncomeDeptC.aReportExport, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalTrialBalance
                    Dim ucRptListTrialBalDept As ucRptListTrialBalDept = CType(objUserControl, ucRptListTrialBalDept)
                    If Not IsNothing(ucRptListTrialBalDept) Then
                        If Not IsNothing(ucRptListTrialBalDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListTrialBalDept.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strGeneralLedgerByDepartment
                    Dim ucRptGLGeneralDpt As ucRptGLGeneralDpt = CType(objUserControl, ucRptGLGeneralDpt)
                    If Not IsNothing(ucRptGLGeneralDpt) Then
                        If Not IsNothing(ucRptGLGeneralDpt.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptGLGeneralDpt.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strDepartmentalBudgets
                    Dim ucRptListBudgetsDept As ucRptListBudgetsDept = CType(objUserControl, ucRptListBudgetsDept)
                    If Not IsNothing(ucRptListBudgetsDept) Then
                        If Not IsNothing(ucRptListBudgetsDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBudgetsDept.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strComparativeIncomeStatementDepartment
                    Dim ucRptListBudgetIncomeDept As ucRptListBudgetIncomeDept = CType(objUserControl, ucRptListBudgetIncomeDept)
                    If Not IsNothing(ucRptListBudgetIncomeDept) Then
                        If Not IsNothing(ucRptListBudgetIncomeDept.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListBudgetIncomeDept.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strActiveContract
                    Dim winRptGLActiveContract As winRptGLActiveContract = CType(objUserControl, winRptGLActiveContract)
                    If Not IsNothing(winRptGLActiveContract) Then
                        If Not IsNothing(winRptGLActiveContract.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptGLActiveContract.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strContractIncome
                    Dim winRptGLContractsIncomeSetup As winRptGLContractsIncomeSetup = CType(objUserControl, winRptGLContractsIncomeSetup)
                    If Not IsNothing(winRptGLContractsIncomeSetup) Then
                        If Not IsNothing(winRptGLContractsIncomeSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptGLContractsIncomeSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strChartOfAccounts
                    Dim ucRptListAccounts As ucRptListAccounts = CType(objUserControl, ucRptListAccounts)
                    If Not IsNothing(ucRptListAccounts) Then
                        If Not IsNothing(ucRptListAccounts.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListAccounts.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strAccountSets
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    If Not IsNothing(frmMain_Ledger) Then
                        If Not IsNothing(frmMain_Ledger.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmMain_Ledger.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strJouranalCodes
                    ' Journal codes export aReportJExport, while Redo for the same report name
                    ' reloads aReport1. Account sets export aReportExport and reload aReport.
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    If Not IsNothing(frmMain_Ledger) Then
                        If Not IsNothing(frmMain_Ledger.aReportJExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmMain_Ledger.aReportJExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strInvSynBin
                    Dim winRptInvSynBin As winRptInvSynBin = CType(objUserControl, winRptInvSynBin)
                    If Not IsNothing(winRptInvSynBin) Then
                        If Not IsNothing(winRptInvSynBin.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winRptInvSynBin.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strListInvService
                    Dim frmRptListInvServ As frmRptListInvServ = CType(objUserControl, frmRptListInvServ)
                    If Not IsNothing(frmRptListInvServ) Then
                        If Not IsNothing(frmRptListInvServ.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, frmRptListInvServ.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strPurchaseDocuments
                    Dim ucRptOrigInvSetP As ucRptOrigInvSetP = CType(objUserControl, ucRptOrigInvSetP)
                    If Not IsNothing(ucRptOrigInvSetP) Then
                        If Not IsNothing(ucRptOrigInvSetP.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptOrigInvSetP.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strRecurringInvoice
                    Dim ucRptRecurringInvoiceSetup As ucRptRecurringInvoiceSetup = CType(objUserControl, ucRptRecurringInvoiceSetup)
                    If Not IsNothing(ucRptRecurringInvoiceSetup) Then
                        ' Recurring invoices have no Case Else here. An unknown report name is
                        ' therefore silent, whereas the tax branch writes a console line.
                        Select Case ucRptRecurringInvoiceSetup.strReportName
                            Case "RecurringInvoiceSummary"
                                If Not IsNothing(ucRptRecurringInvoiceSetup.aReportExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptRecurringInvoiceSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                            Case "RecurringInvoiceDetails"
                                If Not IsNothing(ucRptRecurringInvoiceSetup.aReportDTExport) Then
                                    clExportReports.arSectionExportToExcel(strEmailSubject, ucRptRecurringInvoiceSetup.aReportDTExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                                End If
                        End Select
                    End If
                Case strContractExpiry
                    Dim ucRptContractExpiryReport As ucRptContractExpiryReport = CType(objUserControl, ucRptContractExpiryReport)
                    If Not IsNothing(ucRptContractExpiryReport) Then
                        If Not IsNothing(ucRptContractExpiryReport.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptContractExpiryReport.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strContractReconciliation
                    Dim ucRptContractReconciliation As ucRptContractReconciliation = CType(objUserControl, ucRptContractReconciliation)
                    If Not IsNothing(ucRptContractReconciliation) Then
                        If Not IsNothing(ucRptContractReconciliation.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptContractReconciliation.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strPODManagement
                    Dim winImportPODReport As winImportPODReport = CType(objUserControl, winImportPODReport)
                    If Not IsNothing(winImportPODReport) Then
                        If Not IsNothing(winImportPODReport.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, winImportPODReport.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterIncome
                    Dim ucRptCenterIncomeSetup As ucRptCenterIncomeSetup = CType(objUserControl, ucRptCenterIncomeSetup)
                    If Not IsNothing(ucRptCenterIncomeSetup) Then
                        ' optSummary is read at export time. Changing it after the report ran
                        ' exports the other document, or nothing if that document is Nothing.
                        If ucRptCenterIncomeSetup.optSummary.IsChecked = True Then
                            If Not IsNothing(ucRptCenterIncomeSetup.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptCenterIncomeSetup.aReportDTExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterIncomeSetup.aReportDTExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strProfitCenterAllocations
                    Dim ucRptCenterAllocSetup As ucRptCenterAllocSetup = CType(objUserControl, ucRptCenterAllocSetup)
                    If Not IsNothing(ucRptCenterAllocSetup) Then
                        If ucRptCenterAllocSetup.optSummary.IsChecked = True Then
                            If Not IsNothing(ucRptCenterAllocSetup.aReportExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterAllocSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        Else
                            If Not IsNothing(ucRptCenterAllocSetup.aReportDTExport) Then
                                clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterAllocSetup.aReportDTExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                            End If
                        End If
                    End If
                Case strMissingAllocations
                    Dim ucRptCenterMisAllocSetup As ucRptCenterMisAllocSetup = CType(objUserControl, ucRptCenterMisAllocSetup)
                    If Not IsNothing(ucRptCenterMisAllocSetup) Then
                        If Not IsNothing(ucRptCenterMisAllocSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCenterMisAllocSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCenterComparativetoBudget
                    Dim ucRptCentersCompareSetup As ucRptCentersCompareSetup = CType(objUserControl, ucRptCentersCompareSetup)
                    If Not IsNothing(ucRptCentersCompareSetup) Then
                        If Not IsNothing(ucRptCentersCompareSetup.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptCentersCompareSetup.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case strProfitCentersList
                    Dim ucRptListCenters As ucRptListCenters = CType(objUserControl, ucRptListCenters)
                    If Not IsNothing(ucRptListCenters) Then
                        If Not IsNothing(ucRptListCenters.aReportExport) Then
                            clExportReports.arSectionExportToExcel(strEmailSubject, ucRptListCenters.aReportExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                        End If
                    End If
                Case Else
                    If IsIncomeMulti2 Then
                        clExportReports.arSectionExportToExcel(strEmailSubject, aReport2, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                    Else
                        ' This fallback needs no objUserControl. It works for any report name that
                        ' has no case above, as long as strReportFilterName is not Nothing.
                        clExportReports.arSectionExportToExcel(strEmailSubject, vvReport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
                    End If

            End Select
        End If
    End Sub
    ''' <summary>
    ''' The Word export mirrors the Word email with False, Nothing and "".
    ''' </summary>
    Private Sub MenuItemExportWord_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim strEmailSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strEmailSubject = String.Format("{0} {1}", mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strEmailSubject = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, "")
        End If

        ' The Word export, like the Word email, has no per-report branching. It ignores
        ' strReportFilterName and objUserControl entirely.
        If IsIncomeMulti2 Then
            clExportReports.arSectionExportToWord(strEmailSubject, aReport2, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(strEmailSubject, vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' With this constructor, IsIncomeMulti2 stays False and aReport2 stays Nothing, so output
    ''' comes from vvReport.Document or from the objUserControl export documents. A non-Nothing list
    ''' replaces the default list. The caller's list object itself is kept, not a copy, so later
    ''' changes by either side are seen by both. Passing Nothing keeps the empty default list.
    ''' </summary>
    Friend Sub New(Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing)
        InitializeComponent()
        ' Any non-Nothing list replaces the default, including an empty one. An empty list passed
        ' in has the same effect as the default: no extra attachments.
        If Not IsNothing(PathsToFilesToAttach) Then
            lstFilePaths = PathsToFilesToAttach
        End If
    End Sub
    ''' <summary>
    ''' Reopens the setup for the current report with IsRedo set, then loads the newly built
    ''' document into the viewer. If the setup is not confirmed, or it returns a Nothing report, the
    ''' method exits and the document already shown stays.
    ''' </summary>
    Private Sub Redo_OnClick(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            ' Without a filter name, Redo returns before any setup is touched or shown. No error
            ' dialog appears in that case.
            If IsNothing(strReportFilterName) Then
                Exit Sub
            End If
            Select Case strReportFilterName
                Case strDepartmentalBalanceSheet
                    ' The cast comes before IsRedo and ShowDialog. A wrong objUserControl type
                    ' therefore fails before any dialog appears, and the Catch at the end reports
                    ' it.
                    Dim ucRptListBalSheetDept As ucRptListBalSheetDept = CType(objUserControl, ucRptListBalSheetDept)
                    ' IsRedo is set before ShowDialog so the setup can see it while the dialog
                    ' runs.
                    ucRptListBalSheetDept.IsRedo = True

                    ' ShowDialog is modal. Result and aReport below are read only after the setup
                    ' closes.
                    ucRptListBalSheetDept.ShowDialog()
                    ' Result False means the setup was not confirmed; the current document stays.
                    If ucRptListBalSheetDept.Result = False Then Exit Sub

                    ' A confirmed setup can still leave aReport as Nothing. In that case loading
                    ' is skipped rather than clearing the viewer.
                    If IsNothing(ucRptListBalSheetDept.aReport) Then Exit Sub
                    ' Only vvReport changes. aReport2 is not updated, so with IsIncomeMulti2 True,
                    ' the PDF, Word and fallback Excel output still come from the document given
                    ' to the constructor.
                    vvReport.LoadDocument(ucRptListBalSheetDept.aReport)
                Case strDepartmentalIncomeSheet
                    ' The departmental setups follow the same steps: cast, set IsRedo, show
                    ' modally, check Result, check aReport, then load. A change to that order in
                    ' one branch needs the same change in the others.
                    Dim ucRptListIncomeDept As ucRptListIncomeDept = CType(objUserControl, ucRptListIncomeDept)
                    ucRptListIncomeDept.IsRedo = True

                    ucRptListIncomeDept.ShowDialog()
                    If ucRptListIncomeDept.Result = False Then Exit Sub

                    If IsNothing(ucRptListIncomeDept.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListIncomeDept.aReport)
                Case strDepartmentalTrialBalance
                    Dim ucRptListTrialBalDept As ucRptListTrialBalDept = CType(objUserControl, ucRptListTrialBalDept)
                    ucRptListTrialBalDept.IsRedo = True

                    ucRptListTrialBalDept.ShowDialog()
                    If ucRptListTrialBalDept.Result = False Then Exit Sub

                    If IsNothing(ucRptListTrialBalDept.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListTrialBalDept.aReport)
                ' No dialog here: the report already held by frmWHReceiving is reloaded as it is.
                Case strWHReceiving
                    Dim frmWHReceiving As frmWHReceiving = CType(objUserControl, frmWHReceiving)
                    ' There is no IsRedo flag, no dialog and no Nothing check here. Whatever
                    ' aReportOrigInv holds is handed straight to LoadDocument.
                    vvReport.LoadDocument(frmWHReceiving.aReportOrigInv)
                Case strPurchaseDocuments
                    Dim ucRptOrigInvSetP As ucRptOrigInvSetP = CType(objUserControl, ucRptOrigInvSetP)
                    ' IsRedo is set on the setup control, but the dialog shown is objParentForm.
                    ' The setup's aReport is read after the parent closes with OK.
                    ucRptOrigInvSetP.IsRedo = True

                    ' This setup sits inside objParentForm, so the parent is shown modally and
                    ' only DialogResult.OK continues.
                    If objParentForm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                    If IsNothing(ucRptOrigInvSetP.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptOrigInvSetP.aReport)
                ' Reloads frmPurchases.aReport with no dialog.
                Case strPurchaseDocumentsDirect
                    Dim frmPurchases As frmPurchases = CType(objUserControl, frmPurchases)
                    ' Like warehouse receiving, frmPurchases.aReport is reloaded without a dialog
                    ' and without a Nothing check.
                    vvReport.LoadDocument(frmPurchases.aReport)
                Case strDepartmentalBudgets
                    Dim ucRptListBudgetsDept As ucRptListBudgetsDept = CType(objUserControl, ucRptListBudgetsDept)
                    ucRptListBudgetsDept.IsRedo = True

                    ucRptListBudgetsDept.ShowDialog()
                    If ucRptListBudgetsDept.Result = False Then Exit Sub

                    If IsNothing(ucRptListBudgetsDept.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListBudgetsDept.aReport)
                Case strGeneralLedgerByDepartment
                    Dim ucRptGLGeneralDpt As ucRptGLGeneralDpt = CType(objUserControl, ucRptGLGeneralDpt)
                    ucRptGLGeneralDpt.IsRedo = True

                    ucRptGLGeneralDpt.ShowDialog()
                    If ucRptGLGeneralDpt.Result = False Then Exit Sub

                    If IsNothing(ucRptGLGeneralDpt.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptGLGeneralDpt.aReport)
                Case strComparativeIncomeStatementDepartment
                    Dim ucRptListBudgetIncomeDept As ucRptListBudgetIncomeDept = CType(objUserControl, ucRptListBudgetIncomeDept)
                    ucRptListBudgetIncomeDept.IsRedo = True

                    ucRptListBudgetIncomeDept.ShowDialog()
                    If ucRptListBudgetIncomeDept.Result = False Then Exit Sub

                    If IsNothing(ucRptListBudgetIncomeDept.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListBudgetIncomeDept.aReport)
                Case strGeneralLedgerTransaction
                    ' Declared without a value so that both the Try and the Catch can assign it.
                    ' After the Try block it refers to whichever instance was actually shown.
                    Dim ucRptGeneral As ucRptGeneral
                    ' If the cast or the first ShowDialog throws, a new ucRptGeneral is shown
                    ' instead. objUserControl still refers to the earlier instance, so later Excel
                    ' exports and link clicks read that instance, not the new one.
                    Try
                        ucRptGeneral = CType(objUserControl, ucRptGeneral)
                        ucRptGeneral.IsRedo = True
                        ucRptGeneral.ShowDialog()
                    Catch ex As Exception
                        ' The replacement instance is shown without IsRedo being set, and it is
                        ' not stored in objUserControl.
                        ucRptGeneral = New ucRptGeneral
                        ucRptGeneral.ShowDialog()
                    End Try
                    ' Result and the checkbox below are read from whichever instance was actually
                    ' shown.
                    If ucRptGeneral.Result = False Then Exit Sub

                    ' The foreign-currency option chooses aReportF over aReport, matching the
                    ' choice the Excel handlers make between aReportFExport and aReportExport.
                    If ucRptGeneral.chkIncludeForeign.IsChecked = True Then
                        ' The Nothing guard applies to whichever document the checkbox picks. The
                        ' other document is not tried in its place.
                        If IsNothing(ucRptGeneral.aReportF) Then Exit Sub
                        vvReport.LoadDocument(ucRptGeneral.aReportF)
                    Else
                        If IsNothing(ucRptGeneral.aReport) Then Exit Sub
                        vvReport.LoadDocument(ucRptGeneral.aReport)
                    End If
                Case strJournalEntriesTransaction
                    Dim ucRptJournalEnt As ucRptJournalEnt = CType(objUserControl, ucRptJournalEnt)
                    ucRptJournalEnt.IsRedo = True

                    ucRptJournalEnt.ShowDialog()
                    If ucRptJournalEnt.Result = False Then Exit Sub

                    If IsNothing(ucRptJournalEnt.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptJournalEnt.aReport)
                Case strCashBookTransaction
                    Dim ucRptCashBook As ucRptCashBook = CType(objUserControl, ucRptCashBook)
                    ucRptCashBook.IsRedo = True

                    ucRptCashBook.ShowDialog()
                    If ucRptCashBook.Result = False Then Exit Sub

                    If IsNothing(ucRptCashBook.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptCashBook.aReport)
                Case strSalesTaxesTransaction
                    Dim ucRptTaxes As ucRptTaxes = CType(objUserControl, ucRptTaxes)
                    ' strReportName is read after the dialog closes, so the report kind chosen in
                    ' the setup decides which document is loaded.
                    ucRptTaxes.IsRedo = True
                    ' The dialog is modal, so strReportName and the four tax documents read below
                    ' reflect the choices made in it.
                    ucRptTaxes.ShowDialog()
                    If ucRptTaxes.Result = False Then Exit Sub

                    ' Without a report name there is no document to pick, and the viewer keeps its
                    ' current one.
                    If IsNothing(ucRptTaxes.strReportName) Then
                        Exit Sub
                    End If
                    Select Case ucRptTaxes.strReportName
                        Case "TaxDetail"
                            If IsNothing(ucRptTaxes.aReportDT) Then Exit Sub
                            vvReport.LoadDocument(ucRptTaxes.aReportDT)
                        Case "TaxDetailInv"
                            If IsNothing(ucRptTaxes.aReportG) Then Exit Sub
                            vvReport.LoadDocument(ucRptTaxes.aReportG)
                        Case "TaxSummary"
                            If IsNothing(ucRptTaxes.aReport) Then Exit Sub
                            vvReport.LoadDocument(ucRptTaxes.aReport)
                        Case "TaxSummaryCodes"
                            If IsNothing(ucRptTaxes.aReportTC) Then Exit Sub
                            vvReport.LoadDocument(ucRptTaxes.aReportTC)
                        Case Else
                            Console.WriteLine("Invalid grade")
                    End Select
                Case strDocumentTransaction
                    Dim ucRptDocTrans As ucRptDocTrans = CType(objUserControl, ucRptDocTrans)
                    ucRptDocTrans.IsRedo = True

                    ucRptDocTrans.ShowDialog()
                    If ucRptDocTrans.Result = False Then Exit Sub

                    If IsNothing(ucRptDocTrans.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptDocTrans.aReport)
                Case strDepartmentalIncomeComparative
                    Dim ucRptListIncomeDeptC As ucRptListIncomeDeptC = CType(objUserControl, ucRptListIncomeDeptC)
                    ucRptListIncomeDeptC.IsRedo = True

                    ucRptListIncomeDeptC.ShowDialog()
                    If ucRptListIncomeDeptC.Result = False Then Exit Sub

                    If IsNothing(ucRptListIncomeDeptC.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListIncomeDeptC.aReport)
                Case strChartOfAccounts
                    Dim ucRptListAccounts As ucRptListAccounts = CType(objUserControl, ucRptListAccounts)
                    ucRptListAccounts.IsRedo = True

                    ucRptListAccounts.ShowDialog()
                    If ucRptListAccounts.Result = False Then Exit Sub

                    If IsNothing(ucRptListAccounts.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListAccounts.aReport)
                ' Account sets and journal codes are not re-prompted. IsRedo is set and the ledger
                ' form's existing aReport or aReport1 is reloaded.
                Case strAccountSets
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    ' IsRedo is set even though no dialog is shown. The flag stays True on the
                    ' ledger form after this.
                    frmMain_Ledger.IsRedo = True

                    If IsNothing(frmMain_Ledger.aReport) Then Exit Sub
                    vvReport.LoadDocument(frmMain_Ledger.aReport)
                Case strJouranalCodes
                    Dim frmMain_Ledger As frmMain_Ledger = CType(objUserControl, frmMain_Ledger)
                    frmMain_Ledger.IsRedo = True

                    ' Journal codes reload aReport1, while the Excel handlers send aReportJExport
                    ' for the same report name.
                    If IsNothing(frmMain_Ledger.aReport1) Then Exit Sub
                    vvReport.LoadDocument(frmMain_Ledger.aReport1)
                Case strBudgets
                    Dim ucRptBudgets As ucRptBudgets = CType(objUserControl, ucRptBudgets)
                    ucRptBudgets.IsRedo = True

                    ucRptBudgets.ShowDialog()
                    If ucRptBudgets.Result = False Then Exit Sub

                    If IsNothing(ucRptBudgets.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBudgets.aReport)
                Case strComparativeIncomeStatement
                    Dim ucRptBudgetIncomeSetup As ucRptBudgetIncomeSetup = CType(objUserControl, ucRptBudgetIncomeSetup)
                    ucRptBudgetIncomeSetup.IsRedo = True

                    ucRptBudgetIncomeSetup.ShowDialog()
                    If ucRptBudgetIncomeSetup.Result = False Then Exit Sub

                    If IsNothing(ucRptBudgetIncomeSetup.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBudgetIncomeSetup.aReport)
                Case strContractIncome
                    Dim winRptGLContractsIncomeSetup As winRptGLContractsIncomeSetup = CType(objUserControl, winRptGLContractsIncomeSetup)
                    winRptGLContractsIncomeSetup.IsRedo = True

                    winRptGLContractsIncomeSetup.ShowDialog()
                    ' The contract setups signal confirmation through blnOkPressed rather than
                    ' Result.
                    If winRptGLContractsIncomeSetup.blnOkPressed = False Then Exit Sub

                    If IsNothing(winRptGLContractsIncomeSetup.aReport) Then Exit Sub
                    vvReport.LoadDocument(winRptGLContractsIncomeSetup.aReport)
                Case strActiveContract
                    Dim winRptGLActiveContract As winRptGLActiveContract = CType(objUserControl, winRptGLActiveContract)
                    winRptGLActiveContract.IsRedo = True

                    winRptGLActiveContract.ShowDialog()
                    If winRptGLActiveContract.blnOkPressed = False Then Exit Sub

                    If IsNothing(winRptGLActiveContract.aReport) Then Exit Sub
                    vvReport.LoadDocument(winRptGLActiveContract.aReport)
                Case strFiscalComparativeIncomeStatement
                    Dim ucRptBudgetIncomeFSet As ucRptBudgetIncomeFSet = CType(objUserControl, ucRptBudgetIncomeFSet)
                    ucRptBudgetIncomeFSet.IsRedo = True

                    ucRptBudgetIncomeFSet.ShowDialog()
                    If ucRptBudgetIncomeFSet.Result = False Then Exit Sub

                    If IsNothing(ucRptBudgetIncomeFSet.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBudgetIncomeFSet.aReport)
                Case strComparativeBudgetBalanceSheet
                    Dim ucRptBudgetBalanceSheet As ucRptBudgetBalanceSheet = CType(objUserControl, ucRptBudgetBalanceSheet)
                    ucRptBudgetBalanceSheet.IsRedo = True

                    ucRptBudgetBalanceSheet.ShowDialog()
                    If ucRptBudgetBalanceSheet.Result = False Then Exit Sub

                    If IsNothing(ucRptBudgetBalanceSheet.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBudgetBalanceSheet.aReport)
                Case strBalanceSheet
                    Dim ucRptBalSheet As ucRptBalSheet = CType(objUserControl, ucRptBalSheet)
                    ucRptBalSheet.IsRedo = True

                    ucRptBalSheet.ShowDialog()
                    If ucRptBalSheet.Result = False Then Exit Sub

                    If IsNothing(ucRptBalSheet.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBalSheet.aReport)
                Case strComparativeBalanceSheet
                    Dim ucRptBalSheetComp As ucRptBalSheetComp = CType(objUserControl, ucRptBalSheetComp)
                    ucRptBalSheetComp.IsRedo = True

                    ucRptBalSheetComp.ShowDialog()
                    If ucRptBalSheetComp.Result = False Then Exit Sub

                    If IsNothing(ucRptBalSheetComp.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptBalSheetComp.aReport)
                Case strIncomeStatement
                    Dim ucRptIncome As ucRptIncome = CType(objUserControl, ucRptIncome)
                    ucRptIncome.IsRedo = True

                    ucRptIncome.ShowDialog()
                    If ucRptIncome.Result = False Then Exit Sub

                    If IsNothing(ucRptIncome.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptIncome.aReport)
                Case strComparativeIncomeStatementFinance
                    Dim ucRptIncomeCompSetup As ucRptIncomeCompSetup = CType(objUserControl, ucRptIncomeCompSetup)
                    ucRptIncomeCompSetup.IsRedo = True

                    ucRptIncomeCompSetup.ShowDialog()
                    If ucRptIncomeCompSetup.Result = False Then Exit Sub

                    ' For this setup the confirmed document is aReportVar, not aReport.
                    If IsNothing(ucRptIncomeCompSetup.aReportVar) Then Exit Sub
                    vvReport.LoadDocument(ucRptIncomeCompSetup.aReportVar)
                Case strMultiPeriodIncomeStatement
                    Dim ucRptIncomeMulti As ucRptIncomeMulti = CType(objUserControl, ucRptIncomeMulti)
                    ucRptIncomeMulti.IsRedo = True

                    ' The multi-period income statement is reloaded into vvReport, unlike the
                    ' profit-center multi-period report further down, which goes to
                    ' vvGrapeCityReport.
                    ucRptIncomeMulti.ShowDialog()
                    If ucRptIncomeMulti.Result = False Then Exit Sub

                    If IsNothing(ucRptIncomeMulti.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptIncomeMulti.aReport)
                Case strGrossProfitIncomeStatement
                    Dim ucRptIncomeGP As ucRptIncomeGP = CType(objUserControl, ucRptIncomeGP)
                    ucRptIncomeGP.IsRedo = True

                    ucRptIncomeGP.ShowDialog()
                    If ucRptIncomeGP.Result = False Then Exit Sub

                    If IsNothing(ucRptIncomeGP.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptIncomeGP.aReport)
                Case strMiniIncomeStatement
                    Dim ucRptIncomeMini As ucRptIncomeMini = CType(objUserControl, ucRptIncomeMini)
                    ucRptIncomeMini.IsRedo = True

                    ucRptIncomeMini.ShowDialog()
                    If ucRptIncomeMini.Result = False Then Exit Sub

                    If IsNothing(ucRptIncomeMini.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptIncomeMini.aReport)
                Case strTrialBalance
                    Dim ucRptTrialBal As ucRptTrialBal = CType(objUserControl, ucRptTrialBal)
                    ucRptTrialBal.IsRedo = True

                    ucRptTrialBal.ShowDialog()
                    If ucRptTrialBal.Result = False Then Exit Sub

                    If IsNothing(ucRptTrialBal.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptTrialBal.aReport)
                Case strPeriodicMovement
                    Dim ucRptTrialBalMovement As ucRptTrialBalMovement = CType(objUserControl, ucRptTrialBalMovement)
                    ucRptTrialBalMovement.IsRedo = True

                    ucRptTrialBalMovement.ShowDialog()
                    If ucRptTrialBalMovement.Result = False Then Exit Sub

                    If IsNothing(ucRptTrialBalMovement.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptTrialBalMovement.aReport)
                Case strProfitCenterIncome
                    Dim ucRptCenterIncomeSetup As ucRptCenterIncomeSetup = CType(objUserControl, ucRptCenterIncomeSetup)
                    ucRptCenterIncomeSetup.IsRedo = True

                    ucRptCenterIncomeSetup.ShowDialog()
                    If ucRptCenterIncomeSetup.Result = False Then Exit Sub

                    ' IsReportDT, set by the setup, chooses the detail report here, whereas the
                    ' Excel handlers decide from optSummary.
                    If ucRptCenterIncomeSetup.IsReportDT = True Then
                        If IsNothing(ucRptCenterIncomeSetup.aReportDT) Then Exit Sub
                        vvReport.LoadDocument(ucRptCenterIncomeSetup.aReportDT)
                    Else
                        If IsNothing(ucRptCenterIncomeSetup.aReport) Then Exit Sub
                        vvReport.LoadDocument(ucRptCenterIncomeSetup.aReport)
                    End If
                Case strProfitCenterIncomeMultiPeriod
                    Dim ucRptCenterIncomeMultiSet As ucRptCenterIncomeMultiSet = CType(objUserControl, ucRptCenterIncomeMultiSet)
                    ucRptCenterIncomeMultiSet.IsRedo = True

                    ucRptCenterIncomeMultiSet.ShowDialog()
                    If ucRptCenterIncomeMultiSet.Result = False Then Exit Sub

                    If IsNothing(ucRptCenterIncomeMultiSet.aReport) Then Exit Sub
                    ' This branch reloads vvGrapeCityReport, not vvReport. The new document is
                    ' visible only if that viewer was the one hosted in the Loaded handler, and
                    ' links in it are not handled.
                    vvGrapeCityReport.LoadDocument(ucRptCenterIncomeMultiSet.aReport)
                Case strProfitCenterAllocations
                    Dim ucRptCenterAllocSetup As ucRptCenterAllocSetup = CType(objUserControl, ucRptCenterAllocSetup)
                    ucRptCenterAllocSetup.IsRedo = True

                    ucRptCenterAllocSetup.ShowDialog()
                    If ucRptCenterAllocSetup.Result = False Then Exit Sub

                    ' IsReportAllocDT chooses the detail allocation report.
                    If ucRptCenterAllocSetup.IsReportAllocDT = True Then
                        If IsNothing(ucRptCenterAllocSetup.aReportDT) Then Exit Sub
                        vvReport.LoadDocument(ucRptCenterAllocSetup.aReportDT)
                    Else
                        If IsNothing(ucRptCenterAllocSetup.aReport) Then Exit Sub
                        vvReport.LoadDocument(ucRptCenterAllocSetup.aReport)
                    End If
                Case strMissingAllocations
                    Dim ucRptCenterMisAllocSetup As ucRptCenterMisAllocSetup = CType(objUserControl, ucRptCenterMisAllocSetup)
                    ucRptCenterMisAllocSetup.IsRedo = True

                    ucRptCenterMisAllocSetup.ShowDialog()
                    If ucRptCenterMisAllocSetup.Result = False Then Exit Sub

                    If IsNothing(ucRptCenterMisAllocSetup.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptCenterMisAllocSetup.aReport)
                Case strProfitCenterComparativetoBudget
                    Dim ucRptCentersCompareSetup As ucRptCentersCompareSetup = CType(objUserControl, ucRptCentersCompareSetup)
                    ucRptCentersCompareSetup.IsRedo = True

                    ucRptCentersCompareSetup.ShowDialog()
                    If ucRptCentersCompareSetup.Result = False Then Exit Sub

                    If IsNothing(ucRptCentersCompareSetup.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptCentersCompareSetup.aReport)
                Case strProfitCentersList
                    Dim ucRptListCenters As ucRptListCenters = CType(objUserControl, ucRptListCenters)
                    ucRptListCenters.IsRedo = True

                    ucRptListCenters.ShowDialog()
                    If ucRptListCenters.Result = False Then Exit Sub

                    If IsNothing(ucRptListCenters.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptListCenters.aReport)
                Case strRecurringInvoice
                    Dim ucRptRecurringInvoiceSetup As ucRptRecurringInvoiceSetup = CType(objUserControl, ucRptRecurringInvoiceSetup)
                    ucRptRecurringInvoiceSetup.IsRedo = True
                    ' The parent form is shown modally, as for purchase documents; only OK
                    ' continues.
                    If objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    ' strReportName is checked only after the parent dialog returns OK. A
                    ' cancelled dialog leaves the viewer unchanged whatever name the setup holds.
                    If IsNothing(ucRptRecurringInvoiceSetup.strReportName) Then
                        Exit Sub
                    End If
                    ' An unknown report name writes a console line and leaves the viewer
                    ' unchanged.
                    Select Case ucRptRecurringInvoiceSetup.strReportName
                        Case "RecurringInvoiceSummary"
                            If IsNothing(ucRptRecurringInvoiceSetup.aReport) Then Exit Sub
                            vvReport.LoadDocument(ucRptRecurringInvoiceSetup.aReport)
                        Case "RecurringInvoiceDetails"
                            If IsNothing(ucRptRecurringInvoiceSetup.aReportDT) Then Exit Sub
                            vvReport.LoadDocument(ucRptRecurringInvoiceSetup.aReportDT)
                        Case Else
                            Console.WriteLine("Invalid grade")
                    End Select
                Case strContractExpiry
                    Dim ucRptContractExpiryReport As ucRptContractExpiryReport = CType(objUserControl, ucRptContractExpiryReport)
                    ucRptContractExpiryReport.IsRedo = True
                    ' Contract expiry and reconciliation follow the purchase-documents pattern.
                    ' IsRedo is set on the setup, the parent form is shown modally, and only OK
                    ' leads to the load.
                    If objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    If IsNothing(ucRptContractExpiryReport.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptContractExpiryReport.aReport)
                Case strContractReconciliation
                    Dim ucRptContractReconciliation As ucRptContractReconciliation = CType(objUserControl, ucRptContractReconciliation)
                    ucRptContractReconciliation.IsRedo = True
                    If objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    If IsNothing(ucRptContractReconciliation.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptContractReconciliation.aReport)
                Case strInvSynBin
                    Dim winRptInvSynBin As winRptInvSynBin = CType(objUserControl, winRptInvSynBin)
                    winRptInvSynBin.IsRedo = True
                    ' Show is not modal and returns at once, so nothing is loaded into this viewer
                    ' here.
                    winRptInvSynBin.Show()
                Case strListInvService
                    Dim frmRptListInvServ As frmRptListInvServ = CType(objUserControl, frmRptListInvServ)
                    frmRptListInvServ.IsRedo = True
                    ' If Show throws, a new form is shown modally instead. On OK this viewer is
                    ' hidden, not closed.
                    Try
                        frmRptListInvServ.Show()
                    Catch ex As Exception
                        Dim frmRptListInvservNew As New frmRptListInvServ
                        If frmRptListInvservNew.ShowDialog() <> Forms.DialogResult.OK Then Exit Sub
                        ' Hiding keeps this window and its viewer alive. No code shown here makes
                        ' it visible again.
                        Me.Hide()
                    End Try

                Case strPurchaseDocuments
                    Dim ucRptOrigInvSetP As ucRptOrigInvSetP = CType(objUserControl, ucRptOrigInvSetP)
                    ucRptOrigInvSetP.IsRedo = True
                    If objParentForm.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                    If IsNothing(ucRptOrigInvSetP.aReport) Then Exit Sub
                    vvReport.LoadDocument(ucRptOrigInvSetP.aReport)
                Case strPODManagement
                    Dim winImportPODReport As winImportPODReport = CType(objUserControl, winImportPODReport)
                    winImportPODReport.IsRedo = True
                    ' The dialog result is not checked. aReport is reloaded whenever it is not
                    ' Nothing, even after a cancel.
                    objParentForm.ShowDialog()
                    If IsNothing(winImportPODReport.aReport) Then Exit Sub
                    vvReport.LoadDocument(winImportPODReport.aReport)
                Case Else
                    ' Report names with no Redo case, such as strImportPOD, reach this line. For
                    ' them, Redo only writes a console line.
                    Console.WriteLine("Invalid grade")
            End Select

        Catch ex As Exception
            ' Errors from any branch end here, including InvalidCastException from a mismatched
            ' objUserControl and NullReferenceException from a Nothing one. The viewer keeps the
            ' document it had.
            Dim dxerror As New DXChildErrorDialog
            ' Every Catch that reports an error in this class uses the same pair of calls, in this
            ' order: Show with the exception and False, then ShowDialog.
            dxerror.Show(ex, False)
            dxerror.ShowDialog()
        End Try
    End Sub
    ''' <summary>
    ''' Handles link clicks in vvReport only. The link text carries the target, usually as
    ''' semicolon-separated fields whose meaning depends on the branch. Year options are re-read
    ''' from the setup controls at click time, so they follow the current state of those controls
    ''' rather than the settings the report was built with. Splits and index reads are not inside a
    ''' Try, so a malformed link throws out of the handler.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As HyperLinkEventArgs)
        ' While strReportFilterName is Nothing, every link click is ignored.
        If Not IsNothing(strReportFilterName) Then
            Select Case strReportFilterName
                Case strDepartmentalBalanceSheet
                    ' As in the export handlers, a mismatched objUserControl throws
                    ' InvalidCastException. There is no Try around this cast, so the exception
                    ' leaves the handler.
                    Dim ucRptListBalSheetDept As ucRptListBalSheetDept = CType(objUserControl, ucRptListBalSheetDept)
                    If Not IsNothing(ucRptListBalSheetDept) Then
                        Dim strYear As String = ""
                        ' strYear follows whichever option button is checked now. If none is
                        ' checked it stays empty, and the non-history constructor is used.
                        If ucRptListBalSheetDept.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptListBalSheetDept.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptListBalSheetDept.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If
                        ' Fields 0 and 1 are passed first and field 3 last; field 2 is not used in
                        ' this branch. A link with fewer than four fields throws.
                        Dim TempArray() As String = e.HyperLink.Split(";")

                        ' Both overloads take fields 0 and 1 first and field 3 last. Only the
                        ' History overload inserts the year ID.
                        Dim newfrmRptTrialBal As frmRptGeneralDpt
                        If strYear = "History" Then
                            ' The History overload takes the history year ID before the date.
                            ' Balance sheets pass only the as-at date, with Nothing for the second
                            ' date.
                            newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListBalSheetDept.uidYearID, ucRptListBalSheetDept.dtpAsAt.DateTime, Nothing, strYear, ucRptListBalSheetDept.nudExchange.Value, TempArray(3))
                        Else
                            newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListBalSheetDept.dtpAsAt.DateTime, Nothing, strYear, ucRptListBalSheetDept.nudExchange.Value, TempArray(3))
                        End If
                        ' Show is not modal, so each click opens another independent window and
                        ' returns at once.
                        newfrmRptTrialBal.Show()
                    End If
                Case strDepartmentalIncomeSheet
                    Dim ucRptListIncomeDept As ucRptListIncomeDept = CType(objUserControl, ucRptListIncomeDept)
                    If Not IsNothing(ucRptListIncomeDept) Then
                        Dim strYear As String = ""
                        If ucRptListIncomeDept.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptListIncomeDept.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptListIncomeDept.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If
                        ' Same four-field link layout as the departmental balance sheet, with
                        ' field 2 unused.
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGeneralDpt
                        If strYear = "History" Then
                            ' Income drill-downs pass both start and finish dates, and the year ID
                            ' only for History.
                            newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListIncomeDept.uidYearID, ucRptListIncomeDept.dtpStart.DateTime, ucRptListIncomeDept.dtpFinish.DateTime, strYear, ucRptListIncomeDept.nudExchange.Value, TempArray(3))
                        Else
                            newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListIncomeDept.dtpStart.DateTime, ucRptListIncomeDept.dtpFinish.DateTime, strYear, ucRptListIncomeDept.nudExchange.Value, TempArray(3))
                        End If

                        newfrmRptTrialBal.Show()
                    End If
                Case strDepartmentalTrialBalance
                    Dim ucRptListTrialBalDept As ucRptListTrialBalDept = CType(objUserControl, ucRptListTrialBalDept)
                    If Not IsNothing(ucRptListTrialBalDept) Then
                        Dim strYear As String = ""
                        If ucRptListTrialBalDept.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptListTrialBalDept.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptListTrialBalDept.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If
                        ' The trial balance reads both the year options and optAsAt at click time,
                        ' giving four constructor calls below.
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGeneralDpt
                        ' optAsAt decides whether the as-at date is passed; otherwise both dates
                        ' are Nothing.
                        If strYear <> "History" Then
                            If ucRptListTrialBalDept.optAsAt.IsChecked = True Then
                                newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListTrialBalDept.dtpAsAt.DateTime, Nothing, strYear, ucRptListTrialBalDept.nudExchange.Value, TempArray(3))
                            Else
                                newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), Nothing, Nothing, strYear, ucRptListTrialBalDept.nudExchange.Value, TempArray(3))
                            End If
                        Else
                            If ucRptListTrialBalDept.optAsAt.IsChecked = True Then
                                newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListTrialBalDept.uidYearID, ucRptListTrialBalDept.dtpAsAt.DateTime, Nothing, strYear, ucRptListTrialBalDept.nudExchange.Value, TempArray(3))
                            Else
                                newfrmRptTrialBal = New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListTrialBalDept.uidYearID, Nothing, Nothing, strYear, ucRptListTrialBalDept.nudExchange.Value, TempArray(3))
                            End If
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                ' An empty Case in Visual Basic does not fall through to the next one. A link
                ' clicked in a departmental budgets report matches here and does nothing; it never
                ' reaches the general-ledger-by-department code below.
                Case strDepartmentalBudgets
                Case strGeneralLedgerByDepartment
                    Dim ucRptGLGeneralDpt As ucRptGLGeneralDpt = CType(objUserControl, ucRptGLGeneralDpt)
                    If Not IsNothing(ucRptGLGeneralDpt) Then
                        ' Declared here and assigned in one of the five constructor calls below,
                        ' so Show always acts on a new instance.
                        Dim newfrmRptJournal As frmRptJournal
                        ' When this report was itself opened from a drill-down, the dates, year
                        ' and rate stored on the setup at that time are used instead of its
                        ' controls.
                        If ucRptGLGeneralDpt._boolFromDrillDown = True Then
                            If ucRptGLGeneralDpt._strYear <> "History" Then
                                ' Comparing a Date with Nothing tests for the default Date value.
                                ' An unset second date therefore opens the journal for the single
                                ' date only.
                                If ucRptGLGeneralDpt._dteJournalDate2 = Nothing Then
                                    ' The whole link is converted with CInt as the journal number;
                                    ' non-integer text throws.
                                    newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGLGeneralDpt._dteJournalDate, Nothing, ucRptGLGeneralDpt._strYear, ucRptGLGeneralDpt._decExchange, False)
                                Else
                                    ' Both stored dates are passed when the second one is set. The
                                    ' year ID is left out because this path is not History.
                                    newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGLGeneralDpt._dteJournalDate, ucRptGLGeneralDpt._dteJournalDate2, ucRptGLGeneralDpt._strYear, ucRptGLGeneralDpt._decExchange, False)
                                End If
                            Else
                                If ucRptGLGeneralDpt._dteJournalDate2 = Nothing Then
                                    ' The History drill-down passes the stored _uidYear before the
                                    ' dates.
                                    newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGLGeneralDpt._uidYear, ucRptGLGeneralDpt._dteJournalDate, Nothing, ucRptGLGeneralDpt._strYear, ucRptGLGeneralDpt._decExchange, False)
                                Else
                                    newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGLGeneralDpt._uidYear, ucRptGLGeneralDpt._dteJournalDate, ucRptGLGeneralDpt._dteJournalDate2, ucRptGLGeneralDpt._strYear, ucRptGLGeneralDpt._decExchange, False)
                                End If
                            End If
                        Else
                            Dim strYear As String = ""
                            If ucRptGLGeneralDpt.optCurrentYear.IsChecked = True Then
                                strYear = "Current"
                            ElseIf ucRptGLGeneralDpt.optPreviousYear.IsChecked = True Then
                                strYear = "Previous"
                            ElseIf ucRptGLGeneralDpt.optHistoryYear.IsChecked = True Then
                                strYear = "History"
                            End If
                            ' This path passes no year ID, even when History is selected.
                            newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGLGeneralDpt.dtpStart.DateTime, ucRptGLGeneralDpt.dtpFinish.DateTime, strYear, ucRptGLGeneralDpt.nudExchange.Value, False)
                        End If
                        newfrmRptJournal.Show()
                    End If
                Case strComparativeIncomeStatementDepartment
                    Dim ucRptListBudgetIncomeDept As ucRptListBudgetIncomeDept = CType(objUserControl, ucRptListBudgetIncomeDept)
                    If Not IsNothing(ucRptListBudgetIncomeDept) Then
                        Dim strYear As String = ""
                        If ucRptListBudgetIncomeDept.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptListBudgetIncomeDept.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If
                        ' Only fields 0, 1 and 3 are used, so a link still needs at least four
                        ' fields.
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' This report has no History option, and its exchange rate is fixed at 1.
                        Dim newfrmRptTrialBal As New frmRptGeneralDpt(TempArray(0), TempArray(1), ucRptListBudgetIncomeDept.dtpStart.DateTime, ucRptListBudgetIncomeDept.dtpFinish.DateTime, strYear, 1, TempArray(3))
                        newfrmRptTrialBal.Show()
                    End If
                Case strGeneralLedgerTransaction
                    Dim ucRptGeneral As ucRptGeneral = CType(objUserControl, ucRptGeneral)
                    If Not IsNothing(ucRptGeneral) Then
                        Dim strYear As String = ""
                        ' uidYear is filled in only for History; the other year filters do not use
                        ' it.
                        Dim uidYear As New System.Guid
                        If ucRptGeneral.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptGeneral.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptGeneral.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                            uidYear = ucRptGeneral.uidYearID
                        End If

                        Dim newfrmRptJournal As frmRptJournal
                        If strYear <> "History" Then
                            ' The exchange rate is fixed at 1 for this report's drill-down.
                            newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), ucRptGeneral.dtpStart.DateTime, ucRptGeneral.dtpFinish.DateTime, strYear, 1, False)
                        Else
                            ' uidYear holds the setup's uidYearID here, because the History option
                            ' set it above.
                            newfrmRptJournal = New frmRptJournal(CInt(e.HyperLink), uidYear, ucRptGeneral.dtpStart.DateTime, ucRptGeneral.dtpFinish.DateTime, strYear, 1, False)
                        End If

                        newfrmRptJournal.Show()
                    End If
                Case strJournalEntriesTransaction
                    Dim ucRptJournalEnt As ucRptJournalEnt = CType(objUserControl, ucRptJournalEnt)
                    If Not IsNothing(ucRptJournalEnt) Then
                        ' A drill-down happens only while blnDblClick is False. It is set to True
                        ' before the document opens and is not cleared anywhere in this method.
                        ' Later clicks on this report do nothing here unless something else resets
                        ' the flag.
                        If ucRptJournalEnt.blnDblClick = False Then
                            ucRptJournalEnt.blnDblClick = True
                            ' Journal-entry links are split on commas, not on semicolons as in the
                            ' other reports. Field 0 goes to strDoccmt, 1 to strDocType, 2 to
                            ' strDocinv and 3 to strDocIDs. A link with fewer than four fields
                            ' throws IndexOutOfRangeException on the reads below.
                            Dim TempArray() As String = e.HyperLink.Split(",")
                            Dim strDoccmt As String = TempArray(0)
                            Dim strDocType As String = TempArray(1)
                            Dim strDocinv As String = TempArray(2)
                            Dim strDocIDs As String = TempArray(3)
                            ' strHType is a copy of field 1 and drives the Select below.
                            Dim strHType As String = strDocType
                            ' strHType is a String compared with Integer case values, so each
                            ' comparison converts it to a number. "0", "1" and "2" match; other
                            ' numeric text matches no case and opens nothing. Non-numeric text
                            ' throws InvalidCastException before any case runs, and there is no
                            ' Try around this Select.
                            Select Case strHType
                                Case 0
                                    Try
                                        Dim newfrmJournalEnt As New frmJournalEntry
                                        newfrmJournalEnt.Show()
                                        ' Each drill-down window is shown first and then told what
                                        ' to load. A failure in either step is caught below.
                                        newfrmJournalEnt.LoadDocument(strDoccmt)
                                    Catch ex As Exception
                                        Dim dxerror As New DXChildErrorDialog
                                        dxerror.Show(ex, False)
                                        dxerror.ShowDialog()
                                    End Try
                                Case 1
                                    Try
                                        ' strDocinv is converted to Double, so "6" and "6.0" both
                                        ' select the vendor payment lookup. Any other number opens
                                        ' strDoccmt as a purchase invoice. Non-numeric text throws
                                        ' into the Catch below.
                                        Select Case CType(strDocinv, Double)
                                            Case 6
                                                If cn.State <> ConnectionState.Open Then cn.Open()
                                                ' The count runs first, so a journal with no vendor
                                                ' payment row shows the reversed-payment message
                                                ' instead of reading an empty result. cn is opened
                                                ' only when it is not already open, and it is left
                                                ' open afterwards.
                                                Dim cmdCheck As New SqlClient.SqlCommand("SELECT Count(lngVendPayID) FROM tblVendPay WHERE lngJourID = @SQlngJourID", cn)
                                                ' CInt on strDocIDs throws on non-numeric text. The
                                                ' exception lands in the Catch of this Case 1 block.
                                                cmdCheck.Parameters.AddWithValue("@SQlngJourID", CInt(strDocIDs))
                                                ' COUNT without GROUP BY always returns one row, so
                                                ' ExecuteScalar never gives Nothing here and the
                                                ' conversion to Long succeeds. Zero means no payment
                                                ' row.
                                                Dim blnExist As Long = cmdCheck.ExecuteScalar
                                                If blnExist > 0 Then
                                                    ' The second query repeats the filter of the count
                                                    ' query and returns the payment IDs themselves.
                                                    Dim cmd As New SqlClient.SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE lngJourID = @SQlngJourID", cn)
                                                    cmd.Parameters.AddWithValue("@SQlngJourID", CInt(strDocIDs))
                                                    Dim intCash As Long
                                                    Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                                                        ' Only the first row is read. If several payments
                                                        ' share the journal ID, whichever the server returns
                                                        ' first is opened.
                                                        dr.Read()
                                                        ' If no row is returned at this point, Read returns
                                                        ' False and dr(0) throws. The Catch below reports
                                                        ' that error.
                                                        intCash = dr(0)
                                                    End Using
                                                    Dim newfrmPays As New frmPayments
                                                    newfrmPays.Show()
                                                    newfrmPays.LoadPY(intCash, "")
                                                Else
                                                    System.Windows.MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                                    ' The message appears whenever the count is zero,
                                                    ' for example when the journal has no tblVendPay row
                                                    ' at all.
                                                    Exit Sub
                                                End If
                                            Case Else
                                                ' Any numeric strDocinv other than 6, for example
                                                ' "1", opens strDoccmt as a purchase invoice.
                                                Dim newfrmPurchase As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                                                newfrmPurchase.Show()
                                                newfrmPurchase.LoadPI(strDoccmt)
                                        End Select
                                    Catch ex As Exception
                                        Dim dxerror As New DXChildErrorDialog
                                        dxerror.Show(ex, False)
                                        dxerror.ShowDialog()
                                    End Try
                                Case 2
                                    Try
                                        ' Sales-side links check for 5 rather than 6. Any other
                                        ' number opens strDoccmt as a sales invoice.
                                        Select Case CType(strDocinv, Double)
                                            Case 5
                                                Try
                                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                                    ' Same check-then-read structure for customer
                                                    ' receipts keyed by journal ID. Errors here are
                                                    ' reported by the inner Catch, which leaves the
                                                    ' handler before the outer Catch is reached.
                                                    Dim cmdCheck As New SqlClient.SqlCommand("SELECT Count(lngCustPayID) FROM tblCustPay WHERE lngJourID = @SQlngJourID", cn)
                                                    cmdCheck.Parameters.AddWithValue("@SQlngJourID", CInt(strDocIDs))
                                                    Dim blnExist As Long = cmdCheck.ExecuteScalar
                                                    If blnExist > 0 Then
                                                        Dim cmd As New SqlClient.SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE lngJourID = @SQlngJourID", cn)
                                                        cmd.Parameters.AddWithValue("@SQlngJourID", CInt(strDocIDs))
                                                        Dim intReceipt As Long
                                                        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                                                            dr.Read()
                                                            intReceipt = dr(0)
                                                        End Using
                                                        Dim newfrmReceipts As New frmReceipts
                                                        newfrmReceipts.Show()
                                                        newfrmReceipts.LoadRC(intReceipt, "", False)
                                                    Else
                                                        System.Windows.MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                                        Exit Sub
                                                    End If
                                                Catch ex As Exception
                                                    Dim dxerror As New DXChildErrorDialog
                                                    dxerror.Show(ex, False)
                                                    dxerror.ShowDialog()
                                                    Exit Sub
                                                End Try
                                            Case Else
                                                Dim newfrmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                                                newfrmSales.Show()
                                                newfrmSales.LoadInv(strDoccmt)
                                        End Select
                                    Catch ex As Exception
                                        Dim dxerror As New DXChildErrorDialog
                                        dxerror.Show(ex, False)
                                        dxerror.ShowDialog()
                                    End Try
                            End Select
                        End If
                    End If
                Case strCashBookTransaction
                    Dim ucRptCashBook As ucRptCashBook = CType(objUserControl, ucRptCashBook)
                    If Not IsNothing(ucRptCashBook) Then
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' Assigning field 0 to an Integer converts it implicitly. A non-numeric
                        ' link type throws InvalidCastException outside any Try.
                        Dim strHType As Integer = TempArray(0)
                        ' This local has the same name as the class field strDocNumber and hides
                        ' it inside this block. The email subject field is not changed.
                        Dim strDocNumber As String = TempArray(1)
                        ' Link types handled here: 0 journal entry, 1 sales document, 2 purchase
                        ' invoice, 3 inventory write-off adjustment, 5 customer receipt, 6 vendor
                        ' payment, 8 cash book batch. Any other value, including 4 and 7, opens
                        ' nothing.
                        Select Case strHType
                            Case 0
                                Dim newfrmJournalEnt As New frmJournalEntry
                                newfrmJournalEnt.Show()
                                ' Type 0 opens frmJournalEntry with field 1 as the document
                                ' number, with no Try around it.
                                newfrmJournalEnt.LoadDocument(strDocNumber)
                            Case 1
                                ' Substring(0, 2) throws ArgumentOutOfRangeException when the
                                ' document number is shorter than two characters. Numbers starting
                                ' with "CN" open as credit notes through LoadDocument; all others
                                ' open as invoices through LoadInv.
                                If strDocNumber.Substring(0, 2) = "CN" Then
                                    Dim newfrmSales As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                                    newfrmSales.Show()
                                    newfrmSales.LoadDocument(strDocNumber)
                                Else
                                    Dim newfrmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                                    newfrmSales.Show()
                                    newfrmSales.LoadInv(strDocNumber)
                                End If
                            Case 2
                                Dim newfrmPurchase As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                                newfrmPurchase.Show()
                                ' Type 2 opens field 1 as a purchase invoice, also outside any
                                ' Try.
                                newfrmPurchase.LoadPI(strDocNumber)
                            Case 3
                                Dim newfrmAdjustm As New frmInvAdjustments
                                ' The adjustment type is set before the form is shown and the
                                ' document loaded into it.
                                newfrmAdjustm.SetAdjustmentType(mEnums.PL_AdjustmentDocType.Write_Off)
                                newfrmAdjustm.Show()
                                newfrmAdjustm.LoadDocument(strDocNumber)
                            Case 5
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                    ' Receipts are looked up by strSource equal to the document
                                    ' number, not by journal ID as in the journal-entries branch.
                                    ' A count of zero is treated as a reversed receipt and only
                                    ' shows a message.
                                    Dim cmdCheck As New SqlClient.SqlCommand("SELECT Count(lngCustPayID) FROM tblCustPay WHERE strSource = @SQstrSource", cn)
                                    cmdCheck.Parameters.AddWithValue("@SQstrSource", strDocNumber)
                                    Dim blnExist As Long = cmdCheck.ExecuteScalar
                                    If blnExist > 0 Then
                                        ' The read uses a second parameter name, @SQstrDocNumber,
                                        ' bound to the same value as the count query's
                                        ' @SQstrSource.
                                        Dim cmd As New SqlClient.SqlCommand("SELECT lngCustPayID FROM tblCustPay WHERE strSource = @SQstrDocNumber", cn)
                                        cmd.Parameters.AddWithValue("@SQstrDocNumber", strDocNumber)
                                        Dim intReceipt As Long
                                        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                                            dr.Read()
                                            ' If several receipts share the same strSource, only
                                            ' the first row returned is opened.
                                            intReceipt = dr(0)
                                        End Using
                                        Dim newfrmReceipts As New frmReceipts
                                        newfrmReceipts.Show()
                                        newfrmReceipts.LoadRC(intReceipt, "", False)
                                    Else
                                        ' A zero count opens no window. Only this message appears.
                                        System.Windows.MessageBox.Show("No Drill-Down is Available on this Document as the Receipt has been Reversed.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                    End If

                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try
                            Case 6
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()

                                    ' Vendor payments are matched on strSource in the same way. A
                                    ' zero count shows the reversed-payment message.
                                    Dim cmdCheck As New SqlClient.SqlCommand("SELECT Count(lngVendPayID) FROM tblVendPay WHERE strSource = @SQstrSource", cn)
                                    cmdCheck.Parameters.AddWithValue("@SQstrSource", strDocNumber)
                                    Dim blnExist As Long = cmdCheck.ExecuteScalar
                                    If blnExist > 0 Then
                                        Dim cmd As New SqlClient.SqlCommand("SELECT lngVendPayID FROM tblVendPay WHERE strSource = @SQstrDocNumber", cn)
                                        cmd.Parameters.AddWithValue("@SQstrDocNumber", strDocNumber)
                                        Dim intCash As Long
                                        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                                            dr.Read()
                                            intCash = dr(0)
                                        End Using
                                        Dim newfrmPays As New frmPayments
                                        newfrmPays.Show()
                                        newfrmPays.LoadPY(intCash, "")
                                    Else
                                        System.Windows.MessageBox.Show("No Drill-Down is Available on this Document as the Payment has been Reversed.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)

                                    End If


                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try
                            Case 8
                                Dim newfrmCashBtch As New frmCashBookBatch
                                newfrmCashBtch.Show()
                                ' Type 8 links open a cash book batch by document number, outside
                                ' any Try.
                                newfrmCashBtch.LoadDocument(strDocNumber)
                        End Select
                    End If
                Case strSalesTaxesTransaction
                    Dim ucRptTaxes As ucRptTaxes = CType(objUserControl, ucRptTaxes)
                    If Not IsNothing(ucRptTaxes) Then
                        ' Tax links are split on semicolons and need at least four fields.
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim strDoccmt As String = TempArray(0)
                        Dim strDocType As String = TempArray(1)
                        Dim strDocinv As String = TempArray(2)
                        ' The fourth field is converted to Long before the link type is examined.
                        ' Every tax link, including journal entries, must therefore carry a
                        ' numeric fourth field, or the handler throws outside any Try.
                        Dim strDocIDs As Long = CType(TempArray(3), Long)
                        Dim strHType As String = strDocType
                        ' Example: for strHType "6", cases 0, 1 and 2 do not match, so the inner
                        ' Select under Case Else runs and opens a journal entry.
                        Select Case strHType
                            Case 0
                                Try
                                    Dim newfrmJournalEnt As New frmJournalEntry
                                    newfrmJournalEnt.Show()
                                    newfrmJournalEnt.LoadDocument(strDoccmt)
                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try
                            Case 1
                                Try
                                    ' A strDocinv of "6" opens the payment given by strDocIDs. Any
                                    ' other number opens strDoccmt as a purchase invoice.
                                    Select Case CType(strDocinv, Double)
                                        Case 6
                                            Dim newfrmPays As New frmPayments
                                            newfrmPays.Show()
                                            ' The fourth field goes straight to LoadPY as the
                                            ' payment ID, with no lookup or reversal check. The
                                            ' journal-entries branch, by contrast, first resolves
                                            ' the payment from the journal ID.
                                            newfrmPays.LoadPY(strDocIDs, "")
                                        Case Else
                                            Dim newfrmPurchase As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                                            newfrmPurchase.Show()
                                            newfrmPurchase.LoadPI(strDoccmt)
                                    End Select
                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try
                            Case 2
                                Try
                                    Select Case CType(strDocinv, Double)
                                        Case 5
                                            Try
                                                Dim newfrmReceipts As New frmReceipts
                                                newfrmReceipts.Show()
                                                ' The fourth field is used directly as the receipt
                                                ' ID, with no lookup.
                                                newfrmReceipts.LoadRC(strDocIDs, "", False)
                                            Catch ex As Exception
                                                Dim dxerror As New DXChildErrorDialog
                                                dxerror.Show(ex, False)
                                                dxerror.ShowDialog()
                                                Exit Sub
                                            End Try
                                        Case Else
                                            Dim newfrmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                                            newfrmSales.Show()
                                            ' Any strDocinv other than 5 opens strDoccmt as a
                                            ' sales invoice.
                                            newfrmSales.LoadInv(strDoccmt)
                                    End Select

                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try
                            Case Else
                                ' Link types other than 0, 1 and 2 reach this inner Select. Type 6
                                ' opens a journal entry; types 3 and 5 open a cash book batch only
                                ' when the document number starts with "JE". Every other type
                                ' opens nothing.
                                Select Case strHType
                                    Case 6
                                        Try
                                            Dim newfrmJournalEnt As New frmJournalEntry
                                            newfrmJournalEnt.Show()
                                            newfrmJournalEnt.LoadDocument(strDoccmt)
                                        Catch ex As Exception
                                            Dim dxerror As New DXChildErrorDialog
                                            dxerror.Show(ex, False)
                                            dxerror.ShowDialog()
                                        End Try
                                    Case 3, 5
                                        ' Substring(0, 2) throws when the document number has
                                        ' fewer than two characters. That exception is raised
                                        ' before the inner Try and escapes the handler.
                                        If strDoccmt.Substring(0, 2) = "JE" Then
                                            Try
                                                Dim newfrmCashBtch As New frmCashBookBatch
                                                newfrmCashBtch.Show()
                                                newfrmCashBtch.LoadDocument(strDoccmt)
                                            Catch ex As Exception
                                                Dim dxerror As New DXChildErrorDialog
                                                dxerror.Show(ex, False)
                                                dxerror.ShowDialog()
                                            End Try
                                        End If
                                End Select
                        End Select
                    End If
                Case strDocumentTransaction
                    Dim ucRptDocTrans As ucRptDocTrans = CType(objUserControl, ucRptDocTrans)
                    If Not IsNothing(ucRptDocTrans) Then
                        Dim strFilterType As String
                        ' uidYear is overwritten only on the History path, and only when the query
                        ' returns a row.
                        Dim uidYear As New System.Guid
                        ' IsChecked is a nullable Boolean, and .Value throws
                        ' InvalidOperationException if the option is in its indeterminate state.
                        Dim blnEntDate As Boolean = ucRptDocTrans.optEntDate.IsChecked.Value
                        ' Field 0 is the journal number and field 1 the date. The other fields are
                        ' not read.
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' Field 1 is the date that picks the year filter. A date on or after
                        ' dteCurrentYearBegan is "Current"; one on or after dteLYStarted is
                        ' "Previous"; anything earlier is "History". If dteLYStarted precedes
                        ' dteCurrentYearBegan, a current-year date also passes the second test, so
                        ' the tests must stay in this order. CType from String to Date follows the
                        ' current culture, and a date that does not parse throws outside any Try.
                        If CType(TempArray(1), Date) >= mSysVariables.dteCurrentYearBegan Then
                            strFilterType = "Current"
                            ' Field 0 is converted with CInt as the journal number.
                            Dim newfrmRptJournEnt As New frmRptJournal(CInt(TempArray(0)), ucRptDocTrans.dtpStart.DateTime, ucRptDocTrans.dtpFinish.DateTime, strFilterType, 1, blnEntDate)
                            newfrmRptJournEnt.Show()
                        Else
                            ' Example: a link date after dteLYStarted but before
                            ' dteCurrentYearBegan fails the first test, passes this one, and opens
                            ' the journal with "Previous".
                            If CType(TempArray(1), Date) >= mSysVariables.dteLYStarted Then
                                strFilterType = "Previous"
                                Dim newfrmRptJournEnt As New frmRptJournal(CInt(TempArray(0)), ucRptDocTrans.dtpStart.DateTime, ucRptDocTrans.dtpFinish.DateTime, strFilterType, 1, blnEntDate)
                                newfrmRptJournEnt.Show()
                            Else
                                strFilterType = "History"
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    ' For history dates, the year is the tblAcctHist row whose
                                    ' dteYearStart to dteYearEnd range contains the date; BETWEEN
                                    ' includes both ends. If no row matches or the query fails,
                                    ' uidYear keeps the value it was declared with, and the
                                    ' journal report below still opens with it.
                                    Dim Cmd As New SqlClient.SqlCommand("SELECT uidYearID FROM tblAcctHist WHERE @SQGRVDate BETWEEN dteYearStart AND dteYearEnd ", cn)
                                    Cmd.Parameters.AddWithValue("@SQGRVDate", CType(TempArray(1), Date))
                                    ' SingleRow asks for one row. If year ranges overlap,
                                    ' whichever row the server returns first is used.
                                    Using dr As SqlClient.SqlDataReader = Cmd.ExecuteReader(CommandBehavior.SingleRow)
                                        dr.Read()
                                        ' Read returns False when there is no row, and HasRows
                                        ' guards the dr(0) read in that case.
                                        If dr.HasRows = True Then uidYear = dr(0)
                                        dr.Close()
                                    End Using
                                Catch ex As Exception
                                    Dim dxerror As New DXChildErrorDialog
                                    dxerror.Show(ex, False)
                                    dxerror.ShowDialog()
                                End Try

                                Dim newfrmRptJournEnt As New frmRptJournal(CInt(TempArray(0)), uidYear, ucRptDocTrans.dtpStart.DateTime, ucRptDocTrans.dtpFinish.DateTime, strFilterType, 1, blnEntDate)
                                newfrmRptJournEnt.Show()
                            End If
                        End If
                    End If
                ' A link in the departmental comparative income report matches this empty case and
                ' opens nothing. It does not run the budgets branch that follows, because Visual
                ' Basic cases never fall through.
                Case strDepartmentalIncomeComparative
                Case strBudgets
                    Dim ucRptBudgetIncomeSetup As ucRptBudgetIncomeSetup = CType(objUserControl, ucRptBudgetIncomeSetup)
                    If Not IsNothing(ucRptBudgetIncomeSetup) Then
                        Dim strYear As String = ""
                        If ucRptBudgetIncomeSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptBudgetIncomeSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' Budgets pass True as the last argument, while the comparative reports
                        ' below pass False.
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptBudgetIncomeSetup.dtpStart.DateTime, ucRptBudgetIncomeSetup.dtpFinish.DateTime, strYear, 1, True)
                        ucRptGLTrans.Show()
                    End If
                Case strComparativeIncomeStatement
                    Dim ucRptBudgetIncomeSetup As ucRptBudgetIncomeSetup = CType(objUserControl, ucRptBudgetIncomeSetup)
                    If Not IsNothing(ucRptBudgetIncomeSetup) Then
                        Dim strYear As String = ""
                        If ucRptBudgetIncomeSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptBudgetIncomeSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' The drill-down passes the setup's start and finish dates, a rate of 1
                        ' and False. Only the year comes from the options.
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptBudgetIncomeSetup.dtpStart.DateTime, ucRptBudgetIncomeSetup.dtpFinish.DateTime, strYear, 1, False)
                        ucRptGLTrans.Show()
                    End If
                Case strContractIncome
                    Dim winRptGLContractsIncomeSetup As winRptGLContractsIncomeSetup = CType(objUserControl, winRptGLContractsIncomeSetup)
                    If Not IsNothing(winRptGLContractsIncomeSetup) Then
                        Dim strYear As String = ""
                        If winRptGLContractsIncomeSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf winRptGLContractsIncomeSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), winRptGLContractsIncomeSetup.dtpStart.DateTime, winRptGLContractsIncomeSetup.dtpFinish.DateTime, strYear, 1, False)
                        ucRptGLTrans.Show()
                    End If
                ' Links in the fiscal comparative income statement stop at this empty case and
                ' open nothing. The comparative budget balance sheet code below is not shared with
                ' them.
                Case strFiscalComparativeIncomeStatement
                Case strComparativeBudgetBalanceSheet
                    Dim ucRptBudgetBalanceSheet As ucRptBudgetBalanceSheet = CType(objUserControl, ucRptBudgetBalanceSheet)
                    If Not IsNothing(ucRptBudgetBalanceSheet) Then
                        Dim strYear As String = ""
                        If ucRptBudgetBalanceSheet.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptBudgetBalanceSheet.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' The comparative budget balance sheet passes its start and finish dates,
                        ' a rate of 1 and False.
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptBudgetBalanceSheet.dtpStart.DateTime, ucRptBudgetBalanceSheet.dtpFinish.DateTime, strYear, 1, False)
                        ucRptGLTrans.Show()
                    End If
                Case strBalanceSheet
                    Dim ucRptBalSheet As ucRptBalSheet = CType(objUserControl, ucRptBalSheet)
                    If Not IsNothing(ucRptBalSheet) Then
                        Dim strYear As String = ""
                        If ucRptBalSheet.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptBalSheet.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptBalSheet.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear <> "History" Then
                            ' Balance-sheet drill-down passes only the as-at date. History uses
                            ' the overload with the year ID and no trailing Boolean.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptBalSheet.dtpAsAt.DateTime, Nothing, strYear, ucRptBalSheet.nudExchange.Value, False)
                        Else
                            ' The History overload passes the year ID and the as-at date, with
                            ' Nothing as the second date.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptBalSheet.uidYearID, ucRptBalSheet.dtpAsAt.DateTime, Nothing, strYear, ucRptBalSheet.nudExchange.Value)
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strComparativeBalanceSheet
                    Dim ucRptBalSheetComp As ucRptBalSheetComp = CType(objUserControl, ucRptBalSheetComp)
                    If Not IsNothing(ucRptBalSheetComp) Then
                        Dim strYear As String = ""
                        If ucRptBalSheetComp.optCurrentYear1.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptBalSheetComp.optPreviousYear1.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptBalSheetComp.optHistoryYear1.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' Only fields 0, 1 and 2 are named. Field 3 is not read, so three fields
                        ' are enough.
                        Dim strNam As String = TempArray(0)
                        Dim strDr1 As String = TempArray(1)
                        Dim strPer As String = TempArray(2)

                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            ' Field 2 names the period. "Per1" uses the first period's year ID and
                            ' date; any other value uses the second period's.
                            If strPer = "Per1" Then
                                newfrmRptTrialBal = New frmRptGLTransactions(strNam, strDr1, ucRptBalSheetComp.uidYearID1, ucRptBalSheetComp.dtpAsAt1.DateTime, Nothing, strYear, ucRptBalSheetComp.nudExchange.Value)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(strNam, strDr1, ucRptBalSheetComp.uidYearID2, ucRptBalSheetComp.dtpAsAt2.DateTime, Nothing, strYear, ucRptBalSheetComp.nudExchange.Value)
                            End If
                        Else
                            If strPer = "Per1" Then
                                newfrmRptTrialBal = New frmRptGLTransactions(strNam, strDr1, ucRptBalSheetComp.dtpAsAt1.DateTime, Nothing, strYear, ucRptBalSheetComp.nudExchange.Value, False)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(strNam, strDr1, ucRptBalSheetComp.dtpAsAt2.DateTime, Nothing, strYear, ucRptBalSheetComp.nudExchange.Value, False)
                            End If
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strIncomeStatement
                    Dim ucRptIncome As ucRptIncome = CType(objUserControl, ucRptIncome)
                    If Not IsNothing(ucRptIncome) Then
                        Dim strYear As String = ""
                        If ucRptIncome.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptIncome.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptIncome.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            ' History income drill-downs pass the year ID before the start and
                            ' finish dates.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncome.uidYearID, ucRptIncome.dtpStart.DateTime, ucRptIncome.dtpFinish.DateTime, strYear, ucRptIncome.nudExchange.Value)
                        Else
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncome.dtpStart.DateTime, ucRptIncome.dtpFinish.DateTime, strYear, ucRptIncome.nudExchange.Value, False)
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strComparativeIncomeStatementFinance
                    Dim ucRptIncomeCompSetup As ucRptIncomeCompSetup = CType(objUserControl, ucRptIncomeCompSetup)
                    If Not IsNothing(ucRptIncomeCompSetup) Then
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim strYear As String = ""
                        ' Field 2 chooses which period's year options are read. A value other than
                        ' "Per1" or "Per2" leaves strYear empty and falls to the non-history,
                        ' second-period call below.
                        If TempArray(2) = "Per1" Then
                            If ucRptIncomeCompSetup.optCurrentYear1.IsChecked = True Then
                                strYear = "Current"
                            ElseIf ucRptIncomeCompSetup.optPreviousYear1.IsChecked = True Then
                                strYear = "Previous"
                            ElseIf ucRptIncomeCompSetup.optHistoryYear1.IsChecked = True Then
                                strYear = "History"
                            End If
                        ElseIf TempArray(2) = "Per2" Then
                            If ucRptIncomeCompSetup.optCurrentYear2.IsChecked = True Then
                                strYear = "Current"
                            ElseIf ucRptIncomeCompSetup.optPreviousYear2.IsChecked = True Then
                                strYear = "Previous"
                            ElseIf ucRptIncomeCompSetup.optHistoryYear2.IsChecked = True Then
                                strYear = "History"
                            End If
                        End If

                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            If TempArray(2) = "Per1" Then
                                ' "Per1" uses the first period's year ID and dates. Any other
                                ' value uses the second period's.
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeCompSetup.uidYearID1, ucRptIncomeCompSetup.dtpStart1.DateTime, ucRptIncomeCompSetup.dtpFinish1.DateTime, strYear, ucRptIncomeCompSetup.nudExchange.Value)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeCompSetup.uidYearID2, ucRptIncomeCompSetup.dtpStart2.DateTime, ucRptIncomeCompSetup.dtpFinish2.DateTime, strYear, ucRptIncomeCompSetup.nudExchange.Value)
                            End If
                        Else
                            If TempArray(2) = "Per1" Then
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeCompSetup.dtpStart1.DateTime, ucRptIncomeCompSetup.dtpFinish1.DateTime, strYear, ucRptIncomeCompSetup.nudExchange.Value, False)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeCompSetup.dtpStart2.DateTime, ucRptIncomeCompSetup.dtpFinish2.DateTime, strYear, ucRptIncomeCompSetup.nudExchange.Value, False)
                            End If
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                ' Multi-period income statement links match here and are ignored. Execution does
                ' not continue into the gross profit branch.
                Case strMultiPeriodIncomeStatement
                Case strGrossProfitIncomeStatement
                    Dim ucRptIncomeGP As ucRptIncomeGP = CType(objUserControl, ucRptIncomeGP)
                    If Not IsNothing(ucRptIncomeGP) Then
                        Dim strYear As String = ""
                        If ucRptIncomeGP.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptIncomeGP.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptIncomeGP.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            ' Gross profit follows the same History split as the income statement.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeGP.uidYearID, ucRptIncomeGP.dtpStart.DateTime, ucRptIncomeGP.dtpFinish.DateTime, strYear, ucRptIncomeGP.nudExchange.Value)
                        Else
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeGP.dtpStart.DateTime, ucRptIncomeGP.dtpFinish.DateTime, strYear, ucRptIncomeGP.nudExchange.Value, False)
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strMiniIncomeStatement
                    Dim ucRptIncomeMini As ucRptIncomeMini = CType(objUserControl, ucRptIncomeMini)
                    If Not IsNothing(ucRptIncomeMini) Then
                        Dim strYear As String = ""
                        If ucRptIncomeMini.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptIncomeMini.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptIncomeMini.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeMini.uidYearID, ucRptIncomeMini.dtpStart.DateTime, ucRptIncomeMini.dtpFinish.DateTime, strYear, ucRptIncomeMini.nudExchange.Value)
                        Else
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptIncomeMini.dtpStart.DateTime, ucRptIncomeMini.dtpFinish.DateTime, strYear, ucRptIncomeMini.nudExchange.Value, False)
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strTrialBalance
                    Dim ucRptTrialBal As ucRptTrialBal = CType(objUserControl, ucRptTrialBal)
                    If Not IsNothing(ucRptTrialBal) Then
                        Dim strYear As String = ""
                        If ucRptTrialBal.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptTrialBal.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptTrialBal.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear <> "History" Then
                            ' optAsAt decides whether the as-at date is passed; otherwise both
                            ' dates are Nothing.
                            If ucRptTrialBal.optAsAt.IsChecked = True Then
                                ' With optAsAt checked, only the as-at date is passed.
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptTrialBal.dtpAsAt.DateTime, Nothing, strYear, ucRptTrialBal.nudExchange.Value, False)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), Nothing, Nothing, strYear, ucRptTrialBal.nudExchange.Value, False)
                            End If
                        Else
                            If ucRptTrialBal.optAsAt.IsChecked = True Then
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptTrialBal.uidYearID, ucRptTrialBal.dtpAsAt.DateTime, Nothing, strYear, ucRptTrialBal.nudExchange.Value)
                            Else
                                newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptTrialBal.uidYearID, Nothing, Nothing, strYear, ucRptTrialBal.nudExchange.Value)
                            End If
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strPeriodicMovement
                    Dim ucRptTrialBalMovement As ucRptTrialBalMovement = CType(objUserControl, ucRptTrialBalMovement)
                    If Not IsNothing(ucRptTrialBalMovement) Then
                        Dim strYear As String = ""
                        If ucRptTrialBalMovement.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptTrialBalMovement.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        ElseIf ucRptTrialBalMovement.optHistoryYear.IsChecked = True Then
                            strYear = "History"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim newfrmRptTrialBal As frmRptGLTransactions
                        If strYear = "History" Then
                            ' Periodic movement uses dtpFrom and dtpTo rather than start and
                            ' finish dates.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptTrialBalMovement.uidYearID, ucRptTrialBalMovement.dtpFrom.DateTime, ucRptTrialBalMovement.dtpTo.DateTime, strYear, ucRptTrialBalMovement.nudExchange.Value)
                        Else
                            ' Non-history movement uses dtpFrom and dtpTo, with False as the last
                            ' argument.
                            newfrmRptTrialBal = New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptTrialBalMovement.dtpFrom.DateTime, ucRptTrialBalMovement.dtpTo.DateTime, strYear, ucRptTrialBalMovement.nudExchange.Value, False)
                        End If
                        newfrmRptTrialBal.Show()
                    End If
                Case strProfitCenterIncome
                    Dim ucRptCenterIncomeSetup As ucRptCenterIncomeSetup = CType(objUserControl, ucRptCenterIncomeSetup)
                    If Not IsNothing(ucRptCenterIncomeSetup) Then
                        Dim strYear As String = ""
                        If ucRptCenterIncomeSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptCenterIncomeSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' The exchange rate is fixed at 1 and there is no History option for
                        ' profit center drill-downs.
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptCenterIncomeSetup.dtpStart.DateTime, ucRptCenterIncomeSetup.dtpFinish.DateTime, strYear, 1, False)
                        ' Each click opens a new transactions window.
                        ucRptGLTrans.Show()
                    End If
                ' Profit center multi-period links end at this empty case and open nothing.
                Case strProfitCenterIncomeMultiPeriod
                Case strProfitCenterAllocations
                    Dim ucRptCenterAllocSetup As ucRptCenterAllocSetup = CType(objUserControl, ucRptCenterAllocSetup)
                    If Not IsNothing(ucRptCenterAllocSetup) Then
                        Dim strYear As String = ""
                        If ucRptCenterAllocSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptCenterAllocSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptCenterAllocSetup.dtpStart.DateTime, ucRptCenterAllocSetup.dtpFinish.DateTime, strYear, 1, False)
                        ucRptGLTrans.Show()
                    End If
                ' strMissingAllocations links match this empty case and open nothing.
                Case strMissingAllocations
                Case strProfitCenterComparativetoBudget
                    Dim ucRptCentersCompareSetup As ucRptCentersCompareSetup = CType(objUserControl, ucRptCentersCompareSetup)
                    If Not IsNothing(ucRptCentersCompareSetup) Then
                        Dim strYear As String = ""
                        If ucRptCentersCompareSetup.optCurrentYear.IsChecked = True Then
                            strYear = "Current"
                        ElseIf ucRptCentersCompareSetup.optPreviousYear.IsChecked = True Then
                            strYear = "Previous"
                        End If

                        Dim TempArray() As String = e.HyperLink.Split(";")
                        Dim ucRptGLTrans As New frmRptGLTransactions(TempArray(0), TempArray(1), ucRptCentersCompareSetup.dtpStart.DateTime, ucRptCentersCompareSetup.dtpFinish.DateTime, strYear, 1, False)
                        ucRptGLTrans.Show()
                    End If
                ' Profit center list links match this empty case and open nothing.
                Case strProfitCentersList
                Case strRecurringInvoice
                    Dim ucRptRecurringInvoiceSetup As ucRptRecurringInvoiceSetup = CType(objUserControl, ucRptRecurringInvoiceSetup)
                    If Not IsNothing(ucRptRecurringInvoiceSetup) Then
                        Dim TempArray() As String = e.HyperLink.Split(";")
                        ' The form is opened with its parameterless constructor, so nothing from
                        ' the link reaches it.
                        Dim newfrmRptGeneralDpt As New frmRptGeneralDpt
                        newfrmRptGeneralDpt.Show()
                    End If
                Case strPODManagement
                    Dim winImportPODReport As winImportPODReport = CType(objUserControl, winImportPODReport)
                    If Not IsNothing(winImportPODReport) Then
                        ' The whole link is the document number handed to the loader. These
                        ' prefixes carry no hyphen. "IJB" does not start with "IN", so the order
                        ' of the checks does not hide it. A link with any other prefix opens
                        ' nothing.
                        If e.HyperLink.ToString.StartsWith("DA") Then
                            ' The whole link is passed to LoadDeliveryAdvice as the document
                            ' number.
                            Dim newfrmSalesDeliveryAdvice As New frmSalesDeliveryAdvice
                            newfrmSalesDeliveryAdvice.Show()
                            newfrmSalesDeliveryAdvice.LoadDeliveryAdvice(e.HyperLink)
                        ElseIf e.HyperLink.ToString.StartsWith("IN") Then
                            Dim newfrmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                            newfrmSales.Show()
                            newfrmSales.LoadInv(e.HyperLink)
                        ElseIf e.HyperLink.ToString.StartsWith("IJB") Then
                            ' The view model is fully set up, with target document number, loading
                            ' flag and LoadInvoiceJob, before the view is built from it.
                            Dim createquotationviewmodel As New Global.Palladium.ViewModels.CreateQuotationViewModel(Global.Palladium.Common.Enums.WSTransactionType.IJB, False)
                            ' The full link text becomes the document number to navigate to.
                            createquotationviewmodel.DocNumberForNavigate = e.HyperLink.ToString
                            createquotationviewmodel.IsLoadingJob = True
                            createquotationviewmodel.LoadInvoiceJob(True)

                            Dim createQuotationNew As New Global.Palladium.Views.Workshop.CreateQuotation(createquotationviewmodel)
                            createQuotationNew.Show()
                        End If
                    End If
                Case strImportPOD
                    Dim winPODImportDocument As winPODImportDocument = CType(objUserControl, winPODImportDocument)
                    If Not IsNothing(winPODImportDocument) Then
                        ' Import POD links must include the hyphen ("DA-" or "IN-"); other links
                        ' open nothing.
                        If e.HyperLink.ToString.StartsWith("DA-") Then
                            Dim newfrmSalesDeliveryAdvice As New frmSalesDeliveryAdvice
                            newfrmSalesDeliveryAdvice.Show()
                            ' The whole link, hyphen included, is passed to the loader.
                            newfrmSalesDeliveryAdvice.LoadDeliveryAdvice(e.HyperLink)
                        ElseIf e.HyperLink.ToString.StartsWith("IN-") Then
                            Dim newfrmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                            newfrmSales.Show()
                            newfrmSales.LoadInv(e.HyperLink)

                        End If
                    End If
                ' An unmatched report name writes a console line only.
                Case Else
                    Console.WriteLine("Invalid grade")
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Any mouse button pressed on the element wired to this handler brings MainForm forward. This
    ''' window is not closed or hidden.
    ''' </summary>
    Private Sub PbxError_OnMouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ' The main form is restored first, because bringing a minimized window to the front leaves
        ' it minimized.
        If MainForm.WindowState = Forms.FormWindowState.Minimized Then
            MainForm.WindowState = Forms.FormWindowState.Normal
        End If
        ' BringToFront runs whether or not the form was minimized.
        MainForm.BringToFront()
    End Sub
End Class
End Namespace
