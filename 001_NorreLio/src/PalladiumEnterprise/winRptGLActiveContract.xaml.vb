' A dialog that gathers a date range, an inactive flag and a set of responsible users, then builds
' the monthly contract report from stored procedure prRptMonthlyContractDtls. OK runs RefreshForm
' to fill myDataSet and rebuild aReport, then LoadReportToExport fills and runs a second copy
' (aReportExport) with wrapped text and trimmed page sections, and finally aReport gets the same
' data and opens in a viewer unless IsRedo is set. The user list is reloaded through GetAllUsers
' whenever a filter option or the search text changes, and GoodToGo gates the OK button.
Imports System.Data
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class winRptGLActiveContract
    ''' <summary>
    ''' Replaced with a new instance by every RefreshForm call, so after OK it always holds the
    ''' latest run.
    ''' </summary>
    Public aReport As arMonthlyContract = New arMonthlyContract
    ''' <summary>
    ''' When True, OK still refreshes the data and aReport but opens no new viewer.
    ''' </summary>
    Public IsRedo As Boolean = False
    Dim objDal As DAL
    Dim rptReportViewer As RptReportViewer
    ''' <summary>
    ''' Set True only when OK finishes without an exception; Cancel sets it False.
    ''' </summary>
    Public blnOkPressed As Boolean = False
    Dim myDataSet As dsMonthlyContract = New dsMonthlyContract
    Dim dteMaxJourDate As Date
    Dim dteMaxJourDateLY As DateTime = Settings.mSysVariables.dteLYEnded
    Private lstGridControlGeneral As List(Of clsGridControlClassGeneral) = New List(Of clsGridControlClassGeneral)
    ''' <summary>
    ''' Counts PageStart events of the current aReportExport run; LoadReportToExport resets it
    ''' before each run.
    ''' </summary>
    Dim reportPageCount As Integer = 0
    Public aReportExport As arMonthlyContract

    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        If objDal Is Nothing Then
            objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
        End If

        ' Defaults the range to the current financial year from the system settings.
        dtpStart.EditValue = Settings.mSysVariables.dteCurrentYearBegan
        dtpFinish.EditValue = Settings.mSysVariables.dteCurrentYearEnds

        GetAllUsers()

        GoodToGo()

        optAll.IsChecked = True

    End Sub

    Private Sub GetAllUsers()
        Try
            ' Any exception here is swallowed, leaving the list's previous items in place.
            objDal = New DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            Dim lstUser As New List(Of Global.Palladium.DAL.User)
            lstUser = objDal.Users_Search(txtSearch.Text)
            lvwResponsiblePerson.ItemsSource = lstUser
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' OK is enabled when "all" is chosen or when at least one user is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Not optAll.IsChecked Then
            If lvwResponsiblePerson.SelectedItems.Count = 0 Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If
        Else
            OK_Button.IsEnabled = True
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        blnOkPressed = False
        Hide()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        Try
            ' RefreshForm reports its own errors and clears the dataset, so a failed query also
            ' lands in the empty check below and is reported again as no data.
            RefreshForm()


            If myDataSet.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run before aReport is filled.
            LoadReportToExport(myDataSet)

            aReport.DsMonthlyContract1.Clear()

            aReport.DsMonthlyContract1.Merge(myDataSet)
            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.StartDate.Value = dtpStart.DateTime
            aReport.FinishDate.Value = dtpFinish.DateTime
            If Not IsRedo Then
                Dim rptReportViewer As New RptReportViewer(Nothing)
                rptReportViewer = New RptReportViewer(Nothing)
                rptReportViewer.btnRedo.Visibility = Visibility.Visible
                rptReportViewer.objUserControl = Me
                rptReportViewer.strReportFilterName = Common.strActiveContract
                rptReportViewer.Title = "Contract Management"
                rptReportViewer.vvReport.LoadDocument(aReport)
                rptReportViewer.Show()
            End If
            ' The window is hidden, not closed, so the instance the viewer holds through
            ' objUserControl stays usable.
            Hide()
        Catch ex As Exception
            Dim myForm As New System.Windows.Forms.Form
            mSystemVariables.ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, myForm, False)
            Exit Sub
        End Try
        ' Reached only when no exception occurred above.
        blnOkPressed = True
    End Sub

    Public Sub RefreshForm()
        Try

            ' Opens the shared connection only if needed; the Finally block closes it again.
            If Not (mSystemVariables.cn.State = ConnectionState.Open) Then mSystemVariables.cn.Open()

            ' Fresh dataset and report each refresh, so rows from an earlier run never accumulate.
            myDataSet = New dsMonthlyContract
            aReport = New arMonthlyContract

            ' Builds a comma list padded with 0 at both ends: selecting "ann" then "bob" gives
            ' "0," then "0,ann," then "0,ann,bob,0"; with nothing selected the loop is skipped and
            ' "0," is sent.
            Dim strContactPerson As String = "0,"

            Dim count As Integer = 0

            For Each lboitem As Global.Palladium.DAL.User In lvwResponsiblePerson.SelectedItems
                count = count + 1
                If count = lvwResponsiblePerson.SelectedItems.Count Then
                    strContactPerson = strContactPerson + lboitem.strUserName + ",0"
                Else
                    strContactPerson = strContactPerson + lboitem.strUserName + ","
                End If

            Next

            Dim cmd As SqlCommand

            cmd = New SqlCommand("prRptMonthlyContractDtls" _
                                    , mSystemVariables.cn)
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@SQstrContactPerson", strContactPerson)
            ' The dates go to the procedure as the controls' display text, not as Date values.
            cmd.Parameters.AddWithValue("@SQdteFromDate", dtpStart.Text)
            cmd.Parameters.AddWithValue("@SQdteToDate", dtpFinish.Text)
            cmd.Parameters.AddWithValue("@SQbitInactive", chkInactive.IsChecked)

            Using dr2 As SqlDataReader = cmd.ExecuteReader()

                ' Each reader row fills the first eight columns of dtMonthly as strings; a DBNull
                ' value makes CStr throw, which the Catch turns into an empty result.
                While dr2.Read
                    Dim row1 As DataRow = myDataSet.dtMonthly.Rows.Add()
                    row1(0) = CStr(dr2(0))
                    row1(1) = CStr(dr2(1))
                    row1(2) = CStr(dr2(2))
                    row1(3) = CStr(dr2(3))
                    row1(4) = CStr(dr2(4))
                    row1(5) = CStr(dr2(5))
                    row1(6) = CStr(dr2(6))
                    row1(7) = CStr(dr2(7))
                End While
                dr2.Close()

            End Using

            Return

        Catch ex As Exception
            ' On failure the error is shown here and not rethrown, and any rows read before it are
            ' discarded, so the caller sees an empty result.
            myDataSet.Clear()
            Dim objChildErrorDialog As New DXChildErrorDialog
            objChildErrorDialog.Show(ex, False)
            objChildErrorDialog.ShowDialog()
            Return

        Finally
            Try
                ' Errors while closing are ignored so they cannot replace the original outcome.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "------------------------------------- Filter Functions -------------------------------------------"

    Private Sub optAll_CheckedChanged(sender As Object, e As RoutedEventArgs)
        ' With "all" chosen the list is locked and every user returned for the current search text
        ' is selected, so the filter covers them all.
        If optAll.IsChecked Then
            lvwResponsiblePerson.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            GetAllUsers()
            lvwResponsiblePerson.SelectAll()
        Else
            lvwResponsiblePerson.IsEnabled = True
            cmdSelectAll.IsEnabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(sender As Object, e As RoutedEventArgs)
        If optSelected.IsChecked Then
            GetAllUsers()
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As RoutedEventArgs)
        ' The search box is editable only while the search option is chosen.
        txtSearch.IsEnabled = optSearch.IsChecked
        If optSearch.IsChecked Then
            GetAllUsers()
        End If
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)
        ' Each keystroke re-queries the users with the current text.
        GetAllUsers()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As RoutedEventArgs)
        ' Toggles: if every loaded user is selected it clears the selection, otherwise it selects
        ' all, then re-evaluates the OK button.
        If lvwResponsiblePerson.VisibleRowCount = 0 Then Exit Sub

        If lvwResponsiblePerson.SelectedItems.Count = (TryCast(lvwResponsiblePerson.ItemsSource, List(Of Global.Palladium.DAL.User))).Count Then
            lvwResponsiblePerson.UnselectAll()
            lvwResponsiblePerson.Focus()
        Else
            lvwResponsiblePerson.SelectAll()
            lvwResponsiblePerson.Focus()
            lvwResponsiblePerson.UpdateLayout()
        End If

        GoodToGo()

    End Sub


#End Region 'Filter Functions



#Region "------------------------------------------ Report -------------------------------------------"
    ''' <summary>
    ''' Merges the form's myDataSet, the same data OK has just checked for rows.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0

        aReportExport = New arMonthlyContract

        aReportExport.DsMonthlyContract1.Clear()

        aReportExport.DsMonthlyContract1.Merge(myDataSet)
        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        aReportExport.StartDate.Value = dtpStart.DateTime
        aReportExport.FinishDate.Value = dtpFinish.DateTime

        Dim txtReportText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblReportText As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Every TextBox and Label in every section, matched by type name, is switched to word
        ' wrap.
        For iSection As Integer = 0 To aReportExport.Sections.Count - 1

            For i As Integer = 0 To aReportExport.Sections(iSection).Controls.Count - 1

                If CStr(aReportExport.Sections(iSection).Controls(i).GetType().Name) = "TextBox" Then


                    CType(aReportExport.Sections(iSection).Controls(i), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If CStr(aReportExport.Sections(iSection).Controls(i).GetType().Name) = "Label" Then

                    CType(aReportExport.Sections(iSection).Controls(i), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next

        Next

        ' Attached before Run so it fires for each page of this run.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()


    End Sub

    ''' <summary>
    ''' Page 1 keeps PageHeader1 and later pages hide it, while PageFooter1 and the ReportInfo1
    ''' control are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        reportPageCount = reportPageCount + 1

        If reportPageCount > 1 Then
            TryCast(sender, arMonthlyContract).Sections("PageHeader1").Visible = False
        End If

        TryCast(sender, arMonthlyContract).Sections("PageFooter1").Visible = False
        TryCast(sender, arMonthlyContract).Sections("PageHeader1").Controls.Item("ReportInfo1").Visible = False
    End Sub

#End Region 'Report


    ''' <summary>
    ''' Double-clicking a user row acts as OK, but only while OK is enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled Then
            OK_Button_Click(sender, e)
        End If
    End Sub

End Class
End Namespace
