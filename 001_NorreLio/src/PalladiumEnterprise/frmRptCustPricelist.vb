' Builds a customer price list report from SQL Server data and shows it in a viewer. On load,
' RefreshForm runs; if no setup has been accepted yet, it clicks Redo, which shows the setup
' dialog and, on OK, stores it in OptionsForm and calls RefreshForm again. RefreshForm looks up
' the customer's price list, builds a filtered query from the dialog's selections, and fills a
' typed dataset. It then creates two reports from that data: a no-wrap export copy for Excel and
' the on-screen report for the viewer. Any error shows a dialog and reopens setup, and the shared
' connection cn is closed at the end.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustPricelist

#Region "Form variables"

    ''' <summary>
    ''' Holds the setup dialog only after the user has accepted it with OK; RefreshForm treats
    ''' Nothing as "no options yet" and opens the dialog instead of querying.
    ''' </summary>
    Dim OptionsForm As frmRptCustPricelistSetup
    ''' <summary>
    ''' The report shown in Viewer1; RefreshForm creates a new one each time it runs.
    ''' </summary>
    Private aReport As arCustPricelist

#End Region

#Region "Form events"

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection; any exception is
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If

            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
        End Try
    End Sub
    '================================================================================================================
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront does not restore a minimized window, so the main form is set back to Normal
        ' first.
        If MainForm.WindowState = FormWindowState.Minimized Then _
            MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    '================================================================================================================
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the previously accepted dialog so the user's earlier selections stay filled in; a
        ' fresh dialog is created only when none has been accepted.
        Dim frmOptions As frmRptCustPricelistSetup
        If OptionsForm Is Nothing Then
            frmOptions = New frmRptCustPricelistSetup
        Else
            frmOptions = OptionsForm
        End If

        If frmOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no options were ever accepted or the viewer has no
            ' pages, so it never sits empty; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
            End Try
            ' OptionsForm is assigned only after OK, so a cancelled first dialog leaves it
            ' Nothing.
            OptionsForm = frmOptions
            RefreshForm()
        End If
    End Sub

    '================================================================================================================
    Private Sub ME_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = PL_NameCustomer & " Pricelist"
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Counts PageStart events of the export report so RemovePageHeader can tell the first page
    ''' from later ones; LoadReportToExport resets it to 0.
    ''' </summary>
    Private reportPageCount As Integer = 0
#End Region

#Region "Form functions"
    '================================================================================================================
    Public Sub RefreshForm()
        ' First call with no options: the Redo click shows the dialog and, on OK, re-enters
        ' RefreshForm with OptionsForm set; on cancel it closes the form.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            Dim strPriceList As String
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqPList As New SqlCommand("SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            sqPList.CommandTimeout = PL_ReportTimeout

            With sqPList
                ' Only the first selected customer is used; with none selected SelectedItems(0)
                ' throws, and the Catch below reports it and reopens setup.
                .Parameters.AddWithValue("@SQCustName", OptionsForm.lvwNames.SelectedItems(0).Text)
            End With

            strPriceList = sqPList.ExecuteScalar

            aReport = New arCustPricelist

            Dim dsCustPricelist As New dsCustPricelist
            Dim sqData As New SqlCommand
            sqData.CommandTimeout = PL_ReportTimeout

            With sqData
                .Connection = cn
                ' Columns are read by position in the loop below: 0 part, 1 description, 2
                ' category, 3 selling price, 4 sell unit, 5 discount from the matrix row matching
                ' the customer's category and the item's category (0 when none), 6 stock unit, 7
                ' price per stock unit. Example: decSelling 12 and decSellFromStock 4 give column
                ' 7 = 3.
                Dim strCommand As String = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.strCategory, tblInvPrice.decSelling, tblInv.strSellUnit, " & _
                                           "ISNULL((SELECT decDiscount FROM tblDiscountMatrix INNER JOIN tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory " & _
                                                                "WHERE tblCustomers.strCustName = @SQCustName AND tblDiscountMatrix.strInvCategory = tblInv.strCategory), 0) AS decDiscount, " & _
                                           "tblInv.strSellStockUnit, " & _
                                           "tblInvPrice.decSelling / tblInv.decSellFromStock " & _
                                           "FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                           "INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID AND tblPriceListsByDate.strPricelist = tblInvPrice.strPricelist " & _
                                           "WHERE (tblInvPrice.strPricelist = @SQPriceList) AND (tblInv.bitInactive = 0) AND tblInv.bitOtherCmp = 0 "
                With OptionsForm
                    ' Each option appends its own AND group. When only some list entries are
                    ' selected, one parameter per selected entry is ORed in, named with the
                    ' entry's index so names stay unique. When every entry is selected, a subquery
                    ' replaces the parameters.
                    If .optCategory.Checked Then
                        strCommand &= " AND ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As Windows.Forms.ListViewItem In .lvwItems.SelectedItems
                                strCommand &= " strCategory = @SQCat" & Item.Index & " OR "
                                sqData.Parameters.AddWithValue("@SQCat" & Item.Index, Item.Text)
                            Next
                            ' Removes the trailing " OR " (4 characters). Example: "strCategory =
                            ' @SQCat0 OR strCategory = @SQCat3 OR " ends at "@SQCat3".
                            strCommand = Mid(strCommand, 1, Len(strCommand) - 4)
                        Else
                            ' With all categories selected, inactive categories are included only
                            ' when the inactive box is checked.
                            If .chkInactiveItems.Checked = False Then
                                strCommand &= " strCategory IN (SELECT strCategory FROM tblInvCat WHERE (bitInactive = 0))"
                            Else
                                strCommand &= " strCategory IN (SELECT strCategory FROM tblInvCat)"
                            End If
                        End If
                        strCommand &= ") "
                    ElseIf .optItem.Checked Then
                        strCommand &= " AND ("
                        ' Items, services and buyouts share the same per-entry filter; they differ
                        ' only in the intType value (1, 4 or 11) used when everything is selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As Windows.Forms.ListViewItem In .lvwItems.SelectedItems
                                strCommand &= "tblInv.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                sqData.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strCommand = Mid(strCommand, 1, Len(strCommand) - 4)
                        Else
                            strCommand &= "tblInv.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 1) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0)"
                        End If
                        strCommand &= ") "
                    ElseIf .optService.Checked Then
                        strCommand &= " AND ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As Windows.Forms.ListViewItem In .lvwItems.SelectedItems
                                strCommand &= "tblInv.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                sqData.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strCommand = Mid(strCommand, 1, Len(strCommand) - 4)
                        Else
                            strCommand &= "tblInv.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 4) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0)"
                        End If
                        strCommand &= ") "
                    ElseIf .optBuyout.Checked Then
                        strCommand &= " AND ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As Windows.Forms.ListViewItem In .lvwItems.SelectedItems
                                strCommand &= "tblInv.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                sqData.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strCommand = Mid(strCommand, 1, Len(strCommand) - 4)
                        Else
                            strCommand &= "tblInv.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE (intType = 11) AND (bitInactive = 0) AND tblInv.bitOtherCmp = 0)"
                        End If
                        strCommand &= ") "
                    ' With every entry selected, All Items adds no filter, so it also has no empty
                    ' AND group to close.
                    ElseIf .optAllItems.Checked Then
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            strCommand &= " AND ("
                            For Each Item As Windows.Forms.ListViewItem In .lvwItems.SelectedItems
                                strCommand &= "tblInv.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                sqData.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strCommand = Mid(strCommand, 1, Len(strCommand) - 4)
                            strCommand &= ") "
                        End If
                    End If
                    ' Zero-priced rows are dropped unless the user asked to include them.
                    If .chkIncludeZeroPrices.Checked = False Then
                        strCommand &= " AND (tblInvPrice.decSelling <> 0)"
                    End If
                End With

                ' Limits rows to the chosen dated price period; it is appended after the option
                ' filters because ORDER BY must come last.
                strCommand &= " AND tblPriceListsByDate.uidPriceBasedID = @uidPriceBasedID  "

                strCommand &= " ORDER BY tblInv.strCategory, tblInv.strPartNumber"
                .CommandText = strCommand
                .Parameters.AddWithValue("@SQPriceList", strPriceList)
                .Parameters.AddWithValue("@SQCustName", OptionsForm.lvwNames.SelectedItems(0).Text)
                ' With no period selected, DirectCast yields Nothing and reading uidPriceBasedID
                ' throws, which the Catch handles.
                .Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(DirectCast(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
                Using sqReader As SqlDataReader = .ExecuteReader
                    While sqReader.Read
                        ' Rows.Add() with no values appends an empty row that is then filled by
                        ' column position.
                        Dim dtRow As DataRow = dsCustPricelist.tblCustPricelist.Rows.Add()

                        ' CStr throws on a DBNull value, so a null in any text column aborts the
                        ' report through the Catch.
                        For y As Integer = 0 To 2
                            dtRow(y) = CStr(sqReader.Item(y))
                        Next
                        dtRow(3) = CDec(sqReader.Item(3))

                        For y As Integer = 4 To 6
                            dtRow(y) = CStr(sqReader.Item(y))
                        Next

                        dtRow(7) = CDec(sqReader.Item(7))
                    End While
                    sqReader.Close()
                End Using
            End With

            ' An empty result raises NoDataFoundException, which the Catch shows before reopening
            ' setup.
            If dsCustPricelist.Tables(0).Rows.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            Dim lstDateRange As New List(Of String)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Each row becomes text such as "01-31-2024 - 06-30-2024"; only the first entry goes
            ' into the report heading.
            Dim cmdDateRange As New SqlCommand("SELECT uidPriceBasedID,dteStartDate,dteFinishDate FROM tblPriceListsByDate WHERE uidPriceBasedID = @uidPriceBasedID order by dteStartDate", cn)
            cmdDateRange.Parameters.AddWithValue("@uidPriceBasedID", Convert.ToString(DirectCast(OptionsForm.cboPricelistByDate.SelectedItem, PriceListByDate).uidPriceBasedID))
            Using dr As SqlDataReader = cmdDateRange.ExecuteReader
                While dr.Read
                    lstDateRange.Add(Convert.ToDateTime(dr(1)).ToString("MM-dd-yyyy") & " - " & Convert.ToDateTime(dr(2)).ToString("MM-dd-yyyy"))
                End While
                dr.Close()
            End Using

            ' The export copy is built and run from the same dataset before the on-screen report
            ' is loaded.
            LoadReportToExport(dsCustPricelist, strPriceList, lstDateRange)

            ' Merge copies the rows into the report's own dataset, which the report binds to.
            aReport.DsCustPricelist1.Merge(dsCustPricelist)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            ' Heading shows the customer's first column followed by its second sub-item.
            aReport.CustomerName.Value = OptionsForm.lvwNames.SelectedItems(0).Text & " " & OptionsForm.lvwNames.SelectedItems(0).SubItems(1).Text
            If lstDateRange.Count > 0 Then
                aReport.PriceModel.Value = strPriceList & " (" & lstDateRange.Item(0) & ") "
            Else
                aReport.PriceModel.Value = strPriceList
            End If
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.ReportFooter.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the error is shown, setup reopens; cancelling it closes the form when the
            ' viewer has no pages.
            ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are ignored so they cannot hide the original error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' PDF and Word exports use the viewer's document; Excel exports use aReportExport, which has
    ''' no wrapping and shows the page header only on the first page.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' aReportExport stays Nothing until a refresh reaches LoadReportToExport.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

#Region "Form initialization"
    '================================================================================================================
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub

#End Region

#Region "Code for Export"

    Private aReportExport As arCustPricelist

    ''' <summary>
    ''' Builds a second report from the same data, with the same parameters as the on-screen one,
    ''' for Excel export. It sets every TextBox and Label to no-wrap, hooks PageStart so headers are
    ''' trimmed, then runs the report so its document is ready.
    ''' </summary>
    Public Sub LoadReportToExport(dataSet As DataSet, strPriceList As String, lstDateRange As List(Of String))
        reportPageCount = 0

        aReportExport = New arCustPricelist
        aReportExport.DsCustPricelist1.Merge(dataSet)
        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.CustomerName.Value = OptionsForm.lvwNames.SelectedItems(0).Text & " " & OptionsForm.lvwNames.SelectedItems(0).SubItems(1).Text
        If lstDateRange.Count > 0 Then
            aReportExport.PriceModel.Value = strPriceList & " (" & lstDateRange.Item(0) & ") "
        Else
            aReportExport.PriceModel.Value = strPriceList
        End If

        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = PL_ReportFooter

        Dim t As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim l As New GrapeCity.ActiveReports.SectionReportModel.Label
        For intS As Integer = 0 To aReportExport.Sections.Count - 1
            For intC As Integer = 0 To aReportExport.Sections(intS).Controls.Count - 1
                ' Matches on the short type name, so any control class named TextBox or Label is
                ' cast and changed.
                If (aReportExport.Sections(intS).Controls(intC).GetType.Name = "TextBox") Then
                    DirectCast(aReportExport.Sections(intS).Controls(intC), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If (aReportExport.Sections(intS).Controls(intC).GetType.Name = "Label") Then
                    DirectCast(aReportExport.Sections(intS).Controls(intC), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' The handler must be attached before Run so it fires for every page; a new report object
        ' is created on each call, so the handler is attached once per report.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Page 1 (count 1) keeps Section2; from page 2 on it is hidden. Section5 and the ReportInfo1
    ''' control in Section2 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arCustPricelist).Sections("Section2").Visible = False
        End If
        TryCast(sender, arCustPricelist).Sections("Section5").Visible = False
        TryCast(sender, arCustPricelist).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#End Region

End Class
End Namespace
