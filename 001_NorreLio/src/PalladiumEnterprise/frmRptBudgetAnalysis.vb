' Shows a budget analysis report for a start and finish date chosen in a setup dialog, and exports
' it to PDF, Excel or Word by file or email. On load, RefreshForm finds no confirmed options and
' opens the setup dialog through btnRedo. Confirming that dialog stores it and calls RefreshForm
' again. RefreshForm runs a stored procedure with the two dates and fills a dataset. From that
' data it builds a separate export copy and the on-screen report, then loads the on-screen report
' into the viewer. Excel output uses the export copy, while PDF and Word use the viewer document.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Common.DALCommands
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetAnalysis

    ''' <summary>
    ''' Stays Nothing until the setup dialog is first confirmed, and RefreshForm treats Nothing as
    ''' "no dates chosen yet". Once set, it keeps the previous dates, so reopening the dialog shows
    ''' them again.
    ''' </summary>
    Private OptionsForm As frmRptBudgetAnalysisSetup
    Private aReport As arBudgetAnalysis

    ''' <summary>
    ''' Counts PageStart events while the export copy runs. LoadReportToExport resets it so each run
    ''' starts from page 1.
    ''' </summary>
    Dim reportPageCount As Integer = 0

    ''' <summary>
    ''' Second report instance built from the same data. Its text does not wrap and only its first
    ''' page shows the page header, which suits Excel output.
    ''' </summary>
    Public aReportExport As arBudgetAnalysis

    Sub New()
        InitializeComponent()
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Drops the report and disposes the viewer, then forces a collection. Any error is swallowed
    ''' so that closing always completes.
    ''' </summary>
    Private Sub frmRptBudgetAnalysis_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If aReport IsNot Nothing Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnRedo.Click

        ' This local shadows the field. A new dialog is created only the first time, so later runs
        ' start from the earlier dates.
        Dim OptionsForm As frmRptBudgetAnalysisSetup
        If Me.OptionsForm Is Nothing Then
            OptionsForm = New frmRptBudgetAnalysisSetup
        Else
            OptionsForm = Me.OptionsForm
        End If
        If OptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if no options were ever confirmed or the viewer holds no
            ' pages. Otherwise the current report stays on screen.
            If Me.OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
            End If
        Else
            Try
                If aReport IsNot Nothing Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Saved only after OK, so RefreshForm reads confirmed dates.
            Me.OptionsForm = OptionsForm

            RefreshForm()
        End If
    End Sub

    Private Sub frmRptBudgetAnalysis_Load(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Tints the viewer's built-in toolbar; any failure here is ignored.
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this opens the setup dialog instead of
        ' querying.
        RefreshForm()

    End Sub

    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        ' aReportExport exists only after at least one successful RefreshForm.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Sub RefreshForm()
        ' Without dates it opens the dialog and stops. Confirming the dialog calls RefreshForm
        ' again, this time with dates.
        If Me.OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' Uses the shared connection cn, which the Finally block closes again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            aReport = New arBudgetAnalysis
            Dim ds As New dsBudgetAnalysis
            Dim cmd As New SqlCommand
            Dim drw As DataRow
            Dim sp As String

            sp = "prBudgetAnalysis_Select"
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = sp
            cmd.CommandTimeout = PL_ReportTimeout
            cmd.Connection = cn

            cmd.Parameters.AddWithValue("@periodStartDate", Me.OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@periodEndDate", Me.OptionsForm.dtpFinish.Value)

            ' Each row has seven columns: two strings and five decimals. A DBNull value makes CStr
            ' or CDec throw, and the Catch below handles it.
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    drw = ds.tblBudgetAnalysis.Rows.Add()

                    drw(0) = CStr(rdr.Item(0))
                    drw(1) = CStr(rdr.Item(1))
                    drw(2) = CDec(rdr.Item(2))
                    drw(3) = CDec(rdr.Item(3))
                    drw(4) = CDec(rdr.Item(4))
                    drw(5) = CDec(rdr.Item(5))
                    drw(6) = CDec(rdr.Item(6))

                End While
                rdr.Close()
            End Using

            ' An empty result is treated as an error. It is shown to the user, and the setup
            ' dialog reopens.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built and run before the on-screen report is filled, from the
            ' same dataset.
            LoadReportToExport(ds)

            aReport.DsBudgetAnalysis1.Merge(ds)

            With aReport
                '//Screen Report Header Fields
                .CoName.Value = mSysVariables.PL_CurrentCompanyName
                .StartDate.Value = Me.OptionsForm.dtpStart.Value
                .FinishDate.Value = Me.OptionsForm.dtpFinish.Value
                .ReportFooter.Value = PL_ReportFooter
            End With

            Viewer1.LoadDocument(aReport)

        Catch Ex As Exception
            ' Any failure is reported, then the setup dialog is offered again. Cancelling it
            ' closes the form when the viewer has no pages.
            ErrorDialog.Show(Ex, Me, False)
            btnRedo.PerformClick() : Exit Sub
        Finally
            Try
                ' Errors while closing the connection are ignored so they do not hide the original
                ' outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Sub LoadReportToExport(dataSet As DataSet)
        ' Reset so the first PageStart of this run counts as page 1.
        reportPageCount = 0
        aReportExport = New arBudgetAnalysis()
        aReportExport.DsBudgetAnalysis1.Merge(dataSet)

        With aReportExport
            '//Screen Report Header Fields
            .CoName.Value = mSysVariables.PL_CurrentCompanyName
            .StartDate.Value = OptionsForm.dtpStart.Value
            .FinishDate.Value = OptionsForm.dtpFinish.Value
            .ReportFooter.Value = PL_ReportFooter
        End With

        Dim tmpTxtBox As New TextBox
        Dim tmpLabel As New Label
        ' Walks every control in every section and matches on the runtime type name. Every TextBox
        ' and Label is set to NoWrap so that each value stays on one line.
        For a As Integer = 0 To CType(aReportExport.Sections, GrapeCity.ActiveReports.SectionReportModel.SectionCollection).Count - 1
            For iCtrl As Integer = 0 To CType(aReportExport.Sections(a).Controls, GrapeCity.ActiveReports.SectionReportModel.ControlCollection).Count - 1
                If CType(aReportExport.Sections(a).Controls(iCtrl), GrapeCity.ActiveReports.SectionReportModel.ARControl).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(a).Controls(iCtrl), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
                If CType(aReportExport.Sections(a).Controls(iCtrl), GrapeCity.ActiveReports.SectionReportModel.ARControl).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(a).Controls(iCtrl), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' Attached before Run so that every generated page passes through RemovePageHeader.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Handles each page start of the export copy. Page 1 brings the count to 1, so Section2 stays
    ''' visible there. From page 2 on the count is 2 or more, so Section2 is hidden. Section5 and
    ''' the ReportInfo1 control in Section2 are hidden on every page.
    ''' </summary>
    Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount += 1
        If reportPageCount > 1 Then
            TryCast(sender, arBudgetAnalysis).Sections("Section2").Visible = False
        End If
        TryCast(sender, arBudgetAnalysis).Sections("Section5").Visible = False
        TryCast(sender, arBudgetAnalysis).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub

End Class
End Namespace
