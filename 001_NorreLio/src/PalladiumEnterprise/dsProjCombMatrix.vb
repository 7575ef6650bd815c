Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project combined matrix (arProjCombMatrix): table tblMatrix, one row per project
''' and part with quantity and value pairs for quotes and sales orders, purchase orders, sales
''' invoices, purchase invoices and payments, the quote and invoice profits and the stock used, then
''' the issue and cost of sales pairs that make it up, in the column order frmRptPrjCombMatrix fills
''' it.
''' </summary>
Public Class dsProjCombMatrix
    Inherits System.Data.DataSet

    Private ReadOnly _tblMatrix As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjCombMatrix"
        _tblMatrix = New System.Data.DataTable("tblMatrix")
        _tblMatrix.Columns.Add("ProjectNumber", GetType(String))
        _tblMatrix.Columns.Add("ProjectName", GetType(String))
        _tblMatrix.Columns.Add("PartNumber", GetType(String))
        _tblMatrix.Columns.Add("PartDescription", GetType(String))
        _tblMatrix.Columns.Add("QuoteQty", GetType(Decimal))
        _tblMatrix.Columns.Add("QuoteValue", GetType(Decimal))
        _tblMatrix.Columns.Add("RqQty", GetType(Decimal))
        _tblMatrix.Columns.Add("RqValue", GetType(Decimal))
        _tblMatrix.Columns.Add("InvQty", GetType(Decimal))
        _tblMatrix.Columns.Add("InvValue", GetType(Decimal))
        _tblMatrix.Columns.Add("PIQty", GetType(Decimal))
        _tblMatrix.Columns.Add("PIValue", GetType(Decimal))
        _tblMatrix.Columns.Add("QuProfit", GetType(Decimal))
        _tblMatrix.Columns.Add("InvProfit", GetType(Decimal))
        _tblMatrix.Columns.Add("InventoryQty", GetType(Decimal))
        _tblMatrix.Columns.Add("InventoryValue", GetType(Decimal))
        _tblMatrix.Columns.Add("IssueQty", GetType(Decimal))
        _tblMatrix.Columns.Add("IssueValue", GetType(Decimal))
        _tblMatrix.Columns.Add("COGSQty", GetType(Decimal))
        _tblMatrix.Columns.Add("COGSValue", GetType(Decimal))
        Me.Tables.Add(_tblMatrix)
    End Sub

    Public ReadOnly Property tblMatrix As System.Data.DataTable
        Get
            Return _tblMatrix
        End Get
    End Property
End Class
End Namespace
