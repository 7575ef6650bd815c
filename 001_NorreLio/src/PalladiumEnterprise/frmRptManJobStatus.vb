' Builds and shows a manufacturing job status report from options chosen in a setup dialog. On
' load, RefreshForm runs; while no options have been accepted it clicks btnRedo, whose dialog
' calls RefreshForm again on OK or closes the form on a first cancel. RefreshForm runs two queries
' over the shared connection cn, one for job rows and one for serial and lot rows, fills a
' dsManJobStatus, merges it into a new arManJobStatus and loads that into Viewer1. Any error in
' that process, including an empty result, shows a dialog and reopens the setup dialog, so the
' cycle repeats until data loads or the user cancels.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptManJobStatus

    ''' <summary>
    ''' The setup dialog last accepted with OK, kept so a rerun shows the previous choices; Nothing
    ''' until the first OK, which RefreshForm and btnRedo use as the "no report yet" test.
    ''' </summary>
    Dim OptionsForm As frmRptManJobStatusSetup

    ''' <summary>
    ''' Report built by the latest RefreshForm; replaced on every run.
    ''' </summary>
    Dim aReport As arManJobStatus

    Public Sub New()
        MyBase.New

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Drops the report, disposes the kept setup dialog and the viewer, and forces a collection;
    ''' all exceptions are swallowed so the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try

            If Not aReport Is Nothing Then
                aReport = Nothing
            End If
            If OptionsForm IsNot Nothing Then OptionsForm.Dispose()

            Me.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Restores and raises the main window without closing this report.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        ' Reuses the kept dialog when there is one, so its earlier settings reappear; otherwise a
        ' fresh dialog is made.
        Dim optForm As frmRptManJobStatusSetup

        If OptionsForm Is Nothing Then
            optForm = New frmRptManJobStatusSetup
        Else
            optForm = OptionsForm
        End If

        If optForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Only a freshly made, cancelled dialog is disposed; the kept one must survive for
            ' later reruns and RefreshForm.
            If optForm IsNot OptionsForm Then optForm.Dispose()

            ' Cancelling closes the form when nothing was ever accepted or the viewer shows no
            ' pages; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Return
            End If
        Else

            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch ex As Exception

            End Try

            ' Stored only after OK, so a cancelled fresh dialog never becomes OptionsForm.
            OptionsForm = optForm

            RefreshForm()
        End If

    End Sub

    Private Sub frmRptManJobStatus_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            ' Tints the viewer's toolbars; failure here is ignored so the report still loads.
            For Each crtlItem As Control In Me.Viewer1.Controls
                If TypeOf (crtlItem) Is ToolStrip Then

                    crtlItem.BackColor = Drawing.Color.FromArgb(207, 219, 224)

                End If
            Next
        Catch ex As Exception

        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report from OptionsForm. With no options it defers to btnRedo, which calls back
    ''' here after OK, so this method and btnRedo_Click re-enter each other.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If

        Try

            ' cn is shared and may be closed between runs, so it is opened on demand.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim dsManJobStatus As New dsManJobStatus
            aReport = New arManJobStatus

            Dim cmSQL As New SqlClient.SqlCommand With {.CommandTimeout = PL_ReportTimeout, .Connection = cn}
            Dim sCmdText As String

            sCmdText = "SELECT MJ.strJBDocID,"

            ' For close and part-close jobs the date comes from the close record (MJC); other
            ' types use the job's own date. The option picks entry (system) date or journal date.
            If OptionsForm.optEntDate.Checked Then
                sCmdText &= " CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteSystemDate ELSE MJ.dteSystemDate END AS dteDate,"
            Else
                sCmdText &= " CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteJournalDate ELSE MJ.dteJournalDate END AS dteDate,"
            End If


            'Result columns
            sCmdText &= " CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.strUserName ELSE MJ.strUserName END AS strUserName,"
            ' Reversals take the journal id from the reversal link, close types from the close
            ' record, and every other type gets 0.
            sCmdText &= " CASE WHEN MJ.intType = @SQTypeRV THEN MJR.lngJourID ELSE CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.lngJourID ELSE 0 END END AS lngJourID,"
            ' MJR links a reversal (strJBDocIDRev) to the job it reverses, so a reversal of job X
            ' shows reference "REV-X".
            sCmdText &= " MJ.intType, CASE WHEN MJ.intType = @SQTypeRV THEN 'REV-' + MJR.strJBDocID ELSE MJ.strReference END AS strReference,"
            sCmdText &= " ISNULL(MJ.strCustName,'') AS strCustName, ISNULL(CT.strCustDesc,'') AS strCustDesc,"
            ' For reversals the job quantity comes from the reversed job's by-product and the made
            ' quantity from the reversal's own by-product; close types use the closed quantity;
            ' all other types get 0.
            sCmdText &= " MJ.strWCCode, WC.strDesc AS strWCDesc, CASE WHEN MJ.intType = @SQTypeRV THEN MJBPREV.decManQty ELSE MJBP.decManQty END AS decJobQty, CASE WHEN MJ.intType = @SQTypeRV THEN MJBP.decManQty ELSE CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.decManQtyClosed ELSE 0 END END AS decManQty,"
            ' Unit cost comes from the reversed job's close record for reversals, else the job's
            ' own; 0 when no close row matches.
            sCmdText &= " MJBP.strPartNumber, CASE WHEN MJ.intType = @SQTypeRV THEN ISNULL(MJCREV.decManUnitCost,0) ELSE ISNULL(MJC.decManUnitCost,0) END AS decManUnitCost"

            sCmdText &= " FROM tblManJob MJ"
            ' The inner joins drop jobs without a matching work centre or by-product and yield one
            ' row per job per by-product part; the left joins keep jobs with no close, reversal or
            ' customer match.
            sCmdText &= " INNER JOIN tblManWorkCentre WC ON MJ.strWCCode = WC.strWCCode"
            sCmdText &= " INNER JOIN tblManJobByProd MJBP ON MJ.strJBDocID = MJBP.strJBDocID"
            sCmdText &= " LEFT JOIN tblManJobClose MJC ON MJ.strJBDocID = MJC.strJBDocID AND MJBP.strPartNumber = MJC.strPartNumber"
            sCmdText &= " LEFT JOIN tblManJobReversed MJR ON MJ.strJBDocID = MJR.strJBDocIDRev"
            sCmdText &= " LEFT JOIN tblManJobByProd MJBPREV ON MJR.strJBDocID = MJBPREV.strJBDocID AND MJBP.strPartNumber = MJBPREV.strPartNumber"
            sCmdText &= " LEFT JOIN tblManJobClose MJCREV ON MJR.strJBDocID = MJCREV.strJBDocID AND MJBPREV.strPartNumber = MJCREV.strPartNumber"
            sCmdText &= " LEFT JOIN tblCustomers CT ON MJ.strCustName = CT.strCustName"

            ' @SQType is a comma-separated list split into rows, e.g. "1,3" keeps types 1 and 3
            ' only.
            sCmdText &= " WHERE (MJ.intType IN (SELECT * FROM fnSplitStringAsTable(@SQType, ',')))"

            If OptionsForm.optEntDate.Checked Then

                ' The filter repeats the selected date expression; BETWEEN includes both the start
                ' and end values.
                sCmdText &= " AND (CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteSystemDate ELSE MJ.dteSystemDate END BETWEEN @SQStart AND @SQEnd)"
                sCmdText &= " ORDER BY MJ.intType, MJ.strJBDocID, CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteSystemDate ELSE MJ.dteSystemDate END"

            Else

                sCmdText &= " AND (CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteJournalDate ELSE MJ.dteJournalDate END BETWEEN @SQStart AND @SQEnd)"
                sCmdText &= " ORDER BY MJ.intType, MJ.strJBDocID, CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteJournalDate ELSE MJ.dteJournalDate END"

            End If


            cmSQL.CommandText = sCmdText

            cmSQL.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmSQL.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            ' The chosen job types are joined into the list that fnSplitStringAsTable splits back
            ' apart.
            cmSQL.Parameters.AddWithValue("@SQType", String.Join(",", OptionsForm.lstModule.ToArray))

            ' Type constants are passed as parameters so the CASE expressions compare against the
            ' enum values rather than literals.
            cmSQL.Parameters.AddWithValue("@SQTypeRV", mEntEnums.PL_JobCloseType.ReversalDoc)
            cmSQL.Parameters.AddWithValue("@SQTypeCL", mEntEnums.PL_JobCloseType.CloseDoc)
            cmSQL.Parameters.AddWithValue("@SQTypePC", mEntEnums.PL_JobCloseType.PartClose)

            Using drSQL As SqlClient.SqlDataReader = cmSQL.ExecuteReader

                While drSQL.Read()
                    ' Values are copied by ordinal, so the SELECT column order must match the
                    ' tblManJob table layout (0 strJBDocID through 13 decManUnitCost); a value
                    ' that fails conversion raises an exception handled by the Catch below.
                    Dim drRecord As DataRow = dsManJobStatus.tblManJob.Rows.Add

                    drRecord.Item(0) = CStr(drSQL.Item(0))
                    drRecord.Item(1) = CDate(drSQL.Item(1))
                    drRecord.Item(2) = CStr(drSQL.Item(2))
                    drRecord.Item(3) = CLng(drSQL.Item(3))
                    drRecord.Item(4) = CInt(drSQL.Item(4))
                    drRecord.Item(5) = CStr(drSQL.Item(5))
                    drRecord.Item(6) = CStr(drSQL.Item(6))
                    drRecord.Item(7) = CStr(drSQL.Item(7))
                    drRecord.Item(8) = CStr(drSQL.Item(8))
                    drRecord.Item(9) = CStr(drSQL.Item(9))
                    drRecord.Item(10) = CDec(drSQL.Item(10))
                    drRecord.Item(11) = CDec(drSQL.Item(11))
                    drRecord.Item(12) = CStr(drSQL.Item(12))
                    drRecord.Item(13) = CDec(drSQL.Item(13))

                End While

                drSQL.Close()

            End Using

            Dim dcManJobSerial As New SqlClient.SqlCommand
            dcManJobSerial.CommandTimeout = PL_ReportTimeout
            dcManJobSerial.Connection = cn

            ' One row per serial or lot of each by-product; a missing expiry shows as the current
            ' date, and dimension data is shown only for serial-number entries flagged as having
            ' one.
            sCmdText = "SELECT MJ.strJBDocID, MJBP.strPartNumber, SRL.strSerialNumber, MJBP.strLocation AS strLocName, SRL.decQty, ISNULL(SRL.dteExpiryDate, GETDATE()) AS dteExpiryDate, CASE WHEN SRL.intSerialLotType = @SQTypeSN THEN ISNULL(ISE.bitDimensionExist,0) ELSE 0 END AS bitDimensionExist, CASE WHEN SRL.intSerialLotType = @SQTypeSN AND ISNULL(ISE.bitDimensionExist,0) = 1 THEN ISE.strDimension ELSE '' END AS strDimension"
            sCmdText &= " FROM tblManJob MJ"
            sCmdText &= " INNER JOIN tblManJobByProd MJBP ON MJ.strJBDocID = MJBP.strJBDocID"
            sCmdText &= " INNER JOIN tblManJobByProdSerial SRL ON MJBP.strJBDocID = SRL.strJBDocID AND MJBP.strPartNumber = SRL.strPartNumber"
            sCmdText &= " LEFT JOIN tblInvSerialExt ISE ON SRL.strPartNumber = ISE.strPartNumber AND SRL.strSerialNumber = ISE.strSerialNumber"
            sCmdText &= " LEFT JOIN tblManJobClose MJC ON MJ.strJBDocID = MJC.strJBDocID AND MJBP.strPartNumber = MJC.strPartNumber"

            ' Uses the same type and date filters as the main query so serial rows belong to the
            ' jobs listed; no reversal parameter is needed because none is referenced.
            sCmdText &= " WHERE (MJ.intType IN (SELECT * FROM fnSplitStringAsTable(@SQType, ',')))"

            If OptionsForm.optEntDate.Checked Then

                sCmdText &= " AND (CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteSystemDate ELSE MJ.dteSystemDate END BETWEEN @SQStart AND @SQEnd)"

            Else

                sCmdText &= " AND (CASE WHEN MJ.intType = @SQTypeCL OR MJ.intType = @SQTypePC THEN MJC.dteJournalDate ELSE MJ.dteJournalDate END BETWEEN @SQStart AND @SQEnd)"

            End If

            sCmdText &= " ORDER BY strSerialNumber"

            dcManJobSerial.CommandText = sCmdText
            dcManJobSerial.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            dcManJobSerial.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            dcManJobSerial.Parameters.AddWithValue("@SQType", String.Join(",", OptionsForm.lstModule.ToArray))

            dcManJobSerial.Parameters.AddWithValue("@SQTypeCL", mEntEnums.PL_JobCloseType.CloseDoc)
            dcManJobSerial.Parameters.AddWithValue("@SQTypePC", mEntEnums.PL_JobCloseType.PartClose)
            dcManJobSerial.Parameters.AddWithValue("@SQTypeSN", mEntEnums.PL_SerialLotType.iSerialNumber)

            Dim daSerial As New SqlClient.SqlDataAdapter(dcManJobSerial)
            ' The adapter opens nothing new here because cn is already open, and the rows land in
            ' the dataset table named tblManJobSerialNumbers.
            daSerial.Fill(dsManJobStatus, "tblManJobSerialNumbers")



            ' Only the job table is checked; serial rows alone never make a report. The exception
            ' takes the Catch path, which reopens setup.
            If dsManJobStatus.Tables(0).Rows.Count = 0 Then

                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            End If

            ' The filled dataset is merged into the report's own dataset instance, which is the
            ' data the layout reads.
            aReport.DsManJobStatus1.Merge(dsManJobStatus)

            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = PL_ReportFooter
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            ' Passes the setup choice to the report as a parameter.
            aReport.ShowSerialLot.Value = OptionsForm.chkSerialLotNumbers.Checked

            Me.Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ' After the error message the setup dialog reopens; cancelling there keeps any earlier
            ' report or closes the form as btnRedo decides.
            ErrorDialog.Show(ex, Me, False)

            Me.btnRedo.PerformClick()
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers differ from the export handlers only by True in the third argument;
        ' the title is company name plus form caption.
        arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        ' Same calls as the email handlers but with False in the third argument.
        arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
