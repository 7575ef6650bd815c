' Builds and shows a list of profit centers for the option the user picks. Clicking OK runs
' LoadQuery, which fetches rows through the data layer and copies them into a typed dataset. If
' there are no rows, the load stops with NoDataFoundException. Otherwise LoadReportToExport runs a
' word-wrapped second copy of the report, and the main report is filled and opened in a viewer
' unless IsRedo is set. The window hides instead of closing, and Result tells the caller whether a
' report was produced.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Interaction logic for ucRptListCenters.xaml
''' </summary>
Partial Public Class ucRptListCenters
    Inherits System.Windows.Window

    ''' <summary>
    ''' Replaced with a new instance on every LoadQuery, so each OK click merges rows into an empty
    ''' report.
    ''' </summary>
    Public aReport As arListCenters
    Private myDataSet As dsListCenters = New dsListCenters()
    ''' <summary>
    ''' When True, the OK click refills the report but opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim objDal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Guards against a second OK click while a load is already running.
    ''' </summary>
    Public IsLoading As Boolean
    Public Result As Boolean = False

    ''' <summary>
    ''' Page counter for the export run, reset by LoadReportToExport and read by RemovePageHeader.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arListCenters
    Private Sub LoadQuery()
        Dim RFV As New frmCrystalViewer
        aReport = New arListCenters()

        Try

            ' Created on first use and then reused for later OK clicks.
            If objDal Is Nothing Then objDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            ' A fresh dataset keeps rows from an earlier run from piling up.
            myDataSet = New dsListCenters()

            Dim dt As DataTable = objDal.ucRptListCentersLoadQuery_1(optCurrent.IsChecked.Value)
            'Copy the rows into the dataset
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    For rowIndex As Integer = 0 To dt.Rows.Count - 1
                        ' Fields are copied by position, so the source columns must come in
                        ' tblCenters order: five text values, then three booleans.
                        Dim myDataRow1 As DataRow = myDataSet.tblCenters.Rows.Add()

                        ' CStr and CBool throw on a DBNull field. The Catch below then reports it
                        ' and replaces the dataset with an empty one.
                        myDataRow1(0) = CStr(dt.Rows(rowIndex)(0))
                        myDataRow1(1) = CStr(dt.Rows(rowIndex)(1))
                        myDataRow1(2) = CStr(dt.Rows(rowIndex)(2))
                        myDataRow1(3) = CStr(dt.Rows(rowIndex)(3))
                        myDataRow1(4) = CStr(dt.Rows(rowIndex)(4))
                        myDataRow1(5) = CBool(dt.Rows(rowIndex)(5))
                        myDataRow1(6) = CBool(dt.Rows(rowIndex)(6))
                        myDataRow1(7) = CBool(dt.Rows(rowIndex)(7))

                    Next rowIndex

                End If
            End If
        Catch Ex As Exception
            ' The empty dataset makes btnOK's row check fail, so a load error is followed by the
            ' blank-report message as well.
            myDataSet = New dsListCenters()
            Dim obj As New DXChildErrorDialog
            obj.Show(Ex, False)
            obj.ShowDialog()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ucRptListCenters_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As RoutedEventArgs) Handles cmdCancel.Click

        If Not IsNothing(Me) Then

            Result = False
            Hide()

        End If

    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not IsLoading Then
            Try
                IsLoading = True

                LoadQuery()

                ' With no rows in the first table, nothing is built, and the Catch reports the
                ' exception.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' Builds and runs the export copy before the on-screen report is filled.
                LoadReportToExport(myDataSet)

                aReport.DsListCenters1.Merge(myDataSet)

                aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter

                ' On a redo, the open viewer is left in place and only this report's data is
                ' refreshed.
                If IsRedo = False Then

                    Dim frmReportViewer As New RptReportViewer(Nothing)

                    frmReportViewer.objUserControl = Me
                    frmReportViewer.objParentForm = Me
                    frmReportViewer.strReportFilterName = strProfitCentersList
                    frmReportViewer.btnRedo.Visibility = Windows.Visibility.Visible ' on off button
                    frmReportViewer.Title = "Profit Centers List"
                    frmReportViewer.vvReport.LoadDocument(aReport)

                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, frmReportViewer)

                    frmReportViewer.Show()
                    ' Closing the viewer also closes this window, through RptReportViewerClosed.
                    AddHandler frmReportViewer.Closed, AddressOf RptReportViewerClosed

                End If

                If Not IsNothing(Me) Then

                    Result = True
                    ' Hiding rather than closing keeps the instance available when the viewer asks
                    ' for a redo.
                    Hide()
                    IsLoading = False

                End If
            Catch Ex As Exception
                Dim obj As New DXChildErrorDialog
                obj.Show(Ex, False)
                obj.ShowDialog()
            Finally
                Try
                    ' Cleared in Finally so that a failure never leaves the OK button locked.
                    IsLoading = False
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets Result to False even after a report was shown, because the viewer's closing ends this
    ''' dialog.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If Not IsNothing(Me) Then

            Result = False
            Me.Close()

        End If
    End Sub

    Public Sub LoadReportToExport(dataSet As System.Data.DataSet)
        ' Reset so that the first PageStart of this run counts as page 1.
        reportPageCount = 0
        aReportExport = New arListCenters
        aReportExport.DsListCenters1.Merge(myDataSet)
        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        Dim txtBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim txtLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For i = 0 To aReportExport.Sections.Count - 1
            For c = 0 To aReportExport.Sections(i).Controls.Count - 1
                ' Controls are matched by exact type name, so only TextBox and Label controls get
                ' word wrap; subclasses keep their setting.
                If aReportExport.Sections(i).Controls(c).GetType().Name = "TextBox" Then
                    CType(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections(i).Controls(c).GetType().Name = "Label" Then
                    CType(aReportExport.Sections(i).Controls(c), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' Attached before Run so that it fires for every page, including the first.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        ' For example, in a three-page run the count goes 1, 2, 3, and Section2 is shown only on
        ' page 1.
        If reportPageCount > 1 Then
            TryCast(sender, arListCenters).Sections("Section2").Visible = False
        End If
        ' Section5 and ReportInfo1 are hidden on every page, whatever the count.
        TryCast(sender, arListCenters).Sections("Section5").Visible = False
        TryCast(sender, arListCenters).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub
End Class
End Namespace
