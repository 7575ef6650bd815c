' Displays a work-centre transfer report for the jobs picked in a setup dialog, inside a Crystal
' Reports viewer, and offers email or export of it as PDF, Excel or Word. The options form is kept
' between runs so the user's earlier choices survive when the report is re-run. Load calls
' RefreshForm. If no options form exists yet, RefreshForm opens the setup dialog, and a confirmed
' dialog calls RefreshForm again. RefreshForm fills a dataset through uFillData, binds it to a new
' report with company and date parameters, and hands the report to the viewer.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManWCTransfer

    ''' <summary>
    ''' Set only after the setup dialog returns OK, so Nothing means the report has never been
    ''' configured.
    ''' </summary>
    Private OptionsForm As frmRptManWCTransferSetup
    ''' <summary>
    ''' The report currently bound to the viewer; it is closed before it is replaced and when the
    ''' form closes.
    ''' </summary>
    Private cReport As crManWCTransfer

    Public Sub New()
        InitializeComponent()
        CenterToScreen()
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Closes the report first so its resources go before the viewers that showed it are
            ' disposed; failures here are ignored so closing always completes.
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            Viewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim tForm As frmRptManWCTransferSetup
        If OptionsForm Is Nothing Then
            tForm = New frmRptManWCTransferSetup
        Else
            tForm = OptionsForm
        End If
        ' Reuses the stored options form, so the dialog reopens with the previous job and date
        ' choices.
        If tForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' A cancel closes this form only when nothing could be shown: either no options were
            ' ever confirmed, or the viewer has no report.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            Try
                ' Detaches the viewer before the old report is closed, so the viewer never holds a
                ' closed document.
                CrystalReportViewer1.ReportSource = Nothing
                If Not cReport Is Nothing Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored only on OK, so a cancelled first dialog leaves OptionsForm as Nothing.
            OptionsForm = tForm
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then
                    c.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
            If mSystemVariables.PL_IsDemoMode Then
                ' In demo mode the first tab page is removed.
                TabControl1.TabPages.Remove(TabControl1.TabPages(0))
            End If
        Catch
        End Try
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' Shows the setup dialog instead of building a report. On OK, the click handler calls
            ' RefreshForm again with OptionsForm set; on cancel, the form closes.
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cReport = New crManWCTransfer
            Dim ds As dsManWCTransfer = uFillData()

            ' Checks the dataset's second table, and an empty result is treated as an error, so
            ' the catch block reports it and reopens the setup dialog.
            If ds.Tables(1).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            cReport.SetDataSource(ds)

            Dim pCoName As New CrystalDecisions.Shared.ParameterValues
            pCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = pCoName

            Dim pStartDate As New CrystalDecisions.Shared.ParameterValues
            ' The dates reach the report only as parameters; the queries in uFillData filter by
            ' job alone.
            pStartDate.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = pStartDate

            Dim pFinishDate As New CrystalDecisions.Shared.ParameterValues
            pFinishDate.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = pFinishDate

            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After any failure the setup dialog reopens, so the user can change the selection or
            ' cancel, which closes the form when no report is showing.
            btnRedo.PerformClick()
        Finally
            Try
                ' The ConnectionState value is converted to Boolean here, so Closed (zero) skips
                ' the close and any other state closes the connection.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Function uFillData() As dsManWCTransfer
        Try
            uFillData = New dsManWCTransfer
            ' Holds the text of the first column of each selected job row; with no selection it
            ' stays empty and both queries receive an empty string.
            Dim selectedJobs As New List(Of String)
            For Each item As ListViewItem In OptionsForm.lvwJobs.SelectedItems
                selectedJobs.Add(item.SubItems(0).Text)
            Next

            Dim cmd1 As New SqlClient.SqlCommand( _
                "SELECT * FROM tblManJob WHERE strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobs, ',')) ORDER BY strJBDocID", _
                mSystemVariables.cn)
            ' All job IDs travel as one comma-joined parameter that the server-side split function
            ' turns into rows; for example, selecting J1 and J2 sends "J1,J2".
            cmd1.Parameters.AddWithValue("@SQJobs", String.Join(",", selectedJobs.ToArray()))

            ' Joins the work centre table twice, once for the source code and once for the
            ' destination code, to get both descriptions. Because these are inner joins, a
            ' transfer whose code has no work centre row is left out.
            Dim cmd2 As New SqlClient.SqlCommand( _
                "SELECT strJBDocID, dteSystemDate, strUserName, strWCCodeFrom, WCF.strDesc AS strWCDescFrom, strWCCodeTo, WCT.strDesc AS strWCDescTo, intType, lngID " + _
                "FROM tblManJobTransfer " + _
                "INNER JOIN tblManWorkCentre WCF ON tblManJobTransfer.strWCCodeFrom = WCF.strWCCode " + _
                "INNER JOIN tblManWorkCentre WCT ON tblManJobTransfer.strWCCodeTo = WCT.strWCCode " + _
                "WHERE strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobs, ',')) ORDER BY strJBDocID, lngID", _
                mSystemVariables.cn)
            cmd2.Parameters.AddWithValue("@SQJobs", String.Join(",", selectedJobs.ToArray()))

            Dim a1 As New SqlClient.SqlDataAdapter(cmd1)
            Dim a2 As New SqlClient.SqlDataAdapter(cmd2)

            ' Each adapter opens nothing itself here, because RefreshForm has already opened the
            ' shared connection.
            a1.Fill(uFillData, "tblManJob")
            a2.Fill(uFillData, "tblManJobTransfer")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The file name is the company name and the window title, for example "Acme - Transfers".
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        ' Tab index 0 exports the Crystal report from the viewer's source; any other tab exports
        ' the document in Viewer1. The third argument is True in the email handlers and False in
        ' the export handlers, and that is the only difference between each pair.
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToPDF(fileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToPDF(fileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToExcel(fileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            ' The section Excel export takes one more argument than its siblings, a Boolean placed
            ' between the two empty strings.
            clExportReports.arSectionExportToExcel(fileName, Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToWord(fileName, CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(fileName, Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    ''' <summary>
    ''' Same as the email PDF handler except the third argument is False.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToPDF(fileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToPDF(fileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToExcel(fileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToExcel(fileName, Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
        End If

    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Dim fileName As String = String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text)
        If TabControl1.SelectedIndex = 0 Then
            clExportReports.ExportToWord(fileName, CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        Else
            clExportReports.arSectionExportToWord(fileName, Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
        End If
    End Sub
End Class
End Namespace
