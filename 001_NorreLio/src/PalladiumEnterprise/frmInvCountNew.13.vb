' Handles navigation, grid editing, attachments and lot renumbering for the stock count document
' form. Opening from the picker and stepping to the previous or next stock count both follow one
' order: ClearForm must return True, then LoadDocument fills the form, then SetExistingFiles sets
' the paperclip icon on btnFiles for the attachments stored under strTempGuid. Previous and next
' use the shared connection cn, which is opened on demand and closed in a Finally. Before saving,
' UpdateSerialNumbersIfRequired uses the caller's transaction to renumber auto-created lot numbers
' so that they do not clash with the database or with rows above. Two filter checkboxes are kept
' mutually exclusive through the blnIsChecked flag.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessService.General.CommonFunctions
Imports NorreLio.Palladium.BusinessService.General.Serializer
Imports NorreLio.Palladium.BusinessService.Inventory.Stock
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.DataAccess.Common.Filter.Enums
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Views
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes for cells in flxAdjustment. Row 0 is the header row, so the loops over data
    ''' rows start at 1. Each value must match the grid's column layout, because cells are read by
    ''' these numbers.
    ''' </summary>
    Private Enum StockCountGrid As Integer
        Col0 = 0
        PartNumber = 1
        Description = 2
        BinLocation = 3
        Unit = 4
        CurrOnHand = 5
        Variance = 6
        Actual = 7
        SerialLot = 8
        InvSerialNo = 9
        Variance1 = 10
        UnitCost = 11
        ActualCost = 12
        VarianceValue = 13
        SerialLotType = 14
        DimentionFlag = 15
        BinId = 16
        IsNewColumn = 17
    End Enum

    ''' <summary>
    ''' ClearForm(False, False, True) returning False stops the open before the picker is shown. The
    ''' picker starts with the remembered date range.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, OpenToolStripMenuItem.Click
        If Not ClearForm(False, False, True) Then Exit Sub
        Dim frmSQDPicketObj As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.StockCount, dtePickerStartDate, dtePickerEndDate, True, False, False)
        ' The date range is saved back even when the picker is cancelled, so the next open reuses
        ' whatever range the user last chose.
        If Not frmSQDPicketObj.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = frmSQDPicketObj.dtpStart.Value
            dtePickerEndDate = frmSQDPicketObj.dtpEnd.Value
            Exit Sub
        End If
        dtePickerStartDate = frmSQDPicketObj.dtpStart.Value
        dtePickerEndDate = frmSQDPicketObj.dtpEnd.Value
        LoadDocument(frmSQDPicketObj.strPickedDocNumber)

        ' Runs after LoadDocument so that the attachment icon matches the strTempGuid now in
        ' place.
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
    End Sub
    ''' <summary>
    ''' Finds the closest stock count document before the current one. Only rows with bitStockCount
    ''' set and not NULL qualify.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click, PreviousDocumentToolStripMenuItem.Click
        Dim SqlCmd As SqlClient.SqlCommand
        Dim strPrevInvCount As String
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SqlCmd = New SqlClient.SqlCommand("", cn)
            ' strAdjDocID is compared as text, so "previous" follows the database collation and
            ' not numeric order. For example, an ID ending in 10 sorts before one ending in 9
            ' unless the IDs are padded.
            SqlCmd.CommandText = ("SELECT MAX(strAdjDocID) " & _
                                  "FROM tblInvAdjDoc " & _
                                  "WHERE strAdjDocID < @SQDocNumber " & _
                                  "AND ISNULL(bitStockCount,0) <> 0")
            SqlCmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            ' MAX over no matching rows returns NULL. That result, or an empty ID, ends in the
            ' Catch, which tells the user there are no further documents. Any other failure in the
            ' Try shows the same message.
            strPrevInvCount = SqlCmd.ExecuteScalar
            If String.IsNullOrEmpty(strPrevInvCount) Then Throw New Exception
            ' The form is cleared only after a target document has been found, so the current
            ' document stays on screen when there is nothing before it.
            If Not ClearForm(False, False, True) Then Exit Sub
            LoadDocument(strPrevInvCount)
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' The connection is always closed afterwards, and any error while closing is ignored
            ' so that it cannot replace the outcome of the navigation.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'Do nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnPrev_Click, but uses MIN over IDs greater than the current one to find the next
    ''' stock count document in text order.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click, NextDocumentToolStripMenuItem.Click
        Dim SqlCmd As SqlClient.SqlCommand
        Dim strNextInvCount As String
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SqlCmd = New SqlClient.SqlCommand("", cn)
            SqlCmd.CommandText = ("SELECT MIN(strAdjDocID) " & _
                                  "FROM tblInvAdjDoc " & _
                                  "WHERE strAdjDocID > @SQDocNumber " & _
                                  "AND ISNULL(bitStockCount,0) <> 0")
            SqlCmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            strNextInvCount = SqlCmd.ExecuteScalar
            ' A NULL or empty result means the current document is the last one. This goes to the
            ' Catch and its "No further" message.
            If String.IsNullOrEmpty(strNextInvCount) Then Throw New Exception
            If Not ClearForm(False, False, True) Then Exit Sub
            LoadDocument(strNextInvCount)

            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'Do nothing
            End Try
        End Try
    End Sub

    Private Sub mnuAdjCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.Click, CenterAllocationToolStripMenuItem.Click
        ' Center allocation is offered only while btnRecord is disabled, and only if
        ' AllowProfitCenterAlloc accepts the current document number.
        If Not btnRecord.Enabled Then
            If AllowProfitCenterAlloc(lblDocNumber.Text) Then
                Try
                    ' The clCentersAlloc constructor does all the work, using the journal ID and
                    ' the build date. The object itself is not kept.
                    Dim CenterAlloc As New clCentersAlloc(lngJournalID, dtpBuildDate.Value, Me, blnCenterCalledByAuto, blnCenterAllocPerc)
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Finally
                    ' Reset in the Finally, so a later manual call is not treated as an automatic
                    ' one even if the allocation failed.
                    blnCenterCalledByAuto = False
                End Try
            End If
        End If
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub mnuAdjCenters_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.EnabledChanged
        ' Keeps the toolbar item and the menu item enabled together.
        CenterAllocationToolStripMenuItem.Enabled = mnuAdjCenters.Enabled
    End Sub

    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        ' Requires editing to be allowed and the cursor on a data row, not the header row.
        If flxAdjustment.AllowEditing AndAlso flxAdjustment.Row >= 1 Then
            ' With only the header row left there is nothing to insert above, so
            ' ValidateGridAddNewIfNeeded is asked to add the entry row instead.
            If flxAdjustment.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
            Else
                flxAdjustment.Rows.Insert(flxAdjustment.Row)
                ' Moves the cursor to the PartNumber column of row Row - 1 and scrolls it into
                ' view.
                flxAdjustment.Select(flxAdjustment.Row - 1, 1, True)
            End If
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If flxAdjustment.AllowEditing AndAlso flxAdjustment.Row >= 1 Then
            ' Removes the row under the cursor, then tops the grid back up with a blank row if
            ' only the header remains.
            flxAdjustment.Rows.Remove(flxAdjustment.Row)
            If flxAdjustment.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
            End If
            ' The variance total must be recalculated, because the removed row's variance value no
            ' longer counts. ValidateGridAddNewIfNeeded then runs again after the recalculation.
            CalcTotalVarianceValue()
            ValidateGridAddNewIfNeeded()
        End If
    End Sub

    Private Sub btnFiles_Click(sender As System.Object, e As System.EventArgs) Handles btnFiles.Click
        Dim frmFileBrowserObj As New frmFileBrowser
        ' Attachments are grouped by the stock count transaction type and by strTempGuid. This is
        ' the same key used for drag-and-drop and for the paperclip icon.
        frmFileBrowserObj.TransactionType = frmFileBrowser.eTransactionTypes.StockCount
        frmFileBrowserObj.TransactionID = strTempGuid
        frmFileBrowserObj.ShowDialog(Me)
    End Sub

    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel2.DragDrop, Panel1.DragDrop
        ' Files dropped on either panel are attached under strTempGuid, and btnFiles is passed in
        ' so its icon can be updated.
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel2.DragEnter, Panel1.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    Private Sub frmInvCountNew_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Try
            ' Refreshes the paperclip each time the form regains focus, so attachments added
            ' elsewhere show up. Errors are only logged, so activation never shows a dialog.
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
    End Sub

#Region "UpdateSerialNumbers"
    'Serial Number Changes
    Private Sub UpdateSerialNumbersIfRequired(ByVal trans As SqlClient.SqlTransaction)

        ' Renumbers each grid row that has InvSerialNo set and SerialLot "Assigned", working from
        ' top to bottom. Each such row's UserData holds its clSerialNumbers. All lookups run
        ' inside trans, so they see the caller's uncommitted changes.
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            If flxAdjustment(i, StockCountGrid.InvSerialNo) = True AndAlso CStr(flxAdjustment(i, StockCountGrid.SerialLot)) = "Assigned" Then
                'update the serial numbers based on the first line and the line above
                'if first line is lotAutoCreate, if the first line is smaller than the latest number from db, then reassign
                If i = 1 Then
                    'handle line 1 first
                    Dim clCurrentRow As clSerialNumbers = CType(flxAdjustment.Rows(i).UserData, clSerialNumbers)
                    If clCurrentRow.Item(0).SerialLotType = 1 Then 'lot serial
                        'lotAuto create True lot, check the number
                        Dim dtInfor As DataTable = Nothing

                        ' The setup is looked up by the InvSerialType of the row's last serial
                        ' item and by the part number. The table's first row supplies
                        ' bitAutoCreateLotNumber, intFormat and intNextLotNumber.
                        dtInfor = clInvLotNumber.GetLatestNextLotNumber(clCurrentRow.Item(clCurrentRow.Count - 1).InvSerialType, trans, flxAdjustment(i, StockCountGrid.PartNumber))
                        If dtInfor.Rows(0)("bitAutoCreateLotNumber") = True Then
                            Dim listLot As List(Of clSerialNumber) = clCurrentRow.GetNewLotNumbers
                            If Not IsNothing(listLot) AndAlso listLot.Count > 0 Then
                                Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(0).SerialNumber, CInt(dtInfor.Rows(0)("intFormat")))
                                ' When the database's next number is at or below the first new
                                ' lot's number part, the row's numbers are left as they are.
                                ' Otherwise the lots are renumbered starting at intNextLotNumber.
                                If dtInfor.Rows(0)("intNextLotNumber") <= intNumberPart Then

                                Else
                                    Dim tmpNextRunningNumber As Integer
                                    ' Example: intNextLotNumber is 105 and the first new lot reads
                                    ' 100. Then j = 0 gets 105, and each later j gets the number
                                    ' part of listLot(j - 1) plus one.
                                    For j As Integer = 0 To listLot.Count - 1
                                        If j = 0 Then
                                            tmpNextRunningNumber = CInt(dtInfor.Rows(0)("intNextLotNumber"))
                                        Else
                                            tmpNextRunningNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(j - 1).SerialNumber, CInt(dtInfor.Rows(0)("intFormat")))
                                            tmpNextRunningNumber = tmpNextRunningNumber + 1
                                        End If
                                        ' The lot is found in the row's collection by its current
                                        ' serial string. A negative index means it was not found,
                                        ' and that lot is skipped.
                                        Dim intIndex As Integer = clCurrentRow.GetIndexOfLotNumber(listLot(j).SerialNumber)
                                        If Not IsNothing(intIndex) AndAlso intIndex >= 0 Then
                                            ' Builds the lot string from the format and the
                                            ' running number. No list is passed for the third
                                            ' argument.
                                            clCurrentRow.Item(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtInfor.Rows(0)("intFormat")), tmpNextRunningNumber, CType(Nothing, List(Of String)))
                                        End If

                                    Next
                                End If
                            End If
                        End If
                    End If

                Else

                    'start looing into the line above
                    Dim strPrevPart As String = flxAdjustment(i, StockCountGrid.PartNumber)
                    ' Stays 0 when no earlier row with the same part yields an auto-created lot
                    ' number. A value of 0 later selects the database comparison path.
                    Dim intPrevGreatestNumber As Integer = 0
                    Dim clCurrentRow As clSerialNumbers
                    ' Scans rows 1 to i - 1. Each matching row overwrites intPrevGreatestNumber,
                    ' so the value comes from the nearest qualifying row above, not from the
                    ' largest one.
                    For intPrev As Integer = 1 To i - 1
                        If strPrevPart = flxAdjustment(intPrev, StockCountGrid.PartNumber) AndAlso CStr(flxAdjustment(intPrev, StockCountGrid.SerialLot)) = "Assigned" Then
                            'look for the line above, in this case, line 1 (top most) to line current -1
                            Dim row As clSerialNumbers = CType(flxAdjustment.Rows(intPrev).UserData, clSerialNumbers)
                            If row.Item(0).SerialLotType = 1 Then 'lot serial
                                'lotAuto create True lot, check the number
                                Dim dtInfor As DataTable = Nothing

                                ' Only the auto-create flag and the format are used here. The
                                ' value taken is the number part of the last new lot in that
                                ' earlier row.
                                dtInfor = clInvLotNumber.GetLotNumberDetails(row.Item(row.Count - 1).InvSerialType, trans, flxAdjustment(i, StockCountGrid.PartNumber))
                                If dtInfor.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim intAutoCreateSerialFormat As Integer = CInt(dtInfor.Rows(0)("intFormat"))
                                    Dim listLot As List(Of clSerialNumber) = row.GetNewLotNumbers
                                    If Not IsNothing(listLot) AndAlso listLot.Count > 0 Then
                                        'get the last one on the list
                                        intPrevGreatestNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(listLot.Count - 1).SerialNumber, intAutoCreateSerialFormat)
                                    End If
                                End If

                            End If
                        End If
                    Next
                    'start processing the current line and hold the read only record
                    clCurrentRow = CType(flxAdjustment.Rows(i).UserData, clSerialNumbers)
                    If clCurrentRow.Item(0).SerialLotType = 1 Then 'lot serial
                        ' With no earlier number to follow, this row is checked against the
                        ' database the same way as row 1.
                        If intPrevGreatestNumber = 0 Then
                            'do the same as mentioned above
                            'if the first line is smaller than the latest number from db, then reassign
                            Dim clRow As clSerialNumbers = CType(flxAdjustment.Rows(i).UserData, clSerialNumbers)
                            If clRow.Item(0).SerialLotType = 1 Then 'lot serial
                                'lotAuto create True lot, check the number
                                Dim dtInfor As DataTable = Nothing

                                dtInfor = clInvLotNumber.GetLatestNextLotNumber(clRow.Item(clRow.Count - 1).InvSerialType, trans, flxAdjustment(i, StockCountGrid.PartNumber))
                                If dtInfor.Rows(0)("bitAutoCreateLotNumber") = True Then
                                    Dim listLot As List(Of clSerialNumber) = clRow.GetNewLotNumbers
                                    If Not IsNothing(listLot) AndAlso listLot.Count > 0 Then
                                        Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(0).SerialNumber, CInt(dtInfor.Rows(0)("intFormat")))
                                        If dtInfor.Rows(0)("intNextLotNumber") <= intNumberPart Then

                                        Else
                                            Dim tmpNextRunningNumber As Integer
                                            For j As Integer = 0 To listLot.Count - 1
                                                If j = 0 Then
                                                    tmpNextRunningNumber = CInt(dtInfor.Rows(0)("intNextLotNumber"))
                                                Else
                                                    tmpNextRunningNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(j - 1).SerialNumber, CInt(dtInfor.Rows(0)("intFormat")))
                                                    tmpNextRunningNumber = tmpNextRunningNumber + 1
                                                End If
                                                Dim intIndex As Integer = clRow.GetIndexOfLotNumber(listLot(j).SerialNumber)
                                                If Not IsNothing(intIndex) AndAlso intIndex >= 0 Then
                                                    clRow.Item(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtInfor.Rows(0)("intFormat")), tmpNextRunningNumber, CType(Nothing, List(Of String)))
                                                End If

                                            Next
                                        End If
                                    End If
                                End If

                            End If
                        Else
                            'the line above has the lotAutoCreate
                            'check if the number in the next line is above the current first row
                            Dim dtInfor As DataTable = Nothing
                            ' An earlier row of the same part has already used numbers, so this
                            ' row must continue after them.
                            dtInfor = clInvLotNumber.GetLotNumberDetails(clCurrentRow.Item(0).InvSerialType, trans, flxAdjustment(i, StockCountGrid.PartNumber))
                            If dtInfor.Rows(0)("bitAutoCreateLotNumber") = True Then
                                'the number
                                Dim intAutoCreateSerialFormat As Integer = CInt(dtInfor.Rows(0)("intFormat"))

                                Dim listLot As List(Of clSerialNumber) = clCurrentRow.GetNewLotNumbers
                                If Not IsNothing(listLot) AndAlso listLot.Count > 0 Then
                                    Dim intNumberPart As Integer = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(0).SerialNumber, intAutoCreateSerialFormat)
                                    ' Example: the row above ended at 107 and this row's first new
                                    ' lot is 106. The lots become 108, then each following one is
                                    ' the number part of listLot(j - 1) plus one. If the first lot
                                    ' were 110, nothing changes.
                                    If intNumberPart <= intPrevGreatestNumber Then
                                        Dim tmpNextRunningNumber As Integer
                                        For j As Integer = 0 To listLot.Count - 1
                                            If j = 0 Then
                                                tmpNextRunningNumber = intPrevGreatestNumber + 1
                                            Else
                                                tmpNextRunningNumber = clInvLotNumber.GetNumberPartFromCreatedLotNumber(listLot(j - 1).SerialNumber, intAutoCreateSerialFormat)
                                                tmpNextRunningNumber = tmpNextRunningNumber + 1
                                            End If
                                            Dim intIndex As Integer = clCurrentRow.GetIndexOfLotNumber(listLot(j).SerialNumber)
                                            If Not IsNothing(intIndex) AndAlso intIndex >= 0 Then
                                                clCurrentRow.Item(intIndex).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intAutoCreateSerialFormat, tmpNextRunningNumber, CType(Nothing, List(Of String)))
                                            End If

                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
#End Region

    Private Sub chkShowAllActive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowAllActive.CheckedChanged
        ' blnIsChecked stops the event from running again when the other box is unchecked below.
        ' Without it, RefreshForm would run twice and the two handlers would call each other.
        If blnIsChecked = True Then Exit Sub
        blnIsChecked = True
        ' The two filters are mutually exclusive. Checking this one clears "quantity greater than
        ' zero", while unchecking it leaves the other box as it is.
        If chkShowAllActive.Checked Then chkQtyGreaterZero.Checked = False
        RefreshForm()
        blnIsChecked = False
    End Sub

    Private Sub chkQtyGreaterZero_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkQtyGreaterZero.CheckedChanged
        ' Same guard as chkShowAllActive_CheckedChanged. Checking this filter clears "show all
        ' active", and RefreshForm runs once.
        If blnIsChecked = True Then Exit Sub
        blnIsChecked = True
        If chkQtyGreaterZero.Checked Then chkShowAllActive.Checked = False
        RefreshForm()
        blnIsChecked = False
    End Sub
End Class
End Namespace
