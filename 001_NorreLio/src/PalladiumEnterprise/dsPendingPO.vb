Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending purchase orders report (arPendingPO): table tblPendingPO, one row per
''' open order line (vendor, order, dates, order total, value still to receive, part, unit, quantity
''' ordered and outstanding), in the column order frmRptPendingPO fills it.
''' </summary>
Public Class dsPendingPO
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingPO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingPO"
        _tblPendingPO = New System.Data.DataTable("tblPendingPO")
        _tblPendingPO.Columns.Add("Name", GetType(String))
        _tblPendingPO.Columns.Add("DocNumber", GetType(String))
        _tblPendingPO.Columns.Add("Date", GetType(Date))
        _tblPendingPO.Columns.Add("Required", GetType(Date))
        _tblPendingPO.Columns.Add("Total", GetType(Decimal))
        _tblPendingPO.Columns.Add("Remain", GetType(Decimal))
        _tblPendingPO.Columns.Add("PartNumber", GetType(String))
        _tblPendingPO.Columns.Add("BuyUnit", GetType(String))
        _tblPendingPO.Columns.Add("BuyQty", GetType(Decimal))
        _tblPendingPO.Columns.Add("QtyRemaining", GetType(Decimal))
        _tblPendingPO.Columns.Add("PartDesc", GetType(String))
        Me.Tables.Add(_tblPendingPO)
    End Sub

    Public ReadOnly Property tblPendingPO As System.Data.DataTable
        Get
            Return _tblPendingPO
        End Get
    End Property
End Class
End Namespace
