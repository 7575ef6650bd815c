Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the trade discount matrix change report (arMatrixTypeTracking): table
''' tblTradeDiscTracking, one row per tracked change of a matrix type (what changed, when, by whom,
''' old and new discount and value), in the column order frmRptMatrixTypeChange fills it.
''' </summary>
Public Class dsMatrixTypeTracking
    Inherits System.Data.DataSet

    Private ReadOnly _tblTradeDiscTracking As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsMatrixTypeTracking"
        _tblTradeDiscTracking = New System.Data.DataTable("tblTradeDiscTracking")
        _tblTradeDiscTracking.Columns.Add("lngTrackID", GetType(Integer))
        _tblTradeDiscTracking.Columns.Add("strMatrixType", GetType(String))
        _tblTradeDiscTracking.Columns.Add("strDesc", GetType(String))
        _tblTradeDiscTracking.Columns.Add("dteStartDate", GetType(Date))
        _tblTradeDiscTracking.Columns.Add("dteFinishDate", GetType(Date))
        _tblTradeDiscTracking.Columns.Add("dteUpdatedDate", GetType(String))
        _tblTradeDiscTracking.Columns.Add("strUserName", GetType(String))
        _tblTradeDiscTracking.Columns.Add("strSource", GetType(String))
        _tblTradeDiscTracking.Columns.Add("decDiscValueFrom", GetType(Decimal))
        _tblTradeDiscTracking.Columns.Add("decDiscValueTo", GetType(Decimal))
        _tblTradeDiscTracking.Columns.Add("decValueFrom", GetType(Decimal))
        _tblTradeDiscTracking.Columns.Add("decValueTo", GetType(Decimal))
        _tblTradeDiscTracking.Columns.Add("uidMatrixID", GetType(Guid))
        _tblTradeDiscTracking.Columns.Add("intType", GetType(Integer))
        Me.Tables.Add(_tblTradeDiscTracking)
    End Sub

    Public ReadOnly Property tblTradeDiscTracking As System.Data.DataTable
        Get
            Return _tblTradeDiscTracking
        End Get
    End Property
End Class
End Namespace
