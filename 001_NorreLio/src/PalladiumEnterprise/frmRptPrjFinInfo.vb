' Builds and shows a report of project resource assignments: which assets sit on which projects,
' with their reference and assigned and left dates. Loading the form calls RefreshForm. When no
' options have been chosen yet, it clicks btnRedo to open the options dialog. OK keeps that dialog
' in OptionsForm and refreshes; Cancel closes this form. RefreshForm turns the chosen options into
' a parameterised query, copies the rows into a typed dataset and hands it to the viewer. The menu
' handlers pass the loaded viewer document on to the shared export routines.
Imports GrapeCity.ActiveReports
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjFinInfo

    ''' <summary>
    ''' Holds the last confirmed options dialog, so reopening it shows the previous selections and
    ''' RefreshForm reads its criteria from it.
    ''' </summary>
    Dim OptionsForm As frmRptPrjFinInfoSet
    Dim aReport As arProjFinInfo

    Private Sub frmRptPrjFinInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RefreshForm()

    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim FrmOptions As frmRptPrjFinInfoSet

        ' The same dialog instance is reused after the first OK, so the list selections and the
        ' radio choice carry over between runs.
        If OptionsForm Is Nothing Then
            FrmOptions = New frmRptPrjFinInfoSet
        Else
            FrmOptions = OptionsForm
        End If

        ' Any result other than OK closes the whole form. This includes the first dialog raised
        ' during Load, so cancelling there leaves no empty viewer open.
        If FrmOptions.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            'save previous and show new report 
            OptionsForm = FrmOptions

            RefreshForm()

        Else

            Me.Close()
        End If

    End Sub

    Sub RefreshForm()

        ' With no confirmed options, the Redo click shows the dialog, and on OK btnRedo_Click
        ' calls RefreshForm again with OptionsForm now set.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
        Else

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                aReport = New arProjFinInfo
                Dim ds As New dsProjResources

                Dim strSQL As String = ""

                Dim myCmd As New SqlCommand
                myCmd.CommandTimeout = PL_ReportTimeout
                myCmd.Connection = cn

                ' The WHERE 1 = 1 clause lets each optional criterion be appended with a leading
                ' AND.
                strSQL = "SELECT tblProjectsResources.lngID, tblProjectsResources.strProjNumber, tblProjects.strProjName, " & _
                            "tblProjectsResources.strAssetCode, tblAssets.strAssetDesc, tblProjectsResources.strReference, " & _
                            "tblProjectsResources.dteAssignedDate, tblProjectsResources.dteLeftDate " & _
                            "FROM tblProjectsResources INNER JOIN tblAssets " & _
                            "ON tblProjectsResources.strAssetCode = tblAssets.strAssetCode INNER JOIN tblProjects " & _
                            "ON tblProjectsResources.strProjNumber = tblProjects.strProjNumber WHERE 1 = 1 "

                'Criteria Project
                If Not OptionsForm.optAll.Checked Then

                    strSQL &= " AND ("
                    For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                        strSQL &= "tblProjects.strProjNumber = @SQPrjNumber" & CStr(item.Index) & " OR "
                        myCmd.Parameters.AddWithValue("@SQPrjNumber" & CStr(item.Index), item.Text)
                    Next
                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    strSQL &= ")"

                End If

                strSQL &= " ORDER BY strProjNumber, lngID"

                myCmd.CommandText = strSQL

                Using dr As SqlDataReader = myCmd.ExecuteReader()

                    While dr.Read()

                        ' Rows.Add with no values appends a blank row and returns it. The indexes
                        ' below follow the SELECT column order.
                        Dim dRow As DataRow = ds.tblProjectResources.Rows.Add

                        ' A null in any of these columns makes its conversion throw, which
                        ' abandons the whole refresh and goes to the outer Catch.
                        dRow(0) = CInt(dr(0))
                        dRow(1) = CStr(dr(1))
                        dRow(2) = CStr(dr(2))
                        dRow(3) = CStr(dr(3))
                        dRow(4) = CStr(dr(4))
                        dRow(5) = CStr(dr(5))
                        dRow(6) = CDate(dr(6))

                        ' The left date may be null for a resource still on the project. CDate
                        ' fails on DBNull, so the column is stored as DBNull instead.
                        Try
                            dRow(7) = CDate(dr(7))
                        Catch ex As Exception
                            dRow(7) = DBNull.Value
                        End Try

                    End While

                    dr.Close()

                End Using

                'Check result
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' This point is reached only when at least one row was read. An empty result
                ' throws earlier and goes down the error path.
                aReport.DsProjResources1.Merge(ds)
                aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
                aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
                Me.Viewer1.LoadDocument(aReport)

            Catch ex As Exception

                ' After the message, the options dialog reopens so the user can change the
                ' criteria. Cancelling it closes the form.
                ErrorDialog.Show(ex, Me, False)
                btnRedo.PerformClick()

            Finally

                Try
                    ' The ConnectionState value is used as a Boolean, so Closed (zero) skips the
                    ' close and any other state closes the shared connection.
                    If cn.State Then cn.Close() 'CLOSE (not dispose) SQL CONNECTION HERE
                Catch
                End Try

            End Try

        End If

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'Bring Home Window To Front
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub

#Region "Export Reports"


    ''' <summary>
    ''' The three Email handlers pass True as the third argument and the three Export handlers pass
    ''' False. Apart from that, each pair is identical and is titled "company - form caption".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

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

#End Region

End Class
End Namespace
