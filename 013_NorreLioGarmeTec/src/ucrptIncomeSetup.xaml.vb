' Collects income-statement accounts from every company checked in MCRMain.lvwCompanies, totals
' them into a DsBalSheet and shows them as an arIncome report. When the control loads, it finds
' the hosting Windows Forms form and reads the year boundaries from clMultiDates. The year option
' handlers then set the allowed and default date range. OK_Button_Click checks the dates, runs
' LoadQuery to fill myDataSet, builds an export copy with LoadReportToExport and a display copy in
' aReport, and opens a report viewer unless IsRedo is set. The hosting form is hidden with OK and
' closed with Cancel when that viewer closes.
Option Explicit On

Imports System.Windows
Imports System.Windows.Forms

Partial Public Class ucRptIncomeSetup

    ''' <summary>
    ''' These six period boundaries are filled by the Loaded handler and then copied into the date
    ''' editors by the option handlers.
    ''' </summary>
    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date
    ''' <summary>
    ''' Stays Nothing when no hosting window is found; OK and Cancel then have no form to hide.
    ''' </summary>
    Dim parentForm As Form = Nothing
    Public aReport As arIncome
    ''' <summary>
    ''' Replaced on each LoadQuery; its merged account rows are copied into both aReport and
    ''' aReportExport.
    ''' </summary>
    Dim myDataSet As DsBalSheet = New DsBalSheet
    ''' <summary>
    ''' When True, OK rebuilds both reports without opening another viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Counts PageStart events of aReportExport; LoadReportToExport resets it before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Public aReportExport As arIncome
    ''' <summary>
    ''' Blocks reentry into OK_Button_Click while a report is being built; its Finally always resets
    ''' it.
    ''' </summary>
    Public IsLoading As Boolean = False

    ''' <summary>
    ''' Fills myDataSet.tblBalSheet with one row per account (GL number plus description), summing
    ''' the rows of all checked companies, then trims zero-balance rows. Column 3 holds the range
    ''' movement. It also includes the opening balance, but only when the start date equals the
    ''' start editor's minimum, which the option handlers set to the period's first day.
    ''' </summary>
    Private Sub LoadQuery()
        Try

            Dim mySQ As String
            ' Five group flags that record whether any account of that report group had non-zero
            ' movement in the range; the trim loop at the end reads them.
            Dim GCurr As Boolean
            Dim BCurr As Boolean
            Dim LCurr As Boolean
            Dim PCurr As Boolean
            Dim AdminCurr As Boolean
            Dim GLAccount As String
            Dim AccToCheck As String
            Dim AccountRow As DataRow

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            aReport = New arIncome()

            myDataSet = New DsBalSheet

            mySQ = ""

            'Create SQL query to retrieve required accounts from all selected companies
            For Each ent As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' Builds each company's database name, with closing brackets doubled so the name
                ' stays inside the bracket quoting.
                Dim dbName As String = "[paldb" + Replace(ent.Text, "]", "]]") + "]"
                If optCurrentYear.IsChecked = True Then
                    ' Each company adds one SELECT. Column 4 is a correlated subquery that sums
                    ' journal amounts for the account between @SQStart and @SQFinish, giving 0
                    ' when there are none. Only accounts with type 4 or above and group code below
                    ' 3 are read.
                    mySQ = mySQ & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance, (SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " + dbName + ".dbo.tblJournalEnt INNER JOIN " + dbName + ".dbo.tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) AND (tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass FROM " + dbName + ".dbo.tblAccounts AS MASTERTABLE WHERE (intAccType >= 4) AND (intGroupCode < 3) UNION ALL "
                ElseIf optPreviousYear.IsChecked = True Then
                    mySQ = mySQ & "SELECT intGLNumber, strDesc, intAccType, decOpenBalance, (SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " + dbName + ".dbo.tblJournalEntLY INNER JOIN " + dbName + ".dbo.tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) AND (tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)), intAccClass FROM " + dbName + ".dbo.tblAccountsLY AS MASTERTABLE WHERE (intAccType >= 4) AND (intGroupCode < 3) UNION ALL "
                End If
            Next

            ' Drops the final " UNION ALL ", which is 11 characters long; with two companies, one
            ' UNION ALL is left between their SELECTs.
            mySQ = Mid(mySQ, 1, Len(mySQ) - 11)

            ' Sorting places equal GL number and description from different companies next to each
            ' other, which the merge in the read loop needs because it compares each row only with
            ' the previous one.
            mySQ = mySQ & " ORDER BY intAccType, intAccClass, intGLNumber, strDesc"

            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(mySQ, cn)

            ' Both dates are passed as parameters that every company's subquery shares.
            myCommand.Parameters.AddWithValue("@SQStart", dtpStart.EditValue)
            myCommand.Parameters.AddWithValue("@SQFinish", dtpFinish.EditValue)

            GCurr = False
            BCurr = False
            LCurr = False
            PCurr = False
            AdminCurr = False
            AccToCheck = ""
            AccountRow = Nothing

            Using myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader()

                Do While myReader.Read()
                    ' A row with the same GL number and description (compared case-insensitively)
                    ' as the previous row is another company's copy of the account, so its amounts
                    ' are added to the existing row. For example, account 4000 Sales with movement
                    ' 100 in one company and 50 in another gives one row of 150.
                    If GLAccount = CStr(myReader(0)) And StrComp(AccToCheck, CStr(myReader(1)), vbTextCompare) = 0 Then
                        ' Same opening-balance rule as for a new row, so merged and new rows total
                        ' alike.
                        If dtpStart.EditValue = dtpStart.MinValue Then
                            AccountRow(3) += CDec(myReader(3))
                        End If

                        AccountRow(3) += CDec(myReader(4))

                        ' A merged row with movement marks its group, using the same class and
                        ' type mapping as the new-row branch below.
                        If Not CDec(myReader(4)) = 0 Then
                            Select Case CInt(myReader(5))
                                Case 35
                                    GCurr = True
                                Case 42
                                    AdminCurr = True
                                Case 43
                                    PCurr = True
                                Case Else
                                    If CInt(myReader(2)) = 4 Then
                                        BCurr = True
                                    ElseIf CInt(myReader(2)) = 5 Then
                                        LCurr = True
                                    End If
                            End Select
                        End If
                    Else
                        GLAccount = CStr(myReader(0))
                        AccToCheck = CStr(myReader(1))
                        ' A new account: columns 0 to 5 are copied from the reader, with column 3
                        ' starting from the opening balance or zero.
                        AccountRow = myDataSet.tblBalSheet.Rows.Add()

                        AccountRow(0) = CStr(myReader(0))
                        AccountRow(1) = CStr(myReader(1))
                        AccountRow(2) = CInt(myReader(2))
                        If dtpStart.EditValue = dtpStart.MinValue Then
                            AccountRow(3) = CDec(myReader(3))
                        Else
                            AccountRow(3) = 0D
                        End If

                        AccountRow(3) += CDec(myReader(4))
                        AccountRow(4) = AccountClass(CInt(myReader(5)))
                        AccountRow(5) = CInt(myReader(5))


                        ' Column 6 is the group: class 35 gives 1, 42 gives 3 and 43 gives 4.
                        ' Continue Do skips the type test below, so these classes override the
                        ' account type. A flag turns True when any row of an account, including
                        ' rows merged into it later, has non-zero movement.
                        Select Case CInt(myReader(5))
                            Case 35
                                If Not GCurr And Not CDec(myReader(4)) = 0 Then
                                    GCurr = True
                                End If
                                AccountRow(6) = 1
                                Continue Do
                            Case 42
                                If Not AdminCurr And Not CDec(myReader(4)) = 0 Then
                                    AdminCurr = True
                                End If
                                AccountRow(6) = 3
                                Continue Do
                            Case 43
                                If Not PCurr And Not CDec(myReader(4)) = 0 Then
                                    PCurr = True
                                End If
                                AccountRow(6) = 4
                                Continue Do
                        End Select

                        ' Type 4 goes to group 0 and type 5 to group 2; any other type leaves
                        ' column 6 unset.
                        If CInt(myReader(2)) = 4 Then
                            If Not BCurr And Not CDec(myReader(4)) = 0 Then
                                BCurr = True
                            End If
                            AccountRow(6) = 0
                        ElseIf CInt(myReader(2)) = 5 Then
                            If Not LCurr And Not CDec(myReader(4)) = 0 Then
                                LCurr = True
                            End If
                            AccountRow(6) = 2
                        End If

                    End If

                Loop

                myReader.Close()
            End Using

            ' Walks backwards so that RemoveAt does not shift rows that have not been visited yet.
            For dtIndex As Integer = myDataSet.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim blnRem As Boolean = False
                Dim myRow As DataRow = myDataSet.tblBalSheet.Rows(dtIndex)

                ' In each group, the first zero-balance row met (the last one in sort order) is
                ' kept only while the group's flag is still False, meaning no account in the group
                ' moved. Setting the flag then removes the rest. For example, a class 42 group
                ' with three zero rows and no movement keeps its last row and drops two; if any
                ' account in it moved, all three go.
                If CDec(myRow(3)) = 0 Then
                    Select Case CInt(myRow(5))
                        Case 35
                            If Not GCurr Then
                                GCurr = True
                                blnRem = False
                            Else
                                blnRem = True
                            End If
                        Case 42
                            If Not AdminCurr Then
                                AdminCurr = True
                                blnRem = False
                            Else
                                blnRem = True
                            End If
                        Case 43
                            If Not PCurr Then
                                PCurr = True
                                blnRem = False
                            Else
                                blnRem = True
                            End If
                        Case Else
                            If CInt(myRow(2)) = 4 Then
                                If Not BCurr Then
                                    BCurr = True
                                    blnRem = False
                                Else
                                    blnRem = True
                                End If
                            ElseIf CInt(myRow(2)) = 5 Then
                                If Not LCurr Then
                                    LCurr = True
                                    blnRem = False
                                Else
                                    blnRem = True
                                End If
                            Else
                                ' Zero rows that are outside classes 35, 42 and 43 and outside
                                ' types 4 and 5 are always removed.
                                blnRem = True
                            End If
                    End Select
                    If blnRem = True Then
                        myDataSet.tblBalSheet.Rows.RemoveAt(dtIndex)
                    End If
                End If
            Next

        Catch ex As Exception
            ' The error is rethrown, so the caller shows it and does not build a report from
            ' partial rows.
            Throw
        Finally
            ' Closing is tried whether or not the query succeeded; an error while closing is
            ' swallowed so that it cannot replace the rethrown one.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptIncomeSetup_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        Try
            ' Walks from this WPF element to its HwndSource, then to the ElementHost that owns
            ' that window handle, then to the form holding the host.
            Dim source As System.Windows.Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
            Dim myHost As System.Windows.Forms.Integration.ElementHost

            If Not source Is Nothing Then
                myHost = TryCast(Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
                parentForm = TryCast(myHost.Parent, System.Windows.Forms.Form)
            End If

            Dim objMultiDates As New clMultiDates

            dteCurrentYearBegan = objMultiDates.CurrentYearBegan
            dteCurrentYearEnds = objMultiDates.CurrentYearEnds
            dteLYStarted = objMultiDates.LYStarted
            dteLYEnded = objMultiDates.LYEnded
            dteMinJourDateHist = objMultiDates.MinJourDateHist
            dteMaxJourDateHist = objMultiDates.MaxJourDateHist

            ' The previous-year and history options can only be chosen when clMultiDates reports
            ' that such data exists.
            optPreviousYear.IsEnabled = objMultiDates.LastYearExists
            optHistoryYear.IsEnabled = objMultiDates.HistoricalExists

            ' Checking the current-year option here fires its Checked handler, which relies on the
            ' dates assigned just above.
            If optCurrentYear.IsChecked = False And optPreviousYear.IsChecked = False And optHistoryYear.IsChecked = False Then
                optCurrentYear.IsChecked = True
            End If

        Catch ex As Exception
            ' On failure, OK is disabled and a Cancel click is raised, which hides the hosting
            ' form with Cancel.
            OK_Button.IsEnabled = False
            System.Windows.MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            Cancel_Button.RaiseEvent(New System.Windows.RoutedEventArgs(System.Windows.Controls.Primitives.ButtonBase.ClickEvent))
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        If IsLoading = True Then Exit Sub
        Try
            If dtpStart.EditValue > dtpFinish.EditValue Then
                System.Windows.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            End If

            IsLoading = True

            LoadQuery()

            ' An empty result is turned into an exception so that it reaches the error dialog
            ' below like any other failure.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run first; aReport then receives its own merge of the
            ' same dataset.
            LoadReportToExport(myDataSet)

            aReport.DsBalSheet1.Merge(myDataSet)

            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.StartDate.Value = dtpStart.EditValue
            aReport.FinishDate.Value = dtpFinish.EditValue

            aReport.Footer.Value = PL_ReportFooter

            ' With IsRedo False, a new viewer is opened with this control attached and its Redo
            ' button shown; when the viewer closes, RptReportViewerClosed closes the hosting form.
            If IsRedo = False Then
                Dim objRptViewer As New RptReportViewer(Nothing) With {.objUserControl = Me, .objParentForm = parentForm, .strReportFilterName = strIncomeStatement}
                objRptViewer.btnRedo.Visibility = Windows.Visibility.Visible

                objRptViewer.Title = "Income Statement"
                objRptViewer.vvReport.LoadDocument(aReport)
                objRptViewer.Show()
                AddHandler objRptViewer.Closed, AddressOf RptReportViewerClosed
            End If

            ' With no host form there is nothing to hide; the Finally block still resets
            ' IsLoading.
            If IsNothing(parentForm) Then
                Exit Sub
            Else
                ' The form is only hidden, so this control and its state stay alive while the
                ' viewer is open.
                parentForm.DialogResult = DialogResult.OK
                parentForm.Hide()
            End If

            IsLoading = False
        Catch ex As Exception
            Dim MyChildErrDialog As New DXChildErrorDialog

            MyChildErrDialog.Show(ex, False)

            MyChildErrDialog.ShowDialog()

        Finally
            Try
                IsLoading = False
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Closing the viewer ends the dialog: the hosting form gets Cancel and is closed, not just
    ''' hidden.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Close()

        End If
    End Sub
    ''' <summary>
    ''' Cancel only hides the hosting form, so the form can still be shown again.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If Not IsNothing(parentForm) Then
            parentForm.DialogResult = DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both Checked and Unchecked but acts only when the option is checked. The range is
    ''' widened to 1980–2079 first so that no new Min or Max is set against the previous year's
    ''' bounds, such as a current-year minimum later than last year's maximum. Setting EditValue to
    ''' the range start makes LoadQuery include opening balances until the user moves the start
    ''' date.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If optCurrentYear.IsChecked = True Then
            dtpStart.MinValue = #1/1/1980#
            dtpStart.MaxValue = #1/1/2079#
            dtpFinish.MinValue = #1/1/1980#
            dtpFinish.MaxValue = #1/1/2079#
            dtpStart.MinValue = dteCurrentYearBegan
            dtpStart.MaxValue = dteCurrentYearEnds
            dtpFinish.MinValue = dteCurrentYearBegan
            dtpFinish.MaxValue = dteCurrentYearEnds
            dtpStart.EditValue = dteCurrentYearBegan
            dtpFinish.EditValue = dteCurrentYearEnds
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, using last year's start and end dates.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If optPreviousYear.IsChecked = True Then
            dtpStart.MinValue = #1/1/1980#
            dtpStart.MaxValue = #1/1/2079#
            dtpFinish.MinValue = #1/1/1980#
            dtpFinish.MaxValue = #1/1/2079#
            dtpStart.MinValue = dteLYStarted
            dtpStart.MaxValue = dteLYEnded
            dtpFinish.MinValue = dteLYStarted
            dtpFinish.MaxValue = dteLYEnded
            dtpStart.EditValue = dteLYStarted
            dtpFinish.EditValue = dteLYEnded
        End If

    End Sub

    ''' <summary>
    ''' Same steps again, bounded by the earliest and latest historical journal dates.
    ''' </summary>
    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked
        If optHistoryYear.IsChecked = True Then
            dtpStart.MinValue = #1/1/1980#
            dtpStart.MaxValue = #1/1/2079#
            dtpFinish.MinValue = #1/1/1980#
            dtpFinish.MaxValue = #1/1/2079#
            dtpStart.MinValue = dteMinJourDateHist
            dtpStart.MaxValue = dteMaxJourDateHist
            dtpFinish.MinValue = dteMinJourDateHist
            dtpFinish.MaxValue = dteMaxJourDateHist
            dtpStart.EditValue = dteMinJourDateHist
            dtpFinish.EditValue = dteMaxJourDateHist
        End If

    End Sub

    ''' <summary>
    ''' Builds and runs a second arIncome from the given dataset, with word wrap turned on for every
    ''' text box and label. Run generates the pages at once, so PageStart is hooked just before it
    ''' and RemovePageHeader sees every page.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        reportPageCount = 0

        aReportExport = New arIncome

        aReportExport.DsBalSheet1.Merge(dataSet)

        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime
        aReportExport.Footer.Value = PL_ReportFooter

        Dim MyTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim MyLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        For SecName As Integer = 0 To aReportExport.Sections.Count - 1
            For ControlName As Integer = 0 To aReportExport.Sections(SecName).Controls.Count - 1
                ' Controls are matched by runtime type name, and the assignments below rely on
                ' that check.
                If aReportExport.Sections(SecName).Controls(ControlName).GetType.Name = "TextBox" Then
                    MyTextBox = aReportExport.Sections(SecName).Controls(ControlName)
                    MyTextBox.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections(SecName).Controls(ControlName).GetType.Name = "Label" Then
                    MyLabel = aReportExport.Sections(SecName).Controls(ControlName)
                    MyLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Called at the start of each page of aReportExport. Section2 shows only on page 1: page 1
    ''' brings the count to 1 and keeps it, while page 2 brings it to 2 and hides it. Section5 and
    ''' ReportInfo1 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arIncome).Sections("Section2").Visible = False
        End If
        TryCast(sender, arIncome).Sections("Section5").Visible = False

        TryCast(sender, arIncome).Sections("Section2").Controls.Item("ReportInfo1").Visible = False
    End Sub
End Class
