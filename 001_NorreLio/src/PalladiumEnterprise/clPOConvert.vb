' Holds the lines of a purchase order while it is matched against an invoice, and reports whether
' each line, and the whole order, is covered by the invoiced stock quantity. clPOConvert is a
' typed list of clPOLines that can be looked up by position or by LineNo. Each clPOLines compares
' its remaining quantities with the invoiced ones, which start at zero.
Namespace NorreLio.PalladiumEnterprise
Class clPOConvert
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal POObject As clPOLines)
        Me.InnerList.Add(POObject)
    End Sub
    Default ReadOnly Property POLines(ByVal Index As Integer) As clPOLines
        Get
            Return CType(Me.InnerList.Item(Index), clPOLines)
        End Get
    End Property
    ''' <summary>
    ''' Returns the first line with a matching LineNo, or Nothing when no line matches.
    ''' </summary>
    ReadOnly Property POLinesByLineNo(ByVal LineNo As Integer) As clPOLines
        Get
            Dim POLinesInstance As clPOLines
            For Each POLinesInstance In Me.InnerList
                If POLinesInstance.LineNo = LineNo Then
                    Return POLinesInstance
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns True for an empty collection, because no line is found incomplete.
    ''' </summary>
    Friend Function POCompleted() As Boolean
        Dim POLinesInstance As clPOLines
        For Each POLinesInstance In Me.InnerList
            If POLinesInstance.LineIsCompleted = False Then Return False
        Next
        Return True
    End Function

    Friend Function LineExists(ByVal LineNo As Integer) As Boolean
        Dim POLinesInstance As clPOLines
        For Each POLinesInstance In Me.InnerList
            If POLinesInstance.LineNo = LineNo Then Return True
        Next
        Return False
    End Function

End Class

Class clPOLines

    Friend PartNumber As String
    Friend Location As String
    Friend LineNo As Integer
    Friend QtyOriginal As Decimal
    Friend QtyRemaining As Decimal
    Friend QtyOriginalBuy As Decimal
    Friend QtyOriginalBuyRemain As Decimal
    Friend QtyONINVOICEBUY As Decimal = 0
    Friend QtyONINVOICESTOCK As Decimal = 0


    Friend Function LineIsCompleted() As Boolean
        If QtyRemaining <= QtyONINVOICESTOCK Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Gives the stock quantity this invoice takes off the line, which is the smaller of
    ''' QtyRemaining and QtyONINVOICESTOCK. Remaining 10 with 4 invoiced gives 4. Remaining 3 with 5
    ''' invoiced gives 3.
    ''' </summary>
    Friend Function ReturnQtyToRemoveStock() As Decimal
        If QtyRemaining = 0 Then Return 0
        If QtyRemaining <= QtyONINVOICESTOCK Then
            Return QtyRemaining
        Else
            Return QtyONINVOICESTOCK
        End If
    End Function

    ''' <summary>
    ''' Gives the stock still open after the invoice. Remaining 10 with 4 invoiced leaves 6, and any
    ''' remaining amount at or below the invoiced quantity leaves 0.
    ''' </summary>
    Friend Function ReturnQtyRemainingStock() As Decimal
        If QtyRemaining = 0 Then Return 0
        If QtyRemaining <= QtyONINVOICESTOCK Then
            Return 0
        Else
            Return QtyRemaining - QtyONINVOICESTOCK
        End If
    End Function

    ''' <summary>
    ''' Applies the same rule to buy quantities, using QtyOriginalBuyRemain and QtyONINVOICEBUY.
    ''' </summary>
    Friend Function ReturnQtyRemainingBuy() As Decimal
        If QtyOriginalBuyRemain = 0 Then Return 0
        If QtyOriginalBuyRemain <= QtyONINVOICEBUY Then
            Return 0
        Else
            Return QtyOriginalBuyRemain - QtyONINVOICEBUY
        End If
    End Function

End Class
End Namespace
