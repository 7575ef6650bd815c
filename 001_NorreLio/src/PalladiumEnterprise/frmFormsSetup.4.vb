' Maintains a grid of label documents, with columns for a name, a default flag, a form file path,
' a printer and a use-default-printer flag. The save handler validates the entry controls, rejects
' duplicate names, removes the row being edited and appends the new values as a fresh row. The
' grid's after-edit handler keeps a single row flagged as default. Double-click and the Delete key
' route to the edit and delete buttons, and the printer checkbox and file dialog fill the controls
' the save handler reads.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' tsLabelDoc.Tag selects "New" or "Edit" mode, and txtLabelDocName.Tag holds the name of the
    ''' row being edited; on success the controls are written to a new row and then cleared.
    ''' </summary>
    Private Sub btnLabelDocSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLabelDocSave.Click
        Dim lngMatchRowFound As Long
        Dim blnDefaulted As Boolean
        Dim objRow As C1.Win.C1FlexGrid.Row

        Try

            If blnGlobalSetsLoaded Then
                If txtLabelDocName.Text.Length = 0 Then _
                    Throw New InvalidUserOperationException("Name cannot be Blank.")
            Else
                If cboLabelDocName.Text.Length = 0 Then _
                    Throw New InvalidUserOperationException("Name cannot be Blank.")
            End If

            If txtLabelDocForm.Text.Length = 0 Then _
                Throw New InvalidUserOperationException("Form cannot be Blank.")

            ' The printer is required only when global sets are not loaded and the combo is
            ' enabled, which the default-printer checkbox turns off.
            If Not blnGlobalSetsLoaded And cboLabelDocPrinter.Enabled And cboLabelDocPrinter.Text.Length = 0 Then _
                Throw New InvalidUserOperationException("Printer cannot be Blank.")

            ' Check for duplicates and remember matching row if found
            lngMatchRowFound = 0
            ' Row 0 is skipped in every loop. Names compare case-insensitively: in Edit mode,
            ' renaming "Inv" to "inv" matches its own row and keeps it as the row to replace,
            ' whereas a name held by another row throws.
            For lngCounter As Integer = 1 To flxLabelDoc.Rows.Count - 1
                If StrComp(IIf(blnGlobalSetsLoaded, txtLabelDocName.Text, cboLabelDocName.Text), flxLabelDoc(lngCounter, 0), CompareMethod.Text) = 0 Then
                    If tsLabelDoc.Tag = "New" Or _
                        (tsLabelDoc.Tag = "Edit" And StrComp(IIf(blnGlobalSetsLoaded, txtLabelDocName.Text, cboLabelDocName.Text), txtLabelDocName.Tag, CompareMethod.Text) <> 0) Then
                        Throw New InvalidUserOperationException("Name already exists.")
                    Else
                        lngMatchRowFound = lngCounter
                    End If
                ElseIf tsLabelDoc.Tag = "Edit" And StrComp(txtLabelDocName.Tag, flxLabelDoc(lngCounter, 0), CompareMethod.Text) = 0 Then
                    lngMatchRowFound = lngCounter
                End If
            Next lngCounter

            ' Remove the old row
            If tsLabelDoc.Tag = "Edit" And lngMatchRowFound > 0 Then _
                flxLabelDoc.Rows.Remove(lngMatchRowFound)

            ' Remember defaulted flag
            blnDefaulted = False
            ' This runs after the old row is removed, so an edited default row gets the flag back
            ' unless another row already holds it, and the first row saved into an empty grid
            ' becomes the default.
            For lngCounter As Integer = 1 To flxLabelDoc.Rows.Count - 1
                If flxLabelDoc(lngCounter, 1) Then
                    blnDefaulted = True
                    Exit For
                End If
            Next lngCounter

            ' Take off redraw
            flxLabelDoc.Redraw = False

            ' Add to the grid
            objRow = flxLabelDoc.Rows.Add

            If blnGlobalSetsLoaded Then
                objRow.Item(0) = txtLabelDocName.Text
            Else
                objRow.Item(0) = cboLabelDocName.Text
            End If

            If Not blnDefaulted Then
                objRow.Item(1) = True
            Else
                objRow.Item(1) = False
            End If

            objRow.Item(2) = txtLabelDocForm.Text

            ' "DEFAULT" is stored as the printer text, while column 4 keeps the checkbox state
            ' itself.
            If chkLabelDocPrinterDefault.Checked Then
                objRow.Item(3) = "DEFAULT"
            Else
                objRow.Item(3) = cboLabelDocPrinter.Text
            End If

            objRow.Item(4) = chkLabelDocPrinterDefault.Checked

        Catch ex As Exception

            ' Exit Sub still runs the Finally block but skips autosizing and clearing, so the
            ' entries stay for correction.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub

        Finally

            ' Turn redraw back on
            flxLabelDoc.Redraw = True

        End Try

        ' Autosize the grid
        flxLabelDoc.AutoSizeRows()

        ' Set the controls to a fresh state
        ClearLabelDocs()

    End Sub

    Private Sub flxLabelDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxLabelDoc.DoubleClick

        ' Raise the edit 
        btnLabelDocEdit.PerformClick()

    End Sub

    Private Sub flxLabelDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxLabelDoc.KeyDown

        ' Delete is forwarded only while the delete button is enabled.
        If e.KeyCode = Keys.Delete And btnLabelDocDelete.Enabled = True Then
            btnLabelDocDelete.PerformClick()
        End If

    End Sub

    Private Sub flxLabelDoc_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabelDoc.AfterEdit

        ' Column 1 is the default flag. Clearing it is reverted so the row stays default, and
        ' setting it clears the first other flagged row found.
        If e.Col = 1 Then
            If Not flxLabelDoc(e.Row, e.Col) Then

                flxLabelDoc(e.Row, e.Col) = True

            Else

                For lngCurrentRow As Integer = 1 To flxLabelDoc.Rows.Count - 1
                    If lngCurrentRow <> e.Row And flxLabelDoc(lngCurrentRow, e.Col) Then
                        flxLabelDoc(lngCurrentRow, e.Col) = False
                        Exit Sub
                    End If
                Next lngCurrentRow

            End If
        End If

    End Sub

    Private Sub cmdFindLabelDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindLabelDoc.Click

        If ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then _
            txtLabelDocForm.Text = ofdLocations.FileName

    End Sub

    Private Sub chkLabelDocPrinterDefault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLabelDocPrinterDefault.CheckedChanged

        ' Checking this box clears and disables the printer combo, which also exempts the printer
        ' from the save check.
        If chkLabelDocPrinterDefault.Checked Then _
            cboLabelDocPrinter.SelectedIndex = -1

        cboLabelDocPrinter.Enabled = Not chkLabelDocPrinterDefault.Checked

    End Sub


End Class
End Namespace
