Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of a supplier's item master as the vendor card's e-commerce sync fetches it (from the
''' supplier's web service or a sister Palladium database): one row per item, filled by position -
''' id, part number, description, unit, price, category, type, serialized, barcode, inactive,
''' on hand, available, vendor part number, vendor number, location.
''' </summary>
Public Class dsEComItemMaster
    Inherits System.Data.DataSet

    Public ReadOnly tblEComItemMaster As New System.Data.DataTable("tblEComItemMaster")

    Public Sub New()
        Me.DataSetName = "dsEComItemMaster"
        With tblEComItemMaster.Columns
            .Add("lngID", GetType(Integer))
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
            .Add("strUOM", GetType(String))
            .Add("decPrice", GetType(Decimal))
            .Add("strCategory", GetType(String))
            .Add("strType", GetType(String))
            .Add("bitSerialized", GetType(Boolean))
            .Add("strBarcode", GetType(String))
            .Add("bitInactive", GetType(Boolean))
            .Add("decOnHand", GetType(Decimal))
            .Add("decAvail", GetType(Decimal))
            .Add("strVendPartNumber", GetType(String))
            .Add("strVendName", GetType(String))
            .Add("strLocName", GetType(String))
        End With
        Me.Tables.Add(tblEComItemMaster)
    End Sub
End Class
End Namespace
