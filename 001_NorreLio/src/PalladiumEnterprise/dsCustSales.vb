Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the customer and sales person sales per line (arCustSales, arPersonsSales): table
''' tblCustSales, one row per invoice line in the column order frmRptCustSales and
''' frmRptPersonsSales fill it (customer or sales person, date, item, description, document,
''' reference, journal, quantity, unit price, line total).
''' </summary>
Public Class dsCustSales
    Inherits System.Data.DataSet

    Private ReadOnly _tblCustSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCustSales"
        _tblCustSales = New System.Data.DataTable("tblCustSales")
        _tblCustSales.Columns.Add("Name", GetType(String))
        _tblCustSales.Columns.Add("Date", GetType(Date))
        _tblCustSales.Columns.Add("PartNumber", GetType(String))
        _tblCustSales.Columns.Add("PartDesc", GetType(String))
        _tblCustSales.Columns.Add("DocNumber", GetType(String))
        _tblCustSales.Columns.Add("Reference", GetType(String))
        _tblCustSales.Columns.Add("Journal", GetType(Long))
        _tblCustSales.Columns.Add("Qty", GetType(Decimal))
        _tblCustSales.Columns.Add("UnitCost", GetType(Decimal))
        _tblCustSales.Columns.Add("TotalCost", GetType(Decimal))
        Me.Tables.Add(_tblCustSales)
    End Sub

    Public ReadOnly Property tblCustSales As System.Data.DataTable
        Get
            Return _tblCustSales
        End Get
    End Property
End Class
End Namespace
