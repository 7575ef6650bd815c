Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the item where-used report (crManItemWhereUsed): frmRptManItemWhereUsed copies its query's
''' columns by position: the component, the bill of materials it is used in, where, and the quantities.
''' </summary>
Public Class dsManItemWhereUsed
    Inherits System.Data.DataSet

    Private ReadOnly _tblManItemWhereUsed As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManItemWhereUsed"
        _tblManItemWhereUsed = New System.Data.DataTable("tblManItemWhereUsed")
        _tblManItemWhereUsed.Columns.Add("strPartNumber", GetType(String))
        _tblManItemWhereUsed.Columns.Add("strDesc", GetType(String))
        _tblManItemWhereUsed.Columns.Add("strBOMPartNumber", GetType(String))
        _tblManItemWhereUsed.Columns.Add("strBOMDesc", GetType(String))
        _tblManItemWhereUsed.Columns.Add("strWCCode", GetType(String))
        _tblManItemWhereUsed.Columns.Add("strLocation", GetType(String))
        _tblManItemWhereUsed.Columns.Add("decQtyToBuild", GetType(Decimal))
        _tblManItemWhereUsed.Columns.Add("decQtyToUse", GetType(Decimal))
        _tblManItemWhereUsed.Columns.Add("strNote", GetType(String))
        Me.Tables.Add(_tblManItemWhereUsed)
    End Sub

    Public ReadOnly Property tblManItemWhereUsed As System.Data.DataTable
        Get
            Return _tblManItemWhereUsed
        End Get
    End Property
End Class
End Namespace
