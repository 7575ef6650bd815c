' Pairs a display text with a value string; no logic.
Namespace NorreLio.PalladiumEnterprise
Public Class AvailableApprovers
    Public SelectedText As String
    Public SelectedValue As String
End Class
End Namespace
