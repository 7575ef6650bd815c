Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory sales detail report (arInvSales): table tblInvSales, one row per invoice
''' line that frmRptInvSales fills by position: item, date, document and journal, quantity, revenue,
''' cost, profit, markup in percent, the grouping the report sorts on and the location.
''' </summary>
Public Class dsInvSales
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSales"
        _tblInvSales = New System.Data.DataTable("tblInvSales")
        With _tblInvSales.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("JournalDate", GetType(Date))
            .Add("Source", GetType(String))
            .Add("Journal", GetType(Integer))
            .Add("Qty", GetType(Decimal))
            .Add("Revenue", GetType(Decimal))
            .Add("COGS", GetType(Decimal))
            .Add("Profit", GetType(Decimal))
            .Add("Markup", GetType(Decimal))
            .Add("Grouping", GetType(String))
            .Add("strDeptName", GetType(String))
        End With
        Me.Tables.Add(_tblInvSales)
    End Sub

    Public ReadOnly Property tblInvSales As System.Data.DataTable
        Get
            Return _tblInvSales
        End Get
    End Property
End Class
End Namespace
