Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the pending purchase quotes summary (arPendingPQSummary): table tblPendingPQ, one
''' row per open quote with its total and the value still open and its document type, in the column
''' order frmRptPendingPQ fills it.
''' </summary>
Public Class dsPendingPQSummary
    Inherits System.Data.DataSet

    Private ReadOnly _tblPendingPQ As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPendingPQSummary"
        _tblPendingPQ = New System.Data.DataTable("tblPendingPQ")
        _tblPendingPQ.Columns.Add("Name", GetType(String))
        _tblPendingPQ.Columns.Add("DocNumber", GetType(String))
        _tblPendingPQ.Columns.Add("Date", GetType(Date))
        _tblPendingPQ.Columns.Add("Required", GetType(Date))
        _tblPendingPQ.Columns.Add("Total", GetType(Decimal))
        _tblPendingPQ.Columns.Add("Remain", GetType(Decimal))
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
