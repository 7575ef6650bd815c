' Builds an empty data set holding one typed table of branch transfer order lines. The constructor
' fixes the schema, and callers reach the table through the read-only property to add rows. Since
' rows are filled by position, the order of the Add calls here is the contract with the filling
' code.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of a printed branch transfer order (frmInvAdjustments.uFillDataBTO): table
''' tblBranchTransferOrder, one row per order line, with the columns its query selects.
''' </summary>
Public Class dsInvBranchTransferOrder
    Inherits System.Data.DataSet

    Private ReadOnly _tblBranchTransferOrder As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvBranchTransferOrder"
        _tblBranchTransferOrder = New System.Data.DataTable("tblBranchTransferOrder")
        _tblBranchTransferOrder.Columns.Add("strPartNumber", GetType(String))
        _tblBranchTransferOrder.Columns.Add("strDesc", GetType(String))
        _tblBranchTransferOrder.Columns.Add("decQty", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decUnitCost", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decAmount", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decOnHand", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decAvail", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decMaxLevel", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decOnOrder", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decTotal", GetType(Decimal))
        ' The three FromLoc columns come after decQtyRemaining. Inserting a column anywhere before
        ' them moves every later value one slot when rows are filled by position.
        _tblBranchTransferOrder.Columns.Add("decQtyRemaining", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decOnHandFromLoc", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decAvailFromLoc", GetType(Decimal))
        _tblBranchTransferOrder.Columns.Add("decOnOrderFromLoc", GetType(Decimal))
        Me.Tables.Add(_tblBranchTransferOrder)
    End Sub

    ''' <summary>
    ''' Returns the same instance that the constructor added to Tables, so rows added through this
    ''' property are the rows the data set carries.
    ''' </summary>
    Public ReadOnly Property tblBranchTransferOrder As System.Data.DataTable
        Get
            Return _tblBranchTransferOrder
        End Get
    End Property
End Class
End Namespace
