Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The shipments audit trail report's data (crShipmentAuditTrail), which FrmShipmentsAuditTrail
''' fills: table tblShipmentAuditTrial, one row per parcel of a sent or unsent invoice or order.
''' </summary>
Public Class dsShipmentsAuditTrail
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsShipmentsAuditTrail"
        With Me.Tables.Add("tblShipmentAuditTrial").Columns
            .Add("strCustDesc", GetType(String))
            .Add("strWaybillNo", GetType(String))
            .Add("strSuburb", GetType(String))
            .Add("strCourierServiceType", GetType(String))
            .Add("decParcel", GetType(Decimal))
            .Add("decTotalMass", GetType(Decimal))
        End With
    End Sub

End Class
End Namespace
