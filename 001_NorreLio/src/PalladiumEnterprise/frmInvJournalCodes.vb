Imports System.Windows.Interop
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The inventory journal codes (the discount and expense codes the sales quote and purchase forms
''' ask to have set up), shown in 005's InvJournalCodes window over InvJournalCodesViewModel,
''' owned by the calling form. btnExpBuilder asks for the expense code builder as soon as the
''' window shows, as the window's own builder button does.
''' </summary>
Public Class frmInvJournalCodes

    Friend WithEvents btnExpBuilder As New System.Windows.Forms.Button
    Private ReadOnly objViewModel As New InvJournalCodesViewModel()
    Private blnOpenBuilder As Boolean

    Private Sub btnExpBuilder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpBuilder.Click
        blnOpenBuilder = True
    End Sub

    Public Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As Boolean?
        Dim window As New Global.Palladium.Views.InvJournalCodes(objViewModel)
        If owner IsNot Nothing Then
            Dim wih As New WindowInteropHelper(window)
            wih.Owner = owner.Handle
        End If
        If blnOpenBuilder Then
            AddHandler window.ContentRendered, Sub() objViewModel.OpenCodeBuilderCommand.Execute(Nothing)
        End If
        Return window.ShowDialog()
    End Function
End Class
End Namespace
