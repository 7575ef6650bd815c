' Lets the user pick the current or previous year and a segment filter, then builds and shows a
' chart-of-accounts list report. On load the control gives its typed dataset to the segment filter
' control and subscribes to that control's ExecuteMethod event, which reloads the rows each time
' the filter selection changes. Clicking OK reloads the rows through the DAL, applies the filter,
' and builds a separate no-wrap export copy of the report. It then loads a fresh report into a
' viewer window unless the control is being redone. The IsRedo, IsLoading and Result flags carry
' state between the click handlers and the viewer's Closed event.
Imports C1.C1Excel
Imports GrapeCity.ActiveReports.Export.Word.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Palladium.DAL
Imports Palladium.Common
Imports NorreLio.PalladiumEnterprise.Common

Namespace NorreLio.PalladiumEnterprise
Public Class ucRptListAccounts
    ''' <summary>
    ''' Rebuilt on each OK click; when IsRedo is set, no viewer is opened, so the finished report
    ''' stays only in this public field.
    ''' </summary>
    Public aReport As arListAccounts
    ''' <summary>
    ''' LoadQuery replaces this object on every call, so any earlier reference handed to the filter
    ''' control points at an old dataset unless it is reassigned.
    ''' </summary>
    Dim myDataSet As New dsListAccounts
    ''' <summary>
    ''' When True, Loaded skips creating the report and wiring the filter, and OK builds the report
    ''' without opening a viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Created on the first LoadQuery call from the current connection string and reused on later
    ''' calls.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Counts PageStart events of the export report; LoadReportToExport resets it to 0 so every run
    ''' starts counting at page 1.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    ''' <summary>
    ''' Defaulting to the current year means rbCurrentYear.IsChecked holds a value, so LoadQuery can
    ''' read IsChecked.Value without hitting a Nothing nullable.
    ''' </summary>
    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        rbCurrentYear.IsChecked = True

    End Sub
    Private Sub UserControl_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        'Using IsRedo to determine if the report is being redone.
        If IsRedo = True Then
            'If the report is being redone then we need to pass this on to the filter
            ucSegmentFilterCtrl.IsRedo = IsRedo
            ' On a redo only the flag is forwarded; the dataset and event wiring below are not set
            ' up again.
            Exit Sub
        End If

        'We need to initialize the report.
        aReport = New arListAccounts
        'We need to set the dataset for the SegmentFilterControl
        ucSegmentFilterCtrl.myDataSet = myDataSet
        ucSegmentFilterCtrl.strGLNumber = "intGLNumber"
        AddHandler ucSegmentFilterCtrl.ExecuteMethod, AddressOf FilterSelectionChangeEvent
    End Sub

    ''' <summary>
    ''' A new dataset is created on each call, so rows never pile up across calls. Each DAL row is
    ''' copied by column position 0 to 46, and the casts must follow the parameter order of
    ''' AddtblAccountsRow. A DBNull or mismatched value in any column makes CType throw, which
    ''' btnOK_Click catches and shows in its error dialog.
    ''' </summary>
    Private Sub LoadQuery()
        Dim dt As DataTable
        If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' Call Procedure to create a new DataSet. 
        myDataSet = New dsListAccounts
        ' IsChecked.Value is True for the current year and False when the previous-year button is
        ' checked instead.
        dt = dal.ucRptListAccountsLoadQuery_1(rbCurrentYear.IsChecked.Value)
        ' With no rows the table stays empty, and btnOK_Click then raises NoDataFoundException.
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                myDataSet.tblAccounts.AddtblAccountsRow(
                CType(dt.Rows(i).Item(0), String),
                CType(dt.Rows(i).Item(1), String),
                CType(dt.Rows(i).Item(2), Integer),
                CType(dt.Rows(i).Item(3), Integer),
                CType(dt.Rows(i).Item(4), Integer),
                CType(dt.Rows(i).Item(5), Boolean),
                CType(dt.Rows(i).Item(6), Decimal),
                CType(dt.Rows(i).Item(7), Decimal),
                CType(dt.Rows(i).Item(8), Decimal),
                CType(dt.Rows(i).Item(9), Decimal),
                CType(dt.Rows(i).Item(10), Boolean),
                CType(dt.Rows(i).Item(11), Boolean),
                CType(dt.Rows(i).Item(12), Boolean),
                CType(dt.Rows(i).Item(13), Boolean),
                CType(dt.Rows(i).Item(14), Boolean),
                CType(dt.Rows(i).Item(15), Boolean),
                CType(dt.Rows(i).Item(16), Boolean),
                CType(dt.Rows(i).Item(17), Boolean),
                CType(dt.Rows(i).Item(18), Boolean),
                CType(dt.Rows(i).Item(19), Boolean),
                CType(dt.Rows(i).Item(20), Boolean),
                CType(dt.Rows(i).Item(21), Boolean),
                CType(dt.Rows(i).Item(22), Boolean),
                CType(dt.Rows(i).Item(23), Boolean),
                CType(dt.Rows(i).Item(24), Boolean),
                CType(dt.Rows(i).Item(25), Boolean),
                CType(dt.Rows(i).Item(26), Boolean),
                CType(dt.Rows(i).Item(27), Boolean),
                CType(dt.Rows(i).Item(28), String),
                CType(dt.Rows(i).Item(29), String),
                CType(dt.Rows(i).Item(30), String),
                CType(dt.Rows(i).Item(31), String),
                CType(dt.Rows(i).Item(32), String),
                CType(dt.Rows(i).Item(33), String),
                CType(dt.Rows(i).Item(34), Boolean),
                CType(dt.Rows(i).Item(35), Boolean),
                CType(dt.Rows(i).Item(36), Integer),
                CType(dt.Rows(i).Item(37), String),
                CType(dt.Rows(i).Item(38), Decimal),
                CType(dt.Rows(i).Item(39), Decimal),
                CType(dt.Rows(i).Item(40), Decimal),
                CType(dt.Rows(i).Item(41), Decimal),
                CType(dt.Rows(i).Item(42), Boolean),
                CType(dt.Rows(i).Item(43), Boolean),
                CType(dt.Rows(i).Item(44), Boolean),
                CType(dt.Rows(i).Item(45), Boolean),
                CType(dt.Rows(i).Item(46), Boolean))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Reloads from the database and then hands over the new dataset, because LoadQuery has
    ''' replaced the object the filter control was holding.
    ''' </summary>
    Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)

        LoadQuery()
        ucSegmentFilterCtrl.myDataSet = myDataSet

    End Sub

    ''' <summary>
    ''' True after OK has produced a report; set back to False by Cancel and when the viewer closes.
    ''' </summary>
    Public Result As Boolean = False
    Private Sub btnOK_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Ignores repeat clicks while a report is still being built.
        If IsLoading = True Then Exit Sub

        Try
            IsLoading = True
            LoadQuery()
            ' The filter runs on the freshly loaded table before the empty check and both merges,
            ' which all read the same Tables(0).
            ucSegmentFilterCtrl.DataTableFilterData(myDataSet.Tables(0))
            If myDataSet.Tables(0).Rows.Count = 0 Then
                ' Jumps to the Catch block, so Result stays False and the control is not hidden.
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run from the same filtered dataset before the display
            ' report is created.
            LoadReportToExport(myDataSet)
            ' A new report each time keeps rows merged by an earlier click from being doubled.
            aReport = New arListAccounts()

            aReport.DsListAccounts1.Merge(myDataSet)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            If IsRedo = False Then
                Dim rptViewer As New RptReportViewer
                rptViewer.Title = "Chart of Accounts List"
                rptViewer.objUserControl = Me
                rptViewer.objParentForm = Me
                rptViewer.strReportFilterName = Common.strChartOfAccounts
                rptViewer.vvReport.LoadDocument(aReport)
                Common.SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, rptViewer)
                rptViewer.Show()
                ' When the viewer closes, RptReportViewerClosed sets Result to False and closes
                ' this control.
                AddHandler rptViewer.Closed, AddressOf RptReportViewerClosed
            End If


            If IsNothing(Me) = True Then Exit Sub
            Result = True
            ' Hidden rather than closed because the viewer holds this control as objUserControl
            ' and objParentForm; RptReportViewerClosed closes it later.
            Me.Hide()
            IsLoading = False


        Catch ex As Exception
            Dim wnd As New DXChildErrorDialog()
            wnd.Show(ex, False)
            wnd.ShowDialog()
        Finally
            Try
                IsLoading = False
                ' Closes the shared connection if anything left it open. Errors here are swallowed
                ' so they cannot replace the original exception.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(Me) = True Then Exit Sub
        Result = False
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        If IsNothing(Me) = True Then Exit Sub
        Result = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' The year choice is read only when LoadQuery runs, so changing it does nothing by itself.
    ''' </summary>
    Private Sub rbCurrentYear_Checked(sender As Object, e As System.Windows.RoutedEventArgs) Handles rbPreviousYear.Checked, rbCurrentYear.Checked

    End Sub


    ''' <summary>
    ''' Builds and runs a second report from the data with wrapping turned off on every text box and
    ''' label. Its PageStart handler keeps the page header on the first page only.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arListAccounts
        aReportExport.DsListAccounts1.Merge(dataSet)
        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim oTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim oLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        For lngSectionCount As Integer = 0 To aReportExport.Sections.Count - 1
            For lngControlCount As Integer = 0 To aReportExport.Sections(lngSectionCount).Controls.Count - 1
                ' Controls are matched by exact type name, so a control whose runtime type has any
                ' other name keeps its wrap mode.
                If aReportExport.Sections(lngSectionCount).Controls(lngControlCount).GetType.Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(lngSectionCount).Controls(lngControlCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(lngSectionCount).Controls(lngControlCount).GetType.Name = "Label" Then
                    DirectCast(aReportExport.Sections(lngSectionCount).Controls(lngControlCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' Attached before Run so the handler fires for every page that Run generates.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    Public IsLoading As Boolean = False
    Public aReportExport As arListAccounts
    ''' <summary>
    ''' For a 3-page run the counter goes 1, 2, 3: Section2 stays visible only on page 1. Section5
    ''' and the ReportInfo1 control in Section2 are hidden on every page. If the sender is not an
    ''' arListAccounts, TryCast yields Nothing and the property access throws.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arListAccounts).Sections("Section2").Visible = False
        End If
        TryCast(sender, arListAccounts).Sections("Section5").Visible = False
        TryCast(sender, arListAccounts).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
