' Shows an asset depreciation report in an ActiveReports viewer for a date range and asset
' selection chosen in a setup dialog. Loading calls RefreshForm, which opens the setup dialog
' through the Redo button until options have been confirmed. RefreshForm then runs parameterised
' queries for assets, depreciation history and company depreciation method names into a typed
' dataset, merges it into the report and loads the viewer. Any failure, including an empty result,
' shows the error and reopens the setup dialog. The menu items pass the rendered viewer document
' to shared export helpers, either for email or for export.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports System.Runtime.CompilerServices
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetDepreciation
    ''' <summary>
    ''' Holds the last setup dialog confirmed with OK. It stays Nothing until the first OK, and
    ''' RefreshForm treats Nothing as "no options yet".
    ''' </summary>
    Private OptionsForm As frmRptAssetDepreciationSetup
    Private aReport As arAssetDepreciation
    Private aSubReport As arAssetDepreciationSR
    Private blnDrillDown As Boolean = False, blnAcctSets As Boolean, blnAssets As Boolean, blnItem As Boolean
    Private blnService As Boolean, blnBuyout As Boolean, blnAllItems As Boolean, strCustomer As String
    Private dteStart As Date, dteFinish As Date, strItems As List(Of String)

#Region "--Loading--"
    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    Private Sub frmRptAssetDepreciation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the report reference, disposes the viewer and forces a collection so report
        ' resources go when the form closes. Any error here is swallowed so closing cannot fail.
        Try 'Free ActiveReports resources
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim thisOptionsForm As frmRptAssetDepreciationSetup
        ' Reuses the confirmed dialog when there is one, so earlier choices reappear when the
        ' report is redone.
        If OptionsForm Is Nothing Then thisOptionsForm = New frmRptAssetDepreciationSetup Else thisOptionsForm = OptionsForm
        If thisOptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try 'Free ActiveReports resources
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so cancelling the first dialog leaves
            ' OptionsForm as Nothing.
            OptionsForm = thisOptionsForm
            RefreshForm()
        Else
            ' Cancelling closes the form when no options were ever confirmed or the viewer has no
            ' pages. This ends the RefreshForm, Redo, RefreshForm cycle started from Load or after
            ' an error.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        End If
    End Sub
#End Region

#Region "--Refreshing--"
    'RefreshForm (The main refresh function)
    Sub RefreshForm()
        ' Without confirmed options, clicking Redo shows the dialog, and on OK that calls
        ' RefreshForm again. This call exits so the report is not built twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' Uses the shared connection and opens it only if needed. The Finally block closes it
            ' again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arAssetDepreciation : aSubReport = New arAssetDepreciationSR
            Dim dsReportData As New dsAssetDepreciation
            'Assets data
            Dim hasSelection As Boolean = False
            Dim sqcAssets As New SqlCommand
            sqcAssets.CommandTimeout = PL_ReportTimeout
            sqcAssets.Connection = cn
            ' Restricts assets to those with at least one depreciation history row dated inside
            ' the range. The asset type is shown as the trimmed code, " - ", then the type
            ' description.
            Dim cmdAssetsText As String = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, tblAssets.strAssetCode, tblAssets.strAssetDesc, tblAssets.decQuantity, tblAssets.dteDepreciateFrom, tblAssets.decPurchasePrice, tblAssets.decInsuredValue, tblAssets.decSalvageValue, tblAssets.decReplacementValue FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode WHERE tblAssets.strAssetCode IN (SELECT strAssetCode FROM tblDepreciationHistory WHERE tblDepreciationHistory.dteDepreciationDate BETWEEN @SQStart AND @SQEnd)  "
            With OptionsForm
                ' A code filter is added when "all" is not chosen and either not every item is
                ' selected or the list has one item. For example, with 5 items and 2 selected the
                ' filter applies; with all 5 selected it is skipped; with 1 item selected it
                ' applies.
                If Not .optAll.Checked AndAlso (Not .lvwNames.Items.Count = .lvwNames.SelectedItems.Count Or .lvwNames.Items.Count = 1) Then
                    cmdAssetsText &= " AND ("
                    For Each i As ListViewItem In .lvwNames.SelectedItems
                        ' Parameter names come from each item's list index, for example @SQCode3.
                        ' The depreciation query below rebuilds the same names for the same items.
                        cmdAssetsText &= "tblAssets.strAssetCode = @SQCode" & i.Index & " OR " : sqcAssets.Parameters.AddWithValue("@SQCode" & i.Index, i.Text)
                    Next : cmdAssetsText = Mid(cmdAssetsText, 1, Len(cmdAssetsText) - 4) : cmdAssetsText &= ")"
                End If
                If Not .chkInactive.Checked Then cmdAssetsText &= " AND tblAssets.bitInactive = 0 "
                ' Sorts by asset code when the number option is set, otherwise by description.
                If .optSortNumber.Checked Then cmdAssetsText &= " ORDER BY tblAssets.strAssetCode" Else cmdAssetsText &= " ORDER BY tblAssets.strAssetDesc"
            End With
            sqcAssets.CommandText = cmdAssetsText
            sqcAssets.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            sqcAssets.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim sdaAssets As New SqlDataAdapter(sqcAssets)
            sdaAssets.Fill(dsReportData.tblAssets)

            'Depreciations data
            Dim sqcDepreciations As New SqlCommand
            sqcDepreciations.CommandTimeout = PL_ReportTimeout
            sqcDepreciations.Connection = cn
            Dim cmdDepreciationsText As String = "SELECT * FROM tblDepreciationHistory"
            With OptionsForm
                ' Repeats the asset selection test so the history rows match the assets chosen
                ' above. hasSelection records whether a WHERE clause was already started.
                If Not .optAll.Checked AndAlso (Not .lvwNames.Items.Count = .lvwNames.SelectedItems.Count Or .lvwNames.Items.Count = 1) Then
                    hasSelection = True : cmdDepreciationsText &= " WHERE ("
                    For Each i As ListViewItem In .lvwNames.SelectedItems
                        cmdDepreciationsText &= "tblDepreciationHistory.strAssetCode = @SQCode" & i.Index & " OR " : sqcDepreciations.Parameters.AddWithValue("@SQCode" & i.Index, i.Text)
                    Next : cmdDepreciationsText = Mid(cmdDepreciationsText, 1, Len(cmdDepreciationsText) - 4) : cmdDepreciationsText &= ")"
                End If
            End With
            ' Joins the date filter with AND after a code filter, or starts the WHERE clause when
            ' there is none.
            If hasSelection Then cmdDepreciationsText &= " AND" Else cmdDepreciationsText &= " WHERE"
            cmdDepreciationsText &= " dteDepreciationDate BETWEEN @SQStart AND @SQEnd"
            cmdDepreciationsText &= " ORDER BY dteDepreciationDate"
            sqcDepreciations.CommandText = cmdDepreciationsText
            sqcDepreciations.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            sqcDepreciations.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim sdaDepreciations As New SqlDataAdapter(sqcDepreciations)
            sdaDepreciations.Fill(dsReportData.tblDepreciationHistory)

            ' Loads the company's five depreciation method names into the dataset along with the
            ' report data.
            Dim sqlCoOptsN As New SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", cn)
            Dim sdaCoOptsN As New SqlDataAdapter(sqlCoOptsN)
            sdaCoOptsN.Fill(dsReportData.tblCoOptsN)

            ' A blank asset list is raised as NoDataFoundException. The Catch block shows it and
            ' reopens the setup dialog.
            If dsReportData.tblAssets.Rows.Count = 0 Then Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            aReport.DsAssetDepreciation1.Merge(dsReportData)
            aReport.rptStartDate = OptionsForm.dtpStart.Value : aReport.rptEndDate = OptionsForm.dtpFinish.Value
            ' Gives the report the exact asset query text and its parameter collection, including
            ' the code and date parameters.
            aReport.strAssetsQuery = cmdAssetsText
            aReport.sqlParamCollection = sqcAssets.Parameters
            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.ReportFooter.Value = PL_ReportFooter
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ' After showing the error, reopens the setup dialog so the user can change options or
            ' cancel and close.
            ErrorDialog.Show(ex, Me, False) : btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState converts to Boolean here: Closed (0) is False and any other
                ' state is True, so only a connection that is not closed gets closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "--Emailing--"
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The title is the company name and form caption. The True third argument is the only
        ' difference from the matching export handler.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "--Export--"
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email item but with False as the third argument. The Excel and Word
        ' export items follow the same pattern.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

End Class
End Namespace
