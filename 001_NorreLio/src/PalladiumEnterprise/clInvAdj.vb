' Inventory adjustment lines: clInvAdjItem holds one line's part, location, quantity, value and
' costs, and clInvAdj keeps these lines in insertion order with typed adding and indexing.
Namespace NorreLio.PalladiumEnterprise

Friend Class clInvAdjItem

    Friend PartNumber As String
    Friend Location As String
    Friend Qty As Decimal
    Friend LineNo As Integer
    Friend LineValue As Decimal
    Friend DiscountTax As Boolean

    Friend StandardCost As Decimal
    Friend LastReceivedCost As Decimal

    ''' <summary>
    ''' Starts False unless a caller sets it.
    ''' </summary>
    Friend ZeroStockValue As Boolean = False

End Class

Friend Class clInvAdj

    Inherits CollectionBase

    Friend Sub Add(ByVal Entry As clInvAdjItem)
        InnerList.Add(Entry)
    End Sub

    Friend Default ReadOnly Property Entry(ByVal Index As Integer) As clInvAdjItem
        Get
            ' The cast holds because Add is the only way items enter here; an out-of-range index
            ' throws.
            Entry = CType(InnerList(Index), clInvAdjItem)
        End Get
    End Property

End Class

End Namespace
