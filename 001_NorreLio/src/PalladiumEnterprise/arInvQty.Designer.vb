Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
#Region "DataDynamics ActiveReports Dynamic Designer Assembly"

    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class arInvQty
        Inherits GrapeCity.ActiveReports.SectionReport

        Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
        Friend WithEvents ReportPara As GrapeCity.ActiveReports.SectionReportModel.Parameter
        Friend WithEvents ReportFooter As GrapeCity.ActiveReports.SectionReportModel.Parameter
        Friend WithEvents DsInvQty1 As dsInvQty

        Public Sub New()
            MyBase.New()
            Me.InitializeComponent()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            MyBase.Dispose(disposing)
        End Sub

    End Class
#End Region
End Namespace
