' Holds order lines, each with its ordered, remaining and invoiced quantities, in a typed list.
' The list finds a line by index or by line number and reports whether every line is done. A line
' is done once the stock quantity on invoice covers its remaining sell quantity. The helpers split
' the remaining quantities into the part the invoice covers and the shortfall.
Imports S = NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Namespace NorreLio.PalladiumEnterprise

Class clSOConvert : Inherits CollectionBase

    Public Sub Add(ByVal SOObject As clSOLines)
        InnerList.Add(SOObject)
    End Sub
    Default Public ReadOnly Property SOLines(ByVal Index As Integer) As clSOLines
        Get
            Return CType(InnerList.Item(Index), clSOLines)
        End Get
    End Property
    ''' <summary>
    ''' Scans in insertion order and returns the first line whose LineNo matches, or Nothing when
    ''' none does, so a later duplicate line number is never reached here.
    ''' </summary>
    Public ReadOnly Property SOLinesByLineNo(ByVal LineNo As Integer) As clSOLines
        Get
            For l = 0 To InnerList.Count - 1
                Dim clSOL As clSOLines = CType(InnerList.Item(l), clSOLines)
                If clSOL.LineNo = LineNo Then
                    Return clSOL
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' An empty list gives True because the loop never runs.
    ''' </summary>
    Friend Function SOCompleted() As Boolean

        For l = 0 To InnerList.Count - 1
            Dim clSOL As clSOLines = CType(InnerList.Item(l), clSOLines)
            If Not clSOL.LineIsCompleted Then Return False
        Next
        Return True

    End Function

    Friend Function LineExists(ByVal LineNo As Integer) As Boolean

        For l = 0 To InnerList.Count - 1
            Dim clSOL As clSOLines = CType(InnerList.Item(l), clSOLines)
            If clSOL.LineNo = LineNo Then Return True
        Next
        Return False

    End Function

End Class

Friend Class clSOLines

    Friend PartNumber As String
    Friend LineNo As Integer
    Friend QtyOriginal As Decimal
    Friend QtyRemaining As Decimal
    Friend SellFromStock As Decimal = 0
    Friend SellQtyRemaining As Decimal
    Friend QtyONINVOICE As Decimal = 0
    Friend QtyONINVOICESTOCK As Decimal = 0
    Friend Location As String

    ''' <summary>
    ''' For example, 5 remaining with 5 or 7 on invoice from stock is complete, while 5 with 3 is
    ''' not.
    ''' </summary>
    Friend Function LineIsCompleted() As Boolean
        If SellQtyRemaining <= QtyONINVOICESTOCK Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Gives the smaller of SellQtyRemaining and QtyONINVOICESTOCK: 5 remaining with 3 on invoice
    ''' gives 3, and 5 with 7 gives 5.
    ''' </summary>
    Friend Function ReturnQtyToRemoveStock() As Decimal

        If SellQtyRemaining = 0 Then Return 0
        If SellQtyRemaining <= QtyONINVOICESTOCK Then Return SellQtyRemaining
        Return QtyONINVOICESTOCK

    End Function

    ''' <summary>
    ''' Gives the shortfall left after ReturnQtyToRemoveStock, and the two results always add up to
    ''' SellQtyRemaining: 5 remaining with 3 on invoice gives 2.
    ''' </summary>
    Friend Function ReturnQtyRemainingStock() As Decimal

        If SellQtyRemaining = 0 Then Return 0
        If SellQtyRemaining <= QtyONINVOICESTOCK Then Return 0
        Return SellQtyRemaining - QtyONINVOICESTOCK

    End Function

    ''' <summary>
    ''' Uses the same clamping on the overall QtyRemaining against QtyONINVOICE: 10 remaining with 4
    ''' on invoice gives 6, and 3 with 4 gives 0.
    ''' </summary>
    Friend Function ReturnQtyRemaining() As Decimal

        If QtyRemaining = 0 Then Return 0
        If QtyRemaining <= QtyONINVOICE Then Return 0
        Return QtyRemaining - QtyONINVOICE

    End Function

End Class

End Namespace
