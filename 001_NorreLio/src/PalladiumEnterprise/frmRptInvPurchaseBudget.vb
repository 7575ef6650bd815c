' Shows a purchase budget exception report: purchase order lines of type 'PUOR' with a positive
' year-to-date budget and a negative period or year-to-date variance, dated within a chosen range
' and optionally limited to selected vendors. On load, the form calls RefreshForm, which opens the
' setup dialog through btnRedo until options have been accepted; an accepted dialog then calls
' RefreshForm again to run the query. Each run fills one dataset and feeds it to two report
' instances: one shown in Viewer1, and a second built by LoadReportToExport that the Excel menu
' items export. The shared connection is opened for each run and closed in the Finally block.
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPurchaseBudget

    ''' <summary>
    ''' Assigned only after the setup dialog returns OK, so it holds the last accepted choices;
    ''' later btnRedo clicks reuse this same instance, so earlier selections reappear.
    ''' </summary>
    Private OptionsForm As frmRptInvPurchaseBudgetSetup
    Private aReport As arInvPurchaseBudget
    ''' <summary>
    ''' Pages started during the export report run; LoadReportToExport resets it to 0 and
    ''' RemovePageHeader adds one per page.
    ''' </summary>
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Rebuilt by LoadReportToExport on every run that returns rows; both Excel handlers export its
    ''' Document, while PDF and Word export the viewer's document.
    ''' </summary>
    Public aReportExport As arInvPurchaseBudget

#Region " Events "

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection; any error is
    ''' swallowed so closing still goes ahead.
    ''' </summary>
    Private Sub frmRptInvPurchaseTargets_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then aReport = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim vOptionsForm As frmRptInvPurchaseBudgetSetup
        If OptionsForm Is Nothing Then
            vOptionsForm = New frmRptInvPurchaseBudgetSetup
        Else
            vOptionsForm = OptionsForm
        End If

        ' On cancel the form closes when no options were ever accepted or the viewer shows no
        ' pages, e.g. cancelling the very first dialog; otherwise the current report stays on
        ' screen.
        If vOptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If

        Else
            Try
                ' On OK the old report is released before the new run so two report instances are
                ' not held at once.
                If Not aReport Is Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = vOptionsForm
            RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Tints the viewer's toolbars, ignoring any failure, then starts the first run, which opens
    ''' the setup dialog because OptionsForm is still Nothing.
    ''' </summary>
    Private Sub frmRptInvPurchaseTargets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            For Each ctl As Control In Me.Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(CType(207, Byte), CType(219, Byte), CType(224, Byte))
                End If
            Next
        Catch
        End Try

        RefreshForm()

    End Sub

    Public Sub RefreshForm()

        ' btnRedo shows the dialog and on OK calls RefreshForm again with OptionsForm set, so this
        ' call just exits and the nested call does the work.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        If OptionsForm.optCurrentYear.Checked Then
            'Do nothing for current year
        ElseIf OptionsForm.optPreviousYear.Checked Then
            'Do nothing for previous year
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            aReport = New arInvPurchaseBudget
            Dim aDs As New dsInvPurchaseTargets
            Dim sqCmd As New SqlClient.SqlCommand
            Dim sqString As String
            sqString = "SELECT strPartNumber, strDesc, tblInvPurchaseTargetBudgetInfo.strVendName, dteDate, strDocNumber, decYearToDateBudget, decPeriodBudget, decPeriodCommitment, decPeriodVariance, decAmount, strReference, strApprovedBy, strReasonCode,tblVendors.strVendDesc as strVendDesc
	                                        FROM tblInvPurchaseTargetBudgetInfo INNER JOIN tblVendors ON tblInvPurchaseTargetBudgetInfo.strVendName = tblVendors.strVendName WHERE strTransactionType = 'PUOR' AND (decPeriodVariance < 0 OR decYearToDateVariance < 0) AND decYearToDateBudget > 0 AND dteDate BETWEEN @SQStart AND @SQEnd"

            ' Builds one named parameter per selected vendor, using the list item index for the
            ' name, e.g. items 0 and 3 give "@SQVendName0, @SQVendName3, ".
            If OptionsForm.optAll.Checked = False Then
                sqString += " AND tblInvPurchaseTargetBudgetInfo.strVendName IN ("
                'Need to run through list of selected vendors
                For Each i As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    sqString += "@SQVendName" & i.Index.ToString & ", "
                    sqCmd.Parameters.AddWithValue("@SQVendName" & i.Index.ToString, i.Text)
                Next
                ' Cuts the trailing comma and space left by the loop, so the example above ends as
                ' "(@SQVendName0, @SQVendName3)".
                sqString = sqString.Substring(0, sqString.Length - 2)
                sqString += ")"
            End If
            sqString += " ORDER BY dteDate, tblInvPurchaseTargetBudgetInfo.strVendName,strDocNumber"
            sqCmd.CommandText = sqString
            ' Uses the system-wide report timeout because this query may scan a large budget
            ' table.
            sqCmd.CommandTimeout = mSystemVariables.PL_ReportTimeout
            sqCmd.Connection = mSystemVariables.cn
            ' Start and end dates go in as parameters, and BETWEEN includes both ends.
            sqCmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            sqCmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            ' Columns are copied by position, so the SELECT order must match the dataset columns.
            ' A null in a date or amount column makes CDate or CDec throw, and the whole run fails.
            Using sqDR As SqlClient.SqlDataReader = sqCmd.ExecuteReader
                While sqDR.Read
                    With aDs
                        Dim dr As DataRow
                        dr = .tblInvPurchaseTargets.Rows.Add()
                        ' ToString turns a database null into an empty string, so only the CDate
                        ' and CDec columns can fail on nulls.
                        dr(0) = sqDR.Item(0).ToString()  'strPartNumber
                        dr(1) = sqDR.Item(1).ToString()  'strDesc
                        dr(2) = sqDR.Item(2).ToString()  'strVendName
                        dr(3) = CDate(sqDR.Item(3))  'dteDate
                        dr(4) = sqDR.Item(4).ToString()   'strDocNumber
                        dr(5) = CDec(sqDR.Item(5))   'decYearToDateBudget
                        dr(6) = CDec(sqDR.Item(6))   'decPeriodBudget
                        dr(7) = CDec(sqDR.Item(7))   'decPeriodCommitment
                        dr(8) = CDec(sqDR.Item(8))   'decPeriodVariance
                        dr(9) = CDec(sqDR.Item(9))   'decAmount
                        dr(10) = sqDR.Item(10).ToString()   'strReference
                        dr(11) = sqDR.Item(11).ToString()   'strApprovedBy
                        dr(12) = sqDR.Item(12).ToString()   'strReasonCode
                        dr(13) = sqDR.Item(13).ToString()   'strVendDesc
                    End With
                End While
                'Close the cursor
                sqDR.Close()
            End Using
            ' An empty result raises NoDataFoundException, which the Catch below turns into the
            ' error dialog followed by the setup dialog.
            If aDs.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' The export copy is built from the same dataset before the viewer report is filled,
            ' so both show the same rows.
            LoadReportToExport(aDs)
            aReport.DsInvPurchaseTargets1.Merge(aDs)
            aReport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)
        Catch ex As Exception
            ' After the error is shown, btnRedo reopens setup; cancelling there closes the form if
            ' the viewer has no pages.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection after success or failure, and ignores errors from
                ' closing.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Export Commands "

    ''' <summary>
    ''' The Email items pass True as the third argument and the Export items pass False; the other
    ''' arguments match.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        'Email a PDF
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    ''' <summary>
    ''' Excel takes aReportExport, whose text does not wrap and whose repeated headers are hidden,
    ''' instead of the viewer document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        'Email a Excel Spreadsheet
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        'Email a Word Document
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        'Export a PDF
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        'Export to Excel
        Call clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        'Export to Word Document
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

#End Region

#Region " Start "

    ''' <summary>
    ''' Centers the form on the screen after the designer controls are created.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Reads the date pickers on OptionsForm, so it needs an accepted options form; it is called
    ''' only from RefreshForm after rows were found.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arInvPurchaseBudget
        aReportExport.DsInvPurchaseTargets1.Merge(dataSet)
        aReportExport.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = OptionsForm.dtpStart.Value
        aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter

        Dim selectedText As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim selectedLabel As New GrapeCity.ActiveReports.SectionReportModel.Label
        'Set all text box to not grow
        For i = 0 To aReportExport.Sections.Count - 1
            For c = 0 To aReportExport.Sections.Item(i).Controls.Count - 1
                If aReportExport.Sections.Item(i).Controls.Item(c).GetType().Name = "TextBox" Then
                    selectedText = aReportExport.Sections.Item(i).Controls.Item(c)
                    selectedText.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections.Item(i).Controls.Item(c).GetType().Name = "Label" Then
                    selectedLabel = aReportExport.Sections.Item(i).Controls.Item(c)
                    selectedLabel.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        'Set remove Page Header
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        'Run report
        aReportExport.Run()

    End Sub
    ''' <summary>
    ''' On the first page Section2 stays visible; from the second page on it is hidden, e.g. a
    ''' three-page run shows it on page 1 only. Section5 and ReportInfo1 in Section2 are hidden on
    ''' every page.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arInvPurchaseBudget).Sections("Section2").Visible = False
        End If
        TryCast(sender, arInvPurchaseBudget).Sections("Section5").Visible = False
        TryCast(sender, arInvPurchaseBudget).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#End Region

End Class
End Namespace
