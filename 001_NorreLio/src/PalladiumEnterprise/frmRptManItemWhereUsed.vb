' Shows a where-used report for manufacturing bill-of-materials components in a Crystal Reports
' viewer. Loading the form prepares the viewer and calls RefreshForm. If no options have been
' accepted yet, RefreshForm opens the setup dialog through btnRedo; otherwise it builds a
' parameterised SQL query from the chosen filter, copies the rows into a typed dataset and binds
' that to the report. btnRedo and RefreshForm call each other: a cancelled dialog with nothing on
' screen closes the form, while an accepted one is stored and the report is rebuilt. The export
' and email menu items pass the displayed report source to clExportReports.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManItemWhereUsed
    ''' <summary>
    ''' Last accepted setup dialog, reused so earlier choices reappear. It stays Nothing until the
    ''' user first presses OK, and RefreshForm treats Nothing as the signal to ask for options.
    ''' </summary>
    Dim OptionsForm As frmRptManItemWhereUsedSetup
    ''' <summary>
    ''' Report currently bound to the viewer, closed before it is replaced and when the form closes.
    ''' </summary>
    Dim cReport As crManItemWhereUsed

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

    Private Sub frmRptManItemWhereUsed_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Errors during cleanup are swallowed so that releasing the report or viewer cannot block
        ' the form from closing.
        Try
            If Me.cReport IsNot Nothing Then Me.cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' Restores the main window if it is minimised and brings it forward, leaving this report
        ' open behind it.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        ' This local shadows the field, so the dialog is copied into Me.OptionsForm only after OK
        ' is pressed; a cancelled first dialog leaves the field Nothing.
        Dim OptionsForm As frmRptManItemWhereUsedSetup
        If Me.OptionsForm Is Nothing Then
            OptionsForm = New frmRptManItemWhereUsedSetup
        Else
            OptionsForm = Me.OptionsForm
        End If
        If OptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when no options were ever accepted or nothing is
            ' displayed. Example: opening the report and cancelling the first dialog leaves the
            ' field Nothing, so the form closes. Cancelling a later dialog keeps the current
            ' report.
            If Me.OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' The viewer is detached before the old report is closed, so it does not keep
                ' showing a closed document.
                CrystalReportViewer1.ReportSource = Nothing
                If Me.cReport IsNot Nothing Then Me.cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored before RefreshForm, which reads its filter settings from this field.
            Me.OptionsForm = OptionsForm
            Me.RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim obj As Control
        Try
            CrystalReportViewer1.ShowLogo = False
            ' Recolours only the toolstrip children of the viewer.
            For Each obj In CrystalReportViewer1.Controls
                If TypeOf obj Is ToolStrip Then obj.BackColor = Color.FromArgb(207, 219, 224)
            Next
            ' In demo mode the first tab page is removed.
            If mSystemVariables.PL_IsDemoMode Then TabControl1.TabPages.Remove(TabControl1.TabPages(0))
        Catch
        End Try
        ' On the first load OptionsForm is Nothing, so this call opens the setup dialog.
        Me.RefreshForm()
    End Sub

    Sub RefreshForm()
        If Me.OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo_Click; when OK is pressed there, RefreshForm runs again
            ' with options set.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The shared connection is opened only if it is not already open; the Finally block
            ' closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Me.cReport = New crManItemWhereUsed
            Dim ds As New dsManItemWhereUsed
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim strSQL As String = String.Empty
            ' Each branch selects the same eight leading columns, and only the ninth differs:
            ' account set, asset GL account, category, or an empty string. Every branch keeps only
            ' bills of materials whose bitInactive is 0.
            With Me.OptionsForm
                If .optAcctSets.Checked Then
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, tblInv.strAcctSet FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber AND tblManBOMCompInv.strLocation = tblInv.strLocName WHERE (tblManBOM.bitInactive = 0)"
                    ' The texts of the selected list items are joined with commas into one
                    ' parameter, so they are never placed in the SQL text. Example: selected items
                    ' A1 and B2 give the value "A1,B2".
                    strSQL += " AND (tblInv.strAcctSet IN (SELECT * FROM fnSplitStringAsTable(@SQAcctSet, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQAcctSet", String.Join(",", filters.ToArray))
                ElseIf .optAssets.Checked Then
                    ' Follows each item's account set to its asset GL account. The ninth column
                    ' becomes the GL number, a space, and the account description, so GL 1200
                    ' described as Stock gives "1200 Stock".
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, (CAST(tblAccounts.intGLNumber AS varchar(20)) + ' ' + tblAccounts.strDesc) FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber AND tblManBOMCompInv.strLocation = tblInv.strLocName INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE (tblManBOM.bitInactive = 0)"
                    strSQL += " AND (tblAccounts.intGLNumber IN (SELECT * FROM fnSplitStringAsTable(@SQGLNumber, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQGLNumber", String.Join(",", filters.ToArray))
                ElseIf .optCategory.Checked Then
                    ' Unlike the account-set and asset branches, this joins tblInv directly on
                    ' part number, without going through fnTblInvForLocJoin and the location
                    ' match.
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, tblInv.strCategory FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0)"
                    strSQL += " AND (tblInv.strCategory IN (SELECT * FROM fnSplitStringAsTable(@SQCategory, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQCategory", String.Join(",", filters.ToArray))
                ElseIf .optItem.Checked Then
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, '' FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0)"
                    strSQL += " AND (tblManBOMCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", filters.ToArray))
                ' The service and all branches build the same query as the item branch, filtered
                ' by part number.
                ElseIf .optService.Checked Then
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, '' FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0)"
                    strSQL += " AND (tblManBOMCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", filters.ToArray))
                ElseIf .optAll.Checked Then
                    strSQL += "SELECT tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOMCompInv.strWCCode, tblManBOMCompInv.strLocation, tblManBOM.decQty AS decQtyToBuild, tblManBOMCompInv.decQty AS decQtyToUse, '' FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0)"
                    strSQL += " AND (tblManBOMCompInv.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQPartNumber, ',')))"
                    Dim filters As New List(Of String)
                    For Each item As ListViewItem In .lvwItems.SelectedItems
                        filters.Add(item.Text)
                    Next
                    cmd.Parameters.AddWithValue("@SQPartNumber", String.Join(",", filters.ToArray))
                End If
                ' Filters on the component item's inactive flag; if neither option is checked, no
                ' status condition is added.
                If .optActiveItems.Checked Then
                    strSQL += " AND tblInv.bitInactive = 0"
                ElseIf .optInactiveItems.Checked Then
                    strSQL += " AND tblInv.bitInactive = 1"
                End If
            End With
            ' Groups the rows by component, then by the parent item that uses it.
            strSQL += " ORDER BY tblManBOMCompInv.strPartNumber, tblManBOM.strPartNumber"
            cmd.CommandText = strSQL
            ' Allows up to 900 seconds for the query.
            cmd.CommandTimeout = 900
            Using SQLReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While SQLReader.Read
                    Dim row As DataRow = ds.tblManItemWhereUsed.NewRow
                    ' Columns are copied by position, so the SELECT column order must match the
                    ' dataset table. Columns 0 to 5 and 8 are strings, and 6 and 7 hold the build
                    ' and usage quantities.
                    row(0) = CStr(SQLReader(0))
                    row(1) = CStr(SQLReader(1))
                    row(2) = CStr(SQLReader(2))
                    row(3) = CStr(SQLReader(3))
                    row(4) = CStr(SQLReader(4))
                    row(5) = CStr(SQLReader(5))
                    row(6) = CDec(SQLReader(6))
                    row(7) = CDec(SQLReader(7))
                    row(8) = CStr(SQLReader(8))
                    ds.tblManItemWhereUsed.Rows.Add(row)
                End While
                SQLReader.Close()
            End Using
            ' An empty result raises NoDataFoundException. The Catch below reports it and then
            ' reopens the setup dialog.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            Else
                Me.cReport.SetDataSource(ds)
                Dim oValues As New CrystalDecisions.Shared.ParameterValues
                ' Passes the current company name to the report's CoName parameter.
                oValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                Me.cReport.ParameterFields("CoName").CurrentValues = oValues
                Me.CrystalReportViewer1.ReportSource = Me.cReport
            End If
        Catch ex As Exception
            ' Any failure is shown, and then the setup dialog reopens so the filter can be
            ' changed. Cancelling there closes the form if nothing is displayed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Runs even after an error, closing the shared connection unless it is already
                ' closed.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The three email handlers pass True as the third argument and the export handlers pass
        ' False. Otherwise each pair is identical and titles the output "company name - form
        ' caption".
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
