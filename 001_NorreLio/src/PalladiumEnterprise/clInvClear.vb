' Holds clInvClearItem records, each a part and location with quantity and value net changes, in
' insertion order for lookup by position.
Imports System

Namespace NorreLio.PalladiumEnterprise
Public Class clInvClear
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal Entry As clInvClearItem)
        Me.InnerList.Add(Entry)
    End Sub

    Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvClearItem
        Get
            ' Zero-based; an index outside 0 to Count-1 throws from the inner ArrayList.
            Entry = Me.InnerList(Index)
        End Get
    End Property
End Class

Public Class clInvClearItem
    Public PartNumber As String
    Public Location As String
    Public QtyNetChange As Decimal
    Public ValueNetChange As Decimal
End Class
End Namespace
