' Builds a trade-discount matrix tracking report from criteria picked in a setup dialog and shows
' it in a report viewer. RefreshForm drives the flow: with no saved options it clicks Redo, which
' shows the dialog and calls RefreshForm again once the user accepts. Query rows are copied into a
' typed dataset, which is merged into two report instances: one for the viewer and one for Excel
' output, where text does not wrap and page sections are hidden. The shared connection cn is
' opened and closed on each refresh.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptMatrixTypeChange

#Region "Form Variables"
    ''' <summary>
    ''' Stays Nothing until the dialog first returns OK; RefreshForm uses this to decide whether it
    ''' must open the dialog before querying.
    ''' </summary>
    Dim OptionsForm As frmRptMatrixTypeChangeSetup
    Dim aReport As arMatrixTypeTracking
    ''' <summary>
    ''' Reset by LoadReportToExport and raised once per page by RemovePageHeader, so it must be
    ''' zeroed before each Run.
    ''' </summary>
    Dim reportPageCount As Integer = 0 'Hold the number of pages on the report
    ''' <summary>
    ''' Report instance used only by the Excel email and export handlers; the PDF and Word handlers
    ''' use the viewer's document.
    ''' </summary>
    Dim aReportExport As arMatrixTypeTracking
#End Region

#Region "State Changing Events"
    ''' <summary>
    ''' Drops the report, disposes the viewer and forces a collection; any error is swallowed so
    ''' that closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not aReport Is Nothing Then aReport = Nothing
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the saved dialog when one exists, so the previous selections show again on Redo.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRedo.Click
        Dim newOptionsForm As frmRptMatrixTypeChangeSetup
        If OptionsForm Is Nothing Then
            newOptionsForm = New frmRptMatrixTypeChangeSetup
        Else
            newOptionsForm = OptionsForm
        End If

        ' On cancel the form closes if no options were ever accepted or the viewer has no pages,
        ' so that an empty viewer is never left open.
        If newOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'User cancelled the new report, If no form is loaded, close the form otherwise do nothing
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            'Allowed as prevents errors on refreshing report.
            Try
                If Not aReport Is Nothing Then aReport = Nothing
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            'A report form has been selected and the new form has been shown
            OptionsForm = newOptionsForm
            ' The options must be saved before RefreshForm runs, because RefreshForm reads its
            ' criteria from OptionsForm.
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' On first load OptionsForm is Nothing, so RefreshForm opens the setup dialog before any
    ''' query.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Builds the parameterised query from the dialog, fills the dataset, prepares the export copy
    ''' and loads the view report; on any failure it shows the error and reopens the dialog.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn
            Dim strSelect As String = ""
            aReport = New arMatrixTypeTracking
            Dim stkReportDetails As New dsMatrixTypeTracking
            Dim intCriteriaCount As Integer = 0


            'SQL Statement
            strSelect = "SELECT TDT.lngTrackID, TDT.strMatrixType, HDR.strDesc, TYP.dteStartDate, TYP.dteFinishDate, " & _
                        "TDT.dteUpdatedDate, TDT.strUserName, TDT.intType, TDT.decDiscValueFrom, TDT.decDiscValueTo, " & _
                        "TDT.decValueFrom, TDT.decValueTo, TDT.uidMatrixID " & _
                        "FROM tblTradeDiscTracking TDT INNER JOIN " & _
                        "tblTradeDiscMatrix HDR ON TDT.strMatrixType = HDR.strMatrixType INNER JOIN " & _
                        "tblTradeDiscMatrixTypes TYP ON TDT.uidMatrixID = TYP.uidMatrixID AND TDT.strMatrixType = TYP.strMatrixType "


            ' Each selected type adds one OR term and one parameter named after its list index, so
            ' parameter names stay unique. With no selection no type term is added and every matrix
            ' type is listed.
            For Each lviItem As ListViewItem In OptionsForm.lvwMatrixTypes.SelectedItems
                If intCriteriaCount = 0 Then strSelect += " WHERE ("
                ' The parameter suffix is the item's list index. With items 0 and 3 selected, the
                ' text becomes "WHERE (TDT.strMatrixType = @SQstrMatrixType0 OR TDT.strMatrixType
                ' = @SQstrMatrixType3) AND " once the trailing OR is cut.
                strSelect += "TDT.strMatrixType = @SQstrMatrixType" & lviItem.Index & " OR "
                cmd.Parameters.AddWithValue("@SQstrMatrixType" & lviItem.Index, lviItem.Text)
                intCriteriaCount += 1
            Next
            If intCriteriaCount > 0 Then
                ' Removes the trailing " OR ", which is exactly four characters, before the group
                ' is closed.
                strSelect = Mid(strSelect, 1, Len(strSelect) - 4)
                strSelect += ") AND "
            Else
                ' With no types selected, only the date filter follows WHERE.
                strSelect += " WHERE "
            End If
            strSelect += "TDT.dteUpdatedDate >= @SQdteStart AND TDT.dteUpdatedDate < @SQdteFinish "
            cmd.Parameters.AddWithValue("@SQdteStart", OptionsForm.dtpStart.Value.Date)
            ' Adding one day and testing with < makes the finish date inclusive. For example,
            ' start 1 May and finish 3 May match updates from 1 May 00:00 up to, but not
            ' including, 4 May.
            cmd.Parameters.AddWithValue("@SQdteFinish", OptionsForm.dtpFinish.Value.Date.AddDays(1))

            'Order By
            strSelect += " ORDER BY TDT.strMatrixType, TYP.dteStartDate, TDT.lngTrackID"

            cmd.CommandText = strSelect
            Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                While myReader.Read
                    ' Columns are filled by position, so the reader's column order must match the
                    ' dataset table's column order.
                    Dim row As DataRow = stkReportDetails.tblTradeDiscTracking.Rows.Add()
                    row(0) = CInt(myReader(0))
                    row(1) = CStr(myReader(1))
                    row(2) = CStr(myReader(2))
                    row(3) = CDate(myReader(3))
                    row(4) = CDate(myReader(4))
                    ' The update date is stored as a short date string, not as a date value.
                    row(5) = CDate(myReader(5)).ToShortDateString
                    row(6) = CStr(myReader(6))
                    ' A type code of 1 becomes "Value From", 2 becomes "Value To" and any other
                    ' value becomes "Discount %"; the raw code is also kept in column 13.
                    Select Case CInt(myReader(7))
                        Case 1 : row(7) = "Value From"
                        Case 2 : row(7) = "Value To"
                        Case Else : row(7) = "Discount %"
                    End Select
                    row(8) = CDec(myReader(8))
                    row(9) = CDec(myReader(9))
                    row(10) = CDec(myReader(10))
                    row(11) = CDec(myReader(11))
                    row(12) = myReader(12)
                    row(13) = CInt(myReader(7))
                End While
                myReader.Close()
            End Using

            ' An empty result is thrown as an exception so that the Catch below reports it and
            ' reopens the dialog.
            If stkReportDetails.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The export copy is built and run from the same dataset before it is merged into the
            ' view report.
            LoadReportToExport(stkReportDetails)
            aReport.DsMatrixTypeTracking1.Merge(stkReportDetails)

            aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
            aReport.StartDate.Value = OptionsForm.dtpStart.Value.ToShortDateString
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value.ToShortDateString
            aReport.DecimalPlaces.Value = PL_CurrencyDecimal
            aReport.ReportFooter.Value = PL_ReportFooter

            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' After an error the dialog reopens. Cancelling it with an empty viewer closes the
            ' form.
            btnRedo.PerformClick()
        Finally
            Try
                ' Runs on success and on failure, so the shared connection is not left open.
                If cn.State <> 0 Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument, and the matching export handlers
        ' pass False.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        ' Excel output uses the separately run export report, with no wrapping and with page
        ' sections hidden.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Creates a fresh export report with the same data and parameters as the view report. It
    ''' switches every TextBox and Label to no-wrap and runs the report with a page handler that
    ''' hides sections.
    ''' </summary>
    Sub LoadReportToExport(ByVal dataSet As DataSet)
        reportPageCount = 0
        aReportExport = New arMatrixTypeTracking
        aReportExport.DsMatrixTypeTracking1.Merge(dataSet)

        aReportExport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName
        aReportExport.StartDate.Value = OptionsForm.dtpStart.Value.ToShortDateString
        aReportExport.FinishDate.Value = OptionsForm.dtpFinish.Value.ToShortDateString
        aReportExport.DecimalPlaces.Value = PL_CurrencyDecimal
        aReportExport.ReportFooter.Value = PL_ReportFooter

        'Set the textbox and label wrap mode to no wrap
        'Else large blanks occur on the spreadsheet
        Dim textBox As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim label As New GrapeCity.ActiveReports.SectionReportModel.Label
        For intSections As Integer = 0 To aReportExport.Sections.Count - 1
            For spvCount As Integer = 0 To aReportExport.Sections(intSections).Controls.Count - 1
                ' Controls are matched by runtime type name, so only controls whose type is named
                ' exactly TextBox or Label are changed.
                If aReportExport.Sections(intSections).Controls(spvCount).GetType.Name = "TextBox" Then
                    DirectCast(aReportExport.Sections(intSections).Controls(spvCount), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If aReportExport.Sections(intSections).Controls(spvCount).GetType.Name = "Label" Then
                    DirectCast(aReportExport.Sections(intSections).Controls(spvCount), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next
        ' The handler is attached before Run so that it fires for every page produced.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()
    End Sub
    ''' <summary>
    ''' On the first page Section2 stays visible but its ReportInfo1 control is hidden. From the
    ''' second page on, Section2 is hidden entirely. Section5 is hidden on every page.
    ''' </summary>
    Sub RemovePageHeader(ByVal sender As Object, ByVal e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arMatrixTypeTracking).Sections("Section2").Visible = False
        End If
        TryCast(sender, arMatrixTypeTracking).Sections("Section5").Visible = False
        TryCast(sender, arMatrixTypeTracking).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

#End Region

End Class
End Namespace
