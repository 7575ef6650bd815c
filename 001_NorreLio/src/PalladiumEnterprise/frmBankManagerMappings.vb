' Keeps one shared instance of each mapping command for the whole application, created with its
' display text and name and with this form as owner type.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Public Class frmBankManagerMappings

    ''' <summary>
    ''' The second argument, "Import", is the command's name, not its display text.
    ''' </summary>
    Public Shared ImportMappings As New RoutedUICommand("Import Mappings", "Import", GetType(frmBankManagerMappings))
    Public Shared EditMappings As New RoutedUICommand("Edit Mappings", "EditMappings", GetType(frmBankManagerMappings))
    Public Shared DeleteMappings As New RoutedUICommand("Delete Mappings", "DeleteMappings", GetType(frmBankManagerMappings))

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
