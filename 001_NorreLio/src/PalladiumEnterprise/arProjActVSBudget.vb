' Declares the members of a partial ActiveReports section report: its parameters, a typed dataset,
' four calculated data fields and a public reference to a second report, all shared with the rest
' of the class.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.GlobalVariables
Imports MODULE_Report_Common_Functions
Imports NorreLio.PalladiumEnterprise.Common.Utils
Imports GrapeCity.ActiveReports.Data


Namespace NorreLio.PalladiumEnterprise
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class arProjActVSBudget
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' Declared WithEvents so that event handlers elsewhere in the class can attach to these
    ''' parameters.
    ''' </summary>
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents asat As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DsProjActualVSBudget1 As dsProjActualVSBudget
    Friend WithEvents VarianceCostQty As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents VarianceCostValue As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents VarianceRevenueQty As GrapeCity.ActiveReports.Data.Field
    Friend WithEvents VarianceRevenueValue As GrapeCity.ActiveReports.Data.Field

    ''' <summary>
    ''' Public, so callers can set or read this report reference; nothing in this part assigns it.
    ''' </summary>
    Public sReport As arProjActVSBudgetProfit

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Dispose only forwards to the base report, so none of the members declared here get extra
    ''' cleanup.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
