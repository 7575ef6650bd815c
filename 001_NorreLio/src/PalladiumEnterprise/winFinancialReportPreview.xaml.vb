' The window collects a report date or date range for one of three financial reports, together
' with a segment filter, and passes them to clFinancialReportPreview. The constructor chooses
' which date pickers are shown from the report name. Window_Loaded sets each picker's bounds and
' default value, builds a first preview through LoadQuery and then rebuilds it on every filter
' change. OK_Button checks the chosen dates against the journal date and builds the report again,
' passing True where LoadQuery passes False, then hides the window. Both paths read the same
' fields, which the constructor sets.
Imports System.Windows
Imports System.Windows.Controls
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
    Public Class winFinancialReportPreview
        ''' <summary>
        ''' Compared with the exact strings "Balancesheet", "IncomeStatement" and "TrialBalance".
        ''' Any other value leaves the designer layout as it is, and both LoadQuery and OK_Button
        ''' then take their as-at branch.
        ''' </summary>
        Dim _strRptName As String = ""
        Dim _strGLNumber As String = ""
        Dim _strREName As String = ""
        '==============================================
        Private _dal As DAL = Nothing
        '==============================================
        Private dteMaxJourDate As Date

        Public aReport As arFinancialPreview
        Dim myDataSet As New dsFinancialReportPreview
        Dim parentForm As Form = Nothing
        Friend uidYearID As Guid

        '====================BAL SHEET========================
        Private myDataSet1 As New dsBalSheet
        ''' <summary>
        ''' Journal date the report is anchored to. It is the default picker value and the bound
        ''' that OK_Button checks against.
        ''' </summary>
        Private dteJournalDate As Date
        Dim blnAdjusting As Boolean = False
        Dim lngJourId As Long = 0
        '=====================================================

        Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

        ''' <summary>
        ''' InitializeComponent must run first, because the steps after it set properties on named
        ''' controls that it creates.
        ''' </summary>
        Public Sub New(ByVal strRptName As String, ByVal strGLNumber As String, ByVal strREName As String,
                       ByVal dtpJounralDate As Date, Optional ByVal blnAdjustingEnt As Boolean = False,
                       Optional ByVal lngJournalId As Long = 0)
            InitializeComponent()

            ' Balance sheet and trial balance use a single as-at date, and the income statement
            ' uses a start and finish range. Exactly one pair of pickers is visible for each of
            ' the three known names.
            If strRptName = "Balancesheet" Then
                Me.Title = "Balance Sheet"
                Me.tblStartDate.Visibility = Windows.Visibility.Hidden
                Me.dtpStart.Visibility = Windows.Visibility.Hidden
                Me.tblFinishDate.Visibility = Windows.Visibility.Hidden
                Me.dtpFinish.Visibility = Windows.Visibility.Hidden
                Me.tblAsAtDate.Visibility = Windows.Visibility.Visible
                Me.dtpAsAt.Visibility = Windows.Visibility.Visible
            ElseIf strRptName = "IncomeStatement" Then
                Me.Title = "Income Statement"
                Me.tblAsAtDate.Visibility = Windows.Visibility.Hidden
                Me.dtpAsAt.Visibility = Windows.Visibility.Hidden
                Me.tblStartDate.Visibility = Windows.Visibility.Visible
                Me.dtpStart.Visibility = Windows.Visibility.Visible
                Me.tblFinishDate.Visibility = Windows.Visibility.Visible
                Me.dtpFinish.Visibility = Windows.Visibility.Visible
            ElseIf strRptName = "TrialBalance" Then
                Me.Title = "Trial Balance"
                Me.tblStartDate.Visibility = Windows.Visibility.Hidden
                Me.dtpStart.Visibility = Windows.Visibility.Hidden
                Me.tblFinishDate.Visibility = Windows.Visibility.Hidden
                Me.dtpFinish.Visibility = Windows.Visibility.Hidden
                Me.tblAsAtDate.Visibility = Windows.Visibility.Visible
                Me.dtpAsAt.Visibility = Windows.Visibility.Visible
            End If

            Me.Height = 230
            Me.Width = 450

            _strRptName = strRptName
            _strGLNumber = strGLNumber
            _strREName = strREName

            '@@@@@@@ Bal Sheet@@@@@@
            Me.dteJournalDate = dtpJounralDate
            Me.blnAdjusting = blnAdjustingEnt
            Me.lngJourId = lngJournalId
            ' The main-account part of the segment filter is switched off for every report type
            ' this window opens.
            ucSegmentFilterCtrl.DisableMainAccFilter()
        End Sub


        Public Sub BalanceSheetAsAtDateRangeSet()

        End Sub


        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            Try
                If _strRptName = "IncomeStatement" Then
                    dtpStart.MinValue = mSysVariables.dteCurrentYearBegan
                    dtpStart.MaxValue = mSysVariables.dteCurrentYearEnds

                    dtpFinish.MinValue = mSysVariables.dteCurrentYearBegan
                    dtpFinish.MaxValue = mSysVariables.dteCurrentYearEnds

                    ' If the journal date falls before the current year began, the start date
                    ' defaults to the earliest allowed date; otherwise it defaults to the year
                    ' start. For example, with a year starting 1 Jul and a journal date of 15 Mar
                    ' of that year, the earliest allowed date is used. IIf evaluates both branches
                    ' and returns Object.
                    dtpStart.EditValue = IIf(dteJournalDate < mSysVariables.dteCurrentYearBegan, mSysVariables.dteEarliestAllowed, mSysVariables.dteCurrentYearBegan)
                    dtpFinish.EditValue = dteJournalDate
                ElseIf _strRptName = "Balancesheet" Then
                    dtpAsAt.MinValue = mSysVariables.dteCurrentYearBegan
                    dtpAsAt.MaxValue = mSysVariables.dteCurrentYearEnds

                    dtpAsAt.EditValue = dteJournalDate
                ElseIf _strRptName = "TrialBalance" Then
                    dtpAsAt.MinValue = mSysVariables.dteCurrentYearBegan
                    dtpAsAt.MaxValue = mSysVariables.dteCurrentYearEnds

                    dtpAsAt.EditValue = dteJournalDate
                End If
                ucSegmentFilterCtrl.Visibility = Visibility.Visible
                ' The first preview is built before the handler is attached. Each later filter
                ' change then rebuilds it through FilterSelectionChangeEvent.
                Me.LoadQuery()

                AddHandler ucSegmentFilterCtrl.ExecuteMethod, New EventHandler(AddressOf FilterSelectionChangeEvent)
                ' The DAL is created on first use and reused afterwards.
                If _dal Is Nothing Then
                    _dal = New DAL(mSysVariables.PL_CurrentConnectionString)
                End If
                Dim dt As DataTable = _dal.ucRptBusinessLogicOnLoaded_1()

                ' Each row overwrites dteMaxJourDate, so the first column of the last row wins. A
                ' DBNull value is not Nothing, so CDate throws on it and the catch falls back to
                ' the year start. An empty table leaves the field at its default Date.
                For i = 0 To dt.Rows.Count - 1
                    Try
                        If Not IsNothing(dt.Rows(i)(0)) Then
                            dteMaxJourDate = CDate(dt.Rows(i)(0))
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                    Catch ex As Exception
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End Try
                Next
            Catch ex As Exception
                ' A throwaway Form is passed to the shared error dialog in place of a real owner
                ' window.
                Dim myDialog As Form = New Form
                mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                mSystemVariables.ErrorDialog.Show(ex, myDialog, False)
            End Try
        End Sub

        Protected Sub FilterSelectionChangeEvent(sender As Object, e As EventArgs)
            Me.LoadQuery()
        End Sub

        Private Sub Cancel_Button_Click(sender As Object, e As RoutedEventArgs) Handles Cancel_Button.Click
            Me.Close()
        End Sub

        Private Sub OK_Button_Click(sender As Object, e As RoutedEventArgs) Handles OK_Button.Click
            Try
                If _strRptName = "IncomeStatement" Then
                    ' For example, with a range of 1 Jan to 31 Jan and a journal date of 15 Feb,
                    ' the finish date is before the journal date, so the second check throws.
                    ' Validation errors reach the catch below and are shown there instead of
                    ' building the report.
                    If dtpStart.DateTime > dtpFinish.DateTime Then
                        Throw New InvalidUserOperationException("Start date can't be after ending date.")
                    ElseIf dtpStart.DateTime > dteJournalDate Or dtpFinish.DateTime < dteJournalDate Then
                        Throw New InvalidUserOperationException("Journal Date must be within Date Range.")
                    Else
                        Dim clFR As New clFinancialReportPreview(_strRptName, _strGLNumber, _strREName,
                                                                 dtpStart.DateTime, dtpFinish.DateTime,
                                                                 ucSegmentFilterCtrl, True, blnAdjusting, lngJourId)
                    End If
                    'be sure that thbe Start date is before the Journal/Accounting date
                Else
                    ' The as-at date may equal the journal date but not precede it. For example, a
                    ' journal date of 10 Mar with an as-at date of 9 Mar is rejected.
                    If dtpAsAt.DateTime < dteJournalDate Then
                        Throw New InvalidUserOperationException("As at Date must be equal or later than Journal Date.")
                    Else
                        Dim clFR As New clFinancialReportPreview(_strRptName, _strGLNumber, _strREName,
                                                                 dtpAsAt.DateTime, ucSegmentFilterCtrl, True, blnAdjusting, lngJourId)
                    End If
                End If

                ' Hide, rather than Close, keeps this window instance and its field values alive
                ' after a successful run.
                Me.Hide()
            Catch ex As Exception
                Dim myErrorDialog As New DXChildErrorDialog
                myErrorDialog.Show(ex, False)
                myErrorDialog.ShowDialog()
            Finally
                Try
                    ' Runs after both success and failure and closes the shared connection if it
                    ' is still open. Any error while closing is ignored.
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch

                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Builds a clFinancialReportPreview from the current picker values and filter, but never
        ''' keeps the object, so any effect happens inside its constructor. The income statement
        ''' takes both range dates, and every other report name takes only the as-at date.
        ''' </summary>
        Private Sub LoadQuery()
            If _strRptName = "IncomeStatement" Then
                Dim clRR As clFinancialReportPreview = New clFinancialReportPreview(_strRptName, _strGLNumber, _strREName,
                                                                        dtpStart.DateTime, dtpFinish.DateTime,
                                                                        ucSegmentFilterCtrl, False, blnAdjusting, lngJourId)
            Else
                Dim clRR As clFinancialReportPreview = New clFinancialReportPreview(_strRptName, _strGLNumber, _strREName,
                                                                        dtpAsAt.DateTime,
                                                                        ucSegmentFilterCtrl, False, blnAdjusting, lngJourId)
            End If
        End Sub

    End Class
End Namespace
