Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManProdVariance

    Private OptionsForm As frmRptManProdVarianceSetup 'Form that will show the options
    Private aReport As arManProdVariance 'Report that will be displayed

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

#Region "Form Events"
#Region " Form - Load "
    Private Sub frmRptManProdVariance_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Recolouring the viewer toolstrip is cosmetic, so any failure here is ignored and the
        ' report still loads.
        Try
            'Change the background colour of the toolstrip within the viewer to match the application
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch

        End Try

        'Call the refresh form function which generates the report and gets the parameters to display the data
        RefreshForm()
    End Sub
#End Region
#Region " Form - Closing "
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Kill any reports that might be in memory which will free up resources
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If
            If OptionsForm IsNot Nothing Then OptionsForm.Dispose()
            'Dispose the viewer to try and clear anything still remaining in memory
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub
#End Region
#End Region

#Region "Toolstrip - Home, Redo, Exporting, and Emailing "
#Region " Bring Home Window to Front "
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'function will bring up the main form window
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()


    End Sub
#End Region
#Region " Redo Report Request "
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OpForm As frmRptManProdVarianceSetup
        'check to see if the report has already been built once, if it hasn't then create a new setup form or use the existing one
        If OptionsForm Is Nothing Then
            OpForm = New frmRptManProdVarianceSetup
        Else
            OpForm = OptionsForm
        End If
        'show the setup form then check the result to determine next steps
        If OpForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OpForm IsNot OptionsForm Then OpForm.Dispose()
            'if the setup was cancelled and there is no report to show then close the form
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then Me.Close()
        Else
            Try
                'Kill any reports that might be in memory which will free up resources
                If Not (aReport Is Nothing) Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try
            ' This is stored only after OK, so a cancelled first setup leaves it Nothing. A reused
            ' setup form keeps the choices from the last run.
            OptionsForm = OpForm 'Once we have the chosen report parameters then update the existing form options
            RefreshForm() 'ReGenerate the report
        End If
    End Sub
#End Region
#Region " Exporting and Emailing "
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        'Export and email the report as a .pdf file
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        'Export and email the report as an Excel file
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        'Export and email the report as a Word file
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        'Export the report as a .pdf file
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        'Export the report as an Excel file
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        'Export the report as a Word file
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region
#End Region

#Region "Public Functions - Refresh "
    Public Sub RefreshForm()
        ' Until a setup has been confirmed there are no parameters, so the Redo button shows the
        ' setup form. On OK it stores the form and calls back into this method. On a first cancel
        ' it closes this form.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            'Open SQL database connecttion
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Create the report shell
            aReport = New arManProdVariance

            'Create the dataset which will be populated through the SQL data reader
            Dim ds As New dsManProdVariance
            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = mSystemVariables.cn
            'Create the sql statement based on the parameters passed via the setup form along with the data
            Dim strSQL As String

            ' The inner query gives one row per job and by-product part. The closed quantity and
            ' amount are summed from the job close records. The actual amount adds four WIP cost
            ' sums, each wrapped in ISNULL so that a job with, say, no labour still totals. The
            ' WIP sums are keyed by job and by the part the WIP lines were posted for
            ' (strBOMNumber), as the job close costs each part, so each part row carries its own
            ' decManAmount. Inner joins drop parts with no close record, work centre or inventory
            ' item. Variance is actual minus closed: a quantity of 105 against 100 closed gives 5,
            ' and WIP of 1250 against 1200 closed gives 50.
            strSQL = "SELECT Z.strJBDocID, Z.dteJournalDate, Z.strReference, Z.strWCCode, Z.strWCDesc, Z.strPartNumber, Z.strPartDesc, " & _
                     "Z.strLocation, Z.decManQtyClosed, Z.decManAmountClosed, Z.decManQty, Z.decManAmount, (Z.decManQty - Z.decManQtyClosed) AS decManQtyVar," & _
                     "(Z.decManAmount - Z.decManAmountClosed) AS decManAmountVar " & _
                     "FROM (SELECT MJ.strJBDocID, MJ.dteJournalDate, MJ.strReference, MJ.strWCCode, WC.strDesc AS strWCDesc, " & _
                     "MJP.strPartNumber, MJP.strDesc AS strPartDesc, MJP.strLocation, " & _
                     "SUM(MJC.decManQtyClosed) AS decManQtyClosed, SUM(MJC.decManAmount) AS decManAmountClosed, " & _
                     "MJP.decManQty, ISNULL((SELECT SUM(INV.decAmount) AS decAmount " & _
                     "FROM tblManWIP WIP INNER JOIN tblManWIPCompInv INV ON WIP.strWIPDocID = INV.strWIPDocID WHERE (WIP.strJBDocID = MJ.strJBDocID) AND (INV.strBOMNumber = MJP.strPartNumber)), 0) " & _
                     "+ ISNULL((SELECT SUM(LAB.decAmount) AS decAmount " & _
                     "FROM tblManWIP WIP INNER JOIN tblManWIPCompLab LAB ON WIP.strWIPDocID = LAB.strWIPDocID WHERE (WIP.strJBDocID = MJ.strJBDocID) AND (LAB.strBOMNumber = MJP.strPartNumber)), 0) " & _
                     "+ ISNULL((SELECT SUM(MACH.decAmount) AS decAmount " & _
                     "FROM tblManWIP WIP INNER JOIN tblManWIPCompMach MACH ON WIP.strWIPDocID = MACH.strWIPDocID WHERE (WIP.strJBDocID = MJ.strJBDocID) AND (MACH.strBOMNumber = MJP.strPartNumber)), 0) " & _
                     "+ ISNULL((SELECT SUM(OH.decAmount) AS decAmount " & _
                     "FROM tblManWIP WIP INNER JOIN tblManWIPCompOverhead OH ON WIP.strWIPDocID = OH.strWIPDocID WHERE (WIP.strJBDocID = MJ.strJBDocID) AND (OH.strBOMNumber = MJP.strPartNumber)), 0) AS decManAmount " & _
                     "FROM tblManJob MJ INNER JOIN tblManJobByProd MJP ON MJ.strJBDocID = MJP.strJBDocID INNER JOIN " & _
                     "tblManJobClose MJC ON MJ.strJBDocID = MJC.strJBDocID AND MJP.strPartNumber = MJC.strPartNumber " & _
                     "INNER JOIN tblManWorkCentre WC ON MJ.strWCCode = WC.strWCCode INNER JOIN " & _
                     "tblInv INV ON MJP.strPartNumber = INV.strPartNumber " & _
                     "WHERE (MJ.dteJournalDate BETWEEN @SQStartDate AND @SQFinishDate) AND (MJ.intType = @SQTypeCL) "
            If Not OptionsForm.optAllJobs.Checked Then
                ' The selected job numbers travel as one comma-joined parameter that the database
                ' function splits. This keeps the statement parameterised, but a job number
                ' containing a comma would be split in two.
                strSQL &= "AND (MJ.strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumbers,','))) "
                Dim jobs As New List(Of String)
                'Get the selected jobs
                For Each lvw As ListViewItem In OptionsForm.lvwJobs.SelectedItems
                    jobs.Add(lvw.Text)
                Next
                'add the jobs into the params
                cmd.Parameters.AddWithValue("@SQJobNumbers", String.Join(",", jobs.ToArray()))
            End If
            ' This is appended after the optional job filter so that every WHERE condition comes
            ' before the grouping.
            strSQL &= "GROUP BY MJ.strJBDocID, MJ.dteJournalDate, MJ.strReference, MJ.strWCCode, WC.strDesc, " & _
                     "MJP.strPartNumber, MJP.strDesc, MJP.strLocation, MJP.decManQty, INV.decLastManCost) Z ORDER BY Z.strJBDocID, Z.strWCCode, Z.strPartNumber"

            cmd.CommandText = strSQL
            'Add the other parameters
            cmd.Parameters.AddWithValue("@SQStartDate", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQFinishDate", OptionsForm.dtpFinish.Value)
            cmd.Parameters.AddWithValue("@SQTypeCL", mEntEnums.PL_JobCloseType.Closed)
            'Execute the sql command
            Using SQLDR As SqlClient.SqlDataReader = cmd.ExecuteReader()
                'Read through the data row by row
                While SQLDR.Read
                    'Add the required data into the dataset 
                    Dim row As DataRow = ds.tblManProdVariance.Rows.Add()
                    ' Positions must match the SELECT column order and the dataset columns. CStr
                    ' and CDec throw on a database null, so a null text or amount sends the whole
                    ' report to the error path.
                    row(0) = CStr(SQLDR(0))
                    row(1) = CDate(SQLDR(1))
                    row(2) = CStr(SQLDR(2))
                    row(3) = CStr(SQLDR(3))
                    row(4) = CStr(SQLDR(4))
                    row(5) = CStr(SQLDR(5))
                    row(6) = CStr(SQLDR(6))
                    row(7) = CStr(SQLDR(7))
                    row(8) = CDec(SQLDR(8))
                    row(9) = CDec(SQLDR(9))
                    row(10) = CDec(SQLDR(10))
                    row(11) = CDec(SQLDR(11))
                    row(12) = CDec(SQLDR(12))
                    row(13) = CDec(SQLDR(13))
                End While
                'Close the SQL reader
                SQLDR.Close()
            End Using
            'Confirm that there is data in the dataset
            If ds.Tables(0).Rows.Count = 0 Then
                ' An empty result is thrown so that it takes the same path as an error: the
                ' message is shown and the setup form is reopened.
                Throw (New NoDataFoundException("The report requested was blank and therefore cancelled."))
            End If
            'Merge the dataset with the report and feed in the header footer variables
            aReport.DsManProdVariance1.Merge(ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' CStr formats the dates with the current regional settings.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After any failure the setup form is shown again, and each retry runs inside this
            ' call. Cancelling with no pages in the viewer closes the form.
            btnRedo.PerformClick()
        Finally
            'Close the SQL database connection
            Try
                ' The connection is shared, so it is closed after every run, and it is opened
                ' again at the start of the next.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch

            End Try
        End Try
    End Sub
#End Region


End Class
End Namespace
