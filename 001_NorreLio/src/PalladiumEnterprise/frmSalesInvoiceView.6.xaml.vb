Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports NorreLio.PalladiumEnterprise.GlobalVariables
Imports ExpertDecision.CommonLibrary.ApplicationManager
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Data.DataTable

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesInvoiceView
    Inherits System.Windows.Window

End Class


End Namespace
