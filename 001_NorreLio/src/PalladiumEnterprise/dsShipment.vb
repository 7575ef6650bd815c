Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the shipment detail reports (arShipment, arShipmentDR and their part summary sub-
''' report arShipmentSR): table tblShipments, one row per shipped document line, and tblSummary,
''' shipped quantity per part, in the column order frmRptShipment fills them.
''' </summary>
Public Class dsShipment
    Inherits System.Data.DataSet

    Private ReadOnly _tblShipments As System.Data.DataTable
    Private ReadOnly _tblSummary As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsShipment"
        _tblShipments = New System.Data.DataTable("tblShipments")
        _tblShipments.Columns.Add("strShpDocID", GetType(String))
        _tblShipments.Columns.Add("dteJournalDate", GetType(Date))
        _tblShipments.Columns.Add("dteRequired", GetType(Date))
        _tblShipments.Columns.Add("strReference", GetType(String))
        _tblShipments.Columns.Add("strDocID", GetType(String))
        _tblShipments.Columns.Add("strGroupName", GetType(String))
        _tblShipments.Columns.Add("strCustName", GetType(String))
        _tblShipments.Columns.Add("strPartNumber", GetType(String))
        _tblShipments.Columns.Add("strPartDesc", GetType(String))
        _tblShipments.Columns.Add("decShpQty", GetType(Decimal))
        _tblShipments.Columns.Add("decRemainQty", GetType(Decimal))
        Me.Tables.Add(_tblShipments)
        _tblSummary = New System.Data.DataTable("tblSummary")
        _tblSummary.Columns.Add("strPartNumber", GetType(String))
        _tblSummary.Columns.Add("strPartDesc", GetType(String))
        _tblSummary.Columns.Add("decShpQty", GetType(Decimal))
        Me.Tables.Add(_tblSummary)
    End Sub

    Public ReadOnly Property tblShipments As System.Data.DataTable
        Get
            Return _tblShipments
        End Get
    End Property

    Public ReadOnly Property tblSummary As System.Data.DataTable
        Get
            Return _tblSummary
        End Get
    End Property
End Class
End Namespace
