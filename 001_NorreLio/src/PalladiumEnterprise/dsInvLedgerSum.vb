Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory ledger summary reports (arInvLedgerSum, arInvLedgerLocSum): table
''' tblInvLedger, one row per item with its opening, in, out and closing quantity and value, in the
''' column order frmRptInvLedger and frmRptInvLedgerLoc fill it.
''' </summary>
Public Class dsInvLedgerSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvLedger As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvLedgerSum"
        _tblInvLedger = New System.Data.DataTable("tblInvLedger")
        _tblInvLedger.Columns.Add("PartNumber", GetType(String))
        _tblInvLedger.Columns.Add("Description", GetType(String))
        _tblInvLedger.Columns.Add("OpenQty", GetType(Decimal))
        _tblInvLedger.Columns.Add("QtyIn", GetType(Decimal))
        _tblInvLedger.Columns.Add("QtyOut", GetType(Decimal))
        _tblInvLedger.Columns.Add("OnHand", GetType(Decimal))
        _tblInvLedger.Columns.Add("OpenVal", GetType(Decimal))
        _tblInvLedger.Columns.Add("ValIn", GetType(Decimal))
        _tblInvLedger.Columns.Add("ValOut", GetType(Decimal))
        _tblInvLedger.Columns.Add("Balance", GetType(Decimal))
        _tblInvLedger.Columns.Add("Grouping", GetType(String))
        Me.Tables.Add(_tblInvLedger)
    End Sub

    Public ReadOnly Property tblInvLedger As System.Data.DataTable
        Get
            Return _tblInvLedger
        End Get
    End Property
End Class
End Namespace
