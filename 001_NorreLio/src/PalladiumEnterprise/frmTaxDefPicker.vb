Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks one tax definition from the list the caller fills (lvwTaxDef, the taxes not yet on its
''' exempt list); after OK the caller reads lvwTaxDef.SelectedItems(0).
''' </summary>
Public Class frmTaxDefPicker

    Private Sub lvwTaxDef_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwTaxDef.SelectedIndexChanged
        btnOK.Enabled = lvwTaxDef.SelectedItems.Count > 0
    End Sub

    Private Sub lvwTaxDef_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwTaxDef.DoubleClick
        If lvwTaxDef.SelectedItems.Count > 0 Then btnOK.PerformClick()
    End Sub

End Class
End Namespace
