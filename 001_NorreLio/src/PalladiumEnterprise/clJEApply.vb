' Holds applied journal entry lines: clJEApply carries one line's document, date, reference,
' debit, credit and currency amounts, and clJEApplied is a typed list of them.
Namespace NorreLio.PalladiumEnterprise
Public Class clJEApplied : Inherits CollectionBase

    Public Sub Add(ByVal MessageObject As clJEApply)

        InnerList.Add(MessageObject)

    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As clJEApply

        Get
            ' Index is zero-based; an index out of range throws from the inner list.
            Return CType(InnerList.Item(Index), clJEApply)
        End Get

    End Property

End Class

Public Class clJEApply
    Public CuVeNumber As String
    Public CuVeName As String
    Public DocDate As Date
    Public Document As String
    Public Reference As String
    Public Debit As Decimal
    Public Credit As Decimal
    Public Currency As String
    Public Exchange As Decimal
    Public LocalAmount As Decimal
    Public OriginalAmount As Decimal
End Class
End Namespace
