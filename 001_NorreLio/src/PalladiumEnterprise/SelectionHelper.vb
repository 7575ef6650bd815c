Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Keeps the ticked state of grid rows by their key, so a tick stays with its record whatever
''' the row's position after sorting or filtering.
''' </summary>
Public Class SelectionHelper(Of TKey)

    Private ReadOnly selectedKeys As New HashSet(Of TKey)

    Public Function GetIsSelected(ByVal key As TKey) As Boolean
        Return selectedKeys.Contains(key)
    End Function

    Public Sub SetIsSelected(ByVal key As TKey, ByVal value As Boolean)
        If value Then
            selectedKeys.Add(key)
        Else
            selectedKeys.Remove(key)
        End If
    End Sub

    Public Function GetSelectionCount() As Integer
        Return selectedKeys.Count
    End Function

End Class
End Namespace
