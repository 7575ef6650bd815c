' Event handlers for the manufacture job form. They show who entered, closed or reversed a
' recorded job and display its journal. They also remove a job, turn an existing job into a
' reversal, pick or clear a customer and add by-product rows. Several handlers copy a button's
' Enabled or Visible state onto its matching menu item so both stay in step. Handlers that query
' the database open the shared connection mSystemVariables.cn when it is not already open and
' close it again in Finally. Reversal relies on btnAdjust's click handler running first, and then
' overwrites its dates, grid settings and quantities.
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits Form

#Region "Forms Events"

    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click

        ' An enabled btnRecord means the document is not yet recorded. The exception is thrown and
        ' caught at once so the message goes through the shared error dialog, and the handler then
        ' exits.
        If Me.btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
            End Try
            Exit Sub
        End If
        Dim frmEnterered As frmUserEntered
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdData As New SqlClient.SqlCommand()
            cmdData.Connection = mSystemVariables.cn

            ' The status tag picks the table: 1 or 2 read the close table, 5 reads the reversal
            ' table, and any other value reads the original job table.
            Select Case CInt(lblStatus.Tag)
                Case 1, 2
                    ' A job can have several close rows, so the subquery takes the highest lngID
                    ' for the document, meaning the most recent close.
                    cmdData.CommandText = "SELECT dteSystemDate, strUserName FROM tblManJobClose WHERE lngID = (SELECT MAX(lngID) FROM tblManJobClose WHERE strJBDocID = @SQDocID)"
                Case 5
                    cmdData.CommandText = "SELECT dteSystemDate, strUserName FROM tblManJobReversed WHERE strJBDocID = @SQDocID"
                Case Else
                    cmdData.CommandText = "SELECT dteSystemDate, strUserName FROM tblManJob WHERE strJBDocID = @SQDocID"
            End Select
            cmdData.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            Using sqTempReader As SqlClient.SqlDataReader = cmdData.ExecuteReader()
                ' When nothing is found, the exception goes to the Catch, which shows the error
                ' and exits, so ShowDialog below is reached only after frmEnterered has been
                ' created.
                If Not sqTempReader.HasRows Then
                    Throw New NoDataFoundException("User / Document not found.")
                Else
                    sqTempReader.Read()
                    ' Column 1 is the user name and column 0 is the date, matching the order in
                    ' the SELECT.
                    frmEnterered = New frmUserEntered(CStr(sqTempReader.Item(1)), CDate(sqTempReader.Item(0)))
                    sqTempReader.Close()
                End If
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' Finally also runs on the Exit Sub in the Catch, so the connection is closed on
                ' every path. Any error while closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
        frmEnterered.ShowDialog(Me)

    End Sub

    Private Sub mnuFileRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRemove.Click, btnRemove.Click

        ' RemoveDocument runs only when the user answers Yes. Any other answer leaves the job
        ' untouched.
        If MessageBox.Show("Are you sure you wish to remove this Job?" & vbNewLine &
                           "Your user ID will be logged as part of this transaction." & vbNewLine & vbNewLine &
                           mSystemVariables.PL_MessageDisplay, Application.ProductName,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes _
           Then

            RemoveDocument()

        End If

    End Sub

    Private Sub btnRemove_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemove.EnabledChanged

        Me.mnuFileRemove.Enabled = Me.btnRemove.Enabled

    End Sub

    Private Sub mnuReverse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReverse.Click, btnReverse.Click

        ' The flag is set first so it is already true while btnAdjust's click handler runs.
        blnReversal = True

        ' PerformClick does nothing on a disabled button, so btnAdjust is enabled before it is
        ' clicked.
        Me.btnAdjust.Enabled = True
        Me.btnReverse.Enabled = False

        Me.btnAdjust.PerformClick()

        ' MinDate becomes the earlier of the session date and the current document date, and is
        ' set before Value so the session date is accepted. For example, session date 20th and
        ' document date 15th gives MinDate 15th, and the value then moves to the 20th.
        If mSysVariables.dteSessionDate < CDate(Me.dtpDocDate.Value) _
        Then Me.dtpDocDate.MinDate = mSysVariables.dteSessionDate _
        Else Me.dtpDocDate.MinDate = Me.dtpDocDate.Value
        Me.dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        Me.dtpDocDate.Value = mSysVariables.dteSessionDate

        gbxDocInfo.Visible = True
        ' The info label keeps the original document number, because txtDocNumber is replaced
        ' later with a newly generated number.
        lblDocInfoNumber.Text = txtDocNumber.Text
        lblDocInfoDate.Text = dtpDocDate.Value
        lblStatus.Text = "REVERSAL"
        lblStatus.ForeColor = Color.Red

        btnByProductAdd.Enabled = False
        btnBOMAdd.Enabled = False
        btnCopySO.Enabled = False
        btnWorkCentreAdd.Enabled = False
        btnCompAdd.Enabled = False
        btnCompUp.Enabled = False
        btnCompDown.Enabled = False
        flxInventory.Cols(9).AllowEditing = False
        flxByProducts.Cols(9).AllowEditing = False
        ' The user's MFReverseJobEditQty right decides whether reversal quantities and hours stay
        ' editable. Without it, component deletion is disabled too.
        If Not mSystemVariables.PL_oCurrentUser.MFReverseJobEditQty Then
            btnCompDelete.Enabled = False
            flxInventory.Cols(8).AllowEditing = False
            flxLabour.Cols(5).AllowEditing = False
            flxLabour.Cols(7).AllowEditing = False
            flxLabour.Cols(9).AllowEditing = False
            flxMachinery.Cols(5).AllowEditing = False
            flxMachinery.Cols(7).AllowEditing = False
            flxMachinery.Cols(9).AllowEditing = False
            flxOverheads.Cols(5).AllowEditing = False
        Else
            flxInventory.Cols(8).AllowEditing = True
            flxLabour.Cols(5).AllowEditing = True
            flxMachinery.Cols(5).AllowEditing = True
        End If
        flxByProducts.Cols(7).Visible = False
        flxByProducts.Cols(2).AllowEditing = False
        flxByProducts.Cols(4).AllowEditing = False
        flxInventory.Cols(6).Visible = False
        flxInventory.Cols(4).AllowEditing = False
        flxLabour.Cols(4).Visible = False
        flxMachinery.Cols(4).Visible = False

        ' Row 0 is the header row. Relabelling it shows that these columns now hold reversal
        ' figures.
        flxByProducts.Item(0, 8) = "Reverse Qty"
        flxInventory.Item(0, 8) = "Reverse Qty"
        flxInventory.Item(0, 10) = "Reverse Value"
        flxLabour.Item(0, 5) = "Rev Var Hours"
        flxLabour.Item(0, 12) = "Rev Value"
        flxMachinery.Item(0, 5) = "Rev Var Hours"
        flxMachinery.Item(0, 12) = "Rev Value"
        flxOverheads.Item(0, 8) = "Reverse Value"

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' With no serial types defined, the item and location columns are widened. Otherwise
            ' the serial column 12 is shown.
            Dim cmdData As New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", mSystemVariables.cn)
            If CInt(cmdData.ExecuteScalar) = 0 Then
                flxByProducts.Cols(1).Width = 300
                flxByProducts.Cols(4).Width = 210
                flxInventory.Cols(3).Width = 270
                flxInventory.Cols(4).Width = 180
            Else
                flxByProducts.Cols(12).Visible = True
                flxInventory.Cols(12).Visible = True
            End If
            flxInventory.Cols(9).Visible = True
            flxByProducts.Cols(9).Visible = True

            'Get the Next JBNumber
            Dim sqCmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngJBNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' ISNULL makes the next job number 1 when tblLastIDs has no value. The result is
            ' stored in lngNextJobNumber.
            Using rsData As SqlClient.SqlDataReader = sqCmd.ExecuteReader
                rsData.Read()
                lngNextJobNumber = CLng(rsData(0))
                rsData.Close()
            End Using

            ' The reversal gets its own document number here, after lngNextJobNumber has been
            ' refreshed.
            txtDocNumber.Text = GetNextDocNumber(0)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        'Set values for all qty fields to equal base FinalQty
        Dim lRow As Integer
        ' Each by-product's reverse quantity in column 8 defaults to column 11. For nonzero rows,
        ' bins are loaded, then columns 18 and 17 are split into matching lists of bins and
        ' values. For example, "A,B" and "3,2" lead to two calls, one with (A, 3) and one with (B,
        ' 2). The bin list is indexed with the value list's positions, so it needs at least as
        ' many entries.
        For lRow = 1 To flxByProducts.Rows.Count - 1
            flxByProducts.Item(lRow, 8) = flxByProducts.Item(lRow, 11)
            If flxByProducts.Item(lRow, 8) <> 0D Then
                Me.getAllBinItemsProduct(flxByProducts.Item(lRow, 1), flxByProducts.Item(lRow, 4), lRow, "")
                Dim strbinarray() As String = CStr(flxByProducts.Item(lRow, 18)).Split(CChar(","))
                Dim strValuearray() As String = CStr(flxByProducts.Item(lRow, 17)).Split(CChar(","))
                For z As Integer = 0 To strValuearray.Length - 1
                    Me.UpdateBinQtyAssignListProduct(lRow, flxByProducts.Item(lRow, 1), strbinarray(z), CDec(CStr(flxByProducts.Item(lRow, 11))), CLng(strValuearray(z)))
                Next
            End If
        Next
        For lRow = 1 To flxInventory.Rows.Count - 1
            ' The inventory reverse quantity comes from column 14. The reverse value in column 10
            ' is that quantity times column 11, rounded to 2 places, for example 4 × 2.125 = 8.50.
            flxInventory.Item(lRow, 8) = flxInventory.Item(lRow, 14)
            flxInventory.Item(lRow, 10) = Math.Round(CDec(flxInventory.Item(lRow, 8) * flxInventory.Item(lRow, 11)), 2)
            If flxInventory.Item(lRow, 8) <> 0D Then
                Me.getAllBinItems(flxInventory.Item(lRow, 2), flxInventory.Item(lRow, 4), lRow, "")
                Dim strbinarray() As String = CStr(flxInventory.Item(lRow, 18)).Split(CChar(","))
                Dim strValuearray() As String = CStr(flxInventory.Item(lRow, 17)).Split(CChar(","))
                For z As Integer = 0 To strValuearray.Length - 1
                    ' The full base quantity from column 14 is passed for every bin, along with
                    ' that bin's value from the list.
                    Me.UpdateBinQtyAssignList(lRow, flxInventory.Item(lRow, 2), strbinarray(z), CDec(CStr(flxInventory.Item(lRow, 14))), CLng(strValuearray(z)))
                Next
            End If
        Next

        'prepare for adjustments to bins
        Me.PrepareBinForAdjust()

        ' Hours in columns 5, 7 and 9 are copied from 13, 14 and 15. Column 12 adds each hours
        ' column times the rate column to its right, for example 2×10 + 1×15 + 0×20 = 35.00.
        For lRow = 1 To flxLabour.Rows.Count - 1
            flxLabour.Item(lRow, 5) = flxLabour.Item(lRow, 13)
            flxLabour.Item(lRow, 7) = flxLabour.Item(lRow, 14)
            flxLabour.Item(lRow, 9) = flxLabour.Item(lRow, 15)
            flxLabour.Item(lRow, 12) = Math.Round(CDec((flxLabour.Item(lRow, 5) * flxLabour.Item(lRow, 6)) + _
                                       (flxLabour.Item(lRow, 7) * flxLabour.Item(lRow, 8)) + _
                                       (flxLabour.Item(lRow, 9) * flxLabour.Item(lRow, 10))), 2)
        Next
        ' Machinery uses the same column layout and formula as labour.
        For lRow = 1 To flxMachinery.Rows.Count - 1
            flxMachinery.Item(lRow, 5) = flxMachinery.Item(lRow, 13)
            flxMachinery.Item(lRow, 7) = flxMachinery.Item(lRow, 14)
            flxMachinery.Item(lRow, 9) = flxMachinery.Item(lRow, 15)
            flxMachinery.Item(lRow, 12) = Math.Round(CDec((flxMachinery.Item(lRow, 5) * flxMachinery.Item(lRow, 6)) + _
                                       (flxMachinery.Item(lRow, 7) * flxMachinery.Item(lRow, 8)) + _
                                       (flxMachinery.Item(lRow, 9) * flxMachinery.Item(lRow, 10))), 2)
        Next
        ' Overheads hold no quantities, so their reverse value is copied straight from column 10.
        For lRow = 1 To flxOverheads.Rows.Count - 1
            flxOverheads.Item(lRow, 8) = flxOverheads.Item(lRow, 10)
        Next
        ' Totals are recalculated only after every grid holds its reversal figures.
        Me.CalcSummaryTotals()

        dtpDocDate.Focus()

    End Sub

    Private Sub btnReverse_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnReverse.EnabledChanged

        mnuReverse.Enabled = btnReverse.Enabled

    End Sub

    Private Sub btnReverse_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnReverse.VisibleChanged

        mnuReverse.Visible = btnReverse.Visible

    End Sub

    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click

        ' As with the user-entered report, an unrecorded document is rejected through the error
        ' dialog before any work is done.
        If Me.btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
            End Try
            Exit Sub
        End If

        Try
            Dim dteDate As Date
            ' Status 1, 2 or 5 takes the date from the info label. Other statuses use the date
            ' picker.
            Select Case CInt(lblStatus.Tag)
                Case 1, 2, 5
                    dteDate = CDate(lblDocInfoDate.Text)
                Case Else
                    dteDate = dtpDocDate.Value
            End Select
            ' Creating clFormJEReport is the whole action. The handler keeps no reference to the
            ' object afterwards.
            Dim clRepJE As New clFormJEReport(lngJournalID, dteDate, Me, Me.Text, False, False)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
        End Try

    End Sub

    Private Sub btnJournal_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnJournal.VisibleChanged

        mnuReportJournalEntry.Visible = btnJournal.Visible

    End Sub

    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustLookup.Click

        Try
            ' On OK, the main field holds the customer number and the display field holds "number
            ' - name". The lookup button is then swapped for the clear button.
            Dim frmCustPicker As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
            If frmCustPicker.ShowDialog(Me) = DialogResult.OK Then
                Me.txtCustNameMain.Text = frmCustPicker.strCustNumberPicked
                Me.txtCustName.Text = frmCustPicker.strCustNumberPicked & " - " & frmCustPicker.strCustNamePicked
                Me.cmdCustLookup.Visible = False
                Me.cmdCustClear.Visible = True
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
        End Try

    End Sub

    Private Sub cmdCustClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustClear.Click

        ' This undoes the lookup by blanking both customer fields and bringing the lookup button
        ' back.
        Me.txtCustNameMain.Text = ""
        Me.txtCustName.Text = ""
        Me.cmdCustClear.Visible = False
        Me.cmdCustLookup.Visible = True

    End Sub

    Private Sub cmdCustLookup_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCustLookup.EnabledChanged

        ' The clear button follows the lookup button's Enabled state, so a locked document cannot
        ' have its customer cleared either.
        Me.cmdCustClear.Enabled = Me.cmdCustLookup.Enabled

    End Sub

    Private Sub dtpDocDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpDocDate.ValueChanged

        ' The required date is never left earlier than the document date. For example, moving the
        ' document date to the 12th pushes a required date of the 10th up to the 12th.
        If Me.dtpDocDate.Value > Me.dtpReqDate.Value Then Me.dtpReqDate.Value = Me.dtpDocDate.Value

    End Sub

    Private Sub cboWorkCentre_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboWorkCentre.SelectedIndexChanged

        ' The index is copied, not the item, so both combo boxes must list the work centres in the
        ' same order.
        Me.cboWorkCentreSelected.SelectedIndex = Me.cboWorkCentre.SelectedIndex

    End Sub

    Private Sub cboWorkCentreSummary_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboWorkCentreSummary.SelectedIndexChanged

        ' The summary totals are recalculated for the newly selected work centre.
        CalcSummaryTotals()

    End Sub

    Private Sub btnByProductAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnByProductAdd.Click

        Try
            flxByProducts.FinishEditing()
            ' The flag stays true while rows are being loaded. Finally resets it even when the
            ' picker is cancelled.
            blnLoadByProducts = True

            Dim fInv As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", "", False, "REGULAR", "", False, False, "", False, "")
            fInv.ShowList = True
            If fInv.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            flxByProducts.FinishEditing(True)
            Dim sellingPrice = 1D

            For Each row As frmInvPickerNew.SelectedItem In fInv.SelectedItems
                Dim blnAlreadyAdded As Boolean = False
                Dim lRow As Integer
                For lRow = 1 To flxByProducts.Rows.Count - 1
                    ' Item codes are compared without regard to case, and a code already in the
                    ' grid is skipped.
                    If StrComp(CStr(flxByProducts.Item(lRow, 1)), row.ItemCode, CompareMethod.Text) = 0 Then
                        blnAlreadyAdded = True
                        Exit For
                    End If
                Next

                If blnAlreadyAdded = False Then
                    Dim newRow As C1.Win.C1FlexGrid.Row = flxByProducts.Rows.Add
                    newRow.Item(1) = row.ItemCode
                    newRow.Item(2) = row.ItemDescription
                    newRow.Item(4) = FetchInvLocation(row.ItemCode)
                    ' The picker quantity goes into column 8. A zero or negative quantity becomes
                    ' 1.
                    sellingPrice = row.Quantity
                    If sellingPrice <= 0 Then
                        sellingPrice = 1D
                    End If
                    newRow.Item(8) = sellingPrice

                    ' newRow was just appended, so Rows.Count - 1 is its index for both fetch
                    ' calls.
                    Me.FetchBOMItem_RevDate(row.ItemCode, flxByProducts, flxByProducts.Rows.Count - 1, CStr(newRow.Item(4)))
                    'Changed 20160826 to false, as items added via investory picker not fetching the W_A_Cost correctly
                    Me.FetchStockUnit_Cost(row.ItemCode, flxByProducts, flxByProducts.Rows.Count - 1, False)

                    ' With scale activated, column 8 is replaced by column 7 once the fetches have
                    ' filled it in.
                    If blnScaleActivated Then
                        newRow.Item(8) = newRow.Item(7)
                    End If
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnLoadByProducts = False
        End Try

        ' These steps run after a completed pick or an error. Cancelling the picker exits inside
        ' the Try, so it skips them.
        Me.CheckBOMItemExists()

        Me.SetFocusOnGrids(flxByProducts, True)
        Me.CalcManufactureQty()

    End Sub

    Private Sub flxByProducts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxByProducts.AfterEdit

        ' All edits go through FlxAfterEdit_ByProducts, with False as its third argument.
        Me.FlxAfterEdit_ByProducts(e.Col, e.Row, False)

    End Sub

    Private Sub flxByProducts_BeforeDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxByProducts.BeforeDeleteRow

        Try
            ' The grid's own deletion is cancelled and sent to btnByProductDelete instead, so one
            ' handler does all by-product deletion. Any error it raises is ignored.
            e.Cancel = True
            btnByProductDelete.PerformClick()
        Catch
        End Try

    End Sub

#End Region

End Class
End Namespace
