' Posts a stock count for one location as a single database transaction. The quantities in the
' flxAdjustment grid become per-item adjustments, which are booked to the stock journal,
' optionally mirrored into the general ledger, and logged in the serial and lot tracking tables.
' Two entry modes are handled: with optActual the grid holds counted quantities and the adjustment
' is the count minus column 3, while with optVariance column 4 already holds the adjustment.
' Validation and confirmations run first and can change the grid without posting anything. All
' writes share one SqlTransaction on cn, and the form's inputs are locked only after it commits.
#Region "Imports"

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Settings.mFunctions
Imports NorreLio.Palladium.Common.Settings.mSystemVariables
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCount
    Inherits Form

#Region "Public Functions"
    ''' <summary>
    ''' Runs in three phases: prompts and checks that can still exit, then the inventory and GL
    ''' postings, then a second pass over the grid for serial and lot tracking. Column 8 is written
    ''' in the first phase and then read by the inventory entries and the serial pass. So a
    ''' maintainer changing how the variance is derived only needs to touch the loop that fills it.
    ''' </summary>
    Private Sub FileRecord()
        ' Commits any cell still being edited, so the value the user just typed is seen by every
        ' read of the grid below.
        flxAdjustment.FinishEditing()

        ' The name does not match the use: this flag only records whether any row has a nonzero
        ' quantity, and nothing is sent.
        Dim SendEmail As Boolean
        Dim Trans As SqlTransaction

        ' Zeroing blank counts applies only when the Actual method and the set-to-zero option are
        ' both selected; in any other combination blank cells are left as they are.
        If optActual.Checked = True And optSetQtyZero.Checked = True Then
            Dim intBlankCnt As Integer = 0
            Dim intStockValueWriteOff As Integer = 0

            ' Row 0 is the header row, so data rows run from 1 to Rows.Count - 1, as in every loop
            ' below.
            For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
                If flxAdjustment(Row, 4) Is Nothing Then
                    intBlankCnt += 1
                    ' The write-off is column 9 times column 3 for each blank row. The total is
                    ' held as an Integer, so each line's value is rounded to a whole number as it
                    ' is added; for example 2.5 × 3 = 7.5 is added as 8.
                    intStockValueWriteOff += CDec(flxAdjustment(Row, 9) * flxAdjustment(Row, 3))
                End If
            Next

            ' With no blank rows no prompt is shown, and the count goes straight to validation.
            If intBlankCnt > 0 Then
                If MessageBox.Show("Using Actual Method, any Items left blank will be Adjusted to Zero." & Constants.vbNewLine & Constants.vbNewLine _
                                     & "Total Stock Value of Blank Items to be Written Off: " _
                                     & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(intStockValueWriteOff, mSystemVariables.PL_HomeCurrencyCode) _
                                     & Constants.vbNewLine & Constants.vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Information) <> DialogResult.Yes Then
                    ' Declining here leaves the grid untouched.
                    Exit Sub
                Else
                    ' The user has agreed, so every blank count becomes 0. This also makes the
                    ' Actual variance below come out as minus the column 3 quantity, e.g. 0 − 12 =
                    ' −12.
                    For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
                        If flxAdjustment(Row, 4) Is Nothing Then
                            flxAdjustment(Row, 4) = 0
                            ' Runs the same after-edit processing for column 4 of that row that a
                            ' typed entry would trigger, so cells that depend on the count are
                            ' refreshed for the new zero.
                            FlxAfterEdit(4, Row, False)
                        End If
                    Next

                    ' The blanks are already zero by now, so declining this second prompt exits
                    ' with the zeros still in the grid and nothing posted.
                    If MessageBox.Show("All Blank Quantities have been Set to Zero." & Constants.vbNewLine & Constants.vbNewLine _
                                     & "Total Stock Value of Blank Items to be Written Off: " _
                                     & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(intStockValueWriteOff, mSystemVariables.PL_HomeCurrencyCode) _
                                     & Constants.vbNewLine & Constants.vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Information) <> DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

            End If

        End If

        ' These checks run after any zero-filling above, so a missing comment, account or location
        ' also leaves those zeros in place. The comment text is reused later as the GL comment and
        ' as strDocID on tracking rows.
        If Len(txtComment.Text) = 0 Then
            MessageBox.Show("Comment cannot be Blank.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Len(txtAcct1.Text) = 0 Then
            MessageBox.Show("Please select an expense account.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf cboLocation.SelectedIndex < 0 Then
            MessageBox.Show("Please select a location.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' First pass: works out each row's adjustment, stores it in column 8, and stops the whole
        ' post at the first flagged row that lacks serial or lot numbers.
        For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
            Dim decVariance As Decimal = 0

            If optVariance.Checked = True Then
                ' In Variance mode the entered value is the adjustment itself; a blank cell means
                ' no change.
                If Not flxAdjustment(Row, 4) Is Nothing Then
                    decVariance = CDec(flxAdjustment(Row, 4))
                End If
            Else
                If Not flxAdjustment(Row, 4) Is Nothing Then
                    ' In Actual mode the adjustment is count minus column 3. For example, column 3
                    ' = 10 and a count of 7 gives (10 − 7) × −1 = −3, while a count of 12 gives
                    ' +2. A blank count stays 0 here.
                    decVariance = (CDec(flxAdjustment(Row, 3)) - CDec(flxAdjustment(Row, 4))) * -1
                End If
            End If

            ' Column 8 is the single source for the adjustment used by invEntry.Add and by the
            ' serial pass. It is set for every row, including zero rows.
            flxAdjustment(Row, 8) = decVariance

            ' A row needs serial or lot numbers when column 7 is true and it either has no
            ' clSerialNumbers in UserData or column 6 reads "Unassigned". The check applies to
            ' every such row in Actual mode, but in Variance mode only to rows with a nonzero
            ' adjustment.
            If CBool(flxAdjustment(Row, 7)) And (flxAdjustment.Rows(Row).UserData Is Nothing Or flxAdjustment(Row, 6) = "Unassigned") _
                And (optActual.Checked = True Or (optVariance.Checked = True And decVariance <> 0)) Then
                ' The row is rejected only when its quantity, rounded to 4 places, is nonzero:
                ' column 4 in Actual mode, column 5 in Variance mode. An Actual count of exactly 0
                ' on such a row passes without serials.
                If (optActual.Checked = True And Math.Round(CDec(flxAdjustment(Row, 4)), 4) <> 0) Or (optVariance.Checked = True And Math.Round(CDec(flxAdjustment(Row, 5)), 4) <> 0) Then
                    MessageBox.Show("Line #" & Row & " Does Not Have Serial / Lot Numbers Assigned.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Before exiting in Actual mode, every negative count in the grid is blanked
                    ' again. CDec of an empty cell reads as 0, so blank rows are skipped by this
                    ' check.
                    If optActual.Checked = True Then
                        For CheckRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                            If CDec(flxAdjustment(CheckRow, 4)) < 0 Then
                                flxAdjustment(CheckRow, 4) = Nothing
                            End If
                        Next
                    End If
                    Exit Sub
                End If
            End If
        Next

        ' The scan stops at the first nonzero row. Actual mode reads column 5 and Variance mode
        ' reads column 4; if every row is zero the user is told to enter a count and nothing is
        ' posted.
        SendEmail = False
        For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
            If optActual.Checked = True Then
                If CDec(flxAdjustment(Row, 5)) <> 0 Then
                    SendEmail = True
                    Exit For
                End If
            Else
                If CDec(flxAdjustment(Row, 4)) <> 0 Then
                    SendEmail = True
                    Exit For
                End If
            End If
        Next

        If Not SendEmail Then
            MessageBox.Show("Please enter count for at least one item.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Trans = Nothing
        Try

            ' 1 is ConnectionState.Open; a closed connection is opened here and closed again in
            ' the Finally block.
            If cn.State <> 1 Then cn.Open()

            ' Every command from here up to Commit is enlisted in Trans, so a failure at any step
            ' discards the stock journal, GL journal, InvTrans rows and serial/lot changes
            ' together.
            Trans = cn.BeginTransaction()
            Dim invEntry As New clInvEntry(Trans, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)

            ' The grid is trimmed and then sorted ascending on column 0. Whole rows move with the
            ' sort, so each row's column 8 value stays with it, and the Row index passed as the
            ' line number below follows this sorted order.
            flxAdjustment.RemoveItem()
            flxAdjustment.Sort(SortFlags.Ascending, 0)
            For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
                ' Only rows with a nonzero adjustment become inventory entries; zero rows add
                ' nothing to the journal.
                If CDec(flxAdjustment(Row, 8)) > 0 Or CDec(flxAdjustment(Row, 8)) < 0 Then
                    invEntry.Add(CStr(flxAdjustment(Row, 0)), cboLocation.Text, CDec(flxAdjustment(Row, 8)), Row, _
                    False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, Nothing, False)
                    ' Bin-level movements use the same quantity and line number as the entry
                    ' above, with the bin taken from column 14.
                    invEntry.AddBinEntries(CStr(flxAdjustment(Row, 0)), cboLocation.Text, CDec(flxAdjustment(Row, 8)), Row, CStr(flxAdjustment(Row, 14)), Nothing)
                End If
            Next

            'Post stock journal
            invEntry.uCommitJournal(False, False)

            'Init departments
            Dim intDept As Integer = 0
            ' Department 0 is used when the first item is selected or departments are off.
            ' Otherwise the combo text up to the first space must parse as an integer, or
            ' CInt throws and the transaction rolls back.
            If cboDepartment.SelectedIndex = 0 Or mSystemVariables.PL_DepartmentsEnabled = False Then
                intDept = 0
            Else
                intDept = CInt(Split(cboDepartment.Text, " ")(0))
            End If

            'Post stock journal gl
            If mSystemVariables.PL_NonIntegratedStock = False Then
                ' The GL journal is built only when stock is integrated with the ledger. It takes
                ' its amounts from the entries invEntry worked out when its journal was committed,
                ' and is linked back through InvTrackingID.
                Dim GL As New clGLEntry(Trans, dtpBuildDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                GL.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                GL.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                GL.CustVendGenInvID = invEntry.InvTrackingID
                GL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments

                GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed

                GL.Comment = txtComment.Text
                GL.Source = "Stock Count"

                ' Each stock entry has three amounts (expense, asset and variance). Each amount is
                ' posted twice: once to the entry's own account with its credit flag, and once to
                ' the account chosen in txtAcct1 with the opposite flag. Each pair therefore
                ' balances; for example, an asset credit of 30 gets a 30 debit to the chosen
                ' account.
                For i As Integer = 0 To invEntry.EntriesCount - 1

                    GL.AddEntry(invEntry.Item(i).ExpenseAccount, invEntry.Item(i).AmountExp, invEntry.Item(i).AmountExpIsCredit, _
                                                        "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                    GL.AddEntry(GetAccountNumber(txtAcct1.Text), invEntry.Item(i).AmountExp, Not (invEntry.Item(i).AmountExpIsCredit), _
                                "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                    GL.AddEntry(invEntry.Item(i).AssetAccount, invEntry.Item(i).AmountAsset, invEntry.Item(i).AmountAssetIsCredit, _
                                                        "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                    GL.AddEntry(GetAccountNumber(txtAcct1.Text), invEntry.Item(i).AmountAsset, Not (invEntry.Item(i).AmountAssetIsCredit), _
                                "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                    GL.AddEntry(invEntry.Item(i).VarianceAccount, invEntry.Item(i).AmountVariance, invEntry.Item(i).AmountVarianceIsCredit, _
                                                        "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                    GL.AddEntry(GetAccountNumber(txtAcct1.Text), invEntry.Item(i).AmountVariance, Not (invEntry.Item(i).AmountVarianceIsCredit), _
                                "Stock Count", intDept, 0, "", False, "", 0, False, False, "", False)
                Next

                ' Commit Journal
                GL.uCommit(False, False, False, 0)

                ' The journal number is read after uCommit and passed to uCommitInvTrans below.
                ' When stock is not integrated, lngJournalID is not assigned in this method and
                ' keeps whatever value it already holds.
                lngJournalID = GL.RETURNTransJournalNumber
            End If

            'Add stock to aecInvTrans for reporting
            invEntry.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.Inventory, "Stock Count", txtComment.Text)

            ' Second pass, for rows with column 7 true and an adjustment that is nonzero after
            ' rounding to 4 places; for example, 0.00004 rounds to 0 and the row is skipped here.
            ' Each such row first has its existing tracked stock in that bin cleared, then has its
            ' assigned serials or lots booked back in.
            For Row As Integer = 1 To flxAdjustment.Rows.Count - 1
                If CBool(flxAdjustment(Row, 7)) = True Then
                    If Math.Round(CDec(flxAdjustment(Row, 8)), 4) <> 0 Then
                        ' In Variance mode the clearing query also checks each serial's status
                        ' against the item's serial type.
                        If optVariance.Checked = True Then
                            'Zero out For Variance
                            Dim cmd As New SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) " & _
                                                      "SELECT @SQstrPartNumber, Z.strSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, Z.decQty, @SQstrLocation, @SQintStatusOut, Z.bitExpiryDate, Z.dteExpiryDate,@SQlngBinId " & _
                                                      "FROM (SELECT strSerialNumber, ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation),0) AS decQty, bitExpiryDate, dteExpiryDate " & _
                                                      "FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber " & _
                                                      "INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                      "WHERE lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQstrPartNumber AND strLocation = @SQstrLocation AND lngBinID=@SQlngBinId GROUP BY strSerialNumber) " & _
                                                      "AND ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation),0) <> 0 AND (intStatus >= @SQintStatusIn AND intStatus <= CASE WHEN tblInvSerialTypes.intType = @SQintSerialLotType THEN @SQintStatusOut ELSE @SQintStatusIn END)) Z", cn, Trans)

                            ' The INSERT above takes each serial's latest tracking row for this
                            ' part, location and bin (MAX lngID per serial). It nets that serial's
                            ' history at the location across all bins, adding In rows and
                            ' subtracting OutOfStock rows, and for each nonzero balance writes an
                            ' OutOfStock row for that balance. For example, In 5 and Out 2 give 3,
                            ' so Out 3 is written and the net becomes 0. It also keeps only rows
                            ' whose status is between the InStock value and either OutOfStock (lot
                            ' types) or InStock (other types).
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                            cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                            cmd.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                            cmd.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.Uncnted_Inventory_Adjustment)
                            cmd.Parameters.AddWithValue("@SQstrDocID", txtComment.Text)
                            cmd.Parameters.AddWithValue("@SQintLineNo", Row)
                            cmd.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                            cmd.Parameters.AddWithValue("@SQintStatusIn", PL_SerialNumberStatus.InStock)
                            cmd.Parameters.AddWithValue("@SQintStatusOut", PL_SerialNumberStatus.OutOfStock)
                            cmd.Parameters.AddWithValue("@SQintSerialLotType", PL_SerialLotType.LotNumber)
                            ' The bin parameter limits which serials are picked, but in this query
                            ' the balance itself is not limited to that bin.
                            cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14)))

                            cmd.ExecuteNonQuery()

                            'Set qty to 0 on tblInvSerialExt 
                            Dim cmdUpdateInvSerialExt As New SqlClient.SqlCommand
                            cmdUpdateInvSerialExt.Connection = mSystemVariables.cn
                            cmdUpdateInvSerialExt.Transaction = Trans

                            ' Column 12 = 1 selects the lot extension table, where every lot row
                            ' for the part, location and bin gets quantity 0. Otherwise the serial
                            ' extension rows are set to 0, OutOfStock and document "SC".
                            If CInt(flxAdjustment(Row, 12)) = 1 Then '#13812
                                cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvLotExt SET decQty = 0, dteUpdatedDate = GETDATE() " & _
                                "WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                            Else
                                cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvSerialExt SET decQty = 0, intStatus = @SQintStatus, strDocID = 'SC', dteUpdatedDate = GETDATE() " & _
                                "WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.OutOfStock)
                            End If
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14)))
                            cmdUpdateInvSerialExt.ExecuteNonQuery()

                        ElseIf optActual.Checked = True Then

                            'Zero out ALL stock with Serials/Lots
                            Dim cmd As New SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) " & _
                                                        "SELECT @SQstrPartNumber, Z.strSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, Z.decQty, @SQstrLocation, @SQintStatusOut, Z.bitExpiryDate, Z.dteExpiryDate,@SQlngBinId " & _
                                                        "FROM (SELECT strSerialNumber, ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation AND SNT.lngBinID = tblSerialNumberTracking.lngBinID),0) AS decQty, bitExpiryDate, dteExpiryDate " & _
                                                        "FROM tblSerialNumberTracking " & _
                                                        "WHERE lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQstrPartNumber AND strLocation = @SQstrLocation AND lngBinID = @SQlngBinId GROUP BY strSerialNumber) " & _
                                                        "AND ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation AND SNT.lngBinID = tblSerialNumberTracking.lngBinID),0) <> 0 ) Z", cn, Trans)

                            ' Unlike the Variance query, this INSERT nets each serial's balance
                            ' within the same bin as well as the same location, and applies no
                            ' status or serial-type filter. So every nonzero balance in the bin is
                            ' written out as an OutOfStock row.
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                            cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                            cmd.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                            cmd.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.Uncnted_Inventory_Adjustment)
                            cmd.Parameters.AddWithValue("@SQstrDocID", txtComment.Text)
                            cmd.Parameters.AddWithValue("@SQintLineNo", Row)
                            cmd.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                            cmd.Parameters.AddWithValue("@SQintStatusIn", PL_SerialNumberStatus.InStock)
                            cmd.Parameters.AddWithValue("@SQintStatusOut", PL_SerialNumberStatus.OutOfStock)
                            cmd.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14)))

                            cmd.ExecuteNonQuery()

                            'Set qty to 0 on tblInvSerialExt 
                            Dim cmdUpdateInvSerialExt As New SqlClient.SqlCommand
                            cmdUpdateInvSerialExt.Connection = mSystemVariables.cn
                            cmdUpdateInvSerialExt.Transaction = Trans

                            ' Clears the matching extension table the same way as the Variance
                            ' branch does, keyed on part, location and bin.
                            If CInt(flxAdjustment(Row, 12)) = 1 Then '#13812
                                cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvLotExt SET decQty = 0, dteUpdatedDate = GETDATE() " & _
                                "WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                            Else
                                cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvSerialExt SET decQty = 0, intStatus = @SQintStatus, strDocID = 'SC', dteUpdatedDate = GETDATE() " & _
                                "WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.OutOfStock)
                            End If
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment(Row, 14)))
                            cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                            cmdUpdateInvSerialExt.ExecuteNonQuery()

                        End If

                        ' This runs in both modes, and only after the clearing above. If it ran
                        ' first, the clearing queries would find these new rows as each serial's
                        ' latest nonzero balance and write them out again.
                        If Not flxAdjustment.Rows(Row).UserData Is Nothing Then

                            Dim cmd As New SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) " & _
                                                    "VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrUserName,@SQdteUpdatedDate,@SQintType,@SQstrDocID,@SQintLineNo,@SQdecQty,@SQstrLocation,@SQintStatus,@SQbitExpiryDate,@SQdteExpiryDate,@SQlngBinId)", cn, Trans)
                            ' clSerialNumbers is indexed from zero, so the 1-to-Count loop reads
                            ' Item(i − 1).
                            Dim oSerialNumbers As clSerialNumbers = CType(flxAdjustment.Rows(Row).UserData, clSerialNumbers)

                            For i As Integer = 1 To oSerialNumbers.Count
                                Dim decInvSerialExtQty As Decimal = 0
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                                cmd.Parameters.AddWithValue("@SQstrSerialNumber", oSerialNumbers.Item(i - 1).SerialNumber)
                                cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                                cmd.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                                cmd.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.Uncnted_Inventory_Adjustment)
                                cmd.Parameters.AddWithValue("@SQstrDocID", txtComment.Text)
                                cmd.Parameters.AddWithValue("@SQintLineNo", Row)
                                cmd.Parameters.AddWithValue("@SQdecQty", oSerialNumbers.Item(i - 1).Quantity)
                                ' Kept so that the extension-table update below uses the same
                                ' quantity as the tracking row just inserted.
                                decInvSerialExtQty = oSerialNumbers.Item(i - 1).Quantity
                                cmd.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                                cmd.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.InStock)
                                cmd.Parameters.AddWithValue("@SQbitExpiryDate", oSerialNumbers.Item(i - 1).ExpiryDateExists)
                                If oSerialNumbers.Item(i - 1).ExpiryDateExists Then
                                    ' Formatting to midnight and converting back keeps only the
                                    ' date part of the expiry. Without an expiry, DBNull is
                                    ' stored.
                                    cmd.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerialNumbers.Item(i - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                Else
                                    cmd.Parameters.AddWithValue("@SQdteExpiryDate", System.DBNull.Value)
                                End If
                                cmd.Parameters.AddWithValue("@SQlngBinId", oSerialNumbers.Item(i - 1).BinID)
                                cmd.ExecuteNonQuery()

                                'Update tblInvSerialNumberExt
                                Dim cmdUpdateInvSerialExt As New SqlClient.SqlCommand
                                cmdUpdateInvSerialExt.Connection = mSystemVariables.cn
                                cmdUpdateInvSerialExt.Transaction = Trans

                                ' Lots are matched by part, lot number, location and bin. An
                                ' existing row has the quantity added to it and its expiry
                                ' replaced (for example 4 + 6 = 10); otherwise a new row is
                                ' inserted with positional VALUES.
                                If oSerialNumbers.Item(i - 1).SerialLotType = PL_SerialLotType.LotNumber Then
                                    Dim cmdLot As New SqlClient.SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt " & _
                                                                            "WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId", cn, Trans)
                                    cmdLot.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(Row, 0)))
                                    cmdLot.Parameters.AddWithValue("@SQLotNumber", oSerialNumbers.Item(i - 1).SerialNumber)
                                    cmdLot.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                    cmdLot.Parameters.AddWithValue("@SQlngBinID", oSerialNumbers.Item(i - 1).BinID)

                                    ' COUNT returns a number even when nothing matches, so CInt is
                                    ' safe on the result and 0 picks the INSERT.
                                    If CInt(cmdLot.ExecuteScalar()) > 0 Then
                                        cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQdecQty, dteUpdatedDate = GETDATE(), bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate " & _
                                                                            "WHERE strPartNumber = @SQstrPartNumber AND strLotNumber = @SQstrLotNumber AND strLocName = @SQstrLocName AND lngBinId=@SQlngBinId"
                                    Else
                                        cmdUpdateInvSerialExt.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQstrPartNumber,@SQstrLotNumber,@SQstrLocName,@SQdecQty,@SQbitExpiryDate,@SQdteExpiryDate,GETDATE(),@SQlngBinID,GetDate())"
                                    End If
                                    cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrLotNumber", oSerialNumbers.Item(i - 1).SerialNumber)
                                    cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQbitExpiryDate", oSerialNumbers.Item(i - 1).ExpiryDateExists)
                                    If oSerialNumbers.Item(i - 1).ExpiryDateExists Then
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQdteExpiryDate", CDate(oSerialNumbers.Item(i - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                    Else
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQdteExpiryDate", System.DBNull.Value)
                                    End If
                                Else
                                    ' Serials are matched by part and serial number only, in any
                                    ' location or bin.
                                    Dim cmdSerial As New SqlClient.SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt " & _
                                                                                "WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, Trans)
                                    cmdSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment(Row, 0)))
                                    cmdSerial.Parameters.AddWithValue("@SQSerialNumber", oSerialNumbers.Item(i - 1).SerialNumber)

                                    ' An existing serial row is moved to this location and bin and
                                    ' overwritten with the new quantity, InStock and "SC". A new
                                    ' serial is inserted with its dimension values.
                                    If CInt(cmdSerial.ExecuteScalar()) > 0 Then
                                        cmdUpdateInvSerialExt.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQstrLocName, decQty = @SQdecQty, intStatus = @SQintStatus, strDocID = @SQstrDocID, dteUpdatedDate = GETDATE(), lngBinId = @SQlngBinId " & _
                                                                            "WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber"
                                    Else
                                        ' The VALUES list is positional, so it must stay in step
                                        ' with the column order of tblInvSerialExt.
                                        cmdUpdateInvSerialExt.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrLocName,@SQdecQty,@SQintStatus,@SQstrDocID,GETDATE(),@SQDimensionExist,@SQDimension,@SQlngBinID,GetDate())"
                                    End If
                                    cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrSerialNumber", oSerialNumbers.Item(i - 1).SerialNumber)
                                    cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.InStock)
                                    cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrDocID", "SC")
                                    If oSerialNumbers.Item(i - 1).DimensionExists Then
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQDimensionExist", True)
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQDimension", oSerialNumbers.Item(i - 1).Dimension)
                                    Else
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQDimensionExist", False)
                                        cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQDimension", "")
                                    End If
                                End If
                                ' These parameters are shared by both the lot and serial
                                ' statements, so they are added after the command text is chosen.
                                ' A parameter the chosen statement does not reference is sent but
                                ' not used.
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQlngBinID", oSerialNumbers.Item(i - 1).BinID)
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(Row, 0)))
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                                cmdUpdateInvSerialExt.Parameters.AddWithValue("@SQdecQty", decInvSerialExtQty)
                                cmdUpdateInvSerialExt.ExecuteNonQuery()
                            Next

                            ' Runs once per row, after all of its serials are written, and on the
                            ' same transaction so it is rolled back with everything else.
                            clInvLotNumber.UpdateNextLotNumber(oSerialNumbers, Trans)

                        End If

                    End If

                End If

            Next

            ' Nothing is saved until this point; the rollback in the Catch covers every earlier
            ' write.
            Trans.Commit()

            ' Locking the header, grid, department and Record button after a successful commit
            ' stops the same count being posted twice from this form.
            pnlTop.Enabled = False
            flxAdjustment.AllowEditing = False
            btnRecord.Enabled = False
            cboDepartment.Enabled = False

        Catch ex As Exception
            Try
                ' The rollback has its own Try so that a failing rollback, such as on a broken
                ' connection, cannot hide the original exception shown next.
                If Not (Trans Is Nothing) Then Trans.Rollback()
            Catch
            End Try
            ' The error goes to the shared error dialog; the form stays editable, so the user can
            ' correct the entry and record again.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' cn.State is a flags value that is 0 only when Closed, so any other state counts
                ' as True and the connection is closed. Errors from Close are ignored.
                If (cn.State) Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub
#End Region

End Class
End Namespace
