Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the lot number movement report (arInvLotNumMovement): table tblLotNumberTracking, one
''' row per movement or on-hand row of the lot, in the column order frmRptInvLotNumMovement fills it by
''' position (the expiry column holds the ready text).
''' </summary>
Public Class dsInvLotMovement
    Inherits System.Data.DataSet

    Private ReadOnly _tblLotNumberTracking As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvLotMovement"
        _tblLotNumberTracking = New System.Data.DataTable("tblLotNumberTracking")
        _tblLotNumberTracking.Columns.Add("lngID", GetType(Integer))
        _tblLotNumberTracking.Columns.Add("dteUpdatedDate", GetType(Date))
        _tblLotNumberTracking.Columns.Add("strPartNumber", GetType(String))
        _tblLotNumberTracking.Columns.Add("strDesc", GetType(String))
        _tblLotNumberTracking.Columns.Add("decUnitWeight", GetType(Decimal))
        _tblLotNumberTracking.Columns.Add("strLocation", GetType(String))
        _tblLotNumberTracking.Columns.Add("decQty", GetType(Decimal))
        _tblLotNumberTracking.Columns.Add("decWeight", GetType(Decimal))
        _tblLotNumberTracking.Columns.Add("strDocID", GetType(String))
        _tblLotNumberTracking.Columns.Add("intType", GetType(Integer))
        _tblLotNumberTracking.Columns.Add("intStatus", GetType(Integer))
        _tblLotNumberTracking.Columns.Add("intGroupBy", GetType(Integer))
        _tblLotNumberTracking.Columns.Add("dteExpiryDate", GetType(String))
        Me.Tables.Add(_tblLotNumberTracking)
    End Sub

    Public ReadOnly Property tblLotNumberTracking As System.Data.DataTable
        Get
            Return _tblLotNumberTracking
        End Get
    End Property
End Class
End Namespace
