' Shared WPF routed commands that views bind to and handle through command bindings; each takes
' its field name as both text and name.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
    Public NotInheritable Class CustomCommands
        ''' <summary>
        ''' Private so no instances are made, since only the shared fields are used.
        ''' </summary>
        Private Sub New()
        End Sub
        Public Shared ReadOnly AddImagesCommand As New RoutedUICommand(NameOf(AddImagesCommand), NameOf(AddImagesCommand), GetType(CustomCommands))
        Public Shared ReadOnly ViewImagesCommand As New RoutedUICommand(NameOf(ViewImagesCommand), NameOf(ViewImagesCommand), GetType(CustomCommands))
        Public Shared ReadOnly OnCheckClickCommand As New RoutedUICommand(NameOf(OnCheckClickCommand), NameOf(OnCheckClickCommand), GetType(CustomCommands))
    End Class
End Namespace
