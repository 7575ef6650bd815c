' Posts an inventory stock-count adjustment from the flxAdjustment grid. FileRecord first settles
' blank counts when actual mode and set-to-zero are both chosen. It then checks the header fields
' and serial/lot assignments and writes each row's signed change into column 10. Inside one SQL
' transaction on cn it builds the inventory and bin entries, a GL journal when stock is
' integrated, the tblInvAdjDoc header and tblInvAdjDocDT lines, and it rewrites serial/lot
' tracking for serial-tracked rows. Documents filed under the temporary GUID are renamed to the
' final document number before commit. After commit the form is locked and cost-center allocation
' may be opened, and an exception inside the transaction block rolls it back.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmInvCountNew
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Leaves early, with no database access, whenever a confirmation is declined or a check
        ''' fails; a transaction is opened only after every check passes. Column 6 holds the user's
        ''' entry. Actual mode reads it as a counted quantity and variance mode reads it as the
        ''' change itself. Column 10 receives the signed change, column 1 holds the part number and
        ''' column 16 the bin ID used throughout.
        ''' </summary>
        Private Sub FileRecord()

            Dim i As Integer
            Dim blnGotQty As Boolean
            Dim tran As SqlClient.SqlTransaction

            Dim decZeroTotalStockValue As Decimal
            Dim intZeroTotalCount As Integer
            Dim i1 As Integer

            ' Serial/lot assignments attached to a grid row through its UserData.
            Dim UserData As clSerialNumbers
            Dim lngSerialID As Integer
            ' Quantity of the assignment being written, reused for the matching extension-table
            ' write.
            Dim dbSerialQty As Decimal
            Dim dbSerialQtyNum As Decimal

            ' Commits any cell still being edited, so the blank checks and quantity reads below
            ' see the value being typed rather than the previous one.
            flxAdjustment.FinishEditing()

            ' With actual mode and set-to-zero both chosen, rows whose column 6 is Nothing count
            ' as zero. The value written off is unit cost times on hand, summed over those rows.
            ' For example, 4 on hand at 2.50 adds 10.00 to the total.
            If optActual.Checked And optSetQtyZero.Checked Then
                intZeroTotalCount = 0
                decZeroTotalStockValue = 0
                For i1 = 1 To flxAdjustment.Rows.Count - 1
                    If flxAdjustment.Item(i1, 6) Is Nothing Then
                        intZeroTotalCount += 1
                        decZeroTotalStockValue += flxAdjustment.Item(i1, 11) * flxAdjustment.Item(i1, 5) '11=UnitCost 5=OnHand
                    End If
                Next
                If intZeroTotalCount > 0 Then
                    ' Declining this first prompt leaves the grid unchanged and abandons the save.
                    If MessageBox.Show("Using Actual Method, any Items left blank will be Adjusted to Zero." & vbNewLine & vbNewLine & "Total Stock Value of Blank Items to be Written Off: " & oCurrencyFormat.FormatNumberToCurrency(decZeroTotalStockValue, PL_HomeCurrencyCode) & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        For i1 = 1 To flxAdjustment.Rows.Count - 1
                            If flxAdjustment.Item(i1, 6) Is Nothing Then
                                ' After writing 0, FlxAfterEdit runs for column 6 on that row, so
                                ' the row is processed as if the zero had been typed in by the
                                ' user.
                                flxAdjustment.Item(i1, 6) = 0
                                FlxAfterEdit(6, i1, False)
                            End If
                        Next
                        ' The blanks are already zero by this point, so answering No to this
                        ' second prompt stops the save but keeps the zeros in the grid.
                        If MessageBox.Show("All Blank Quantities have been Set to Zero." & vbNewLine & vbNewLine & "Total Stock Value of Blank Items to be Written Off: " & oCurrencyFormat.FormatNumberToCurrency(decZeroTotalStockValue, PL_HomeCurrencyCode) & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
            End If

            '*************
            'Grid Checks
            '*************

            If Len(txtComment.Text) = 0 Then
                ' Header checks run in the order comment, expense account, location, and only the
                ' first missing one is reported.
                MessageBox.Show("Comment cannot be Blank.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Len(txtAcct1.Text) = 0 Then
                MessageBox.Show("Please select an expense account.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If cboLocation.SelectedIndex < 0 Then
                MessageBox.Show("Please select a location.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Computes every row's signed change into column 10. In the same pass it blocks the
            ' save when a serial-tracked row that moves stock has no serials assigned.
            For i = 1 To flxAdjustment.Rows.Count - 1
                ' Reset for each row, so a row with nothing in column 6 gets a change of zero
                ' rather than the previous row's value.
                dbSerialQtyNum = New Decimal(0)

                If optVariance.Checked = True Then
                    If flxAdjustment.Item(i, 6) IsNot Nothing Then
                        dbSerialQtyNum = flxAdjustment.Item(i, 6)
                    End If
                Else
                    If flxAdjustment.Item(i, 6) IsNot Nothing Then
                        ' Actual mode turns the count into a change: on hand minus count, negated,
                        ' which equals count minus on hand. With 10 on hand and 7 counted this
                        ' gives (10 - 7) * -1 = -3, and with 12 counted it gives +2.
                        dbSerialQtyNum = (CDec(flxAdjustment.Item(i, 5)) - CDec(flxAdjustment.Item(i, 6))) * -1
                    End If
                End If

                flxAdjustment.Item(i, 10) = dbSerialQtyNum

                ' A row needs serial/lot assignments when three things hold. Column 9 marks it as
                ' serial-tracked. It has no UserData attached or column 8 reads "Unassigned". It
                ' is in actual mode, or it is in variance mode with a nonzero change.
                If (CBool(flxAdjustment.Item(i, 9)) And (flxAdjustment.Rows.Item(i).UserData Is Nothing Or flxAdjustment.Item(i, 8) = "Unassigned")) And (optActual.Checked Or (optVariance.Checked And dbSerialQtyNum <> 0)) Then

                    ' The final test rounds to four decimals. It checks column 6 in actual mode
                    ' and column 7 in variance mode, so a residue below 0.00005 does not raise the
                    ' message.
                    If ((optActual.Checked() = True And Math.Round(CDec(flxAdjustment.Item(i, 6)), 4) <> 0) Or (optVariance.Checked = True And Math.Round(CDec(flxAdjustment.Item(i, 7)), 4) <> 0)) Then
                        MessageBox.Show("Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        ' The scan stops at the first offending row. Before leaving in actual
                        ' mode, any negative value in column 6 across the whole grid is cleared
                        ' back to Nothing.
                        If optActual.Checked Then
                            For i1 = 1 To flxAdjustment.Rows.Count - 1
                                If CDec(flxAdjustment.Item(i1, 6)) < 0 Then
                                    flxAdjustment.Item(i1, 6) = Nothing
                                End If
                            Next
                        End If
                        Exit Sub
                    End If

                End If

            Next i

            '*************
            'Check if blank record
            '*************

            blnGotQty = False

            ' At least one row must carry a nonzero quantity. Actual mode tests column 7 and
            ' variance mode tests column 6, and the first nonzero row ends the scan.
            For i = 1 To flxAdjustment.Rows.Count - 1
                If optActual.Checked Then
                    If CDec(flxAdjustment.Item(i, 7)) <> 0 Then
                        blnGotQty = True
                        Exit For
                    End If
                Else
                    If CDec(flxAdjustment.Item(i, 6)) <> 0 Then
                        blnGotQty = True
                        Exit For
                    End If
                End If

            Next i

            If blnGotQty = False Then
                MessageBox.Show("Please enter count for at least one item.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Starting from Nothing lets both rollback handlers tell whether a transaction was
            ' ever opened.
            tran = Nothing

            Try
                ' The connection is opened here only if needed, and the Finally block closes it
                ' again whatever the outcome.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Every SqlCommand below and the inventory and GL objects receive this
                ' transaction. The stock, ledger, header, line and serial writes therefore commit
                ' or roll back together.
                tran = cn.BeginTransaction

                '*************
                'Create tblInvEntry and Bin entries
                '*************
                Dim InvEntry = New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)
                ' A row is removed and the grid is sorted ascending on column 1 before any line
                ' numbers are taken. The row index i passed here as the line number then matches
                ' the line numbers written later to tblInvAdjDocDT and the serial tables.
                flxAdjustment.RemoveItem()
                flxAdjustment.Sort(SortFlags.Ascending, 1)
                For i = 1 To flxAdjustment.Rows.Count - 1
                    ' Only rows with a nonzero change in column 10 become inventory and bin
                    ' entries. The bin ID in column 16 is converted through its string form to
                    ' Long.
                    If CDec(flxAdjustment.Item(i, 10)) > 0 Or CDec(flxAdjustment.Item(i, 10)) < 0 Then
                        InvEntry.Add(flxAdjustment.Item(i, 1), cboLocation.Text, flxAdjustment.Item(i, 10), i, False, 0, 0, 0, False, 0, 0, False, 0, False, False, False, Nothing, False)
                        InvEntry.AddBinEntries(flxAdjustment.Item(i, 1), cboLocation.Text, flxAdjustment.Item(i, 10), i, CType(CStr(flxAdjustment.Item(i, 16)), Long), Nothing)
                    End If
                Next
                ' The GL loop below reads the per-entry accounts, the amounts and InvTrackingID
                ' back from InvEntry after this commit.
                InvEntry.uCommitJournal(False, False)

                '*************
                'Check Department
                '*************

                Dim intDepartment As Integer = 0
                ' Department 0 means none. Otherwise the text before the first space of the combo
                ' text is parsed as the number, for example "12 Sales" gives 12. The header stores
                ' NULL under the same condition.
                If cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                    intDepartment = 0
                Else
                    intDepartment = cboDepartment.Text.Split(" "c)(0)
                End If

                '*************
                'Create GL
                '*************

                If PL_NonIntegratedStock = False Then

                    ' A GL journal is posted only when stock is integrated with the ledger. When
                    ' it is not, this method never assigns lngJournalID, and uCommitInvTrans and
                    ' the header receive whatever value the field already holds.
                    Dim GL = New clGLEntry(tran, dtpBuildDate.Value, PL_HomeCurrencyCode, 1, False)

                    GL.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                    GL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                    GL.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                    GL.CustVendGenInvID = InvEntry.InvTrackingID
                    GL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                    GL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                    GL.Comment = txtComment.Text
                    GL.Source = "Stock Count"

                    ' Each inventory entry yields three pairs of postings: expense, asset and
                    ' variance. Each posting goes to its own account and is mirrored on the
                    ' account chosen in txtAcct1 with the credit flag inverted. For example, an
                    ' expense amount of 50 flagged as credit posts a 50 credit to the expense
                    ' account and a 50 debit to the chosen account, so each pair nets to zero.
                    For i = 0 To InvEntry.EntriesCount - 1
                        'expense debit
                        GL.AddEntry(InvEntry.Item(i).ExpenseAccount, InvEntry.Item(i).AmountExp, InvEntry.Item(i).AmountExpIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        'expense credit
                        GL.AddEntry(GetAccountNumber(txtAcct1.Text), InvEntry.Item(i).AmountExp, Not InvEntry.Item(i).AmountExpIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)

                        'Asset debit
                        GL.AddEntry(InvEntry.Item(i).AssetAccount, InvEntry.Item(i).AmountAsset, InvEntry.Item(i).AmountAssetIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        'asset credit
                        GL.AddEntry(GetAccountNumber(txtAcct1.Text), InvEntry.Item(i).AmountAsset, Not InvEntry.Item(i).AmountAssetIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)

                        'Variance debit
                        GL.AddEntry(InvEntry.Item(i).VarianceAccount, InvEntry.Item(i).AmountVariance, InvEntry.Item(i).AmountVarianceIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        'Variance credit
                        GL.AddEntry(GetAccountNumber(txtAcct1.Text), InvEntry.Item(i).AmountVariance, Not InvEntry.Item(i).AmountVarianceIsCredit, "Stock Count", intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                    Next
                    ' The journal number is read back right after uCommit and passed to both the
                    ' inventory transaction record and the header.
                    GL.uCommit(False, False, False, 0)

                    lngJournalID = GL.RETURNTransJournalNumber
                End If
                '*************
                'Create tblInvTrans, add myComp, company shares & currecny
                '*************
                InvEntry.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.enumStockCount, "Stock Count", txtComment.Text)

                '*************
                'Create Header Record
                '*************

                Try

                    ' The INSERT relies on the column order of tblInvAdjDoc and supplies all 17
                    ' values by position. Adding or reordering a column in that table breaks this
                    ' statement.
                    Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblInvAdjDoc VALUES (@SQstrAdjDocID,@SQintAdjDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrLocName,@SQstrComment,@SQintAccount,@SQdecTotal,@SQintDept,@SQstrFileName,@SQbitRevaluation,@SQbitStockCount,@SQbitActual,@SQbitSetQtyZero)", cn, tran)
                    cmd.Parameters.AddWithValue("@SQstrAdjDocID", lblDocNumber.Text)
                    cmd.Parameters.AddWithValue("@SQintAdjDocID", lngNextDocNumber)
                    cmd.Parameters.AddWithValue("@SQlngInvTrackID", InvEntry.InvTrackingID)
                    cmd.Parameters.AddWithValue("@SQlngJourID", lngJournalID)
                    cmd.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                    cmd.Parameters.AddWithValue("@SQdteJournalDate", dtpBuildDate.Value)
                    cmd.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                    cmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                    cmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
                    cmd.Parameters.AddWithValue("@SQintAccount", GetAccountNumber(txtAcct1.Text))
                    cmd.Parameters.AddWithValue("@SQdecTotal", nudTotalValue.Value)
                    If cboDepartment.SelectedIndex = 0 Or PL_DepartmentsEnabled = False Then
                        cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                    Else
                        cmd.Parameters.AddWithValue("@SQintDept", intDepartment)
                    End If
                    cmd.Parameters.AddWithValue("@SQstrFileName", DBNull.Value)
                    cmd.Parameters.AddWithValue("@SQbitRevaluation", False)
                    cmd.Parameters.AddWithValue("@SQbitStockCount", True)

                    ' Actual mode stores bitActual true and stores bitSetQtyZero from the option.
                    ' Variance mode stores bitActual false and leaves bitSetQtyZero NULL.
                    If optActual.Checked Then
                        cmd.Parameters.AddWithValue("@SQbitActual", True)
                        If optSetQtyZero.Checked Then
                            cmd.Parameters.AddWithValue("@SQbitSetQtyZero", True)
                        Else
                            cmd.Parameters.AddWithValue("@SQbitSetQtyZero", False)
                        End If
                    Else
                        cmd.Parameters.AddWithValue("@SQbitActual", False)
                        cmd.Parameters.AddWithValue("@SQbitSetQtyZero", DBNull.Value)
                    End If

                    cmd.ExecuteNonQuery()

                Catch ex As SqlClient.SqlException When ex.Number = 2627

                    'rollback
                    Try
                        ' SQL Server error 2627 is a unique key violation on the header insert.
                        ' The transaction is rolled back and any rollback failure is ignored. The
                        ' label then shows the next number from GetNextDocNumber.
                        If tran IsNot Nothing Then
                            tran.Rollback()
                        End If
                    Catch
                    End Try

                    lblDocNumber.Text = GetNextDocNumber(1)
                    'keep lngNextDocNumber below as original - global

                Catch ex As Exception
                    ' Any other error from the header insert passes up to the outer handler, which
                    ' rolls back and reports it.
                    Throw ex
                End Try
                '*************
                'Create Line Record
                '*************
                For i = 1 To flxAdjustment.Rows.Count - 1
                    ' Line records use the sorted row index as the line number. Variance mode
                    ' writes only rows whose column 6 is nonzero. Actual mode writes every row
                    ' with a part number, including counts of zero. On hand, value and new value
                    ' are stored as 0 in both modes.
                    If Len(CStr(flxAdjustment.Item(i, 1))) > 0 Then
                        If optVariance.Checked = True Then
                            If CDec(flxAdjustment.Item(i, 6)) <> 0 Then
                                Dim cmd5 = New SqlClient.SqlCommand("INSERT INTO tblInvAdjDocDT VALUES (@SQstrAdjDocID,@SQintLineNo,@SQstrPartNumber,@SQdecQty,@SQdecUnitCost,@SQdecAmount,@SQlngBinID,@SQdecOnHand,@SQdecValue,@SQdecNewValue)", cn, tran)
                                cmd5.Parameters.AddWithValue("@SQstrAdjDocID", lblDocNumber.Text)
                                cmd5.Parameters.AddWithValue("@SQintLineNo", i)
                                cmd5.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                cmd5.Parameters.AddWithValue("@SQdecQty", CDec(flxAdjustment.Item(i, 6)))
                                cmd5.Parameters.AddWithValue("@SQdecUnitCost", CDec(flxAdjustment.Item(i, 11)))
                                cmd5.Parameters.AddWithValue("@SQdecAmount", CDec(flxAdjustment.Item(i, 13)))
                                cmd5.Parameters.AddWithValue("@SQlngBinID", CLng(flxAdjustment.Item(i, 16)))
                                cmd5.Parameters.AddWithValue("@SQdecOnHand", 0D)
                                cmd5.Parameters.AddWithValue("@SQdecValue", 0D)
                                cmd5.Parameters.AddWithValue("@SQdecNewValue", 0D)
                                cmd5.ExecuteNonQuery()

                                ' Serials for this line go into tblInvAdjDocDTSerial, keyed by the
                                ' strAdjDocID column and the same line number.
                                TrackSerials("tblInvAdjDocDTSerial", "strAdjDocID", i, tran)
                            End If
                        Else
                            Dim cmd2 = New SqlClient.SqlCommand("INSERT INTO tblInvAdjDocDT VALUES (@SQstrAdjDocID,@SQintLineNo,@SQstrPartNumber,@SQdecQty,@SQdecUnitCost,@SQdecAmount,@SQlngBinID,@SQdecOnHand,@SQdecValue,@SQdecNewValue)", cn, tran)
                            cmd2.Parameters.AddWithValue("@SQstrAdjDocID", lblDocNumber.Text)
                            cmd2.Parameters.AddWithValue("@SQintLineNo", i)
                            cmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                            cmd2.Parameters.AddWithValue("@SQdecQty", CDec(flxAdjustment.Item(i, 6)))
                            cmd2.Parameters.AddWithValue("@SQdecUnitCost", CDec(flxAdjustment.Item(i, 11)))
                            cmd2.Parameters.AddWithValue("@SQdecAmount", CDec(flxAdjustment.Item(i, 13)))
                            cmd2.Parameters.AddWithValue("@SQlngBinID", CLng(flxAdjustment.Item(i, 16)))
                            cmd2.Parameters.AddWithValue("@SQdecOnHand", 0D)
                            cmd2.Parameters.AddWithValue("@SQdecValue", 0D)
                            cmd2.Parameters.AddWithValue("@SQdecNewValue", 0D)
                            cmd2.ExecuteNonQuery()

                            TrackSerials("tblInvAdjDocDTSerial", "strAdjDocID", i, tran)
                        End If
                    End If
                Next
                '*************
                'Update clear Serial / Lot details - Done for line and ineradj tables
                '*************
                'IF there is an update to serials done and never committed.

                UpdateSerialNumbersIfRequired(tran)

                '*************
                'LOOP through the grid and add the detail records ex sdocentry.cpp Commitserial()
                '*************
                For i = 1 To flxAdjustment.Rows.Count - 1

                    ' For each serial-tracked row whose change, rounded to four decimals, is
                    ' nonzero, the bin's serial/lot stock is replaced rather than adjusted. Every
                    ' serial or lot still holding a balance in that part, location and bin is
                    ' written out in full. The extension-table rows for the bin are then zeroed,
                    ' and the serials assigned in UserData are written back in with their
                    ' quantities.
                    If CBool(flxAdjustment.Item(i, 9)) Then
                        If Math.Round(CDec(flxAdjustment.Item(i, 10)), 4) <> 0 Then

                            If optVariance.Checked = True Then

                                ' For each serial number, picks the latest tracking row for this
                                ' part, location and bin. Its balance is summed over part, serial
                                ' and location, with Out rows negative and all others positive. A
                                ' row with a nonzero balance is kept when its status lies from In
                                ' up to Out for lot types, or equals In otherwise, and it is
                                ' re-inserted as Out for that balance. For example, a lot with In
                                ' 10 and Out 3 gets an Out row of 7.
                                Dim olecmd16 = New SqlClient.SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) SELECT @SQstrPartNumber, Z.strSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, Z.decQty, @SQstrLocation, @SQintStatusOut, Z.bitExpiryDate, Z.dteExpiryDate,@SQlngBinId FROM (SELECT strSerialNumber, ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation),0) AS decQty, bitExpiryDate, dteExpiryDate FROM tblSerialNumberTracking INNER JOIN tblInv ON tblSerialNumberTracking.strPartNumber = tblInv.strPartNumber INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQstrPartNumber AND strLocation = @SQstrLocation AND lngBinID=@SQlngBinId GROUP BY strSerialNumber) AND ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation),0) <> 0 AND (intStatus >= @SQintStatusIn AND intStatus <= CASE WHEN tblInvSerialTypes.intType = @SQintSerialLotType THEN @SQintStatusOut ELSE @SQintStatusIn END)) Z", cn, tran)
                                olecmd16.Parameters.Clear()
                                olecmd16.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                olecmd16.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                olecmd16.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                                olecmd16.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.SerialNumberAuditAdjustment)
                                olecmd16.Parameters.AddWithValue("@SQstrDocID", lblDocNumber.Text)
                                olecmd16.Parameters.AddWithValue("@SQintLineNo", i)
                                olecmd16.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                                olecmd16.Parameters.AddWithValue("@SQintStatusIn", PL_SerialNumberStatus.In)
                                olecmd16.Parameters.AddWithValue("@SQintStatusOut", PL_SerialNumberStatus.Out)
                                olecmd16.Parameters.AddWithValue("@SQintSerialLotType", PL_SerialLotType.Lot)
                                olecmd16.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(i, 16)))
                                olecmd16.ExecuteNonQuery()

                                Dim olecmdSerialQty = New SqlClient.SqlCommand()
                                olecmdSerialQty.Connection = cn
                                olecmdSerialQty.Transaction = tran

                                ' Column 14 chooses which extension table is cleared. A lot row
                                ' zeroes the tblInvLotExt quantities for the part, location and
                                ' bin. Any other row zeroes the tblInvSerialExt rows there, marks
                                ' them Out and stamps them with document ID 'SC'.
                                If CInt(flxAdjustment.Item(i, 14)) = CInt(PL_SerialLotType.Lot) Then
                                    olecmdSerialQty.CommandText = "UPDATE tblInvLotExt SET decQty = 0, dteUpdatedDate = GETDATE() WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                Else
                                    olecmdSerialQty.CommandText = "UPDATE tblInvSerialExt SET decQty = 0, intStatus = @SQintStatus, strDocID = 'SC', dteUpdatedDate = GETDATE() WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                    olecmdSerialQty.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.Out)
                                End If
                                olecmdSerialQty.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                olecmdSerialQty.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                                olecmdSerialQty.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(i, 16)))
                                olecmdSerialQty.ExecuteNonQuery()
                            ElseIf optActual.Checked = True Then
                                ' This query differs from the variance-mode one in two ways. The
                                ' balance is also limited to the same bin, and there is no status
                                ' or serial-type filter, so every serial or lot with a nonzero bin
                                ' balance is written out.
                                Dim olecmd17 = New SqlClient.SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) SELECT @SQstrPartNumber, Z.strSerialNumber, @SQstrUserName, @SQdteUpdatedDate, @SQintType, @SQstrDocID, @SQintLineNo, Z.decQty, @SQstrLocation, @SQintStatusOut, Z.bitExpiryDate, Z.dteExpiryDate,@SQlngBinId FROM (SELECT strSerialNumber, ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation AND SNT.lngBinID = tblSerialNumberTracking.lngBinID),0) AS decQty, bitExpiryDate, dteExpiryDate FROM tblSerialNumberTracking WHERE lngID IN (SELECT MAX(lngID) FROM tblSerialNumberTracking WHERE strPartNumber = @SQstrPartNumber AND strLocation = @SQstrLocation AND lngBinID = @SQlngBinId GROUP BY strSerialNumber) AND ISNULL((SELECT SUM(CASE WHEN SNT.intStatus = @SQintStatusOut THEN SNT.decQty * -1 ELSE SNT.decQty END) FROM tblSerialNumberTracking SNT WHERE SNT.strPartNumber = tblSerialNumberTracking.strPartNumber AND SNT.strSerialNumber = tblSerialNumberTracking.strSerialNumber AND SNT.strLocation = tblSerialNumberTracking.strLocation AND SNT.lngBinID = tblSerialNumberTracking.lngBinID),0) <> 0 ) Z", cn, tran)
                                olecmd17.Parameters.Clear()
                                olecmd17.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                olecmd17.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                olecmd17.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                                olecmd17.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.SerialNumberAuditAdjustment)
                                olecmd17.Parameters.AddWithValue("@SQstrDocID", lblDocNumber.Text)
                                olecmd17.Parameters.AddWithValue("@SQintLineNo", i)
                                olecmd17.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                                olecmd17.Parameters.AddWithValue("@SQintStatusIn", PL_SerialNumberStatus.In)
                                olecmd17.Parameters.AddWithValue("@SQintStatusOut", PL_SerialNumberStatus.Out)
                                olecmd17.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(i, 16)))
                                olecmd17.ExecuteNonQuery()

                                Dim olecmdSerialQty = New SqlClient.SqlCommand()
                                olecmdSerialQty.Connection = cn
                                olecmdSerialQty.Transaction = tran

                                ' Clears the extension tables the same way as in variance mode,
                                ' keyed on part, location and bin.
                                If CInt(flxAdjustment.Item(i, 14)) = CInt(PL_SerialLotType.Lot) Then
                                    olecmdSerialQty.CommandText = "UPDATE tblInvLotExt SET decQty = 0, dteUpdatedDate = GETDATE() WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                Else
                                    olecmdSerialQty.CommandText = "UPDATE tblInvSerialExt SET decQty = 0, intStatus = @SQintStatus, strDocID = 'SC', dteUpdatedDate = GETDATE() WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName AND lngBinId = @SQlngBinId"
                                    olecmdSerialQty.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.Out)
                                End If
                                olecmdSerialQty.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                olecmdSerialQty.Parameters.AddWithValue("@SQlngBinId", CLng(flxAdjustment.Item(i, 16)))
                                olecmdSerialQty.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                                olecmdSerialQty.ExecuteNonQuery()
                            End If

                            ' For a row without UserData, the bin stays cleared and nothing is
                            ' written back in.
                            If flxAdjustment.Rows.Item(i).UserData IsNot Nothing Then

                                Dim OleCmd18 = New SqlClient.SqlCommand("INSERT INTO tblSerialNumberTracking (strPartNumber,strSerialNumber,strUserName,dteUpdatedDate,intType,strDocID,intLineNo,decQty,strLocation,intStatus,bitExpiryDate,dteExpiryDate,lngBinId) VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrUserName,@SQdteUpdatedDate,@SQintType,@SQstrDocID,@SQintLineNo,@SQdecQty,@SQstrLocation,@SQintStatus,@SQbitExpiryDate,@SQdteExpiryDate,@SQlngBinId)", cn, tran)
                                UserData = flxAdjustment.Rows.Item(i).UserData

                                ' UserData is indexed from zero, so the loop counts from 1 to
                                ' Count and reads item lngSerialID - 1. Each assignment is
                                ' inserted as In with its own quantity and with the BinID from the
                                ' assignment rather than from column 16.
                                For lngSerialID = 1 To UserData.Count

                                    dbSerialQty = New Decimal(0) 'cash qty

                                    OleCmd18.Parameters.Clear()
                                    OleCmd18.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                    OleCmd18.Parameters.AddWithValue("@SQstrSerialNumber", UserData.Item(lngSerialID - 1).SerialNumber)
                                    OleCmd18.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                    OleCmd18.Parameters.AddWithValue("@SQdteUpdatedDate", Date.Today)
                                    OleCmd18.Parameters.AddWithValue("@SQintType", PL_SerialNumberTypes.SerialNumberAuditAdjustment)
                                    OleCmd18.Parameters.AddWithValue("@SQstrDocID", lblDocNumber.Text)
                                    OleCmd18.Parameters.AddWithValue("@SQintLineNo", i)
                                    OleCmd18.Parameters.AddWithValue("@SQdecQty", UserData.Item(lngSerialID - 1).Quantity)
                                    dbSerialQty = UserData.Item(lngSerialID - 1).Quantity
                                    OleCmd18.Parameters.AddWithValue("@SQstrLocation", cboLocation.Text)
                                    OleCmd18.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.In)
                                    OleCmd18.Parameters.AddWithValue("@SQbitExpiryDate", UserData.Item(lngSerialID - 1).ExpiryDateExists)
                                    If UserData.Item(lngSerialID - 1).ExpiryDateExists Then
                                        ' Formatting to a string with a midnight time and
                                        ' converting back drops any time of day from the expiry
                                        ' date.
                                        OleCmd18.Parameters.AddWithValue("@SQdteExpiryDate", CDate(UserData.Item(lngSerialID - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                    Else
                                        OleCmd18.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                    End If
                                    OleCmd18.Parameters.AddWithValue("@SQlngBinId", UserData.Item(lngSerialID - 1).BinID)
                                    OleCmd18.ExecuteNonQuery()

                                    Dim OleCmdSerial As New SqlClient.SqlCommand()
                                    OleCmdSerial.Connection = cn
                                    OleCmdSerial.Transaction = tran
                                    If UserData.Item(lngSerialID - 1).SerialLotType = PL_SerialLotType.Lot Then
                                        Dim OleCmdLotExt As New SqlClient.SqlCommand("SELECT COUNT(strLotNumber) FROM tblInvLotExt WHERE strPartNumber = @SQPartNumber AND strLotNumber = @SQLotNumber AND strLocName = @SQLocName AND lngBinId=@SQlngBinId", cn, tran)
                                        OleCmdLotExt.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                        OleCmdLotExt.Parameters.AddWithValue("@SQLotNumber", UserData.Item(lngSerialID - 1).SerialNumber)
                                        OleCmdLotExt.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                                        OleCmdLotExt.Parameters.AddWithValue("@SQlngBinID", UserData.Item(lngSerialID - 1).BinID)
                                        ' An existing lot row for this part, lot, location and bin
                                        ' gets the quantity added to its current value, which the
                                        ' clearing step has already set to zero. Two assignments
                                        ' of the same lot and bin therefore add up. Otherwise a
                                        ' new row is inserted by position, with GETDATE() filling
                                        ' both date columns.
                                        If CInt(OleCmdLotExt.ExecuteScalar) > 0 Then
                                            OleCmdSerial.CommandText = "UPDATE tblInvLotExt SET decQty = decQty + @SQdecQty, dteUpdatedDate = GETDATE(), bitExpiryDate = @SQbitExpiryDate, dteExpiryDate = @SQdteExpiryDate WHERE strPartNumber = @SQstrPartNumber AND strLotNumber = @SQstrLotNumber AND strLocName = @SQstrLocName AND lngBinId=@SQlngBinId"
                                        Else
                                            OleCmdSerial.CommandText = "INSERT INTO tblInvLotExt VALUES (@SQstrPartNumber,@SQstrLotNumber,@SQstrLocName,@SQdecQty,@SQbitExpiryDate,@SQdteExpiryDate,GETDATE(),@SQlngBinID,GetDate())"
                                        End If
                                        OleCmdSerial.Parameters.AddWithValue("@SQstrLotNumber", UserData.Item(lngSerialID - 1).SerialNumber)
                                        OleCmdSerial.Parameters.AddWithValue("@SQbitExpiryDate", UserData.Item(lngSerialID - 1).ExpiryDateExists)
                                        If UserData.Item(lngSerialID - 1).ExpiryDateExists Then
                                            OleCmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", CDate(UserData.Item(lngSerialID - 1).ExpiryDate.ToString("yyyy-MM-dd 00:00:00")))
                                        Else
                                            OleCmdSerial.Parameters.AddWithValue("@SQdteExpiryDate", DBNull.Value)
                                        End If
                                    Else
                                        Dim OleCmdSerialExt As New SqlClient.SqlCommand("SELECT COUNT(strSerialNumber) FROM tblInvSerialExt WHERE strPartNumber = @SQPartNumber AND strSerialNumber = @SQSerialNumber", cn, tran)
                                        OleCmdSerialExt.Parameters.AddWithValue("@SQPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                        OleCmdSerialExt.Parameters.AddWithValue("@SQSerialNumber", UserData.Item(lngSerialID - 1).SerialNumber)
                                        ' Serials are looked up by part and serial number alone,
                                        ' regardless of location or bin. An existing serial is
                                        ' moved to this location and bin, its quantity is replaced
                                        ' and its status set to In. A new serial is inserted with
                                        ' its dimension fields, using an empty dimension when it
                                        ' has none.
                                        If CInt(OleCmdSerialExt.ExecuteScalar) > 0 Then
                                            OleCmdSerial.CommandText = "UPDATE tblInvSerialExt SET strLocName = @SQstrLocName, decQty = @SQdecQty, intStatus = @SQintStatus, strDocID = @SQstrDocID, dteUpdatedDate = GETDATE(), lngBinId = @SQlngBinId WHERE strPartNumber = @SQstrPartNumber AND strSerialNumber = @SQstrSerialNumber"
                                        Else
                                            OleCmdSerial.CommandText = "INSERT INTO tblInvSerialExt VALUES (@SQstrPartNumber,@SQstrSerialNumber,@SQstrLocName,@SQdecQty,@SQintStatus,@SQstrDocID,GETDATE(),@SQDimensionExist,@SQDimension,@SQlngBinID,GetDate())"
                                        End If
                                        OleCmdSerial.Parameters.AddWithValue("@SQstrSerialNumber", UserData.Item(lngSerialID - 1).SerialNumber)
                                        OleCmdSerial.Parameters.AddWithValue("@SQintStatus", PL_SerialNumberStatus.In)
                                        OleCmdSerial.Parameters.AddWithValue("@SQstrDocID", "SC")
                                        If UserData.Item(lngSerialID - 1).DimensionExists Then
                                            OleCmdSerial.Parameters.AddWithValue("@SQDimensionExist", True)
                                            OleCmdSerial.Parameters.AddWithValue("@SQDimension", UserData.Item(lngSerialID - 1).Dimension)
                                        Else
                                            OleCmdSerial.Parameters.AddWithValue("@SQDimensionExist", False)
                                            OleCmdSerial.Parameters.AddWithValue("@SQDimension", "")
                                        End If
                                    End If
                                    ' Parameters shared by the lot and serial statements are added
                                    ' last. The quantity is dbSerialQty, the assignment's own
                                    ' quantity.
                                    OleCmdSerial.Parameters.AddWithValue("@SQlngBinID", UserData.Item(lngSerialID - 1).BinID)

                                    OleCmdSerial.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(i, 1)))
                                    OleCmdSerial.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                                    OleCmdSerial.Parameters.AddWithValue("@SQdecQty", dbSerialQty)
                                    OleCmdSerial.ExecuteNonQuery()
                                Next
                                ' Runs once per row, after all of that row's assignments are
                                ' written, and receives the whole assignment set and the
                                ' transaction.
                                clInvLotNumber.UpdateNextLotNumber(UserData, tran)
                            End If
                        End If
                    End If

                Next i

                '*************
                'update the index table
                '*************

                Dim DAL As New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
                Dim oDocument As Document
                Dim olstDocument As List(Of Document)

                oDocument = New Document

                ' Documents attached while the record was unsaved are filed under the temporary
                ' GUID. Each one found through the DAL, which is built from the connection string,
                ' is saved again under the final document number. The GUID is then cleared.
                oDocument.strDocumentNumber = strTempGuid
                olstDocument = DAL.Documents_Search(oDocument)

                For Each t As Document In olstDocument
                    t.strDocumentNumber = lblDocNumber.Text
                    DAL.Documents_Save(t)
                Next

                strTempGuid = String.Empty

                ' Commit comes after the document index update. A failure at any step before this
                ' point rolls back every write made through the transaction.
                tran.Commit()

                ' Called only after a successful commit; after a failure the form is left as it
                ' was.
                LockDownAfterRecord()

                ' When automatic or percentage center allocation is on, the flag is set first so
                ' the centers menu handler knows it was invoked automatically, and then its menu
                ' item is clicked in code.
                If blnAutoCenters Or blnCenterAllocPerc Then
                    blnCenterCalledByAuto = True
                    mnuAdjCenters.PerformClick()
                End If
            Catch ex As Exception
                Try
                    ' Rollback failures are swallowed, so the original exception is the one shown
                    ' by ErrorDialog.
                    If tran IsNot Nothing Then
                        tran.Rollback()
                    End If
                Catch
                End Try
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' Closing is attempted whatever the outcome, and any error while closing is
                    ' ignored.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End Sub

    End Class
End Namespace
