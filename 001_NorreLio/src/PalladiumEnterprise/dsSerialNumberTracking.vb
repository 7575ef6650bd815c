Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the serial number tracking by serial number (arSerialNumberTrackingSN,
''' arSerialNumberTrackingItem): tblSerialNumberTracking, filled by position by
''' frmRptSerialNumberTracking (the tracking row's id, item, description, serial number, user, date,
''' type, document, line, quantity, location, status, customer or vendor, expiry date as text).
''' </summary>
Public Class dsSerialNumberTracking
    Inherits System.Data.DataSet

    Private ReadOnly _tblSerialNumberTracking As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsSerialNumberTracking"
        _tblSerialNumberTracking = New System.Data.DataTable("tblSerialNumberTracking")
        With _tblSerialNumberTracking.Columns
            .Add("lngID", GetType(Integer))
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
            .Add("strSerialNumber", GetType(String))
            .Add("strUserName", GetType(String))
            .Add("dteUpdatedDate", GetType(Date))
            .Add("intType", GetType(Integer))
            .Add("strDocID", GetType(String))
            .Add("intLineNo", GetType(Integer))
            .Add("decQty", GetType(Decimal))
            .Add("strLocation", GetType(String))
            .Add("intStatus", GetType(Integer))
            .Add("CustVendName", GetType(String))
            .Add("dteExpiryDate", GetType(String))
        End With
        Me.Tables.Add(_tblSerialNumberTracking)
    End Sub

    Public ReadOnly Property tblSerialNumberTracking As System.Data.DataTable
        Get
            Return _tblSerialNumberTracking
        End Get
    End Property
End Class
End Namespace
