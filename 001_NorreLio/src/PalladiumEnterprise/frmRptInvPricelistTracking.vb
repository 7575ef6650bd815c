' Shows a price-change history report for chosen part numbers over a date range, collecting its
' options from a separate setup dialog. RefreshForm is the hub: on first load no options exist
' yet, so it clicks the redo button, which shows the dialog and, on OK, stores it and calls
' RefreshForm again. Each run reads the tracking rows into a typed dataset, loads it into the
' viewer, and also builds a second report copy with no wrapping and fewer headers that the Excel
' handlers use. The shared connection cn is opened before the query and closed in a Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvPricelistTracking

    'Report Options Form
    Private OptionsForm As frmRptInvPricelistTrackingSetup

    'real vars
    Dim aReport As arInvPricelistTracking

    ''' <summary>
    ''' Drops the viewed report reference, disposes the viewer and forces a collection; any
    ''' exception is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not (aReport Is Nothing) Then
                aReport = Nothing
            End If
            Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Only restores and raises the main form; this report stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'We use our own separate class instance of the options form so that our input doesn't affect the
        'system wide options when the user connects to a different environment in the future. A local instance
        '"remembers" the users form values while the user still has the report opened (even if they have closed the
        'form in the meantime)
        Dim RepForm As frmRptInvPricelistTrackingSetup
        If OptionsForm Is Nothing Then
            RepForm = New frmRptInvPricelistTrackingSetup
        Else
            RepForm = OptionsForm
        End If

        'If the user clicks on the options report, cancel, or fills in the options incorrectly and presses cancel, the form closes, otherwise we 
        'store the options the user input and continue.
        If RepForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if options were never accepted (first run) or the viewer
            ' holds no pages; otherwise the current report stays shown. Or evaluates both sides,
            ' so the page count is read even when OptionsForm is Nothing.
            If OptionsForm Is Nothing Or Viewer1.Document.Pages.Count = 0 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                'dispose of the earlier report if it exists before redoing. This prevents it from remaining in RAM.
                If Not (aReport Is Nothing) Then
                    aReport = Nothing
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' OptionsForm is assigned only after OK, so a cancelled first dialog never marks the
            ' form as configured.
            OptionsForm = RepForm
            RefreshForm()
        End If
    End Sub
    Private Sub frmRptInvPricelistTracking_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Change toolbar color
        Try
            For Each ctl As Control In Viewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        ' With no options yet, RefreshForm routes through btnRedo to show the setup dialog before
        ' any query runs.
        RefreshForm()
    End Sub

    Public Sub RefreshForm()

        'Just added so that users can redo reports from within.
        If OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo_Click, which on OK calls back into RefreshForm with
            ' OptionsForm set, so this early exit ends the outer call.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'open the connection
            If cn.State <> ConnectionState.Open Then
                ' cn is shared and may already be open; it is only opened here when needed.
                cn.Open()
            End If

            aReport = New arInvPricelistTracking
            Dim dsReport As New dsInvPricelistTracking
            Dim cm As New Data.SqlClient.SqlCommand
            cm.CommandTimeout = PL_ReportTimeout
            cm.Connection = cn
            ' Tracking rows are joined to their part, price list and dated price list entry,
            ' filtered to an inclusive date range and sorted by tracking record id. The SELECT
            ' order fixes the column indexes read below.
            Dim strSQL As String = "SELECT tblInv.strPartNumber " & _
                                               ",tblInv.strDesc " & _
                                               ",tblInvPriceTracking.dteUpdatedDate " & _
                                               ",tblInvPriceTracking.strUserName " & _
                                               ",tblInvPriceTracking.strSource " & _
                                               ",tblPriceData.strPricelist " & _
                                               ",tblPriceData.strDesc " & _
                                               ",tblInvPriceTracking.decPriceFrom " & _
                                               ",tblInvPriceTracking.decPriceTo " & _
                                               ",tblPriceListsByDate.dteStartDate " & _
                                               ",tblPriceListsByDate.dteFinishDate" & _
                                    " FROM tblInv" & _
                                    " INNER JOIN tblInvPriceTracking ON tblInv.strPartNumber = tblInvPriceTracking.strPartNumber" & _
                                    " INNER JOIN tblPriceData ON tblInvPriceTracking.strPricelist = tblPriceData.strPricelist" & _
                                    " INNER JOIN tblPriceListsByDate ON tblInvPriceTracking.strPricelist = tblPriceListsByDate.strPricelist" & _
                                    " AND tblInvPriceTracking.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID" & _
                                    " WHERE (tblInvPriceTracking.dteUpdatedDate >= @SQStart) AND (tblInvPriceTracking.dteUpdatedDate <= @SQFinish) AND"
            ' All selected part numbers travel as one comma-joined parameter split on the server,
            ' so the SQL text never changes with the selection; selecting items "A1" and "B2"
            ' sends "A1,B2".
            strSQL += "(tblInvPriceTracking.strPartNumber IN (SELECT * FROM fnSplitStringAsTable(@SQstrPartNumber, ','))) "
            strSQL += "ORDER BY tblInvPriceTracking.lngInvPriceTrackID"

            Dim lstPN As New List(Of String)
            ' Only highlighted list items count, not every listed part.
            For Each lvw As ListViewItem In OptionsForm.lvwItems.SelectedItems
                lstPN.Add(lvw.Text)
            Next

            cm.Parameters.AddWithValue("@SQstrPartNumber", String.Join(",", lstPN.ToArray))
            cm.CommandText = strSQL
            cm.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cm.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

            Using dr As SqlDataReader = cm.ExecuteReader
                While dr.Read
                    ' Rows.Add with no values appends a default row and returns it; columns are
                    ' then filled by position, matching SELECT columns 0 to 8.
                    Dim row As DataRow = dsReport.tblInvPricelistTracking.Rows.Add()
                    ' CStr, CDate and CDec throw on a database null, which sends the run into the
                    ' Catch below.
                    row(0) = CStr(dr(0))
                    row(1) = CStr(dr(1))
                    row(2) = CDate(dr(2))
                    row(3) = CStr(dr(3))
                    row(4) = CStr(dr(4))
                    row(5) = CStr(dr(5))
                    row(6) = CStr(dr(6))
                    row(7) = CDec(dr(7))
                    row(8) = CDec(dr(8))
                    ' The price list's start and finish dates (reader columns 9 and 10) become one
                    ' text column, formatted as "MM/dd/yy - MM/dd/yy"; each is converted to text
                    ' and parsed back to a date first.
                    row(9) = Convert.ToString(Convert.ToDateTime(CStr(dr(9))).ToString("MM/dd/yy") + " - " + Convert.ToDateTime(CStr(dr(10))).ToString("MM/dd/yy"))
                End While
                dr.Close()
            End Using

            ' An empty result is raised as an exception so the Catch shows the message and reopens
            ' the options dialog.
            If dsReport.Tables(0).Rows.Count = 0 Then
                Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The export copy is built from the same dataset before the viewed report is loaded.
            LoadReportToExport(dsReport)

            ' Merge copies the rows into the report's own dataset instance.
            aReport.DsInvPricelistTracking1.Merge(dsReport)
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            Viewer1.LoadDocument(aReport)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Reopening the dialog lets the user correct the options; since OptionsForm is now
            ' set, cancelling there closes the form only if the viewer has no pages.
            btnRedo.PerformClick()
        Finally
            ' Runs on success and failure alike; errors while closing are ignored.
            Try
                'close the connection
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email and export handlers are identical except for the third argument, True here and
        ' False in the export variants.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Excel output uses aReportExport, the no-wrap copy with headers trimmed, rather than the
        ' viewer's document.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Centering happens after InitializeComponent so the designer size is used.
        Me.CenterToScreen()
    End Sub


    'This object is used to export the contents of the report.
    Public aReportExport As arInvPricelistTracking

    ''' <summary>
    ''' Counts PageStart events of aReportExport so RemovePageHeader can tell the first page from
    ''' later ones.
    ''' </summary>
    Private reportPageCount As Integer = 0

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' Reset on every build so a rerun starts again at page one.
        reportPageCount = 0
        aReportExport = New arInvPricelistTracking
        aReportExport.DsInvPricelistTracking1.Merge(dataSet)
        aReportExport.CoName.Value = mSysVariables.PL_CurrentCompanyName
        aReportExport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
        Dim arText As New GrapeCity.ActiveReports.SectionReportModel.TextBox, arLabel As New GrapeCity.ActiveReports.SectionReportModel.Label

        ' Every text box and label in every section is set to NoWrap, matched by type name, so
        ' each value stays on one line in the exported output.
        For section As Integer = 0 To aReportExport.Sections.Count - 1
            For control As Integer = 0 To aReportExport.Sections(section).Controls.Count - 1
                'For Text Boxes
                If aReportExport.Sections(section).Controls(control).GetType.Name = "TextBox" Then
                    CType(aReportExport.Sections(section).Controls(control), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If

                'For Labels
                If aReportExport.Sections(section).Controls(control).GetType.Name = "Label" Then
                    CType(aReportExport.Sections(section).Controls(control), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.NoWrap
                End If
            Next
        Next

        ' Attached before Run so the handler fires for every page, including the first.
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        aReportExport.Run()
    End Sub

    ''' <summary>
    ''' Page one keeps Section2 but hides Section5 and the ReportInfo1 control; from page two on
    ''' (counter 2 and above) Section2 is hidden as well. TryCast yields Nothing for any other
    ''' sender type, so it relies on being wired only to aReportExport.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)
        reportPageCount = reportPageCount + 1
        If reportPageCount > 1 Then
            TryCast(sender, arInvPricelistTracking).Sections("Section2").Visible = False
        End If
        TryCast(sender, arInvPricelistTracking).Sections("Section5").Visible = False
        TryCast(sender, arInvPricelistTracking).Sections("Section2").Controls("ReportInfo1").Visible = False
    End Sub


End Class
End Namespace
