Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales summary reports (arSalesSummary, arSalesSummaryByCustomer): table
''' tblSalesSummary, one row per sales document (date, number, customer, reference, amounts
''' excluding tax, tax, including tax), in the column order frmRptSalesSummary fills it.
''' </summary>
Public Class dsSalesSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblSalesSummary As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSalesSummary"
        _tblSalesSummary = New System.Data.DataTable("tblSalesSummary")
        _tblSalesSummary.Columns.Add("Date", GetType(Date))
        _tblSalesSummary.Columns.Add("Document", GetType(String))
        _tblSalesSummary.Columns.Add("Name", GetType(String))
        _tblSalesSummary.Columns.Add("Reference", GetType(String))
        _tblSalesSummary.Columns.Add("Excl", GetType(Decimal))
        _tblSalesSummary.Columns.Add("Tax", GetType(Decimal))
        _tblSalesSummary.Columns.Add("Incl", GetType(Decimal))
        Me.Tables.Add(_tblSalesSummary)
    End Sub

    Public ReadOnly Property tblSalesSummary As System.Data.DataTable
        Get
            Return _tblSalesSummary
        End Get
    End Property
End Class
End Namespace
