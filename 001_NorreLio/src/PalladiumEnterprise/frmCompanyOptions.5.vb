' Runs the document line option editors on the company options form for an AP list and an AR list.
' Each grid row describes one numbered line field (Field 1 to Field 12): its heading, a mandatory
' flag, a display type and, for drop-down fields, a List(Of String) of choices held in the row's
' UserData. New and Edit put the form into an edit mode that disables OK and swaps Delete for
' Save/Cancel. Save validates the input, replaces the row, re-sorts by a zero-padded field number,
' and ClearDocOptAP returns the editor to idle with index -1. A nested editor manages the
' drop-down choices in a second grid, and a switch to Date is checked against data already stored
' in the database before it is accepted.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalComLibSt
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.Office.Drawing
Imports DevExpress.Office.PInvoke

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

#Region "Doc Options"

#Region "AP List"

    ''' <summary>
    ''' Loads the selected AP row into the editor and enters edit mode. Row 0 is the grid's fixed
    ''' header, so nothing happens unless a data row is selected. The field combo is disabled, so
    ''' only the heading, flag, type and choices can change while editing.
    ''' </summary>
    Private Sub btnDocOptAPEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPEdit.Click
        If flxDocOptFieldsAP.Row >= 1 Then
            Dim i As Integer
            ' Set the Buttons Status
            OK_Button.Enabled = False

            btnDocOptAPNew.Enabled = False
            btnDocOptAPEdit.Enabled = False
            btnDocOptAPDelete.Visible = False
            btnDocOptAPSave.Visible = True
            btnDocOptAPCancel.Visible = True

            ' Enable the Document Line Options Area
            pnlAPOptFieldsHeader.Visible = True
            pnlDocOptFieldList.Visible = False

            ' Clearing the items also resets SelectedIndex to -1. While no field is selected
            ' CanTypeChangeAP returns at once, so setting the type radio from stored data below
            ' does not run the database date check.
            cboDocOptAPField.Items.Clear()
            For i = 1 To 12
                cboDocOptAPField.Items.Add(String.Format("Field {0}", i))
            Next

            Try

                ' Column 4 holds the PL_DocLineOptType value, column 0 the field name, column 1
                ' the heading and column 2 the mandatory flag. A type matching none of the three
                ' leaves the radios as they were.
                Dim lintLineType As mEntEnums.PL_DocLineOptType = CType(flxDocOptFieldsAP.Item(flxDocOptFieldsAP.Row, 4), Integer)
                ' Checking a radio fires optAPDocLinesType_CheckedChanged, which empties the
                ' choice grid for non-list types. That is why the choices are copied in only after
                ' this step.
                If lintLineType = mEntEnums.PL_DocLineOptType.Text_Box Then
                    optDocOptAPFreeText.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Date_Box Then
                    optDocOptAPDate.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Drop_List Then
                    optDocOptAPList.Checked = True
                End If

                cboDocOptAPField.SelectedIndex = cboDocOptAPField.FindStringExact(flxDocOptFieldsAP.Item(flxDocOptFieldsAP.Row, 0))
                cboDocOptAPField.Enabled = False
                txtDocOptAPHeading.Text = flxDocOptFieldsAP.Item(flxDocOptFieldsAP.Row, 1)
                chkDocOptAPMandatory.Checked = flxDocOptFieldsAP.Item(flxDocOptFieldsAP.Row, 2)

                ' The row number is kept as text in this label. Save reads it back to know which
                ' row to replace and to skip that row in the duplicate check; -1 means a new
                ' entry.
                lblDocOptAPIndex.Text = flxDocOptFieldsAP.Row

                ' UserData holds the choices saved by btnDocOptAPSave_Click. They are appended
                ' after the header row, relying on ClearDocOptAP having cut the choice grid back
                ' to one row.
                If Not flxDocOptFieldsAP.Rows(flxDocOptFieldsAP.Row).UserData Is Nothing Then
                    Dim lobjAPFields As List(Of String) = flxDocOptFieldsAP.Rows(flxDocOptFieldsAP.Row).UserData

                    For Each strText As String In lobjAPFields
                        flxDocOptFieldsAPList.Rows.Add()(0) = strText
                    Next
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected AP field row after a Yes/No confirmation, and the row's UserData
    ''' choices go with it.
    ''' </summary>
    Private Sub btnDocOptAPDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPDelete.Click
        Try
            If flxDocOptFieldsAP.Row < 1 Then
                Exit Sub
            End If

            ' Make sure we intend to remove the item from the list
            If MessageBox.Show("Are you sure you want to remove this item?", _
                                                    Application.ProductName, _
                                                    MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If

            flxDocOptFieldsAP.Rows.Remove(flxDocOptFieldsAP.Row)
        Catch ex As Exception
            ' Display an error message.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the editor, then replaces the edited row, or adds one when the index label is -1,
    ''' and re-sorts. Any validation failure is shown and leaves edit mode open.
    ''' </summary>
    Private Sub btnDocOptAPSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPSave.Click
        Try
            If cboDocOptAPField.SelectedIndex = -1 Then
                Throw New InvalidUserOperationException("Field cannot be Blank.")
            End If
            If txtDocOptAPHeading.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Heading cannot be Blank.")
            End If

            ' StrComp with CompareMethod.Text is case-insensitive. Editing row 3 holding "Field 5"
            ' matches at i = 3, which equals the stored index, so it passes. A new entry (index
            ' -1) choosing "Field 5" throws.
            For i As Integer = 1 To flxDocOptFieldsAP.Rows.Count - 1
                If StrComp(cboDocOptAPField.Text, flxDocOptFieldsAP.Item(i, 0), CompareMethod.Text) = 0 Then
                    If CInt(lblDocOptAPIndex.Text) <> i Then
                        Throw New InvalidUserOperationException("Field already exists.")
                    End If
                End If
            Next

            ' Rows.Count = 1 means the choice grid holds only its header row, so a drop-down type
            ' needs at least one choice.
            If Me.optDocOptAPList.Checked And flxDocOptFieldsAPList.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Drop-down List Items Need to be Specified.")
            End If

            ' All checks run before this removal, so a rejected save keeps the original row. The
            ' replacement is appended at the end and moved into place by the sort below.
            If CInt(lblDocOptAPIndex.Text) > -1 Then
                flxDocOptFieldsAP.Rows.Remove(CInt(lblDocOptAPIndex.Text))
            End If

            flxDocOptFieldsAP.Redraw = False
            Dim lobjNewRow As Row = flxDocOptFieldsAP.Rows.Add()

            lobjNewRow(0) = cboDocOptAPField.Text
            lobjNewRow(1) = txtDocOptAPHeading.Text
            lobjNewRow(2) = chkDocOptAPMandatory.Checked

            If Me.optDocOptAPFreeText.Checked Then
                lobjNewRow(3) = "Free Text"
                lobjNewRow(4) = mEntEnums.PL_DocLineOptType.Text_Box
            ElseIf Me.optDocOptAPDate.Checked Then
                lobjNewRow(3) = "Date"
                lobjNewRow(4) = mEntEnums.PL_DocLineOptType.Date_Box
            ElseIf Me.optDocOptAPList.Checked Then
                lobjNewRow(3) = "Drop-down List"
                lobjNewRow(4) = mEntEnums.PL_DocLineOptType.Drop_List
            End If

            ' Column 5 is the sort key. "Field 7" loses "Field", trims to "7" and formats as "07",
            ' so "Field 10" sorts after "Field 09" instead of next to "Field 1".
            lobjNewRow(5) = String.Format("{0:00}", CInt(cboDocOptAPField.Text.Replace("Field", "").Trim()))
            Dim lobjAPFields As New List(Of String)

            ' Non-list types store an empty list. RowColChange then finds UserData set but hides
            ' the choice panel because the count is 0.
            If Me.optDocOptAPList.Checked Then
                For i As Integer = 1 To flxDocOptFieldsAPList.Rows.Count - 1
                    lobjAPFields.Add(flxDocOptFieldsAPList.Item(i, 0))
                Next
            End If

            lobjNewRow.UserData = lobjAPFields


        Catch ex As Exception
            ' Display an error message.
            ErrorDialog.Show(ex, Me, False)
            ' Exit Sub inside the Catch still runs the Finally, so redraw is restored. The sort
            ' and ClearDocOptAP below are skipped, and the user can correct the input.
            Exit Sub
        Finally
            ' Redraw the Grid
            flxDocOptFieldsAP.Redraw = True
        End Try

        flxDocOptFieldsAP.AutoSizeRows()
        flxDocOptFieldsAP.Sort(SortFlags.Ascending, 5)
        ClearDocOptAP()
    End Sub

    Private Sub btnDocOptAPCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPCancel.Click
        ClearDocOptAP()
    End Sub

    ''' <summary>
    ''' Handles all three type radios. A switch raises CheckedChanged on both the radio being
    ''' unchecked and the one being checked, so this runs twice per change.
    ''' </summary>
    Private Sub optAPDocLinesType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDocOptAPFreeText.CheckedChanged, optDocOptAPDate.CheckedChanged, optDocOptAPList.CheckedChanged

        ' Enable the Document Lines List Area if Option Selected
        pnlDocOptAPLines.Visible = optDocOptAPList.Checked

        ' Adjust the Line Options Area
        If optDocOptAPList.Checked Then
            ' The header panel is 277 pixels tall to make room for the choice list, and 108
            ' otherwise.
            pnlAPOptFieldsHeader.Size = New Size(pnlAPOptFieldsHeader.Size.Width, 277)
        Else
            pnlAPOptFieldsHeader.Size = New Size(pnlAPOptFieldsHeader.Size.Width, 108)
            ' Leaving the list type discards the choices and keeps only the header row, so a type
            ' switch cannot carry stale choices into Save.
            flxDocOptFieldsAPList.Rows.Count = 1
        End If

        CanTypeChangeAP()

    End Sub

    ''' <summary>
    ''' Rejects switching the selected field to Date when any value already stored for that line
    ''' field in tblInvoiceDocPDT or tblOrderDocPDT fails to parse as a date. It then puts the
    ''' radios back to the type saved in the grid.
    ''' </summary>
    Private Sub CanTypeChangeAP()
        Dim lblnValidToChangeType As Boolean = True

        ' Returns before touching the database while no field is selected. That is the state
        ' during Edit's loading and during ClearDocOptAP's reset.
        If Not cboDocOptAPField.SelectedIndex >= 0 Then Exit Sub
        Try
            Dim lintLineType As mEntEnums.PL_DocLineOptType = mEntEnums.PL_DocLineOptType.Text_Box
            ' Finds the saved type of the selected field. A field not yet in the grid keeps
            ' Text_Box as the type to revert to.
            For i As Integer = 1 To flxDocOptFieldsAP.Rows.Count - 1
                If StrComp(cboDocOptAPField.Text, flxDocOptFieldsAP.Item(i, 0), CompareMethod.Text) = 0 Then
                    lintLineType = CType(flxDocOptFieldsAP.Item(i, 4), Integer)
                End If
            Next
            ' Verify That Date Can Be Converted
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' "Field 7" becomes "7", and CInt turns it into a number before it goes into the
            ' column name, giving strLineField7 in both queries.
            Dim strField As String = cboDocOptAPField.Text.Replace("Field", "").Trim()
            Dim cmd As New SqlClient.SqlCommand(String.Format("SELECT DISTINCT strLineField{0} FROM tblInvoiceDocPDT WHERE LEN(strLineField{0}) > 0 union all SELECT DISTINCT strLineField{0} FROM tblOrderDocPDT WHERE LEN(strLineField{0}) > 0", CInt(strField)), cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While dr.Read()
                    ' Values are read for every type, but only the Date choice tests them. One
                    ' unparsable value is enough to block the change.
                    If optDocOptAPDate.Checked Then
                        Dim ldtmValue As Date
                        If Not Date.TryParse(dr(0), ldtmValue) Then lblnValidToChangeType = False
                    End If
                End While
            End Using

            If Not lblnValidToChangeType Then
                ' Reverting the radio raises CheckedChanged again and re-enters this method. With
                ' Date no longer checked, the second pass finds nothing invalid, so it does not
                ' loop.
                If lintLineType = mEntEnums.PL_DocLineOptType.Text_Box Then
                    optDocOptAPFreeText.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Date_Box Then
                    optDocOptAPDate.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Drop_List Then
                    optDocOptAPList.Checked = True
                End If
                Throw New InvalidUserOperationException("Field Type cannot be Date, as Existing Data is inconsistent to a Date Format.")
            End If


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True and the
                ' connection is closed. A failure while closing is ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the AP editor to idle. Index -1 marks the next save as a new entry, the buttons and
    ''' OK are restored, the editor is hidden and the choice grid is cut back to its header row.
    ''' </summary>
    Private Sub ClearDocOptAP()
        lblDocOptAPIndex.Text = "-1"
        ' The field is deselected before the radio is reset. The resulting CheckedChanged
        ' therefore reaches CanTypeChangeAP with no field and skips the database check.
        cboDocOptAPField.SelectedIndex = -1
        txtDocOptAPHeading.Clear()
        chkDocOptAPMandatory.Checked = False
        optDocOptAPFreeText.Checked = True

        OK_Button.Enabled = True
        btnDocOptAPNew.Enabled = True
        btnDocOptAPEdit.Enabled = True
        btnDocOptAPDelete.Visible = True
        btnDocOptAPSave.Visible = False
        btnDocOptAPCancel.Visible = False

        pnlAPOptFieldsHeader.Visible = False

        flxDocOptFieldsAPList.Rows.Count = 1
    End Sub

    ''' <summary>
    ''' Shows a read-only preview of the selected row's drop-down choices, sorted alphabetically.
    ''' For rows with no choices the panel stays hidden.
    ''' </summary>
    Private Sub flxDocOptFieldsAP_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsAP.RowColChange
        pnlDocOptFieldList.Visible = False

        If flxDocOptFieldsAP.Row >= 1 Then
            ' A row whose UserData is Nothing leaves the preview grid's old contents in place, but
            ' the panel was already hidden above.
            If Not flxDocOptFieldsAP.Rows(flxDocOptFieldsAP.Row).UserData Is Nothing Then
                flxDocOptFieldsAPListMain.Rows.Count = 1
                Dim lobjAPFields As List(Of String) = flxDocOptFieldsAP.Rows(flxDocOptFieldsAP.Row).UserData

                For Each strText As String In lobjAPFields
                    flxDocOptFieldsAPListMain.Rows.Add()(0) = strText
                Next
                pnlDocOptFieldList.Visible = lobjAPFields.Count > 0
                flxDocOptFieldsAPListMain.Sort(SortFlags.Ascending, 0)
            End If
        End If
    End Sub

    Private Sub flxDocOptFieldsAP_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsAP.DoubleClick
        ' Double-click starts an edit only while the Edit button is shown.
        If btnDocOptAPEdit.Visible Then btnDocOptAPEdit.PerformClick()
    End Sub

    Private Sub flxDocOptFieldsAP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxDocOptFieldsAP.KeyDown
        ' The Delete key triggers the delete button only while that button is enabled.
        If e.KeyCode = Keys.Delete And btnDocOptAPDelete.Enabled Then btnDocOptAPDelete.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the choice editor for a new entry. lblDocOptAPListIndex stays at the -1 set by
    ''' ClearDocOptAPList, so Save appends.
    ''' </summary>
    Private Sub btnDocOptAPListNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPListNew.Click
        btnDocOptAPListNew.Enabled = False
        btnDocOptAPListEdit.Enabled = False
        btnDocOptAPListDelete.Visible = False
        btnDocOptAPListSave.Visible = True
        btnDocOptAPListCancel.Visible = True

        gpxDocOptAPListEdit.Visible = True
        txtDocOptAPListDesc.Focus()
    End Sub

    Private Sub btnDocOptAPListEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPListEdit.Click
        If flxDocOptFieldsAPList.Row >= 1 Then
            btnDocOptAPListNew.Enabled = False
            btnDocOptAPListEdit.Enabled = False
            btnDocOptAPListDelete.Visible = False
            btnDocOptAPListSave.Visible = True
            btnDocOptAPListCancel.Visible = True

            gpxDocOptAPListEdit.Visible = True
            txtDocOptAPListDesc.Text = flxDocOptFieldsAPList.Item(flxDocOptFieldsAPList.Row, 0)
            ' Stores the choice's row so Save replaces it and skips it in the duplicate check.
            lblDocOptAPListIndex.Text = flxDocOptFieldsAPList.Row
            txtDocOptAPListDesc.Focus()
        End If
    End Sub

    Private Sub btnDocOptAPListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPListDelete.Click
        flxDocOptFieldsAPList.Focus()
        ' Sends DEL to the choice grid instead of removing the row directly. The removal then goes
        ' through flxDocOptFieldsAPList_BeforeDeleteRow and its confirmation.
        SendKeys.Send("{DEL}")
    End Sub

    Private Sub btnDocOptAPListSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPListSave.Click
        Try
            If txtDocOptAPListDesc.Text.Length = 0 Then
                Throw New InvalidUserOperationException("Description cannot be Blank.")
            End If

            ' Case-insensitive duplicate check; the row being edited is excluded by its stored
            ' index.
            For i As Integer = 1 To flxDocOptFieldsAPList.Rows.Count - 1
                If StrComp(txtDocOptAPListDesc.Text, flxDocOptFieldsAPList.Item(i, 0), CompareMethod.Text) = 0 Then
                    If CInt(lblDocOptAPListIndex.Text) <> i Then
                        Throw New InvalidUserOperationException("The Item Specified Already Exists in the List.")
                    End If
                End If
            Next

            ' All checks have passed before the old choice is removed and its replacement is
            ' appended.
            If CInt(lblDocOptAPListIndex.Text) > -1 Then
                flxDocOptFieldsAPList.Rows.Remove(CInt(lblDocOptAPListIndex.Text))
            End If

            flxDocOptFieldsAPList.Redraw = False
            flxDocOptFieldsAPList.Rows.Add()(0) = txtDocOptAPListDesc.Text

        Catch ex As Exception
            ' Display an error message.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Redraw the Grid
            flxDocOptFieldsAPList.Redraw = True
        End Try

        flxDocOptFieldsAPList.AutoSizeRows()
        ' Choices are kept in alphabetical order after each save.
        flxDocOptFieldsAPList.Sort(SortFlags.Ascending, 0)
        ClearDocOptAPList()
    End Sub

    Private Sub btnDocOptAPListCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAPListCancel.Click
        ClearDocOptAPList()
    End Sub

    Private Sub flxDocOptFieldsAPList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxDocOptFieldsAPList.DoubleClick
        btnDocOptAPListEdit.PerformClick()
    End Sub

    Private Sub flxDocOptFieldsAPList_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxDocOptFieldsAPList.BeforeDeleteRow
        ' While the choice Delete button is visible, meaning no choice is being edited, the grid's
        ' own deletion is always cancelled. The row is then removed here only after a Yes answer.
        ' While an edit is open, the handler leaves the event untouched.
        If btnDocOptAPListDelete.Visible Then
            e.Cancel = True

            Try
                If flxDocOptFieldsAPList.Row < 1 Then
                    Exit Sub
                End If

                ' Make sure we intend to remove the item from the list
                If MessageBox.Show("Are you sure you want to remove this item?", _
                                    Application.ProductName, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question) = DialogResult.Yes Then
                    flxDocOptFieldsAPList.Rows.Remove(flxDocOptFieldsAPList.Row)
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            Catch ex As Exception
                ' Display an error message.
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Resets the choice editor; index -1 makes the next save an addition.
    ''' </summary>
    Private Sub ClearDocOptAPList()
        txtDocOptAPListDesc.Clear()
        btnDocOptAPListNew.Enabled = True
        btnDocOptAPListEdit.Enabled = True
        btnDocOptAPListDelete.Visible = True
        btnDocOptAPListSave.Visible = False
        btnDocOptAPListCancel.Visible = False

        gpxDocOptAPListEdit.Visible = False
        lblDocOptAPListIndex.Text = "-1"
    End Sub
#End Region

#Region "AR List"

    ''' <summary>
    ''' Opens the AR editor for a new field. The field list starts as Field 1 to Field 12 and drops
    ''' every name already in the AR grid, so each field can be added only once.
    ''' </summary>
    Private Sub btnDocOptARNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptARNew.Click
        Dim i As Integer
        ' Set the Buttons Status
        OK_Button.Enabled = False

        btnDocOptARNew.Enabled = False
        btnDocOptAREdit.Enabled = False
        btnDocOptARDelete.Visible = False
        btnDocOptARSave.Visible = True
        btnDocOptARCancel.Visible = True

        ' Enable the Document Line Options Area

        pnlAROptFieldsHeader.Visible = True
        ' Unlike Edit, the combo is enabled here so a field can be picked.
        cboDocOptARField.Enabled = True
        pnlDocOptFieldARList.Visible = False

        cboDocOptARField.Items.Clear()
        For i = 1 To 12
            cboDocOptARField.Items.Add(String.Format("Field {0}", i))
        Next

        For i = 1 To flxDocOptFieldsAR.Rows.Count - 1
            ' Items.Remove works by value; a grid value not in the list is ignored.
            cboDocOptARField.Items.Remove(flxDocOptFieldsAR.Item(i, 0))
        Next
    End Sub

    ''' <summary>
    ''' Loads the selected AR row into the editor and enters edit mode. It works only on data rows
    ''' below the header, and the field itself is locked.
    ''' </summary>
    Private Sub btnDocOptAREdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptAREdit.Click
        If flxDocOptFieldsAR.Row >= 1 Then
            Dim i As Integer
            ' Set the Buttons Status
            OK_Button.Enabled = False

            btnDocOptARNew.Enabled = False
            btnDocOptAREdit.Enabled = False
            btnDocOptARDelete.Visible = False
            btnDocOptARSave.Visible = True
            btnDocOptARCancel.Visible = True

            ' Enable the Document Line Options Area

            pnlAROptFieldsHeader.Visible = True
            pnlDocOptFieldARList.Visible = False

            cboDocOptARField.Items.Clear()
            For i = 1 To 12
                cboDocOptARField.Items.Add(String.Format("Field {0}", i))
            Next

            Try

                ' The AR grid uses the same columns as the AP grid: type in column 4, field in 0,
                ' heading in 1, mandatory flag in 2.
                Dim lintLineType As mEntEnums.PL_DocLineOptType = CType(flxDocOptFieldsAR.Item(flxDocOptFieldsAR.Row, 4), Integer)
                If lintLineType = mEntEnums.PL_DocLineOptType.Text_Box Then
                    optDocOptARFreeText.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Date_Box Then
                    optDocOptARDate.Checked = True
                ElseIf lintLineType = mEntEnums.PL_DocLineOptType.Drop_List Then
                    optDocOptARList.Checked = True
                End If

                cboDocOptARField.SelectedIndex = cboDocOptARField.FindStringExact(flxDocOptFieldsAR.Item(flxDocOptFieldsAR.Row, 0))
                cboDocOptARField.Enabled = False
                txtDocOptARHeading.Text = flxDocOptFieldsAR.Item(flxDocOptFieldsAR.Row, 1)
                chkDocOptARMandatory.Checked = flxDocOptFieldsAR.Item(flxDocOptFieldsAR.Row, 2)

                ' The row number is kept as text in this label so the row being edited can be
                ' found again later.
                lblDocOptARIndex.Text = flxDocOptFieldsAR.Row

                ' The stored choices are appended to the AR choice grid after its header row.
                If Not flxDocOptFieldsAR.Rows(flxDocOptFieldsAR.Row).UserData Is Nothing Then
                    Dim lobjARFields As List(Of String) = flxDocOptFieldsAR.Rows(flxDocOptFieldsAR.Row).UserData

                    For Each strText As String In lobjARFields
                        flxDocOptFieldsARList.Rows.Add()(0) = strText
                    Next
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected AR field row after a Yes/No confirmation. Row 0 is the header and is
    ''' never removed.
    ''' </summary>
    Private Sub btnDocOptARDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocOptARDelete.Click
        Try
            If flxDocOptFieldsAR.Row < 1 Then
                Exit Sub
            End If

            ' Make sure we intend to remove the item from the list
            If MessageBox.Show("Are you sure you want to remove this item?", _
                                Application.ProductName, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If

            flxDocOptFieldsAR.Rows.Remove(flxDocOptFieldsAR.Row)
        Catch ex As Exception
            ' Display an error message.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

#End Region

End Class
End Namespace
