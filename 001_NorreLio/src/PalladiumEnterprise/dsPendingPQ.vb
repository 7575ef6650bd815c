Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending purchase quotes report (arPendingPQ): table tblPendingPQ, one row per
''' open quote line, in the column order frmRptPendingPQ fills it (as the purchase order report,
''' plus the document type).
''' </summary>
Public Class dsPendingPQ
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingPQ As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingPQ"
        _tblPendingPQ = New System.Data.DataTable("tblPendingPQ")
        _tblPendingPQ.Columns.Add("Name", GetType(String))
        _tblPendingPQ.Columns.Add("DocNumber", GetType(String))
        _tblPendingPQ.Columns.Add("Date", GetType(Date))
        _tblPendingPQ.Columns.Add("Required", GetType(Date))
        _tblPendingPQ.Columns.Add("Total", GetType(Decimal))
        _tblPendingPQ.Columns.Add("Remain", GetType(Decimal))
        _tblPendingPQ.Columns.Add("PartNumber", GetType(String))
        _tblPendingPQ.Columns.Add("BuyUnit", GetType(String))
        _tblPendingPQ.Columns.Add("BuyQty", GetType(Decimal))
        _tblPendingPQ.Columns.Add("QtyRemaining", GetType(Decimal))
        _tblPendingPQ.Columns.Add("PartDesc", GetType(String))
        _tblPendingPQ.Columns.Add("DocType", GetType(Integer))
        Me.Tables.Add(_tblPendingPQ)
    End Sub

    Public ReadOnly Property tblPendingPQ As System.Data.DataTable
        Get
            Return _tblPendingPQ
        End Get
    End Property
End Class
End Namespace
