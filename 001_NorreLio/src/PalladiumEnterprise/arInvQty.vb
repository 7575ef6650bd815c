' Declares the sections and controls of a GrapeCity ActiveReports section report of inventory
' quantities, and sets how their numbers are displayed when a run begins. The layout has a report
' header and footer, a page header and footer, a detail section, and two group header and footer
' pairs. The engine renders these as it reads records. The ReportStart handler runs before any of
' that, so the formats it assigns govern the figures printed in every section. The fields are
' declared WithEvents, which lets a handler bind to their events through a Handles clause.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvQty
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' The engine formats a Detail section once for each record it reads from the data source.
    ''' Controls placed on it therefore repeat once per record.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
	Private WithEvents Location1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents TotalOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents OnOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents OnSO1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents ToOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	''' <summary>
	''' A ReportHeader prints once before the first record, and the ReportFooter below prints once
	''' after the last record.
	''' </summary>
	Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
	Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
	''' <summary>
	''' Page header and footer sections repeat on every rendered page, whatever data the page holds.
	''' </summary>
	Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
	Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents Text8 As GrapeCity.ActiveReports.SectionReportModel.Label
	Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
	Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
	''' <summary>
	''' A GroupHeader starts a new group each time the value of its DataField changes between
	''' consecutive records. Records must therefore arrive sorted by that field for each value to
	''' form a single group. The matching GroupFooter closes that group.
	''' </summary>
	Private WithEvents GroupHeaderSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents GroupNameGrouping1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection2 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
	Private WithEvents Description1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
	Private WithEvents SumofTotalOnHand1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents MaxofOnOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofOnSO1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	Private WithEvents SumofToOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
	''' <summary>
	''' ReportInfo controls print values about the report itself, such as page numbers or the run
	''' time. What they show is chosen by their FormatString rather than by a data field.
	''' </summary>
	Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
	Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Manufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofManufacture1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox14 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents EconomicOrderQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MinimumOrderQuantity1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MinLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents MaxLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofEconomicOrderQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofMinOrderQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofMinLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofMaxLevel1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TransferOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents GoodsInTransit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents sumOfTransferOrder1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents sumOfGoodsInTransit1 As GrapeCity.ActiveReports.SectionReportModel.TextBox

	''' <summary>
	''' Runs once when the report starts, before any section is rendered, so these formats apply to
	''' every row and total printed. Setting them here overrides whatever format the same boxes were
	''' given at design time.
	''' </summary>
	Private Sub arInvQty_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
		' The pattern "#,##0.####" groups thousands with the current culture's separator and shows
		' up to four decimals, so the places kept by Section3_Format print: 1234.5 shows as
		' "1,234.5", 0 as "0" and -1500 as "-1,500".
		TotalOnHand1.OutputFormat = "#,##0.####"
		' Each box receives its own copy of the pattern, so changing the display means editing
		' every assignment in this handler. The trailing # places drop zeros, so 3.10 prints as
		' "3.1". The 0 before the point keeps a leading zero, so 0.5 prints as "0.5" and not ".5".
		OnOrder1.OutputFormat = "#,##0.####"
		OnSO1.OutputFormat = "#,##0.####"
        Manufacture1.OutputFormat = "#,##0.####"
		' Values with more than four decimals are rounded for display, not cut off: 2.123456
		' prints as "2.1235". OutputFormat affects display only, so this rounding does not alter
		' the value the box holds.
		EconomicOrderQty1.OutputFormat = "#,##0.####"
		MinimumOrderQuantity1.OutputFormat = "#,##0.####"
		MinLevel1.OutputFormat = "#,##0.####"
		MaxLevel1.OutputFormat = "#,##0.####"
		ToOrder1.OutputFormat = "#,##0.####"

		' Totals use the same pattern so they line up with the detail figures and keep the places
		' left by GroupFooterSection1_Format: two rows of 0.4 each total 0.8.
		SumofTotalOnHand1.OutputFormat = "#,##0.####"
		' MaxofOnOrder1 is set alongside the Sum boxes and takes the same pattern, so its figure
		' lines up with the other totals.
		MaxofOnOrder1.OutputFormat = "#,##0.####"
		SumofOnSO1.OutputFormat = "#,##0.####"
        SumofManufacture1.OutputFormat = "#,##0.####"
		SumofEconomicOrderQty1.OutputFormat = "#,##0.####"
		SumofMinOrderQty1.OutputFormat = "#,##0.####"
		SumofMinLevel1.OutputFormat = "#,##0.####"
		SumofMaxLevel1.OutputFormat = "#,##0.####"
		' Setting these totals here, before any group footer renders, means each group's figures
		' appear with the same grouping separator and decimal places as the detail rows above
		' them.
		SumofToOrder1.OutputFormat = "#,##0.####"

		' Transfer and in-transit quantities get the same display. Any box not set in this handler
		' keeps the format it was given elsewhere.
		TransferOrder1.OutputFormat = "#,##0.####"
		' Transfer and in-transit detail figures get the same four-place rounding, so 2.123456
		' here also prints as "2.1235".
		GoodsInTransit1.OutputFormat = "#,##0.####"

	End Sub

End Class
End Namespace
