' Handles editing, picking, deleting and filtering across four component grids (inventory, labour,
' machinery, overheads) of a manufacturing bill-of-materials form, and resets the form for a new
' entry. The AfterEdit handlers correct values in place, trimming long text and turning negative
' numbers positive. Every delete, whether from a grid's own delete or from btnCompDelete, runs
' through btnCompDelete_Click, which acts on the grid of the selected tab. LoadTheForm reads
' company options and then calls ClearForm, which empties the grids, makes them editable again and
' fetches the next BOM ID. Methods that query the database share the connection cn, open it only
' when needed and close it in Finally blocks.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Corrects an edited inventory cell: text in column 2 is cut to 500 characters, and the value
    ''' in column 5 is made positive.
    ''' </summary>
    Private Sub flxInventory_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxInventory.AfterEdit

        Try

            If e.Col = 2 Then

                ' Mid(...,1,500) keeps the first 500 characters, so a 620-character entry ends up
                ' as its first 500.
                If Len(CStr(flxInventory.Item(e.Row, e.Col))) > 500 Then

                    flxInventory.Item(e.Row, e.Col) = Mid(CStr(flxInventory.Item(e.Row, e.Col)), 1, 500)

                End If

            End If

            If e.Col = 5 Then

                ' A negative value becomes its absolute value and zero becomes 1, so -3 becomes 3
                ' and 0 becomes 1. Positive values are left as they are.
                If flxInventory.Item(e.Row, e.Col) < 0D Then
                    flxInventory.Item(e.Row, e.Col) = flxInventory.Item(e.Row, e.Col) * -1D
                ElseIf flxInventory.Item(e.Row, e.Col) = 0D Then
                    flxInventory.Item(e.Row, e.Col) = 1D
                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxInventory_RowColChange(sender As Object, e As EventArgs) Handles flxInventory.RowColChange

        ' While blnLoadComponent is set, the handler does nothing, so row changes made during
        ' loading leave the image button as it is.
        If blnLoadComponent Then Exit Sub

        ' Row 0 is the header row, because ClearForm sets Rows.Count = 1 and the loops start at 1.
        ' A count of 1 therefore means the grid has no data rows.
        If flxInventory.Rows.Count - 1 = 0 Then
            btnCompViewImages.Enabled = False
        Else
            btnCompViewImages.Enabled = ImageButtonEnabled(CStr(flxInventory.Item(flxInventory.Row, 1)))
        End If

    End Sub

    ''' <summary>
    ''' The button in column 3 opens a location picker for the part in column 1 of the same row. A
    ''' row with an empty part number opens nothing.
    ''' </summary>
    Private Sub flxInventory_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxInventory.CellButtonClick
        Try

            Dim v As frmInvLocationPicker

            If e.Col = 3 Then

                If Len(CStr(flxInventory.Item(e.Row, 1))) = 0 Then Exit Sub

                v = New frmInvLocationPicker(CStr(flxInventory.Item(e.Row, 1)), True, 1, False)
                Try

                If v.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The first selected item in the picker's list supplies the location text.
                    flxInventory.Item(e.Row, 3) = v.lvwInventory.SelectedItems(0).Text
                Else
                    Exit Sub
                End If
                Finally
                    ' The Finally block disposes the picker on both paths, including the early
                    ' Exit Sub when the dialog is cancelled.
                    v.Dispose()
                End Try

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxLabour_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxLabour.AfterEdit
        Try

            ' Columns 3 through 8 may hold zero but not negative values; a negative entry is
            ' flipped to its absolute value.
            If ((e.Col >= 3) And (e.Col <= 8)) Then
                If flxLabour.Item(e.Row, e.Col) < 0D Then flxLabour.Item(e.Row, e.Col) = flxLabour.Item(e.Row, e.Col) * -1D
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxMachinery_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxMachinery.AfterEdit
        Try

            ' Uses the same non-negative rule as the labour grid, over the same column range of 3
            ' to 8.
            If ((e.Col >= 3) And (e.Col <= 8)) Then
                If flxMachinery.Item(e.Row, e.Col) < 0D Then flxMachinery.Item(e.Row, e.Col) = flxMachinery.Item(e.Row, e.Col) * -1D
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub flxOverheads_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxOverheads.AfterEdit
        Try

            ' In the overheads grid, only column 4 is made non-negative.
            If e.Col = 4 Then
                If flxOverheads.Item(e.Row, e.Col) < 0D Then flxOverheads.Item(e.Row, e.Col) = flxOverheads.Item(e.Row, e.Col) * -1D
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the grid's built-in row delete and runs btnCompDelete instead, so deletes from a
    ''' grid ask the same confirmation as the button. Any exception here is swallowed without a
    ''' message.
    ''' </summary>
    Private Sub flx_BeforeDeleteRow(sender As Object, e As RowColEventArgs) Handles _
        flxInventory.BeforeDeleteRow, _
        flxLabour.BeforeDeleteRow, _
        flxMachinery.BeforeDeleteRow, _
        flxOverheads.BeforeDeleteRow

        Try

            e.Cancel = True

            btnCompDelete.PerformClick()

        Catch
        End Try
    End Sub

    Private Sub btnCompDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCompDelete.Click

        Try

            Dim strItem As String = ""

            If tcComponent.SelectedTab Is tpgInventory Then
                ' FinishEditing commits any open cell editor before the current row is read and
                ' removed.
                flxInventory.FinishEditing()
                If flxInventory.Rows.Count - 1 = 0 Then Exit Sub
                ' Column 1 holds the identifier shown in the confirmation text. Answering No
                ' leaves the row in place.
                strItem = flxInventory.Item(flxInventory.Row, 1)
                If MessageBox.Show("Are you sure you want to remove this Component Item (" & strItem & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                flxInventory.Rows.Remove(flxInventory.Row)
                SetFocusOnGrids(flxInventory, True)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                flxLabour.FinishEditing()
                If flxLabour.Rows.Count - 1 = 0 Then Exit Sub
                strItem = flxLabour.Item(flxLabour.Row, 1)
                If MessageBox.Show("Are you sure you want to remove this Component Labour (" & strItem & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                flxLabour.Rows.Remove(flxLabour.Row)
                SetFocusOnGrids(flxLabour, False)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                flxMachinery.FinishEditing()
                If flxMachinery.Rows.Count - 1 = 0 Then Exit Sub
                strItem = flxMachinery.Item(flxMachinery.Row, 1)
                If MessageBox.Show("Are you sure you want to remove this Component Machinery (" & strItem & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                flxMachinery.Rows.Remove(flxMachinery.Row)
                SetFocusOnGrids(flxMachinery, False)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                flxOverheads.FinishEditing()
                If flxOverheads.Rows.Count - 1 = 0 Then Exit Sub
                strItem = flxOverheads.Item(flxOverheads.Row, 1)
                If MessageBox.Show("Are you sure you want to remove this Component Recovery Cost (" & strItem & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                flxOverheads.Rows.Remove(flxOverheads.Row)
                SetFocusOnGrids(flxOverheads, False)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' After a work centre is chosen, its full tree path goes into column 3 and the node's Tag into
    ''' column 6 of the same row.
    ''' </summary>
    Private Sub flxOverheads_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxOverheads.CellButtonClick
        Try

            Dim v As frmCentersPicker

            If e.Col = 3 Then

                v = New frmCentersPicker(False, False, "")
                Try

                ' LoadTheForm is called before ShowDialog so the picker's tree is filled when the
                ' dialog appears.
                v.LoadTheForm()
                If v.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    flxOverheads.Item(e.Row, 3) = v.trvCenters.SelectedNode.FullPath
                    flxOverheads.Item(e.Row, 6) = v.trvCenters.SelectedNode.Tag
                End If
                Finally
                    v.Dispose()
                End Try

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub tcComponent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tcComponent.SelectedIndexChanged

        Try

            ' The image button is visible only on the inventory tab. Each branch also moves focus
            ' to the grid of the newly selected tab.
            If tcComponent.SelectedTab Is tpgInventory Then
                btnCompViewImages.Visible = True
                SetFocusOnGrids(flxInventory, True)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxLabour, False)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxMachinery, False)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxOverheads, False)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub LoadTheForm()
        Try

            ' Opens the shared connection for the options query; the Finally block closes it
            ' whether or not the query succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            btnRecord.Text = PL_NameRecord

            ' The "#Rec#" placeholder in the menu text is replaced by the record label. When the
            ' label starts with "R", an "&" is put in front of it so that letter becomes the
            ' menu's access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))

            bmnuProformaPickList.Enabled = PL_oCurrentUser.MFBOMProformaPickList

            'Galderex Imports
            Dim intGalderexImports As Integer = CInt(CBool(New SqlCommand("SELECT bitManPromtekRead FROM tblCoOpts", cn).ExecuteScalar()))

            ' The bit is read as Boolean before CInt, and CInt(True) is -1 in Visual Basic. The
            ' test is therefore <> 0 rather than = 1.
            btnGalderexImport.Visible = (intGalderexImports <> 0)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' ClearForm(True) resets the form without the discard prompt.
        ClearForm(True)

    End Sub

    ''' <summary>
    ''' Resets the form and returns True. It returns False when the user declines to discard, or
    ''' when the BOM ID query fails, since Exit Function returns the default False. With ForceClear
    ''' set, the discard prompt is skipped.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        ' The prompt appears only while btnRecord is enabled and at least one work-centre row has
        ' text in column 1. Exit For makes it ask at most once.
        If btnRecord.Enabled And Not ForceClear Then
            For iRow As Integer = 1 To flxWorkCentres.Rows.Count - 1
                If Len(CStr(flxWorkCentres.Item(iRow, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Return False

                    Exit For
                End If
            Next
        End If

        blnRecordInProgress = False
        blnAdjust = False
        mnuViewImages.Enabled = False

        btnGalderexImport.Tag = ""

        lblBOMID.Text = ""
        txtPartNumber.Enabled = True

        cmdFindItem.Enabled = True
        txtPartNumber.Text = ""
        txtDesc.Text = ""
        txtDesc.Enabled = True
        nudQty.Value = 1
        nudQty.Enabled = True
        txtUnit.Text = ""
        dtpRevDate.Enabled = True

        'Auto Print
        gbPrint.Enabled = True
        chkPrintInv.Checked = False
        chkPrintSO.Checked = False
        chkPrintDN.Checked = False

        dtpRevDate.Value = mSysVariables.dteSessionDate

        cboLocation.Enabled = True
        cboLocation.Items.Clear()

        chkInactive.Checked = False
        chkInactive.Enabled = True

        ' The label's default text is kept in its Tag and restored from there.
        lblComponents.Text = CStr(lblComponents.Tag)

        ' Setting Rows.Count to 1 drops every data row and keeps only the header.
        flxWorkCentres.Rows.Count = 1
        flxInventory.Rows.Count = 1
        flxLabour.Rows.Count = 1
        flxMachinery.Rows.Count = 1
        flxOverheads.Rows.Count = 1
        tsOperation.Enabled = True

        tcComponent.SelectedTab = tpgInventory

        btnCompAdd.Enabled = True
        btnCompDelete.Enabled = True
        scBottom.Enabled = False
        flxWorkCentres.AllowEditing = True
        flxWorkCentres.AllowDelete = True

        flxInventory.AllowEditing = True
        flxInventory.AllowDelete = True

        flxLabour.AllowEditing = True
        flxLabour.AllowDelete = True

        flxMachinery.AllowEditing = True
        flxMachinery.AllowDelete = True

        flxOverheads.AllowEditing = True
        flxOverheads.AllowDelete = True

        btnAdjust.Enabled = False
        btnCompViewImages.Enabled = False
        btnRemove.Enabled = False
        btnRecord.Enabled = True

        oAuthorizeTracking = New clAuthorizeTracking

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Yields the highest existing ID plus one, or 1 for an empty table through
            ' ISNULL(...,0). The number is only displayed here and is not written to the table.
            Dim cmdBomId As New SqlCommand("SELECT ISNULL(MAX(lngManBOMID),0) + 1 FROM tblManBOM", cn)


            lblBOMID.Text = cmdBomId.ExecuteScalar

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' On a query error the method leaves before focus is set and before new GUIDs or file
            ' buttons are set up.
            Exit Function
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        cmdFindItem.Focus()

        ' New GUIDs are made on every clear and passed, with the current connection string, to the
        ' helpers that set up the attachment buttons.
        strTempGuid = System.Guid.NewGuid().ToString()
        strGalderexImportGuid = System.Guid.NewGuid().ToString()

        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Global.Palladium.Controls.General.SetExistingFilesGalderexImport(strGalderexImportGuid, mSysVariables.PL_CurrentConnectionString, btnGalderexImport, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Return True

    End Function

    ''' <summary>
    ''' Shows every stored image for a part in a modal viewer. ORDER BY bitDefaultImage DESC puts
    ''' the default image first.
    ''' </summary>
    Private Sub ImageDisplay(ByVal strPart As String)

        Try

            Dim frm As New frmInvImages

            frm.imgNavigator.MultipleImageValue.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' SQL Command for multiple images
            Dim cmdImg As New SqlCommand("SELECT * FROM tblInvImg WHERE strPartNumber = @SQPart ORDER BY bitDefaultImage DESC", cn)
            cmdImg.Parameters.AddWithValue("@SQPart", strPart)

            Using rdImg As SqlDataReader = cmdImg.ExecuteReader
                While rdImg.Read
                    Dim img As New ImageDataDetail

                    ' Fields are read by position from SELECT *: 0 is the ID, 2 the image bytes
                    ' and 3 the default flag. The code therefore depends on tblInvImg's column
                    ' order.
                    img.ImageID = rdImg.Item(0)
                    ' GetBytes with a Nothing buffer returns the field's length. The array's upper
                    ' bound is that length minus one, so 2048 bytes gives New Byte(2047), and the
                    ' second call fills the array.
                    Dim bytImageByte = New Byte(rdImg.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) {}
                    rdImg.GetBytes(2, 0, bytImageByte, 0, bytImageByte.Length)

                    img.ImageByte = bytImageByte
                    img.IsDefaultImage = rdImg.Item(3)

                    img.TempImageID = img.ImageID
                    frm.imgNavigator.MultipleImageValue.Add(img)
                End While
                rdImg.Close()
            End Using

            ' The viewer is shown read-only, with the default-image checkbox and the operation
            ' controls hidden.
            frm.imgNavigator.IsShowDefaultImageCBox = False
            frm.imgNavigator.IsShowOperation = False
            frm.imgNavigator.SetImages()
            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Shows only the rows belonging to one work centre; the others are hidden, not removed. The
    ''' work-centre column differs by grid: 6 for inventory, 9 for labour and machinery, and 5 for
    ''' overheads.
    ''' </summary>
    Private Sub DisplayComponentsByWorkCentre(ByVal strWorkCentre As String)
        Try

            For i As Integer = 1 To flxInventory.Rows.Count - 1
                ' StrComp with CompareMethod.Text ignores case, so "Assembly" matches "ASSEMBLY".
                If StrComp(flxInventory.Item(i, 6), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxInventory.Rows(i).Visible = True
                Else
                    flxInventory.Rows(i).Visible = False
                End If
            Next i

            For i As Integer = 1 To flxLabour.Rows.Count - 1
                If StrComp(flxLabour.Item(i, 9), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxLabour.Rows(i).Visible = True
                Else
                    flxLabour.Rows(i).Visible = False
                End If
            Next i

            For i As Integer = 1 To flxMachinery.Rows.Count - 1
                If StrComp(flxMachinery.Item(i, 9), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxMachinery.Rows(i).Visible = True
                Else
                    flxMachinery.Rows(i).Visible = False
                End If
            Next i

            For i As Integer = 1 To flxOverheads.Rows.Count - 1
                If StrComp(flxOverheads.Item(i, 5), strWorkCentre, CompareMethod.Text) = 0 Then
                    flxOverheads.Rows(i).Visible = True
                Else
                    flxOverheads.Rows(i).Visible = False
                End If
            Next i
            ' Focus goes back to the inventory grid after filtering, whichever tab is showing.
            SetFocusOnGrids(flxInventory, True)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
