Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the project sales and purchase matrices (arProjSalesMatrix, arProjPurchMatrix):
''' table tblMatrix, one row per project and part with quantity and value pairs per document stage
''' (quote, order, invoice, still to satisfy, over-satisfied); the purchase matrix adds its cost of
''' sales pairs after them. frmRptPrjSalesMatrix and frmRptPrjPurchMatrix fill the columns by
''' position.
''' </summary>
Public Class dsProjSalesMatrix
    Inherits System.Data.DataSet

    Private ReadOnly _tblMatrix As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsProjSalesMatrix"
        _tblMatrix = New System.Data.DataTable("tblMatrix")
        _tblMatrix.Columns.Add("ProjectNumber", GetType(String))
        _tblMatrix.Columns.Add("ProjectName", GetType(String))
        _tblMatrix.Columns.Add("PartNumber", GetType(String))
        _tblMatrix.Columns.Add("PartDescription", GetType(String))
        _tblMatrix.Columns.Add("QuoteQty", GetType(Decimal))
        _tblMatrix.Columns.Add("QuoteValue", GetType(Decimal))
        _tblMatrix.Columns.Add("SoQty", GetType(Decimal))
        _tblMatrix.Columns.Add("SoValue", GetType(Decimal))
        _tblMatrix.Columns.Add("InvQty", GetType(Decimal))
        _tblMatrix.Columns.Add("InvValue", GetType(Decimal))
        _tblMatrix.Columns.Add("RemainQty", GetType(Decimal))
        _tblMatrix.Columns.Add("RemainValue", GetType(Decimal))
        _tblMatrix.Columns.Add("OverQty", GetType(Decimal))
        _tblMatrix.Columns.Add("OverValue", GetType(Decimal))
        _tblMatrix.Columns.Add("CostofSalesIssueQty", GetType(Decimal))
        _tblMatrix.Columns.Add("CostofSalesIssueVal", GetType(Decimal))
        _tblMatrix.Columns.Add("IssueQty", GetType(Decimal))
        _tblMatrix.Columns.Add("IssueValue", GetType(Decimal))
        _tblMatrix.Columns.Add("ExpenseQty", GetType(Decimal))
        _tblMatrix.Columns.Add("ExpenseValue", GetType(Decimal))
        Me.Tables.Add(_tblMatrix)
    End Sub

    Public ReadOnly Property tblMatrix As System.Data.DataTable
        Get
            Return _tblMatrix
        End Get
    End Property
End Class
End Namespace
