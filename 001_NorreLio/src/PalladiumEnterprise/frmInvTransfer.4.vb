' Runs an inventory transfer form over a shared SQL connection and a C1FlexGrid of transfer lines,
' with the kind of transaction held in strTransType (per the code's own comments: 2 bin transfer,
' 3 branch transfer, 4 branch transfer receipt). LoadTheForm reads company options, fills the
' location and department lists and sizes the grid columns, then ends by calling ClearForm, which
' resets entry state and column editing for the current kind. While lines are entered, moving to a
' row looks up stock figures for its part at the relevant location, and BeforeRowColChange steers
' keyboard moves around columns 3 and 4. Each method opens cn only when it is not already open and
' closes it in a Finally block.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows warehouse stock figures in lblWHInfo for the part on the current grid row. The label
    ''' is blanked first, so it stays empty when the row is blank, when no stock record is found or
    ''' when the lookup fails.
    ''' </summary>
    Private Sub flxTransfer_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxTransfer.RowColChange

        Dim dblWHAvail As Decimal
        Dim dblWHSales As Decimal
        Dim dblWHOnHand As Decimal
        Dim dblWHPurchase As Decimal
        Dim dblWHManuf As Decimal
        Dim dblWhTransfer As Decimal
        Dim dblWhGIT As Decimal

        lblWHInfo.Text = String.Empty

        ' Row 0 is the header row, and column 0 holds the part number, so a lookup needs a data
        ' row with a non-empty part number.
        If flxTransfer.Row >= 1 AndAlso flxTransfer.Item(flxTransfer.Row, 0) IsNot Nothing AndAlso CStr(flxTransfer.Item(flxTransfer.Row, 0)).Length <> 0 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Reads the stock record for one part and location. By position: 1 available, 2 on
                ' hand, 6 allocated, 7 on order, 8 manufacturing. The two named columns net the
                ' open quantities: uncleared transfer order lines leaving this location count
                ' negative and those arriving count positive, and uncleared warehouse transfer
                ' lines are netted the same way for goods in transit. For example, 4 units still
                ' leaving and 10 still arriving give +6.
                Dim cmdGetWarehouseInfo As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblInvExt.strLocName " & _
                                                                                           ",tblInvExt.decAvail " & _
                                                                                           ",tblInvExt.decOnHand " & _
                                                                                           ",tblInvLoc.intType " & _
                                                                                           ",ISNULL(( SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) " & _
                                                                                           ",ISNULL(tblInvLocSec.strUserName, '') " & _
                                                                                           ",tblInvExt.decAlloc " & _
                                                                                           ",tblInvExt.decOnOrder " & _
                                                                                           ",tblInvExt.decManuf " & _
                                                                                           ",( SELECT SUM(QTY) FROM( SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY " & _
                                                                                             "                       FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " & _
                                                                                             "                       WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                                                                             "                       UNION ALL " & _
                                                                                             "                       SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY" & _
                                                                                             "                       FROM tblInvTrfOrdDoc DOC INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " & _
                                                                                             "                       WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                                                                             "                     ) AS Result1 " & _
                                                                                             " ) AS [Transfer Orders] " & _
                                                                                           ",( SELECT SUM(QTY) FROM ( SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY " & _
                                                                                             "                        FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " & _
                                                                                             "                        WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                                                                             "                        UNION ALL " & _
                                                                                             "                        SELECT ISNULL(SUM(DT.decQty), 0) AS QTY " & _
                                                                                             "                        FROM tblInvTrfDoc DOC INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " & _
                                                                                             "                        WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                                                                             "                      ) AS Result2 " & _
                                                                                             " ) AS [GIT] " & _
                                                                                           "FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " & _
                                                                                           "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                                                                           "WHERE tblInvExt.strPartNumber = @SQstrPartNumber AND tblInvExt.strLocName = @SQstrLocName", cn)

                cmdGetWarehouseInfo.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxTransfer.Item(flxTransfer.Row, 0)))

                ' A receipt is looked up at the destination location; every other kind uses the
                ' source location.
                If strTransType = 4 Then
                    'Branch Transfer Receipt
                    cmdGetWarehouseInfo.Parameters.AddWithValue("@SQstrLocName", cboToLoc.Text)
                Else
                    cmdGetWarehouseInfo.Parameters.AddWithValue("@SQstrLocName", cboFromLoc.Text)
                End If

                dblWHAvail = 0
                dblWHSales = 0
                dblWHOnHand = 0
                dblWHPurchase = 0
                dblWHManuf = 0
                dblWhTransfer = 0
                dblWhGIT = 0
                Dim blnWarehouseFound As Boolean = False

                ' The security join can return several rows for one location; only the first row
                ' is read, since all the figures come from the stock and transfer tables.
                Using dtrRecordset As SqlClient.SqlDataReader = cmdGetWarehouseInfo.ExecuteReader
                    If dtrRecordset.HasRows Then
                        dtrRecordset.Read()
                        blnWarehouseFound = dtrRecordset.HasRows
                        ' Allocated quantity (column 6) is shown as the sales order figure and
                        ' on-order quantity (column 7) as the purchase order figure.
                        dblWHAvail = dtrRecordset.Item(1)
                        dblWHSales = dtrRecordset.Item(6)
                        dblWHOnHand = dtrRecordset.Item(2)
                        dblWHPurchase = dtrRecordset.Item(7)
                        dblWHManuf = dtrRecordset.Item(8)
                        dblWhTransfer = dtrRecordset.Item("Transfer Orders")
                        dblWhGIT = dtrRecordset.Item("GIT")
                        dtrRecordset.Close()
                    End If
                End Using

                ' Net incoming transfers are taken out of the purchase figure, and net outgoing
                ' ones are added (as a negative) to the sales figure. For example, on order 20
                ' with transfer +5 shows purchase 15; allocated 10 with transfer -3 shows sales 7.
                ' Negative goods in transit shows as 0.
                If blnWarehouseFound Then
                    If dblWhTransfer > 0 Then
                        dblWHPurchase = dblWHPurchase - dblWhTransfer
                    End If
                    If dblWhTransfer < 0 Then
                        dblWHSales = dblWHSales + dblWhTransfer
                    End If
                    If dblWhGIT < 0 Then
                        dblWhGIT = 0
                    End If


                    ' Placeholder indexes run out of argument order: {5} (manufacture) is printed
                    ' before {3} (on hand), so any change to the argument list must keep these
                    ' indexes in step.
                    If strTransType = 4 Then
                        'Branch Transfer Receipt
                        lblWHInfo.Text = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", _
                                                       cboToLoc.Text, dblWHAvail, dblWHSales, dblWHOnHand, dblWHPurchase, dblWHManuf, dblWhTransfer, dblWhGIT)
                    Else
                        lblWHInfo.Text = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", _
                                                       cboFromLoc.Text, dblWHAvail, dblWHSales, dblWHOnHand, dblWHPurchase, dblWHManuf, dblWhTransfer, dblWhGIT)
                    End If
                End If

            Catch
                'no warehouse info available for this part/location
            Finally
                ' Errors while closing are swallowed, so a failed close cannot escape the event
                ' handler.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' When bins are not allowed (PL_BinAllow false), keyboard moves within the same row skip
    ''' columns 3 and 4. Mouse moves and moves to another row pass through unchanged.
    ''' </summary>
    Private Sub flxTransfer_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxTransfer.BeforeRowColChange

        If Not PL_BinAllow And (e.NewRange.c1 = 3 Or e.NewRange.c1 = 4) Then
            If (_lastKeys = Keys.Tab Or _lastKeys = Keys.Right Or _lastKeys = Keys.Left) And e.OldRange.r1 = e.NewRange.r1 Then
                ' If column 3 is the last column, the cursor wraps to the first scrollable column
                ' of the next row, or back to the first data row when already on the last row.
                If 3 = flxTransfer.Cols.Count - 1 Then
                    flxTransfer.Row = IIf(flxTransfer.Row = flxTransfer.Rows.Count - 1, flxTransfer.Rows.Fixed, flxTransfer.Row + 1)
                    flxTransfer.Col = flxTransfer.Cols.Fixed
                Else
                    ' Otherwise the cursor moves one column further in the direction of the key,
                    ' and the original move is cancelled so the grid does not also apply it.
                    If _lastKeys = Keys.Left Then
                        flxTransfer.Col = e.NewRange.c1 - 1
                    Else
                        flxTransfer.Col = e.NewRange.c1 + 1
                    End If
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the form once: it reads company options, picks the document number series, fills
    ''' the location and department combos, and sets grid column visibility and widths, then calls
    ''' ClearForm. Any database error shows the error dialog and closes the form.
    ''' </summary>
    Private Sub LoadTheForm()

        ''set the data access object
        dal = New Global.Palladium.DAL.DAL(Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdNegInv As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
            ' Reads company option bitNegInv and stores it in blnAllowNegInv.
            Dim tmpValue As Boolean = cmdNegInv.ExecuteScalar
            blnAllowNegInv = tmpValue


            ' Set values for DateTimePickers
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, Palladium.Common.Settings.mSysVariables.dteSessionDate)
            dtePickerEndDate = Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
            tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

            ' Grab record names and put them in the menu
            ' If the name begins with R, then set a shortcut key
            btnRecord.Text = PL_NameRecord
            ' The "#Rec#" marker in the menu text is replaced by the record name, with a leading
            ' "&" when the name starts with "R", which makes R the menu's access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))

            ' strDocToConvert is kept only when the form was opened from a conversion.
            If Not _isFromConvert Then
                strDocToConvert = ""
            End If


            ' The next number is the highest intTrfDocID among documents with the matching prefix,
            ' plus one, or 1 when none exist. Type 3 uses IBT and type 2 uses BTR. Any other type,
            ' including 4, uses BRC and the conversion column settings.
            Dim strSQL As String = "", objCmd As SqlCommand

            'get the next document number
            If (strTransType = 3 Or strTransType = 2) Then
                'Inventory Bin/Branch Transfer
                If strTransType = 3 Then
                    'branch transfer
                    strSQL = "SELECT ISNULL(MAX(intTrfDocID), 0) + 1 FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'IBT%'"
                    btnConvert.Visible = True
                    grpGoodsInTransit.Visible = True

                    ' For branch transfers, the company's default method sets blnIsGoodsInTransit,
                    ' which ClearForm later copies into the check box.
                    Dim cmdGetBranchTransferDefault As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT bitBranchTransferDefaultMethod FROM tblCoOpts", cn)
                    Dim tmpValue2 As Boolean = cmdGetBranchTransferDefault.ExecuteScalar
                    blnIsGoodsInTransit = tmpValue2

                Else
                    'bin transfer
                    strSQL = "SELECT ISNULL(MAX(intTrfDocID), 0) + 1 FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'BTR%'"
                End If
            Else
                'inventory bin conversion
                strSQL = "SELECT ISNULL(MAX(intTrfDocID), 0) + 1 FROM tblInvTrfDoc WHERE strTrfDocID LIKE 'BRC%'"
                btnConvert.Visible = True
                flxTransfer.Cols(3).Visible = False
                flxTransfer.Cols(4).AllowEditing = True
            End If

            objCmd = New SqlCommand(strSQL, cn)
            lngNextDocNumber = objCmd.ExecuteScalar

            ' The LEFT JOIN matches security rows only for the current user, while the COUNT
            ' subquery counts them for all users. A location is listed when it has no security
            ' rows at all, or when the current user is among them. For example, a location with 2
            ' entries that do not include the user is skipped.
            strSQL = "SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,''), tblInvLoc.strDesc " & _
                     "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName ORDER BY tblInvLoc.strLocName"

            objCmd = New SqlCommand(strSQL, cn)

            objCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using dtrRecordset As SqlDataReader = objCmd.ExecuteReader

                Do While dtrRecordset.Read
                    If CInt(dtrRecordset.Item(1)) = 0 Or (CInt(dtrRecordset.Item(1)) > 0 And CStr(dtrRecordset.Item(2)) <> "") Then
                        ' cboFromLoc and cboFromLocDesc are filled in step, so the same index
                        ' points to a location and its description.
                        cboFromLoc.Items.Add(CStr(dtrRecordset.Item(0)))
                        cboFromLocDesc.Items.Add(CStr(dtrRecordset.Item(3)))
                        cboToLoc.Items.Add(CStr(dtrRecordset.Item(0)))
                    End If
                Loop

                dtrRecordset.Close()
            End Using

            ' FindStringExact returns -1 when the user's default location is not in the filtered
            ' list, which leaves that combo with no selection.
            cboFromLoc.SelectedIndex = cboFromLoc.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
            cboToLoc.SelectedIndex = cboToLoc.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

            strOldLocName = cboToLoc.Text

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdGetBoolean As SqlClient.SqlCommand

            cmdGetBoolean = New SqlClient.SqlCommand("SELECT bitARDefDept FROM tblCoOpts", cn)

            Using dtrRecordset As SqlClient.SqlDataReader = cmdGetBoolean.ExecuteReader
                While dtrRecordset.Read
                    ' Only the last row read is kept.
                    blnARDefDept = dtrRecordset.Item(0)
                End While
                dtrRecordset.Close()
            End Using

            ' "- None -" always sits at index 0. Each department entry is its number, a space,
            ' then its description. ClearForm relies on this when it splits off the number to find
            ' the default department.
            cboDepartment.Items.Add("- None -")
            If PL_DepartmentsEnabled Then
                Dim cmdGetDepartments As SqlClient.SqlCommand

                cmdGetDepartments = New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using dtrRecordset As SqlClient.SqlDataReader = cmdGetDepartments.ExecuteReader
                    While dtrRecordset.Read
                        cboDepartment.Items.Add(CStr(dtrRecordset.Item(0)) + " " + CStr(dtrRecordset.Item(1)))
                    End While
                    dtrRecordset.Close()
                End Using
            Else
                cboDepartment.Visible = False
                lblDepartment.Visible = False
            End If

            strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation
            cboDepartment.SelectedIndex = 0

            Dim cmdGetSerials As SqlClient.SqlCommand
            Dim intNumOfSerials As Integer
            cmdGetSerials = New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn)
            intNumOfSerials = cmdGetSerials.ExecuteScalar
            ' With no serial number types defined, the serial column 9 is hidden and the remaining
            ' columns are widened to fill the space.
            If intNumOfSerials = 0 Then
                flxTransfer.Cols(9).Visible = False
                flxTransfer.Cols(0).Width = 115
                flxTransfer.Cols(1).Width = 220
                flxTransfer.Cols(2).Width = 105
                flxTransfer.Cols(3).Width = 105
                flxTransfer.Cols(4).Width = 105
                flxTransfer.Cols(5).Width = 70
                flxTransfer.Cols(6).Width = 70
                flxTransfer.Cols(7).Width = 105
                flxTransfer.Cols(8).Width = 120
            End If

            Dim cmdGetAdjustCost As SqlClient.SqlCommand
            Dim blnAllowCostEntry As Boolean

            cmdGetAdjustCost = New SqlClient.SqlCommand("SELECT bitInvAdjustWHTransferCost FROM tblCoOpts", cn)
            blnAllowCostEntry = cmdGetAdjustCost.ExecuteScalar
            ' Whether the cost column 7 can be edited comes from company option
            ' bitInvAdjustWHTransferCost.
            flxTransfer.Cols(7).AllowEditing = blnAllowCostEntry

            'GetPromtekInfo
            GetPromtekConfiguration()

            flxTransfer.Cols(6).Visible = False
            ' Column 5 is hidden when bitManPromtekRead is false, and the widths are spread again
            ' depending on whether the serial column is still shown.
            If Not bitManPromtekRead Then
                flxTransfer.Cols(5).Visible = False
                If intNumOfSerials = 0 Then
                    flxTransfer.Cols(0).Width = 125
                    flxTransfer.Cols(1).Width = 230
                    flxTransfer.Cols(2).Width = 115
                    flxTransfer.Cols(3).Width = 115
                    flxTransfer.Cols(4).Width = 115
                    flxTransfer.Cols(7).Width = 115
                    flxTransfer.Cols(8).Width = 130
                Else
                    flxTransfer.Cols(0).Width = 115
                    flxTransfer.Cols(1).Width = 200
                    flxTransfer.Cols(2).Width = 105
                    flxTransfer.Cols(3).Width = 105
                    flxTransfer.Cols(4).Width = 105
                    flxTransfer.Cols(7).Width = 105
                    flxTransfer.Cols(8).Width = 120
                End If
            End If


            ' Builds a drop-down-only list holding the values in the second column of
            ' tblOptBagSize.
            comboBox = New ComboBox()
            comboBox.DropDownStyle = ComboBoxStyle.DropDownList

            Dim cmdGetOptBagSize As SqlClient.SqlCommand
            Dim bagSize As Object
            cmdGetOptBagSize = New SqlClient.SqlCommand("SELECT * FROM tblOptBagSize", cn)
            If cn.State = ConnectionState.Closed Then cn.Open()
            Using dtrRecordset2 As SqlClient.SqlDataReader = cmdGetOptBagSize.ExecuteReader
                If dtrRecordset2.HasRows Then
                    While dtrRecordset2.Read()
                        bagSize = dtrRecordset2.Item(1)
                        comboBox.Items.Add(bagSize)
                    End While

                    ' Runs only when the user's default location equals strManPromtekLoc. The
                    ' comparison with the To location ignores case, and it decides whether column
                    ' 6 or column 5 is the visible one.
                    If strManPromtekLoc = strDefaultInvLocation Then
                        'in cases of production line operating out of promtek
                        ' Check to see if the To location is also the Promtek location
                        If Me.cboToLoc.SelectedItem.ToLower.Equals(strManPromtekLoc.ToLower) Then
                            flxTransfer.Cols(5).Visible = False
                            flxTransfer.Cols(6).Visible = True
                        Else
                            flxTransfer.Cols(6).Visible = False
                            flxTransfer.Cols(5).Visible = True
                        End If
                        FlxAfterEdit(6, 1, False, False)
                    End If
                End If
            End Using
        Catch ex As Exception
            ' After the dialog and Close, execution still continues to the date limits and
            ' ClearForm below.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        dtpBuildDate.MinDate = Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed

        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Resets the form for a new transaction and returns False only when the user declines to
    ''' discard lines already entered. ForceClear skips that question, and isClearDate controls
    ''' whether the posting date goes back to the session date.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean, Optional isClearDate As Boolean = True) As Boolean

        If btnRecord.Enabled And Not ForceClear Then
            ' The question is asked at most once: it stops at the first row with a part number.
            ' Yes leaves the loop and goes on to clear; No returns False with nothing reset. An
            ' empty grid is cleared without asking.
            For intCount As Integer = 1 To flxTransfer.Rows.Count - 1
                If Len(CStr(flxTransfer.Item(intCount, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.No Then
                        Exit For
                    Else
                        Return False
                    End If
                End If
            Next
        End If

        intRowId = 0
        lngJournalID = 0
        blnRecordInProgress = False
        txtComment.ReadOnly = False
        txtComment.Clear()
        dtpBuildDate.Enabled = True
        blnSNLotCancelled = False

        ResetDateCombo()


        ' The limits are set before the dates are assigned, so the session date must fall inside
        ' them.
        dtpBuildDate.MinDate = Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = Palladium.Common.Settings.mSysVariables.dteMaximumAllowed
        If isClearDate Then
            dtpBuildDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        End If
        dtpRequiredDate.Value = Palladium.Common.Settings.mSysVariables.dteSessionDate
        cboFromLoc.Enabled = True
        cboToLoc.Enabled = True
        chkGoodsInTransit.Enabled = True
        flxTransfer.Cols(7).Visible = PL_oCurrentUser.InvShowItemCost
        flxTransfer.Cols(8).Visible = PL_oCurrentUser.InvShowItemCost
        cboDepartment.Enabled = True

        ' For bin and branch transfers, the goods-in-transit default decides the check box, and
        ' column 4 is hidden while goods in transit is on.
        If strTransType = 3 Or strTransType = 2 Then
            chkGoodsInTransit.Checked = blnIsGoodsInTransit
            flxTransfer.Cols(4).Visible = Not blnIsGoodsInTransit
            flxTransfer.Cols(0).AllowEditing = True
            flxTransfer.Cols(2).AllowEditing = True
            flxTransfer.Cols(8).AllowEditing = False
            flxTransfer.Cols(3).AllowEditing = True
            flxTransfer.Cols(4).AllowEditing = True
        End If

        ' Selects the department whose number matches the user's default by comparing the number
        ' before the first space of each entry, starting at index 1 to skip "- None -". If nothing
        ' matches, the selection stays as it was.
        If blnARDefDept Then
            If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                For iCount As Integer = 1 To Me.cboDepartment.Items.Count - 1 Step 1
                    If CInt(Split(Me.cboDepartment.Items(iCount), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                        Me.cboDepartment.SelectedIndex = iCount
                    End If
                Next
            Else
                cboDepartment.SelectedIndex = 0
            End If
        End If

        ' Setting the count to 1 drops every data row, and setting it to 2 adds back one empty
        ' row, which is then selected at column 0.
        flxTransfer.Rows.Count = 1
        flxTransfer.Rows.Count = 2
        flxTransfer.Select(1, 0, True)
        lblWHInfo.Text = String.Empty

        btnRecord.Enabled = True

        CalcTotals()
        lblDocNumber.Text = GetNextDocNumber(0)

        dtpBuildDate.Focus()

        ' The bin lists are emptied so that no bin choices carry over from the discarded
        ' transaction.
        listInvBinExtFromBinRowId.Clear()
        listInvBinExtTemp.Clear()
        listInvBinExtToBinRowId.Clear()
        listInvFromBinExt.Clear()
        listInvToBinExt.Clear()

        ' Only create a new guid if there is no valid guid
        Dim temp As Guid
        ' A GUID that is already valid is kept across clears; a new one is made only when
        ' strTempGuid does not parse as a GUID.
        If Not Guid.TryParse(strTempGuid, temp) Then
            strTempGuid = Guid.NewGuid().ToString()
        End If

        flxTransfer.Cols(9).AllowEditing = True

        ' A receipt locks the part, quantity, cost and serial columns and leaves only column 4
        ' editable. Copying and department changes are turned off.
        If strTransType = 4 Then
            'Branch Transfer Receipt
            flxTransfer.Cols(0).AllowEditing = False
            flxTransfer.Cols(2).AllowEditing = False
            flxTransfer.Cols(7).AllowEditing = False
            flxTransfer.Cols(8).AllowEditing = False
            flxTransfer.Cols(4).AllowEditing = True
            flxTransfer.Cols(9).AllowEditing = False
            btnCopy.Visible = False
            dtpBuildDate.Enabled = True
            txtComment.Enabled = True
            cboFromLoc.Enabled = True
            cboToLoc.Enabled = True
            cboDepartment.Enabled = False
        End If

        ' A bin transfer moves stock within one location, so the To location and its label are
        ' hidden and the From label is renamed and resized.
        If strTransType = 2 Then
            'Bin Transfer
            cboToLoc.Visible = False
            Label1.Visible = False
            Me.Text = "Bin Transfer"
            Me.Icon = My.Resources.Change_Rooms
            Label6.Text = "          Location:"
            Label6.TextAlign = ContentAlignment.MiddleRight
            Label6.Width = 83
        End If

        If strTransType = 3 Then
            'Branch Transfer
            Me.Text = "Branch Transfer"
            Me.Icon = My.Resources.Delivery_Truck_General_Transfer
        ElseIf strTransType = 4 Then
            'Branch Transfer Receipt
            Me.Text = "Branch Transfer Receipt"
            Me.Icon = My.Resources.Delivery_Truck_General_Check
        End If

        Return True

    End Function

End Class
End Namespace
