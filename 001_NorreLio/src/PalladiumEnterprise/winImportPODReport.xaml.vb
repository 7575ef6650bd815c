' Builds a proof-of-delivery management report for a chosen set of active customers, a document
' filter and a date range, then opens it in a report viewer. Window_Loaded sets the date bounds
' and fills the customer grid through RefreshForm; the option buttons, the search box and the grid
' selection keep the OK button enabled only when there is something to report on. OK_Button_Click
' runs LoadQuery, which rebuilds aReport and myDataSet from the DAL query, then feeds the same
' data both to a word-wrapped export copy and to the displayed report. RemovePageHeader relies on
' reportPageCount being reset before each export run.
Imports GrapeCity.ActiveReports
Imports System.Text
Imports Palladium.DAL
Imports C1.C1List
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
Public Class winImportPODReport

    ''' <summary>
    ''' Data access object used for the customer list and the report query; RefreshForm and
    ''' LoadQuery recreate it if it is Nothing.
    ''' </summary>
    Dim oDal As DAL

    Dim parentForm As System.Windows.Forms.Form = Nothing
    Public strReportName As String
    Public IsRedo As Boolean = False
    ''' <summary>
    ''' Report shown in the viewer; LoadQuery replaces it on every run, so anything set on it before
    ''' LoadQuery is lost.
    ''' </summary>
    Public aReport As arPODManagement
    Public myDataSet As New dsPODManagement
    ''' <summary>
    ''' Page counter read by RemovePageHeader; LoadReportToExport resets it to zero before each run
    ''' so the first page is counted as 1.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Separate copy of the report with word wrapping turned on, run at once rather than shown in
    ''' the viewer.
    ''' </summary>
    Public aReportExport As arPODManagement

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        oDal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
    End Sub


    ''' <summary>
    ''' OK is enabled when all customers are wanted or at least one grid row is selected, and
    ''' disabled otherwise.
    ''' </summary>
    Private Sub Validation()
        If optAllCustomer.IsChecked = False Then
            If lvwCustomers.SelectedItems.Count = 0 Then
                OK_Button.IsEnabled = False
            Else
                OK_Button.IsEnabled = True
            End If
        Else
            OK_Button.IsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with active customers only (bitInactive = False) for the current user, then
    ''' rechecks whether OK can be used.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            ' Use a DAL to connect to the database and retrieve the data.
            If oDal Is Nothing Then oDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            ' The source is cleared before the search so that, if it fails, the grid is left empty
            ' rather than showing an old list.
            lvwCustomers.ItemsSource = Nothing

            Dim oCustomerFilter As New Customer()
            oCustomerFilter.bitInactive = False      ' Set filter condition.
            Dim oCustomerList = oDal.Customer_Search(oCustomerFilter, mSystemVariables.PL_oCurrentUser.UserName, mSystemVariables.MainForm.blnBPToolsMode)
            lvwCustomers.ItemsSource = oCustomerList
            Validation()
        Catch ex As Exception
            Dim cErrDialog As New DXChildErrorDialog
            cErrDialog.Show(ex, False)
            cErrDialog.ShowDialog()
        End Try
    End Sub


    ''' <summary>
    ''' Builds the report data: every selected customer name is joined into one comma-separated
    ''' string, the checked option gives a filter code, and each returned row is copied into a fresh
    ''' tblPODManagement table.
    ''' </summary>
    Private Sub LoadQuery()

        Dim comQU As Global.System.Data.DataTable

        Try
            If oDal Is Nothing Then oDal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            aReport = New arPODManagement()
            Me.myDataSet = New dsPODManagement()

            Dim sbuilder As New StringBuilder
            For Each oCustomer As Customer In lvwCustomers.SelectedItems
                sbuilder.Append(oCustomer.strCustName + ",")
            Next
            ' Drops the trailing comma, so selecting "A" and "B" builds "A,B," and passes "A,B".
            Dim strAccount As String = sbuilder.ToString.Substring(0, sbuilder.ToString.Length - 1)

            ' Codes: 0 view all, 1 delivery advice, 2 no POD required, 3 outstanding only, 4
            ' invoice only; if no option is checked the code stays 0.
            Dim Filter As Integer = 0

            If optViewAll.IsChecked Then
                Filter = 0
            ElseIf optDeliveryAdvice.IsChecked Then
                Filter = 1
            ElseIf optNoPODRequired.IsChecked Then
                Filter = 2
            ElseIf optOutstandingOnly.IsChecked Then
                Filter = 3
            ElseIf optInvoiceOnly.IsChecked Then
                Filter = 4
            End If

            comQU = oDal.RptPODManagement(strAccount, Filter, CDate(Me.dtpStartDate.EditValue), CDate(Me.dtpFinishDate.EditValue))

            For i As Integer = 0 To comQU.Rows.Count - 1

                ' Create a DataRow then add to tblPODManagement table
                Dim mRecord As DataRow = myDataSet.tblPODManagement.Rows.Add()

                mRecord.Item("DocumentType") = CStr(comQU.Rows(i).Item("DocumentType"))

                ' A missing journal date becomes an empty string; a present one is stored as a
                ' short date string, not a date.
                If comQU.Rows(i).Item("dteJournalDate") IsNot System.DBNull.Value Then
                    mRecord.Item("dteJournalDate") = CDate(comQU.Rows(i).Item("dteJournalDate")).ToShortDateString
                Else
                    mRecord.Item("dteJournalDate") = ""
                End If

                mRecord.Item("strInvDocID") = CStr(comQU.Rows(i).Item("strInvDocID"))
                mRecord.Item("strDeliveryAdvice") = CStr(comQU.Rows(i).Item("strDeliveryAdvice"))
                mRecord.Item("strCustName") = CStr(comQU.Rows(i).Item("strCustName"))
                mRecord.Item("strCustDesc") = CStr(comQU.Rows(i).Item("strCustDesc"))
                mRecord.Item("PODReceived") = CStr(comQU.Rows(i).Item("PODReceived"))

                mRecord.Item("Amount") = CDec(comQU.Rows(i).Item("Amount"))

                mRecord.Item("strInvDADoc") = CStr(comQU.Rows(i).Item("strInvDADoc"))
            Next

        Catch ex As Exception
            Dim cErrDialog As New DXChildErrorDialog
            cErrDialog.Show(ex, False)
            cErrDialog.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Attached to the viewer's Closed event, so closing the viewer also closes this hidden window.
    ''' </summary>
    Protected Sub RptReportViewerClosed(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Limits both date pickers to the range from the earliest allowed date to the current year
    ''' end, defaulting to the start of the year through the session date, then loads the customers.
    ''' </summary>
    Private Sub Window_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Try
            dtpStartDate.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
            dtpStartDate.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinishDate.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
            dtpFinishDate.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpStartDate.EditValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinishDate.EditValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate

            RefreshForm()

            ' When none of these four options is checked, View All and All Customers are turned on
            ' as the defaults.
            If Not optViewAll.IsChecked And Not optDeliveryAdvice.IsChecked And Not optNoPODRequired.IsChecked And Not optOutstandingOnly.IsChecked Then
                optViewAll.IsChecked = True
                optAllCustomer.IsChecked = True
            End If
        Catch ex As Exception
            Dim cErrDialog As New DXChildErrorDialog
            cErrDialog.Show(ex, False)
            cErrDialog.ShowDialog()
        Finally
            ' The shared connection is closed whether loading worked or not; any error from
            ' closing it is ignored.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' In all-customers mode every row is selected and the grid is locked, so LoadQuery sends every
    ''' listed customer name.
    ''' </summary>
    Private Sub optAllCustomer_CheckedChanged(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles optAllCustomer.Checked, optAllCustomer.Unchecked
        If optAllCustomer.IsChecked = True Then
            lvwCustomers.IsEnabled = False
            cmdSelectAll.IsEnabled = False
            lvwCustomers.SelectAll()
            lvwCustomers.UpdateLayout()
        Else
            lvwCustomers.IsEnabled = True
            cmdSelectAll.IsEnabled = True
        End If
    End Sub

    Private Sub cmdSelectAll_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles cmdSelectAll.Click
        If lvwCustomers.VisibleRowCount = 0 Then Exit Sub

        ' Acts as a toggle: when every row in the source list is already selected it clears the
        ' selection, otherwise it selects all.
        If lvwCustomers.SelectedItems.Count = TryCast(lvwCustomers.ItemsSource, List(Of Customer)).Count Then
            lvwCustomers.UnselectAll()
            lvwCustomers.Focus()
        Else
            lvwCustomers.SelectAll()
            lvwCustomers.Focus()
            lvwCustomers.UpdateLayout()
        End If

        Validation()
    End Sub

    Private Sub lvwCustomers_SelectedItemChanged(sender As Object, e As DevExpress.Xpf.Grid.SelectedItemChangedEventArgs) Handles lvwCustomers.SelectedItemChanged
        Validation()
    End Sub

    Private Sub optSearch_CheckedChanged(sender As Object, e As System.Windows.RoutedEventArgs) Handles optSearch.Checked, optSearch.Unchecked
        txtSearch.IsEnabled = optSearch.IsChecked.Value
    End Sub

    ''' <summary>
    ''' Queries the active customers again on each keystroke and keeps those whose name or
    ''' description contains the trimmed text, ignoring case; empty text keeps the whole list.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As System.Windows.Controls.TextChangedEventArgs) Handles txtSearch.TextChanged
        Try
            Dim oCustomerFilter As New Customer()
            oCustomerFilter.bitInactive = False      ' Set filter condition.
            Dim oCustomerList = oDal.Customer_Search(oCustomerFilter, mSystemVariables.PL_oCurrentUser.UserName, mSystemVariables.MainForm.blnBPToolsMode).FindAll(Function(x) (x.strCustName.ToLower.Contains(txtSearch.Text.Trim.ToLower)) Or x.strCustDesc.ToLower.Contains(txtSearch.Text.Trim.ToLower))

            lvwCustomers.ItemsSource = oCustomerList
        Catch ex As Exception
            Dim cErrDialog As New DXChildErrorDialog
            cErrDialog.Show(ex, False)
            cErrDialog.ShowDialog()
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here: LoadQuery must run before anything touches aReport or myDataSet, because
    ''' it creates both again.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles OK_Button.Click
        Try

            ' A start date after the finish date stops the run before any query is made.
            If dtpStartDate.EditValue > dtpFinishDate.EditValue Then
                System.Windows.Forms.MessageBox.Show("Start date can't be after ending date.", System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

                Exit Sub
            End If

            Call LoadQuery()

            strReportName = "PODManagement"

            If myDataSet.Tables("tblPODManagement").Rows.Count = 0 Then

                ' An empty result raises NoDataFoundException, which the handler below shows in
                ' the error dialog, and the window stays open.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            LoadReportToExport(Me.myDataSet)

            Me.aReport.DsPODManagement1.Merge(myDataSet)
            Me.aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

            ' Pass the date filter's date values to the report definition
            Me.aReport.StartDate.Value = dtpStartDate.DateTime
            Me.aReport.FinishDate.Value = dtpFinishDate.DateTime

            Me.aReport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal

            Me.aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            ' Subtitle text for the report; View All leaves it empty.
            If optViewAll.IsChecked Then
                Me.aReport.filter.Value = ""
            ElseIf optDeliveryAdvice.IsChecked Then
                Me.aReport.filter.Value = "by Delivery Advice"
            ElseIf optInvoiceOnly.IsChecked Then
                Me.aReport.filter.Value = "by Invoice"
            ElseIf optOutstandingOnly.IsChecked Then
                Me.aReport.filter.Value = "by Outstanding"
            ElseIf optNoPODRequired.IsChecked Then
                Me.aReport.filter.Value = "by No POD Required"
            End If

            ' On a redo no new viewer is opened, but the window is still hidden after the report
            ' data has been rebuilt.
            If Not IsRedo Then
                Dim repviewer2 As New RptReportViewer(Nothing) With {
                    .objUserControl = Me,
                    .objParentForm = Me,
                    .strReportFilterName = Common.strPODManagement
                }
                ' The redo button is shown because the viewer gets this window as its parent and
                ' user control.
                repviewer2.btnRedo.Visibility = Windows.Visibility.Visible
                repviewer2.Title = "POD Management"
                repviewer2.vvReport.LoadDocument(aReport)
                repviewer2.Show()
                AddHandler repviewer2.Closed, AddressOf RptReportViewerClosed
            End If

            ' The window is hidden rather than closed so the viewer can use it again; it closes
            ' only when the viewer closes.
            Me.Hide()

        Catch ex As Exception
            Dim cErrDialog As New DXChildErrorDialog
            cErrDialog.Show(ex, False)
            cErrDialog.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Purpose    : To load the report definition of the report to be previewed.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet)
        ' Resets the counter so RemovePageHeader treats the first page of this run as page 1.
        reportPageCount = 0

        Me.aReportExport = New arPODManagement()
        ' The export copy takes its data from myDataSet, the table LoadQuery just filled.
        Me.aReportExport.DsPODManagement1.Merge(Me.myDataSet)
        Me.aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

        ' Pass the date filter's date values to the report definition
        Me.aReportExport.StartDate.Value = dtpStartDate.DateTime
        Me.aReportExport.FinishDate.Value = dtpFinishDate.DateTime
        Me.aReportExport.DecimalPlaces.Value = mSystemVariables.PL_CurrencyDecimal
        Me.aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim tb As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Turns on word wrap for every control whose type name is exactly TextBox or Label, across
        ' all sections.
        For i As Integer = 0 To Me.aReportExport.Sections.Count - 1

            For a As Integer = 0 To Me.aReportExport.Sections(i).Controls.Count - 1
                If Me.aReportExport.Sections(i).Controls(a).GetType().Name = "TextBox" Then
                    CType(Me.aReportExport.Sections(i).Controls(a), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If Me.aReportExport.Sections(i).Controls(a).GetType().Name = "Label" Then
                    CType(Me.aReportExport.Sections(i).Controls(a), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' Link the PageStart event of the report definition to the RemovePageHeader method.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        Me.aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Purpose:    Remove page header for pages after the first printed page 
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Starting from the second page (page 2 and onwards),
        reportPageCount += 1       ' Keep count of the pages

        ' The first page keeps Section2; from page 2 on, for example when reportPageCount is 2,
        ' Section2 is hidden.
        If reportPageCount > 1 Then
            TryCast(sender, arPODManagement).Sections("Section2").Visible = False
        End If
        ' Section5 and the ReportInfo1 control in Section2 are hidden on every page, including the
        ' first.
        TryCast(sender, arPODManagement).Sections("Section5").Visible = False
        TryCast(sender, arPODManagement).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

    ''' <summary>
    ''' A double-click on a grid row works like OK, but only while Validation has OK enabled.
    ''' </summary>
    Private Sub TableView_MouseDoubleClick(sender As Object, e As DevExpress.Xpf.Grid.RowDoubleClickEventArgs)
        If OK_Button.IsEnabled Then OK_Button_Click(sender, e)
    End Sub


End Class
End Namespace
