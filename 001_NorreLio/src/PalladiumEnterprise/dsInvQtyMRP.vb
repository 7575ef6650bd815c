Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory quantities report with bills of materials exploded (arInvQtyMRPSum):
''' tblComponents, one row per item with what its manufactured parents take from it (OnManuf,
''' Manufacturing), and tblManufacturedItems, one row per bill of materials line (parent, component,
''' the parent's allocated and to-order quantities, quantity used and the bill's quantity), in the
''' column order frmRptInvQty fills them.
''' </summary>
Public Class dsInvQtyMRP
    Inherits System.Data.DataSet

    Private ReadOnly _tblComponents As System.Data.DataTable
    Private ReadOnly _tblManufacturedItems As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvQtyMRP"
        _tblComponents = New System.Data.DataTable("tblComponents")
        _tblComponents.Columns.Add("PartNumber", GetType(String))
        _tblComponents.Columns.Add("Description", GetType(String))
        _tblComponents.Columns.Add("TotalOnHand", GetType(Decimal))
        _tblComponents.Columns.Add("MinLevel", GetType(Decimal))
        _tblComponents.Columns.Add("OnOrder", GetType(Decimal))
        _tblComponents.Columns.Add("OnSO", GetType(Decimal))
        _tblComponents.Columns.Add("OnManuf", GetType(Decimal))
        _tblComponents.Columns.Add("Manufacturing", GetType(Decimal))
        _tblComponents.Columns.Add("Grouping", GetType(String))
        _tblComponents.Columns.Add("MaxLevel", GetType(Decimal))
        _tblComponents.Columns.Add("ToOrder", GetType(Decimal))
        _tblComponents.Columns.Add("EconomicOrderQty", GetType(Decimal))
        _tblComponents.Columns.Add("MinimumOrderQuantity", GetType(Decimal))
        _tblComponents.Columns.Add("MinimumLevel", GetType(Decimal))
        _tblComponents.Columns.Add("TransferOrder", GetType(Decimal))
        _tblComponents.Columns.Add("GoodsInTransit", GetType(Decimal))
        Me.Tables.Add(_tblComponents)
        _tblManufacturedItems = New System.Data.DataTable("tblManufacturedItems")
        _tblManufacturedItems.Columns.Add("PartNumber", GetType(String))
        _tblManufacturedItems.Columns.Add("ItemNumber", GetType(String))
        _tblManufacturedItems.Columns.Add("OnSO", GetType(Decimal))
        _tblManufacturedItems.Columns.Add("ToOrder", GetType(Decimal))
        _tblManufacturedItems.Columns.Add("QtyToUse", GetType(Decimal))
        _tblManufacturedItems.Columns.Add("BOMQty", GetType(Decimal))
        Me.Tables.Add(_tblManufacturedItems)
    End Sub

    Public ReadOnly Property tblComponents As System.Data.DataTable
        Get
            Return _tblComponents
        End Get
    End Property

    Public ReadOnly Property tblManufacturedItems As System.Data.DataTable
        Get
            Return _tblManufacturedItems
        End Get
    End Property
End Class
End Namespace
