' Manages the by-products grid: adding a part chosen in the BOM dialog, copying lines from
' selected sales orders, deleting the current line, and reacting to cell buttons and row changes.
' A new row is filled from a dialog, then FetchBOMItem_RevDate and FetchStockUnit_Cost complete it
' using the index of the last row, so the row must be appended before those calls. The shared flag
' blnLoadByProducts is raised while a part is added, so the RowColChange handler ignores grid
' movement during that time. The shared connection cn is opened around the BOM document lookup and
' closed in Finally. After a grid change, CheckBOMItemExists and either CalcManufactureQty or
' CalcSummaryTotals run again.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Controls.General
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    Private Sub btnBOMAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnBOMAdd.Click

        Try

            flxByProducts.FinishEditing()
            ' Stays True until Finally, so flxByProducts_RowColChange skips its image-button
            ' update while the row is built.
            blnLoadByProducts = True

            Dim objfrmInvItemBOM As New frmInvItemBOM(frmInvItemBOM.BOMType.Manufacturing)
            ' Finally still resets the flag and closes cn, but the checks after End Try are
            ' skipped.
            If objfrmInvItemBOM.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            flxByProducts.FinishEditing(True)

            Dim decQty As Decimal = 1
            Dim blnItemExists As Boolean = False

            ' Row 0 is the header. The part-number match ignores case, so "abc1" matches "ABC1"
            ' and no second row is added, but the recalculations after End Try still run.
            For intLoop = 1 To flxByProducts.Rows.Count - 1
                If StrComp(CStr(flxByProducts.Item(intLoop, 1)), objfrmInvItemBOM.txtPartNumber.Text, CompareMethod.Text) = 0 Then
                    blnItemExists = True
                    Exit For
                End If
            Next

            If blnItemExists = False Then

                Dim flxGridLine As Row = flxByProducts.Rows.Add

                flxGridLine.Item(1) = objfrmInvItemBOM.txtPartNumber.Text
                flxGridLine.Item(2) = objfrmInvItemBOM.txtDesc.Text
                flxGridLine.Item(4) = objfrmInvItemBOM.cboLocation.Text

                decQty = objfrmInvItemBOM.nudQty.Value
                ' A zero or negative quantity from the dialog becomes 1.
                If decQty <= 0 Then decQty = 1
                flxGridLine.Item(8) = decQty


                ' Rows.Count - 1 is the index of the row just added, so both fetches write into
                ' that new row.
                FetchBOMItem_RevDate(objfrmInvItemBOM.txtPartNumber.Text, flxByProducts, flxByProducts.Rows.Count - 1, CStr(flxGridLine.Item(4)))
                FetchStockUnit_Cost(objfrmInvItemBOM.txtPartNumber.Text, flxByProducts, flxByProducts.Rows.Count - 1, False)
                If blnScaleActivated Then
                    ' With scaling active, column 7 replaces the quantity typed in the dialog.
                    flxGridLine.Item(8) = flxGridLine.Item(7)
                End If

                Try
                    ' An open failure is swallowed here, so ExecuteScalar below raises instead and
                    ' the Catch shows the error.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                Catch

                End Try

                Dim cmd1 As New SqlCommand("select lngManBOMID from tblManBOM where strPartNumber = @SQPartNumber", cn)
                cmd1.Parameters.AddWithValue("@SQPartNumber", objfrmInvItemBOM.txtPartNumber.Text)

                ' With BOM ID 42 and part "ABC1" this builds "42 - ABC1", the number the BOM's
                ' attached documents are filed under.
                Dim strBOMDocument As String = CStr(CLng(cmd1.ExecuteScalar)) & " - " & objfrmInvItemBOM.txtPartNumber.Text

                Dim db As New DAL(mSysVariables.PL_CurrentConnectionString)
                Dim search = New Document
                search.strDocumentNumber = strBOMDocument
                Dim docs = db.Documents_Search(search)

                For Each fileDoc In docs

                    ' Each found document is re-saved under strTempGuid with its ID cleared, so
                    ' the job's files now include the BOM's files.
                    fileDoc.strDocumentNumber = strTempGuid
                    fileDoc.lngDocumentID = Nothing
                    db.Documents_Save(fileDoc)

                Next

                'showing doc icon
                SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)


            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnLoadByProducts = False
            Try
                ' ConnectionState.Closed is 0, so any other state counts as True and the
                ' connection is closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached after a successful add, after a duplicate part, and after a caught error.
        CheckBOMItemExists()
        SetFocusOnGrids(flxByProducts, True)

        CalcManufactureQty()

    End Sub


    ''' <summary>
    ''' Removes the current by-product after confirmation and refreshes totals and BOM checks.
    ''' </summary>
    Private Sub btnByProductDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnByProductDelete.Click

        Dim blnCheckBOMExists As Boolean = False

        Try

            flxByProducts.FinishEditing()

            ' Row 0 is the header, so a count of 1 means there is nothing to delete.
            If flxByProducts.Rows.Count - 1 = 0 Then Exit Sub

            Dim strStockCode As String = ""
            strStockCode = CStr(flxByProducts.Item(flxByProducts.Row, 1))

            Dim result = MessageBox.Show("Are you sure you want to remove this By Product (" & strStockCode & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.No Then Exit Sub

            'is any item has a BOM create check
            If CBool(flxByProducts.Item(flxByProducts.Row, 10)) Then blnCheckBOMExists = True

            ' Column 10 of this row was read above, before removal, because a row marked there
            ' needs the BOM check rerun.
            flxByProducts.Rows.Remove(flxByProducts.Row)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

        ' With no by-products left, the five dependent grids are cut back to their header row.
        If flxByProducts.Rows.Count - 1 <= 0 Then
            flxWorkCentres.Rows.Count = 1
            flxInventory.Rows.Count = 1
            flxLabour.Rows.Count = 1
            flxMachinery.Rows.Count = 1
            flxOverheads.Rows.Count = 1

        Else
            flxByProducts.Focus()
            ' Selecting column 2 and then column 1 moves the cursor to the first row's part
            ' number.
            flxByProducts.Select(1, 2, True)
            flxByProducts.Select(1, 1, True)

        End If

        CalcSummaryTotals()

        If blnCheckBOMExists Then CheckBOMItemExists()
        ' Removing a marked row re-enables btnGenerate after CheckBOMItemExists has run.
        If btnGenerate.Enabled = False And blnCheckBOMExists Then btnGenerate.Enabled = True

    End Sub

    Private Sub btnByProductViewImages_Click(sender As System.Object, e As System.EventArgs) Handles btnByProductViewImages.Click


        ' Guards against an empty grid and a blank part number before images are shown.
        If flxByProducts.Rows.Count - 1 = 0 Then Exit Sub
        If CStr(flxByProducts.Item(flxByProducts.Row, 1)).Length = 0 Then Exit Sub

        ImageDisplay(CStr(flxByProducts.Item(flxByProducts.Row, 1)))

    End Sub

    Private Sub flxByProducts_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxByProducts.CellButtonClick

        Try

            ' Column 3 opens the revision picker only when the row already holds a revision date.
            If e.Col = 3 Then

                If Len(CStr(flxByProducts.Item(e.Row, 3))) = 0 Then Exit Sub

                Dim objfrmManufactureRevDate As New frmManufactureRevDate(CStr(flxByProducts.Item(e.Row, 1)), CStr(flxByProducts.Item(e.Row, 4)))

                If objfrmManufactureRevDate.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                ' The picked date goes to column 3 and the picked quantity to column 7.
                flxByProducts.Item(e.Row, 3) = objfrmManufactureRevDate.dteRevDatePicked
                flxByProducts.Item(e.Row, 7) = objfrmManufactureRevDate.decQtyPicked

                CheckBOMItemExists()

            End If

            If e.Col = 4 Then

                If Len(CStr(flxByProducts.Item(e.Row, 1))) = 0 Then Exit Sub


                Using objfrmLocationPicker As New frmInvLocationPicker(CStr(flxByProducts.Item(e.Row, 1)), True, 1, False)
                If objfrmLocationPicker.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                ' The text of the first selected inventory item becomes the row's location.
                flxByProducts.Item(e.Row, 4) = objfrmLocationPicker.lvwInventory.SelectedItems.Item(0).Text
                End Using

                ' The location change goes through the same after-edit path as a typed edit.
                FlxAfterEdit_ByProducts(e.Col, e.Row, False)

            End If

            ' Columns 12 and 9 hand the row to the serial-number and bin pickers.
            If e.Col = 12 Then

                RefreshSerialNumbers_ByProducts(e.Row)

            End If

            If e.Col = 9 Then

                OpenBinPickerProduct(e.Row)

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub flxByProducts_RowColChange(sender As Object, e As System.EventArgs) Handles flxByProducts.RowColChange

        ' Skipped while btnBOMAdd_Click is building a row.
        If blnLoadByProducts Then Exit Sub

        ' With no data rows the image button is disabled and nothing else is read.
        If flxByProducts.Rows.Count - 1 = 0 Then btnByProductViewImages.Enabled = False : Exit Sub
        btnByProductViewImages.Enabled = ImageButtonEnabled(CStr(flxByProducts.Item(flxByProducts.Row, 1)))

    End Sub

    Private Sub btnCopySO_Click(sender As System.Object, e As System.EventArgs) Handles btnCopySO.Click


        ' The last date range is passed in and stored back whether or not OK is pressed, so the
        ' next opening reuses it.
        Dim objfrmPurchasesCopySO As New frmPurchasesCopySO(frmPurchasesCopySO.TranType.CopySO, dtePickerStartDate, dtePickerEndDate, "", False, True)

        objfrmPurchasesCopySO.txtName.Text = txtCustNameMain.Text

        If objfrmPurchasesCopySO.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = objfrmPurchasesCopySO.dtpStart.Value
            dtePickerEndDate = objfrmPurchasesCopySO.dtpEnd.Value
            Exit Sub
        End If

        dtePickerStartDate = objfrmPurchasesCopySO.dtpStart.Value
        dtePickerEndDate = objfrmPurchasesCopySO.dtpEnd.Value

        Try

            ' Redraw is off while rows are appended and is turned back on in both the normal and
            ' the error path.
            flxByProducts.Redraw = False

            For intLoop1 As Integer = 1 To objfrmPurchasesCopySO.flxCopySO.Rows.Count - 1

                ' Only sales-order lines ticked in column 4 are copied. Unlike btnBOMAdd_Click, no
                ' check is made for a part number already in the grid.
                If CBool(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 4)) = True Then

                    Dim flxGridLine As Row = flxByProducts.Rows.Add


                    flxGridLine.Item(1) = CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 5))
                    flxGridLine.Item(2) = CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 6))


                    flxGridLine.Item(4) = FetchInvLocation(CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 5)))
                    flxGridLine.Item(8) = CDec(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 9))
                    ' Column 0 of the copy grid is kept in column 22 of the new row.
                    flxGridLine.Item(22) = CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 0))


                    FetchBOMItem_RevDate(CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 5)), flxByProducts, flxByProducts.Rows.Count - 1, CStr(flxGridLine.Item(4)))
                    FetchStockUnit_Cost(CStr(objfrmPurchasesCopySO.flxCopySO.Item(intLoop1, 5)), flxByProducts, flxByProducts.Rows.Count - 1, False)

                End If

            Next

            flxByProducts.Redraw = True

        Catch ex As Exception
            flxByProducts.Redraw = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' After an error the BOM check and quantity recalculation are skipped.
            Exit Sub
        End Try

        CheckBOMItemExists()
        SetFocusOnGrids(flxByProducts, True)

        CalcManufactureQty()

    End Sub

End Class
End Namespace
