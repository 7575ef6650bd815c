' Keeps custom "other" field records and several stage grids on the project form in step with each
' other. dtFO holds one record per cell, keyed by OtherType, FieldName and Row. Row 0 records
' define a column and its type, and higher rows hold values. The type combo lists the distinct
' OtherType values; choosing one rebuilds flxFO from the matching records, and after-edit writes
' each edited cell back into dtFO. The stage grids keep column 1 names unique, offer those names
' as drop-down lists in other grids and, when chkBudget is checked, mirror stage names into
' flxStageBudgeting, whose percentage columns are held to a total of 100. The after-edit and
' after-delete handlers for flxFO, flxParentStages and flxStages end by appending a blank row when
' none is left for new entry.
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProject
    Inherits System.Windows.Forms.Form

    Private Sub btnFODelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFODelete.Click
        ' Replaces dtFO with a new table holding every record except those of the selected type,
        ' ordered by Row. Single quotes are doubled so that a type name containing an apostrophe
        ' still forms a valid filter literal.
        dtFO = New DataView(dtFO, "OtherType <>'" & Replace(CStr(cboFO.SelectedItem), "'", "''") & "'", "Row ASC", DataViewRowState.CurrentRows).ToTable
        cboFO.Items.Remove(cboFO.SelectedItem)
        ' The grid is reloaded for whatever item the combo reports as selected after the removal.
        LoadFOtherGrid(cboFO.SelectedItem)
    End Sub

    Private Sub btnFOSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFOSave.Click
        ' In edit mode the selected entry's text is replaced in place; otherwise the text is
        ' appended as a new type.
        If blnFOEdit = True Then
            cboFO.Items.Item(cboFO.SelectedIndex) = txtFO.Text
        Else
            cboFO.Items.Add(txtFO.Text)
        End If
        ' Selecting the saved text raises SelectedIndexChanged when the selection changes, which
        ' refills the field-name combo and rebuilds the grid for that type.
        cboFO.SelectedItem = txtFO.Text

        ' Returns to browse mode: the new, edit and delete buttons and the combo come back, the
        ' save and cancel pair and the text box are hidden, and the fields group is re-enabled.
        btnFONew.Visible = True
        btnFOEdit.Visible = True
        btnFODelete.Visible = True
        btnFOSave.Visible = False
        btnFOCancel.Visible = False
        cboFO.Visible = True
        txtFO.Visible = False
        gbxFOFields.Enabled = True
    End Sub

    Private Sub btnFOCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFOCancel.Click
        btnFONew.Visible = True
        btnFOEdit.Visible = True
        btnFODelete.Visible = True
        btnFOSave.Visible = False
        btnFOCancel.Visible = False
        cboFO.Visible = True
        txtFO.Visible = False
        ' Unlike save, the combo is left unchanged and the typed text is discarded.
        txtFO.Text = ""
        gbxFOFields.Enabled = True
    End Sub

    Private Sub LoadFOtherGrid(ByVal Type As String)
        ' Works on a copy, so the filtered view built here never touches the form's dtFO.
        Dim dtFO As DataTable = Me.dtFO.Copy
        Dim dvFOOthers As New DataView(dtFO, "OtherType='" & Replace(CStr(Type), "'", "''") & "'", "Row ASC", DataViewRowState.CurrentRows)
        ' Clears everything except fixed header row 0 and fixed column 0, so the columns are
        ' recreated from the Row 0 records on every load.
        flxFO.Rows.RemoveRange(1, flxFO.Rows.Count - 1)
        flxFO.Cols.RemoveRange(1, flxFO.Cols.Count - 1)

        ' lngRow holds the stored Row of the previous record, and a grid row is added whenever it
        ' changes. Because it starts at 0, Row 0 definition records add no grid row. Example:
        ' (0,A),(0,B),(1,A),(1,B),(2,A) give columns A and B, grid row 1 from Row 1 and grid row 2
        ' from Row 2.
        Dim lngRow As Integer = 0
        Dim r2 As C1.Win.C1FlexGrid.Row = Nothing
        For Each dvFORow As DataRowView In dvFOOthers
            If lngRow <> dvFORow.Item("Row") Then
                r2 = flxFO.Rows.Add
                lngRow = dvFORow.Item("Row")
            End If
            ' Row 0 records become columns captioned with FieldName: "Date" fields are typed
            ' DateTime with short-date format "d", and everything else is a string. The Row sort
            ' puts these definitions before the values that need them.
            If dvFORow.Item("Row") = "0" Then
                'Check if flex column exists
                Dim c As C1.Win.C1FlexGrid.Column = flxFO.Cols.Add
                c.Caption = dvFORow.Item("FieldName")
                If dvFORow.Item("FieldType") = "Date" Then
                    c.DataType = GetType(System.DateTime)
                    c.Format = "d"
                Else
                    c.DataType = GetType(String)
                End If
            End If
            ' Each value goes into whichever column caption matches its FieldName; a record with
            ' no matching column is not displayed.
            If lngRow > 0 Then
                For Each c As Column In flxFO.Cols
                    If c.Caption = dvFORow.Item("FieldName") Then
                        r2.Item(c.Index) = dvFORow.Item("Value")
                    End If
                Next
            End If
        Next
        ValidateGridAddNewIfNeededFO()
    End Sub
    ''' <summary>
    ''' Writes one edited flxFO cell back into dtFO. It matches records on the selected type, the
    ''' column caption and the grid row index taken as the stored Row. All of this is skipped while
    ''' the form's Tag is "Closing".
    ''' </summary>
    Friend Function FlxAfterEditFO(ByVal Col As Integer, ByVal Row As Integer) _
                                    As Boolean
        'Handle flxFO After Edit Event

        strAutoSearch = ""

        If Me.Tag <> "Closing" Then

            Try
                Dim RowUpdated As Boolean = False
                For Each dtFORow As DataRow In dtFO.Rows
                    ' Every matching record receives the new value, and RowUpdated records whether
                    ' any did.
                    If dtFORow.Item("OtherType") = cboFO.SelectedItem And dtFORow.Item("FieldName") = flxFO.Cols(Col).Caption And dtFORow.Item("Row") = Row Then
                        dtFORow.Item("Value") = flxFO.Item(Row, Col)
                        RowUpdated = True
                    End If
                Next
                'If Not added then add new 
                If Not RowUpdated Then
                    ' When the cell has no record yet, one is added. Its FieldType comes from the
                    ' column's DataType, written as "Date" or "Text", which LoadFOtherGrid reads
                    ' back by testing for "Date".
                    Dim drNewFORow As DataRow = dtFO.Rows.Add()
                    drNewFORow.Item("OtherType") = cboFO.SelectedItem
                    drNewFORow.Item("FieldName") = flxFO.Cols(Col).Caption
                    drNewFORow.Item("Row") = Row
                    If flxFO.Cols(Col).DataType Is GetType(System.DateTime) Then
                        drNewFORow.Item("FieldType") = "Date"
                    Else
                        drNewFORow.Item("FieldType") = "Text"
                    End If
                    drNewFORow.Item("Value") = flxFO.Item(Row, Col)
                End If
            Catch ex As Exception
                ' On failure the error is shown, that grid row's contents are cleared, and the
                ' cursor moves to its column 1.
                ErrorDialog.Show(ex, Me, False)
                flxFO.Rows(Row).Clear(ClearFlags.Content)
                flxFO.Select(Row, 1, True)
            End Try
            flxFO.AutoSizeRows()
            ValidateGridAddNewIfNeededFO()
        End If
    End Function
    ''' <summary>
    ''' Keeps an entry row available. Data rows are scanned from row 1, and the scan stops at the
    ''' first row whose column 1 text is empty (an unset cell converts to ""). Only if no such row
    ''' is found is one row added at the bottom and scrolled into view. With only the header row the
    ''' loop does not run, so a row is always added.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeededFO()
        'check if last line not empty then add new  line 
        Dim R As Integer
        For R = 1 To flxFO.Rows.Count - 1
            If Len(CStr(flxFO.Item(R, 1))) = 0 Then
                Exit Sub
            End If
        Next
        flxFO.Rows.Count += 1
        flxFO.ShowCell(flxFO.Rows.Count - 1, 0)
    End Sub
    Private Sub flxFO_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxFO.AfterDeleteRow
        ValidateGridAddNewIfNeededFO()
    End Sub

    Private Sub flxFO_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxFO.AfterEdit
        Call FlxAfterEditFO(e.Col, e.Row)
    End Sub

    Private Sub cboFO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFO.SelectedIndexChanged
        ' A negative index means nothing is selected, so the field group is disabled and nothing
        ' is loaded.
        If cboFO.SelectedIndex < 0 Then
            gbxFOFields.Enabled = False
            Exit Sub
        End If
        gbxFOFields.Enabled = True
        'Load Columns combo
        cboFOFieldName.Items.Clear()

        'Create dt for combobox
        Dim dt As DataTable = Me.dtFO.Copy
        Dim dv As New DataView(dt, "OtherType='" & Replace(CStr(cboFO.SelectedItem), "'", "''") & "'", "Row ASC", DataViewRowState.CurrentRows)

        Dim dtCombo As New DataTable
        ' ToTable with distinct set to True yields each field name of the selected type once,
        ' ready for cboFOFieldName.
        dtCombo = dv.ToTable(True, New String() {"FieldName"})
        For Each dr As DataRow In dtCombo.Rows
            cboFOFieldName.Items.Add(dr(0))
        Next

        LoadFOtherGrid(cboFO.SelectedItem)

    End Sub

    ''' <summary>
    ''' Fills the type combo with each distinct OtherType in dtFO. Clearing the items leaves no
    ''' selection and adding items selects none, so the check below disables the field group until a
    ''' type is picked.
    ''' </summary>
    Friend Sub LoadFO()
        cboFO.Items.Clear()
        'Create dt for combobox
        Dim dt As DataTable = Me.dtFO.Copy
        Dim dv As New DataView(dt, "", "Row ASC", DataViewRowState.CurrentRows)

        Dim dtCombo As New DataTable
        dtCombo = dv.ToTable(True, New String() {"OtherType"})
        For Each dr As DataRow In dtCombo.Rows
            cboFO.Items.Add(dr(0))
        Next
        If cboFO.SelectedIndex < 0 Then
            gbxFOFields.Enabled = False
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Same rule as ValidateGridAddNewIfNeededFO, applied to flxParentStages, and the new row is
    ''' scrolled into view at column 1.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeededParentStages()
        'check if last line not empty then add new  line 
        Dim R As Integer
        For R = 1 To flxParentStages.Rows.Count - 1
            If Len(CStr(flxParentStages.Item(R, 1))) = 0 Then
                Exit Sub
            End If
        Next
        flxParentStages.Rows.Count += 1
        flxParentStages.ShowCell(flxParentStages.Rows.Count - 1, 1)
    End Sub
    Private Sub flxParentStages_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        'Round1 Budgetting
        ValidateGridAddNewIfNeededParentStages()
    End Sub

    Private Sub flxParentStages_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        'Round1 Budgetting
        Call FlxAfterEditParentStages(e.Col, e.Row)
    End Sub
    ''' <summary>
    ''' Only column 1 edits do work here. Duplicate names are removed, the flxStages drop-down is
    ''' rebuilt, and stale parent choices are blanked. Errors are shown, and the blank-row check
    ''' runs either way.
    ''' </summary>
    Friend Function FlxAfterEditParentStages(ByVal Col As Integer, ByVal Row As Integer) _
                                    As Boolean
        Try
            'Handle flxParentStages After Edit Event
            Select Case Col
                Case 1
                    'Remove Duplicate
                    If flxParentStages.Rows.Count > 1 Then
                        Dim RowText As String
                        ' Walks rows bottom-up and removes row i when any row above it has the
                        ' same text, so the first occurrence is kept. Going downward keeps the
                        ' indices of rows not yet visited valid. Example: A, B, A, B loses rows 4
                        ' and 3, leaving A, B.
                        For i As Integer = flxParentStages.Rows.Count - 1 To 1 Step -1
                            RowText = flxParentStages.Item(i, 1)
                            For x As Integer = i - 1 To 1 Step -1
                                If flxParentStages.Item(x, 1) = RowText Then
                                    flxParentStages.Rows.Remove(i)
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                    'ComboList for ParentStage
                    Dim strComboList As String = ""
                    ' Each name is followed by a pipe, and an unset trailing row adds an empty
                    ' entry. Example: A, B, blank gives "A|B||".
                    For i As Integer = 1 To flxParentStages.Rows.Count - 1
                        strComboList &= flxParentStages.Item(i, 1) & "|"
                    Next
                    ' The names become the drop-down of flxStages column 2, so a stage's column 2
                    ' is chosen from the parent names.
                    flxStages.Cols(2).ComboList = strComboList

                    For Each r As Row In flxStages.Rows
                        If r.Index = 0 Then
                            Continue For
                        End If
                        If Not r.Item(2) Is Nothing Then
                            ' A stage whose column 2 is unset, or no longer appears among the
                            ' names, is reset to "". The empty element produced by the trailing
                            ' pipe lets "" pass on later runs.
                            If Array.IndexOf(strComboList.Split("|"c), CStr(r.Item(2))) < 0 Then
                                r.Item(2) = ""
                            End If
                        Else
                            r.Item(2) = ""
                        End If
                    Next

            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ValidateGridAddNewIfNeededParentStages()
    End Function
    ''' <summary>
    ''' Same entry-row rule, applied to flxStages.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeededStages()
        'check if last line not empty then add new  line 
        Dim R As Integer
        For R = 1 To flxStages.Rows.Count - 1
            If Len(CStr(flxStages.Item(R, 1))) = 0 Then
                Exit Sub
            End If
        Next
        flxStages.Rows.Count += 1
        flxStages.ShowCell(flxStages.Rows.Count - 1, 1)
    End Sub
    Private Sub flxStages_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        'Round1 Budgetting
        ValidateGridAddNewIfNeededStages()
    End Sub

    Private Sub flxStages_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        'Round1 Budgetting
        Call FlxAfterEditStages(e.Col, e.Row)
    End Sub
    ''' <summary>
    ''' Column 1 edits dedupe names, sync the budgeting grids when chkBudget is checked, and fill
    ''' missing dates. Column 6 edits cap the value at 100.
    ''' </summary>
    Friend Function FlxAfterEditStages(ByVal Col As Integer, ByVal Row As Integer) _
                                    As Boolean
        Try
            'Handle flxStage After Edit Event
            Select Case Col
                Case 1
                    'Remove Duplicate
                    If flxStages.Rows.Count > 1 Then
                        Dim strTemp As String
                        For i As Integer = flxStages.Rows.Count - 1 To 1 Step -1
                            strTemp = flxStages.Item(i, 1)
                            For x As Integer = i - 1 To 1 Step -1
                                If flxStages.Item(x, 1) = strTemp Then
                                    flxStages.Rows.Remove(i)
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                    'If checked likes to add to budgeting
                    If chkBudget.Checked = True Then
                        'ComboList for flxBudget
                        Dim strComboList As String = ""
                        For i As Integer = 1 To flxStages.Rows.Count - 1
                            strComboList &= flxStages.Item(i, 1) & "|"
                        Next
                        flxBudget.Cols(1).ComboList = strComboList

                        'Validate 
                        For Each r As Row In flxStages.Rows
                            Dim blnExists As Boolean = False
                            If r.Index = 0 Then
                                Continue For
                            End If
                            ' An unset name marks a blank row. On reaching one, flxStageBudgeting
                            ' is pruned of every row whose column 1 matches no flxStages row.
                            If r.Item(1) Is Nothing Then
Recheck:
                                For Each r2 As Row In flxStageBudgeting.Rows
                                    blnExists = False
                                    For Each r3 As Row In flxStages.Rows
                                        If r3.Item(1) = r2.Item(1) Then
                                            blnExists = True
                                        End If
                                    Next
                                    If blnExists = False Then
                                        Me.flxStageBudgeting.Rows.Remove(r2)
                                        ' A removal changes the collection being enumerated, so
                                        ' the scan restarts from its first row. It ends only after
                                        ' a full pass removes nothing.
                                        GoTo Recheck
                                    End If
                                Next
                                Continue For
                            End If
                            ' For a named stage, a budgeting row is appended when no row there has
                            ' the same column 1 value; empty names are not mirrored.
                            For Each r2 As Row In flxStageBudgeting.Rows
                                If r.Item(1) = r2.Item(1) Then
                                    blnExists = True
                                End If
                            Next
                            If blnExists = False AndAlso r.Item(1) <> "" Then
                                'add to budgeting
                                Me.flxStageBudgeting.Rows.Add.Item(1) = r.Item(1)
                            End If

                        Next
                        ' Re-runs the budget grid's column 1 after-edit handling for each of its
                        ' data rows once the stage names have changed.
                        For Each r As C1.Win.C1FlexGrid.Row In flxBudget.Rows
                            If r.Index = 0 Then
                                Continue For
                            End If
                            FlxAfterEditBudget(1, r.Index)
                        Next
                    End If

                    ' Fills missing dates on the edited row. Column 3 defaults to the day after
                    ' the previous row's column 4, and column 4 defaults to column 3. Example: if
                    ' the previous row's column 4 is day D, both become D+1. If the previous value
                    ' cannot be converted to a date, as may happen on row 1 whose previous row is
                    ' the header, today is used.
                    Try
                        Try
                            If flxStages.Item(Row, 3) Is Nothing Then
                                flxStages.Item(Row, 3) = CDate(flxStages.Item(Row - 1, 4)).AddDays(1)
                            End If
                        Catch ex As Exception
                            flxStages.Item(Row, 3) = Date.Now.Date
                        End Try
                        Try
                            If flxStages.Item(Row, 4) Is Nothing Then
                                flxStages.Item(Row, 4) = flxStages.Item(Row, 3)
                            End If
                        Catch ex As Exception
                            flxStages.Item(Row, 4) = Date.Now.Date
                        End Try
                    Catch ex As Exception
                    End Try

                Case 6
                    ' Only the upper bound is enforced; values at or below 100 are kept as
                    ' entered.
                    If flxStages.Item(Row, 6) > 100 Then
                        flxStages.Item(Row, 6) = 100
                    End If

            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ValidateGridAddNewIfNeededStages()
    End Function

    Private Sub flxStageBudgeting_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxStageBudgeting.AfterEdit
        FlxAfterEditStageBudgeting(e.Col, e.Row)
    End Sub

    Private Sub flxStageBudgeting_RowValidating(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxStageBudgeting.RowValidating
        ' When the grid has data rows, leaving a row is cancelled if FlxRowLeaveStageBudgeting
        ' returns False.
        If flxStageBudgeting.Rows.Count > 1 Then
            If Not FlxRowLeaveStageBudgeting(e.Row) Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shares out at most 100 across one row's columns from index 2 onward, left to right, setting
    ''' unset cells to "0" first.
    ''' </summary>
    Friend Function FlxAfterEditStageBudgeting(ByVal Col As Integer, ByVal Row As Integer) _
                                    As Boolean
        Dim Tot As Integer = 0
        For Each c As Column In flxStageBudgeting.Cols
            If c.Index > 1 Then
                If flxStageBudgeting.Item(Row, c.Index) Is Nothing Then
                    flxStageBudgeting.Item(Row, c.Index) = "0"
                End If
                ' Once the running total reaches 100, every later column is forced to "0".
                If Tot >= 100 Then
                    flxStageBudgeting.Item(Row, c.Index) = "0"
                Else
                    Tot += flxStageBudgeting.Item(Row, c.Index)
                    ' The column that pushes the total past 100 is trimmed to the part that fits.
                    ' Example: 60, 50, 20 becomes 60, 40, 0.
                    If Tot > 100 Then
                        flxStageBudgeting.Item(Row, c.Index) = 100 + flxStageBudgeting.Item(Row, c.Index) - Tot
                    End If
                End If

            End If
        Next

        ' A shortfall is written into the column after the edited one, replacing its value.
        ' Example: 30, 0, 0 edited in column 2 sets column 3 to 70. When the edited column is the
        ' last one, indexing Col + 1 fails and the shortfall is added to the edited cell instead:
        ' 0, 0, 40 edited in column 4 makes it 100.
        If Tot < 100 Then
            Try
                flxStageBudgeting.Item(Row, Col + 1) = 100 - Tot
            Catch ex As Exception
                flxStageBudgeting.Item(Row, Col) += 100 - Tot
            End Try
        End If

    End Function

End Class
End Namespace
