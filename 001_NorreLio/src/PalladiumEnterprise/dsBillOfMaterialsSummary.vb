' Builds a one-table DataSet whose typed columns all exist from construction, so callers only add
' rows and reach the table through one read-only property.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the bill of materials' summary of components (arBillOfMaterialsSR):
''' tblSummaryOfComponents, one row per component and warehouse filled by position by
''' frmRptBillOfMaterials.
''' </summary>
Public Class dsBillOfMaterialsSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblSummaryOfComponents As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBillOfMaterialsSummary"
        _tblSummaryOfComponents = New System.Data.DataTable("tblSummaryOfComponents")
        ' The order here is the row layout: a value array's fifth entry lands in decQty, so
        ' inserting or moving a column shifts every later value.
        With _tblSummaryOfComponents.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strPartDescription", GetType(String))
            .Add("strWarehouse", GetType(String))
            .Add("strUnit", GetType(String))
            .Add("decQty", GetType(Decimal))
            .Add("decCost", GetType(Decimal))
            .Add("decOnHand", GetType(Decimal))
            .Add("decPurchaseOrder", GetType(Decimal))
            .Add("decSalesOrder", GetType(Decimal))
            .Add("decReorder", GetType(Decimal))
            .Add("decToOrder", GetType(Decimal))
            .Add("decManufacture", GetType(Decimal))
        End With
        ' Registering it under the name given above lets code find it as
        ' Tables("tblSummaryOfComponents").
        Me.Tables.Add(_tblSummaryOfComponents)
    End Sub

    ''' <summary>
    ''' Returns the same instance held in Tables, so rows added through it show up in the DataSet.
    ''' </summary>
    Public ReadOnly Property tblSummaryOfComponents As System.Data.DataTable
        Get
            Return _tblSummaryOfComponents
        End Get
    End Property
End Class
End Namespace
