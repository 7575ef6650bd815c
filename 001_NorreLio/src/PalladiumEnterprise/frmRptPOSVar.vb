' Builds and shows a variance report over point-of-sale drawer sessions whose status is 3 and
' whose decOvSht is nonzero, within a date range chosen on a setup dialog. Loading the form calls
' RefreshForm, which opens the setup dialog first when no options exist yet. On OK, RefreshForm
' queries the shared connection, copies rows into a typed dataset, binds it to the report and
' loads the report into the viewer. The menu handlers pass the same report object to
' ExportReports.
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.ViewModels.HelperClasses

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPOSVar

#Region "Variable Dec"

    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed with OK; RefreshForm treats Nothing
    ''' as "ask for options first".
    ''' </summary>
    Dim OptionsForm As frmRptPOSVarSetup
    ''' <summary>
    ''' Replaced at the start of every refresh, even one that later fails, and passed as-is by the
    ''' export handlers.
    ''' </summary>
    Dim aReport As arPOSVar

#End Region

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception from the forced collection is swallowed so that closing cannot fail on it.
        Try : GC.WaitForPendingFinalizers() : GC.Collect() : Catch : End Try
    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        Dim NewForm As frmRptPOSVarSetup

        ' Reusing the stored dialog keeps the previously chosen dates when the user reopens setup.
        If OptionsForm Is Nothing Then
            NewForm = New frmRptPOSVarSetup()
        Else
            NewForm = OptionsForm
        End If
        If NewForm.ShowDialog(Me) <> DialogResult.OK Then
            ' Cancelling before any options were accepted closes the viewer, since there is
            ' nothing to show; a later cancel keeps the current report.
            If OptionsForm Is Nothing Then Me.Close()
        Else
            Try : GC.WaitForPendingFinalizers() : GC.Collect() : Catch : End Try
            ' The dialog is stored only on OK, so a cancelled first dialog is discarded.
            OptionsForm = NewForm
            Call RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(sender As System.Object, e As System.EventArgs) _
    Handles MyBase.Load
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' On OK, btnRedo calls RefreshForm again with OptionsForm set, so Exit Sub keeps this
            ' call from running the query a second time.
            Call btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Open Connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            aReport = New arPOSVar()

            Dim ds As dsPOSVar = New dsPOSVar()
            ' The per-type variance columns are literal zeros and only decTotalVar carries the
            ' session variance; the column order 0 to 10 must match the positional copy below.
            Dim cmd1 As SqlCommand = New SqlCommand("SELECT " & _
              " tblPOSDrs.strAssignedUser, " & _
              "tblPOSDrs.dteSessionDate, " & _
              "tblPOSDrs.strDrawerName, " & _
              "tblPOSDrs.strTerminal, 0 as decCashVar," & _
              "0 as decDropsVar, 0 as decCKVar, 0 as decCCVar, 0 as decGiftCoupVar, 0 as decAccountVar," & _
              "tblPOSDrsCLSP.decVariance as decTotalVar " & _
              " FROM  " & _
              " tblPOSDrs INNER JOIN " & _
              " tblPOSDrsCLSP ON tblPOSDrs.uidSessionID = tblPOSDrsCLSP.uidSessionID" & _
              " WHERE (tblPOSDrs.intStatus = 3) AND (tblPOSDrs.decOvSht <> 0) AND " & _
              "(tblPOSDrs.dteSessionDate BETWEEN @SQStart AND @SQEnd)" & _
              " ORDER BY tblPOSDrs.strAssignedUser, tblPOSDrs.dteSessionDate, tblPOSDrs.strDrawerName", mSystemVariables.cn)
            cmd1.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' BETWEEN is inclusive at both ends and compares the full picker values, time of day
            ' included.
            cmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd1.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            Using dr As SqlDataReader = cmd1.ExecuteReader
                While dr.Read
                    Dim drT As DataRow = ds.tblPOSVar.Rows.Add()
                    ' Copies by position: columns 0 to 3 as text and date, 4 to 10 as Decimal; a
                    ' NULL in any column makes the conversion throw and ends in the Catch.
                    drT.Item(0) = CStr(dr(0))
                    drT.Item(1) = CDate(dr(1))
                    drT.Item(2) = CStr(dr(2))
                    drT.Item(3) = CStr(dr(3))
                    For i As Integer = 4 To 10
                        drT.Item(i) = CDec(dr(i))
                    Next
                End While
                dr.Close()
            End Using

            ' An empty result is thrown so that it takes the same error-dialog and reopen-setup
            ' path as a failure.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            aReport.DsPOSVar1.Merge(ds)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' CStr formats the dates with the current culture.
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)

            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopens setup so the user can change the range; cancelling there leaves the earlier
            ' viewer content.
            Call btnRedo.PerformClick()
        Finally
            Try
                ' The connection is shared, so it is closed whether or not the report built;
                ' errors while closing are ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

    End Sub

#Region "Email/Export Functions"

    ''' <summary>
    ''' The email and export handlers differ only in the third argument, True here and False for the
    ''' plain exports; each title is the company name plus the window caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ExportReports.ExportReportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportReports.ExportReportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", False, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportReports.ExportReportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, True, Nothing, "", "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportReports.ExportReportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportReports.ExportReportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Word.Click
        ExportReports.ExportReportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReport, False, Nothing, "", "", False)
    End Sub

#End Region

End Class
End Namespace
