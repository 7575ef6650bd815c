' Declares routed UI commands for the bank manager form, covering statement import and opening,
' mapping import and editing, center and project allocation, recording, saving, printing and
' reversal. Each command is a shared instance owned by frmBankManager, so command bindings and the
' controls that invoke a command all refer to the same object.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Public Class frmBankManager
    Inherits System.Windows.Forms.Form

    Public Shared ImportStatement As New RoutedUICommand("Import Bank Statement", "Import", GetType(frmBankManager))
    Public Shared OpenStatement As New RoutedUICommand("Open Bank Statement", "Open", GetType(frmBankManager))
    ''' <summary>
    ''' ImportStatement and ImportMappings both use the name "Import", so handlers must tell them
    ''' apart by instance rather than by Name.
    ''' </summary>
    Public Shared ImportMappings As New RoutedUICommand("Import Mappings", "Import", GetType(frmBankManager))
    Public Shared Mappings As New RoutedUICommand("Edit Mappings", "EditMappings", GetType(frmBankManager))
    Public Shared Centers As New RoutedUICommand("Centers (Allocate / View)", "Centers", GetType(frmBankManager))
    Public Shared Project As New RoutedUICommand("Projects (Allocate / View)", "Project", GetType(frmBankManager))

    Public Shared Record As New RoutedUICommand(PL_NameRecord, PL_NameRecord, GetType(frmBankManager))
    Public Shared SaveClose As New RoutedUICommand("SaveClose", "Save and Close", GetType(frmBankManager))
    Public Shared Print As New RoutedUICommand("Print", "Print", GetType(frmBankManager))
    Public Shared PrintPreview As New RoutedUICommand("PrintPreview", "PrintPreview", GetType(frmBankManager))
    Public Shared PrintPreviewBeforeRecord As New RoutedUICommand("Preview Before Record", "PrintPreviewBeforeRecord", GetType(frmBankManager))
    Public Shared Reverse As New RoutedUICommand("Reverse", "Reverse", GetType(frmBankManager))


    Private Sub frmBankManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


End Class
End Namespace
