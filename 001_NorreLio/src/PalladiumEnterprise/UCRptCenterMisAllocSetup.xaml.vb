' Drives the setup screen for the missing-allocations report. On load it reads the latest journal
' dates for the current and prior year, and the year option handlers use them to bound and prefill
' the start and finish pickers. OK checks the dates and calls LoadQuery, which fetches rows
' through the DAL into a typed dataset. LoadReportToExport then runs a second, no-wrap copy of the
' report, and the viewer is opened with a close handler that closes this screen. The shared
' connection cn is closed in each Finally block, and IsLoading blocks re-entry while a report is
' being built.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucRptCenterMisAllocSetup

    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the prior year's end date; Loaded overwrites it with the latest tblJournalLY date
    ''' and restores this value if the whole load fails.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Public aReport As arCenterMisAlloc
    Private myDataSet As New dsCenterMisAlloc
    Public IsRedo As Boolean = False
    Private objDal As Global.Palladium.DAL.DAL
    Public IsLoading As Boolean = False
    Public Result As Boolean = False
    ''' <summary>
    ''' Counts PageStart events of the export report; LoadReportToExport resets it to 0 so only the
    ''' first page of each run keeps its header section.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arCenterMisAlloc

    ''' <summary>
    ''' Creates a new aReport and dataset on every call, so a second run never adds rows to the
    ''' first run's data.
    ''' </summary>
    Private Sub LoadQuery()

        Try
            If objDal Is Nothing Then
                objDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            End If
            aReport = New arCenterMisAlloc
            myDataSet = New dsCenterMisAlloc
            Dim cmd As New SqlCommand

            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            Dim objAcctLegend = New clAcctLegend(False, Nothing)
            ' Two separate legend entries supply two GL number ranges, and both ranges go to the
            ' DAL query together with the picked dates and the year flags.
            Dim objLegend = objAcctLegend(3)
            Dim intGLFrom = objLegend.GLNumberFrom ' GET ACCOUNT FROM LEGEND
            Dim intGLTo = objLegend.GLNumberTo ' GET ACCOUNT FROM LEGEND

            Dim objAcctLegend2 = New clAcctLegend(False, Nothing)
            Dim objLegend2 = objAcctLegend2(4)
            Dim intGLFrom2 = objLegend2.GLNumberFrom
            Dim intGLTo2 = objLegend2.GLNumberTo
            Dim tblCentDocs As DataTable = objDal.ucRptCenterMisAllocSetupLoadQuery_1(dtpStart.DateTime, dtpFinish.DateTime, intGLFrom, intGLTo, intGLFrom2,
                                                                                    intGLTo2, optCurrentYear.IsChecked.Value, optPreviousYear.IsChecked.Value)

            ' Rows are copied with typed conversions: columns 0, 3 and 4 as text, 1 as Long, 2 as
            ' Date. A DBNull in any of the first four throws; a NULL name or comment in column 4
            ' becomes empty text.
            If Not tblCentDocs Is Nothing AndAlso tblCentDocs.Rows.Count > 0 Then
                For i As Integer = 0 To tblCentDocs.Rows.Count - 1
                    With myDataSet.tblCentDocs.Rows.Add
                        .Item(0) = CStr(tblCentDocs.Rows(i).Item(0))
                        .Item(1) = CLng(tblCentDocs.Rows(i).Item(1))
                        .Item(2) = CDate(tblCentDocs.Rows(i).Item(2))
                        .Item(3) = CStr(tblCentDocs.Rows(i).Item(3))
                        .Item(4) = tblCentDocs.Rows(i).Item(4).ToString()
                    End With
                Next
            End If

        Catch ex As Exception
            ' Rethrows unchanged so OK_Button_Click shows the error, while the Finally block still
            ' closes the connection.
            Throw
        Finally
            Try
                ' ConnectionState converts to Boolean here: Closed is 0, so any other state closes
                ' the connection; a failing Close is ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Finds the last journal date in each year table so the pickers can be capped at real data,
    ''' falling back to year bounds when no date can be read.
    ''' </summary>
    Private Sub ucRptCenterMisAllocSetup_Loaded(sender As Object, e As Windows.RoutedEventArgs) Handles Me.Loaded

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                ' MAX on an empty table still returns one row holding NULL, so HasRows is True and
                ' CDate throws; the catch then falls back to the current year's start.
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        dteMaxJourDate = CDate(reader(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    reader.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' For an empty tblJournalLY the NULL maximum makes CDate throw, and the catch
                ' disables the previous-year option instead of setting a date.
                Using rdrLY As SqlDataReader = cmdLY.ExecuteReader()
                    If rdrLY.HasRows Then
                        rdrLY.Read()
                        dteMaxJourDateLY = CDate(rdrLY(0))
                    Else
                        Me.optPreviousYear.IsEnabled = False
                    End If
                    rdrLY.Close()
                End Using
            Catch
                Me.optPreviousYear.IsEnabled = False
            End Try

        Catch ex As Exception
            ' Reached if opening the connection or building the commands fails; both dates fall
            ' back to year bounds.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' Keeps each maximum at or above its year's start, so a picker's Max is never below its
        ' Min; an early last-year date is replaced by the year's end, not its start.
        If dteMaxJourDate < mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = mSysVariables.dteCurrentYearBegan
        If dteMaxJourDateLY < mSysVariables.dteLYStarted Then dteMaxJourDateLY = mSysVariables.dteLYEnded

        ' Defaults to the current year; setting IsChecked raises Checked, which runs the
        ' current-year handler to set the picker ranges and values.
        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If

        If Not optCurrentYear.IsChecked And Not optPreviousYear.IsChecked Then
            optCurrentYear.IsChecked = True
        End If

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As Windows.RoutedEventArgs) Handles OK_Button.Click

        ' IsLoading stops a second click from starting another build while one is running.
        If Not IsLoading Then
            Try
                If dtpStart.EditValue > dtpFinish.EditValue Then
                    System.Windows.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                    Exit Sub
                End If

                IsLoading = True
                LoadQuery()

                ' An empty result throws, so the catch below shows the message and no viewer
                ' opens.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The export copy is built from the same dataset before aReport is filled, so both
                ' reports hold the same rows and header values.
                LoadReportToExport(myDataSet)
                aReport.DsCenterMisAlloc1.Merge(myDataSet)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.StartDate.Value = dtpStart.DateTime
                aReport.FinishDate.Value = dtpFinish.DateTime
                aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
                aReport.Footer.Value = mSystemVariables.PL_ReportFooter


                ' When IsRedo is True no new viewer is created here; only aReport and
                ' aReportExport are rebuilt and Result is set.
                If IsRedo = False Then
                    Dim objRptReportViewer As New RptReportViewer(Nothing)
                    objRptReportViewer.objUserControl = Me
                    objRptReportViewer.objParentForm = Me
                    objRptReportViewer.strReportFilterName = Common.strMissingAllocations
                    objRptReportViewer.btnRedo.Visibility = System.Windows.Visibility.Visible
                    objRptReportViewer.Title = "Missing Allocations"
                    objRptReportViewer.vvReport.LoadDocument(aReport)

                    SetWPFScreenOwnerAsWindowsForm(mSystemVariables.MainForm, objRptReportViewer)
                    objRptReportViewer.Show()
                    ' When the viewer closes, RptReportViewerClosed closes this screen with Result
                    ' False.
                    AddHandler objRptReportViewer.Closed, AddressOf RptReportViewerClosed
                End If


                If IsNothing(Me) Then Return
                Me.Result = True

                Me.Hide()
                IsLoading = False

            Catch ex As Exception
                Dim wd As DXChildErrorDialog = New DXChildErrorDialog()
                wd.Show(ex, False)
                wd.ShowDialog()
            Finally
                Try
                    ' Clearing IsLoading in Finally means a failed build does not lock the OK
                    ' button.
                    IsLoading = False
                    If cn.State Then cn.Close()
                Catch

                End Try
            End Try
        End If
    End Sub

    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsNothing(Me) Then
            Me.Result = False
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(Me) Then
            Me.Result = False
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Only the Checked state acts; the bounds are first widened to the global limits and then
    ''' narrowed to the current year, ending at the latest journal date.
    ''' </summary>
    Private Sub optCurrentYear_optCurrentYear_CheckedChanged(sender As Object, e As Windows.RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If Me.optCurrentYear.IsChecked Then
            Me.dtpStart.MinValue = mSystemVariables.PL_MinDate
            Me.dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpFinish.MinValue = mSystemVariables.PL_MinDate
            Me.dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
            Me.dtpStart.MaxValue = dteMaxJourDate
            Me.dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.MaxValue = dteMaxJourDate
            Me.dtpStart.EditValue = mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.EditValue = dteMaxJourDate
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, but for the prior year: from dteLYStarted to the
    ''' last tblJournalLY date.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As Windows.RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If Me.optPreviousYear.IsChecked Then
            Me.dtpStart.MinValue = mSystemVariables.PL_MinDate
            Me.dtpStart.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpFinish.MinValue = mSystemVariables.PL_MinDate
            Me.dtpFinish.MaxValue = mSystemVariables.PL_MaxDate
            Me.dtpStart.MinValue = mSysVariables.dteLYStarted
            Me.dtpStart.MaxValue = dteMaxJourDateLY
            Me.dtpFinish.MinValue = mSysVariables.dteLYStarted
            Me.dtpFinish.MaxValue = dteMaxJourDateLY
            Me.dtpStart.EditValue = mSysVariables.dteLYStarted
            Me.dtpFinish.EditValue = dteMaxJourDateLY
        End If
    End Sub

    ''' <summary>
    ''' Builds a separate report for export in which no text box or label wraps, then runs it at
    ''' once so the page events below hide the header sections.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arCenterMisAlloc
        aReportExport.DsCenterMisAlloc1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter
        Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

        For sectIdx = 0 To aReportExport.Sections.Count - 1
            For ctrlIdx = 0 To aReportExport.Sections(sectIdx).Controls.Count - 1
                ' Matches on the exact runtime type name, so only controls whose class is named
                ' TextBox or Label are changed.
                If aReportExport.Sections(sectIdx).Controls(ctrlIdx).GetType().Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(sectIdx).Controls(ctrlIdx), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(sectIdx).Controls(ctrlIdx).GetType().Name = "Label" Then
                    DirectCast(aReportExport.Sections(sectIdx).Controls(ctrlIdx), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

            Next
        Next

        ' Attached before Run so that every generated page raises PageStart into RemovePageHeader.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' With three pages, page 1 keeps Section2 but hides ReportInfo1, pages 2 and 3 hide Section2,
    ''' and Section5 is hidden on all three.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arCenterMisAlloc).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCenterMisAlloc).Sections("Section5").Visible = False
        TryCast(sender, arCenterMisAlloc).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class

End Namespace
