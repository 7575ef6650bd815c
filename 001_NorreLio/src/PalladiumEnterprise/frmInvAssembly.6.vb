' Drives part of an inventory assembly entry form: cursor movement in the assembled-items grid, a
' stock summary label for the selected row's warehouse, resetting the form for a new transaction,
' locking it after recording, and formatting document numbers. A row or column change either skips
' the cursor past certain columns or calls GetWarehouseDetailsAI, which reads one stock record
' from the shared connection cn. ClearForm empties both grids and the bin lists, restores
' defaults, then calls CalcTotals and GetNextDocNumber(0). LockDownAfterRecord undoes that
' enabling once a transaction is recorded. Grid column widths in both states depend on whether
' column 11 is visible.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

#Region " Form Events "

    ''' <summary>
    ''' Row 0 is the header, so only data rows react. Landing on column 4 moves the cursor to column
    ''' 6, and landing on column 8 moves it to column 1, so the cursor does not stop on those
    ''' columns. Any other cell refreshes the warehouse summary for the row.
    ''' </summary>
    Private Sub flxAssembly_RowColChange(sender As Object, e As System.EventArgs) Handles flxAssembly.RowColChange
        If flxAssembly.Row >= 1 Then
            If flxAssembly.Col = flxAssembly.Cols(4).Index Then
                flxAssembly.Select(flxAssembly.Row, flxAssembly.Cols(6).Index, True)
            ElseIf flxAssembly.Col = flxAssembly.Cols(8).Index Then
                flxAssembly.Select(flxAssembly.Row, flxAssembly.Cols(1).Index, True)
            Else
                ' The label is cleared before the lookup, so it ends up empty if
                ' GetWarehouseDetailsAI returns early for a row with no location or if its query
                ' fails.
                lblWHInfoAI.Text = String.Empty
                GetWarehouseDetailsAI(flxAssembly.Row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 0 holds the part number and column 2 the location. It opens cn only if it is closed
    ''' and records that in blnStateClosed, so the Finally block closes only a connection this
    ''' method opened. Any exception is swallowed, leaving the label as the caller set it.
    ''' </summary>
    Private Sub GetWarehouseDetailsAI(ByVal intRow As Integer)
        If flxAssembly.Item(intRow, 2) Is Nothing OrElse CStr(flxAssembly.Item(intRow, 2)).Length = 0 Then Exit Sub
        Dim blnStateClosed As Boolean = True
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnStateClosed = False
            End If
            ' Selects the stock record for one part at one location. "Transfer Orders" is the net
            ' of uncleared transfer orders, with quantities leaving this location counted negative
            ' and quantities arriving counted positive. "GIT" is computed the same way over
            ' uncleared warehouse transfers. The LEFT JOIN to tblInvLocSec can return several
            ' rows, but only the first is read.
            Dim cmdLoadAccount As New SqlClient.SqlCommand("SELECT tblInvExt.strLocName ,tblInvExt.decAvail ,tblInvExt.decOnHand ,tblInvLoc.intType ,ISNULL(( SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) ,ISNULL(tblInvLocSec.strUserName, '') ,tblInvExt.decAlloc ,tblInvExt.decOnOrder ,tblInvExt.decManuf ,( SELECT SUM(QTY) FROM( SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result1 ) AS [Transfer Orders] ,( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber ) AS Result2 ) AS [GIT] FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName WHERE tblInvExt.strPartNumber = @SQstrPartNumber AND tblInvExt.strLocName = @SQstrLocName", cn)
            cmdLoadAccount.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAssembly.Item(intRow, 0)))
            cmdLoadAccount.Parameters.AddWithValue("@SQstrLocName", CStr(flxAssembly.Item(intRow, 2)))
            Dim decAvail As Decimal = 0
            Dim decOnHand As Decimal = 0
            Dim decSalesOrd As Decimal = 0
            Dim decManufOrd As Decimal = 0
            Dim decPurchOrd As Decimal = 0
            Dim decTransfOrd As Decimal = 0
            Dim decGit As Decimal = 0
            Dim blnHasRows As Boolean = False
            Using sdrReader As SqlClient.SqlDataReader = cmdLoadAccount.ExecuteReader
                If sdrReader.HasRows Then
                    sdrReader.Read()
                    ' HasRows is still true after Read, so this flag lets the display code run
                    ' after the reader has been closed.
                    blnHasRows = sdrReader.HasRows
                    ' Each column is assigned straight to a Decimal. A DBNull value raises an
                    ' exception that the Catch swallows, which leaves the label empty.
                    decAvail = sdrReader.Item(1)
                    ' Ordinal 6 is decAlloc, which is shown as "Sales Order". Ordinal 7 is
                    ' decOnOrder, which is shown as "Purchase Order".
                    decSalesOrd = sdrReader.Item(6)
                    decOnHand = sdrReader.Item(2)
                    decPurchOrd = sdrReader.Item(7)
                    decManufOrd = sdrReader.Item(8)
                    decTransfOrd = sdrReader.Item("Transfer Orders")
                    decGit = sdrReader.Item("GIT")
                    sdrReader.Close()
                End If
            End Using
            If blnHasRows = True Then
                ' A net inbound transfer is taken off the purchase-order figure, and a net
                ' outbound transfer (negative) is added to the sales-order figure, which lowers
                ' it. For example, purchase 10 with transfer 4 gives 6, and sales 10 with transfer
                ' -3 gives 7.
                If decTransfOrd > 0 Then
                    decPurchOrd -= decTransfOrd
                ElseIf decTransfOrd < 0 Then
                    decSalesOrd += decTransfOrd
                End If

                ' A net outbound goods-in-transit figure is shown as zero.
                If decGit < 0 Then decGit = 0

                ' The placeholder numbers do not follow the display order. {5} is manufacture and
                ' {3} is on hand. The transfer figure shown is the unadjusted net value.
                lblWHInfoAI.Text = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", CStr(flxAssembly.Item(intRow, 2)), decAvail, decSalesOrd, decOnHand, decPurchOrd, decManufOrd, decTransfOrd, decGit)
            Else
                lblWHInfoAI.Text = String.Empty
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            Try
                ' The connection is closed only if it is still open and this method opened it, so
                ' a connection the caller already had open stays open.
                If cn.State <> ConnectionState.Closed And blnStateClosed = True Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' When bins are not allowed, column 7 is skipped during Tab, Right or Left moves within the
    ''' same row. _lastKeysItems holds the last key pressed. If column 7 is the last column, the
    ''' cursor moves to the next row, wrapping to the first data row after the last one, and goes to
    ''' the first non-fixed column. Otherwise the original move is cancelled and the cursor jumps to
    ''' column 6 when moving left or column 8 when moving right.
    ''' </summary>
    Private Sub flxAssembly_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxAssembly.BeforeRowColChange
        If PL_BinAllow = False And e.NewRange.c1 = 7 Then
            If (_lastKeysItems = Keys.Tab Or _lastKeysItems = Keys.Right Or _lastKeysItems = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
                If flxAssembly.Cols.Count - 1 = 7 Then
                    flxAssembly.Row = IIf(flxAssembly.Row = flxAssembly.Rows.Count - 1, flxAssembly.Rows.Fixed, flxAssembly.Row + 1)
                    flxAssembly.Col = flxAssembly.Cols.Fixed
                Else
                    If _lastKeysItems = Keys.Left Then
                        flxAssembly.Col = 6
                    Else
                        flxAssembly.Col = 8
                    End If
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#End Region

#Region " General Procedures "

    ''' <summary>
    ''' Returns False only when the user declines to discard the transaction. The prompt is skipped
    ''' when ForceClear is True or when btnRecord is disabled, as it is after recording. At most one
    ''' prompt appears: the assembled grid is checked first, and a confirmation there skips the
    ''' component check.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        If btnRecord.Enabled = True And ForceClear = False Then
            'If user has correctly entered data then prompt in case of accidental loss.
            Dim row As Integer
            Dim blnDiscardConfirmed As Boolean = False
            For row = 1 To flxAssembly.Rows.Count - 1
                'Just check if we have a product in the first field...
                If Len(CStr(flxAssembly.Item(row, 0))) > 0 Then
                    If Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return False Else blnDiscardConfirmed = True : Exit For
                End If
            Next
            If blnDiscardConfirmed = False Then
                For row = 1 To flxComponent.Rows.Count - 1
                    'Just check if we have a product in the first field...
                    If Len(CStr(flxComponent.Item(row, 0))) > 0 Then
                        If Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Return False Else Exit For
                    End If
                Next
            End If
        End If

        ' Resetting the journal ID and the in-progress flag makes the next recording start a new
        ' transaction.
        lngJournalID = 0

        blnRecordInProgress = False

        txtComment.ReadOnly = False
        txtComment.Clear()

        dtpBuildDate.Enabled = True
        ResetDateCombo()

        ' These limits replace the ones ResetDateCombo just set. The range is set before Value
        ' because DateTimePicker rejects a Value outside MinDate to MaxDate.
        dtpBuildDate.MinDate = Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpBuildDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        blnAssemblyRecalc = False
        blnWorkOrder = False

        cboDepartment.Enabled = True

        intComponentRowId = 0
        intAssembledRowId = 0

        Dim i As Integer
        ' The user's default department is applied only when blnARDefDept is set. An empty default
        ' selects the first item.
        If blnARDefDept = True Then
            If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                For i = 1 To cboDepartment.Items.Count - 1
                    ' The department code is each item's text up to the first space, compared as
                    ' integers. CInt throws if either side is not numeric. The loop does not stop
                    ' at the first match, so the last match wins. With no match, the previous
                    ' selection stays.
                    If CInt(Split(cboDepartment.Items(i), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                        cboDepartment.SelectedIndex = i
                    End If
                Next
            Else
                cboDepartment.SelectedIndex = 0
            End If

        End If

        btnLoadBOM.Enabled = True
        btnLoadProdJob.Enabled = True
        cmdFindAcct.Enabled = True

        Dim blnResult As Boolean
        Dim objAcctSec As New clAcctSecurity

        ' The assembly cost account for the session date is filled in only if the user has access
        ' to that GL account. Otherwise the fields show "0000-0000" with a blank description.
        Dim lnkAccts As New clLinkedAccounts(Palladium.Common.Settings.mSysVariables.dteSessionDate, Nothing)

        blnResult = objAcctSec.GLAccountAccess(lnkAccts.AssemblyCosts, PL_oCurrentUser.UserName)
        If blnResult = False Then
            txtAcctNumber.Text = "0000-0000"
            txtAcctDesc.Text = ""
        Else
            txtAcctNumber.Text = lnkAccts.AssemblyCosts
            txtAcctDesc.Text = lnkAccts.AssemblyCostsDESC
        End If

        ' Setting the count to 1 and then to 2 drops every data row and then adds one fresh blank
        ' entry row under the header.
        flxComponent.Rows.Count = 1
        flxComponent.Rows.Count = 2
        flxComponent.AllowEditing = True
        flxAssembly.Rows.Count = 1
        flxAssembly.Rows.Count = 2
        flxAssembly.AllowEditing = True
        flxComponent.Cols(4).Visible = True
        flxComponent.Cols(5).Visible = True
        flxAssembly.Cols(4).Visible = True
        flxAssembly.Cols(5).Visible = True
        flxAssembly.Cols(8).Visible = True
        flxComponent.Select(1, flxComponent.Cols(0).Index, True)
        flxAssembly.Select(1, flxAssembly.Cols(0).Index, True)


        ' Column 11's visibility chooses between a wider layout and a narrower one that also sizes
        ' column 11.
        If flxComponent.Cols(11).Visible = False Then
            flxComponent.Cols(0).Width = 100
            flxComponent.Cols(2).Width = 100
            flxComponent.Cols(3).Width = 100
            flxComponent.Cols(4).Width = 100
            flxComponent.Cols(5).Width = 100
            flxComponent.Cols(6).Width = 100
            flxComponent.Cols(1).Width = 190
            flxComponent.Cols(9).Width = 100
            flxComponent.Cols(10).Width = 100

            flxAssembly.Cols(0).Width = 100
            flxAssembly.Cols(2).Width = 100
            flxAssembly.Cols(3).Width = 100
            flxAssembly.Cols(4).Width = 100
            flxAssembly.Cols(5).Width = 100
            flxAssembly.Cols(6).Width = 100
            flxAssembly.Cols(8).Width = 100
            flxAssembly.Cols(1).Width = 190
            flxAssembly.Cols(9).Width = 100
            flxAssembly.Cols(10).Width = 100
        Else
            flxComponent.Cols(0).Width = 90
            flxComponent.Cols(2).Width = 90
            flxComponent.Cols(3).Width = 90
            flxComponent.Cols(4).Width = 90
            flxComponent.Cols(5).Width = 90
            flxComponent.Cols(6).Width = 105
            flxComponent.Cols(1).Width = 170
            flxComponent.Cols(9).Width = 90
            flxComponent.Cols(10).Width = 90
            flxComponent.Cols(11).Width = 90

            flxAssembly.Cols(0).Width = 90
            flxAssembly.Cols(2).Width = 90
            flxAssembly.Cols(3).Width = 90
            flxAssembly.Cols(4).Width = 90
            flxAssembly.Cols(5).Width = 90
            flxAssembly.Cols(6).Width = 105
            flxAssembly.Cols(8).Width = 100
            flxAssembly.Cols(1).Width = 170
            flxAssembly.Cols(9).Width = 90
            flxAssembly.Cols(10).Width = 90
            flxAssembly.Cols(11).Width = 90
        End If

        ' Both warehouse info labels are cleared so no summary from the previous transaction
        ' remains.
        lblWHInfoAC.Text = String.Empty
        lblWHInfoAI.Text = String.Empty


        btnReverse.Enabled = False
        btnReverse.Visible = False

        'Command & option buttons
        btnRecord.Enabled = True

        nudAddCosts.Enabled = True
        nudAddCosts.Value = 0

        intComponentRowId = 0
        intAssembledRowId = 0

        'Clear list of Bins
        listComponentInvBinExt.Clear()
        listAssembledInvBinExt.Clear()

        'Clear other bins
        listInvBinExtTemp.Clear()

        ' Row-ID mappings are cleared along with the bin lists, matching the row counters that
        ' were reset to 0 above.
        listInvBinExtComponentRowId.Clear()
        listInvBinExtAssembledRowId.Clear()

        ' Cost columns 9 and 10 are shown only if the user's InvShowItemCost setting allows it.
        ' This is set after the width layout, so the widths do not depend on it.
        flxAssembly.Cols(9).Visible = PL_oCurrentUser.InvShowItemCost
        flxAssembly.Cols(10).Visible = PL_oCurrentUser.InvShowItemCost

        flxComponent.Cols(9).Visible = PL_oCurrentUser.InvShowItemCost
        flxComponent.Cols(10).Visible = PL_oCurrentUser.InvShowItemCost

        ' Totals are recalculated after the grids are emptied, so they show the cleared state.
        CalcTotals()

        ' With an increment of 0 the counter is not advanced, so the label only previews the next
        ' number.
        lblDocNumber.Text = GetNextDocNumber(0)
        dtpBuildDate.Focus()

        ' Each cleared form gets a new GUID, so every new transaction has a fresh temporary key.
        strTempGuid = Guid.NewGuid.ToString

        blnReversal = False

        Return True

    End Function

    ''' <summary>
    ''' Does the reverse of ClearForm's enabling. Fields become read-only, the reversal button
    ''' appears, and entry columns 4, 5 and 8 are hidden. The remaining columns are widened, again
    ''' using column 11's visibility to choose the layout.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        'Lock down all data fields
        txtComment.ReadOnly = True
        dtpBuildDate.Enabled = False
        cboDepartment.Enabled = False

        btnLoadBOM.Enabled = False
        btnLoadProdJob.Enabled = False
        cmdFindAcct.Enabled = False

        flxComponent.AllowEditing = False
        flxAssembly.AllowEditing = False

        nudAddCosts.Enabled = False

        btnReverse.Visible = True
        btnReverse.Enabled = True

        'Command & option buttons
        btnRecord.Enabled = False
        nudAddCosts.Enabled = False

        flxComponent.Cols(4).Visible = False
        flxComponent.Cols(5).Visible = False
        flxComponent.Cols(8).Visible = False
        flxAssembly.Cols(4).Visible = False
        flxAssembly.Cols(5).Visible = False
        flxAssembly.Cols(8).Visible = False


        If flxComponent.Cols(11).Visible = False Then
            flxComponent.Cols(0).Width = 120
            flxComponent.Cols(2).Width = 160
            flxComponent.Cols(3).Width = 120
            flxComponent.Cols(6).Width = 120
            flxComponent.Cols(1).Width = 250
            flxComponent.Cols(9).Width = 120
            flxComponent.Cols(10).Width = 120

            flxAssembly.Cols(0).Width = 120
            flxAssembly.Cols(2).Width = 160
            flxAssembly.Cols(3).Width = 120
            flxAssembly.Cols(6).Width = 120
            flxAssembly.Cols(1).Width = 250
            flxAssembly.Cols(9).Width = 120
            flxAssembly.Cols(10).Width = 120
        Else
            flxComponent.Cols(0).Width = 105
            flxComponent.Cols(2).Width = 120
            flxComponent.Cols(3).Width = 105
            flxComponent.Cols(6).Width = 105
            flxComponent.Cols(1).Width = 250
            flxComponent.Cols(9).Width = 105
            flxComponent.Cols(10).Width = 105
            flxComponent.Cols(11).Width = 105

            flxAssembly.Cols(0).Width = 105
            flxAssembly.Cols(2).Width = 120
            flxAssembly.Cols(3).Width = 105
            flxAssembly.Cols(6).Width = 105
            flxAssembly.Cols(1).Width = 250
            flxAssembly.Cols(9).Width = 105
            flxAssembly.Cols(10).Width = 105
            flxAssembly.Cols(11).Width = 105
        End If
    End Sub

    ''' <summary>
    ''' In ClearForm these limits are overwritten straight away by the system date limits.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpBuildDate.MinDate = PL_MinDate
        dtpBuildDate.MaxDate = PL_MaxDate
    End Sub

    ''' <summary>
    ''' Adds AddIncrement to the shared lngNextDocNumber and then left-pads it with zeros to 9
    ''' digits. For example, 42 becomes "IAS-000000042". A number with 9 or more digits gets no
    ''' padding and is not truncated.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        lngNextDocNumber += AddIncrement
        Dim rtrnStr As String = ""
        Dim i As Integer
        For i = 1 To 9 - Len(CStr(lngNextDocNumber))
            rtrnStr += "0"
        Next
        Return "IAS-" & rtrnStr & lngNextDocNumber
    End Function

#End Region

End Class
End Namespace
