' Declares two routed UI commands, for adding and for viewing images, as shared fields owned by
' this type, which has a private constructor.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Public NotInheritable Class CustomCommands1
    Public Shared ReadOnly AddImagesCommand As New RoutedUICommand( _
        "AddImagesCommand", _
        "AddImagesCommand", _
        GetType(CustomCommands1))
    Public Shared ReadOnly ViewImagesCommand As New RoutedUICommand( _
        "ViewImagesCommand", _
        "ViewImagesCommand", _
        GetType(CustomCommands1))

    Private Sub New()
    End Sub

End Class
End Namespace
