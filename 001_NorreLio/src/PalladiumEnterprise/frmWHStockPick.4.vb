Imports C1.Win.C1FlexGrid
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise


Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

#Region " Local Definitions "

    'Local definitions

#End Region

#Region " Base Methods "

    'Add handler for key by key navigation
    Private Sub flxSales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxSales.KeyDown

        ' BeforeRowColChange reads this key to decide the direction of a move into column 7.
        _lastKeys = e.KeyCode                       'Assign the last key pressed to the variable.

        'Shift - Tab is not registered properly. (Treated as tab.) So add the condition.
        If e.Modifiers = Keys.Shift And e.KeyCode = Keys.Tab Then
            ' Shift+Tab arrives here as Tab. Storing it as Left makes BeforeRowColChange treat it
            ' as a move left.
            _lastKeys = Keys.Left
        End If

    End Sub


    'Patch for FlexGrid to prevent it from hanging when using 2 click (Excel) style cell editing
    Private Sub flxSales_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxSales.BeforeRowColChange

        With flxSales

            'If we move right, and we are on the last column, we want to go to the first colomn of the next row
            If mSystemVariables.PL_BinAllow = False _
                And e.NewRange.c1 = 7 _
                AndAlso (_lastKeys = Keys.Tab Or _lastKeys = Keys.Right Or _lastKeys = Keys.Left) _
                And e.OldRange.r1 = e.NewRange.r1 Then

                ' When column 7 is the last column, the move wraps to the first data column of the
                ' next row, and from the last row back to the first data row.
                If (7 = .Cols.Count - 1) Then
                    .Row = IIf(.Row = .Rows.Count - 1, .Rows.Fixed, .Row + 1)
                    .Col = .Cols.Fixed
                    Exit Sub
                ElseIf _lastKeys = Keys.Left Then
                    ' When bins are off, column 7 is stepped over: Left lands on column 6 and Tab
                    ' or Right on column 8.
                    .Col = 6 'Left
                Else
                    .Col = 8 'Right
                End If

                'Finally, prevent the FlexGrid's original behavior
                e.Cancel = True
            End If

        End With

    End Sub


#End Region

#Region " Procedures and Functions "

    'Used to clear the invoice from the current window
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        'Depending on the current mode, show a message to confirm the clear
        If Not blnPosted And Not ForceClear Then

            'Loop through the flex grid to determine if any data had been entered.
            'If nothing is entered then don't ask the user if they want to clear the screen.
            '    Note:  It is possible that someone can tab through all the columns without
            '           entering anything
            With flxSales
                ' Row 0 is the fixed header. A row counts as data only when its part number
                ' (column 1) is non-empty.
                For intRow As Integer = 1 To .Rows.Count - 1

                    'Check here for data
                    If Len(CStr(.Item(intRow, 1))) > 0 Then

                        'Does not matter which condition is met, data is present, ask the user 
                        '   before tossing out all the data
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No _
                            Then Return False

                        'User wants to continue, stop checking for data (Exit for loop)
                        Exit For
                    End If

                Next
            End With

        End If

        'Not in the process of recording
        blnRecordInProgress = False

        'Clear the output variables
        TabControl1.SelectedTab = Me.tpgItems
        blnPosted = False
        Me.txtSONumber.Clear()
        Me.txtReference.Clear()
        ResetDateCombo()
        ' The system bounds from ResetDateCombo are replaced by the session bounds, which are the
        ' ones that remain.
        Me.dtpDocDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
        Me.dtpDocDate.MaxDate = Settings.mSysVariables.dteMaximumAllowed
        ' The value is set after the bounds because a DateTimePicker value outside MinDate and
        ' MaxDate throws.
        Me.dtpDocDate.Value = Settings.mSysVariables.dteSessionDate
        Me.dtpRequested.Value = Settings.mSysVariables.dteSessionDate
        Me.txtShipTo.Clear()

        'Then we clear the form
        Me.dtpDocDate.Enabled = True
        btnRecord.Enabled = True
        btnAdjust.Enabled = False
        btnConvert.Enabled = True
        mnuFileRemove.Enabled = False
        blnAdjusting = False
        strCustomerPricelist = ""

        'Clear the customer fields
        Me.txtCustNumber.Clear()
        Me.txtCustInfo.Clear()

        'Reset the number of rows
        Me.flxSales.Rows.Count = 1
        Me.flxSales.Rows.Count = 2

        'If the system uses serials types, show that column again
        If blnSerialTypes = True Then
            ' Column 8 holds the Assigned or Unassigned status for serials and lots.
            flxSales.Cols(8).Visible = True
        End If

        'Set focus to the first cell
        flxSales.Select(1, 1, True)

        ' Editing stays off after a clear. Only a loaded ticket turns it back on.
        Me.flxSales.AllowEditing = False

        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        mnuNavPreviousNumber.Enabled = False
        mnuNavNextNumber.Enabled = False

        blnIsPickingAllow = True
        blnInvEntries = False
        ' Row IDs restart at 0, which the row lookup in LoadDocumentForConversion relies on.
        intRowId = 0
        'Create guid if invalid
        Dim tempGuid As Guid
        ' An existing valid GUID is kept across clears. A new one is made only when the stored
        ' value does not parse, as on the first clear.
        If Not Guid.TryParse(strTempGuid, tempGuid) Then
            strTempGuid = Guid.NewGuid().ToString()
        End If

        ' These lists must already exist before the first clear.
        listInvBinExt.Clear()
        listInvBinExtRowId.Clear()
        listInvBinExtTemp.Clear()
        Return True
    End Function

    'Routine to lock down the screen after posting
    Private Sub LockDownAfterRecord()

        'Set the lock down conditions
        blnPosted = True
        Me.dtpDocDate.Enabled = False
        Me.flxSales.AllowEditing = False
        btnAdjust.Enabled = True
        btnRecord.Enabled = False

        'Now Check to see if we can activate the move next and previous in the menu
        'Make the move next and previous option true
        mnuNavPrevious.Enabled = True
        mnuNavNext.Enabled = True
        mnuNavPreviousNumber.Enabled = True
        mnuNavNextNumber.Enabled = True
        ' Remove is enabled only for users with the stock-pick remove permission.
        mnuFileRemove.Enabled = mSystemVariables.PL_oCurrentUser.WHStockPickRemove

    End Sub

    'When an option button is clicked, this routine will change
    '   the date format based on the selected option.
    Private Sub ResetDateCombo()

        'Get the best date combo box for the user (I.e. 17-Feb-2006 or 17/2/2006)
        Me.dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        Me.dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate

    End Sub

    'This function is used to load a document into memory
    Private Sub LoadDocumentForConversion(ByVal DocNumber As String)

        Dim cmdSQCommand As SqlCommand              'Reader for Header
        Dim cmdSelect2 As SqlCommand                'Reader for Details
        Dim cmdCustAccount As SqlCommand            'Used to check if customer has a pricelist
        Dim iSerialLotType As Integer

        ' The ticket number must be set first, because both query parameters are read back from
        ' this box.
        Me.txtPTNumber.Text = DocNumber
        lstBOM.Clear()

        Try

            'Make sure that the connection to the database is open
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Set the document to posted
            blnPosted = True
            ' This leaves only the header row. One data row is added per detail line, so grid row
            ' i is the i-th detail line.
            Me.flxSales.Rows.Count = 1

            'Initialize variables for the header
            cmdSQCommand = New SqlCommand("SELECT * FROM tblPickTickets WHERE strPkTkDocID = @SQDocNumber", mSystemVariables.cn)

            'Create a command for the details
            Dim strSQL2 As String = "SELECT tblPickTicketsDT.strPkTkDocID, tblPickTicketsDT.intLineNo, " & _
                                   "tblPickTicketsDT.strPartNumber, tblPickTicketsDT.strLocation, tblPickTicketsDT.strPartDesc, " & _
                                   "tblPickTicketsDT.decQty, tblPickTicketsDT.strUnit, " & _
                                   "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType, ISNULL(tblInvSerialTypes.bitDimensionExist,0), " & _
                                   "ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                   "tblInv.decSellFromStock, " & _
                                   "ISNULL(tblInvLocBin.lngId,0) AS PickingBin, tblInv.intType, tblOrderDocDT.bitDiscountTax " & _
                                   "FROM tblPickTickets INNER JOIN tblPickTicketsDT ON tblPickTickets.strPkTkDocID = tblPickTicketsDT.strPkTkDocID INNER JOIN " & _
                                   "tblInv ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber " & _
                                   "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                   "LEFT JOIN tblInvLocBin ON tblPickTicketsDT.strLocation=tblInvLocBin.strLocName AND tblInvLocBin.bitPickingBin=1 AND tblInvLocBin.bitInactive=0 " & _
                                   "INNER JOIN tblOrderDocDT ON tblOrderDocDT.strOrdDocID = tblPickTickets.strOrdDocID AND tblPickTicketsDT.intLineNo = tblOrderDocDT.intLineNo " & _
                                   "WHERE tblPickTicketsDT.strPkTkDocID = @SQDocNumber ORDER BY tblPickTicketsDT.intLineNo"        'Add the parameters to the commands
            cmdSelect2 = New SqlCommand(strSQL2, mSystemVariables.cn)
            cmdSQCommand.Parameters.AddWithValue("@SQDocNumber", Me.txtPTNumber.Text)
            cmdSelect2.Parameters.AddWithValue("@SQDocNumber", Me.txtPTNumber.Text)

            'Initialize variables for the summary record
            Using cmdSQCommandReader As SqlDataReader = cmdSQCommand.ExecuteReader

                'Load the data into the fields
                cmdSQCommandReader.Read()
                ' The fields are read by column position from SELECT *, so they depend on the
                ' column order of tblPickTickets.
                Me.txtSONumber.Text = CType(cmdSQCommandReader(1), String)                      'Document Number
                Me.dtpRequested.Value = CType(cmdSQCommandReader(4), Date)                     'Requested Date
                Me.txtCustNumber.Text = CType(cmdSQCommandReader(6), String)                    'Customer ID
                Me.txtCustInfo.Text = CType(cmdSQCommandReader(7), String)                      'Cust Name 1
                Me.txtShipTo.Text = CType(cmdSQCommandReader(8), String)                        'Cust Name 2
                Me.txtReference.Text = CType(cmdSQCommandReader(9), String)                     'Reference
                ' Only one reader can be open on a connection, so each reader is closed before the
                ' next command runs on mSystemVariables.cn.
                cmdSQCommandReader.Close()                                                      'Done reading

            End Using

            'Check whether the customer is on credit hold.
            Dim cmdCreditHeld As SqlCommand = _
                New SqlCommand("SELECT bitCreditHold FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
            ' The customer number from the header is matched against strCustName.
            cmdCreditHeld.Parameters.AddWithValue("@SQCustID", Me.txtCustNumber.Text)
            ' ExecuteScalar gives Nothing when no customer row matches, which converts to False,
            ' so the load is not blocked. A throw here lands in the Catch, which clears the form.
            If CType(cmdCreditHeld.ExecuteScalar, Boolean) = True Then
                Throw New Settings.InvalidUserOperationException(mSystemVariables.PL_NameCustomer & _
                    " is on credit hold. No further stock picks can be made to this " & _
                    mSystemVariables.PL_NameCustomer & ".")
            End If
            'Check if the Customer has a pricelist
            cmdCustAccount = New SqlCommand("SELECT strPricelist FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
            cmdCustAccount.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
            strCustomerPricelist = CType(cmdCustAccount.ExecuteScalar, String)

            ' Finally turns Redraw back on whether or not the load succeeds.
            Me.flxSales.Redraw = False                              'Prevent screen update
            Dim intCountPartNotOnSameLocInSO As Integer = 0

            Using cmdSQCommandReader2 As SqlDataReader = cmdSelect2.ExecuteReader

                'Loop through the items
                While cmdSQCommandReader2.Read

                    Dim fxRow As Row = Me.flxSales.Rows.Add              'Add a new row

                    fxRow(0) = CType(cmdSQCommandReader2(1), Integer)       'Line No.
                    fxRow(1) = CStr(cmdSQCommandReader2(2))                   'Part Number
                    fxRow(3) = CStr(cmdSQCommandReader2(3))                   'Ship From
                    fxRow(2) = CStr(cmdSQCommandReader2(4))                   'Desc
                    fxRow(4) = CType(cmdSQCommandReader2(5), Decimal)       'Original Quantity
                    fxRow(5) = CStr(cmdSQCommandReader2(6))                   'unit
                    fxRow(6) = CType(cmdSQCommandReader2(5), Decimal)       'Actual Quantity

                    'Display the 'Assigned' or 'Unassigned' text based on whether serial numbers or lots are assigned to the current line.
                    If CBool(cmdSQCommandReader2(7)) And CType(cmdSQCommandReader2(10), Boolean) Then
                        fxRow(8) = "Unassigned"
                        fxRow(9) = CType(cmdSQCommandReader2(7), Boolean)
                    Else
                        fxRow(9) = False
                    End If

                    ' Column 10 is the serial/lot type, which is 0 when the item has no matching
                    ' serial type row. Column 11 is the dimension flag.
                    fxRow(10) = CType(cmdSQCommandReader2(8), Integer)
                    fxRow(11) = CType(cmdSQCommandReader2(9), Boolean)
                    ' Stock quantity is the ticket quantity times decSellFromStock, rounded to 4
                    ' places: 3 × 2.5 = 7.5, and 7 × 0.33333 = 2.33331 becomes 2.3333.
                    fxRow(12) = Math.Round(CType(cmdSQCommandReader2(5), Decimal) * CType(cmdSQCommandReader2(11), Decimal), 4) 'Qty Available
                    fxRow(13) = CType(cmdSQCommandReader2(11), Decimal)     'Against Quantity of stock
                    intRowId += 1                                           'Increment the row count to make it unique
                    fxRow(15) = intRowId
                    ' Column 14 starts at 0 and is read later as the bin ID for auto-assignment.
                    fxRow(14) = 0

                    fxRow(17) = String.Empty
                    fxRow(7) = String.Empty
                    fxRow(16) = CType(cmdSQCommandReader2(5), Decimal)                                'Original Pick Ticket Qty
                    ' This is 0 when the location has no active picking bin.
                    fxRow(18) = CType(cmdSQCommandReader2(12), Long)                                  'Picking Bin
                    fxRow(19) = CType(cmdSQCommandReader2(13), Integer)
                    fxRow(20) = CType(cmdSQCommandReader2(14), Boolean)                               'Is Discount Tax

                    ' Each line whose ship-from location differs from the line above adds one, so
                    ' locations A, B, A count 2. Any nonzero count turns picking off for the
                    ' ticket.
                    If (intRowId > 1) Then
                        ' This compares with grid row intRowId - 1, which is the previous line
                        ' only when intRowId was 0 before the load (as ClearForm leaves it), since
                        ' row 0 is the header.
                        If (flxSales.Item(intRowId - 1, 3) <> fxRow(3)) Then
                            intCountPartNotOnSameLocInSO += 1
                        End If

                    End If
                End While

                'Close the cursor
                cmdSQCommandReader2.Close()

            End Using
            If intCountPartNotOnSameLocInSO > 0 Then
                blnIsPickingAllow = False
            End If
            LoadBOMDoc(Me.txtSONumber.Text, "SO")
            ' Misc items skip the bin lookup and the quantity check.
            For i As Integer = 1 To Me.flxSales.Rows.Count - 1
                If CInt(Me.flxSales.Item(i, 19)) <> InvType.Misc Then
                    getAllBinItems(CStr(Me.flxSales.Item(i, 1)), CStr(Me.flxSales.Item(i, 3)), i, Me.txtPTNumber.Text)
                    CheckQtyAvailableInBin(i)
                End If
                'No need to check for 'Assigned' or 'Unassigned' text because serials/lots can be added, which won't have that text.
                If CBool(Me.flxSales.Item(i, 9)) Then
                    iSerialLotType = Me.flxSales.Item(i, 10)

                    'Read the serial numbers and lots recorded for this line
                    Dim cmdSelect3 As New SqlCommand("SELECT tblPickTicketsDTSerial.strPkTkDocID,tblPickTicketsDTSerial.intLineNo," & _
                                             "tblPickTicketsDTSerial.strSerialNumber,tblPickTicketsDTSerial.decQty," & _
                                             "tblPickTicketsDTSerial.strUnit,lngID,bitExpiryDate,dteExpiryDate,intSerialLotType," & _
                                             "lngBinID=ISNULL(tblPickTicketsDTSerial.lngBinID,ISNULL(tblInvSerialExt.lngBinID,0)), " & _
                                             "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                             "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END," & _
                                             "strBinCode=(SELECT strBinCode From tblInvLocBin WHERE lngID=ISNULL(tblPickTicketsDTSerial.lngBinID,ISNULL(tblInvSerialExt.lngBinID,0)))" & _
                                             " FROM tblPickTicketsDT " & _
                                             "INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " & _
                                             "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo " & _
                                             "LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber " & _
                                             "AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                             "WHERE tblPickTicketsDTSerial.strPkTkDocID = @SQDocNumber " & _
                                             "AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", mSystemVariables.cn)
                    cmdSelect3.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    cmdSelect3.Parameters.AddWithValue("@SQLineNo", CInt(Me.flxSales.Item(i, 0)))

                    ' A fresh collection is built for each tracked row. It becomes the row's
                    ' UserData only when it holds at least one serial or lot.
                    oSerialNumbers = New clSerialNumbers
                    Using dtrSQCommandReader3 As SqlDataReader = cmdSelect3.ExecuteReader
                        Do While dtrSQCommandReader3.Read
                            Dim oSerialNumber As New clSerialNumber
                            oSerialNumber.SerialNumber = CType(dtrSQCommandReader3(2), String)
                            oSerialNumber.Location = CType(Me.flxSales.Item(i, 3), String)
                            oSerialNumber.Quantity = CType(dtrSQCommandReader3(3), Decimal)
                            oSerialNumber.Unit = CType(dtrSQCommandReader3(4), String)
                            oSerialNumber.ExpiryDateExists = CBool(dtrSQCommandReader3(6))
                            ' The expiry date is read only when the flag is set, so a null date on
                            ' a non-expiring row is never cast.
                            If CBool(dtrSQCommandReader3(6)) Then
                                oSerialNumber.ExpiryDate = CType(dtrSQCommandReader3(7), Date)
                            End If
                            'Serial Lot Type available then every time
                            oSerialNumber.SerialLotType = iSerialLotType
                            oSerialNumber.DimensionExists = CType(dtrSQCommandReader3(10), Boolean)
                            oSerialNumber.Dimension = CType(dtrSQCommandReader3(11), String)
                            oSerialNumber.BinID = CType(dtrSQCommandReader3(9), Long)
                            oSerialNumber.Bin = CType(dtrSQCommandReader3(12), String)


                            'Add the serial number to the collection
                            oSerialNumbers.Add(oSerialNumber)

                        Loop
                        ' This reader must be closed before cmdLotSerial runs on the same
                        ' connection.
                        dtrSQCommandReader3.Close()
                    End Using

                    If oSerialNumbers.Count > 0 Then

                        'Add the user data to the flexGrid
                        flxSales.Rows(i).UserData = oSerialNumbers
                        flxSales.Item(i, 8) = "Assigned"

                    Else

                        'Check whether Automatic Serial/Lot Assignment is enabled.
                        'Also determine whether the item is serialized or Not.
                        If CBool(Me.flxSales.Item(i, 9)) And Not CType(Me.flxSales.Item(i, 11), Boolean) Then
                            If blnAutoAssignPT Then

                                Dim decAgainstQty As Decimal
                                ' The target is the stock-unit quantity in column 12, not the
                                ' ticket quantity in column 4.
                                decAgainstQty = CType(Me.flxSales.Item(i, 12), Decimal)

                                'Select lots/serials only from the current bin of the ABWH.
                                Dim cmdLotSerial As New SqlCommand
                                cmdLotSerial.Connection = mSystemVariables.cn
                                ' Lots are taken soonest-expiring first, or by last update when
                                ' they have no expiry. Serials are taken by oldest update, then by
                                ' serial number.
                                If iSerialLotType = InvSerialLotType.Lot Then
                                    cmdLotSerial.CommandText = "SELECT strLotNumber, decQty, bitExpiryDate, dteExpiryDate " & _
                                                               "FROM tblInvLotExt " & _
                                                               "WHERE strPartNumber = @SQPartNumber " & _
                                                               "AND strLocName = @SQLocation AND lngBinID = @SQlngBinID AND decQty > 0 " & _
                                                               "ORDER BY CASE WHEN bitExpiryDate = 1 THEN dteExpiryDate ELSE dteUpdatedDate END"
                                Else
                                    cmdLotSerial.CommandText = "SELECT strSerialNumber, decQty, 0 AS bitExpiryDate, dteUpdatedDate " & _
                                                               "FROM tblInvSerialExt " & _
                                                               "WHERE strPartNumber = @SQPartNumber " & _
                                                               "AND strLocName = @SQLocation AND lngBinID = @SQlngBinID AND decQty > 0 " & _
                                                               "ORDER BY ISNULL(dteUpdatedDate, GETDATE()), strSerialNumber"
                                End If
                                cmdLotSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(i, 1)))
                                cmdLotSerial.Parameters.AddWithValue("@SQLocation", CStr(flxSales.Item(i, 3)))
                                ' Lots and serials are drawn only from the bin ID in column 14.
                                ' That column holds 0 from the detail loop unless it is set after
                                ' that loop.
                                cmdLotSerial.Parameters.AddWithValue("@SQlngBinID", CLng(flxSales.Item(i, 14)))

                                Using dtrSQCommandReader3 As SqlDataReader = cmdLotSerial.ExecuteReader
                                    If Not dtrSQCommandReader3.HasRows Then
                                        flxSales.Item(i, 8) = "Unassigned"
                                    End If

                                    oSerialNumbers = New clSerialNumbers
                                    Do While dtrSQCommandReader3.Read
                                        Dim decAssignedQty As Decimal = 0
                                        ' A lot gives only what is still needed: needing 10 from
                                        ' lots of 6 and 8 assigns 6, then 4. A serial always gives
                                        ' its whole quantity.
                                        If iSerialLotType = InvSerialLotType.Lot Then
                                            If decAgainstQty <= CDec(dtrSQCommandReader3(1)) Then
                                                decAssignedQty = decAgainstQty
                                                decAgainstQty = 0
                                            Else
                                                decAssignedQty = CDec(dtrSQCommandReader3(1))
                                                decAgainstQty -= CDec(dtrSQCommandReader3(1))
                                            End If
                                        Else
                                            decAssignedQty = CDec(dtrSQCommandReader3(1))
                                            decAgainstQty -= CDec(dtrSQCommandReader3(1))
                                        End If

                                        Dim oSerialNumber As New clSerialNumber
                                        oSerialNumber.SerialNumber = CType(dtrSQCommandReader3(0), String)
                                        oSerialNumber.Location = CType(Me.flxSales.Item(i, 3), String)
                                        oSerialNumber.Quantity = decAssignedQty
                                        oSerialNumber.Unit = CType(Me.flxSales.Item(i, 5), String)
                                        oSerialNumber.ExpiryDateExists = CType(dtrSQCommandReader3(2), Boolean)
                                        If dtrSQCommandReader3.IsDBNull(3) = True Then
                                            ' A missing date column is replaced by the current
                                            ' time.
                                            oSerialNumber.ExpiryDate = Date.Now
                                        Else
                                            oSerialNumber.ExpiryDate = CDate(dtrSQCommandReader3.Item(3))
                                        End If
                                        oSerialNumber.SerialLotType = iSerialLotType
                                        oSerialNumber.BinID = CLng(flxSales.Item(i, 14))
                                        oSerialNumber.Bin = CStr(flxSales.Item(i, 17))
                                        oSerialNumber.LineNumber = i
                                        oSerialNumber.OldSerialNumber = ""
                                        oSerialNumber.OldQuantity = 0
                                        oSerialNumber.OldExpiryDate = Date.Now
                                        oSerialNumbers.Add(oSerialNumber)

                                        ' The loop stops only when the remaining need is exactly
                                        ' 0. For serials it can go below 0 and never stop early,
                                        ' and the line then ends Unassigned.
                                        If decAgainstQty = 0 Then Exit Do
                                    Loop
                                    dtrSQCommandReader3.Close()
                                End Using
                                ' The collection is attached only when bin stock fully covers the
                                ' line. A partial assignment is dropped.
                                If decAgainstQty = 0 Then
                                    'Add the user data to the flexGrid
                                    flxSales.Rows(i).UserData = oSerialNumbers
                                    flxSales.Item(i, 8) = "Assigned"
                                Else
                                    flxSales.Item(i, 8) = "Unassigned"
                                End If
                            Else
                                flxSales.Item(i, 8) = "Unassigned"
                            End If
                        End If

                    End If

                End If

                'Hide all the child rows immediately after loading the document.
                If CType(Me.flxSales.Item(i, 20), Boolean) = True Then
                    Me.flxSales.Rows(i).Visible = False
                End If

            Next

            'Get the rest of the colums locked down
            LockDownAfterRecord()

            ' These override LockDownAfterRecord so the loaded ticket stays editable and can be
            ' recorded but not adjusted, removed or navigated.
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            mnuNavPreviousNumber.Enabled = False
            mnuNavNextNumber.Enabled = False

            mnuFileRemove.Enabled = False

            Me.dtpDocDate.Enabled = True
            btnAdjust.Enabled = False
            btnRecord.Enabled = True

            Me.flxSales.AllowEditing = True

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' The forced clear skips the discard prompt. Finally still runs after Exit Sub.
            ClearForm(True)                        'Clear the form so that some values will show up
            Exit Sub
        Finally
            Try
                ' Errors from Close are swallowed so that Redraw is always switched back on.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
            Me.flxSales.Redraw = True
        End Try

        'In the end, the document is not yet posted.
        blnPosted = False

    End Sub

#End Region

End Class
End Namespace
