' Declares, as private WithEvents fields of the section report arProjActVSBudget, the layout's
' sections and their TextBox, Label and ReportInfo controls: a report header and footer, a page
' header and footer, one group header and footer pair, and a detail section. Because the class is
' Partial, every other part of the same class can see these fields, and that is where the controls
' must be created, placed into sections and bound. Each field is Nothing until it is assigned.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport
    ''' <summary>
    ''' Every control is declared WithEvents so that a Handles clause can bind to it. Removing
    ''' WithEvents breaks compilation of any Handles clause that names the field.
    ''' </summary>
    Private WithEvents Section3 As GrapeCity.ActiveReports.SectionReportModel.Detail
    ''' <summary>
    ''' Fourteen TextBox fields follow the Detail field, ending at RevenueVarianceValue1. A TextBox,
    ''' unlike a Label, can take its text from a DataField of the current record.
    ''' </summary>
    Private WithEvents PartNumber1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents PartDescription1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostBudgetQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostVarianceQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents CostVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueBudgetQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueVarianceQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents RevenueVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The Section numbers do not follow declaration order. Section3 is the Detail, Section1 the
    ''' report header, Section4 the report footer, Section2 the page header and Section5 the page
    ''' footer, so go by the declared type rather than the number.
    ''' </summary>
    Private WithEvents Section1 As GrapeCity.ActiveReports.SectionReportModel.ReportHeader
    Private WithEvents Section4 As GrapeCity.ActiveReports.SectionReportModel.ReportFooter
    ''' <summary>
    ''' These twelve Sumof...2 TextBoxes match the twelve Sumof...1 TextBoxes further down name for
    ''' name. An ActiveReports TextBox can total a field over a group or the whole report through
    ''' its summary settings, which a Label cannot.
    ''' </summary>
    Private WithEvents SumofCostQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostBudgetQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostBudgetValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostVarianceQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostVarianceValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueBudgetQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueBudgetValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueVarianceQty2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueVarianceValue2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents Section2 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    ''' <summary>
    ''' CoName1 is the only TextBox declared after Section2; the nine Text labels that follow it
    ''' carry fixed text.
    ''' </summary>
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' The Text label numbers skip values and are out of order. They are identifiers only, so
    ''' renaming one means updating every part of the class that refers to it.
    ''' </summary>
    Private WithEvents Text16 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text20 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text14 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text15 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text18 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text19 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text21 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text22 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Text23 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Section5 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents Text1 As GrapeCity.ActiveReports.SectionReportModel.Label
    ''' <summary>
    ''' Only one group header and footer pair is declared here, so lines are grouped at a single
    ''' level.
    ''' </summary>
    Private WithEvents GroupHeaderSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupHeader
    ''' <summary>
    ''' Text2 is the only control declared between the group header and group footer fields.
    ''' </summary>
    Private WithEvents Text2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents GroupFooterSection1 As GrapeCity.ActiveReports.SectionReportModel.GroupFooter
    ''' <summary>
    ''' This set repeats the names of the Sumof...2 set in a different order. SumofCostBudgetValue1
    ''' comes before SumofCostValue1, and SumofCostBudgetQty1 comes after SumofRevenueValue1. Fields
    ''' without initializers carry no meaning in their order.
    ''' </summary>
    Private WithEvents SumofCostQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostVarianceQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofCostBudgetQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueBudgetQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueBudgetValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueVarianceQty1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents SumofRevenueVarianceValue1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    ''' <summary>
    ''' A ReportInfo control gets its text from report run information, such as page numbers or the
    ''' run date, according to its format string rather than from a data field.
    ''' </summary>
    Private WithEvents ReportInfo1 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    Private WithEvents ReportInfo2 As GrapeCity.ActiveReports.SectionReportModel.ReportInfo
    ''' <summary>
    ''' Label1 to Label3 show fixed text only and cannot bind to data or compute totals.
    ''' </summary>
    Private WithEvents Label1 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label2 As GrapeCity.ActiveReports.SectionReportModel.Label
    Private WithEvents Label3 As GrapeCity.ActiveReports.SectionReportModel.Label
End Class
End Namespace
