' Builds and shows a Crystal report of the rows in tblManWIPCompInvSerialOutSeq for the jobs
' chosen in a setup dialog. On load the viewer is styled and RefreshForm runs; with no accepted
' options yet, RefreshForm clicks btnRedo, which shows the dialog and, on OK, stores it and calls
' RefreshForm again. RefreshForm opens the shared connection cn, fills the typed dataset through
' uFillData, binds it to a new report, sets its company and date parameters, and closes cn. The
' toolbar items hand the viewer's current report to clExportReports for emailing or exporting.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManSerialLotOutOfSeq
    ''' <summary>
    ''' Stays Nothing until the setup dialog first returns OK; RefreshForm treats Nothing as "ask
    ''' for options", and its job list and date pickers feed the query and report parameters.
    ''' </summary>
    Private OptionsForm As frmRptManSerialLotOutOfSeqSetup
    ''' <summary>
    ''' Replaced on every refresh; the old document is closed in btnRedo before a new one is built.
    ''' </summary>
    Private cReport As crManSerialLotOutOfSeq


    Public Sub New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'center the window   
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Closes the report document and disposes the viewer on form close; any error is swallowed so
    ''' closing is never blocked.
    ''' </summary>
    Private Sub frmRptManSerialLotOutOfSeq_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Use this routine to release the Report Document from memory
        '   I had a few performance hits when using the Form  
        Try
            If cReport IsNot Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'the following is the shortcut to getting to the home window
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As System.EventArgs) Handles btnRedo.Click
        Dim objFrm As frmRptManSerialLotOutOfSeqSetup

        ' Reusing the stored dialog keeps the user's previous job and date choices.
        If OptionsForm Is Nothing Then
            objFrm = New frmRptManSerialLotOutOfSeqSetup
        Else
            objFrm = OptionsForm
        End If

        Dim objResult As DialogResult = objFrm.ShowDialog(Me)

        If objResult <> DialogResult.OK Then
            ' On Cancel the form closes if no options were ever accepted or no report is
            ' displayed; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            'kill the crystal report first otherwise you can have issues
            'when the user tries to create a report again
            Try
                If cReport IsNot Nothing Then
                    ' The viewer is detached before the document is closed so it never points at a
                    ' closed report.
                    CrystalReportViewer1.ReportSource = Nothing
                    cReport.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try
            ' The dialog is stored only after OK, so a cancelled first run leaves OptionsForm as
            ' Nothing.
            OptionsForm = objFrm
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            For Each clsControl As Control In CrystalReportViewer1.Controls
                If TypeOf (clsControl) Is ToolStrip Then
                    clsControl.BackColor = Color.FromArgb(207, 219, 224)

                End If
            Next clsControl

            If PL_IsDemoMode Then
                ' In demo mode the first tab page is removed.
                TabControl1.TabPages.Remove(TabControl1.TabPages(0))
            End If
        Catch
        End Try

        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' With no options, RefreshForm defers to btnRedo, which calls back into RefreshForm after
        ' OK; this is how the first load reaches the dialog.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is shared, so it is opened only when needed and always closed again in Finally,
            ' even after a failure.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            cReport = New crManSerialLotOutOfSeq

            Dim dsData As dsManSerialLotOutOfSeq = uFillData()

            ' An empty result raises NoDataFoundException, which the Catch below shows before
            ' reopening the setup dialog.
            If dsData.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            cReport.SetDataSource(dsData)
            'setup report parameters
            Dim myComp As New ParameterValues
            With myComp
                .AddValue(mSysVariables.PL_CurrentCompanyName)
            End With
            ' Parameter names must match the fields defined in the report.
            cReport.ParameterFields("CoName").CurrentValues = myComp

            Dim myParamStartDate As New ParameterValues
            With myParamStartDate
                .AddValue(OptionsForm.dtpStart.Value)
            End With
            cReport.ParameterFields("StartDate").CurrentValues = myParamStartDate

            Dim myParamFinishDate As New ParameterValues
            With myParamFinishDate
                .AddValue(OptionsForm.dtpFinish.Value)
            End With
            cReport.ParameterFields("FinishDate").CurrentValues = myParamFinishDate

            CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Any failure reopens the setup; if the user then cancels and no report is shown, the
            ' form closes.
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the typed dataset filled for the jobs selected in OptionsForm; errors are passed up
    ''' to RefreshForm's handler.
    ''' </summary>
    Private Function uFillData(Optional ByVal blnSummary As Boolean = False) As dsManSerialLotOutOfSeq
        Try
            Dim dsData As New dsManSerialLotOutOfSeq
            Dim jobs As New List(Of String)


            ' Each selected item's first column is a job number; they are joined with commas, e.g.
            ' J100 and J205 become "J100,J205", which fnSplitStringAsTable turns back into rows
            ' for the IN test.
            For Each objSelectedItem As ListViewItem In OptionsForm.lvwJobs.SelectedItems
                jobs.Add(objSelectedItem.SubItems(0).Text)
            Next
            Dim retCmdMan As New SqlCommand("SELECT strWIPDocID, strJBDocID, strWCCode, dteSystemDate, strUserName, intType, intLineNo, strPartNumber, strLocName, strSerialNumber, decQty, bitExpiryDate, dteExpiryDate, lngID FROM tblManWIPCompInvSerialOutSeq WHERE (strJBDocID IN (SELECT * FROM fnSplitStringAsTable(@SQJobNumber, ','))) ORDER BY strJBDocID, lngID", cn)
            retCmdMan.Parameters.AddWithValue("@SQJobNumber", String.Join(",", jobs.ToArray()))
            Dim retDaMan As New SqlDataAdapter(retCmdMan)
            ' The table name must match the dataset's table for the report to see the rows, which
            ' arrive ordered by job and then lngID.
            retDaMan.Fill(dsData, "tblManWIPCompInvSerialOutSeq")
            Return dsData
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Email items pass True as the third argument and the export items pass False; otherwise
        ' all six handlers are identical, titled "company - window caption".
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
End Class
End Namespace
