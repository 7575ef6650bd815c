' Handles the export menu and hyperlink drill-down for a vendor aged report form. The Word and PDF
' exports send the viewer's displayed document, titled with the current company name and the form
' caption. The Excel export instead picks one of eight separate export documents from three flags:
' foreign currency, summary or detail, and sort by number or by name. Those flags come from the
' options form, except in a drill-down form, where the values already set are kept. A link in a
' detail report opens the source document. A link in a summary report opens a new instance of this
' form for the clicked vendor, using the settings the current report was shown with.
Imports System.ComponentModel
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptVendorAgedR
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Other Variables "
    ''' <summary>
    ''' The hyperlink handler copies these Shown values into the drill-down values, so a child
    ''' report repeats the settings of the report on screen even if the options form has changed
    ''' since.
    ''' </summary>
    Private ShownPeriod1 As Integer
    Private ShownPeriod2 As Integer
    Private ShownPeriod3 As Integer
    Private ShownDays As Integer
    Private ShownCalcAge As Boolean
    Private ShownAsAt As Date
    Private ShownSummary As Boolean
    Private ShownShowDoc As Boolean
    Private ShownShowForeign As Boolean
    Private ShownSortNumber As Boolean
    Private ShownTerm As String
    Private ShownGroupByTerms As Boolean
#End Region

    ''' <summary>
    ''' Differs from the Word export handler only in the third argument, which is True here and
    ''' False there.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        Call clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        Dim strSheetName As String = String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text)

        ' In a drill-down form the flags keep the values passed in, so the export matches the
        ' report on screen rather than the options form.
        If blnDrillDown = False Then
            blnSummaryDD = Me.OptionsForm.optSummary.Checked
            blnShowForeignDD = Me.OptionsForm.chkShowForeign.Checked
            blnSortNumberDD = Me.OptionsForm.optSortNumber.Checked

        End If
        ' Detail documents carry DT in their names and foreign ones F. For example, foreign on,
        ' summary off and number sort off gives aReportDTGFByNameExport.
        If blnShowForeignDD Then
            If blnSummaryDD Then
                If blnSortNumberDD Then

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportGFExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                Else

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportGFByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                End If

            Else
                If blnSortNumberDD Then

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportDTGFExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                Else

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportDTGFByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                End If
            End If

        Else
            If blnSummaryDD Then
                If blnSortNumberDD Then

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportGExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                Else

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportGByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                End If

            Else
                If blnSortNumberDD Then

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportDTGExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                Else

                    Call clExportReports.arSectionExportToExcel(strSheetName, Me.aReportDTGByNameExport.Document, False, Nothing, "", True, "", False, clExportReports.EnumPasswordType.None)

                End If
            End If
        End If
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        Call clExportReports.arSectionExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)
    End Sub

    Private Sub Viewer1_HyperLink(ByVal sender As Object, ByVal e As GrapeCity.ActiveReports.Viewer.Win.HyperLinkEventArgs) Handles Viewer1.HyperLink
        ' The detail reports are tested first, with Or, so every operand is evaluated. If both
        ' detail and summary report objects are set, the link is treated as a detail link.
        If Not aReportDTG Is Nothing Or Not aReportDTGByName Is Nothing Or Not aReportDTGF Is Nothing Or Not aReportDTGFByName Is Nothing Then
            ' Links starting with PI and links starting with DN both open the purchase invoice
            ' form with the full link text. Each target form is shown before its document is
            ' loaded.
            If e.HyperLink.StartsWith("PI") Or e.HyperLink.StartsWith("DN") Then
                'PI
                Dim frmSrc As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                frmSrc.Show()
                frmSrc.LoadPI(e.HyperLink)

            ElseIf e.HyperLink.StartsWith("JE") Then
                Dim frmSrc As New frmJournalEntry

                frmSrc.Show()

                frmSrc.LoadDocument(e.HyperLink)

            ElseIf e.HyperLink.StartsWith("PY") Then
                Dim frmSrc As New frmPayments

                frmSrc.Show()

                ' The full link text goes as the second argument, with 0 as the first.
                frmSrc.LoadPY(0, e.HyperLink)
            End If
        ElseIf Not aReportG Is Nothing Or Not aReportGByName Is Nothing Or Not aReportGF Is Nothing Or Not aReportGFByName Is Nothing Then
            ' In a summary report the link text is taken as the vendor. ShowDue and
            ' NewPagePerVendor are read live from the options form, while the other settings come
            ' from the Shown values.
            blnDrillDown = True
            strVendorDD = e.HyperLink
            intPeriod1DD = ShownPeriod1
            intPeriod2DD = ShownPeriod2
            intPeriod3DD = ShownPeriod3
            intDaysDD = ShownDays
            blnCalcAgeDD = ShownCalcAge
            dtAsAtDD = ShownAsAt
            blnSummaryDD = ShownSummary
            blnShowDocDD = ShownShowDoc
            blnShowForeignDD = ShownShowForeign
            blnSortNumberDD = ShownSortNumber
            blnShowDueDD = Me.OptionsForm.optShowDue.Checked
            strTermDD = ShownTerm
            blnNewPagePerVendorDD = Me.OptionsForm.chkNewPagePerVendor.Checked
            blnGroupByTermsDD = ShownGroupByTerms

            ' The last argument passes the drill-down flag as True, so the new form's Excel export
            ' keeps these flags.
            Dim frmSrc As New frmRptVendorAgedR(strVendorDD, intPeriod1DD, intPeriod2DD, intPeriod3DD, intDaysDD, blnCalcAgeDD,
                                                    dtAsAtDD, blnShowDocDD, blnShowForeignDD, blnSortNumberDD, blnShowDueDD, strTermDD, blnNewPagePerVendorDD, blnGroupByTermsDD, blnSummaryDD, blnDrillDown)
            frmSrc.Show()

        End If


    End Sub
End Class
End Namespace
