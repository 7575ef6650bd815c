' Builds and shows an asset purchase report for a date range, using choices made in a setup
' dialog. Loading the form calls RefreshForm; while no options have been accepted it clicks Redo,
' which shows the dialog, keeps it on OK and calls RefreshForm again. RefreshForm then builds a
' parameterised query, fills a typed dataset, merges it into the report and loads the report into
' Viewer1, using the shared connection cn. The menu handlers hand the viewer's document to shared
' export routines.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetPurchases
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first accepted, then is reused, so Redo reopens it
    ''' with the earlier selections still set.
    ''' </summary>
    Private OptionsForm As frmRptAssetPurchasesSetup
    Private aReport As arAssetPurchases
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
        InitializeComponent()
        CenterToScreen()
    End Sub
    Private Sub frmRptAssetPurchases_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.RefreshForm()
    End Sub
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Drops the report before the viewer is disposed; the empty Catch lets the form close
            ' even if teardown fails.
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose() 'Need this line for garbage collection to work!
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        ' A fresh dialog is only created before the first accepted run; later runs reopen the
        ' stored one.
        Dim frmOptions As frmRptAssetPurchasesSetup
        If OptionsForm Is Nothing Then
            frmOptions = New frmRptAssetPurchasesSetup
        Else
            frmOptions = OptionsForm
        End If
        If frmOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if no options were ever accepted or the viewer holds no
            ' pages, so it is never left open and blank.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                ' The old report is released and collected before RefreshForm builds its
                ' replacement.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' Stored only after OK, which is what lets RefreshForm get past its Nothing check
            ' instead of clicking Redo again.
            OptionsForm = frmOptions
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Works hand in hand with btnRedo_Click: each can call the other, and the loop ends only when
    ''' a report loads or the user cancels the dialog.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
        Else
            Try
                ' The connection is opened only if needed, and the Finally below closes it whether
                ' the report succeeds or not.
                If cn.State <> ConnectionState.Open Then cn.Open()
                aReport = New arAssetPurchases
                Dim ds As New dsAssetPurchases
                Dim SQADA As SqlClient.SqlDataAdapter
                Dim SQCmd As New SqlClient.SqlCommand
                SQCmd.CommandTimeout = PL_ReportTimeout
                SQCmd.Connection = cn
                Dim strSQL As String = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, tblAssets.strAssetCode, tblAssets.strAssetDesc, " & _
                        "tblAssets.decQuantity, tblAssets.dtePurchaseDate, tblAssets.dteDepreciateFrom, tblAssets.decPurchasePrice, tblAssets.decInsuredValue, " & _
                        "tblAssets.decSalvageValue, tblAssets.decReplacementValue, tblAssets.strVendNumber, (SELECT strVendDesc FROM tblVendors WHERE strVendName = tblAssets.strVendNumber) AS strVendDesc, " & _
                        "tblAssets.strSerialNumber, tblAssets.strTagNumber " & _
                        "FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode " & _
                        "WHERE tblAssets.dtePurchaseDate BETWEEN @SQStart AND @SQEnd "
                With OptionsForm
                    If Not .optAll.Checked Then
                        ' A code filter is added only when a subset of assets is selected, or when
                        ' the list has just one item; selecting all of several assets adds no
                        ' filter. Example: five items with indexes 1 and 3 selected gives " AND
                        ' (tblAssets.strAssetCode = @SQCode1 OR tblAssets.strAssetCode =
                        ' @SQCode3)".
                        If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Or .lvwNames.Items.Count = 1 Then
                            strSQL &= " AND ("
                            For Each it As ListViewItem In .lvwNames.SelectedItems
                                ' The list index makes each parameter name unique within the
                                ' command.
                                strSQL &= "tblAssets.strAssetCode = @SQCode" & it.Index & " OR "
                                SQCmd.Parameters.AddWithValue("@SQCode" & it.Index, it.Text)
                            Next
                            ' Cuts the trailing " OR " left by the last loop pass.
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                            strSQL &= ")"
                        End If
                    End If
                    ' Inactive assets are left out unless the dialog asks for them.
                    If .chkInactive.Checked = False Then strSQL &= " AND tblAssets.bitInactive = 0 "
                    If .optSortNumber.Checked Then
                        strSQL += " ORDER BY tblAssets.strAssetCode"
                    Else
                        strSQL += " ORDER BY tblAssets.strAssetDesc"
                    End If
                End With
                SQCmd.CommandText = strSQL
                ' The dates are bound as parameters, and BETWEEN includes both ends of the range.
                SQCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                SQCmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                SQADA = New SqlClient.SqlDataAdapter(SQCmd)
                SQADA.Fill(ds.tblAssets)
                ' An empty result goes to the Catch below as an error, so the user sees the
                ' message and the setup dialog reopens.
                If ds.tblAssets.Rows.Count = 0 Then
                    Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The filled dataset is merged into the report's own dataset, which is the data
                ' the report binds to.
                aReport.DsAssetPurchases1.Merge(ds)
                aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                ' CStr formats the dates using the current culture for the report header.
                aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
                aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
                Viewer1.LoadDocument(aReport)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' Reopening the dialog lets the user change the options and retry; cancelling it
                ' there may close the form, as handled in btnRedo_Click.
                btnRedo.PerformClick()
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The email and export handlers differ only in the third argument, which is True for the email
    ''' items and False for the export items; each sends the document currently shown in Viewer1.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
