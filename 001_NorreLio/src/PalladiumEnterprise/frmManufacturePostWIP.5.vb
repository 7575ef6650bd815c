' Sets editing rules and toolbar actions for the labour and machinery grids on a manufacturing WIP
' posting form. A positive integer in column 0 of a labour row marks it as historical/actual: its
' hour columns are locked, it cannot be deleted, and the delete button is disabled while it is
' selected. Adding labour opens a picker dialog limited to the current work centre and appends one
' row for each ticked entry whose code is not already in the grid. The machinery auto-fill writes
' remaining hours into columns 13–15. Both routines then call the grid's AfterEdit handler
' directly with synthetic event arguments, so its totals logic runs as if a user had edited the
' cell.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

#Region "Grid Events"

    ''' <summary>
    ''' Setting e.Cancel stops the cell from entering edit mode. If column 0 cannot be converted,
    ''' the Catch swallows the error and the edit is allowed.
    ''' </summary>
    Private Sub flxLabour_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabour.BeforeEdit
        'don't allow changes to hour columns if historical/actual
        If e.Col = 4 Or e.Col = 6 Or e.Col = 8 Then
            Try
                If CInt(Me.flxLabour.Item(e.Row, 0)) > 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

        'don't allow changes to forecast columns if all Plan vars are 0 for that row
        If e.Col = 19 Or e.Col = 20 Or e.Col = 21 Then
            Try
                ' And does not short-circuit, so all four conversions always run, and any failure
                ' allows the edit. Example: column 0 = 5 and columns 10–12 = 0, 0, 0 cancels an
                ' edit to column 20. If column 11 were 1.5, the edit would go ahead.
                If CInt(Me.flxLabour.Item(e.Row, 0)) > 0 And CDec(Me.flxLabour.Item(e.Row, 10)) = 0 And CDec(Me.flxLabour.Item(e.Row, 11)) = 0 And CDec(Me.flxLabour.Item(e.Row, 12)) = 0 Then
                    e.Cancel = True
                End If
            Catch
            End Try
        End If

    End Sub

    Private Sub flxLabour_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxLabour.RowColChange
        ' Row 0 is treated as the header throughout, so a count of 1 means there are no data rows.
        If Me.flxLabour.Rows.Count - 1 = 0 Then
            'nothing in grid, disable user controls
            Me.btnLabDelete.Enabled = False
        Else
            'check if user controls can be enabled
            Try
                ' Uses the same column-0 rule as BeforeEdit. A value that cannot be converted
                ' falls to the Catch, which enables deletion.
                If CInt(Me.flxLabour.Item(Me.flxLabour.Row, 0)) > 0 Then
                    Me.btnLabDelete.Enabled = False
                Else
                    Me.btnLabDelete.Enabled = True
                End If
            Catch
                Me.btnLabDelete.Enabled = True
            End Try
        End If
    End Sub

#End Region

#Region "Toolbar Routines"

    Private Sub btnLabAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabAdd.Click
        Try
            ' Commits any open cell edit before existing rows are compared or new ones added.
            Me.flxLabour.FinishEditing()
            Dim WorkCentres As New List(Of String)
            WorkCentres.Add(Me.cboWorkCentre.Text)

            ' The picker receives only the work centre text now selected. Using disposes it even
            ' when the dialog is cancelled and Exit Sub runs.
            Using frmPick As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Labour, WorkCentres)
            If frmPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            ' Picker columns 1–5 are copied into labour columns 2, 3, 5, 7 and 9. Picker column 0
            ' is the tick flag.
            For i As Integer = 1 To (frmPick.flxPicker.Rows.Count - 1)
                If CBool(frmPick.flxPicker.Item(i, 0)) = True Then
                    'check if already exists in grid
                    Dim ItemExists As Boolean = False
                    For j As Integer = 1 To (Me.flxLabour.Rows.Count - 1)
                        ' The match on column 2 ignores case, so "ABC" and "abc" count as the same
                        ' entry and the pick is skipped.
                        If StrComp(CStr(Me.flxLabour.Item(j, 2)), CStr(frmPick.flxPicker.Item(i, 1)), CompareMethod.Text) = 0 Then
                            'already exists, set flag and exit loop
                            ItemExists = True
                            Exit For
                        End If
                    Next
                    If ItemExists = True Then Continue For

                    'add new row to grid
                    Dim newRow As C1.Win.C1FlexGrid.Row = Me.flxLabour.Rows.Add
                    ' Column 0 is left unset, so the new row is not treated as historical: its
                    ' hours stay editable and it can be deleted.
                    newRow.Item(1) = ""
                    newRow.Item(2) = CStr(frmPick.flxPicker.Item(i, 1))
                    newRow.Item(3) = CStr(frmPick.flxPicker.Item(i, 2))
                    newRow.Item(4) = 0D
                    newRow.Item(5) = CDec(frmPick.flxPicker.Item(i, 3))
                    newRow.Item(6) = 0D
                    newRow.Item(7) = CDec(frmPick.flxPicker.Item(i, 4))
                    newRow.Item(8) = 0D
                    newRow.Item(9) = CDec(frmPick.flxPicker.Item(i, 5))
                    newRow.Item(10) = 0D
                    newRow.Item(11) = 0D
                    newRow.Item(12) = 0D
                    newRow.Item(13) = 0D
                    newRow.Item(14) = 0D
                    newRow.Item(15) = 0D
                    newRow.Item(16) = 0D
                    newRow.Item(17) = 0D
                    newRow.Item(18) = 0D
                    newRow.Item(19) = 0D
                    newRow.Item(20) = 0D
                    newRow.Item(21) = 0D

                    'update totals
                    Dim FakeArgs As New C1.Win.C1FlexGrid.RowColEventArgs(Me.flxLabour.Rows.Count - 1, 13)
                    ' Raising AfterEdit for column 13 of the new last row makes the handler's
                    ' totals include it.
                    Me.flxLabour_AfterEdit(Nothing, FakeArgs)
                End If
            Next
            End Using
            SetFocusOnGrids(Me.flxLabour, False)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub btnLabDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLabDelete.Click
        Try
            Me.flxLabour.FinishEditing()
            ' Repeats the column-0 guard, so a historical row is not removed even if the button is
            ' enabled. A value that cannot be converted goes to the error dialog and nothing is
            ' removed.
            If CInt(Me.flxLabour.Item(Me.flxLabour.Row, 0)) > 0 Then Exit Sub

            Dim response As Windows.Forms.DialogResult
            response = MessageBox.Show("Are you sure you want to remove this Component Labour (" & CStr(Me.flxLabour.Item(Me.flxLabour.Row, 2)) & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' The box offers only Yes and No, so any answer other than No removes the current row.
            If response = Windows.Forms.DialogResult.No Then Exit Sub
            Me.flxLabour.Rows.Remove(Me.flxLabour.Row)
            SetFocusOnGrids(Me.flxLabour, False)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Machinery"

    ''' <summary>
    ''' For each row, each of columns 13–15 is filled only while its paired column (19, 20 or 21) is
    ''' zero. Edits the user has already made stay in place.
    ''' </summary>
    Private Sub btnAutoFillMach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFillMach.Click
        Me.flxMachinery.FinishEditing()
        For row As Integer = 1 To (Me.flxMachinery.Rows.Count - 1)
            If CDec(Me.flxMachinery.Item(row, 19)) = 0 Then
                'plan hours 1
                Try
                    ' The subtraction runs on the raw cell values before CDec. Example: column 4 =
                    ' 8 and column 10 = 3 gives 5 in column 13, while column 10 = 10 gives 0. A
                    ' non-numeric cell goes to the Catch and leaves 0.
                    If (CDec(Me.flxMachinery.Item(row, 4) - Me.flxMachinery.Item(row, 10))) < 0 Then
                        Me.flxMachinery.Item(row, 13) = 0D
                    Else
                        Me.flxMachinery.Item(row, 13) = CDec(Me.flxMachinery.Item(row, 4) - Me.flxMachinery.Item(row, 10))
                    End If
                    Dim FakeArgs As New C1.Win.C1FlexGrid.RowColEventArgs(row, 13)
                    ' Runs the machinery AfterEdit logic for the changed cell, but only when the
                    ' assignment succeeded.
                    Me.flxMachinery_AfterEdit(Nothing, FakeArgs)
                Catch
                    Me.flxMachinery.Item(row, 13) = 0D
                End Try
            End If
            If CDec(Me.flxMachinery.Item(row, 20)) = 0 Then
                'plan hours 2
                Try
                    ' Uses the same rule for the second pair: column 6 minus column 11 goes into
                    ' column 14, with a floor of 0.
                    If (CDec(Me.flxMachinery.Item(row, 6) - Me.flxMachinery.Item(row, 11))) < 0 Then
                        Me.flxMachinery.Item(row, 14) = 0D
                    Else
                        Me.flxMachinery.Item(row, 14) = CDec(Me.flxMachinery.Item(row, 6) - Me.flxMachinery.Item(row, 11))
                    End If
                    Dim FakeArgs As New C1.Win.C1FlexGrid.RowColEventArgs(row, 14)
                    Me.flxMachinery_AfterEdit(Nothing, FakeArgs)
                Catch
                    Me.flxMachinery.Item(row, 14) = 0D
                End Try
            End If
            If CDec(Me.flxMachinery.Item(row, 21)) = 0 Then
                'plan hours 3
                Try
                    ' Uses the same rule for the third pair: column 8 minus column 12 goes into
                    ' column 15, with a floor of 0.
                    If (CDec(Me.flxMachinery.Item(row, 8) - Me.flxMachinery.Item(row, 12))) < 0 Then
                        Me.flxMachinery.Item(row, 15) = 0D
                    Else
                        Me.flxMachinery.Item(row, 15) = CDec(Me.flxMachinery.Item(row, 8) - Me.flxMachinery.Item(row, 12))
                    End If
                    Dim FakeArgs As New C1.Win.C1FlexGrid.RowColEventArgs(row, 15)
                    Me.flxMachinery_AfterEdit(Nothing, FakeArgs)
                Catch
                    Me.flxMachinery.Item(row, 15) = 0D
                End Try
            End If
        Next
    End Sub

#End Region

End Class
End Namespace
