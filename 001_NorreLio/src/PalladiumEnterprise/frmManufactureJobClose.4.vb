' Gathers serial numbers from every checked BOM grid row that shares the given row's column-1
' value.
Imports NorreLio.Palladium.Classes
Imports NorreLio.Palladium.Modules
Imports NorreLio.Palladium.ModuleConstants
Imports NorreLio.Palladium.ModuleControls
Imports NorreLio.Palladium.Enums

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Private Function GetCreatedSerialNumbers(Row As Integer) As List(Of String)
        Dim objList As New List(Of String)

        Dim strSSN As String = CStr(flxBOM(Row, 1))
        ' Starts at 1, so grid row 0 is never compared.
        For I As Integer = 1 To flxBOM.Rows.Count - 1
            ' Column 11 must be True; the given row matches itself when it is checked.
            If strSSN = flxBOM(I, 1) AndAlso flxBOM(I, 11) = True Then
                If Not IsNothing(flxBOM.Rows(I).UserData) Then
                    ' UserData must be a clSerialNumbers, or the cast throws.
                    With CType(flxBOM.Rows(I).UserData, clSerialNumbers)
                        For A As Integer = 0 To .Count - 1
                            objList.Add(.Item(A).SerialNumber)
                        Next
                    End With
                End If
            End If
        Next

        ' Empty when nothing matches.
        Return objList
    End Function
End Class
End Namespace
