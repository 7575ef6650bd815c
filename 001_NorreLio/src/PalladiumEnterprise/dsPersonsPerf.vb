Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales person performance per invoice (arPersonsPerf): table tblPersons in the
''' column order frmRptPersonsPerf fills it (sales person, date, invoice, customer, total sales,
''' revenue, cost of sales, gross profit, margin %).
''' </summary>
Public Class dsPersonsPerf
    Inherits System.Data.DataSet

    Private ReadOnly _tblPersons As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPersonsPerf"
        _tblPersons = New System.Data.DataTable("tblPersons")
        _tblPersons.Columns.Add("SalesPerson", GetType(String))
        _tblPersons.Columns.Add("Date", GetType(Date))
        _tblPersons.Columns.Add("Document", GetType(String))
        _tblPersons.Columns.Add("Customer", GetType(String))
        _tblPersons.Columns.Add("TotalSales", GetType(Decimal))
        _tblPersons.Columns.Add("Revenue", GetType(Decimal))
        _tblPersons.Columns.Add("COGS", GetType(Decimal))
        _tblPersons.Columns.Add("GP", GetType(Decimal))
        _tblPersons.Columns.Add("Margin", GetType(Decimal))
        Me.Tables.Add(_tblPersons)
    End Sub

    Public ReadOnly Property tblPersons As System.Data.DataTable
        Get
            Return _tblPersons
        End Get
    End Property
End Class
End Namespace
