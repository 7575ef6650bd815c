' Shows a log of SMS messages for a chosen date range: a setup dialog supplies the options, the
' matching rows are copied into a typed dataset, merged into the report and loaded into the
' viewer. RefreshForm and btnRedo_Click call each other: with no stored options RefreshForm clicks
' Redo, and Redo stores the accepted options and then calls RefreshForm. Cancelling the dialog
' closes the form when no options were ever accepted or the viewer has no pages. Menu items export
' or email the viewer's current document as PDF, Excel or Word.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSMSLog
    ''' <summary>
    ''' Stays Nothing until the dialog is first accepted; RefreshForm tests it to decide whether to
    ''' prompt for options.
    ''' </summary>
    Private OptionsForm As frmRptSMSLogSetup
    Private aReport As arSMSLog

    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If
            ' Drops the report reference and forces a collection on close; any error here is
            ' ignored.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim f As frmRptSMSLogSetup
        If OptionsForm Is Nothing Then
            ' The first run builds a new dialog, and later runs reuse the stored one so the
            ' previous choices are shown again.
            f = New frmRptSMSLogSetup
        Else
            f = OptionsForm
        End If

        If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On a first cancel OptionsForm is Nothing, so the form closes; a later cancel keeps
            ' the current report unless the viewer has no pages.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
            Exit Sub
        End If

        'Try again to ensure Garbage Collection
        Try
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Options are stored only after OK, so a cancelled first dialog never leaves OptionsForm
        ' set.
        OptionsForm = f
        Me.RefreshForm()
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' Opens the options dialog; on OK, btnRedo_Click calls this method again with
            ' OptionsForm set.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            aReport = New arSMSLog

            Dim ds As New dsSMSLog
            'Create and Populate Table
            Dim cm As New SqlClient.SqlCommand()
            With cm
                .CommandTimeout = mSystemVariables.PL_ReportTimeout
                .Connection = mSystemVariables.cn
                Dim strSQL As String = "SELECT strSentBy, dteEntered, strCellNumber, strMessage, bitReply FROM tblSMSMessages WHERE"
                ' The optional filter ends in AND because the date condition is always appended
                ' after it.
                If OptionsForm.optHide.Checked Then strSQL &= " (bitReply = 0) AND"
                ' Style 103 to varchar and back drops the time of day, so a message entered on 15
                ' Mar at 14:30 compares as 15 Mar 00:00 against the start and end values.
                strSQL &= " (Convert(smalldatetime, Convert(varchar(10), dteEntered, 103), 103) BETWEEN @SQStart AND @SQEnd) "
                strSQL &= "ORDER BY strSentBy,dteEntered,strCellNumber"
                .CommandText = strSQL

                .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                .Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            End With

            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                Do While dr.Read
                    Dim r As DataRow = ds.tblSMSLog.Rows.Add()
                    ' A NULL column makes these casts throw, which sends control to the Catch
                    ' block.
                    r(0) = CStr(dr(0))
                    r(1) = CDate(dr(1))
                    r(2) = CStr(dr(2))
                    r(3) = CStr(dr(3))
                    r(4) = CBool(dr(4))
                Loop
                dr.Close()
            End Using
            ' An empty result is raised as an error so the handler shows the message and reopens
            ' the options dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            aReport.DsSMSLog1.Merge(ds)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)

            Me.Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopens the options dialog after any failure; cancelling it then closes the form if
            ' the viewer has no pages.
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection whether or not the query succeeded.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title joins the company name and the form caption; the email handlers differ from
        ' the export handlers only in passing True as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
