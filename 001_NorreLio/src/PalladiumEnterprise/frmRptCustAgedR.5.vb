' Completes the aged customer report form: it hides sections of the rendered report, exports the
' report, carries the report options into a new instance of the form, and reacts to hyperlinks
' clicked in the viewer. Three flags, blnShowForeignDD, blnSummaryDD and blnSortNumberDD, select
' one of eight report types. The same selection decides which type RemovePageHeader casts its
' sender to and which export instance Excel reads. The option-taking constructor copies every
' option into the DD fields, and these same fields are read by RemovePageHeader, the Excel export
' and the drill-down. A hyperlink in a summary report opens another instance of this form for one
' customer, while a hyperlink in a detailed report opens the matching document form.
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Export.Word
Imports GrapeCity.ActiveReports.Export.Excel
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Runtime.InteropServices
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustAgedR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only RemovePageHeader changes this value, and it only increments it. From the second call
    ''' onward, sections 0 and 1 of the report are hidden.
    ''' </summary>
    Dim reportPageCount As Integer = 0


    ''' <summary>
    ''' Sender must be the report type that the three DD flags select. For any other type, TryCast
    ''' returns Nothing and the next member access throws NullReferenceException. Each call adds one
    ''' to reportPageCount and hides sections 1 and 0 once the count passes one. Every call also
    ''' hides Section5 and the ReportInfo1 control in Section2. Example: on the first call the count
    ''' becomes 1, so sections 0 and 1 stay visible; on the second call it becomes 2 and both are
    ''' hidden.
    ''' </summary>
    Public Sub RemovePageHeader(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not blnShowForeignDD Then
            If blnSummaryDD Then
                If blnSortNumberDD Then ' By Account
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGSum).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGSum).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGSum).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGSum).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else ' By name
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGSumByName).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGSumByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGSumByName).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGSumByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            Else
                If blnSortNumberDD Then ' By account
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRG).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRG).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRG).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRG).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else ' By name
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGByName).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGByName).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            End If
        Else
            ' Foreign-currency variants. The by-name summary and both detailed variants also hide
            ' Section4, but the by-account summary does not.
            If blnSummaryDD Then
                If blnSortNumberDD Then ' By Account
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGSumF).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGSumF).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGSumF).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGSumF).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else ' By name
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGSumFByName).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGSumFByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGSumFByName).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGSumFByName).Sections("Section4").Visible = False
                    TryCast(sender, arCustAgedRGSumFByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            Else
                If blnSortNumberDD Then ' by account
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGF).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGF).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGF).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGF).Sections("Section4").Visible = False
                    TryCast(sender, arCustAgedRGF).Sections("Section2").Controls("ReportInfo1").Visible = False
                Else ' by name
                    reportPageCount += 1

                    If reportPageCount > 1 Then
                        TryCast(sender, arCustAgedRGFByName).Sections(1).Visible = False
                        TryCast(sender, arCustAgedRGFByName).Sections(0).Visible = False
                    End If
                    TryCast(sender, arCustAgedRGFByName).Sections("Section5").Visible = False
                    TryCast(sender, arCustAgedRGFByName).Sections("Section4").Visible = False
                    TryCast(sender, arCustAgedRGFByName).Sections("Section2").Controls("ReportInfo1").Visible = False
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' PDF and Word both export Viewer1.Document, the report as it is shown. The title is the
    ''' current company name, a spaced hyphen, then the form caption; for example, company A and
    ''' caption B give "A - B".
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        ' Same title as the PDF and Word exports; only the document source differs.
        Dim strTitle As String = String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)


        ' Excel uses the separate export report instances, not Viewer1.Document as PDF and Word
        ' do. The flags LoadReportToExport built one with pick it (a drill-down form keeps those
        ' passed to its constructor), so changes made in the options form since, and then
        ' cancelled, do not apply.
        If Not blnShowForeignDD Then
            ' Summary reports come from the G-named export instances and detailed ones from the
            ' DTG-named ones, with F marking the foreign variants. The flags choose here exactly
            ' as in RemovePageHeader, so the two selections must stay in step.
            If blnSummaryDD Then
                If blnSortNumberDD Then
                    clExportReports.arSectionExportToExcel(strTitle, aReportGExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(strTitle, aReportGByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                If blnSortNumberDD Then
                    clExportReports.arSectionExportToExcel(strTitle, aReportDTGExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(strTitle, aReportDTGByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        Else
            If blnSummaryDD Then
                If blnSortNumberDD Then
                    clExportReports.arSectionExportToExcel(strTitle, aReportGFExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(strTitle, aReportGFByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            Else
                If blnSortNumberDD Then
                    clExportReports.arSectionExportToExcel(strTitle, aReportDTGFExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                Else
                    clExportReports.arSectionExportToExcel(strTitle, aReportDTGFByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)
                End If
            End If
        End If

    End Sub
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    ''' <summary>
    ''' Centers on the screen, whereas the option-taking constructor centers on its parent. No DD
    ''' field is assigned here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToScreen()

    End Sub

    ''' <summary>
    ''' Copies each option into its DD field, so RemovePageHeader, the Excel export and any further
    ''' drill-down from this form all work from these values.
    ''' </summary>
    Public Sub New(ByVal Customer As String, ByVal Period1 As Integer, ByVal Period2 As Integer, ByVal Period3 As Integer, ByVal Days As Integer, ByVal CalcAge As Boolean, ByVal AsAt As Date, ByVal ShowDoc As Boolean, ByVal ShowForeign As Boolean, ByVal SortNumber As Boolean, ByVal Allocation As Boolean, ByVal NetValue As Boolean, ByVal ShowDue As Boolean, ByVal Term As String, ByVal AllowReceiptsToSalesOrders As Boolean, ByVal Summary As Boolean, ByVal blnGroupByTermsDD As Boolean, ByVal ActiveWrap As Boolean, ByVal DrillDown As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CenterToParent()
        ' The caller decides the flag; the drill-down in Viewer1_HyperLink passes True.
        blnDrillDown = DrillDown
        strCustomerDD = Customer
        intPeriod1DD = Period1
        intPeriod2DD = Period2
        intPeriod3DD = Period3
        intDaysDD = Days
        blnCalcAgeDD = CalcAge
        dtAsAtDD = AsAt
        blnSummaryDD = Summary
        blnShowDocDD = ShowDoc
        blnShowForeignDD = ShowForeign
        blnSortNumberDD = SortNumber
        blnAllocationDD = Allocation
        blnNetValueDD = NetValue
        blnShowDueDD = ShowDue
        strTermDD = Term
        blnAllowReceiptsToSalesOrdersDD = AllowReceiptsToSalesOrders
        ' The parameter has the same name as the field, so Me. is needed. Without it the parameter
        ' would be assigned to itself and the field would keep its previous value.
        Me.blnGroupByTermsDD = blnGroupByTermsDD
        blnActiveWrapDD = ActiveWrap
    End Sub

    ''' <summary>
    ''' The branch depends on which report fields are set. If any detailed report (DTG names)
    ''' exists, the link is read as a document number. Otherwise, if any summary report exists, the
    ''' link is read as a customer code. When both kinds exist, the detailed branch runs. Or
    ''' evaluates every operand, which is harmless here because each one is only a Nothing test.
    ''' </summary>
    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink

        ''Handle the incoming hyperlink
        If aReportDTG IsNot Nothing Or aReportDTGByName IsNot Nothing Or aReportDTGF IsNot Nothing Or aReportDTGFByName IsNot Nothing Then
            ' The leading two characters pick the form, and the whole link, prefix included, is
            ' passed to the loader. For example, a link starting with "IN" opens an invoice form
            ' and hands that full text to LoadInv. StartsWith here is case-sensitive, and a link
            ' matching none of the six prefixes does nothing.
            If e.HyperLink.StartsWith("IN") Then
                Dim frmSales As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                frmSales.Show()
                frmSales.LoadInv(e.HyperLink)
            ElseIf e.HyperLink.StartsWith("CN") Then
                Dim frmSales As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")
                frmSales.Show()
                frmSales.LoadInv(e.HyperLink)
            ElseIf e.HyperLink.StartsWith("CR") Then
                Dim frmSales As New frmSales(frmSales.SalesType.CreditRequest, False, False, False, "", "")
                frmSales.Show()
                ' Credit requests and sales orders load through LoadDocument rather than LoadInv.
                frmSales.LoadDocument(e.HyperLink)
            ElseIf e.HyperLink.StartsWith("SO") Then
                Dim frmSales As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                frmSales.Show()
                frmSales.LoadDocument(e.HyperLink)
            ElseIf e.HyperLink.StartsWith("JE") Then
                Dim frmJournalEntry As New frmJournalEntry
                frmJournalEntry.Show()
                frmJournalEntry.LoadDocument(e.HyperLink)
            ElseIf e.HyperLink.StartsWith("RC") Then
                Dim frmReceipts As New frmReceipts
                frmReceipts.Show()
                frmReceipts.LoadRC(0, e.HyperLink, False)
            End If
        ElseIf aReportG IsNot Nothing Or aReportGByName IsNot Nothing Or aReportGF IsNot Nothing Or aReportGFByName IsNot Nothing Then

            ' This also marks the current form as drill-down until the next Redo; the new form
            ' gets the flag and runs from the DD fields.
            blnDrillDown = True

            ' The link text becomes the customer for the new form. It also overwrites this form's
            ' own strCustomerDD.
            strCustomerDD = e.HyperLink
            ' Every other option is the one RefreshForm built the report on screen from, so changes
            ' made in the options form since, and then cancelled, do not apply to the drill-down.
            ' Arguments are positional. Summary comes after AllowReceiptsToSalesOrders, not in
            ' field order, so keep this call in step with the constructor signature.
            Dim frmRptCustAgedRDD As New frmRptCustAgedR(strCustomerDD, intPeriod1DD, intPeriod2DD, intPeriod3DD, intDaysDD, blnCalcAgeDD, dtAsAtDD, blnShowDocDD, blnShowForeignDD, blnSortNumberDD, blnAllocationDD, blnNetValueDD, blnShowDueDD, strTermDD, blnAllowReceiptsToSalesOrdersDD, blnSummaryDD, blnGroupByTermsDD, blnActiveWrapDD, blnDrillDown)
            ' Show is modeless, so this form stays usable while the drill-down is open.
            frmRptCustAgedRDD.Show()

        End If

    End Sub

End Class
End Namespace
