' Builds and shows a report of the resources assigned to projects, with each asset's description
' and its assigned and left dates. Loading the form calls RefreshForm. While no options have been
' accepted, RefreshForm clicks btnRedo, which shows the options dialog and then calls RefreshForm
' again. RefreshForm queries the shared connection, copies the rows into a dataset and loads the
' report into Viewer1. The export and email menu items send whatever document the viewer currently
' holds.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjCashFlow
    ''' <summary>
    ''' Holds the options dialog from the last OK, so its choices stay in place the next time the
    ''' dialog opens; Nothing until the first OK.
    ''' </summary>
    Dim OptionsForm As frmRptPrjCashFlowSet
    Dim aReport As arProjCashFlow

    Private Sub frmRptPrjCashFlow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    Private Sub btnRedo_Click(sender As System.Object, e As System.EventArgs) Handles btnRedo.Click

        Dim OptForm As frmRptPrjCashFlowSet

        ' The saved dialog is shown again rather than a new one, so the previous project selection
        ' is still ticked.
        If OptionsForm Is Nothing Then
            OptForm = New frmRptPrjCashFlowSet
        Else
            OptForm = OptionsForm
        End If
        If OptForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' A cancel before any options exist closes the form, because there is nothing to
            ' report. Later cancels keep the current options and report.
            If OptionsForm Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' Waits for pending finalizers and forces a collection before a new report is built. Any
        ' exception raised here is ignored.
        Try
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch : End Try

        ' The dialog is stored only after OK, so RefreshForm below no longer sees Nothing.
        OptionsForm = OptForm
        RefreshForm()

    End Sub

    Public Sub RefreshForm()

        ' Without options, RefreshForm hands over to btnRedo_Click. On OK that handler calls
        ' RefreshForm again, so this call only exits.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The connection is shared and opened only when needed. It is left open afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arProjCashFlow
            Dim SQdsProjResources As New dsProjResources
            Dim SQL As String = ""
            Dim sqcCommand As New SqlClient.SqlCommand
            'Prevent SQL timeout being left at default 30 sec.
            sqcCommand.CommandTimeout = PL_ReportTimeout
            sqcCommand.Connection = cn

            SQL = "SELECT tblProjectsResources.lngID, tblProjectsResources.strProjNumber, tblProjects.strProjName, " & _
                "tblProjectsResources.strAssetCode, tblAssets.strAssetDesc, tblProjectsResources.strReference, " & _
                "tblProjectsResources.dteAssignedDate, tblProjectsResources.dteLeftDate " & _
                "FROM tblProjectsResources INNER JOIN tblAssets ON tblProjectsResources.strAssetCode = tblAssets.strAssetCode " & _
                "INNER JOIN tblProjects ON tblProjectsResources.strProjNumber = tblProjects.strProjNumber " & _
                "WHERE 1 = 1 "

            ' If report only wants selected projects then select on these
            If OptionsForm.optAll.Checked = False Then
                SQL = SQL & " AND ("
                ' Any other Projects Selected ?
                For Each lvwItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Each selected project gets its own parameter, named by its list index, so
                    ' project numbers never enter the SQL text. For example, selected items at
                    ' indexes 0 and 3 add @SQPrjNumber0 and @SQPrjNumber3.
                    SQL = SQL & "tblProjects.strProjNumber = @SQPrjNumber" & CStr(lvwItem.Index) & " OR "
                    sqcCommand.Parameters.AddWithValue("@SQPrjNumber" & CStr(lvwItem.Index), lvwItem.Text)
                Next
                ' Cuts the last four characters, the trailing " OR ", so the list ends as "... =
                ' @SQPrjNumber3" before the closing bracket.
                SQL = Mid$(SQL, 1, Len(SQL) - 4) 'drop " OR "
                SQL = SQL & ")"
            End If

            'remember to order the data
            SQL = SQL & " ORDER BY strProjNumber, lngID"

            sqcCommand.CommandText = SQL
            Using drPrjAccTxs As SqlClient.SqlDataReader = sqcCommand.ExecuteReader
                While drPrjAccTxs.Read
                    ' Columns are copied by position, so they must stay in the order of the SELECT
                    ' list.
                    Dim drNewRow As DataRow = SQdsProjResources.tblProjectResources.Rows.Add()
                    drNewRow(0) = CInt(drPrjAccTxs(0))
                    drNewRow(1) = CStr(drPrjAccTxs(1))
                    drNewRow(2) = CStr(drPrjAccTxs(2))
                    drNewRow(3) = CStr(drPrjAccTxs(3))
                    drNewRow(4) = CStr(drPrjAccTxs(4))
                    drNewRow(5) = CStr(drPrjAccTxs(5))
                    drNewRow(6) = CDate(drPrjAccTxs(6))
                    ' The left date may be NULL in the database. CDate fails on DBNull, so that
                    ' failure stores DBNull instead. The other columns are converted without such
                    ' a guard.
                    Try
                        drNewRow(7) = CDate(drPrjAccTxs(7))
                    Catch tEx As Exception
                        drNewRow(7) = DBNull.Value
                    End Try
                End While
                drPrjAccTxs.Close()
            End Using

            'Check if any data to display
            If SQdsProjResources.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The filled dataset is merged into the report's own dataset rather than assigned to
            ' it.
            aReport.DsProjResources1.Merge(SQdsProjResources)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = PL_ReportFooter
            Viewer1.LoadDocument(aReport)


        Catch ex As Exception
            ' Any failure is shown and the form stays open, including the no-data exception and
            ' query errors. The viewer keeps its previous document.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

#Region "Report Export Menu"
    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False.
    ''' Otherwise each pair is identical. The title is the company name joined to the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Exports Viewer1.Document as it stands; nothing is rebuilt first.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

End Class
End Namespace
