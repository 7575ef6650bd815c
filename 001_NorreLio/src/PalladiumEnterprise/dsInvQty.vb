Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory quantities detail report (arInvQty): table tblInvQty, one row per item
''' and location, in the column order frmRptInvQty fills it (on hand, reorder point, on order, on
''' sales orders, to order, the preferred vendor as grouping, manufacturing, levels and order
''' quantities, transfer orders, goods in transit).
''' </summary>
Public Class dsInvQty
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvQty As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvQty"
        _tblInvQty = New System.Data.DataTable("tblInvQty")
        _tblInvQty.Columns.Add("PartNumber", GetType(String))
        _tblInvQty.Columns.Add("Description", GetType(String))
        _tblInvQty.Columns.Add("Location", GetType(String))
        _tblInvQty.Columns.Add("TotalOnHand", GetType(Decimal))
        _tblInvQty.Columns.Add("MinLevel", GetType(Decimal))
        _tblInvQty.Columns.Add("OnOrder", GetType(Decimal))
        _tblInvQty.Columns.Add("OnSO", GetType(Decimal))
        _tblInvQty.Columns.Add("ToOrder", GetType(Decimal))
        _tblInvQty.Columns.Add("Grouping", GetType(String))
        _tblInvQty.Columns.Add("Manufacture", GetType(Decimal))
        _tblInvQty.Columns.Add("MaxLevel", GetType(Decimal))
        _tblInvQty.Columns.Add("MinQty", GetType(Decimal))
        _tblInvQty.Columns.Add("EconomicOrderQty", GetType(Decimal))
        _tblInvQty.Columns.Add("MinimumOrderQuantity", GetType(Decimal))
        _tblInvQty.Columns.Add("MinimumLevel", GetType(Decimal))
        _tblInvQty.Columns.Add("TransferOrder", GetType(Decimal))
        _tblInvQty.Columns.Add("GoodsInTransit", GetType(Decimal))
        Me.Tables.Add(_tblInvQty)
    End Sub

    Public ReadOnly Property tblInvQty As System.Data.DataTable
        Get
            Return _tblInvQty
        End Get
    End Property
End Class
End Namespace
