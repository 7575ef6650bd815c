' Builds a repackaging report for the items or categories picked in a setup dialog, shows it in a
' viewer and offers PDF, Excel and Word export or email. Loading the form calls RefreshForm. With
' no stored options, RefreshForm clicks Redo, which shows the dialog and, on OK, stores it and
' calls RefreshForm again. RefreshForm opens the shared connection and calls uFillData, which
' finds document IDs and then their detail rows. The same data fills two report instances: the
' viewer copy, and an export copy with wrapped text and one page header that the Excel handlers
' use.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvRepacking
    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed; RefreshForm and btnRedo_Click treat
    ''' Nothing as the first run.
    ''' </summary>
    Dim OptionsForm As frmRptInvRepackingSetup
    Private aReport As arInvRepackaging
    ''' <summary>
    ''' Counts pages of the export report as it runs; LoadReportToExport resets it so
    ''' RemovePageHeader can tell page 1 apart.
    ''' </summary>
    Private reportPageCount As Integer = 0
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, since bringing it to the front alone would
        ' leave it minimized.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub


    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim lvl As frmRptInvRepackingSetup
        ' Reusing the stored dialog keeps the user's earlier selections visible when the options
        ' are reopened.
        If OptionsForm Is Nothing Then
            lvl = New frmRptInvRepackingSetup
        Else
            lvl = OptionsForm
        End If

        ' Cancel closes this form only on the first run; once options exist, cancel leaves the
        ' current report in place.
        If lvl.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            'If the Form has never been inintialized then close this form. (Firs Run)
            If OptionsForm Is Nothing Then Me.Close()
        Else
            'Releases any resources in the previous report to be able to release more memory.
            Try
                ' Runs pending finalizers and then collects, so the previous report can be
                ' reclaimed before a new one is built; any failure here is ignored.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = lvl 'Save pointer to Temp variable so that options are remembered.
            RefreshForm()
        End If
    End Sub

    Public Sub RefreshForm()
        ' With no options the Redo click shows the dialog, and on OK that handler calls this
        ' method itself, so returning here avoids building the report twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' uFillData's data reader needs an open connection; the Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            aReport = New arInvRepackaging
            Dim aDataSet As dsInvRepack = uFillData()
            ' An empty result throws, so the Catch block shows the message and reopens the setup
            ' dialog instead of showing a blank report.
            If aDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' The export copy is built and run from the same dataset before the viewer copy is
            ' filled.
            LoadReportToExport(aDataSet)
            aReport.DsInvRepack1.Merge(aDataSet)

            aReport.CoName.Value = PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After any error the options dialog opens again. Because OptionsForm is usually set
            ' by then, cancelling keeps the form open.
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so they cannot hide the original outcome.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    'Gets report infromation
    Private Function uFillData() As dsInvRepack
        Try
            Dim cmd As New SqlClient.SqlCommand
            ' The timeout is set because report queries can run longer than an ordinary command
            ' allows.
            cmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            cmd.Connection = mSystemVariables.cn


            'Create Where Clause
            Dim sqlString As String = ""
            ' The chosen option picks the first query: Items matches on part number, Category
            ' joins tblInv to match on category. If neither is checked, the method throws the
            ' no-data exception.
            If OptionsForm.optItems.Checked Then
                sqlString = "SELECT DISTINCT [strRepackDocID] FROM [tblInvRepackDocDT] " & _
                            "WHERE strPartNumber IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQstrPartNumber, ','))"
            ElseIf OptionsForm.optCategory.Checked Then
                ' Only column 0, the document ID, is read later. DISTINCT covers the ID and
                ' category pair, so a document with items in two selected categories yields its ID
                ' twice; the second query's IN filter is unaffected by the repeat.
                sqlString = "SELECT DISTINCT tblInvRepackDocDT.strRepackDocID, tblInv.strCategory " & _
                                            "FROM            tblInvRepackDocDT INNER JOIN " & _
                                                                     "tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber " & _
                                            "WHERE        (tblInv.strCategory IN (SELECT Replace(Value,'@;@',',') FROM dbo.fnSplitStringAsTable(@SQstrPartNumber, ',')))"
            Else
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            Dim itmlist As New List(Of String)
            For Each vItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                ' Example: a selection "A,B" is sent as "A@;@B", so the comma split keeps it whole
                ' and the Replace in the SQL turns it back into "A,B".
                itmlist.Add(vItem.Text.Replace(",", "@;@"))
            Next
            ' Selections are passed as one comma-joined string; a comma inside a value is sent as
            ' "@;@" and restored after the split.
            cmd.Parameters.AddWithValue("@SQstrPartNumber", String.Join(",", itmlist.ToArray))
            cmd.CommandText = sqlString

            Dim vIDList As New List(Of String)()
            ' The ID list from this first query becomes the filter for the detail query below.
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    vIDList.Add(CStr(dr.Item(0)))
                End While
                dr.Close()
            End Using

            Dim ds As New dsInvRepack
            Dim ProductionAdapter As New SqlClient.SqlCommand("SELECT        tblInvRepackDocDT.strRepackDocID, tblInvRepackDocDT.intLineNo, CASE WHEN tblInvRepackDocDT.bitOriginalItem = 1 THEN 'Original Item' ELSE 'Repackaged Item' END AS bitOriginalItem, " & _
                                                                                         "tblInvRepackDocDT.strPartNumber, tblInvRepackDocDT.decQty, tblInvRepackDocDT.decWeight, tblInvRepackDocDT.decTotalWeight, tblInvRepackDocDT.strLocName, " & _
                                                                                         "tblInvRepackDoc.strComment,  tblInv.strDesc, ISNULL(tblInvRepackDocDTSerial.strSerialNumber,'') as strSerialNumber, cast(tblInvRepackDoc.dteJournalDate as date) as dteJournalDate " & _
                                        "FROM            tblInvRepackDoc INNER JOIN tblInvRepackDocDT ON tblInvRepackDoc.strRepackDocID = tblInvRepackDocDT.strRepackDocID " & _
                                                                "INNER JOIN tblInv ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber LEFT OUTER JOIN tblInvRepackDocDTSerial ON " & _
                                                                                         "tblInvRepackDocDT.strRepackDocID = tblInvRepackDocDTSerial.strRepackDocID AND tblInvRepackDocDT.intLineNo = tblInvRepackDocDTSerial.intLineNo " & _
 "WHERE tblInvRepackDoc.strRepackDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))" _
 , mSystemVariables.cn)

            ' The IDs are joined with commas, for example "R1" and "R2" become "R1,R2", and the
            ' SQL function splits them back into rows.
            ProductionAdapter.Parameters.AddWithValue("@SQDocNumber", String.Join(",", vIDList.ToArray))


            ' The connection is closed before filling; SqlDataAdapter.Fill opens a closed
            ' connection itself and closes it when done.
            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Dim da As New SqlClient.SqlDataAdapter(ProductionAdapter)
            ' The rows go into the dataset's "InvRepackaging" table. The left join to the serial
            ' table gives one row per serial number, or one row with an empty serial.
            da.Fill(ds, "InvRepackaging")

            Return ds
        Catch ex As Exception
            ' The exception is rethrown so RefreshForm's handler reports it and reopens the
            ' options dialog.
            Throw ex
        End Try
    End Function

    Private Sub frmRptInvRepacking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument and the export handlers pass False.
        ' PDF and Word use the viewer's document, while Excel uses aReportExport.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel handlers do nothing if no export copy has been built, for example after a
        ' failed first load.
        If aReportExport Is Nothing Then Return
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        If aReportExport Is Nothing Then Return
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub


    ''' <summary>
    ''' A second report instance shaped for export. Its layout changes and page-header handling do
    ''' not touch the viewer copy.
    ''' </summary>
    Public aReportExport As arInvRepackaging
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arInvRepackaging
        aReportExport.DsInvRepack1.Merge(dataSet)
        aReportExport.CoName.Value = PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim aTextBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim aLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        'Set formatting
        For stap As Integer = 0 To aReportExport.Sections.Count - 1
            ' Every TextBox and Label in every section is set to word wrap, matched by runtime
            ' type name. In exported cells, long text then wraps instead of being cut off.
            For cp As Integer = 0 To aReportExport.Sections(stap).Controls.Count - 1
                If aReportExport.Sections(stap).Controls(cp).GetType.Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(stap).Controls(cp), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
                If aReportExport.Sections(stap).Controls(cp).GetType.Name = "Label" Then
                    DirectCast(aReportExport.Sections(stap).Controls(cp), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next
        ' The handler is attached before Run, so it fires at the start of every page, including
        ' the first.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        'Run report
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Page 1 keeps its header and every later page hides it; the footer and the ReportInfo1 box
    ''' are hidden on all pages. Example: on page 1 the count is 1 and the header stays, on page 2
    ''' the count is 2 and the header is hidden.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arInvRepackaging).Sections("PageHeader1").Visible = False
        End If
        TryCast(sender, arInvRepackaging).Sections("PageFooter1").Visible = False
        TryCast(sender, arInvRepackaging).Sections("PageHeader1").Controls("ReportInfo1").Visible = False
    End Sub
End Class
End Namespace
