Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory ledger detail reports (arInvLedger, arInvLedgerLoc): table
''' tblInvLedger, one row per movement with the running quantity and value on hand, in the column
''' order frmRptInvLedger and frmRptInvLedgerLoc fill it.
''' </summary>
Public Class dsInvLedger
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvLedger As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvLedger"
        _tblInvLedger = New System.Data.DataTable("tblInvLedger")
        _tblInvLedger.Columns.Add("PartNumber", GetType(String))
        _tblInvLedger.Columns.Add("Description", GetType(String))
        _tblInvLedger.Columns.Add("Date", GetType(Date))
        _tblInvLedger.Columns.Add("Source", GetType(String))
        _tblInvLedger.Columns.Add("Journal", GetType(Long))
        _tblInvLedger.Columns.Add("Quantity", GetType(Decimal))
        _tblInvLedger.Columns.Add("OnHand", GetType(Decimal))
        _tblInvLedger.Columns.Add("Value", GetType(Decimal))
        _tblInvLedger.Columns.Add("Balance", GetType(Decimal))
        _tblInvLedger.Columns.Add("Grouping", GetType(String))
        _tblInvLedger.Columns.Add("SellingPrice", GetType(Decimal))
        _tblInvLedger.Columns.Add("UnitCost", GetType(Decimal))
        _tblInvLedger.Columns.Add("CustVendNum", GetType(String))
        Me.Tables.Add(_tblInvLedger)
    End Sub

    Public ReadOnly Property tblInvLedger As System.Data.DataTable
        Get
            Return _tblInvLedger
        End Get
    End Property
End Class
End Namespace
