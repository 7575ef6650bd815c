' Shows an asset register report, summary or detailed, in a report viewer, driven by the options
' chosen in a setup dialog. btnRedo shows the dialog, and RefreshForm reads its controls to build
' parameterised SQL on the shared connection cn. It fills a typed dsAssets dataset, merges it into
' the matching report and loads that report into Viewer1. Because the form opens with no options,
' Load calls RefreshForm, which clicks btnRedo, which calls RefreshForm again once the dialog
' returns OK. Errors and empty results reopen the dialog, and cancelling it when nothing is
' displayed closes the form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssets

    ''' <summary>
    ''' Setup dialog whose settings are currently in force. It stays Nothing until the first dialog
    ''' is accepted with OK, and RefreshForm reads its controls directly.
    ''' </summary>
    Private OptionsForm As frmRptAssetsSetup
    ''' <summary>
    ''' Summary report built by the last refresh. It is dropped before each rebuild and on close.
    ''' </summary>
    Private aReport As arAssetSummary
    ''' <summary>
    ''' Detailed report built by the last refresh. Only one of aReport and aReportDT is loaded into
    ''' the viewer at a time.
    ''' </summary>
    Private aReportDT As arAssetDetail

    Private blnDrillDown As Boolean = False

    Private blnAcctSets As Boolean
    Private blnAssets As Boolean
    Private blnItem As Boolean
    Private blnService As Boolean
    Private blnBuyout As Boolean
    Private blnAllItems As Boolean
    Private strCustomer As String
    Private dteStart As Date
    Private dteFinish As Date
    Private strItems As List(Of String)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Centre the form
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' On first load OptionsForm is Nothing, so this ends up opening the setup dialog rather than
    ''' querying.
    ''' </summary>
    Private Sub frmRptAssets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Drops the report references, disposes the viewer and forces a collection. Any exception is
    ''' swallowed so that closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'This ensures the form gets disposed
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If

            If aReportDT IsNot Nothing Then
                aReportDT = Nothing
            End If

            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            Exit Sub
        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        ' Restores a minimised main form first, because BringToFront alone would leave it
        ' minimised.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()

    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        ' Reuses the existing dialog so the user's previous selections reappear. A new dialog is
        ' created only before the first accepted choice.
        Dim OptionsForm_Temp As frmRptAssetsSetup
        If OptionsForm Is Nothing Then
            OptionsForm_Temp = New frmRptAssetsSetup
        Else
            OptionsForm_Temp = OptionsForm
        End If

        ' On cancel, the form closes if no options were ever accepted or the viewer holds no
        ' pages. Otherwise the current report stays on screen.
        If Not OptionsForm_Temp.ShowDialog(Me) = DialogResult.OK Then
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else

            ' Releases the previous reports before a new one is built. Any failure here is ignored
            ' so the refresh still runs.
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If

                If aReportDT IsNot Nothing Then
                    aReportDT = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch

            End Try

            ' The dialog is stored only after OK, so cancelling the very first dialog leaves
            ' OptionsForm Nothing.
            OptionsForm = OptionsForm_Temp
            Call RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Builds the chosen report from the database and loads it into Viewer1, using the settings of
    ''' OptionsForm. Any failure shows the error and sends the user back to the setup dialog.
    ''' </summary>
    Public Sub RefreshForm()

        ' With no options yet, delegate to btnRedo. Its OK path calls RefreshForm again, and by
        ' then OptionsForm is set.
        If OptionsForm Is Nothing Then
            Call btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' cn is shared, so it is opened only when needed and is always closed again in the
            ' Finally block.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' optSummary selects the single-table summary report, and anything else builds the
            ' detail report with its extra tables.
            If OptionsForm.optSummary.Checked Then
                aReport = New arAssetSummary
                Dim dsSummary As New dsAssets
                Dim cmdAssets As New SqlCommand
                cmdAssets.CommandTimeout = PL_ReportTimeout
                cmdAssets.Connection = cn
                ' ISNULL supplies fixed defaults for nullable columns. A missing remaining value
                ' falls back to the depreciable value, and a missing journal id becomes 0.
                Dim strSQL As String = "SELECT strAssetCode, strAssetDesc, strAssetTypeCode, uidCenterID, strProjNumber, decQuantity, dteDepreciateFrom, strSerialNumber, strTagNumber, ISNULL(dteDisposalDate, '1990/01/01') AS dteDisposalDate, ISNULL(strDisposalCode, '') AS strDisposalCode, decDisposalAmount, strVendNumber, dtePurchaseDate, strFinanceMethod, decIntRate, intPeriod, strAccNumber, strCapexOrder, decPurchasePrice, decResidualValue, decInsuredValue, decSalvageValue, decReplacementValue, decDepreciableValue, ISNULL(dteLastDeprecationDate, '1990/01/01') AS dteLastDeprecationDate, ISNULL(decRemainingValue, decDepreciableValue) AS decRemainingValue, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strNotes, bitInactive, bitIsSubAsset, ISNULL(lngJourID, 0) AS lngJourID FROM tblAssets"

                With OptionsForm
                    If Not .optAll.Checked Then
                        ' A code filter is added unless every listed asset is selected in a list
                        ' of more than one. For example, with 5 items and indexes 1 and 3
                        ' selected, the WHERE gets two OR-ed equality tests on @SQCode1 and
                        ' @SQCode3.
                        If Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1 Then
                            strSQL &= " WHERE ("
                            For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                strSQL = strSQL & "tblAssets.strAssetCode = @SQCode" & CStr(lvi.Index) & " OR "
                                ' Parameter names carry the list index, so each selected item gets
                                ' a distinct parameter on this command.
                                cmdAssets.Parameters.AddWithValue("@SQCode" & CStr(lvi.Index), lvi.Text)
                            Next
                            ' Strips the trailing " OR " (four characters) left by the loop before
                            ' closing the bracket.
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                            ' Inactive assets are excluded unless chkInactive is ticked, and this
                            ' test is combined with the code filter by AND.
                            If Not .chkInactive.Checked Then
                                strSQL &= " AND tblAssets.bitInactive = 0 "
                            End If
                        ElseIf Not .chkInactive.Checked Then
                            ' All listed assets are selected, so the inactive test is the only
                            ' condition.
                            strSQL &= " WHERE tblAssets.bitInactive = 0 "
                        End If
                    ElseIf Not .chkInactive.Checked Then
                        strSQL &= " WHERE tblAssets.bitInactive = 0 "
                    End If

                    ' The sort option chooses asset code or description order.
                    If .optSortNumber.Checked Then
                        strSQL &= " ORDER BY strAssetCode"
                    Else
                        strSQL &= " ORDER BY strAssetDesc"
                    End If
                End With

                cmdAssets.CommandText = strSQL
                Dim daAssets As New SqlDataAdapter(cmdAssets)
                daAssets.Fill(dsSummary.tblAssets)

                ' An empty result becomes a NoDataFoundException. The Catch below shows it and
                ' reopens the setup dialog.
                If dsSummary.tblAssets.Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The filled table is merged into the report's own dataset, and the company name
                ' and footer are set before the viewer loads the report.
                aReport.DsAssets1.Merge(dsSummary)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                Me.Viewer1.LoadDocument(aReport)

            Else
                ' The detail path runs the same asset query, then loads repairs, depreciation
                ' history and company depreciation method names into the same dataset.
                aReportDT = New arAssetDetail
                Dim dsDetail As New dsAssets
                Dim cmdAssets As New SqlCommand
                cmdAssets.CommandTimeout = PL_ReportTimeout
                cmdAssets.Connection = cn
                Dim strSQL As String = "SELECT strAssetCode, strAssetDesc, strAssetTypeCode, uidCenterID, strProjNumber, decQuantity, dteDepreciateFrom, strSerialNumber, strTagNumber, ISNULL(dteDisposalDate, '1990/01/01') AS dteDisposalDate, ISNULL(strDisposalCode, '') AS strDisposalCode, decDisposalAmount, strVendNumber, dtePurchaseDate, strFinanceMethod, decIntRate, intPeriod, strAccNumber, strCapexOrder, decPurchasePrice, decResidualValue, decInsuredValue, decSalvageValue, decReplacementValue, decDepreciableValue, ISNULL(dteLastDeprecationDate, '1990/01/01') AS dteLastDeprecationDate, ISNULL(decRemainingValue, decDepreciableValue) AS decRemainingValue, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strNotes, bitInactive, bitIsSubAsset, ISNULL(lngJourID, 0) AS lngJourID FROM tblAssets"

                With OptionsForm
                    If Not .optAll.Checked Then
                        If Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1 Then
                            strSQL &= " WHERE ("
                            For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                strSQL = strSQL & "strAssetCode = @SQCode" & CStr(lvi.Index) & " OR "
                                cmdAssets.Parameters.AddWithValue("@SQCode" & CStr(lvi.Index), lvi.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                            If Not .chkInactive.Checked Then
                                strSQL &= " AND tblAssets.bitInactive = 0 "
                            End If
                        ElseIf Not .chkInactive.Checked Then
                            strSQL &= " WHERE tblAssets.bitInactive = 0 "
                        End If
                    ElseIf Not .chkInactive.Checked Then
                        strSQL &= " WHERE tblAssets.bitInactive = 0 "
                    End If

                    If .optSortNumber.Checked Then
                        strSQL &= " ORDER BY strAssetCode"
                    Else
                        strSQL &= " ORDER BY strAssetDesc"
                    End If
                End With

                cmdAssets.CommandText = strSQL
                ' The report receives the SQL text only. The parameter values stay on cmdAssets.
                aReportDT.strAssetsQuery = strSQL
                Dim daAssets As New SqlDataAdapter(cmdAssets)
                daAssets.Fill(dsDetail.tblAssets)

                'Repairs
                Dim cmdRepairs As New SqlCommand
                cmdRepairs.CommandTimeout = PL_ReportTimeout
                cmdRepairs.Connection = cn
                ' Repairs use the same code selection as the assets query but have no inactive
                ' test. They are ordered by repair date.
                Dim strRepairsSQL As String = "SELECT * FROM tblAssetRepairs"

                With OptionsForm
                    If Not .optAll.Checked Then
                        If Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1 Then
                            strRepairsSQL &= " WHERE ("
                            For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                strRepairsSQL = strRepairsSQL & "strAssetCode = @SQCode" & CStr(lvi.Index) & " OR "
                                cmdRepairs.Parameters.AddWithValue("@SQCode" & CStr(lvi.Index), lvi.Text)
                            Next
                            strRepairsSQL = Mid(strRepairsSQL, 1, Len(strRepairsSQL) - 4)
                            strRepairsSQL &= ")"
                        End If
                    End If
                    strRepairsSQL &= " ORDER BY dteRepairDate"
                End With

                cmdRepairs.CommandText = strRepairsSQL
                Dim daRepairs As New SqlDataAdapter(cmdRepairs)
                daRepairs.Fill(dsDetail.tblAssetRepairs)

                'Depreciation history
                Dim cmdHistory As New SqlCommand
                cmdHistory.CommandTimeout = PL_ReportTimeout
                cmdHistory.Connection = cn
                ' Depreciation history is filtered the same way as repairs, and its ORDER BY is
                ' appended after the With block.
                Dim strHistorySQL As String = "SELECT * FROM tblDepreciationHistory"

                With OptionsForm
                    If Not .optAll.Checked Then
                        If Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1 Then
                            strHistorySQL &= " WHERE ("
                            For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                strHistorySQL = strHistorySQL & "strAssetCode = @SQCode" & CStr(lvi.Index) & " OR "
                                cmdHistory.Parameters.AddWithValue("@SQCode" & CStr(lvi.Index), lvi.Text)
                            Next
                            strHistorySQL = Mid(strHistorySQL, 1, Len(strHistorySQL) - 4)
                            strHistorySQL &= ")"
                        End If
                    End If
                End With

                strHistorySQL &= " ORDER BY dteDepreciationDate"
                cmdHistory.CommandText = strHistorySQL
                Dim daHistory As New SqlDataAdapter(cmdHistory)
                daHistory.Fill(dsDetail.tblDepreciationHistory)

                'Depreciation methods
                Dim cmdOpts As New SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", cn)
                ' The company options query has no filter, so every row of tblCoOptsN is loaded.
                Dim daOpts As New SqlDataAdapter(cmdOpts)
                daOpts.Fill(dsDetail.tblCoOptsN)

                ' The blank check runs only after all four fills, so the related queries execute
                ' even when no assets match.
                If dsDetail.tblAssets.Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                aReportDT.DsAssets1.Merge(dsDetail)
                aReportDT.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReportDT.ReportFooter.Value = PL_ReportFooter
                Me.Viewer1.LoadDocument(aReportDT)
            End If

        Catch ex As Exception
            ' After the error is shown, the setup dialog reopens. Cancelling it there closes the
            ' form when the viewer is empty.
            ErrorDialog.Show(ex, Me, False)
            Call btnRedo.PerformClick()
        Finally
            ' Errors while closing the shared connection are ignored so they cannot mask the
            ' original outcome.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The email and export handlers differ only in the third argument, True for the email versions
    ''' and False for the export versions. Each names the output as company name, a dash, and this
    ''' form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Call clExportReports.arSectionExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

End Class
End Namespace
