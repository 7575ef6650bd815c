' Typed list of clWHOrder entries, each pairing a part number with a total quantity and the
' quantity on a document. Entries are only stored and read back by index, and nothing is totalled
' here.
Namespace NorreLio.PalladiumEnterprise

Public Class clWHOrders : Inherits CollectionBase

    Public Sub Add(ByVal Entry As clWHOrder)
        InnerList.Add(Entry)
    End Sub

    Default Public ReadOnly Property Entry(ByVal Index As Integer) As clWHOrder
        Get
            Return CType(InnerList.Item(Index), clWHOrder)
        End Get
    End Property

End Class

Public Class clWHOrder

    Public PartNumber As String
    Public TotalQuantity As Decimal
    Public QuantityOnDocument As Decimal

End Class

End Namespace
