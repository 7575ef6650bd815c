' Builds the asset class report from the shared connection `cn` and shows it twice: an
' ActiveReports copy in `Viewer1` and a Crystal copy in `CrystalReportViewer1`, both filled from
' one `dsAssetClass` dataset. `RefreshForm` needs a confirmed setup dialog in `OptionsForm`. If
' there is none, it sends control through `btnRedo_Click`, which shows the dialog and calls
' `RefreshForm` again on OK. The dialog's asset selection, inactive flag, sort order and date
' range drive two queries: one for asset rows and one for monthly repair cost and depreciation.
' The export and email handlers send whichever copy's tab is selected.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports System.Data
Imports System.Windows.Forms
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.BusinessService
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetClass

    ''' <summary>
    ''' Stays Nothing until the user first presses OK in the setup dialog; `RefreshForm` treats
    ''' Nothing as "not yet configured". The same instance is reused, so earlier choices show again
    ''' when the report is redone.
    ''' </summary>
    Private OptionsForm As frmRptAssetClassSetup
    Private cReport As crAssetClass
    Private aReport As arAssetClass

    Private blnDrillDown As Boolean = False
    Private blnAcctSets, blnAssets, blnItem, blnService, blnBuyout, blnAllItems As Boolean
    Private strCustomer As String
    Private dteStart, dteFinish As Date
    Private strItems As List(Of String)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Errors while styling the Crystal viewer are swallowed so the report still loads.
    ''' </summary>
    Private Sub frmRptAssetClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            ' Recolours only the viewer's direct `ToolStrip` children.
            For Each ctl As Control In Me.CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch ex As Exception
        End Try

        ' On first load `OptionsForm` is Nothing, so this opens the setup dialog before any query
        ' runs.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Closes the Crystal document and disposes both viewers, then forces a collection. Any
    ''' exception during teardown is ignored so the form can still close.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If (cReport IsNot Nothing) Then
                cReport.Close()
            End If
            Me.CrystalReportViewer1.Dispose()
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch Ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores `MainForm` if it is minimized and brings it forward, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when present. Cancelling closes the form only
    ''' if no options were ever confirmed or no Crystal report is loaded. OK clears the old report
    ''' and rebuilds.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frmOptions As frmRptAssetClassSetup
        Dim tf As Boolean

        If OptionsForm Is Nothing Then
            frmOptions = New frmRptAssetClassSetup
        Else
            frmOptions = OptionsForm
        End If

        tf = (frmOptions.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK)

        If tf = False Then
            'cancelled out on first time into report
            If (OptionsForm Is Nothing) Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
        Else
            'Clear last report
            Try
                ' The viewer is detached before `cReport.Close()` so it no longer points at the
                ' closed document.
                CrystalReportViewer1.ReportSource = Nothing
                If cReport IsNot Nothing Then
                    cReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
            End Try
            ' The dialog is stored only after OK, so `RefreshForm` will now run the queries
            ' instead of reopening the dialog.
            OptionsForm = frmOptions
            'Launch Report
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Runs both queries, then binds the result to the two report copies. Any failure shows the
    ''' error dialog and reopens the setup dialog through `btnRedo`. The `Finally` block closes `cn`
    ''' whether or not the report loaded.
    ''' </summary>
    Sub RefreshForm()
        'Check to see if opened via "Redo Report" or not
        If (OptionsForm Is Nothing) Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'Open Connection
            If cn.State <> ConnectionState.Open Then
                ' `cn` is shared; it is opened only if not already open and is closed again in
                ' `Finally`.
                cn.Open()
            End If

            'Create Reports
            cReport = New crAssetClass
            aReport = New arAssetClass

            Dim ds As New dsAssetClass
            Dim SQLComm As New SqlCommand
            SQLComm.CommandTimeout = PL_ReportTimeout
            SQLComm.Connection = cn
            Dim SQLText As String

            'Fetch Assets
            SQLText = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, " & _
                "tblAssets.strAssetCode, tblAssets.strAssetDesc, tblAssets.decQuantity, tblAssets.dteDepreciateFrom, " & _
                "tblAssets.decPurchasePrice, tblAssets.decInsuredValue, tblAssets.decSalvageValue, tblAssets.decReplacementValue " & _
                "FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode "
            With OptionsForm
                ' Asset codes are filtered only when some, but not all, names are selected, or
                ' when the list has exactly one item. With 5 items and 2 selected, a `WHERE (...
                ' OR ...)` is built; with 5 of 5 selected, only the inactive filter can apply.
                If Not .optAll.Checked Then
                    If ((.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False) Or (.lvwNames.Items.Count = 1) Then
                        SQLText &= " WHERE ("
                        For Each SQLItem As ListViewItem In .lvwNames.SelectedItems
                            ' Parameter names carry the list index, so they stay unique. Selected
                            ' items at indexes 0 and 3 give `@SQCode0` and `@SQCode3`.
                            SQLText &= "tblAssets.strAssetCode = @SQCode" & SQLItem.Index & " OR "
                            SQLComm.Parameters.AddWithValue("@SQCode" & SQLItem.Index, SQLItem.Text)
                        Next
                        ' Cuts the trailing `" OR "` (4 characters) left by the loop before the
                        ' group is closed.
                        SQLText = Mid(SQLText, 1, Len(SQLText) - 4)
                        SQLText &= ")"
                        If .chkInactive.Checked = False Then
                            SQLText &= " AND tblAssets.bitInactive = 0 "
                        End If
                    Else
                        If .chkInactive.Checked = False Then
                            SQLText &= " WHERE tblAssets.bitInactive = 0 "
                        End If
                    End If
                Else
                    If .chkInactive.Checked = False Then
                        SQLText &= " WHERE tblAssets.bitInactive = 0 "
                    End If
                End If

                'Check for inactive or not
                If .chkInactive.Checked = False Then
                    SQLText &= "AND tblAssets.bitInactive = 0 "
                End If

                'Sort
                If .optSortNumber.Checked Then
                    SQLText &= " ORDER BY tblAssets.strAssetCode"
                Else
                    SQLText &= " ORDER BY tblAssets.strAssetDesc"
                End If
            End With
            SQLComm.CommandText = SQLText
            SQLComm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            SQLComm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim da As New SqlDataAdapter(SQLComm)
            ' The asset rows land in `ds.tblAssets`, which the empty check below examines.
            da.Fill(ds.tblAssets)
            SQLComm = Nothing

            'Fetch Asset Classes 
            SQLComm = New SqlCommand
            SQLComm.CommandTimeout = PL_ReportTimeout
            SQLComm.Connection = cn

            ' The inner union yields one row per asset-month of summed repair costs, with
            ' depreciation 0, and one row per depreciation history entry, with cost 0. The outer
            ' group merges them. For example, repairs of 100 and 50 in March 2020 plus a
            ' depreciation entry of 30 give `(A, 2020, 3, 150, 30)`.
            SQLText = "SELECT Z.strAssetCode, Z.intYear, Z.intMonth, " & _
                "SUM(Z.decCost) AS decCost, " & _
                "SUM(Z.decDepreciation) AS decDepreciation, " & _
                "Z.decDepreciableValue FROM (" & _
                "SELECT tblAssetRepairs.strAssetCode, DATEPART(YEAR, tblAssetRepairs.dteRepairDate) AS [intYear], " & _
                "DATEPART(MONTH, tblAssetRepairs.dteRepairDate) AS [intMonth], " & _
                "SUM(tblAssetRepairs.decCost) AS decCost, 0 AS decDepreciation, " & _
                "(SELECT decDepreciableValue FROM tblassets WHERE tblAssets.strAssetCode = tblAssetRepairs.strAssetCode) AS decDepreciableValue " & _
                "FROM tblAssetRepairs " & _
                "WHERE tblAssetRepairs.dteRepairDate BETWEEN @SQStart AND @SQEnd " & _
                "GROUP BY DATEPART(YEAR, tblAssetRepairs.dteRepairDate), DATEPART(MONTH, tblAssetRepairs.dteRepairDate), tblAssetRepairs.strAssetCode " & _
                "UNION ALL SELECT tblDepreciationHistory.strAssetCode, DATEPART(YEAR, tblDepreciationHistory.dteDepreciationDate) AS intYear, " & _
                "DATEPART(MONTH, tblDepreciationHistory.dteDepreciationDate) AS intMonth, 0 AS decCost, tblDepreciationHistory.decOtherValue1 AS decDepreciation, " & _
                "(SELECT decDepreciableValue FROM tblassets WHERE tblAssets.strAssetCode = tblDepreciationHistory.strAssetCode) AS decDepreciableValue " & _
                "FROM tblDepreciationHistory WHERE dteDepreciationDate BETWEEN @SQStart AND @SQEnd" & _
                ") Z"
            With OptionsForm
                If Not .optAll.Checked Then
                    ' Uses the same selection rule as the asset query, but filters on
                    ' `Z.strAssetCode` and adds no inactive test.
                    If ((.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False) Or (.lvwNames.Items.Count = 1) Then
                        SQLText &= " WHERE ("
                        For Each SQLItem As ListViewItem In .lvwNames.SelectedItems
                            SQLText &= "Z.strAssetCode = @SQCode" & SQLItem.Index & " OR "
                            SQLComm.Parameters.AddWithValue("@SQCode" & SQLItem.Index, SQLItem.Text)
                        Next
                        SQLText = Mid(SQLText, 1, Len(SQLText) - 4)
                        SQLText &= ")"
                    End If
                End If
            End With
            ' `GROUP BY` follows any `WHERE`, so it is appended only after the optional filter.
            SQLText &= " GROUP BY Z.strAssetCode, Z.intYear, Z.intMonth, Z.decDepreciableValue ORDER BY Z.strAssetCode"
            SQLComm.CommandText = SQLText
            ' Both halves of the union filter on this inclusive `BETWEEN` range.
            SQLComm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            SQLComm.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            da = New SqlDataAdapter(SQLComm)
            da.Fill(ds.tblAssetClass)

            'Test if dataset is empty
            If ds.tblAssets.Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else

                ' Merges the rows into the ActiveReports document's own dataset instead of binding
                ' `ds` directly.
                aReport.DsAssetClass1.Merge(ds)
                aReport.CoName.Value = PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                aReport.StartDate.Value = OptionsForm.dtpStart.Value
                aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

                ' The ActiveReports copy is loaded before the Crystal copy, so both viewers show
                ' the same data.
                Me.Viewer1.LoadDocument(aReport)

                'Setup Dataset
                cReport.SetDataSource(ds)

                'Setup Parameters
                Dim CurrentCompany As New CrystalDecisions.Shared.ParameterValues
                CurrentCompany.AddValue(PL_CurrentCompanyName)
                ' The names `"CoName"`, `"StartDate"` and `"EndDate"` must match the parameter
                ' fields defined in the Crystal report.
                cReport.ParameterFields("CoName").CurrentValues = CurrentCompany

                Dim StartDate As New CrystalDecisions.Shared.ParameterValues
                StartDate.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = StartDate

                Dim FinishDate As New CrystalDecisions.Shared.ParameterValues
                FinishDate.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("EndDate").CurrentValues = FinishDate

                'Apply report
                Me.CrystalReportViewer1.ReportSource = cReport
            End If

        Catch ex As Exception
            ' Passing `False` to the error dialog precedes reopening the options, so the user can
            ' change the selection and retry.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()

        Finally
            Try
                ' Closing is attempted only if the connection is not already closed; any error
                ' here is ignored.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try

        End Try

    End Sub

#Region "Export and Email Functionality"

    ''' <summary>
    ''' Tab index 1 holds the Crystal copy; any other tab exports the ActiveReports document. The
    ''' email handlers pass `True` as the third argument, and the export handlers pass `False`.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToPDF(ReportName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToPDF(ReportName, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' The ActiveReports Excel call takes one more argument than the PDF and Word calls.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToExcel(ReportName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(ReportName, Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToWord(ReportName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(ReportName, Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Same as the email PDF handler except the third argument is `False`.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToPDF(ReportName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToPDF(ReportName, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Same as the email Excel handler except the third argument is `False`.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToExcel(ReportName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(ReportName, Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Same as the email Word handler except the third argument is `False`.
    ''' </summary>
    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        Dim ReportName As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 1 Then
            clExportReports.ExportToWord(ReportName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(ReportName, Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

#End Region

End Class
End Namespace
