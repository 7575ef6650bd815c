' Shows the project tenders report. Opening the form shows the settings dialog, and each run the
' user accepts queries order document lines linked to projects, fills a typed dataset and loads
' the report into Viewer1. The accepted settings form is kept in OptionsForm so later Redo clicks
' reuse its selections. RefreshForm and the Redo handler call each other, so a failed or empty run
' reopens the dialog. The menu handlers pass the viewer's current document to clExportReports, so
' they act on whichever report was last loaded.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjTenders
    ''' <summary>
    ''' Settings dialog from the last accepted run. It is Nothing until the first OK, and
    ''' RefreshForm reads the project selection from it.
    ''' </summary>
    Dim OptionsForm As frmRptPrjTendersSet
    ''' <summary>
    ''' Report instance that RefreshForm rebuilds on each run and then loads into Viewer1.
    ''' </summary>
    Dim aReport As arProjTenders

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Method invoked when form is closed
        ' Purpose : Unload necessary items
        Try
            ' Releases the viewer and forces a collection so the loaded report document is freed
            ' on close. Any error here is swallowed so the close goes ahead.
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Method invoked when user clicks on the Home Button
        ' Purpose : Set focus back to the Home window
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Method invoked when user clicks on the Redo Button
        ' Purpose : Show the report settings and refresh the report
        Dim tOptionsForm As frmRptPrjTendersSet

        ' Reusing the stored dialog keeps the choices from the previous run. A new dialog is only
        ' stored once the user confirms it with OK.
        If OptionsForm Is Nothing Then
            tOptionsForm = New frmRptPrjTendersSet()
        Else
            tOptionsForm = OptionsForm
        End If

        If tOptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Returning ok, so clear the object reports
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Save the report settings form
            OptionsForm = tOptionsForm
            ' Refresh the report
            Me.RefreshForm()
        ElseIf OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
            ' This branch runs on Cancel. The form closes when no settings were ever accepted or
            ' the viewer has no pages; otherwise the report already shown stays.
            Me.Close()
        End If
    End Sub

    Private Sub frmRptPrjTenders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opening the form goes straight to the settings dialog, so the report is only built after
        ' the first OK.
        btnRedo.PerformClick()
    End Sub

    Sub RefreshForm()
        ' Method invokes the procedures necessary to populate all aspects of the form
        ' Purpose : To populate the Project Tenders report
        If OptionsForm Is Nothing Then
            ' Without settings there is no selection to query, so the dialog is shown first. Its
            ' OK path calls back into this method.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' cn is not declared in this file and outlives the form. It is opened here and closed
            ' again in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()
            aReport = New arProjTenders()
            Dim ds As dsPrjTenders = New dsPrjTenders()
            Dim cmdSQL As SqlCommand = New SqlCommand()
            Dim i As Integer = 0
            cmdSQL.CommandTimeout = PL_ReportTimeout
            cmdSQL.Connection = cn
            ' First half of a UNION ALL. It reads lines of order documents with intDocType 2 that
            ' have a tblOrderDocDTPrj row for the same document and line number. Project and
            ' customer names come from correlated subqueries.
            cmdSQL.CommandText = "SELECT tblOrderDocDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocDTPrj.strProjNumber), tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.strCustName, (SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblOrderDoc.strCustName), tblOrderDoc.strReference, tblOrderDocDT.strPartNumber, tblOrderDocDT.strPartDesc, tblOrderDocDT.decQty, tblOrderDocDT.strUnit, tblOrderDocDT.decLineTotExc FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID INNER JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo WHERE (tblOrderDoc.intDocType = 2) "

            'To make the where clause for the selected Projects
            If OptionsForm.optAll.Checked = False Then
                ' Each selected project becomes its own parameter, and the conditions are joined
                ' by OR.
                cmdSQL.CommandText += " AND ("
                For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cmdSQL.CommandText += "tblOrderDocDTPrj.strProjNumber = @SQPrjNumber" & i & " OR "
                    cmdSQL.Parameters.AddWithValue("@SQPrjNumber" & i, itm.Text)
                    i = i + 1
                Next
                ' Drops the trailing " OR " (four characters) left by the loop before the bracket
                ' is closed.
                cmdSQL.CommandText = Mid(cmdSQL.CommandText, 1, Len(cmdSQL.CommandText) - 4)
                'Close the WHERE clause
                cmdSQL.CommandText += ") "
            End If

            ' Second half reads the same columns from the tblOrderDocQ tables, with ISNULL turning
            ' missing customer values into empty strings. It has no WHERE, so the project filter
            ' appended below extends the ON condition of the last inner join, which removes
            ' unmatched rows just as a WHERE would.
            cmdSQL.CommandText += "UNION ALL SELECT tblOrderDocQDTPrj.strProjNumber, (SELECT strProjName FROM tblProjects WHERE strProjNumber = tblOrderDocQDTPrj.strProjNumber), tblOrderDocQ.strOrdDocID, tblOrderDocQ.dteJournalDate, ISNULL(tblOrderDocQ.strCustName,''), ISNULL((SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblOrderDocQ.strCustName),''), tblOrderDocQ.strReference, tblOrderDocQDT.strPartNumber, tblOrderDocQDT.strPartDesc, tblOrderDocQDT.decQty, tblOrderDocQDT.strUnit, tblOrderDocQDT.decLineTotExc FROM tblOrderDocQ INNER JOIN tblOrderDocQDT ON tblOrderDocQ.strOrdDocID = tblOrderDocQDT.strOrdDocID INNER JOIN tblOrderDocQDTPrj ON tblOrderDocQDT.strOrdDocID = tblOrderDocQDTPrj.strOrdDocID AND tblOrderDocQDT.intLineNo = tblOrderDocQDTPrj.intLineNo"

            If OptionsForm.optAll.Checked = False Then
                cmdSQL.CommandText += " AND ("
                For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' i is not reset between the loops, so parameter names stay unique across both
                    ' halves. For example, with two projects selected, the first half uses
                    ' @SQPrjNumber0 and @SQPrjNumber1 and this half uses @SQPrjNumber2 and
                    ' @SQPrjNumber3.
                    cmdSQL.CommandText += "tblOrderDocQDTPrj.strProjNumber = @SQPrjNumber" & i & " OR "
                    cmdSQL.Parameters.AddWithValue("@SQPrjNumber" & i, itm.Text)
                    i = i + 1
                Next
                cmdSQL.CommandText = Mid(cmdSQL.CommandText, 1, Len(cmdSQL.CommandText) - 4)
                'Close the WHERE clause
                cmdSQL.CommandText += ") "
            End If

            ' ORDER BY applies to the combined rows and uses the column names of the first select.
            cmdSQL.CommandText += " ORDER BY strProjNumber, strOrdDocID"

            Using rstSQL As SqlDataReader = cmdSQL.ExecuteReader()
                Do While rstSQL.Read
                    ' Columns are copied by position, so the column order of tblTenders must match
                    ' the select lists.
                    With ds.tblTenders.Rows.Add()
                        .Item(0) = CStr(rstSQL.Item(0))
                        .Item(1) = CStr(rstSQL.Item(1))
                        .Item(2) = CStr(rstSQL.Item(2))
                        .Item(3) = CDate(rstSQL.Item(3))
                        .Item(4) = CStr(rstSQL.Item(4))
                        .Item(5) = CStr(rstSQL.Item(5))
                        .Item(6) = CStr(rstSQL.Item(6))
                        ' Strips ASCII control characters (codes 0 to 31 and 127) from the part
                        ' number and the description.
                        .Item(7) = Regex.Replace(CStr(rstSQL.Item(7)), "[\x00-\x1F\x7F]", "")
                        .Item(8) = Regex.Replace(CStr(rstSQL.Item(8)), "[\x00-\x1F\x7F]", "")
                        .Item(9) = CDec(rstSQL.Item(9))
                        .Item(10) = CStr(rstSQL.Item(10))
                        .Item(11) = CDec(rstSQL.Item(11))
                    End With
                Loop
                rstSQL.Close()
            End Using

            If ds.Tables(0).Rows.Count = 0 Then
                ' An empty result is raised as an error, so the Catch shows a message and reopens
                ' the dialog instead of showing a blank report.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The rows are merged into the report's own dataset. The company name and footer
            ' fields are then set, and the document is loaded into the viewer.
            Me.aReport.DsPrjTenders1.Merge(ds)
            Me.aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            Me.aReport.ReportFooter.Value = PL_ReportFooter
            Me.Viewer1.LoadDocument(Me.aReport)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Any failure, including a blank result, sends the user back to the settings dialog.
            ' Cancelling there closes the form if the viewer has no pages.
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing the connection are ignored, so they do not replace an
                ' exception that is already being handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument where the export handlers pass False.
        ' Every handler names the document after the company name and the window title.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}",
                                                           mSysVariables.PL_CurrentCompanyName,
                                                           Me.Text),
                                             Viewer1.Document,
                                             True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}",
                                                             mSysVariables.PL_CurrentCompanyName,
                                                             Me.Text),
                                               Viewer1.Document,
                                               True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}",
                                                            mSysVariables.PL_CurrentCompanyName,
                                                            Me.Text),
                                              Viewer1.Document,
                                              True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the email PDF handler, but with False as the third argument.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}",
                                                           mSysVariables.PL_CurrentCompanyName,
                                                           Me.Text),
                                             Viewer1.Document,
                                             False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same call as the email Excel handler, but with False as the third argument.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}",
                                                             mSysVariables.PL_CurrentCompanyName,
                                                             Me.Text),
                                               Viewer1.Document,
                                               False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same call as the email Word handler, but with False as the third argument.
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}",
                                                            mSysVariables.PL_CurrentCompanyName,
                                                            Me.Text),
                                              Viewer1.Document,
                                              False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
End Class
End Namespace
