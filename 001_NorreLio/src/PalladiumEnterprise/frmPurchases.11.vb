' Gathers the serial numbers stored on every purchase grid row that shares a given row's column-1
' item, including that row itself.
Imports DevExpress.Docs
Imports Palladium.Common
Imports Palladium.Controls
Imports Palladium.Entities
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    Private Function GetCreatedSerialNumbers(Row As Integer) As List(Of String)
        Dim SerialNumbers As New List(Of String)

        Dim i As Integer
        Dim Item As String
        Item = flxPurchases(Row, 1)

        ' Row 0 is never scanned.
        For i = 1 To flxPurchases.Rows.Count - 1
            If Item = flxPurchases(i, 1) Then
                ' Only rows whose column 48 is True contribute, and rows without UserData are
                ' skipped.
                If flxPurchases(i, 48) = True Then
                    If Not IsNothing(flxPurchases.Rows(i).UserData) Then
                        Dim SerialNumberList As clSerialNumbers = CType(flxPurchases.Rows(i).UserData, clSerialNumbers)
                        For j As Integer = 0 To SerialNumberList.Count - 1
                            ' Duplicates are not removed.
                            SerialNumbers.Add(SerialNumberList(j).SerialNumber)
                        Next
                    End If

                End If
            End If
        Next

        ' The list is empty when no matching row has serials.
        Return SerialNumbers
    End Function

End Class
End Namespace
