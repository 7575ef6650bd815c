' Typed list of upsell entries, each holding a part number, a description, and total quantity and
' price. Entries are only stored and read back by index, with no calculation here.
Namespace NorreLio.PalladiumEnterprise

Public Class clUpsellItems : Inherits CollectionBase

    Public Sub Add(ByVal Entry As clUpsellItem)
        InnerList.Add(Entry)
    End Sub

    Default Public ReadOnly Property Entry(ByVal Index As Integer) As clUpsellItem
        Get
            Return CType(InnerList.Item(Index), clUpsellItem)
        End Get
    End Property

End Class

Public Class clUpsellItem

    Public PartNumber As String
    Public PartDesc As String
    Public TotalQuantity As Decimal
    Public TotalPrice As Decimal

End Class

End Namespace
