Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the bill of materials (arBillOfMaterials): tblBillOfMaterials, one row per component
''' filled by position by frmRptBillOfMaterials (item, its description, component, its description,
''' warehouse, unit, the bill's quantity, the component quantity and last-purchase cost for it, the
''' quantity to build, the component quantity and cost for that, the moving average cost); the
''' report's per-unit and required moving-average costs are worked out from them.
''' </summary>
Public Class dsBillOfMaterials
    Inherits System.Data.DataSet

    Private ReadOnly _tblBillOfMaterials As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBillOfMaterials"
        _tblBillOfMaterials = New System.Data.DataTable("tblBillOfMaterials")
        With _tblBillOfMaterials.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strPartDesc", GetType(String))
            .Add("strCompNumber", GetType(String))
            .Add("strCompDesc", GetType(String))
            .Add("strWarehouse", GetType(String))
            .Add("strUnit", GetType(String))
            .Add("intEconAmount", GetType(Integer))
            .Add("decEconQty", GetType(Decimal))
            .Add("UnitLPCost", GetType(Decimal))
            .Add("intReqAmount", GetType(Integer))
            .Add("decReqQty", GetType(Decimal))
            .Add("decReqCost", GetType(Decimal))
            .Add("decMovAveCost", GetType(Decimal))
            .Add("UnitQty", GetType(Decimal), "decEconQty")
            .Add("UnitQtyMAC", GetType(Decimal), "decEconQty*decMovAveCost")
            .Add("ReqQtyMAC", GetType(Decimal), "decReqQty*decMovAveCost")
        End With
        Me.Tables.Add(_tblBillOfMaterials)
    End Sub

    Public ReadOnly Property tblBillOfMaterials As System.Data.DataTable
        Get
            Return _tblBillOfMaterials
        End Get
    End Property
End Class
End Namespace
