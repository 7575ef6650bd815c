' Gathers every serial number stored on purchase-grid rows whose column 1 value matches the given
' row's.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    Friend WithEvents flxPurchases As C1.Win.C1FlexGrid.C1FlexGrid

    Private Function GetCreatedSerialNumbers(ByVal Row As Integer) As List(Of String)
        Dim lst = New List(Of String)
        Dim strCurItem As String = flxPurchases.Item(Row, 1)
        For i As Integer = 1 To flxPurchases.Rows.Count - 1
            ' A row counts only if its column 1 matches, its column 45 is True and it carries
            ' UserData. The loop starts at 1, so row 0 is never read, and the given row is
            ' included when it qualifies.
            If strCurItem = flxPurchases.Item(i, 1) AndAlso flxPurchases.Item(i, 45) = True AndAlso Not IsNothing(flxPurchases.Rows(i).UserData) Then
                Dim lstS As clSerialNumbers = flxPurchases.Rows(i).UserData
                Dim x As Integer = 0
                For x = 0 To lstS.Count - 1
                    lst.Add(lstS(x).SerialNumber)
                Next
            End If
        Next
        ' Duplicates across rows are kept; the list is empty if no row qualifies.
        Return lst
    End Function
End Class
End Namespace
