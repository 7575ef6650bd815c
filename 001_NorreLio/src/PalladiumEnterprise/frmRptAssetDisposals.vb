' Builds and shows a report of assets disposed of between two dates. Loading the form creates the
' data layer and calls RefreshForm; while no options have been accepted, RefreshForm clicks Redo,
' which shows the setup dialog, keeps it once OK is pressed and calls RefreshForm again.
' RefreshForm turns the dialog's choices into a parameterised query on the shared connection,
' fills a typed dataset, adds each asset's summed depreciation history and loads the report into
' the viewer. A failure or an empty result shows the error and reopens the dialog. The Send To
' handlers pass the viewer's document to the export helpers.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetDisposals

#Region " Declarations "
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first accepted, and RefreshForm relies on that to
    ''' decide whether it must prompt first.
    ''' </summary>
    Private OptionsForm As frmRptAssetDisposalsSetup
    Private aReport As arAssetDisposals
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

    ''' <summary>
    ''' Created on Load and used by RefreshForm to look up depreciation history one asset at a time,
    ''' so it must exist before the first refresh.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL

#End Region

#Region " Form Events "

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        ' centre form on screen
        Me.CenterToScreen()
    End Sub
    Private Sub frmRptAssetDisposals_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Drops the report, disposes the viewer and forces a collection; any error is swallowed so
    ''' closing can always finish.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub


#End Region

#Region " Public Code "

#End Region

#Region " Command Bar Events "

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        'shows options form and if user-cancelled form close - exit
        Dim frmOptions As frmRptAssetDisposalsSetup
        ' Reusing the kept dialog means Redo opens with the previous selections still set.
        If OptionsForm Is Nothing Then
            frmOptions = New frmRptAssetDisposalsSetup()
        Else
            frmOptions = OptionsForm
        End If
        If frmOptions.ShowDialog(Me) <> DialogResult.OK Then
            ' Cancelling closes the form when no options were ever accepted or the viewer holds no
            ' pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        End If
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ' supress any error, at this point any error is due to low-level memory garbage collection
        End Try
        ' The dialog is kept only after OK, so a cancelled first prompt leaves OptionsForm as
        ' Nothing.
        OptionsForm = frmOptions
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' With no options yet, this goes through Redo, which calls back here after OK, so the two
        ' methods loop until a report loads or the form closes.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The shared connection is opened only if needed and is closed again in the Finally
            ' block.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            'initialise report object
            aReport = New arAssetDisposals
            Dim ds As New dsAssetDisposals
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = mSystemVariables.cn
            Dim strSQL As String

            strSQL = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, tblAssets.strAssetCode, tblAssets.strAssetDesc," & _
            " tblAssets.decQuantity, tblAssets.dteDepreciateFrom, tblAssets.decPurchasePrice, tblAssets.decInsuredValue, tblAssets.decSalvageValue, " & _
            "tblAssets.decReplacementValue, tblAssets.strDisposalCode, ISNULL((SELECT strDescription FROM tblDisposalMethods WHERE strCode = tblAssets.strDisposalCode), '') AS strDisposalDesc," & _
            " tblAssets.decDisposalAmount, tblAssets.decProfitOrLossOnSale AS decProfit FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode" & _
            " WHERE tblAssets.dteDisposalDate BETWEEN @SQStart AND @SQEnd"
            With OptionsForm
                'selected selected items in list view [name the code]
                If Not .optAll.Checked AndAlso (Not (.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) Or .lvwNames.Items.Count = 1) Then
                    strSQL &= " AND ("
                    For Each item As ListViewItem In .lvwNames.SelectedItems
                        ' Naming each parameter by its list index keeps the names unique within
                        ' the command.
                        strSQL &= "tblAssets.strAssetCode = @SQCode" & item.Index & " OR "
                        cmd.Parameters.AddWithValue("@SQCode" & item.Index, item.Text)
                    Next
                    ' Cuts the trailing " OR " (four characters) left by the last loop pass.
                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL &= ")"
                End If
                ' Inactive assets are left out unless the dialog's inactive box is ticked.
                If Not .chkInactive.Checked Then
                    strSQL &= " AND tblAssets.bitInactive = 0 "
                End If
                'set up sort order
                If .optSortNumber.Checked Then ' Code
                    strSQL &= " ORDER BY tblAssets.strAssetCode"
                Else
                    'sort by description
                    strSQL &= " ORDER BY tblAssets.strAssetDesc"
                End If

            End With
            cmd.CommandText = strSQL
            'parameters
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds.tblAssets)
            ' Thrown into the Catch below, so an empty result shows the message and reopens the
            ' dialog instead of showing a blank report.
            If ds.tblAssets.Rows.Count = 0 Then
                Throw New Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Assign column acc depre
            For Each row As DataRow In ds.Tables(0).Rows
                Dim dep As New Global.Palladium.DAL.DepreciationHistory
                dep.strAssetCode = CStr(row("strAssetCode"))
                Dim depList = dal.DepreciationHistory_Search(dep)
                Dim accDep As Decimal = 0
                If depList.Count > 0 Then
                    For Each acc In depList
                        accDep += If(acc.decOtherValue1, 0)
                    Next
                End If
                row("decAccumulatedDepreciation") = accDep
                ds.AcceptChanges()
            Next
            ' add dataset to report datasource
            aReport.DsAssetDisposals1.Merge(ds)
            'set Report parameters
            aReport.CoName.Value = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' Dates reach the report as text, so their format follows the current culture.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' Any failure, including no data, is shown and then the dialog is reopened; cancelling
            ' it there closes the form if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are ignored so they cannot hide the outcome of the refresh.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Send To Menu Handlers "


    ''' <summary>
    ''' The three email handlers pass True as the third argument and the three export handlers pass
    ''' False; all name the output after the company name and the form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

End Class
End Namespace
