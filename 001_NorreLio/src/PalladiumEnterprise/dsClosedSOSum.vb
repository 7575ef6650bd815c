Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the lost and cancelled sales documents summary (arClosedSOSum,
''' arCancelledSalesDocumentsSum): table tblClosedSO, one row per document in the column order
''' frmRptClosedSO and frmRptCancelledSalesDocuments fill it (customer, document, date closed, user
''' who closed it, date, required date, total, value still open, reason code).
''' </summary>
Public Class dsClosedSOSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblClosedSO As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsClosedSOSum"
        _tblClosedSO = New System.Data.DataTable("tblClosedSO")
        _tblClosedSO.Columns.Add("Name", GetType(String))
        _tblClosedSO.Columns.Add("DocNumber", GetType(String))
        _tblClosedSO.Columns.Add("ClosedDate", GetType(Date))
        _tblClosedSO.Columns.Add("ClosedUser", GetType(String))
        _tblClosedSO.Columns.Add("Date", GetType(Date))
        _tblClosedSO.Columns.Add("Required", GetType(Date))
        _tblClosedSO.Columns.Add("Total", GetType(Decimal))
        _tblClosedSO.Columns.Add("Remain", GetType(Decimal))
        _tblClosedSO.Columns.Add("strSOReasonCode", GetType(String))
        Me.Tables.Add(_tblClosedSO)
    End Sub

    Public ReadOnly Property tblClosedSO As System.Data.DataTable
        Get
            Return _tblClosedSO
        End Get
    End Property
End Class
End Namespace
