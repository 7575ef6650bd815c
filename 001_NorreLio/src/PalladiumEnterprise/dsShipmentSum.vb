Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the shipment summary reports (arShipmentSummary, arShipmentSummaryDR): table
''' tblShipments, one row per shipment with its route group, customer, reference, type, tracking and
''' waybill numbers, in the column order frmRptShipment fills it.
''' </summary>
Public Class dsShipmentSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblShipments As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsShipmentSum"
        _tblShipments = New System.Data.DataTable("tblShipments")
        _tblShipments.Columns.Add("strShpDocID", GetType(String))
        _tblShipments.Columns.Add("dteJournalDate", GetType(Date))
        _tblShipments.Columns.Add("dteRequired", GetType(Date))
        _tblShipments.Columns.Add("strGroupName", GetType(String))
        _tblShipments.Columns.Add("strCustName", GetType(String))
        _tblShipments.Columns.Add("strReference", GetType(String))
        _tblShipments.Columns.Add("strType", GetType(String))
        _tblShipments.Columns.Add("strTrackingNo", GetType(String))
        _tblShipments.Columns.Add("strWayBillNo", GetType(String))
        Me.Tables.Add(_tblShipments)
    End Sub

    Public ReadOnly Property tblShipments As System.Data.DataTable
        Get
            Return _tblShipments
        End Get
    End Property
End Class
End Namespace
