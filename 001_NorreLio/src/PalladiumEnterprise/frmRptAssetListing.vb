' Builds and shows an asset listing report ordered by location, using options picked in a setup
' dialog. Loading the form calls RefreshForm, and while no options exist it clicks the redo button
' to show the dialog. An OK result keeps the dialog and calls RefreshForm again, which queries the
' assets, fills the report's dataset and loads it into the viewer. A failed or empty query shows
' the error and reopens the dialog. The menu handlers pass the viewer's current document to the
' export routines.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptAssetListing
    Dim OptionsForm As frmRptAssetListingSetup
    Dim aReport As arAssetListing
    Dim blnDrillDown As Boolean = False
    Dim blnAcctSets As Boolean
    Dim blnAssets As Boolean
    Dim blnItem As Boolean
    Dim blnService As Boolean
    Dim blnBuyout As Boolean
    Dim blnAllItems As Boolean
    Dim strCustomer As String
    Dim dteStart As Date
    Dim dteFinish As Date
    Dim strItems As List(Of String)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()
    End Sub
    Private Sub frmRptAssetListing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection so the report's
    ''' memory is released when the form closes; any error here is swallowed so closing is never
    ''' blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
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
    ''' <summary>
    ''' Restores the main form if it is minimised, then brings it to the front without closing this
    ''' report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If (MainForm.WindowState = FormWindowState.Minimized) Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim x As frmRptAssetListingSetup
        ' Reuses the stored dialog when there is one, so its earlier selections are shown again
        ' for editing.
        If OptionsForm Is Nothing Then
            x = New frmRptAssetListingSetup
        Else
            x = OptionsForm
        End If
        If x.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, closes the form if it has no options yet or the viewer holds no pages, so
            ' the user is never left with an empty report window.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so RefreshForm reads the confirmed selections.
            OptionsForm = x
            Me.RefreshForm()
        End If
    End Sub
    Public Sub RefreshForm()
        ' With no options yet, the redo click shows the dialog, which calls RefreshForm again on
        ' OK; the early exit stops this call from running on without options.
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            aReport = New arAssetListing
            Dim dsAssetListing As New dsAssetListing
            Dim cmdSQL As New SqlCommand
            cmdSQL.CommandTimeout = PL_ReportTimeout
            cmdSQL.Connection = cn
            ' The LEFT JOIN keeps only the location row with the highest lngID for each asset, and
            ' keeps assets with no location. In the location text, each NULL part becomes an empty
            ' string, so building 'A', floor NULL and room '12' give "A, 12".
            Dim strSQL As String = "SELECT " & _
                "RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, " & _
                "ISNULL(tblAssetLocation.strBuilding + ', ', '') + ISNULL(tblAssetLocation.strFloor + ', ', '') + ISNULL(tblAssetLocation.strRoom, '') AS strLocation, " & _
                "tblAssets.strAssetCode, tblAssets.strAssetDesc, tblAssets.decQuantity, tblAssets.dteDepreciateFrom, " & _
                "tblAssets.decPurchasePrice, tblAssets.decInsuredValue, tblAssets.decSalvageValue, tblAssets.decReplacementValue " & _
                "FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode " & _
                "LEFT JOIN tblAssetLocation ON tblAssets.strAssetCode = tblAssetLocation.strAssetCode AND tblAssetLocation.lngID IN (SELECT MAX(AL.lngID) FROM tblAssetLocation AL WHERE AL.strAssetCode = tblAssets.strAssetCode)"
            With Me.OptionsForm
                If Not .optAll.Checked Then
                    ' A code filter is added only when some but not all names are selected, or
                    ' when the list has a single item; selecting every name in a longer list adds
                    ' no code filter.
                    If ((.lvwNames.Items.Count = .lvwNames.SelectedItems.Count) = False) Or .lvwNames.Items.Count = 1 Then
                        strSQL = strSQL & " WHERE ("
                        For Each lsvItem As ListViewItem In .lvwNames.SelectedItems
                            ' Parameter names use the item's list index, so each selected code
                            ' gets its own parameter. For items 0 and 3 this gives "(... =
                            ' @SQCode0 OR ... = @SQCode3)".
                            strSQL = strSQL & "tblAssets.strAssetCode = @SQCode" & lsvItem.Index & " OR "
                            cmdSQL.Parameters.AddWithValue("@SQCode" & lsvItem.Index, lsvItem.Text)
                        Next lsvItem
                        ' Strips the trailing " OR " (four characters) left by the loop before the
                        ' bracket is closed.
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL = strSQL & ")"
                        If .chkInactive.Checked = False Then
                            strSQL = strSQL & " AND tblAssets.bitInactive = 0 "
                        End If
                    Else
                        If .chkInactive.Checked = False Then
                            strSQL = strSQL & " WHERE tblAssets.bitInactive = 0 "
                        End If
                    End If
                Else
                    If .chkInactive.Checked = False Then
                        strSQL = strSQL & " WHERE tblAssets.bitInactive = 0 "
                    End If
                End If
                If Not .chkInactive.Checked Then
                    strSQL = strSQL & "AND tblAssets.bitInactive = 0 "
                End If
                ' Rows are always sorted by location first, then by either asset code or
                ' description.
                If .optSortNumber.Checked Then
                    strSQL = strSQL & " ORDER BY strLocation,tblAssets.strAssetCode"
                Else
                    strSQL = strSQL & " ORDER BY strLocation,tblAssets.strAssetDesc"
                End If
                cmdSQL.CommandText = strSQL
                Dim sdaSQL As New SqlDataAdapter(cmdSQL)
                sdaSQL.Fill(dsAssetListing.tblAssetByLocation)
                ' An empty result is raised as an exception so the catch below reports it and
                ' reopens the dialog.
                If dsAssetListing.tblAssetByLocation.Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                ' The report binds to its own dataset, so the filled rows are merged into it
                ' before the company name and footer are set.
                aReport.DsAssetListing1.Merge(dsAssetListing)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = PL_ReportFooter
                Me.Viewer1.LoadDocument(aReport)
            End With
        Catch objException As Exception
            ErrorDialog.Show(objException, Me, False)
            ' Reopens the setup dialog after an error so the options can be changed; cancelling
            ' there closes the form if nothing was shown.
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Runs whether the query succeeded or not, closing the shared connection that was
                ' opened above; errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
#Region "E-mail"
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The e-mail handlers differ from the export handlers only in passing True as the third
        ' argument. The title is the company name followed by this form's caption.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "Exporting"
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the e-mail version, but with False as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

End Class
End Namespace
