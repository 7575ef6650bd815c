' Builds a trial balance as at a chosen date from the companies checked in MCRMain.lvwCompanies,
' on a WPF control that may sit inside a Windows Forms form. On load the control finds that form
' and fetches the year date ranges, and the year options use those ranges to bound the as-at date.
' OK runs LoadQuery, which fills myDataSet with one row per account, summed across companies and
' split into two amount columns. The same data then fills aReport for the viewer and
' aReportExport, which is run separately. The hosting form is hidden once a report is built, and
' closed when the viewer closes.
Imports NorreLio.mSystemVariables

Imports System.Data
Imports System.Data.SqlClient

Imports System.Windows

Imports System.Windows.Forms.Integration
Imports DevExpress.Xpf.Editors

Public Class ucRptTrialBalSetup
    Inherits System.Windows.Controls.UserControl

#Region "Class Variables"
    ''' <summary>
    ''' Year boundaries are filled in the Loaded handler and later used by the option handlers to
    ''' bound and preset dtpAsAt.
    ''' </summary>
    Private dteCurrentYearBegan As DateTime
    Private dteCurrentYearEnds As DateTime
    Private dteLYStarted As DateTime
    Private dteLYEnded As DateTime
    Private dteMinJourDateHist As DateTime
    Private dteMaxJourDateHist As DateTime

    ''' <summary>
    ''' Stays Nothing when the control is not hosted in an ElementHost on a form, so every use of it
    ''' is guarded by an IsNothing check.
    ''' </summary>
    Private parentForm As System.Windows.Forms.Form = Nothing

    Public aReport As arTrialBal                    'Blank Report
    Private myDataSet As New dsTrialBal             'Main Dataset
    Public IsRedo As Boolean = False                'If RE setup was called from report viewer
    ''' <summary>
    ''' Counts pages during aReportExport.Run so RemovePageHeader can tell the first page from later
    ''' ones; it is reset before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Public aReportExport As arTrialBal
    Public IsLoading As Boolean = False


#End Region

    ''' <summary>
    ''' The connection is opened here and closed in the Finally block, so callers get a closed
    ''' connection whether or not the query succeeds.
    ''' </summary>
    Private Sub LoadQuery()
        Try
            'Write the SQL Query and build temp fields
            '---------------------------------------------------------------------------------
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arTrialBal
            myDataSet = New dsTrialBal
            Dim oRow As DataRow

            Dim strSQL As String = ""
            For Each item1 As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' Doubling any ] in the company text keeps the bracketed database name intact,
                ' e.g. a company "A]B" gives [paldbA]]B].
                Dim strDb As String = "[paldb" & Replace(item1.Text, "]", "]]") & "]"
                ' Each company adds one SELECT: the opening balance plus all journal amounts dated
                ' on or before @SQAsAtDate, taken only from accounts with intGroupCode below 3
                ' that are not linked to earnings.
                If optCurrentYear.IsChecked Then
                    strSQL = strSQL & _
                                "SELECT intGLNumber, strDesc, decOpenBalance + (SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM " & strDb & ".dbo.tblJournalEnt INNER JOIN " & _
                                    strDb & ".dbo.tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = MASTERTABLE.intGLNumber)), " & _
                                    "intAccType FROM " & strDb & ".dbo.tblAccounts AS MASTERTABLE WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 UNION ALL "
                ElseIf optPreviousYear.IsChecked Then
                    strSQL = strSQL & _
                                "SELECT intGLNumber, strDesc, decOpenBalance + (SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM " & strDb & ".dbo.tblJournalEntLY INNER JOIN " & _
                                    strDb & ".dbo.tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = MASTERTABLE.intGLNumber)), " & _
                                    "intAccType FROM " & strDb & ".dbo.tblAccountsLY AS MASTERTABLE WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 UNION ALL "
                End If
            Next
            ' Each SELECT ends with " UNION ALL ", which is 11 characters, so cutting 11 leaves a
            ' valid statement.
            strSQL = Mid(strSQL, 1, Len(strSQL) - 11) ' Remove the last UNION ALL from the string
            ' Ordering by account type and then GL number and description places the same account
            ' from different companies on adjacent rows, which the merge loop below depends on.
            strSQL = strSQL & " ORDER BY intAccType, intGLNumber, strDesc"

            Dim cmd As New SqlCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@SQAsAtDate", dtpAsAt.EditValue)

            Dim strCurrGLNo As String
            Dim strCurrGLDesc As String = ""

            For Each item1 As ListViewItem In MCRMain.lvwCompanies.CheckedItems
                ' Only the first checked company is used; the loop exits after one pass.
                cn.ChangeDatabase("paldb" & item1.Text)
                Exit For
            Next
            Dim L As New clAcctLegend
            Dim objDataRow As DataRow = Nothing
            Using reader As SqlDataReader = cmd.ExecuteReader()
                Do While reader.Read() = True
                    ' A row whose GL number and description (case-insensitive) match the previous
                    ' row is added to that row's columns instead of starting a new one; the first
                    ' row always starts a new one because strCurrGLNo begins as Nothing.
                    If strCurrGLNo = CStr(reader(0)) And StrComp(strCurrGLDesc, CStr(reader(1)), CompareMethod.Text) = 0 Then
                        Dim decAmt As Decimal = CDec(reader(2))
                        ' Columns 2 and 3 are the two sides: for a GL number where
                        ' IsCreditAccountType is True a positive amount goes to column 3 and a
                        ' negative one to column 2 as a positive figure, and the other way round
                        ' otherwise.
                        If L.IsCreditAccountType(CStr(reader(0))) Then
                            If decAmt > 0 Then
                                objDataRow.Item(3) += decAmt
                            ElseIf decAmt < 0 Then
                                objDataRow.Item(2) += (decAmt * (-1))
                            End If
                        Else
                            If decAmt > 0 Then
                                objDataRow.Item(2) += decAmt
                            ElseIf decAmt < 0 Then
                                objDataRow.Item(3) += (decAmt * (-1))
                            End If
                        End If
                    Else
                        strCurrGLNo = CStr(reader(0))
                        strCurrGLDesc = CStr(reader(1))

                        ' Zero amounts still create a row with both columns at 0, so later steps
                        ' can read both columns without a null check.
                        objDataRow = myDataSet.tblTrialBal.Rows.Add
                        objDataRow(0) = CStr(reader(0))
                        objDataRow(1) = CStr(reader(1))
                        Dim decAmt As Decimal = CDec(reader(2))
                        If L.IsCreditAccountType(CStr(reader(0))) Then
                            If decAmt > 0 Then
                                objDataRow(2) = 0D
                                objDataRow(3) = decAmt
                            ElseIf decAmt < 0 Then
                                objDataRow(2) = (decAmt * (-1))
                                objDataRow(3) = 0D
                            Else
                                objDataRow(2) = 0D
                                objDataRow(3) = 0D
                            End If

                        Else
                            If decAmt > 0 Then
                                objDataRow(2) = decAmt
                                objDataRow(3) = 0D
                            ElseIf decAmt < 0 Then
                                objDataRow(2) = 0D
                                objDataRow(3) = (decAmt * (-1))
                            Else
                                objDataRow(2) = 0D
                                objDataRow(3) = 0D
                            End If
                        End If
                        objDataRow(4) = CInt(reader(3))
                    End If
                Loop
                reader.Close()
            End Using
            ' Nets the two sides so at most one is non-zero, e.g. column 2 = 200 and column 3 =
            ' 500 becomes 0 and 300; equal sides both become 0.
            For Each oRow In myDataSet.tblTrialBal.Rows
                If CDec(oRow(2)) > 0 And CDec(oRow(3)) > 0 Then
                    If CDec(oRow(2)) > CDec(oRow(3)) Then
                        oRow(2) = CDec(oRow(2)) - CDec(oRow(3))
                        oRow(3) = 0D
                    Else
                        oRow(3) = CDec(oRow(3)) - CDec(oRow(2))
                        oRow(2) = 0D
                    End If
                End If
            Next
            If chkOmitZero.IsChecked Then
                ' Walks backwards so RemoveAt does not shift rows that have not been checked yet.
                For i As Integer = myDataSet.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim dRowView As DataRow = myDataSet.tblTrialBal.Rows(i)
                    If CDec(dRowView(2)) = 0 And CDec(dRowView(3)) = 0 Then myDataSet.tblTrialBal.Rows.RemoveAt(i)
                Next
            End If

        Catch ex As Exception
            Dim fNewError As New DXChildErrorDialog
            fNewError.Show(ex, False)
            fNewError.ShowDialog()
            ' Drop any rows read before the error so no report is built from part of the data.
            myDataSet.Clear()
        Finally
            Try
                ' State is converted to Boolean: Closed is 0 and so False, and any other state is
                ' True; close errors are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub ucRptTrialBalSetup_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Try
            'Find the parent form that houses this control if it's loaded in a windows form environment
            If (TypeOf PresentationSource.FromVisual(Me) Is Interop.HwndSource) Then
                Dim source As Interop.HwndSource = TryCast(PresentationSource.FromVisual(Me), Interop.HwndSource)
                Dim elementHost = TryCast(Control.FromChildHandle(source.Handle), ElementHost)
                parentForm = TryCast(elementHost.Parent, System.Windows.Forms.Form)
            End If

            ' The year dates must be stored before the default option is checked below, because
            ' checking it runs optCurrentYear_CheckedChanged, which reads them.
            Dim dates As New clMultiDates
            dteCurrentYearBegan = dates.CurrentYearBegan
            dteCurrentYearEnds = dates.CurrentYearEnds
            dteLYStarted = dates.LYStarted
            dteLYEnded = dates.LYEnded
            dteMinJourDateHist = dates.MinJourDateHist
            dteMaxJourDateHist = dates.MaxJourDateHist

            Me.optPreviousYear.IsEnabled = dates.LastYearExists
            Me.optHistoryYear.IsEnabled = dates.HistoricalExists
            ' Defaults apply only when no option is already checked, so an earlier choice survives
            ' if the control loads again.
            If (Not optCurrentYear.IsChecked) And (Not optPreviousYear.IsChecked) And (Not optHistoryYear.IsChecked) Then
                optCurrentYear.IsChecked = True
                Me.chkOmitZero.IsChecked = True
            End If


        Catch excError As Exception
            OK_Button.IsEnabled = False
            System.Windows.MessageBox.Show(excError.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
            ' Raising Cancel's click hides the hosting form, so a control that failed to load is
            ' not left on screen.
            Cancel_Button.RaiseEvent(New RoutedEventArgs(System.Windows.Controls.Button.ClickEvent))
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        ' IsLoading blocks a second click while a report is still being built.
        If IsLoading Then Exit Sub
        Try
            IsLoading = True
            LoadQuery()
            'Check whether the dataset returned any data, if not throw exception
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New Exception("The report requested was blank and therefore cancelled.")
            End If
            LoadReportToExport(myDataSet)
            aReport.DsTrialBal1.Merge(myDataSet)
            aReport.CoName.Value = mSystemVariables.PL_CurrentCompanyName
            aReport.Title.Value = "As At: " & Format(dtpAsAt.EditValue, "SHORT DATE")
            aReport.Footer.Value = mSystemVariables.PL_ReportFooter

            ' On a redo no new viewer is opened; the rebuilt report is left in the public aReport
            ' and aReportExport fields.
            If Not IsRedo Then
                Dim viewer As New RptReportViewer(Nothing)
                viewer.objUserControl = Me
                viewer.objParentForm = parentForm
                viewer.strReportFilterName = strTrialBalance
                viewer.btnRedo.Visibility = Visibility.Visible
                viewer.Title = "Trial Balance"
                viewer.vvReport.LoadDocument(aReport)
                viewer.Show()
                ' The handler lets the viewer's closing close the hosting form, which is only
                ' hidden below.
                AddHandler viewer.Closed, AddressOf RptReportViewerClosed
            End If

            If IsNothing(parentForm) = False Then
                parentForm.DialogResult = System.Windows.Forms.DialogResult.OK
                parentForm.Hide()
            End If

            IsLoading = False


        Catch ex As Exception
            Dim fNewError As New DXChildErrorDialog
            fNewError.Show(ex, False)
            fNewError.ShowDialog()
        Finally
            Try
                ' Cleared here too so that an exception never leaves OK blocked.
                IsLoading = False
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Closes the hidden hosting form with Cancel once the viewer it opened is closed.
    ''' </summary>
    Protected Sub RptReportViewerClosed(sender As Object, e As EventArgs)
        If IsNothing(parentForm) = False Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so the form and this control's settings stay available.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        If IsNothing(parentForm) = False Then
            parentForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
            parentForm.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Handles both Checked and Unchecked but acts only when the option becomes checked.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optCurrentYear.Checked, optCurrentYear.Unchecked
        If optCurrentYear.IsChecked Then
            ' The bounds are first widened so the new MinValue and MaxValue are not set against
            ' the previous year's bounds, e.g. going from the current year to the previous year,
            ' where the new maximum falls below the old minimum.
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteCurrentYearBegan
            dtpAsAt.MaxValue = dteCurrentYearEnds
            ' Presets the as-at date to the year end, the default for a trial balance.
            dtpAsAt.EditValue = dteCurrentYearEnds
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optPreviousYear.Checked, optPreviousYear.Unchecked
        If optPreviousYear.IsChecked Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteLYStarted
            dtpAsAt.MaxValue = dteLYEnded
            dtpAsAt.EditValue = dteLYEnded
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optHistoryYear.Checked, optHistoryYear.Unchecked
        ' Uses the earliest and latest historical journal dates found on load as the bounds, and
        ' presets the date to the latest.
        If optHistoryYear.IsChecked Then
            dtpAsAt.MinValue = New Date(1980, 1, 1)
            dtpAsAt.MaxValue = New Date(2079, 1, 1)
            dtpAsAt.MinValue = dteMinJourDateHist
            dtpAsAt.MaxValue = dteMaxJourDateHist
            dtpAsAt.EditValue = dteMaxJourDateHist
        End If
    End Sub

    ''' <summary>
    ''' Builds a second report from the same data for export, with wrapping turned off and its
    ''' header reduced per page by RemovePageHeader.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arTrialBal
        aReportExport.DsTrialBal1.Merge(dataSet)
        aReportExport.CoName.Value = mSystemVariables.PL_CurrentCompanyName
        aReportExport.Title.Value = "As At: " & Format(dtpAsAt.DateTime, "SHORT DATE")
        aReportExport.Footer.Value = mSystemVariables.PL_ReportFooter

        Dim aTextBox As GrapeCity.ActiveReports.SectionReportModel.TextBox = New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim aLabel As GrapeCity.ActiveReports.SectionReportModel.Label = New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Controls are matched by type name, so only those whose runtime type is named exactly
        ' TextBox or Label are set to NoWrap.
        For sectionIndex As Integer = 0 To aReportExport.Sections.Count - 1
            For controlIndex As Integer = 0 To aReportExport.Sections(sectionIndex).Controls.Count - 1
                If (aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType().Name = "TextBox") Then
                    DirectCast(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If (aReportExport.Sections(sectionIndex).Controls(controlIndex).GetType().Name = "Label") Then
                    DirectCast(aReportExport.Sections(sectionIndex).Controls(controlIndex), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Run lays the report out now, firing PageStart once per page, so reportPageCount must
        ' already be 0.
        aReportExport.Run()
    End Sub

    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount = reportPageCount + 1
        ' Section2 is hidden on every page after the first, so its content appears only on page 1.
        If reportPageCount > 1 Then
            TryCast(sender, arTrialBal).Sections("Section2").Visible = False
        End If
        ' Section5 and the ReportInfo1 control in Section2 are hidden on every page, the first
        ' included.
        TryCast(sender, arTrialBal).Sections("Section5").Visible = False
        TryCast(sender, arTrialBal).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
