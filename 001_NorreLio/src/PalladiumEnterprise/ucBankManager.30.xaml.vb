' Expands typed abbreviations into their full forms, both in the grid's Comment column and in the
' txtComment1 text box, by looking them up through AbbreviationDB. The grid's cell-change handler
' also calls CalcCreditDebit on every edit. It blanks the account name and description when the
' account type changes.
Imports System.Data.SqlClient
Imports System.Dynamic
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf.Grid
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.DataAccess.Repository.ControlPanel
Imports Palladium.DataAccess.Tools
Imports Palladium.Entities
Imports Palladium.Enums
Imports Palladium.ViewModels
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    Private Async Sub TableView_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles TableView.CellValueChanged
        ' This runs before the column checks, so an edit in any column triggers it.
        CalcCreditDebit()

        If e.Column.Name = "colAccountType" Then
            Try
                ' A new account type makes the chosen account stale, so name and description are
                ' cleared; any exception here is swallowed and the row keeps its values.
                If e.OldValue <> e.Value Then
                    gcBankManager.SetFocusedRowCellValue("AccountName", "")
                    gcBankManager.SetFocusedRowCellValue("AccountDescription", "")
                End If
            Catch ex As Exception

            End Try

            Exit Sub

        ElseIf e.Column.Name <> "colComment" Then
            ' Columns other than account type and Comment need nothing further.
            Exit Sub
        End If

        Try
            ' The handler is detached while the Comment cell is rewritten so the write does not
            ' re-enter it. The inner Finally block reattaches it whether the write succeeds or
            ' fails.
            If String.IsNullOrEmpty(e.Value.Trim) Then Exit Sub

            'check for abbreviations
            Dim abbr = Await (New AbbreviationDB).GetAbbreviation(e.Value.Trim)
            ' Text with no matching abbreviation stays as typed.
            If abbr Is Nothing Then Exit Sub
            If e.OldValue <> e.Value Then
                RemoveHandler TableView.CellValueChanged, AddressOf TableView_CellValueChanged
                Try
                    gcBankManager.SetCellValue(e.RowHandle, "Comment", abbr.FullForm)
                Finally
                    AddHandler TableView.CellValueChanged, AddressOf TableView_CellValueChanged
                End Try
            End If

        Catch ex As Exception

        End Try


    End Sub

    Private Async Sub txtComment1_LostFocus(sender As Object, e As System.Windows.RoutedEventArgs)
        ' Blank or whitespace-only text skips the lookup; unmatched text is left unchanged.
        If String.IsNullOrEmpty(txtComment1.Text.Trim) Then Exit Sub

        'check for abbreviations
        Dim abbr = Await (New AbbreviationDB).GetAbbreviation(txtComment1.Text.Trim)
        If abbr IsNot Nothing Then
            txtComment1.Text = abbr.FullForm
        End If
    End Sub


End Class
End Namespace
