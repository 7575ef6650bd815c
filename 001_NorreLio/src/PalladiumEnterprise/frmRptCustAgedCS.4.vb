' Exports or emails the customer aged report as PDF, Excel or Word through clExportReports, titled
' "company name - form caption". The PDF and Word handlers send the on-screen viewer's document.
' The Excel handlers send aReportDTExport, which LoadReportToExport builds from a DataSet and
' runs, so it must be called before either Excel handler. While that report runs, RemovePageHeader
' handles each PageStart, counting pages in the shared reportPageCount field to decide which
' header sections to hide.
Imports DevExpress.XtraPrinting
Imports Palladium.Common.PrintingUsingADO

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Launcher
Imports NorreLio.Palladium.Common.FileExportAccess

Imports NorreLio.PalladiumEnterprise.My.Resources
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedCS
    Inherits System.Windows.Forms.Form

#Region "  Export Report Methods  "

    Private Sub tsmEmail_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers pass True as the third argument and the matching export handlers pass
        ' False; the calls are otherwise identical.
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Unlike PDF and Word, Excel output comes from the separate export report built by
        ' LoadReportToExport rather than from Viewer1.
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), aReportDTExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Public Sub LoadReportToExport(ByVal dataSet As DataSet)
        ' The page count must restart at zero so that RemovePageHeader shows the page header again
        ' on page 1 of this new run.
        reportPageCount = 0 'reset page header
        Dim interval1, interval2, interval3 As Integer

        ' The three day limits define the boundaries of the aged buckets when calendar ageing is
        ' off.
        interval1 = CInt(OptionsForm.nudPeriod1.Value)
        interval2 = CInt(OptionsForm.nudPeriod2.Value)
        interval3 = CInt(OptionsForm.nudPeriod3.Value)

        Dim Label1, Label2, Label3, Label4 As String

        Label1 = ""
        Label2 = ""
        Label3 = ""
        Label4 = ""

        If OptionsForm.chkUseCalAge.Checked = True Then
            'Calendar age
            Label1 = Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM")
            ' Calendar mode names each column after a month counting back from the as-at date,
            ' e.g. an as-at date in March gives February, January, December, then Older.
            Label2 = Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM")
            Label3 = Format(DateAdd(DateInterval.Month, -3, OptionsForm.dtpAsAt.Value), "MMMM")
            Label4 = "Older"
        Else
            'Days old
            Label1 = "1 - " & interval1 & " " & "Over"
            ' Each bucket starts one day after the previous limit, e.g. limits 30, 60 and 90 give
            ' "1 - 30 Over", "31 - 60 Over", "61 - 90 Over" and "91+ Over".
            Label2 = interval1 + 1 & " - " & interval2 & " " & "Over"
            Label3 = interval2 + 1 & " - " & interval3 & " " & "Over"
            Label4 = interval3 + 1 & "+" & " " & "Over"

        End If

        aReportDTExport = New arCustAgedCS
        ' A fresh report instance is created on every call and the caller's DataSet is merged into
        ' its typed dataset.
        aReportDTExport.DsCustAgedCS1.Merge(dataSet)

        aReportDTExport.CoName.Value = PL_CurrentCompanyName
        aReportDTExport.Period2.Value = Label1
        aReportDTExport.Period3.Value = Label2
        aReportDTExport.Period4.Value = Label3
        aReportDTExport.Period5.Value = Label4
        ' The allocation option's checked state is passed straight to the report's Subtotal
        ' parameter.
        aReportDTExport.Subtotal.Value = OptionsForm.optAllocation.Checked

        'report footer
        aReportDTExport.ReportFooter.Value = PL_ReportFooter

        aReportDTExport.DecimalPlaces.Value = PL_CurrencyDecimal 'pass the digit  for the currency

        Dim txtTemplate As New GrapeCity.ActiveReports.SectionReportModel.TextBox
        Dim lblTemplate As New GrapeCity.ActiveReports.SectionReportModel.Label

        'needs to set the wrapped after loading the dataset
        For i As Integer = 0 To aReportDTExport.Sections.Count - 1
            ' Every control in every section is checked, and a control matches on its short type
            ' name alone, so any type named TextBox or Label gets word wrap.
            For ii As Integer = 0 To aReportDTExport.Sections(i).Controls.Count - 1
                'textbox's WrapMode allows expand to next line
                If aReportDTExport.Sections(i).Controls(ii).GetType.Name = "TextBox" Then
                    CType(aReportDTExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.TextBox).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If

                'label's WrapMode allows expand to next line
                If aReportDTExport.Sections(i).Controls(ii).GetType.Name = "Label" Then
                    CType(aReportDTExport.Sections(i).Controls(ii), GrapeCity.ActiveReports.SectionReportModel.Label).WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                End If
            Next
        Next

        ' The handler is attached before Run so that it fires for every page, including the first.
        AddHandler aReportDTExport.PageStart, AddressOf Me.RemovePageHeader
        aReportDTExport.Run()

    End Sub

    Public Sub RemovePageHeader(sender As Object, e As System.EventArgs)
        'Remove page header for pageheader from appearing from page 2 onwards
        reportPageCount += 1
        ' The first page keeps Section2, and every page from the second onward hides it.
        If reportPageCount > 1 Then
            'pg onward set pageheader invi
            TryCast(sender, arCustAgedCS).Sections.Item("Section2").Visible = False

        End If
        ' These two hides run on every page, so Section5 and the ReportInfo1 control never show,
        ' even on page 1.
        TryCast(sender, arCustAgedCS).Sections.Item("Section5").Visible = False
        TryCast(sender, arCustAgedCS).Sections.Item("Section2").Controls.Item("ReportInfo1").Visible = False
    End Sub
#End Region
End Class
End Namespace
