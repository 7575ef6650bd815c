' Prunes incomplete grid rows, then asks for a name and passes it to SaveRecord; an empty grid
' aborts with an error dialog. The File menu's Save item follows the save button's enabled state.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles mnuFileSave.Click, btnSave.Click
        Dim boolOverwrite As Boolean = False
        ' A positive ID means an existing journal, so it is saved with overwrite set.
        If lngJournalID > 0 Then
            boolOverwrite = True
        End If

        Dim ChooseName As frmJournalEntryREPicker
        Try
            Dim i As Integer
            ' Walking backwards keeps unvisited row indices stable as rows are removed; row 0 is
            ' never visited.
            For i = flxEntries.Rows.Count - 1 To 1 Step -1
                ' First, delete all rows that contain no account number.
                If Len(CStr(flxEntries.Item(i, 2))) = 0 Then
                    flxEntries.Rows.Remove(i)
                ElseIf CDec(flxEntries.Item(i, 8)) + CDec(flxEntries.Item(i, 9)) = 0 AndAlso (Not CStr(flxEntries.Item(i, 1)).Contains("GL") And CDec(flxEntries.Item(i, 12)) = 0) Then
                    flxEntries.Rows.Remove(i)
                End If
            Next

            ' If all rows were deleted (i.e. are invalid), add back an empty row for processing.
            If flxEntries.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                ' The Catch below shows this message and exits before the name dialog opens.
                Throw New InvalidUserOperationException("No valid amounts were found to process.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ChooseName = New frmJournalEntryREPicker(True)
        Try
            If ChooseName.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                If Len(ChooseName.txtName.Text) <> 0 Then
                    SaveRecord(ChooseName.txtName.Text, boolOverwrite)
                End If
            End If
        Finally
            ChooseName.Dispose()
        End Try
    End Sub

    Private Sub btnSave_EnabledChanged(sender As Object, e As EventArgs) Handles btnSave.EnabledChanged
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub
End Class
End Namespace
