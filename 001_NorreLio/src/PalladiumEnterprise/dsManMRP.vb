' Creates, on construction, a data set of three empty tables and exposes each through its own
' read-only property: ten columns of assemblies, twenty-six of exploded component lines and
' sixteen of per-component totals. lngManBOMID appears in both the assembly and the component
' table and can tie a component line to its assembly, yet no DataRelation or key links them. No
' rows are added here; the set holds only the schema until it is filled.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the material requirements report (crManMRP): frmRptManMRP fills it by position: the
''' assemblies asked for (tblManBOM), their exploded components, labour and machinery (tblManBOMComp,
''' whose named columns are also the ones SetSummaryOfComponents bulk-copies) and the summary per
''' component (tblSummaryOfComponents, in the order of its query).
''' </summary>
Public Class dsManMRP
    Inherits System.Data.DataSet

    ''' <summary>
    ''' All three fields are ReadOnly and set once in the constructor, so each property hands back
    ''' the table already registered in Tables.
    ''' </summary>
    Private ReadOnly _tblManBOM As System.Data.DataTable
    Private ReadOnly _tblManBOMComp As System.Data.DataTable
    Private ReadOnly _tblSummaryOfComponents As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManMRP"
        _tblManBOM = New System.Data.DataTable("tblManBOM")
        ' Columns are added in the order a fill by position relies on; moving one changes its
        ' ordinal and the index of every column after it.
        _tblManBOM.Columns.Add("lngManBOMID", GetType(Long))
        _tblManBOM.Columns.Add("strPartNumber", GetType(String))
        _tblManBOM.Columns.Add("strDesc", GetType(String))
        _tblManBOM.Columns.Add("strLocation", GetType(String))
        _tblManBOM.Columns.Add("dteRevDate", GetType(Date))
        _tblManBOM.Columns.Add("decQty", GetType(Decimal))
        _tblManBOM.Columns.Add("bitInactive", GetType(Boolean))
        _tblManBOM.Columns.Add("strStockUnit", GetType(String))
        _tblManBOM.Columns.Add("decStandardCost", GetType(Decimal))
        _tblManBOM.Columns.Add("decReqQty", GetType(Decimal))
        Me.Tables.Add(_tblManBOM)
        _tblManBOMComp = New System.Data.DataTable("tblManBOMComp")
        ' Opens with the same lngManBOMID column as tblManBOM; nothing enforces that a component's
        ' ID exists in that table, so lines without a matching assembly are accepted.
        _tblManBOMComp.Columns.Add("lngManBOMID", GetType(Long))
        _tblManBOMComp.Columns.Add("intLevel", GetType(Integer))
        _tblManBOMComp.Columns.Add("strPartNumber", GetType(String))
        _tblManBOMComp.Columns.Add("strDesc", GetType(String))
        _tblManBOMComp.Columns.Add("strCompNumber", GetType(String))
        _tblManBOMComp.Columns.Add("strCompDesc", GetType(String))
        _tblManBOMComp.Columns.Add("strWCCode", GetType(String))
        _tblManBOMComp.Columns.Add("intType", GetType(Integer))
        _tblManBOMComp.Columns.Add("strLocation", GetType(String))
        _tblManBOMComp.Columns.Add("strSellUnit", GetType(String))
        _tblManBOMComp.Columns.Add("decManQty", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decEconQty", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decEconAmount", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decOrigReqQty", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decReqQty", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decReqAmount", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decMovAveCost", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decVariableCost", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decSetupCost", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decBreakdownCost", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decOtherCost", GetType(Decimal))
        ' strNote sits between the cost columns and intLineNo rather than at the end, so any
        ' positional reader must count it.
        _tblManBOMComp.Columns.Add("strNote", GetType(String))
        _tblManBOMComp.Columns.Add("intLineNo", GetType(Integer))
        _tblManBOMComp.Columns.Add("decLRCAmount", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decMACAmount", GetType(Decimal))
        _tblManBOMComp.Columns.Add("decMACAmountReq", GetType(Decimal))
        Me.Tables.Add(_tblManBOMComp)
        _tblSummaryOfComponents = New System.Data.DataTable("tblSummaryOfComponents")
        ' The summary table shares intType, strCompNumber, strCompDesc and strWCCode with
        ' tblManBOMComp but has no lngManBOMID, so its rows cannot be traced back to one assembly
        ' through this schema.
        _tblSummaryOfComponents.Columns.Add("intID", GetType(Integer))
        _tblSummaryOfComponents.Columns.Add("intType", GetType(Integer))
        _tblSummaryOfComponents.Columns.Add("strCompNumber", GetType(String))
        _tblSummaryOfComponents.Columns.Add("strCompDesc", GetType(String))
        _tblSummaryOfComponents.Columns.Add("strWCCode", GetType(String))
        ' Named strWareHouse, not strLocation as in the other two tables, so a copy that matches
        ' columns by name leaves it empty.
        _tblSummaryOfComponents.Columns.Add("strWareHouse", GetType(String))
        _tblSummaryOfComponents.Columns.Add("decCompQty", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decCompCost", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decOnHand", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decPurchaseOrder", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decSalesOrder", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decMaxLevel", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decToOrder", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decMinLevel", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decWarehouseOnHand", GetType(Decimal))
        _tblSummaryOfComponents.Columns.Add("decManufacture", GetType(Decimal))
        Me.Tables.Add(_tblSummaryOfComponents)
    End Sub

    Public ReadOnly Property tblManBOM As System.Data.DataTable
        Get
            Return _tblManBOM
        End Get
    End Property

    Public ReadOnly Property tblManBOMComp As System.Data.DataTable
        Get
            Return _tblManBOMComp
        End Get
    End Property

    ''' <summary>
    ''' Returns the same table object on each call, so rows added through it appear in Tables
    ''' without any further step.
    ''' </summary>
    Public ReadOnly Property tblSummaryOfComponents As System.Data.DataTable
        Get
            Return _tblSummaryOfComponents
        End Get
    End Property
End Class
End Namespace
