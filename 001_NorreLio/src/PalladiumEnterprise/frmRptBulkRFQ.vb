' Shows a bulk RFQ report in a viewer window, built from a stored procedure whose filters come
' from a setup dialog. Loading the form calls RefreshForm, which opens the dialog through btnRedo
' if none has been accepted yet; btnRedo then calls RefreshForm again once the dialog returns OK.
' RefreshForm reads the procedure's rows into a dsBulkRFQ dataset, builds a separate no-wrap copy
' of the report for Excel output, and then binds the on-screen report. The PDF and Word menu items
' export the viewer's document, while the Excel items export the copy.
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBulkRFQ
    ''' <summary>
    ''' Holds the last accepted setup dialog, so reopening it keeps the previous selections; it
    ''' stays Nothing until the first OK.
    ''' </summary>
    Private OptionsForm As frmRptBulkRFQSetup
    Private cReport As crBulkRFQ
    Private aReport As arBulkRFQ
    ''' <summary>
    ''' Counts PageStart events while the export copy runs; it is reset to zero before each run.
    ''' </summary>
    Private reportPageCount As Integer = 0
    ''' <summary>
    ''' A second instance of the report, built only for Excel output, separate from the one in the
    ''' viewer.
    ''' </summary>
    Public aReportExport As arBulkRFQ

    Private Sub frmRptBulkRFQ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

#Region "Form Related"
    ''' <summary>
    ''' Releases the viewer and forces a collection; any failure is ignored so that closing always
    ''' goes ahead.
    ''' </summary>
    Private Sub frmRptBulkRFQ_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
#End Region

#Region "ToolStrip"
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the stored dialog if there is one, so the user edits the previous filters rather
        ' than starting over.
        Dim OptionsForm As frmRptBulkRFQSetup = If(Me.OptionsForm Is Nothing, New frmRptBulkRFQSetup, Me.OptionsForm)
        If OptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' A cancel closes the window when no report has been accepted yet or the viewer holds
            ' no pages; otherwise the current report stays on screen.
            If Me.OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then Me.Close() : Return
        Else
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored only on OK, which is what lets RefreshForm go past its Nothing
            ' check.
            Me.OptionsForm = OptionsForm
            RefreshForm()
        End If
    End Sub
#End Region

#Region "File Menu"
    ''' <summary>
    ''' The title is "&lt;company&gt; - &lt;window text&gt;"; each email handler differs from its
    ''' export counterpart only in the True passed as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' The Excel handlers use aReportExport, the no-wrap copy with a single page header, rather
    ''' than the viewer's document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
#End Region

#Region "Viewer Related"
    ''' <summary>
    ''' The hyperlink text is taken as a document number and handed to the bulk RFQ purchase form.
    ''' </summary>
    Private Sub Viewer1_Hyperlink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        Dim sPONumber As String = e.HyperLink

        ' Does nothing until RefreshForm has created aReport.
        If Not IsNothing(aReport) Then ' reports based on save
            Try
                Dim FormReference As New frmPurchasesBulkRFQ
                FormReference.Show(Me)
                ' LoadDocument is called after Show; any failure goes to the shared error dialog.
                FormReference.LoadDocument(sPONumber)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

#End Region

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' The page counter must restart here, since RemovePageHeader depends on it to find the
        ' first page of this run.
        reportPageCount = 0
        Me.aReportExport = New arBulkRFQ
        Me.aReportExport.DsBulkRFQ1.Merge(dataSet)

        Me.aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        Me.aReportExport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
        Me.aReportExport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)
        Me.aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter


        Dim mTextbox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim mLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Turns off wrapping on every text box and label in every section, matching types by their
        ' short type name.
        For i As Integer = 0 To Me.aReportExport.Sections.Count - 1
            For j As Integer = 0 To Me.aReportExport.Sections(i).Controls.Count - 1
                If Me.aReportExport.Sections(i).Controls(j).[GetType]().Name = "TextBox" Then
                    mTextbox = DirectCast(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                    mTextbox.WrapMode = Document.Section.WrapMode.NoWrap
                End If
                If Me.aReportExport.Sections(i).Controls(j).[GetType]().Name = "Label" Then
                    mLabel = DirectCast(Me.aReportExport.Sections(i).Controls(j), GrapeCity.ActiveReports.SectionReportModel.Label)
                    mLabel.WrapMode = Document.Section.WrapMode.NoWrap
                End If
            Next

        Next

        ' The handler is attached to a new instance on each call, so it is never attached twice to
        ' the same report.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        Me.aReportExport.Run()
    End Sub
    ''' <summary>
    ''' Runs at the start of each page of the export copy: page 1 keeps its header, later pages hide
    ''' it, and the footer and ReportInfo1 are hidden on every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)

        reportPageCount += 1
        If (reportPageCount > 1) Then
            TryCast(sender, arBulkRFQ).Sections("PageHeader1").Visible = False
        End If
        TryCast(sender, arBulkRFQ).Sections("PageFooter1").Visible = False
        TryCast(sender, arBulkRFQ).Sections("PageHeader1").Controls("ReportInfo1").Visible = False

    End Sub
    Public Sub RefreshForm()
        ' With no accepted setup yet, hands off to btnRedo, which calls back here after an OK or
        ' closes the form on a cancel.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Return

        Try
            ' The shared connection is opened only if needed and is closed again in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Create an instance of the Report and prepare the SQL Statement
            aReport = New arBulkRFQ

            Dim cmdBulkRFQ As New SqlClient.SqlCommand("SPBulkRFQ", cn)
            cmdBulkRFQ.CommandType = CommandType.StoredProcedure

            ' Each option button is sent as "Y" or "N"; the approved option is also sent as 1 or 0
            ' in @SQAPPROVED.
            cmdBulkRFQ.Parameters.AddWithValue("@IS_CATEGORY", If(OptionsForm.optCategory.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@ITM_COUNT", OptionsForm.lvwItems.Items.Count)
            cmdBulkRFQ.Parameters.AddWithValue("@SLTITEM_COUNT", OptionsForm.lvwItems.SelectedItems.Count)
            cmdBulkRFQ.Parameters.AddWithValue("@IS_INACTIVE", If(OptionsForm.chkInactiveItems.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@IS_ITEMS", If(OptionsForm.optItems.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@IS_SERVICE", If(OptionsForm.optService.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@IS_ALL", If(OptionsForm.optAll.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@IS_OUTSTANDING", If(OptionsForm.optOutstanding.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@IS_APPROVED", If(OptionsForm.optApproved.Checked, "Y", "N"))
            cmdBulkRFQ.Parameters.AddWithValue("@SQAPPROVED", If(OptionsForm.optApproved.Checked, 1, 0))
            cmdBulkRFQ.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdBulkRFQ.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

            Dim Categories As New List(Of String)

            ' Quotes each selected list item and joins them with commas, so selecting A and B
            ' gives 'A','B'.
            For Each items As ListViewItem In OptionsForm.lvwItems.SelectedItems
                Categories.Add("'" & items.Text & "'")
            Next

            Dim StringArray() As String = Categories.ToArray
            Dim strWhereSortCatNum As String = String.Join(",", StringArray)

            ' The same joined string goes into both the category and the part number parameters.
            cmdBulkRFQ.Parameters.AddWithValue("@SQCategory", strWhereSortCatNum)
            cmdBulkRFQ.Parameters.AddWithValue("@SQPartNumber", strWhereSortCatNum)

            '** PREPARE THE DATASET OBJECT AND POPULATE THE DATATABLES
            Dim pcds As dsBulkRFQ = New dsBulkRFQ
            With cmdBulkRFQ
                ' Columns are copied by position into the first columns of the row, each with a
                ' fixed conversion; a value that fails to convert raises an error that the outer
                ' Catch handles.
                Using dr As SqlClient.SqlDataReader = .ExecuteReader
                    While dr.Read
                        Dim ardr As DataRow = pcds.tblOrderDocRFQDT.Rows.Add
                        ardr(0) = CStr(dr(0))
                        ardr(1) = CDate(dr(1))
                        ardr(2) = CDate(dr(2))
                        ardr(3) = CStr(dr(3))
                        ardr(4) = CStr(dr(4))
                        ardr(5) = CInt(dr(5))
                        ardr(6) = CStr(dr(6))
                        ardr(7) = CStr(dr(7))
                        ardr(8) = CDec(dr(8))
                        ardr(9) = CStr(dr(9))
                        ardr(10) = CBool(dr(10))
                        ardr(11) = CStr(dr(11))

                        ' Columns 12 to 15 are all read as decimals.
                        For Y As Integer = 12 To 15
                            ardr(Y) = CDec(dr(Y))
                        Next

                    End While
                    dr.Close()
                End Using
            End With

            ' An empty result raises an exception, so the Catch shows the message and reopens the
            ' setup dialog instead of showing a blank report.
            If pcds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Builds and runs the Excel copy from the same dataset before the viewer's report is
            ' bound.
            LoadReportToExport(pcds)

            'Bind the Report Object to the Dataset Object
            aReport.DsBulkRFQ1.Merge(pcds)

            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = CStr(OptionsForm.dtpStart.Value)
            aReport.FinishDate.Value = CStr(OptionsForm.dtpFinish.Value)

            'Load the viewer with the report viewer
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' Hands aReport to the viewer; the PDF, Word and hyperlink handlers then work from it.
            Viewer1.LoadDocument(aReport)


        Catch ex As Exception
            ' After any failure the error is shown and the setup dialog reopens, where a cancel
            ' closes the form if the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors from closing the connection are swallowed so they cannot hide the outcome
                ' above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

End Class
End Namespace
