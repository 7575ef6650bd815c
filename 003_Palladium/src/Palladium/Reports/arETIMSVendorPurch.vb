' Sets how a section report displays numbers and blanks at run time. When the report starts, it
' picks number formats for the taxable amount and VAT from a decimal-places field. As each detail
' row and footer is formatted, empty unit codes and zero cost totals are printed as a dash.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Extensibility.Section
Namespace Palladium.Reports
Public Class arETIMSVendorPurch

    Private Sub arETIMSVendorPurch_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two decimals; any other value falls to whole-number
        ' formatting.
        If DecimalPlaces.Value = 2 Then
            TaxbleAmount1.OutputFormat = "#,##0.00"
            VAT1.OutputFormat = "#,##0.00"
        Else
            TaxbleAmount1.OutputFormat = "#,##0"
            VAT1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Runs for each detail row, so an empty code shows as a dash instead of a blank cell.
        If pkgUnitCd1.Value = Nothing Then
            pkgUnitCd1.Text = "-"
        End If

        If qtyUnitCd1.Value = Nothing Then
            qtyUnitCd1.Text = "-"
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        ' A zero group total prints as a dash rather than 0.
        If SumofTotalCost1.Value = 0 Then
            SumofTotalCost1.Text = "-"
        End If

    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format

        ' The same dash rule applies to the total in this section.
        If SumofTotalCost2.Value = 0 Then
            SumofTotalCost2.Text = "-"
        End If

    End Sub

End Class
End Namespace
