' Shows a bill-of-materials report for the locations picked in a setup dialog, using a Crystal
' Reports viewer. On load, RefreshForm finds OptionsForm empty and clicks Redo, which opens the
' setup dialog. On OK, Redo stores the dialog and calls RefreshForm again, which opens the
' connection cn and fills a typed dataset through uFillData. It then builds either the summary or
' the detailed report, sets its CoName parameter and hands it to the viewer. The menu items export
' or email whatever report the viewer holds. OptionsForm, the two report fields and cn are the
' state these handlers share.
Imports System.Windows.Forms
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManBOM

    ''' <summary>
    ''' Stays Nothing until the first OK in the setup dialog. RefreshForm treats Nothing as "ask for
    ''' options first". Once set, the same dialog is shown again, so earlier selections carry over.
    ''' </summary>
    Private OptionsForm As frmRptManBOMSetup

    ''' <summary>
    ''' Only one of the two report documents is shown at a time. Redo and FormClosing close both
    ''' before they are replaced or the form goes away.
    ''' </summary>
    Private cReport As crManBOMList
    Private cReportSum As crManBOMListSum

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CenterToScreen()

    End Sub

    ''' <summary>
    ''' Releases the report documents and the viewer, then forces a collection so their resources go
    ''' at once. Any error is swallowed so that it cannot stop the form from closing.
    ''' </summary>
    Private Sub frmRptManBOM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportSum IsNot Nothing Then cReportSum.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if it is minimised, while this report
    ''' stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If (mSystemVariables.MainForm.WindowState = FormWindowState.Minimized) Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Asks for report options, then rebuilds the report. RefreshForm also reaches this handler
    ''' through PerformClick whenever it needs options or has failed.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim objOptionsForm As frmRptManBOMSetup
        If OptionsForm Is Nothing Then
            objOptionsForm = New frmRptManBOMSetup
        Else
            objOptionsForm = OptionsForm
        End If
        ' On Cancel, the form closes if no options were ever accepted or the viewer has nothing to
        ' show. Otherwise the current report stays on screen unchanged.
        If objOptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Close()
            Exit Sub
        End If
        Try
            ' The viewer is detached before the documents are closed, so it never holds a closed
            ' report. Errors in this cleanup are ignored so that the rebuild still goes ahead.
            CrystalReportViewer1.ReportSource = Nothing
            If cReport IsNot Nothing Then cReport.Close()
            If cReportSum IsNot Nothing Then cReportSum.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        ' Options are stored only after OK and cleanup. RefreshForm then sees a non-Nothing
        ' OptionsForm and builds the report instead of prompting again.
        OptionsForm = objOptionsForm
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Hides the viewer logo, recolours its toolbar and, in demo mode, removes the first tab page.
    ''' It then calls RefreshForm, which on first load opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each obj As Control In CrystalReportViewer1.Controls
                If TypeOf (obj) Is ToolStrip Then
                    obj.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

            If mSystemVariables.PL_IsDemoMode Then
                TabControl1.TabPages.Remove(TabControl1.TabPages(0))
            End If
        Catch
        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report from the current options, or prompts for options when none exist yet. Any
    ''' failure, including an empty result, is shown and followed by another Redo. Redo has already
    ''' cleared the viewer, so cancelling that second dialog closes the form rather than leaving an
    ''' empty viewer.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
        Else
            Try
                ' The connection is opened here only if needed and closed again in Finally. It
                ' stays open just while the dataset is filled.
                If cn.State <> ConnectionState.Open Then cn.Open()

                '2 Possible Reports Format (Summary , Detailed)
                If OptionsForm.optSummary.Checked = True Then

                    ' Summary format: uFillData(True) runs only the first query, so only the BOM
                    ' rows are loaded.
                    cReportSum = New crManBOMListSum
                    Dim ds As dsManufactureBOM = uFillData(True)
                    ' A blank result is raised as NoDataFoundException, so it takes the same
                    ' error-dialog-then-Redo path as any other failure.
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New Global.NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    cReportSum.SetDataSource(ds)

                    'Add values on parameters
                    Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
                    ' The report's CoName parameter receives the current company name. The
                    ' detailed branch below does the same for its own report.
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportSum.ParameterFields.Item("CoName").CurrentValues = crParameterValues

                    CrystalReportViewer1.ReportSource = cReportSum

                Else

                    ' Detailed format: uFillData with its default loads the BOM rows and all five
                    ' component tables.
                    cReport = New crManBOMList
                    Dim ds As dsManufactureBOM = uFillData()
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New Global.NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    cReport.SetDataSource(ds)

                    'Add values on parameters
                    Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields.Item("CoName").CurrentValues = crParameterValues

                    CrystalReportViewer1.ReportSource = cReport

                End If

            Catch ex As Exception
                ' Shows the error with this form as owner, then reopens the options so the user
                ' can change the selection or cancel.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                btnRedo.PerformClick()
            Finally
                Try
                    ' Closing is wrapped in its own Try so that a close error cannot replace an
                    ' exception already being handled.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the BOM header rows for the selected locations. Unless blnSummary is True, it also
    ''' loads the operations, inventory, labour, machinery and overhead rows, each into a dataset
    ''' table named after its source table.
    ''' </summary>
    Private Function uFillData(Optional ByVal blnSummary As Boolean = False) As dsManufactureBOM

        Try
            Dim ds As New dsManufactureBOM

            ' Need to create List
            Dim searchvalues As New List(Of String)                   'value is List(Of String)
            ' The location code is taken from the first subitem of each selected list item. For
            ' example, selecting MAIN and WH2 gives the parameter value "MAIN,WH2".
            For Each lvw As System.Windows.Forms.ListViewItem In OptionsForm.lvwLocations.SelectedItems
                searchvalues.Add(lvw.SubItems(0).Text)
            Next

            'Load BOM details into dataset
            Dim sqlCom As New SqlClient.SqlCommand("SELECT tblManBOM.lngManBOMID, tblManBOM.strPartNumber, tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, tblManBOM.decQty, tblManBOM.bitInactive, tblInv.strStockUnit AS strUnit, tblInv.decStandardCost, tblManBOM.dteRowUpdated FROM tblManBOM INNER JOIN tblInv ON tblManBOM.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ',')))", cn)

            ' The whole selection travels as one comma-joined parameter. The query matches
            ' strLocation against the rows that fnSplitStringAsTable returns for that string and a
            ' comma, and active BOMs only are kept.
            sqlCom.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
            Dim da As New SqlClient.SqlDataAdapter(sqlCom)
            ' The filled table is named tblManBOM. RefreshForm's blank-report test looks at
            ' ds.Tables(0) of this dataset.
            da.Fill(ds, "tblManBOM")   'fill the dataset with command

            ' Each detail query joins back to tblManBOM with the same active and location filter,
            ' so detail rows match exactly the headers loaded above. Each sets its own ORDER BY
            ' for the report.
            If blnSummary = False Then

                Dim sqlCom1 As New SqlClient.SqlCommand("SELECT tblManBOMOp.lngManBOMID, tblManBOMOp.strWCCode, tblManWorkCentre.strDesc, tblManBOMOp.strNotes FROM tblManBOM INNER JOIN tblManBOMOp ON tblManBOM.lngManBOMID = tblManBOMOp.lngManBOMID INNER JOIN tblManWorkCentre ON tblManBOMOp.strWCCode = tblManWorkCentre.strWCCode WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ','))) ORDER BY tblManBOMOp.strWCCode", cn)
                ' Every command needs its own @SQCode parameter, even though all of them carry the
                ' same joined string.
                sqlCom1.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
                Dim da1 As New SqlClient.SqlDataAdapter(sqlCom1)
                da1.Fill(ds, "tblManBOMOp")

                Dim sqlCom2 As New SqlClient.SqlCommand("SELECT tblManBOMCompInv.lngManBOMID, tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo, tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, tblManBOMCompInv.strLocation, tblManBOMCompInv.decQty, tblInv.strStockUnit AS strUnit FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ','))) ORDER BY tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo", cn)
                sqlCom2.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
                Dim da2 As New SqlClient.SqlDataAdapter(sqlCom2)
                da2.Fill(ds, "tblManBOMCompInv")

                Dim sqlCom3 As New SqlClient.SqlCommand("SELECT tblManBOMCompLab.lngManBOMID, tblManBOMCompLab.strWCCode, tblManBOMCompLab.intLineNo, tblManBOMCompLab.strLabCode, tblManLabour.strDesc, tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate FROM tblManBOM INNER JOIN tblManBOMCompLab ON tblManBOM.lngManBOMID = tblManBOMCompLab.lngManBOMID INNER JOIN tblManLabour ON tblManBOMCompLab.strLabCode = tblManLabour.strLabCode WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ','))) ORDER BY tblManBOMCompLab.strLabCode", cn)
                sqlCom3.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
                Dim da3 As New SqlClient.SqlDataAdapter(sqlCom3)
                da3.Fill(ds, "tblManBOMCompLab")

                Dim sqlCom4 As New SqlClient.SqlCommand("SELECT tblManBOMCompMach.lngManBOMID, tblManBOMCompMach.strWCCode, tblManBOMCompMach.intLineNo, tblManBOMCompMach.strMachCode, tblManMachinery.strDesc, tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate FROM tblManBOM INNER JOIN tblManBOMCompMach ON tblManBOM.lngManBOMID = tblManBOMCompMach.lngManBOMID INNER JOIN tblManMachinery ON tblManBOMCompMach.strMachCode = tblManMachinery.strMachCode WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ','))) ORDER BY tblManBOMCompMach.strMachCode", cn)
                sqlCom4.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
                Dim da4 As New SqlClient.SqlDataAdapter(sqlCom4)
                da4.Fill(ds, "tblManBOMCompMach")

                ' strCenter joins levels 1 to 5 of the center with backslashes, stopping at the
                ' first empty level. For example, levels "A", "B", "" and "D" give "A\B", and an
                ' empty level 1 gives "". Left joins keep overhead rows with no department or
                ' center, with intDept shown as 0 and its description blank.
                Dim sqlCom5 As New SqlClient.SqlCommand("SELECT tblManBOMCompOverhead.lngManBOMID, tblManBOMCompOverhead.strWCCode, tblManBOMCompOverhead.intLineNo, tblManBOMCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, ISNULL(tblManBOMCompOverhead.intDept,0) AS intDept, ISNULL(tblDepartments.strDesc,'') AS strDeptDesc, tblManBOMCompOverhead.uidCenterID, " & _
                                    "CASE WHEN ISNULL(tblCenters.strLvl1,'') <> '' THEN tblCenters.strLvl1 + " & _
                                    "CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl2,'') + " & _
                                    "CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl3,'') + " & _
                                    "CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl4,'') + " & _
                                    "CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '\' + ISNULL(tblCenters.strLvl5,'') " & _
                                    "END END END END " & _
                                    "ELSE '' END strCenter, " & _
                                    "tblManBOMCompOverhead.decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMCompOverhead ON tblManBOM.lngManBOMID = tblManBOMCompOverhead.lngManBOMID INNER JOIN tblAccounts ON tblManBOMCompOverhead.intGLNumber = tblAccounts.intGLNumber " & _
                                    "LEFT JOIN tblDepartments ON tblManBOMCompOverhead.intDept = tblDepartments.intDept " & _
                                    "LEFT JOIN tblCenters ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                                    "WHERE (tblManBOM.bitInactive = 0) AND (tblManBOM.strLocation IN (SELECT * FROM fnSplitStringAsTable(@SQCode, ','))) " & _
                                    "ORDER BY tblManBOMCompOverhead.intGLNumber", cn)
                sqlCom5.Parameters.AddWithValue("@SQCode", String.Join(",", searchvalues.ToArray))
                Dim da5 As New SqlClient.SqlDataAdapter(sqlCom5)
                da5.Fill(ds, "tblManBOMCompOverhead")

            End If

            Return ds

        Catch ex As Exception
            ' Rethrows to RefreshForm, whose handler shows the error and reopens the options.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The email items differ from the export items below only in passing True as the third
    ''' argument. The document title is "company name - form caption", and the source is whichever
    ''' report the viewer currently holds.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The export items use the same title and viewer source as the email items above, with False
    ''' as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

End Class

End Namespace
