' Builds and shows a report of resources assigned to projects, with each resource's asset details
' and its assigned and left dates. On load, RefreshForm finds no options yet and clicks the redo
' button. That opens the options dialog, stores it once the user accepts, and calls RefreshForm
' again. RefreshForm uses the stored options to build a parameterised query, copies the rows into
' a typed dataset, merges it into the report and loads the report into the viewer. Any failure,
' including an empty result, shows the error dialog and reopens the options prompt; cancelling the
' prompt closes the form. The menu handlers export or email whatever document the viewer currently
' holds.
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjCheckList
    ''' <summary>
    ''' Holds the last accepted options dialog; it stays Nothing until the user first presses OK,
    ''' which is the test RefreshForm uses.
    ''' </summary>
    Dim OptionsForm As frmRptPrjCheckListSet

    Private Sub frmRptPrjCheckList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'refresh report data if redo button has been clicked
        Dim OptForm As frmRptPrjCheckListSet

        ' Reusing the stored dialog keeps the user's previous selections when the prompt reopens.
        If OptionsForm Is Nothing Then
            OptForm = New frmRptPrjCheckListSet
        Else
            OptForm = OptionsForm
        End If

        'Prompt user for new selection criteria
        If OptForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then

            'User cancelled the selection so close the form
            Close()

            ' On cancel, OptionsForm is left unchanged and no refresh runs.
            Exit Sub
        End If

        Try
            ' Runs pending finalizers and a collection before a new report is built; any exception
            ' here is ignored.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Stored only after OK, so the RefreshForm call below gets past its Nothing check instead
        ' of prompting again.
        OptionsForm = OptForm

        RefreshForm()
    End Sub

    Sub RefreshForm()


        'if no options have been selected then ask for them first
        If OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo_Click, which calls RefreshForm again once options are
            ' accepted, so this call just returns.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim dsSection As dsProjResources
        Dim sLoc As String
        Dim cmdSQL As SqlCommand

        Try

            ' Open the connection if that's closed
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                ' The shared connection is opened here and closed again in the Finally block
                ' whatever happens.
                mSystemVariables.cn.Open()
            End If

            ' A new report object replaces the previous one on every refresh.
            aReport = New arProjCheckList

            dsSection = New dsProjResources

            sLoc = ""
            cmdSQL = New SqlCommand
            cmdSQL.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmdSQL.Connection = mSystemVariables.cn

            ' Build the search criteria
            sLoc = "SELECT tblProjectsResources.lngID, tblProjectsResources.strProjNumber, tblProjects.strProjName, " & _
                "tblProjectsResources.strAssetCode, tblAssets.strAssetDesc, tblProjectsResources.strReference, " & _
                "tblProjectsResources.dteAssignedDate, tblProjectsResources.dteLeftDate " & _
                "FROM tblProjectsResources INNER JOIN tblAssets ON tblProjectsResources.strAssetCode = tblAssets.strAssetCode " & _
                "INNER JOIN tblProjects ON tblProjectsResources.strProjNumber = tblProjects.strProjNumber " & _
                "WHERE 1 = 1 "

            ' 1. Projects
            If OptionsForm.optAll.Checked = False Then
                ' Selected items at indexes 0 and 2 give " AND (tblProjects.strProjNumber =
                ' @SQPrjNumber0 OR tblProjects.strProjNumber = @SQPrjNumber2)"; the item index
                ' keeps each parameter name unique.
                sLoc = sLoc & " AND ("
                For Each objListItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    sLoc = sLoc & "tblProjects.strProjNumber = @SQPrjNumber" & objListItem.Index & " OR "
                    cmdSQL.Parameters.AddWithValue("@SQPrjNumber" & objListItem.Index, objListItem.Text)
                Next
                ' Removes the trailing " OR " (four characters) left by the last loop pass.
                sLoc = Mid$(sLoc, 1, Len(sLoc) - 4)
                sLoc = sLoc & ")"
            End If

            ' Order By
            sLoc = sLoc & " ORDER BY strProjNumber, lngID"

            cmdSQL.CommandText = sLoc

            ' with Data Reader
            Using rdr As SqlDataReader = cmdSQL.ExecuteReader
                Dim dRow As DataRow

                While rdr.Read

                    ' Values are copied by column position, so the SELECT order must match the
                    ' typed table's column order. A null in any of the first seven columns makes
                    ' its conversion throw, which sends the whole refresh to the error path.
                    dRow = dsSection.tblProjectResources.Rows.Add
                    dRow(0) = CInt(rdr(0))              ' tblProjectsResources.lngID
                    dRow(1) = CStr(rdr(1))              ' tblProjectsResources.strProjNumber
                    dRow(2) = CStr(rdr(2))              ' tblProjects.strProjName
                    dRow(3) = CStr(rdr(3))              ' tblProjectsResources.strAssetCode
                    dRow(4) = CStr(rdr(4))              ' tblAssets.strAssetDesc
                    dRow(5) = CStr(rdr(5))              ' tblProjectsResources.strReference
                    dRow(6) = CDate(rdr(6))             ' tblProjectsResources.dteAssignedDate

                    ' The left date can be null, and a failed conversion is stored as DBNull
                    ' instead of aborting the report.
                    Try
                        dRow(7) = CDate(rdr(7))             ' tblProjectsResources.dteLeftDate
                    Catch ex As Exception
                        dRow(7) = DBNull.Value
                    End Try

                End While
                rdr.Close()
            End Using


            ' An empty result is raised as NoDataFoundException, so it goes through the same error
            ' dialog and re-prompt as a real failure.
            If dsSection.Tables.Item(0).Rows.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' Merge with dataset
            aReport.DsProjResources1.Merge(dsSection)

            ' The company name and footer values go onto the report before the viewer loads it.
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopens the options prompt; cancelling it closes the form, and accepting retries the
            ' refresh with the new options.
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection on success and on failure; errors while closing are
                ' ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimised, then brings it to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The title is the company name, " - " and this form's caption. The email handlers pass True
    ''' as the third argument, and the plain export handlers pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' export to PDF from viewer and email it
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' export to XLS from viewer and email it
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        ' export to DOC from viewer and email it
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        ' export to PDF from viewer
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        ' export to XLS from viewer
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        ' export to DOC from viewer
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' The report currently loaded into the viewer; RefreshForm replaces it each time it runs.
    ''' </summary>
    Dim aReport As arProjCheckList
End Class
End Namespace
