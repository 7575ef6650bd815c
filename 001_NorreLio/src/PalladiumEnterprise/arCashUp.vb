' When the report footer formats, builds a doughnut chart of summed totals per payment type from
' the cash-up table; at report start, sets the number format of three total fields from a
' decimal-places value.
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
Public Class arCashUp

    Private Sub Section4_ReportFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4_ReportFooterSection2.Format

        Dim lcSeries As New GrapeCity.ActiveReports.Chart.Series
        lcSeries.Type = GrapeCity.ActiveReports.Chart.ChartType.Doughnut


        ' Passing True yields distinct payment types, giving one chart point per type.
        Dim dt As DataTable = DsCashUp1.tblCashUp.DefaultView.ToTable(True, "PaymentType")
        Dim rand As New Random
        For Each row As DataRow In dt.Rows
            Dim lnTotal As Decimal = 0
            Dim dv As New DataView(DsCashUp1.tblCashUp)
            ' Doubling single quotes keeps a type like O'Neil a valid filter string.
            dv.RowFilter = String.Format("PaymentType = '{0}'", row(0).ToString().Replace("'", "''"))
            For Each drv As DataRowView In dv
                Dim drld As DataRow = drv.Row
                lnTotal += drld("Total")
            Next


            Dim dp As New GrapeCity.ActiveReports.Chart.DataPoint
            dp.XValue = row(0)
            dp.YValues = New GrapeCity.ActiveReports.Chart.DoubleArray(New Double() {Convert.ToDouble(lnTotal)})
            dp.LegendText = String.Format("{0} - {1:#,##0.00}", row(0), lnTotal)
            ' Colours are random, so they differ between runs and two points may look alike.
            Dim col As Color = Color.FromArgb(rand.Next(0, 255), rand.Next(0, 255), rand.Next(0, 255))
            dp.Backdrop = New GrapeCity.ActiveReports.Chart.BackdropItem(col)
            lcSeries.Points.Add(dp)
        Next
        ' Clearing first leaves only this one series if the footer formats again.
        ChartControl1.Series.Clear()
        ChartControl1.Series.Add(lcSeries)

    End Sub

    Private Sub arCashUp_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any value other than 2, such as 0 or 3, gets the whole-number format.
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            SumofTotal1.OutputFormat = "#,##0.00"
            SumofTotal2.OutputFormat = "#,##0.00"
        Else
            Total1.OutputFormat = "#,##0"
            SumofTotal1.OutputFormat = "#,##0"
            SumofTotal2.OutputFormat = "#,##0"

        End If
    End Sub
End Class
End Namespace
