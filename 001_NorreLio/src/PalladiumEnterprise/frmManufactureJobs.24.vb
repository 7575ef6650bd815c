' Prints or previews the manufacture job form, or shows the job's stock pick list, through Crystal
' Reports, recording the job first when it has not been recorded yet. All three handlers follow
' the same path. If btnRecord is enabled, the user is asked to confirm, and FileRecord runs under
' the blnRecordInProgress flag and the "Record" tag. The report goes ahead only once recording has
' left btnRecord disabled. Each report is filled from a typed dataset and given company details
' from the first row of tblCompany over the shared connection cn; the job form also gets the cost
' figures shown in the form's labels.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When set, a pick list run ends with ScaleExport.
    ''' </summary>
    ''' <summary>
    ''' This is set only while FileRecord runs from a report handler, and it is cleared in Finally
    ''' even when recording throws.
    ''' </summary>

    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Its text is appended to the pick list viewer's title, after the form's own caption.
    ''' </summary>
    Friend WithEvents txtDocNumber As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These eighteen labels hold the cost figures the job form prints, as theoretical, actual and
    ''' variance for each of the EUC, TOT, OVER, MACH, LAB and MAT groups. Their Text is passed to
    ''' the report as string parameters exactly as shown on screen, so any formatting in a label
    ''' appears on the printout unchanged.
    ''' </summary>
    Friend WithEvents lblEUC_VAR As System.Windows.Forms.Label
    Friend WithEvents lblEUC_ACT As System.Windows.Forms.Label
    Friend WithEvents lblEUC_THEO As System.Windows.Forms.Label
    Friend WithEvents lblTOT_VAR As System.Windows.Forms.Label
    Friend WithEvents lblTOT_ACT As System.Windows.Forms.Label
    Friend WithEvents lblTOT_THEO As System.Windows.Forms.Label
    ''' <summary>
    ''' Both job report handlers set its SelectedIndex to 0 before reading the labels. In WinForms
    ''' that raises SelectedIndexChanged when the index actually changes. A list with no items makes
    ''' the assignment throw ArgumentOutOfRangeException, which the handler's Catch reports.
    ''' </summary>
    Friend WithEvents cboWorkCentreSummary As System.Windows.Forms.ComboBox
    Friend WithEvents lblOVER_VAR As System.Windows.Forms.Label
    Friend WithEvents lblMACH_VAR As System.Windows.Forms.Label
    Friend WithEvents lblLAB_VAR As System.Windows.Forms.Label
    Friend WithEvents lblMAT_VAR As System.Windows.Forms.Label
    Friend WithEvents lblMAT_THEO As System.Windows.Forms.Label
    Friend WithEvents lblLAB_THEO As System.Windows.Forms.Label
    Friend WithEvents lblOVER_THEO As System.Windows.Forms.Label
    Friend WithEvents lblMACH_THEO As System.Windows.Forms.Label
    Friend WithEvents lblOVER_ACT As System.Windows.Forms.Label
    Friend WithEvents lblMACH_ACT As System.Windows.Forms.Label
    Friend WithEvents lblLAB_ACT As System.Windows.Forms.Label
    Friend WithEvents lblMAT_ACT As System.Windows.Forms.Label

    ''' <summary>
    ''' Sends the manufacture job form straight to a printer, recording the job first when needed.
    ''' The opening check drops clicks that arrive while recording runs. Or evaluates both sides, so
    ''' btnRecord.Tag is always read even when the flag alone would decide.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click, bmnuPrintMain.ButtonClick
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled Then
            Try
                ' Only a Yes answer records; declining leaves the job unrecorded and prints
                ' nothing.
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' The flag and the tag are set before FileRecord, so any print, preview or
                    ' pick list click handled while FileRecord is still running hits the guard at
                    ' the top and returns.
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Me.Cursor = Cursors.WaitCursor
                    ' Any exception from FileRecord is reported by the Catch below. Finally still
                    ' restores the cursor and clears both guards, and that
                    ' includes the path where the user answers No and Exit Sub leaves the block.
                    FileRecord()
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                ' The error is shown without rethrowing, so control carries on past Finally to the
                ' Enabled test, which then decides whether printing may go ahead.
                ErrorDialog.Show(ex, Me, False)
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' Recording counts as done only when FileRecord leaves btnRecord disabled. If the
            ' button is still enabled, for example after a reported error, nothing is printed and
            ' the user has to start again.
            If btnRecord.Enabled = True Then Exit Sub
        End If

        ' Declared outside the Try so the Catch can close a report that was loaded before the
        ' failure; Nothing means no report document was created yet.
        Dim crManJob As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            ' The selection is reset before any label is read, so the report is built from the
            ' labels as they stand after this change, not from whatever entry the user last
            ' picked.
            cboWorkCentreSummary.SelectedIndex = 0


            Dim strReportPath As String = ""
            Dim fsFormsSets As New clFormsSets

            ' clFormsSets supplies the path of the report file. A path that is empty or Nothing
            ' gives Len = 0 and stops with FileNotFoundException before any report object exists.
            strReportPath = fsFormsSets.ManJob
            If Len(strReportPath) = 0 Then
                Throw New FileNotFoundException("Manufacture Job Form Not Found.")
            End If

            crManJob = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            ' OpenReportByTempCopy makes Crystal work from a temporary copy of the file rather
            ' than the configured file itself.
            crManJob.Load(strReportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            ' uFillData builds the job's dataset, and only table 0 is checked. A job whose first
            ' table is empty is cancelled even if other tables have rows, and the report already
            ' loaded is closed by the Catch.
            Dim dsData As dsManufactureJob = uFillData()
            If dsData.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' SetDataSource runs only after the empty check, so a blank dataset never reaches the
            ' report.
            crManJob.SetDataSource(dsData)

            ' Company details come from the first row of tblCompany only, read by column position.
            ' With SELECT * the mapping depends on the table's column order, and positions 6 and 8
            ' are skipped. For example, sqlDR(7) feeds CoPhone1, so inserting a column before it
            ' would shift every later parameter.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            ' cn is shared with the rest of the form and is opened only when closed; this handler
            ' leaves it open afterwards.
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using sqlDR As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                ' An empty company table stops the print with NoDataFoundException; the Using
                ' block still disposes the reader on the way out.
                If sqlDR.HasRows = False Then
                    Throw New NoDataFoundException("Company Info is Missing.")
                Else
                    sqlDR.Read()

                    Dim pvtValues As New CrystalDecisions.Shared.ParameterValues
                    ' CStr throws InvalidCastException on a DBNull column. Every mapped company
                    ' column must therefore hold a value, or the whole print is cancelled through
                    ' the outer Catch.
                    pvtValues.AddValue(CStr(sqlDR(0)))
                    ' Each parameter gets its own fresh ParameterValues holding a single value,
                    ' and the names used here must match the parameters defined in the report
                    ' file.
                    crManJob.ParameterFields("CoName").CurrentValues = pvtValues
                    Dim pvtValues1 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues1.AddValue(CStr(sqlDR(1)))
                    crManJob.ParameterFields("CoAddress1").CurrentValues = pvtValues1
                    Dim pvtValues2 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues2.AddValue(CStr(sqlDR(2)))
                    crManJob.ParameterFields("CoAddress2").CurrentValues = pvtValues2
                    Dim pvtValues3 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues3.AddValue(CStr(sqlDR(3)))
                    crManJob.ParameterFields("CoCity").CurrentValues = pvtValues3
                    Dim pvtValues4 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues4.AddValue(CStr(sqlDR(4)))
                    crManJob.ParameterFields("CoProvince").CurrentValues = pvtValues4
                    Dim pvtValues5 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues5.AddValue(CStr(sqlDR(5)))
                    crManJob.ParameterFields("CoPostal").CurrentValues = pvtValues5
                    Dim pvtValues7 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues7.AddValue(CStr(sqlDR(7)))
                    crManJob.ParameterFields("CoPhone1").CurrentValues = pvtValues7
                    Dim pvtValues9 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues9.AddValue(CStr(sqlDR(9)))
                    crManJob.ParameterFields("CoFax").CurrentValues = pvtValues9
                    Dim pvtValues10 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues10.AddValue(CStr(sqlDR(10)))
                    crManJob.ParameterFields("CoEmail").CurrentValues = pvtValues10
                    Dim pvtValues11 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues11.AddValue(CStr(sqlDR(11)))
                    crManJob.ParameterFields("CoCK").CurrentValues = pvtValues11
                    Dim pvtValues12 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues12.AddValue(CStr(sqlDR(12)))
                    crManJob.ParameterFields("CoVAT").CurrentValues = pvtValues12

                    ' Cost figures go in as the labels' text, three per group. That makes eighteen
                    ' parameters on top of the eleven company fields.
                    Dim pvMatTheo As New CrystalDecisions.Shared.ParameterValues
                    pvMatTheo.AddValue(lblMAT_THEO.Text)
                    crManJob.ParameterFields("Mat_Theoretical").CurrentValues = pvMatTheo
                    Dim pvMatAct As New CrystalDecisions.Shared.ParameterValues
                    pvMatAct.AddValue(lblMAT_ACT.Text)
                    crManJob.ParameterFields("Mat_Actual").CurrentValues = pvMatAct
                    Dim pvMatVar As New CrystalDecisions.Shared.ParameterValues
                    pvMatVar.AddValue(lblMAT_VAR.Text)
                    crManJob.ParameterFields("Mat_Variance").CurrentValues = pvMatVar

                    Dim pvLabTheo As New CrystalDecisions.Shared.ParameterValues
                    pvLabTheo.AddValue(lblLAB_THEO.Text)
                    crManJob.ParameterFields("Lab_Theoretical").CurrentValues = pvLabTheo
                    Dim pvLabAct As New CrystalDecisions.Shared.ParameterValues
                    pvLabAct.AddValue(lblLAB_ACT.Text)
                    crManJob.ParameterFields("Lab_Actual").CurrentValues = pvLabAct
                    Dim pvLabVar As New CrystalDecisions.Shared.ParameterValues
                    pvLabVar.AddValue(lblLAB_VAR.Text)
                    crManJob.ParameterFields("Lab_Variance").CurrentValues = pvLabVar

                    Dim pvMachTheo As New CrystalDecisions.Shared.ParameterValues
                    pvMachTheo.AddValue(lblMACH_THEO.Text)
                    crManJob.ParameterFields("Mach_Theoretical").CurrentValues = pvMachTheo
                    Dim pvMachAct As New CrystalDecisions.Shared.ParameterValues
                    pvMachAct.AddValue(lblMACH_ACT.Text)
                    crManJob.ParameterFields("Mach_Actual").CurrentValues = pvMachAct
                    Dim pvMachVar As New CrystalDecisions.Shared.ParameterValues
                    pvMachVar.AddValue(lblMACH_VAR.Text)
                    crManJob.ParameterFields("Mach_Variance").CurrentValues = pvMachVar

                    Dim pvOverTheo As New CrystalDecisions.Shared.ParameterValues
                    pvOverTheo.AddValue(lblOVER_THEO.Text)
                    crManJob.ParameterFields("Over_Theoretical").CurrentValues = pvOverTheo
                    Dim pvOverAct As New CrystalDecisions.Shared.ParameterValues
                    pvOverAct.AddValue(lblOVER_ACT.Text)
                    crManJob.ParameterFields("Over_Actual").CurrentValues = pvOverAct
                    Dim pvOverVar As New CrystalDecisions.Shared.ParameterValues
                    pvOverVar.AddValue(lblOVER_VAR.Text)
                    crManJob.ParameterFields("Over_Variance").CurrentValues = pvOverVar

                    Dim pvTotTheo As New CrystalDecisions.Shared.ParameterValues
                    pvTotTheo.AddValue(lblTOT_THEO.Text)
                    crManJob.ParameterFields("Tot_Theoretical").CurrentValues = pvTotTheo
                    Dim pvTotAct As New CrystalDecisions.Shared.ParameterValues
                    pvTotAct.AddValue(lblTOT_ACT.Text)
                    crManJob.ParameterFields("Tot_Actual").CurrentValues = pvTotAct
                    Dim pvTotVar As New CrystalDecisions.Shared.ParameterValues
                    pvTotVar.AddValue(lblTOT_VAR.Text)
                    crManJob.ParameterFields("Tot_Variance").CurrentValues = pvTotVar

                    Dim pvEucTheo As New CrystalDecisions.Shared.ParameterValues
                    pvEucTheo.AddValue(lblEUC_THEO.Text)
                    crManJob.ParameterFields("Euc_Theoretical").CurrentValues = pvEucTheo
                    Dim pvEucAct As New CrystalDecisions.Shared.ParameterValues
                    pvEucAct.AddValue(lblEUC_ACT.Text)
                    crManJob.ParameterFields("Euc_Actual").CurrentValues = pvEucAct
                    Dim pvEucVar As New CrystalDecisions.Shared.ParameterValues
                    pvEucVar.AddValue(lblEUC_VAR.Text)
                    crManJob.ParameterFields("Euc_Variance").CurrentValues = pvEucVar

                    ' The reader is closed before the printer step begins; End Using would dispose
                    ' it in any case.
                    sqlDR.Close()
                End If
            End Using

            ' An empty printer setting leaves the report's own printer in place. A name the report
            ' rejects is rethrown as InvalidPrinterException carrying that name, so the dialog
            ' shows which printer failed.
            If Len(fsFormsSets.PrinterManJob) > 0 Then
                Try
                    crManJob.PrintOptions.PrinterName = fsFormsSets.PrinterManJob
                Catch ex As Exception
                    Throw New InvalidPrinterException(fsFormsSets.PrinterManJob)
                End Try
            End If
            ' PrintToPrinter(1, True, 0, 0) prints one collated copy, and a start and end page of
            ' 0 means all pages.
            crManJob.PrintToPrinter(1, True, 0, 0)

            ' Cleanup errors are swallowed, so a print that has already gone out is never followed
            ' by an error dialog.
            Try
                If Not crManJob Is Nothing Then crManJob.Close()

                ' A full collection is forced right after the report is closed; any exception here
                ' is ignored along with the Close.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ' Every failure after recording ends here, from a missing form file to a bad printer.
            ' The job stays recorded even though nothing printed, and btnRecord stays disabled, so
            ' a retry skips the prompt and goes straight to printing.
            ErrorDialog.Show(ex, Me, False)
            Try
                ' Close is attempted only if the document was created. Its own errors are ignored
                ' so that the original error dialog is the only one shown.
                If Not crManJob Is Nothing Then crManJob.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same recording gate and report setup as the print handler. The filled report is
    ''' shown in a modal frmCrystalViewerCR instead of being sent to a printer, so no printer
    ''' setting is read here.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        If btnRecord.Enabled Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Me.Cursor = Cursors.WaitCursor
                    FileRecord()
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            ' As with printing, the preview goes ahead only once recording has left btnRecord
            ' disabled.
            If btnRecord.Enabled = True Then Exit Sub
        End If

        Dim crManJob As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            ' Reset before the labels are read, exactly as in the print handler, so preview and
            ' printout show the same figures.
            cboWorkCentreSummary.SelectedIndex = 0

            Dim strReportPath As String = ""
            Dim fsFormsSets As New clFormsSets

            strReportPath = fsFormsSets.ManJob
            If Len(strReportPath) = 0 Then
                Throw New FileNotFoundException("Manufacture Job Form Not Found.")
            End If

            crManJob = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            crManJob.Load(strReportPath, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            ' Only table 0 is checked for rows, so an empty first table cancels the preview and
            ' the loaded report is closed in the Catch.
            Dim dsData As dsManufactureJob = uFillData()
            If dsData.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            crManJob.SetDataSource(dsData)

            ' Uses the same column-position mapping from tblCompany as the print handler, so a
            ' change to the table's layout has to be matched in both handlers and in the pick
            ' list.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using sqlDR As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If sqlDR.HasRows = False Then
                    Throw New NoDataFoundException("Company Info is Missing.")
                Else
                    sqlDR.Read()

                    Dim pvtValues As New CrystalDecisions.Shared.ParameterValues
                    pvtValues.AddValue(CStr(sqlDR(0)))
                    crManJob.ParameterFields("CoName").CurrentValues = pvtValues
                    Dim pvtValues1 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues1.AddValue(CStr(sqlDR(1)))
                    crManJob.ParameterFields("CoAddress1").CurrentValues = pvtValues1
                    Dim pvtValues2 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues2.AddValue(CStr(sqlDR(2)))
                    crManJob.ParameterFields("CoAddress2").CurrentValues = pvtValues2
                    Dim pvtValues3 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues3.AddValue(CStr(sqlDR(3)))
                    crManJob.ParameterFields("CoCity").CurrentValues = pvtValues3
                    Dim pvtValues4 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues4.AddValue(CStr(sqlDR(4)))
                    crManJob.ParameterFields("CoProvince").CurrentValues = pvtValues4
                    Dim pvtValues5 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues5.AddValue(CStr(sqlDR(5)))
                    crManJob.ParameterFields("CoPostal").CurrentValues = pvtValues5
                    Dim pvtValues7 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues7.AddValue(CStr(sqlDR(7)))
                    crManJob.ParameterFields("CoPhone1").CurrentValues = pvtValues7
                    Dim pvtValues9 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues9.AddValue(CStr(sqlDR(9)))
                    crManJob.ParameterFields("CoFax").CurrentValues = pvtValues9
                    Dim pvtValues10 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues10.AddValue(CStr(sqlDR(10)))
                    crManJob.ParameterFields("CoEmail").CurrentValues = pvtValues10
                    Dim pvtValues11 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues11.AddValue(CStr(sqlDR(11)))
                    crManJob.ParameterFields("CoCK").CurrentValues = pvtValues11
                    Dim pvtValues12 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues12.AddValue(CStr(sqlDR(12)))
                    crManJob.ParameterFields("CoVAT").CurrentValues = pvtValues12

                    ' These are the same eighteen cost parameters as in printing, again taken from
                    ' the label text as displayed.
                    Dim pvMatTheo As New CrystalDecisions.Shared.ParameterValues
                    pvMatTheo.AddValue(lblMAT_THEO.Text)
                    crManJob.ParameterFields("Mat_Theoretical").CurrentValues = pvMatTheo
                    Dim pvMatAct As New CrystalDecisions.Shared.ParameterValues
                    pvMatAct.AddValue(lblMAT_ACT.Text)
                    crManJob.ParameterFields("Mat_Actual").CurrentValues = pvMatAct
                    Dim pvMatVar As New CrystalDecisions.Shared.ParameterValues
                    pvMatVar.AddValue(lblMAT_VAR.Text)
                    crManJob.ParameterFields("Mat_Variance").CurrentValues = pvMatVar

                    Dim pvLabTheo As New CrystalDecisions.Shared.ParameterValues
                    pvLabTheo.AddValue(lblLAB_THEO.Text)
                    crManJob.ParameterFields("Lab_Theoretical").CurrentValues = pvLabTheo
                    Dim pvLabAct As New CrystalDecisions.Shared.ParameterValues
                    pvLabAct.AddValue(lblLAB_ACT.Text)
                    crManJob.ParameterFields("Lab_Actual").CurrentValues = pvLabAct
                    Dim pvLabVar As New CrystalDecisions.Shared.ParameterValues
                    pvLabVar.AddValue(lblLAB_VAR.Text)
                    crManJob.ParameterFields("Lab_Variance").CurrentValues = pvLabVar

                    Dim pvMachTheo As New CrystalDecisions.Shared.ParameterValues
                    pvMachTheo.AddValue(lblMACH_THEO.Text)
                    crManJob.ParameterFields("Mach_Theoretical").CurrentValues = pvMachTheo
                    Dim pvMachAct As New CrystalDecisions.Shared.ParameterValues
                    pvMachAct.AddValue(lblMACH_ACT.Text)
                    crManJob.ParameterFields("Mach_Actual").CurrentValues = pvMachAct
                    Dim pvMachVar As New CrystalDecisions.Shared.ParameterValues
                    pvMachVar.AddValue(lblMACH_VAR.Text)
                    crManJob.ParameterFields("Mach_Variance").CurrentValues = pvMachVar

                    Dim pvOverTheo As New CrystalDecisions.Shared.ParameterValues
                    pvOverTheo.AddValue(lblOVER_THEO.Text)
                    crManJob.ParameterFields("Over_Theoretical").CurrentValues = pvOverTheo
                    Dim pvOverAct As New CrystalDecisions.Shared.ParameterValues
                    pvOverAct.AddValue(lblOVER_ACT.Text)
                    crManJob.ParameterFields("Over_Actual").CurrentValues = pvOverAct
                    Dim pvOverVar As New CrystalDecisions.Shared.ParameterValues
                    pvOverVar.AddValue(lblOVER_VAR.Text)
                    crManJob.ParameterFields("Over_Variance").CurrentValues = pvOverVar

                    Dim pvTotTheo As New CrystalDecisions.Shared.ParameterValues
                    pvTotTheo.AddValue(lblTOT_THEO.Text)
                    crManJob.ParameterFields("Tot_Theoretical").CurrentValues = pvTotTheo
                    Dim pvTotAct As New CrystalDecisions.Shared.ParameterValues
                    pvTotAct.AddValue(lblTOT_ACT.Text)
                    crManJob.ParameterFields("Tot_Actual").CurrentValues = pvTotAct
                    Dim pvTotVar As New CrystalDecisions.Shared.ParameterValues
                    pvTotVar.AddValue(lblTOT_VAR.Text)
                    crManJob.ParameterFields("Tot_Variance").CurrentValues = pvTotVar

                    Dim pvEucTheo As New CrystalDecisions.Shared.ParameterValues
                    pvEucTheo.AddValue(lblEUC_THEO.Text)
                    crManJob.ParameterFields("Euc_Theoretical").CurrentValues = pvEucTheo
                    Dim pvEucAct As New CrystalDecisions.Shared.ParameterValues
                    pvEucAct.AddValue(lblEUC_ACT.Text)
                    crManJob.ParameterFields("Euc_Actual").CurrentValues = pvEucAct
                    Dim pvEucVar As New CrystalDecisions.Shared.ParameterValues
                    pvEucVar.AddValue(lblEUC_VAR.Text)
                    crManJob.ParameterFields("Euc_Variance").CurrentValues = pvEucVar

                    sqlDR.Close()
                End If
            End Using

            ' The report is handed to the viewer both in the constructor and through
            ' cvrReportView.ReportSource. ShowDialog blocks until the user closes the viewer, and
            ' only then does cleanup run.
            Dim frmManJob As New frmCrystalViewerCR(crManJob, Nothing)
            frmManJob.Text = Me.Text
            frmManJob.cvrReportView.ReportSource = crManJob
            frmManJob.ShowDialog(Me)

            Try
                If Not crManJob Is Nothing Then crManJob.Close()

                ' After the viewer returns, the report is closed first and the viewer control is
                ' disposed second, all inside a Try whose errors are ignored.
                frmManJob.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            ' Failures after recording are reported here as in printing. The job stays recorded
            ' and btnRecord disabled, so a retry goes straight to the preview.
            ErrorDialog.Show(ex, Me, False)
            Try
                If Not crManJob Is Nothing Then crManJob.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shows the job's stock pick list in a viewer after the same recording gate, then runs
    ''' ScaleExport when blnScaleActivated is set. The report is the typed crManPickList, so no file
    ''' path or printer setting is looked up, and only the company parameters are filled.
    ''' </summary>
    Private Sub bmnuPickList_Click(sender As Object, e As EventArgs) Handles bmnuPickList.Click
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        Dim crPickList As crManPickList = Nothing
        Dim frmPickList As frmCrystalViewerCR = Nothing
        ' The recording gate sits inside this Try. Its Exit Sub paths still pass through the outer
        ' Finally, which closes cn even though no report was made.
        Try
            If btnRecord.Enabled Then
                Try
                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        blnRecordInProgress = True
                        btnRecord.Tag = "Record"
                        Me.Cursor = Cursors.WaitCursor
                        FileRecord()
                    Else
                        ' Declining exits here. The inner and outer Finally blocks both run, and
                        ' ScaleExport, which sits after the outer Try, is skipped.
                        Exit Sub
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                Finally
                    Me.Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try
                ' Same Enabled test as the other handlers; when it exits, ScaleExport is skipped
                ' as well.
                If btnRecord.Enabled = True Then Exit Sub
            End If

            crPickList = New crManPickList

            ' uFillDataStockList supplies the pick list data. An empty first table cancels the
            ' preview through the Catch, and crPickList, already created, is closed in Finally.
            Dim dsData As dsInvAssblyStockPick = uFillDataStockList()
            If dsData.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            crPickList.SetDataSource(dsData)

            ' Same company columns by position as the job form, minus the cost figures, which this
            ' report does not take.
            Dim sqlCmd As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using sqlDR As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                If sqlDR.HasRows = False Then
                    Throw New NoDataFoundException("Company Info is Missing.")
                Else
                    sqlDR.Read()

                    Dim pvtValues As New CrystalDecisions.Shared.ParameterValues
                    pvtValues.AddValue(CStr(sqlDR(0)))
                    crPickList.ParameterFields("CoName").CurrentValues = pvtValues
                    Dim pvtValues1 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues1.AddValue(CStr(sqlDR(1)))
                    crPickList.ParameterFields("CoAddress1").CurrentValues = pvtValues1
                    Dim pvtValues2 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues2.AddValue(CStr(sqlDR(2)))
                    crPickList.ParameterFields("CoAddress2").CurrentValues = pvtValues2
                    Dim pvtValues3 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues3.AddValue(CStr(sqlDR(3)))
                    crPickList.ParameterFields("CoCity").CurrentValues = pvtValues3
                    Dim pvtValues4 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues4.AddValue(CStr(sqlDR(4)))
                    crPickList.ParameterFields("CoProvince").CurrentValues = pvtValues4
                    Dim pvtValues5 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues5.AddValue(CStr(sqlDR(5)))
                    crPickList.ParameterFields("CoPostal").CurrentValues = pvtValues5
                    Dim pvtValues7 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues7.AddValue(CStr(sqlDR(7)))
                    crPickList.ParameterFields("CoPhone1").CurrentValues = pvtValues7
                    Dim pvtValues9 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues9.AddValue(CStr(sqlDR(9)))
                    crPickList.ParameterFields("CoFax").CurrentValues = pvtValues9
                    Dim pvtValues10 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues10.AddValue(CStr(sqlDR(10)))
                    crPickList.ParameterFields("CoEmail").CurrentValues = pvtValues10
                    Dim pvtValues11 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues11.AddValue(CStr(sqlDR(11)))
                    crPickList.ParameterFields("CoCK").CurrentValues = pvtValues11
                    Dim pvtValues12 As New CrystalDecisions.Shared.ParameterValues
                    pvtValues12.AddValue(CStr(sqlDR(12)))
                    crPickList.ParameterFields("CoVAT").CurrentValues = pvtValues12

                    sqlDR.Close()
                End If
            End Using
            frmPickList = New frmCrystalViewerCR(crPickList, Nothing)
            ' The title joins the form caption and the document number with one space; a caption
            ' of Jobs and number J100 gives Jobs J100.
            frmPickList.Text = Me.Text & " " & txtDocNumber.Text
            frmPickList.cvrReportView.ReportSource = crPickList
            ' Modal, so the Finally below runs only after the user closes the viewer.
            frmPickList.ShowDialog(Me)
        Catch ex As Exception
            ' Errors are only reported, so control still reaches Finally and then the ScaleExport
            ' check.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The viewer form is disposed before the report is closed. Both calls sit in one
                ' Try, so an exception from Dispose skips the Close.
                If Not frmPickList Is Nothing Then frmPickList.Dispose()
                If Not crPickList Is Nothing Then crPickList.Close()
            Catch
            End Try
            Try
                ' The shared connection is closed whenever it is not already closed. This sits in
                ' its own Try, so a failure here cannot stop the report cleanup above, and the
                ' other handlers reopen cn only when they find it closed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Reached after any outcome of the report, including a caught error or an empty list. It
        ' is not reached when the user declines recording or when recording leaves btnRecord
        ' enabled, since those paths exit inside the Try.
        If blnScaleActivated = True Then
            ScaleExport()
        End If
    End Sub

End Class
End Namespace
