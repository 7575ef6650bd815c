' Hosts an ActiveReports Windows Forms viewer in a WPF window and turns menu clicks into PDF,
' Excel or Word exports, or email sends, through clExportReports. On load, both viewer instances
' get the same layout settings, and the visible Windows Forms host receives its viewer as its
' child. Every export handler first builds a subject from the current company name, adding
' strDocNumber only when blnChangeSubjectDocNum is set. Excel export and Redo branch on
' strReportFilterName and cast objUserControl to the matching setup control, so callers must set
' both fields before those menus are used. Redo also needs objParentForm.
Imports Microsoft.Win32
Imports System.Drawing
Imports GrapeCity.ActiveReports
Imports System.Windows.Controls.Primitives
Imports System.Windows.Controls
Imports System.Windows

Public Class RptReportViewer

    ''' <summary>
    ''' Compared against the Common report-name constants. When it is Nothing, both Excel handlers
    ''' and Redo return without doing anything.
    ''' </summary>
    Public strReportFilterName As String
    ''' <summary>
    ''' Its Document feeds the PDF and Word exports and the fallback Excel export, and Redo reloads
    ''' it with a regenerated report.
    ''' </summary>
    Public vvReport As GrapeCity.ActiveReports.Viewer.Win.Viewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer
    ''' <summary>
    ''' Attached only when wfhGrapeCityReportViewer is visible and wfhReportViewer is not. None of
    ''' the export or Redo handlers read its document.
    ''' </summary>
    Friend WithEvents vvGrapeCityReport As GrapeCity.ActiveReports.Viewer.Win.Viewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer
    ''' <summary>
    ''' Must be the setup control type that matches strReportFilterName. CType on a mismatched type
    ''' throws InvalidCastException, while Nothing casts to Nothing.
    ''' </summary>
    Public objUserControl As Object
    ''' <summary>
    ''' Declared as Object, so the ShowDialog call in Redo is resolved by late binding at run time.
    ''' </summary>
    Public objParentForm As Object
    Friend blnChangeSubjectDocNum As Boolean = False
    Friend strDocNumber As String = ""
    ''' <summary>
    ''' Passed as the last argument of the email exports only. The handlers' local strSubject
    ''' shadows this field, which is why they write Me.strSubject.
    ''' </summary>
    Friend strSubject As String = ""
    ''' <summary>
    ''' Starts empty and is replaced by the constructor's list when one is given. Only the email
    ''' handlers pass it on.
    ''' </summary>
    Private lstFilePaths As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Both viewers receive identical settings. The size 1190x483 is only a starting value, because
    ''' Dock Fill makes the host decide the final size. wfhReportViewer is checked first, so if both
    ''' hosts are visible only vvReport is shown. If neither is visible, no host gets a child.
    ''' </summary>
    Private Sub RptReportViewer_OnLoaded(sender As Object, e As RoutedEventArgs)

        vvReport.CurrentPage = 0
        vvReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvReport.GalleyMode = False
        vvReport.HyperlinkUnderline = False
        vvReport.Location = New System.Drawing.Point(3, 3)
        vvReport.Name = "Viewer1"
        vvReport.PreviewPages = 0
        ' Each sidebar panel's context menu is cleared and its width pinned to 180, the same as
        ' the sidebar itself.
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

        ' The host's Visibility must already be set, by XAML or by the caller before load, for the
        ' right viewer to be attached.
        If (wfhReportViewer.Visibility = Visibility.Visible) Then
            wfhReportViewer.Child = vvReport
        Else
            If (wfhGrapeCityReportViewer.Visibility = Visibility.Visible) Then
                wfhGrapeCityReportViewer.Child = vvGrapeCityReport
            End If
        End If

    End Sub

    Private Sub MenuItemEmailPdf_OnClick(sender As Object, e As RoutedEventArgs)
        ' Example: company "ABC" with strDocNumber "INV100" gives "ABC INV100" when the flag is
        ' on, and "ABC - " when it is off.
        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        ' True marks an email send. lstFilePaths supplies extra attachments, and Me.strSubject is
        ' the field value rather than the local subject.
        Call clExportReports.arSectionExportToPDF(strSubject, Me.vvReport.Document, True, lstFilePaths, Me.strSubject)
    End Sub

    Private Sub MenuItemEmailExcel_OnClick(sender As Object, e As RoutedEventArgs)
        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        ' Unlike PDF and Word, Excel takes its document from the setup control's aReportExport for
        ' known report names, not from the viewer.
        If Not IsNothing(strReportFilterName) Then
            Select Case strReportFilterName
                Case Common.strBalanceSheet
                    ' If objUserControl is Nothing, the cast gives Nothing and the IsNothing guard
                    ' skips the export silently.
                    Dim ctlRptBalSheet As ucRptBalSheetSetup = CType(objUserControl, ucRptBalSheetSetup)
                    If Not IsNothing(ctlRptBalSheet) Then
                        If Not IsNothing(ctlRptBalSheet.aReportExport) Then
                            ' Balance sheet, trial balance and income statement pass
                            ' aReportExport.Document. The summary, detail and aged cases pass
                            ' aReportExport itself, so match the existing shape when adding a
                            ' case.
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptBalSheet.aReportExport.Document, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                Case Common.strTrialBalance
                    Dim ctlRptTrial As ucRptTrialBalSetup = CType(objUserControl, ucRptTrialBalSetup)
                    If Not IsNothing(ctlRptTrial) Then
                        If Not IsNothing(ctlRptTrial.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptTrial.aReportExport.Document, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                Case Common.strIncomeStatement
                    Dim ctlRptIncome As ucRptIncomeSetup = CType(objUserControl, ucRptIncomeSetup)
                    If Not IsNothing(ctlRptIncome) Then
                        If Not IsNothing(ctlRptIncome.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncome.aReportExport.Document, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                Case Common.strIncomeSummary
                    Dim ctlRptIncomeSummary As ucRptIncomeSumSet = CType(objUserControl, ucRptIncomeSumSet)
                    If Not IsNothing(ctlRptIncomeSummary) Then
                        If Not IsNothing(ctlRptIncomeSummary.aReportExport) Then
                            ' From here on, aReportExport is passed directly rather than through
                            ' its Document property.
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncomeSummary.aReportExport, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                Case Common.strIncomeDetail
                    Dim ctlRptIncomeDetail As ucRptIncomeDTSet = CType(objUserControl, ucRptIncomeDTSet)
                    If Not IsNothing(ctlRptIncomeDetail) Then
                        If Not IsNothing(ctlRptIncomeDetail.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncomeDetail.aReportExport, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                Case Common.strSummaryAgeAnalysis
                    Dim ctlRptSumAgeAnalysis As ucRptAgedSet = CType(objUserControl, ucRptAgedSet)
                    If Not IsNothing(ctlRptSumAgeAnalysis) Then
                        If Not IsNothing(ctlRptSumAgeAnalysis.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptSumAgeAnalysis.aReportExport, True, lstFilePaths, Me.strSubject)
                        End If
                    End If

                ' Any other report name exports the document currently loaded in vvReport.
                Case Else
                    Call clExportReports.arSectionExportToExcel(strSubject, Me.vvReport.Document, True, lstFilePaths, Me.strSubject)

            End Select
        End If
    End Sub

    Private Sub MenuItemEmailWord_OnClick(sender As Object, e As RoutedEventArgs)
        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        ' Word email always uses the viewer's document, with the same subject rule as the PDF
        ' email.
        Call clExportReports.arSectionExportToWord(strSubject, Me.vvReport.Document, True, lstFilePaths, Me.strSubject)
    End Sub


    ''' <summary>
    ''' Same subject rule as the email handler, but passes False with no attachment list and an
    ''' empty string in place of the field subject.
    ''' </summary>
    Private Sub MenuItemExportPdf_OnClick(sender As Object, e As RoutedEventArgs)
        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        Call clExportReports.arSectionExportToPDF(strSubject, Me.vvReport.Document, False, Nothing, "")
    End Sub

    ''' <summary>
    ''' Mirrors the Excel email handler case by case, but passes False, Nothing and an empty string
    ''' instead of the attachment list and field subject.
    ''' </summary>
    Private Sub MenuItemExportExcel_OnClick(sender As Object, e As RoutedEventArgs)
        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        If Not IsNothing(strReportFilterName) Then
            Select Case strReportFilterName
                Case Common.strBalanceSheet
                    Dim ctlRptBalSheet As ucRptBalSheetSetup = CType(objUserControl, ucRptBalSheetSetup)
                    If Not IsNothing(ctlRptBalSheet) Then
                        If Not IsNothing(ctlRptBalSheet.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptBalSheet.aReportExport.Document, False, Nothing, "")
                        End If
                    End If

                Case Common.strTrialBalance
                    Dim ctlRptTrial As ucRptTrialBalSetup = CType(objUserControl, ucRptTrialBalSetup)
                    If Not IsNothing(ctlRptTrial) Then
                        If Not IsNothing(ctlRptTrial.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptTrial.aReportExport.Document, False, Nothing, "")
                        End If
                    End If

                Case Common.strIncomeStatement
                    Dim ctlRptIncome As ucRptIncomeSetup = CType(objUserControl, ucRptIncomeSetup)
                    If Not IsNothing(ctlRptIncome) Then
                        If Not IsNothing(ctlRptIncome.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncome.aReportExport.Document, False, Nothing, "")
                        End If
                    End If

                Case Common.strIncomeSummary
                    Dim ctlRptIncomeSummary As ucRptIncomeSumSet = CType(objUserControl, ucRptIncomeSumSet)
                    If Not IsNothing(ctlRptIncomeSummary) Then
                        If Not IsNothing(ctlRptIncomeSummary.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncomeSummary.aReportExport, False, Nothing, "")
                        End If
                    End If

                Case Common.strIncomeDetail
                    Dim ctlRptIncomeDetail As ucRptIncomeDTSet = CType(objUserControl, ucRptIncomeDTSet)
                    If Not IsNothing(ctlRptIncomeDetail) Then
                        If Not IsNothing(ctlRptIncomeDetail.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptIncomeDetail.aReportExport, False, Nothing, "")
                        End If
                    End If

                Case Common.strSummaryAgeAnalysis
                    Dim ctlRptSumAgeAnalysis As ucRptAgedSet = CType(objUserControl, ucRptAgedSet)
                    If Not IsNothing(ctlRptSumAgeAnalysis) Then
                        If Not IsNothing(ctlRptSumAgeAnalysis.aReportExport) Then
                            Call clExportReports.arSectionExportToExcel(strSubject, ctlRptSumAgeAnalysis.aReportExport, False, Nothing, "")
                        End If
                    End If

                Case Else
                    Call clExportReports.arSectionExportToExcel(strSubject, Me.vvReport.Document, False, Nothing, "")

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Exports the viewer's document as Word, with the same non-email arguments as the PDF export.
    ''' </summary>
    Private Sub MenuItemExportWord_OnClick(sender As Object, e As RoutedEventArgs)

        Dim strSubject As String = ""
        If blnChangeSubjectDocNum = True Then
            strSubject = String.Format("{0} {1}", mSystemVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strSubject = String.Format("{0} - {1}", mSystemVariables.PL_CurrentCompanyName, "")
        End If

        Call clExportReports.arSectionExportToWord(strSubject, Me.vvReport.Document, False, Nothing, "")
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so the named XAML hosts exist before load. A Nothing
    ''' argument keeps the empty default list. Otherwise the caller's list object itself is stored,
    ''' so later changes to it by the caller are seen here.
    ''' </summary>
    Friend Sub New(Optional PathsToFilesToAttach As List(Of String) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()
        If Not IsNothing(PathsToFilesToAttach) Then
            lstFilePaths = PathsToFilesToAttach
        End If

    End Sub

    ''' <summary>
    ''' Marks the setup control with IsRedo and shows the parent form modally. vvReport is reloaded
    ''' only when the dialog returns OK and the control produced a non-Nothing aReport. Unlike the
    ''' export handlers, there is no Nothing check on the cast control, so an unset objUserControl
    ''' fails at the IsRedo assignment.
    ''' </summary>
    Private Sub Redo_OnClick(sender As Object, e As RoutedEventArgs)
        If Not IsNothing(strReportFilterName) Then
            Select Case strReportFilterName
                Case Common.strBalanceSheet
                    Dim ctlRptBalSheet As ucRptBalSheetSetup = CType(objUserControl, ucRptBalSheetSetup)
                    ctlRptBalSheet.IsRedo = True
                    ' Not (result <> OK) is simply result = OK. Cancel or any other result leaves
                    ' the viewer showing the old report.
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptBalSheet.aReport) Then
                            ' The first three cases cast aReport to SectionReport before loading.
                            ' The aged, detail and summary cases pass aReport as it is.
                            vvReport.LoadDocument(CType(ctlRptBalSheet.aReport, GrapeCity.ActiveReports.SectionReport))
                        End If
                    End If

                Case Common.strIncomeStatement
                    Dim ctlRptIncomeStatement As ucRptIncomeSetup = CType(objUserControl, ucRptIncomeSetup)
                    ctlRptIncomeStatement.IsRedo = True
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptIncomeStatement.aReport) Then
                            vvReport.LoadDocument(CType(ctlRptIncomeStatement.aReport, GrapeCity.ActiveReports.SectionReport))
                        End If
                    End If

                Case Common.strTrialBalance
                    Dim ctlRptTrial As ucRptTrialBalSetup = CType(objUserControl, ucRptTrialBalSetup)
                    ctlRptTrial.IsRedo = True
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptTrial.aReport) Then
                            vvReport.LoadDocument(CType(ctlRptTrial.aReport, GrapeCity.ActiveReports.SectionReport))
                        End If
                    End If

                Case Common.strSummaryAgeAnalysis
                    Dim ctlRptAged As ucRptAgedSet = CType(objUserControl, ucRptAgedSet)
                    ctlRptAged.IsRedo = True
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptAged.aReport) Then
                            vvReport.LoadDocument(ctlRptAged.aReport)
                        End If
                    End If

                Case Common.strIncomeDetail
                    Dim ctlRptIncomeDetail As ucRptIncomeDTSet = CType(objUserControl, ucRptIncomeDTSet)
                    ctlRptIncomeDetail.IsRedo = True
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptIncomeDetail.aReport) Then
                            vvReport.LoadDocument(ctlRptIncomeDetail.aReport)
                        End If
                    End If

                Case Common.strIncomeSummary
                    Dim ctlRptIncomeSummary As ucRptIncomeSumSet = CType(objUserControl, ucRptIncomeSumSet)
                    ctlRptIncomeSummary.IsRedo = True
                    If Not (objParentForm.ShowDialog() <> System.Windows.Forms.DialogResult.OK) Then
                        If Not IsNothing(ctlRptIncomeSummary.aReport) Then
                            vvReport.LoadDocument(ctlRptIncomeSummary.aReport)
                        End If
                    End If

                ' An unmatched report name only writes a console line, and the viewer is left
                ' unchanged.
                Case Else
                    Console.WriteLine("Invalid grade")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Empty handler, so a mouse press on this element has no effect.
    ''' </summary>
    Private Sub PbxError_OnMouseDown(sender As Object, e As Input.MouseButtonEventArgs)

    End Sub
End Class
