' Edits a work centre: a code and a description, plus a labour grid and a machinery grid filled
' from a picker dialog. Both grids share one layout: code in column 1, description in column 2,
' unit in column 3 and decimal rates in columns 4 to 6. Adding a row skips any code already
' present. Deleting a row from the grid is sent through the matching delete button, so every
' removal asks for confirmation first. Adding, deleting and switching tabs all end in
' SetFocusOnGrids, which focuses the grid and selects its first visible data row. The OK and
' Cancel buttons set DialogResult for the caller.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureWorkCentre

#Region "Form"

    ''' <summary>
    ''' The Labour tab is chosen before anything else, so the form always opens on it.
    ''' </summary>
    Private Sub frmManufactureWorkCentre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Select the Labour tab
        tcComponents.SelectedTab = tpgLabour

        'Check the DPI settings..
        Dim dpiX As Integer
        Dim dpiY As Integer

        Using graphicsObject As Graphics = CreateGraphics()
            dpiX = CInt(graphicsObject.DpiX)
            dpiY = CInt(graphicsObject.DpiY)
        End Using

        ' The font change runs only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 triggers it, while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then
            Dim listOfControls As New List(Of String)

            Dim clsFontResize As New FontResize
            ' The list of control names is passed empty.
            FontResize.ChangeFontSize(Me, listOfControls)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region "Sundry Control Events"

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged
        ' GoodToGo is rerun on every edit, so OK stays disabled until both text boxes hold text.
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' SuppressKeyPress also drops the KeyPress, so no space character reaches the text box.
    ''' </summary>
    Private Sub txtCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        'No spaces allowed
        If e.KeyCode = Keys.Space Then e.Handled = True : e.SuppressKeyPress = True : Beep()
    End Sub

#End Region

#Region "Labour Grid"

    Private Sub btnAddLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLab.Click

        ' Committing any pending cell edit first lets AfterEdit correct its value before rows are
        ' added.
        flxLabour.FinishEditing()

        Using frmPickLab As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Labour, Nothing)
        If frmPickLab.ShowDialog(Me) = DialogResult.OK Then

            Dim intCount As Integer
            Dim intGridRow As Integer

            ' Row 0 is the picker's header, so data starts at row 1. A true value in column 0
            ' marks a ticked item.
            For intCount = 1 To frmPickLab.flxPicker.Rows.Count - 1
                If CBool(frmPickLab.flxPicker(intCount, 0)) Then

                    'Check to see if the item has already been added
                    Dim bExists As Boolean = False
                    For intGridRow = 1 To flxLabour.Rows.Count - 1
                        ' With text comparison, case is ignored, so "ab01" matches "AB01". The
                        ' grid is rescanned for each ticked item, so a code ticked twice is added
                        ' once.
                        If StrComp(flxLabour(intGridRow, 1), frmPickLab.flxPicker(intCount, 1), CompareMethod.Text) = 0 Then
                            'The item already exists in grid, so skip...
                            bExists = True
                            Exit For
                        End If
                    Next

                    If Not bExists Then
                        'Add to grid...
                        With flxLabour.Rows.Add
                            ' The picker's columns are reordered here: picker column 6 becomes the
                            ' unit, and picker columns 3 to 5 become the three rates.
                            .Item(1) = CStr(frmPickLab.flxPicker(intCount, 1)) 'Code
                            .Item(2) = CStr(frmPickLab.flxPicker(intCount, 2)) 'Desc
                            .Item(3) = CStr(frmPickLab.flxPicker(intCount, 6)) 'UOI
                            .Item(4) = CDec(frmPickLab.flxPicker(intCount, 3)) 'Standard Rate
                            .Item(5) = CDec(frmPickLab.flxPicker(intCount, 4)) 'Overtime Rate
                            .Item(6) = CDec(frmPickLab.flxPicker(intCount, 5)) 'Chargeable Rate
                        End With
                    End If

                End If
            Next

            SetFocusOnGrids(flxLabour)

        End If
        End Using

    End Sub

    Private Sub flxLabour_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabour.AfterEdit
        Try
            'Remove any negative values
            If e.Col = 4 Or e.Col = 5 Or e.Col = 6 Then
                ' A negative rate is flipped rather than rejected. For example, -12.5 becomes
                ' 12.5. Zero and positive values are left as they are.
                If flxLabour.Item(e.Row, e.Col) < 0D Then
                    flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * (-1D)
                End If
            End If

        Catch ex As Exception
            ' A value that cannot be compared with a decimal throws here and is shown in the error
            ' dialog instead of escaping the event.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' The grid's own delete is cancelled, so the button's confirmation and refocus logic decide
    ''' whether the row goes. Any exception is swallowed silently.
    ''' </summary>
    Private Sub flxLabour_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxLabour.BeforeDeleteRow
        Try
            'Cancel the delete from the grid view
            e.Cancel = True

            'Call the Remove logic
            btnDeleteLab.PerformClick()

        Catch

        End Try
    End Sub

    Private Sub btnDeleteLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteLab.Click

        flxLabour.FinishEditing()

        'See if there are any records I can remove
        If flxLabour.Rows.Count - 1 = 0 Then Exit Sub

        ' The prompt names the code of the current row, and that same row is the one removed.
        If MessageBox.Show(String.Format("Are you sure you want to remove this Labour ({0})?", CStr(flxLabour.Item(flxLabour.Row, 1))), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Rows.Remove is called directly rather than through the grid's own delete, so
        ' BeforeDeleteRow does not fire again.
        flxLabour.Rows.Remove(flxLabour.Row)

        SetFocusOnGrids(flxLabour)

    End Sub

#End Region

#Region "Machinery Grid"

    ''' <summary>
    ''' Mirrors the labour add, with the same column mapping and duplicate rule applied to the
    ''' machinery grid.
    ''' </summary>
    Private Sub btnAddMach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMach.Click

        flxMachinery.FinishEditing()

        Using frmPickMach As New frmManufacturePicker(frmManufacturePicker.TypeToFind.Machinery, Nothing)
        If frmPickMach.ShowDialog(Me) = DialogResult.OK Then

            Dim intCount As Integer
            Dim intGridRow As Integer

            For intCount = 1 To frmPickMach.flxPicker.Rows.Count - 1
                If CBool(frmPickMach.flxPicker(intCount, 0)) Then

                    'Check to see if the item has already been added
                    Dim bExists As Boolean = False
                    For intGridRow = 1 To flxMachinery.Rows.Count - 1
                        ' vbTextCompare is the same case-insensitive comparison used by the labour
                        ' grid.
                        If StrComp(flxMachinery(intGridRow, 1), frmPickMach.flxPicker(intCount, 1), vbTextCompare) = 0 Then
                            'The item already exists in grid, so skip...
                            bExists = True
                            Exit For
                        End If
                    Next

                    If Not bExists Then
                        'Add to grid...
                        With flxMachinery.Rows.Add
                            .Item(1) = CStr(frmPickMach.flxPicker(intCount, 1)) 'Code
                            .Item(2) = CStr(frmPickMach.flxPicker(intCount, 2)) 'Desc
                            .Item(3) = CStr(frmPickMach.flxPicker(intCount, 6)) 'UOI
                            .Item(4) = CDec(frmPickMach.flxPicker(intCount, 3)) 'Standard Rate
                            .Item(5) = CDec(frmPickMach.flxPicker(intCount, 4)) 'Overtime Rate
                            .Item(6) = CDec(frmPickMach.flxPicker(intCount, 5)) 'Chargeable Rate
                        End With
                    End If

                End If
            Next

            SetFocusOnGrids(flxMachinery)

        End If
        End Using

    End Sub

    ''' <summary>
    ''' Same sign correction as the labour grid, for columns 4 to 6.
    ''' </summary>
    Private Sub flxMachinery_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMachinery.AfterEdit
        Try
            'Remove any negative values
            If e.Col = 4 Or e.Col = 5 Or e.Col = 6 Then
                If flxMachinery.Item(e.Row, e.Col) < 0D Then
                    flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * (-1D)
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Routes a grid delete through btnDeleteMach for the same reason as the labour grid.
    ''' </summary>
    Private Sub flxMachinery_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxMachinery.BeforeDeleteRow
        Try
            'Cancel the delete from the grid view
            e.Cancel = True

            'Call the Remove logic
            btnDeleteMach.PerformClick()

        Catch

        End Try
    End Sub

    Private Sub btnDeleteMach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMach.Click

        flxMachinery.FinishEditing()

        'See if there are any records I can remove
        If flxMachinery.Rows.Count - 1 = 0 Then Exit Sub

        If MessageBox.Show(String.Format("Are you sure you want to remove this Machinery ({0})?", CStr(flxMachinery.Item(flxMachinery.Row, 1))), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        flxMachinery.Rows.Remove(flxMachinery.Row)

        SetFocusOnGrids(flxMachinery)

    End Sub

#End Region

#Region "FlexGrid helpers.."

    Private Sub GoodToGo()
        ' Both lengths must be above zero. Text made only of spaces still counts, although the
        ' code box blocks typed spaces.
        If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub SetFocusOnGrids(ByVal flxGrid As C1FlexGrid)
        Dim Selectrow As Integer = 0
        Try
            ' The scan starts at row 1 to skip the fixed header row. If no data row is visible,
            ' Selectrow stays 0 and the grid is only focused.
            For i As Integer = 1 To flxGrid.Rows.Count - 1
                Dim row As C1.Win.C1FlexGrid.Row = flxGrid.Rows(i)

                If row.Visible = True Then
                    Selectrow = i
                    Exit For
                End If
            Next
            ' Set focus on Grid
            flxGrid.Focus()

            If Selectrow > 0 Then
                ' fixed row are not selectable so control fixed & 0 row
                flxGrid.Select(Selectrow, 1, True)
            End If

        Catch ex As Exception
            ' Even when selection fails, the grid still gets focus.
            flxGrid.Focus()
        End Try
    End Sub

#End Region

#Region "tcComponents Events"

    Private Sub tcComponents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcComponents.SelectedIndexChanged
        Try
            ' Only the two grid tabs move focus; any other tab is ignored.
            If tcComponents.SelectedTab Is tpgLabour Then
                SetFocusOnGrids(flxLabour)
            ElseIf tcComponents.SelectedTab Is tpgMachinery Then
                SetFocusOnGrids(flxMachinery)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
