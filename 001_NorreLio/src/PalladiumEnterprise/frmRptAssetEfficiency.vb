' A report window for asset efficiency. A setup dialog collects the filter, sort and date choices.
' RefreshForm turns those choices into two parameterised SQL queries against the repair, usage and
' asset tables, fills a typed dataset and loads the result into the viewer. The first query lists
' the assets that qualify, and the second totals repair cost per asset and cost code alongside
' usage. If the setup dialog has never been accepted, any refresh reopens it first, and a failed
' or empty run sends the user back to it. Toolbar handlers export or email whatever document the
' viewer currently holds.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetEfficiency

    ''' <summary>
    ''' The last setup dialog the user accepted with OK. RefreshForm reads every filter, sort and
    ''' date value from it, and it stays Nothing until the first OK.
    ''' </summary>
    Private OptionsForm As frmRptAssetEfficiencySetup
    ''' <summary>
    ''' The report instance built by the latest RefreshForm run; it is cleared on close and before
    ''' each rerun.
    ''' </summary>
    Private aReport As arAssetEfficiency
    Private blnDrillDown As Boolean = False
    Private blnAcctSets As Boolean
    Private blnAssets As Boolean
    Private blnItem As Boolean
    Private blnService As Boolean
    Private blnBuyout As Boolean
    Private blnAllItems As Boolean
    Private strCustomer As String
    Private dteStart, dteFinish As Date
    Private strItems As List(Of String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Opening the form runs a refresh, and because no options exist yet, that refresh goes
    ''' straight to the setup dialog.
    ''' </summary>
    Private Sub frmRptAssetEfficiency_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection so report resources
    ''' are released when the window closes. Any exception is swallowed so it cannot stop the close.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The same setup dialog instance is shown again once one has been accepted, so earlier choices
    ''' stay in place. If the dialog is cancelled while nothing has been accepted yet, or while the
    ''' viewer has no pages, the window closes. Otherwise the report already shown stays as it is.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim f As DialogResult
        Dim fForm As frmRptAssetEfficiencySetup


        If OptionsForm Is Nothing Then
            fForm = New frmRptAssetEfficiencySetup
        Else
            fForm = OptionsForm
        End If

        f = fForm.ShowDialog(Me)
        If f <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' After OK, the old report is released before the rebuild, then the dialog is kept as
            ' the options source and the report is regenerated.
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = fForm
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Builds and shows the report from OptionsForm. With no options yet it hands off to the redo
    ''' button, which calls back here after OK. Any error, including the empty-report exception,
    ''' shows an error dialog and reopens setup. The shared connection is opened here and closed in
    ''' Finally.
    ''' </summary>
    Public Sub RefreshForm()
        Dim objCommand As SqlCommand
        Dim SQL As String
        Dim dsReport As dsAssetEfficiency
        Dim lstItem As ListViewItem
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arAssetEfficiency()
            dsReport = New dsAssetEfficiency
            objCommand = New SqlCommand
            objCommand.CommandTimeout = PL_ReportTimeout
            objCommand.Connection = cn

            ' First query: one row per asset with its type label, formatted as trimmed type code,
            ' " - ", then type description. Every filter branch below appends a WHERE, so the
            ' inactive-asset clause added later can always start with AND.
            SQL = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription " _
            & "AS strAssetType, tblAssets.strAssetCode, tblAssets.strAssetDesc, tblAssets.decQuantity, tblAssets.dteDepreciateFrom, tblAssets.decPurchasePrice, tblAssets.decInsuredValue, " _
            & "tblAssets.decSalvageValue, tblAssets.decReplacementValue FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode "
            With OptionsForm
                If .optFilterByAsset.Checked = True Then
                    If .optAll.Checked = False Then
                        ' An explicit code list is added only when not every list item is
                        ' selected, or when the list holds just one item. With five items and two
                        ' selected, the list is used; with all five selected, only the repair-date
                        ' test applies.
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            ' When filtering by asset, an asset qualifies if it has any repair
                            ' dated between @SQStart and @SQEnd and its code matches one of the
                            ' selected items.
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd) AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                ' Each parameter is named from the item's list index, for example
                                ' @SQCode3, so the names stay unique within the command. After the
                                ' loop, Mid cuts the trailing " OR " (four characters) and the
                                ' group is closed.
                                SQL &= "tblAssets.strAssetCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= ")"
                        Else
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd) "
                        End If

                    Else
                        SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                        "and @SQEnd) "
                    End If
                    If .chkInactive.Checked = False Then
                        SQL = SQL & " AND " & "tblAssets.bitInactive = 0 "
                    End If
                    ' When filtering by asset, the sort option chooses between asset code and
                    ' asset description.
                    If .optSortNumber.Checked Then
                        SQL = SQL & " ORDER BY tblAssets.strAssetCode"
                    Else
                        SQL = SQL & " ORDER BY tblAssets.strAssetDesc"
                    End If
                ' When filtering by asset type, the selected codes are matched against the joined
                ' type table.
                ElseIf .optFilterByAssetType.Checked Then
                    If .optAll.Checked = False Then
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd) AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                SQL &= "tblAssetTypes.strCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= ")"
                        Else
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd) "
                        End If

                    Else
                        SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                        "and @SQEnd) "
                    End If
                    If .chkInactive.Checked = False Then
                        SQL = SQL & " AND " & "tblAssets.bitInactive = 0 "
                    End If
                    If .optSortNumber.Checked Then
                        SQL = SQL & " ORDER BY tblAssetTypes.strCode"
                    Else
                        SQL = SQL & " ORDER BY tblAssetTypes.strDescription"
                    End If
                ' When filtering by cost type, the code list sits inside the repair subquery. An
                ' asset then qualifies only through a repair of a selected cost code within the
                ' dates, which is why this branch closes with two brackets.
                ElseIf .optFilterByCostType.Checked Then
                    If .optAll.Checked = False Then
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                SQL &= "strCostCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= "))"
                        Else
                            SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                                "and @SQEnd) "
                        End If

                    Else
                        SQL = SQL & " WHERE tblAssets.strAssetCode in (select strAssetCode from tblAssetRepairs where dteRepairDate between @SQStart " &
                        "and @SQEnd) "
                    End If
                    If .chkInactive.Checked = False Then
                        SQL = SQL & " AND " & "tblAssets.bitInactive = 0 "
                    End If
                    If .optSortNumber.Checked Then
                        SQL = SQL & " ORDER BY tblAssetTypes.strCode"
                    Else
                        SQL = SQL & " ORDER BY tblAssetTypes.strDescription"
                    End If
                End If
            End With
            ' The date parameters are added after the SQL is complete. Every branch references
            ' both of them.
            objCommand.CommandText = SQL
            objCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            objCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim ds As SqlDataAdapter = New SqlDataAdapter(objCommand)
            ds.Fill(dsReport.tblAssets)

            ' A fresh command is created for the second query so its parameters, which reuse the
            ' same names, do not clash with the first query's.
            objCommand = New SqlCommand
            objCommand.CommandTimeout = PL_ReportTimeout
            objCommand.Connection = cn

            ' The inner query groups repairs by asset and cost code and sums decCost into
            ' decTotal. Usage is matched by month rather than by day: year*12+month must fall
            ' between the start's and the end's values, so a start in month 11 of year Y and an
            ' end in month 2 of Y+1 give the range Y*12+11 to Y*12+14. strUnit takes one matching
            ' usage unit, or '' when there is none. NULLIF turns zero usage into NULL instead of a
            ' division error; for example, 500 cost over 200 usage gives 2.5 per unit.
            SQL = "SELECT strAssetCode, 0 as intYear, 0 as intMonth, 0 as decCost, decTotal, strUnit, strCostType,strAssetDesc," & _
                "( ISNULL(decTotal ,0)/ " & _
                "NULLIF(decUsageUOM,0)" & _
                ") AS decCostPerUnit" & _
                ",decUsageUOM,strUOM" & _
                " FROM ( SELECT tblAssetRepairs.strAssetCode,(SELECT  strAssetDesc " & _
                "FROM  tblAssets WHERE (strAssetCode = tblAssetRepairs.strAssetCode)) AS strAssetDesc,tblAssetRepairs.strCostCode AS strCostType," & _
                "sum(tblAssetRepairs.decCost) as decTotal,ISNULL((SELECT TOP 1 strUnit FROM tblAssetUsage WHERE tblAssetUsage.strAssetCode = tblAssetRepairs.strAssetCode " & _
                "AND ((intYear * 12 + intMonth) between (DATEPART(YEAR, @SQStart) * 12 + DATEPART(MONTH, @SQStart)) " & _
                "AND (DATEPART(YEAR, @SQEnd) * 12 + DATEPART(MONTH, @SQEnd)))),'') as strUnit," & _
                "(SELECT SUM(decTotal) FROM tblAssetUsage WHERE tblAssetUsage.strAssetCode = tblAssetRepairs.strAssetCode " & _
                "AND ((intYear * 12 + intMonth) between (DATEPART(YEAR, @SQStart) * 12 + DATEPART(MONTH, @SQStart)) " & _
                "AND (DATEPART(YEAR, @SQEnd) * 12 + DATEPART(MONTH, @SQEnd)))) as decUsageUOM," & _
                "(SELECT  strUOM " & _
                "FROM tblCostTypes WHERE (strCode = tblAssetRepairs.strCostCode)) AS strUOM " & _
                "FROM tblAssetRepairs inner join tblAssets on tblAssetRepairs.strAssetCode = tblAssets.strAssetCode"

            With OptionsForm

                ' The same selection rule as the first query applies here, but every filter
                ' matches against the repair rows themselves: cost code, repair asset code, or the
                ' joined asset's type code.
                If .optAll.Checked = False Then
                    If .optFilterByCostType.Checked Then
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            SQL &= " WHERE  dteRepairDate between @SQStart and @SQEnd " &
                                " AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                SQL &= "strCostCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= ")"
                        Else
                            SQL &= " WHERE dteRepairDate between @SQStart and @SQEnd "
                        End If
                    ElseIf .optFilterByAsset.Checked Then
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            SQL &= " WHERE  dteRepairDate between @SQStart and @SQEnd " &
                                " AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                SQL &= " tblAssetRepairs.strAssetCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= ")"
                        Else
                            SQL &= " WHERE dteRepairDate between @SQStart and @SQEnd "
                        End If
                    ElseIf .optFilterByAssetType.Checked Then
                        If (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False Or _
                            .lvwNames.Items.Count = 1 Then
                            SQL &= " WHERE  dteRepairDate between @SQStart and @SQEnd " &
                                " AND ("
                            For Each lstItem In .lvwNames.SelectedItems
                                SQL &= " tblAssets.strAssetTypeCode = @SQCode" & lstItem.Index & " OR "
                                objCommand.Parameters.AddWithValue("@SQCode" & lstItem.Index, lstItem.Text)
                            Next
                            SQL = Mid(SQL, 1, Len(SQL) - 4)
                            SQL &= ")"
                        Else
                            SQL &= " WHERE dteRepairDate between @SQStart and @SQEnd "
                        End If
                    End If
                Else
                    ' With all items chosen, only the repair date range limits the rows.
                    SQL &= " WHERE dteRepairDate between @SQStart and @SQEnd "
                End If

            End With
            ' This is appended before GROUP BY, and each branch above has already emitted a WHERE.
            If OptionsForm.chkInactive.Checked = False Then
                SQL &= " AND tblAssets.bitInactive = 0 "
            End If
            ' The alias z names the derived table that the outer SELECT reads from.
            SQL &= " GROUP BY tblAssetRepairs.strAssetCode, tblAssetRepairs.strCostCode) z"

            objCommand.CommandText = SQL
            objCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            objCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim dr As SqlDataAdapter = New SqlDataAdapter(objCommand)
            dr.Fill(dsReport.tblAssetEfficiency)

            ' The report is abandoned when no asset qualifies, even if cost rows were returned.
            ' The exception is handled by the Catch below, which reopens setup.
            If dsReport.tblAssets.Rows.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Both filled tables are merged into the report's own dataset, then the header values
            ' and date range are set before the viewer loads the document.
            aReport.DsAssetEfficiency1.Merge(dsReport)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = PL_ReportFooter
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Reopening setup after an error lets the user change options; cancelling there closes
            ' the window if nothing is shown.
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing is wrapped so a failure here does not replace an earlier error.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The email handlers pass True as the third export argument, and the matching export handlers
    ''' below pass False. All of them title the output as company name, a dash, then this window's
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    ''' <summary>
    ''' These export handlers mirror the email ones but pass False as the third argument, and they
    ''' export the viewer's current document as PDF, Excel or Word.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
