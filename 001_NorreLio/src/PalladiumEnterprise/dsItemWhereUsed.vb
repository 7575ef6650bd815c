Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the item where-used report (arItemWhereUsed): table tblItemWhereUsed, one row per
''' bill of materials that uses a chosen component, filled by position by frmRptItemWhereUsed: the
''' component, the assembly that uses it, its location, the quantity to build and the quantity used,
''' and the grouping the report sorts on.
''' </summary>
Public Class dsItemWhereUsed
    Inherits System.Data.DataSet

    Private ReadOnly _tblItemWhereUsed As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsItemWhereUsed"
        _tblItemWhereUsed = New System.Data.DataTable("tblItemWhereUsed")
        With _tblItemWhereUsed.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
            .Add("strUsedInNumber", GetType(String))
            .Add("strUsedInDesc", GetType(String))
            .Add("strLocation", GetType(String))
            .Add("intQtyToBuild", GetType(Integer))
            .Add("decQtyUsed", GetType(Decimal))
            .Add("Grouping", GetType(String))
        End With
        Me.Tables.Add(_tblItemWhereUsed)
    End Sub

    Public ReadOnly Property tblItemWhereUsed As System.Data.DataTable
        Get
            Return _tblItemWhereUsed
        End Get
    End Property
End Class
End Namespace
