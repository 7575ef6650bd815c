' Collects the serial numbers attached to the adjustment grid rows that share one row's product
' code.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    Private Function GetCreatedSerialNumbers(ByVal Row As Integer) As List(Of String)
        Dim ReturnList As New List(Of String)
        Dim ProductCode As String = flxAdjustment.Item(Row, 1)

        ' Row 0 is never scanned. The passed row itself is included, and serials repeated across
        ' rows are returned more than once.
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            If ProductCode = flxAdjustment.Item(i, 1) Then
                ' Only rows whose column 15 is True count, and only if their UserData holds serial
                ' details.
                If flxAdjustment.Item(i, 15) = True Then
                    If Not IsNothing(flxAdjustment.Rows(i).UserData) Then
                        Dim SerialDetail As clSerialNumbers = flxAdjustment.Rows(i).UserData

                        For j As Integer = 0 To SerialDetail.Count - 1
                            ReturnList.Add(SerialDetail.Item(j).SerialNumber)
                        Next
                    End If
                End If
            End If
        Next

        Return ReturnList
    End Function

End Class
End Namespace
