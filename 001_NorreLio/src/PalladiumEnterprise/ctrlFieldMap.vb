' Relays selection changes in the cboMappedFields combo box to listeners as
' MapFieldSelectionChanged, passing this control as sender and the original event arguments.
Imports System.Windows.Forms

Namespace NorreLio.PalladiumEnterprise
Public Class ctrlFieldMap

    Public Event MapFieldSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub cboMappedFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMappedFields.SelectedIndexChanged
        RaiseEvent MapFieldSelectionChanged(Me, e)
    End Sub

End Class

End Namespace
