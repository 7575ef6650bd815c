' Handles edits in the job-close form's materials grid (flxBOM): it looks up the edited item,
' resets its bin allocations and serial/lot assignments, and keeps the unit cost (column 8) and
' line total (column 9) consistent with the quantity (column 6). After every edit, FlxAfterEditBOM
' calls CalcManTotal, which sums the line totals into nudManTotal and then calls
' CheckManWIPVariance to compare that sum with nudWIPTotal. The shared state is the grid, the
' connection cn, the bin lists and the serial-number collections. ClearForm resets all of it for a
' new job, and LockDownAfterRecord freezes the form once a job is recorded.
Imports Palladium.Controls
Imports clsSystemVariables = NorreLio.Palladium.Common.Settings.mSysVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobClose
    Inherits System.Windows.Forms.Form


    Friend Function FlxAfterEditBOM(Col As Integer, Row As Integer, Optional blnSerialLot As Boolean = False) As Boolean
        Dim RowIndex As Integer = Row
        Try
            ' Column 1 holds the item code: a new code re-reads the item's serial type and
            ' discards everything tied to the row's old item.
            If Col = 1 Then
                Try
                    ' The connection is opened only when it is not already open, and the Finally
                    ' block below closes it.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The same cell value is bound to both parameters, so it matches the part
                    ' number or either barcode field.
                    Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitInvSerialType FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode OR strBarCode2 = @SQBarCode) AND intType = 1 AND bitOtherCmp = 0", cn)
                    cmd.Parameters.AddWithValue("@SQPart", CStr(flxBOM(RowIndex, Col)))
                    cmd.Parameters.AddWithValue("@SQBarCode", CStr(flxBOM(RowIndex, Col)))

                    ' SingleRow means only the first matching item is used; when nothing matches,
                    ' columns 10 and 11 keep their old values.
                    Using oReader As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        If oReader.HasRows = True Then
                            oReader.Read()
                            ' Column 11 stores the serial flag that the quantity branch checks
                            ' later, and serial-tracked items start with column 10 showing
                            ' "Unassigned".
                            If CBool(oReader(0)) = True Then flxBOM(RowIndex, 10) = "Unassigned"
                            flxBOM(RowIndex, 11) = CBool(oReader(0))
                            oReader.Close()
                        End If
                    End Using

                    ' A different item makes earlier bin rows and serial assignments invalid, so
                    ' both are reloaded or dropped for this row.
                    getAllBinItems(flxBOM(RowIndex, 1), flxBOM(RowIndex, 3), RowIndex)
                    listInvBinExtRowId.RemoveAll(Function(objInvBinExt) objInvBinExt.intRowId = RowIndex)
                    flxBOM.Rows(RowIndex).UserData = Nothing
                Catch ex As Exception
                    Throw ex
                Finally
                    Try
                        ' Errors while closing are swallowed so that they cannot hide the original
                        ' exception.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If

            If Col = 6 Then
                ' Negative quantities are flipped rather than rejected, so -2.5 becomes 2.5 and is
                ' then rounded to 4 places.
                If CDec(flxBOM(RowIndex, Col)) < Decimal.Zero Then flxBOM(RowIndex, Col) = CDec(flxBOM(RowIndex, Col)) * Decimal.MinusOne
                flxBOM(RowIndex, Col) = Math.Round(CDec(flxBOM(RowIndex, Col)), 4)

                ' When column 16 is set, column 19 mirrors the new quantity.
                If CBool(flxBOM(RowIndex, 16)) = True Then
                    flxBOM(RowIndex, 19) = Math.Round(CDec(flxBOM(RowIndex, Col)), 4)
                End If

                CheckQtyAvailableInBin(RowIndex)

                ' For serial-tracked rows, the quantity is compared with the total quantity of the
                ' serials attached in the row's UserData.
                If CBool(flxBOM(RowIndex, 11)) = True Then
                    Dim oSerials As clSerialNumbers = CType(flxBOM.Rows(RowIndex).UserData, clSerialNumbers)
                    If Not oSerials Is Nothing Then
                        Dim ItemQty As Decimal = Decimal.Zero
                        Dim rCount As Integer = oSerials.Count
                        For i = 1 To rCount
                            ItemQty = ItemQty + oSerials(i - 1).Quantity
                        Next
                        ' When blnSerialLot is True, this reconciliation is skipped, and so is a
                        ' zero serial total or one that already equals the quantity.
                        If blnSerialLot = False And ItemQty > Decimal.Zero And CDec(flxBOM(RowIndex, Col)) <> ItemQty Then
                            ' A zero quantity drops all serials and marks the row "Unassigned"
                            ' again.
                            If CDec(flxBOM(RowIndex, Col)) = Decimal.Zero Then
                                flxBOM(RowIndex, 10) = "Unassigned"
                                flxBOM.Rows(RowIndex).UserData = Nothing
                            Else
                                If CDec(flxBOM(RowIndex, Col)) > ItemQty Then
                                    MessageBox.Show("Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                ElseIf CDec(flxBOM(RowIndex, Col)) < ItemQty Then
                                    MessageBox.Show("Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                                ' For any other mismatch, the user is warned and the serial/lot
                                ' assignment is refreshed for the row.
                                RefreshSerialNumbersBOM(RowIndex)
                            End If
                        End If
                    Else
                        ' With no serials attached yet, a non-zero quantity opens serial
                        ' assignment directly.
                        If CDec(flxBOM(RowIndex, Col)) = Decimal.Zero Then
                            flxBOM(RowIndex, 10) = "Unassigned"
                            flxBOM.Rows(RowIndex).UserData = Nothing
                        Else
                            RefreshSerialNumbersBOM(RowIndex)
                        End If
                    End If
                End If

                ' Without standard costing, a grid with exactly one material row (row 0 is the
                ' header) takes its whole cost from the WIP total.
                If PL_ManStandardCost = False And (flxBOM.Rows.Count - 1) = 1 Then
                    Try
                        If optClose.Checked = True Then
                            ' Full close: WIP 100 with quantity 3 gives unit cost 33.3333 and a
                            ' line total of exactly 100.
                            flxBOM(RowIndex, 8) = Math.Round(nudWIPTotal.Value / CDec(flxBOM(RowIndex, 6)), 4)
                            flxBOM(RowIndex, 9) = nudWIPTotal.Value
                        Else
                            Dim decUnit As Decimal = Math.Round(nudWIPTotal.Value / CDec(flxBOM(RowIndex, 23)), 4)
                            flxBOM(RowIndex, 8) = decUnit
                            flxBOM(RowIndex, 9) = Math.Round(decUnit * CDec(flxBOM(RowIndex, 6)), 2)
                        End If
                    Catch
                        ' A division by zero or a non-numeric cell leaves both costs at zero
                        ' instead of failing the edit.
                        flxBOM(RowIndex, 8) = Decimal.Zero
                        flxBOM(RowIndex, 9) = Decimal.Zero
                    End Try
                    ' The jump skips the general cost step below; the Col checks after the label
                    ' fail for column 6, so control goes straight to CalcManTotal.
                    GoTo LineTotals
                End If

                Try
                    ' An existing line total wins and the unit cost is derived from it; otherwise
                    ' the line total is built from the unit cost, e.g. 2.5 × 4 = 10.00.
                    If flxBOM(RowIndex, 9) > Decimal.Zero Then
                        Dim decUnit As Decimal = Math.Round(CDec(flxBOM(RowIndex, 9) / CDec(flxBOM(RowIndex, 6))), 4)
                        flxBOM(RowIndex, 8) = decUnit
                    Else
                        flxBOM(RowIndex, 9) = Math.Round(CDec(flxBOM(RowIndex, 8) * flxBOM(RowIndex, 6)), 2)
                    End If
                Catch
                    flxBOM(RowIndex, 8) = Decimal.Zero
                    flxBOM(RowIndex, 9) = Decimal.Zero
                End Try
            End If

LineTotals:
            ' Column 9 is the line total: it is made positive, rounded to 2 places, and the unit
            ' cost is recomputed, e.g. 10 / 3 = 3.3333.
            If Col = 9 Then
                If CDec(flxBOM(RowIndex, Col)) < Decimal.Zero Then flxBOM(RowIndex, Col) = CDec(flxBOM(RowIndex, Col)) * Decimal.MinusOne
                flxBOM(RowIndex, Col) = Math.Round(flxBOM(RowIndex, Col), 2)
                Try
                    flxBOM(RowIndex, 8) = Math.Round(CDec(flxBOM(RowIndex, Col) / flxBOM(RowIndex, 6)), 4)
                Catch
                    flxBOM(RowIndex, 8) = Decimal.Zero
                    flxBOM(RowIndex, 9) = Decimal.Zero
                End Try
            End If

            ' A change in column 3 reloads the bin items for the row's item and re-checks
            ' availability against the current quantity.
            If Col = 3 Then
                getAllBinItems(flxBOM(RowIndex, 1), flxBOM(RowIndex, 3), RowIndex)
                CheckQtyAvailableInBin(RowIndex)
            End If

        Catch ex As Exception
            ' On any failure, the edited cell is zeroed, the serials are detached and the quantity
            ' cell is selected for re-entry.
            ErrorDialog.Show(ex, Me, False)
            flxBOM(RowIndex, Col) = Decimal.Zero
            flxBOM.Rows(RowIndex).UserData = Nothing
            flxBOM.Select(RowIndex, 6, True)
        End Try
        ' Runs after every edit, including failed ones, so the totals always reflect the grid as
        ' it now stands.
        CalcManTotal()
    End Function

    Private Sub CalcManTotal()
        Try
            Dim decTotalMan As Decimal = Decimal.Zero
            ' Data rows start at 1 because row 0 is the header, and a non-numeric column 9 cell
            ' sends control to the Catch.
            For Item As Integer = 1 To flxBOM.Rows.Count - 1
                decTotalMan = decTotalMan + CDec(flxBOM(Item, 9))
            Next
            ' Assigning to the NumericUpDown throws if the sum lies outside its Minimum/Maximum,
            ' and the Catch then zeroes the total.
            nudManTotal.Value = decTotalMan
        Catch ex As Exception
            nudManTotal.Value = Decimal.Zero
            ErrorDialog.Show(ex, Me, False)
        End Try
        CheckManWIPVariance()
    End Sub

    Private Sub CheckManWIPVariance()
        ' Variance is manufactured minus WIP, e.g. 105 − 100 = 5, and any non-zero result turns
        ' the label red.
        nudVarTotal.Value = nudManTotal.Value - nudWIPTotal.Value
        If nudVarTotal.Value = Decimal.Zero Then
            lblVarTotal.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        Else
            lblVarTotal.ForeColor = Color.Red
        End If
    End Sub

    Private Function ClearForm(ForceClear As Boolean) As Boolean
        ' Confirmation is asked only when a job is loaded, recording is still possible and the
        ' caller did not force the clear.
        If btnRecord.Enabled And ForceClear = False AndAlso txtJobNumber.Text.Length > 0 Then
            ' Exit Function here returns the default False, telling the caller that nothing was
            ' cleared.
            If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Function
        End If

        blnRecordInProgress = False
        btnRecord.Enabled = True
        btnProject.Enabled = False
        strReference = ""
        txtJobNumber.Text = ""
        btnImport.Tag = ""
        gbxClose.Enabled = False
        optClose.Checked = True
        ' Setting the row count to 1 keeps only the header row.
        flxBOM.Rows.Count = 1
        flxBOM.AllowEditing = True
        nudLRC.Value = Decimal.Zero
        nudAC.Value = Decimal.Zero
        nudSC.Value = Decimal.Zero
        ' Only one of the two check labels is shown, depending on whether standard costing is on.
        lblACCheck.Visible = mSystemVariables.PL_ManStandardCost = False
        lblSCCheck.Visible = mSystemVariables.PL_ManStandardCost = True
        lngJournalID = 0

        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate
        ' The second pair of limits overrides the first, and the session date is set only
        ' afterwards, because a DateTimePicker rejects a value outside its current range.
        dtpDocDate.MinDate = clsSystemVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = clsSystemVariables.dteMaximumAllowed
        dtpDocDate.Value = clsSystemVariables.dteSessionDate
        dtpDocDate.Enabled = False

        nudManTotal.Value = Decimal.Zero
        nudWIPTotal.Value = Decimal.Zero
        nudVarTotal.Value = Decimal.Zero
        optPartClose.Enabled = True
        lblVarTotal.ForeColor = Color.FromKnownColor(KnownColor.ControlText)

        scJobClose.Panel2Collapsed = False

        lblMAT_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblMAT_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblMAT_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblLAB_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblMACH_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblOVER_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblTOT_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_THEO.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_ACT.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)
        lblEUC_VAR.Text = mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(Decimal.Zero, mSystemVariables.PL_HomeCurrencyCode)

        ' Bin allocations and serials from the previous job are discarded so that they cannot
        ' attach to the new one.
        listInvBinExt.Clear()
        listInvBinExtRowId.Clear()
        listInvBinExtTemp.Clear()
        oSerialNumbers = New clSerialNumbers

        Dim gTemp As Guid
        ' An existing valid temporary identifier is kept, so only a missing or malformed one is
        ' replaced.
        If Guid.TryParse(strTempGuid, gTemp) = False Then
            strTempGuid = Guid.NewGuid.ToString
        End If

        ' The files button is refreshed for whatever is already stored under the temporary
        ' identifier.
        General.SetExistingFiles(strTempGuid, clsSystemVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Return True
    End Function

    ''' <summary>
    ''' Reverses ClearForm's editable state once a job is recorded, leaving only the project button
    ''' usable.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        Try
            gbxClose.Enabled = False
            dtpDocDate.Enabled = False
            flxBOM.AllowEditing = False
            btnRecord.Enabled = False
            btnProject.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

End Class
End Namespace
