' Displays an ActiveReports report of the resources assigned to projects, optionally filtered to
' selected projects. Loading calls RefreshForm, which opens the options dialog through the redo
' button when no options exist yet. Cancelling that dialog closes this form, while OK stores the
' dialog and refreshes the report. RefreshForm queries the cn connection, copies the rows into a
' typed dataset, merges it into a new report and loads it into the viewer. Any failure, including
' an empty result, shows the error and reopens the options dialog.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjResources
    ''' <summary>
    ''' Stays Nothing until the dialog is first accepted, then keeps the same instance so earlier
    ''' selections reappear when the dialog is reopened.
    ''' </summary>
    Dim OptionsForm As frmRptPrjResourcesSet
    Dim aReport As arProjResources
    Private Sub frmRptPrjResources_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        RefreshForm()
    End Sub

    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click
        Dim RF As frmRptPrjResourcesSet
        If OptionsForm Is Nothing Then RF = New frmRptPrjResourcesSet Else RF = OptionsForm
        ' Any result other than OK closes the whole report form, including on the first opening
        ' triggered by Load.
        If RF.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Close()
            Exit Sub
        End If
        Try
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch ex As Exception
        End Try
        ' Assigned only after OK, which lets RefreshForm tell a first run from a confirmed one.
        OptionsForm = RF
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' On the first run the redo click shows the dialog and itself calls RefreshForm after OK,
        ' so the Return keeps the report from being built twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Me.aReport = New arProjResources
            Dim resourcesDataSet As New dsProjResources
            Dim TagQuery As String = ""

            Dim cmd2 As New SqlCommand
            cmd2.CommandTimeout = PL_ReportTimeout
            cmd2.Connection = cn

            TagQuery = "SELECT tblProjectsResources.lngID, tblProjectsResources.strProjNumber, tblProjects.strProjName, " &
                "tblProjectsResources.strAssetCode, tblAssets.strAssetDesc, tblProjectsResources.strReference, tblProjectsResources.dteAssignedDate, " &
                "tblProjectsResources.dteLeftDate FROM tblProjectsResources INNER JOIN tblAssets ON tblProjectsResources.strAssetCode = " &
                "tblAssets.strAssetCode INNER JOIN tblProjects ON tblProjectsResources.strProjNumber = tblProjects.strProjNumber WHERE 1 = 1 "

            ' Each selected item adds a parameter named after its list index. For example, items
            ' at indexes 2 and 5 give "strProjNumber = @SQPrjNumber2 OR strProjNumber =
            ' @SQPrjNumber5 OR ", and the Mid call then drops the last four characters, the
            ' trailing " OR ".
            If OptionsForm.optAll.Checked = False Then
                TagQuery &= " AND ("
                For Each LI As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    TagQuery &= "tblProjects.strProjNumber = @SQPrjNumber" & LI.Index & " OR "
                    cmd2.Parameters.AddWithValue("@SQPrjNumber" & LI.Index, LI.Text)
                Next
                TagQuery = Mid(TagQuery, 1, Len(TagQuery) - 4)
                TagQuery &= ")"
            End If
            TagQuery &= " ORDER BY strProjNumber, lngID"
            cmd2.CommandText = TagQuery
            Using readerTags As SqlDataReader = cmd2.ExecuteReader
                While readerTags.Read
                    Dim resourcesRow As DataRow
                    resourcesRow = resourcesDataSet.tblProjectResources.Rows.Add()
                    ' Columns are copied by position, so the order of the SELECT list must match
                    ' the dataset table's columns.
                    resourcesRow(0) = CInt(readerTags(0))
                    resourcesRow(1) = CStr(readerTags(1))
                    resourcesRow(2) = CStr(readerTags(2))
                    resourcesRow(3) = CStr(readerTags(3))
                    resourcesRow(4) = CStr(readerTags(4))
                    resourcesRow(5) = CStr(readerTags(5))
                    resourcesRow(6) = CDate(readerTags(6))
                    ' The left date can be null for resources still assigned, and CDate on a
                    ' DBNull value throws, so the field is stored as DBNull instead.
                    Try
                        resourcesRow(7) = CDate(readerTags(7))
                    Catch ex As Exception
                        resourcesRow(7) = DBNull.Value
                    End Try

                End While
                readerTags.Close()
            End Using
            ' An empty result is turned into an exception so it takes the same path as other
            ' errors: a message, then the options dialog again.
            If resourcesDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            aReport.DsProjResources1.Merge(resourcesDataSet)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Reopens the options dialog so the user can change the selection; cancelling it
            ' closes the form.
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed whether the report succeeded or failed, and any error
                ' while closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False;
    ''' otherwise each pair is identical, titled with the company name and this form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        ' Only brings the main form forward, leaving this report window open.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
End Class
End Namespace
