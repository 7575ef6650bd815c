' Hosts a report viewer with menu items that send the loaded report to PDF, Excel or Word. The
' Email items pass True, the attachment list and strSubject to the exporter, and the Export items
' pass False, Nothing and empty strings. Every item builds the file name from the current company
' name, adding strDocNumber only when blnChangeSubjectDocNum is set. The Redo item reopens the
' filter window picked by strReportFilterName, with IsRedo set, and loads any report it leaves
' into the viewer.
Imports GrapeCity.ActiveReports.Export.Html.Section
Imports System.Windows
Imports System.Drawing
Imports System.Windows.Forms
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Test
Imports Palladium.Common
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise.Common

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptListAccountsSetup
    ''' <summary>
    ''' Compared against the Select Case labels in Redo_OnClick; when it is Nothing, Redo does
    ''' nothing.
    ''' </summary>
    Public strReportFilterName As String
    ''' <summary>
    ''' Picks the file-name format used by every export and email item.
    ''' </summary>
    Friend blnChangeSubjectDocNum As Boolean = False
    ''' <summary>
    ''' Used in file names only while blnChangeSubjectDocNum is True.
    ''' </summary>
    Friend strDocNumber As String = ""
    ''' <summary>
    ''' Passed only by the Email items; the Export items send an empty subject.
    ''' </summary>
    Friend strSubject As String = ""

    ''' <summary>
    ''' Starts empty and is replaced by the constructor argument when one is given; the Email items
    ''' pass this same list to each export.
    ''' </summary>
    Private lstFilePaths As New List(Of String)
    ''' <summary>
    ''' Sets up the viewer in code each time the control loads. With Dock set to Fill, the parent's
    ''' layout sets the bounds, so the Location and Size below hold only until the next layout pass.
    ''' </summary>
    Private Sub UcRptListAccountsSetup_OnLoaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        vvReport.CurrentPage = 0
        vvReport.Dock = System.Windows.Forms.DockStyle.Fill
        vvReport.GalleyMode = False
        vvReport.HyperlinkUnderline = False
        vvReport.Location = New System.Drawing.Point(3, 3)
        vvReport.Name = "Viewer1"
        vvReport.PreviewPages = 0
        ' Removing the context menus and fixing every sidebar panel at 180 matches the 180 sidebar
        ' width set below.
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

    End Sub
#Region "**********RIGHT CLICK TOOL BAR BUTTONS************"
    Private Sub MenuItemEmailPdf_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        ' For a company named "Co" and document "INV7", this gives "Co INV7"; without the flag it
        ' gives "Co - ", with a trailing dash and space.
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        ' The True argument and the attachment list mark this as the email path; the password type
        ' None adds no password.
        clExportReports.arSectionExportToPDF(strFileName, vvReport.Document, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub MenuItemEmailExcel_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        clExportReports.arSectionExportToExcel(strFileName, vvReport.Document, True, lstFilePaths, strSubject, False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub MenuItemEmailWord_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        clExportReports.arSectionExportToWord(strFileName, vvReport.Document, True, lstFilePaths, strSubject, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub MenuItemExportPdf_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        ' Save-only path: False with no attachment list and no subject.
        clExportReports.arSectionExportToPDF(strFileName, vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub MenuItemExportExcel_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        clExportReports.arSectionExportToExcel(strFileName, vvReport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    Private Sub MenuItemExportWord_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim strFileName As String = ""
        If blnChangeSubjectDocNum = True Then
            strFileName = String.Format("{0} {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, strDocNumber)
        Else
            strFileName = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, "")
        End If

        clExportReports.arSectionExportToWord(strFileName, vvReport.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
#End Region

    ''' <summary>
    ''' A list passed in is stored by reference, so later changes the caller makes to it reach the
    ''' email exports. Leaving it out keeps the empty list, so the Email items never receive
    ''' Nothing.
    ''' </summary>
    Friend Sub New(Optional ByVal PathsToFilesToAttach As List(Of String) = Nothing)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If IsNothing(PathsToFilesToAttach) = False Then
            lstFilePaths = PathsToFilesToAttach
        End If

    End Sub

    ''' <summary>
    ''' Only "Balance Sheet Department" opens a filter window. ShowDialog blocks until that window
    ''' closes, and the viewer keeps its current document if the window leaves aReport as Nothing.
    ''' </summary>
    Private Sub Redo_OnClick(sender As System.Object, e As System.Windows.RoutedEventArgs)
        'When we redo the report we need to look at what filter the user selected and then open the respective filter 
        'window with the users old filter details selected.

        If IsNothing(strReportFilterName) = False Then
            Select Case strReportFilterName
                Case "Balance Sheet Department"
                    Dim rptFormAccList As New frmRptGLBalSheetDept
                    rptFormAccList.ucRptListBalSheetDept.IsRedo = True
                    rptFormAccList.ShowDialog()
                    ' The redone report replaces the document only when the filter window actually
                    ' produced one.
                    If IsNothing(rptFormAccList.ucRptListBalSheetDept.aReport) = False Then
                        Me.vvReport.LoadDocument(rptFormAccList.ucRptListBalSheetDept.aReport)
                    End If
                Case "B"
                    Console.WriteLine("Well done")
                Case "C"
                    Console.WriteLine("Well done")
                Case "D"
                    Console.WriteLine("You passed")
                Case "F"
                    Console.WriteLine("Better try again")
                Case Else
                    Console.WriteLine("Invalid grade")
            End Select

        End If
    End Sub

    Private Sub loginWnd_Closed(sender As Object, e As EventArgs)
    End Sub
End Class
End Namespace
