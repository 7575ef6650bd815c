Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending purchase orders summary (arPendingPOSummary): table tblPendingPO, one
''' row per open order with its total and the value still to receive, in the column order
''' frmRptPendingPO fills it.
''' </summary>
Public Class dsPendingPOSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingPO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingPOSummary"
        _tblPendingPO = New System.Data.DataTable("tblPendingPO")
        _tblPendingPO.Columns.Add("Name", GetType(String))
        _tblPendingPO.Columns.Add("DocNumber", GetType(String))
        _tblPendingPO.Columns.Add("Date", GetType(Date))
        _tblPendingPO.Columns.Add("Required", GetType(Date))
        _tblPendingPO.Columns.Add("Total", GetType(Decimal))
        _tblPendingPO.Columns.Add("Remain", GetType(Decimal))
        Me.Tables.Add(_tblPendingPO)
    End Sub

    Public ReadOnly Property tblPendingPO As System.Data.DataTable
        Get
            Return _tblPendingPO
        End Get
    End Property
End Class
End Namespace
