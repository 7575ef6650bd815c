' Drives the inventory adjustment and request form: it shows a stock summary for the selected grid
' item, steers grid navigation around column 6, resets the form for a new document, locks it after
' recording and reopens it for adjustment. ClearForm reads the next free number from the table for
' the current AdjustmentType into lngNextDocNumber, and GetNextDocNumber turns that into the
' prefixed, zero-padded number shown in lblDocNumber. LockDownAfterRecord and btnAdjust_Click
' switch largely the same controls in opposite directions, and LockDownAfterRecord decides whether
' btnAdjust becomes usable at all. Every method shares the form-level connection cn, opening it
' when needed and closing it in a Finally block.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Flxgrid Events"

    'If the row or column changes and the cursor is available will update the warehouse string

    Private Sub flxAdjustment_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxAdjustment.RowColChange

        ' The label is cleared before anything else, so any early exit or swallowed error leaves
        ' it empty instead of showing the previous row's figures.
        lblWHInfo.Text = String.Empty
        'Check if the cursor is still in the grid and is not in the header.
        If flxAdjustment.Row < 1 Then Exit Sub
        ' Column 1 holds the part number used as the query parameter; a Nothing or empty cell
        ' means there is no item to look up.
        If flxAdjustment.Item(flxAdjustment.Row, 1) Is Nothing Then Exit Sub
        If CStr(flxAdjustment.Item(flxAdjustment.Row, 1)).Length = 0 Then Exit Sub

        ' The empty Catch swallows every failure, whether opening, querying or casting, and the
        ' label then stays blank; Finally closes cn even if some other caller had opened it.
        Try
            'If the connection Is closed will need to open it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Will run a Sql command to get the Location Info
            Dim cmd As New SqlCommand( _
            "SELECT tblInvExt.strLocName " & _
            ",tblInvExt.decAvail " & _
            ",tblInvExt.decOnHand " & _
            ",tblInvLoc.intType " & _
            ",ISNULL(( SELECT COUNT(tblInvLocSec.strLocName) " & _
            "FROM tblInvLocSec " & _
            "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) " & _
            ",ISNULL(tblInvLocSec.strUserName, '') " & _
            ",tblInvExt.decAlloc " & _
            ",tblInvExt.decOnOrder " & _
            ",tblInvExt.decManuf " & _
            ",( SELECT SUM(QTY) FROM( " & _
            "SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY " & _
            "FROM tblInvTrfOrdDoc DOC " & _
            "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " & _
            "WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
            "UNION ALL " & _
            "SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY " & _
            "FROM tblInvTrfOrdDoc DOC " & _
            "INNER JOIN tblInvTrfOrdDocDT DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " & _
            "WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
            ") AS Result1 ) AS [Transfer Orders] " & _
            ",( SELECT SUM(QTY) FROM ( " & _
            "SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY " & _
            "FROM tblInvTrfDoc DOC " & _
            "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " & _
            "WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
            "UNION ALL " & _
            "SELECT ISNULL(SUM(DT.decQty), 0) AS QTY " & _
            "FROM tblInvTrfDoc DOC " & _
            "INNER JOIN tblInvTrfDocDT DT ON DOC.strTrfDocID = DT.strTrfDocID " & _
            "WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
            ") AS Result2 ) AS [GIT] " & _
            "FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " & _
            "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
            "WHERE tblInvExt.strPartNumber = @SQstrPartNumber AND tblInvExt.strLocName = @SQstrLocName", cn)
            ' Part number comes from column 1 and location from cboLocation's text. In the query,
            ' Transfer Orders nets open transfer-order quantities (outgoing negative, incoming
            ' positive), and GIT does the same for open warehouse transfers.
            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment.Item(flxAdjustment.Row, 1)))
            cmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
            '//Will declare the variables for the Info
            Dim cAvail As Decimal = 0
            ' Every figure starts at zero and is displayed only when a row was found.
            Dim cOnHand As Decimal = 0
            Dim cPurchaseQty As Decimal = 0
            Dim cAllocated As Decimal = 0
            Dim cOnOrder As Decimal = 0
            Dim cTransfer As Decimal = 0
            Dim cGIT As Decimal = 0
            Dim blnItems As Boolean = False

            'Reads the data into the variables
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' Only the first row is read; the LEFT JOIN to tblInvLocSec can return one row per
                ' security entry, each carrying the same stock figures.
                If dr.HasRows Then
                    dr.Read()
                    blnItems = dr.HasRows
                    ' Ordinals follow the SELECT list: 1 decAvail, 2 decOnHand, 6 decAlloc, 7
                    ' decOnOrder and 8 decManuf, which goes into cPurchaseQty and is shown under
                    ' "Manufacture" in the label.
                    cAvail = CType(dr(1), Decimal)
                    cAllocated = CType(dr(6), Decimal)
                    cOnHand = CType(dr(2), Decimal)
                    cOnOrder = CType(dr(7), Decimal)
                    cPurchaseQty = CType(dr(8), Decimal)
                    cTransfer = CType(dr("Transfer Orders"), Decimal)
                    cGIT = CType(dr("GIT"), Decimal)
                    dr.Close()
                End If
            End Using

            'If Has Items is True
            If blnItems Then
                'Will modify the avail to account for the Transfers
                'If Transfer is greater than 0 will subtract the transfer qty
                'to the On order Qty
                If cTransfer > 0 Then
                    ' A net incoming transfer is taken off On Order, e.g. OnOrder 10 with Transfer
                    ' 4 shows 6; the Transfer figure itself is shown unchanged.
                    cOnOrder = cOnOrder - cTransfer
                End If
                If cTransfer < 0 Then
                    ' A net outgoing transfer lowers Allocated, e.g. Allocated 5 with Transfer -3
                    ' shows 2.
                    cAllocated = cAllocated + cTransfer
                End If
                If cGIT < 0 Then
                    ' Negative goods in transit (more leaving than arriving) is shown as zero.
                    cGIT = 0
                End If
                'Will add the Quantities into a String to display it.
                lblWHInfo.Text = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", cboLocation.Text, cAvail, cAllocated, cOnHand, cOnOrder, cPurchaseQty, cTransfer, cGIT)
            End If

        Catch
        Finally
            ' The close has its own Try so that a failure while closing is swallowed too.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Applies only when bins are off and Tab, Right or Left moves into column 6 on the same row.
    ''' When 6 is the last column it wraps to the first scrollable column of the next row; otherwise
    ''' column 6 is skipped, with Left landing on 5 and the other keys on 7, and the original move
    ''' is cancelled.
    ''' </summary>
    Private Sub flxAdjustment_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxAdjustment.BeforeRowColChange
        'Move to new row if required after pressing tab on last column
        If mSystemVariables.PL_BinAllow = False And e.NewRange.c1 = 6 AndAlso ((_lastKeys = Keys.Tab Or _lastKeys = Keys.Right Or _lastKeys = Keys.Left) And e.OldRange.r1 = e.NewRange.r1) Then
            If flxAdjustment.Cols.Count - 1 = 6 Then
                ' On the last row it wraps to the first non-fixed row, e.g. with 5 rows a move
                ' from row 4 goes to Rows.Fixed.
                flxAdjustment.Row = IIf(flxAdjustment.Row = flxAdjustment.Rows.Count - 1, flxAdjustment.Rows.Fixed, flxAdjustment.Row + 1)
                flxAdjustment.Col = flxAdjustment.Cols.Fixed
            Else
                If _lastKeys = Keys.Left Then
                    flxAdjustment.Col = 5
                Else
                    flxAdjustment.Col = 7
                End If
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#Region "Key Functions"

    ''' <summary>
    ''' Returns False when the user declines to discard, since Exit Function leaves the default
    ''' return value, and True after a full reset. ForceClear skips the prompt, blnRevaluation skips
    ''' the revaluation column layout, and isClearDate False keeps the current build date.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean, Optional ByVal blnRevaluation As Boolean = False, Optional ByVal isClearDate As Boolean = True) As Boolean
        Dim row As Integer
        If btnRecord.Enabled And Not ForceClear Then
            ' Asks once, at the first row with a part number; rows whose column 1 is empty or
            ' Nothing do not count as entered data.
            For row = 1 To flxAdjustment.Rows.Count - 1
                If Len(CStr(flxAdjustment.Item(row, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Function
                    Exit For
                End If
            Next
        End If
        blnRecordInProgress = False
        txtComment.ReadOnly = False
        txtComment.Clear()
        dtpBuildDate.Enabled = True
        ' The picker is first widened to the system-wide range and then narrowed, so the new
        ' MinDate is never set above the old MaxDate, which DateTimePicker rejects with an
        ' exception.
        ResetDateCombo()
        '//Sets the Min Date and Max Date of the Picker
        dtpBuildDate.MinDate = dteEarliestAllowed
        dtpBuildDate.MaxDate = dteMaximumAllowed
        pbEmpPhoto.Image = Nothing
        pbEmpPhoto.Visible = False

        '//Default the build Date to the Current Session Date
        '//Allows it to be bypassed for allowing a previous built date
        If isClearDate Then
            dtpBuildDate.Value = dteSessionDate
        End If


        dtpRequiredDate.Value = dteSessionDate

        cboLocation.Enabled = True
        If AdjustmentType = PL_AdjustmentDocType.BackToOrder Then
            cboToLoc.Enabled = True
            dtpRequiredDate.Enabled = True
            ' For back-to-order documents, column 5 cannot be edited.
            CType(flxAdjustment.Cols(5), C1.Win.C1FlexGrid.RowCol).AllowEditing = False
        End If

        cboDepartment.Enabled = True
        cboDelMethods.Enabled = True
        Dim dtDelMethodsDataset As DataTable

        If cboDelMethods.Visible Then
            ' The '- None -' entry is unioned with the active delivery methods, and SelectedIndex
            ' 0 below selects whichever entry sorts first.
            dtDelMethodsDataset = ClPOApprovers.GetDBRecordsasDataset("SELECT '- None -' AS strDelMethodCode UNION SELECT strDelMethodCode FROM tblDeliveryMethods WHERE bitInactive = 0 ORDER BY strDelMethodCode")

            If dtDelMethodsDataset.Rows.Count > 0 Then
                With cboDelMethods
                    .DataSource = dtDelMethodsDataset
                    .DisplayMember = "strDelMethodCode"
                    .ValueMember = "strDelMethodCode"
                    .SelectedIndex = 0
                End With
            Else
                cboDelMethods.DataSource = Nothing
                cboDelMethods.SelectedIndex = -1
            End If
        End If


        cboApprovers.SelectedIndex = -1
        cboApprovers.Enabled = False
        cboApprovers.SelectedIndex = -1
        txtEmpNumber.Enabled = True
        txtEmpName.Enabled = True
        cmdFindEmp.Enabled = True
        txtEmpNumber.Text = ""
        txtEmpName.Text = ""
        cmdFindEmp.Enabled = True
        cmdStatusTypes.Enabled = True
        cmdStatusTypes.SelectedIndex = -1
        cboRequisitionReason.Enabled = True
        cboRequisitionReason.SelectedIndex = -1

        '//Set the default department if there's one defined
        If blnARDefDept Then
            If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                For iCount As Integer = 1 To cboDepartment.Items.Count - 1
                    ' Each department entry's text up to the first space is read as the
                    ' department number, and CInt throws if they are not numeric. Item 0 is never
                    ' matched, and if several entries match, the last one wins.
                    If CInt(Split(cboDepartment.Items(iCount), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                        cboDepartment.SelectedIndex = iCount
                    End If
                Next
            Else
                ' With no default department set for the user, the first entry is selected, if
                ' there is one.
                If cboDepartment.Items.Count > 0 Then cboDepartment.SelectedIndex = 0
            End If
        Else
            If cboDepartment.Items.Count > 0 Then cboDepartment.SelectedIndex = 0
        End If

        cmdFindAcct.Enabled = True

        Dim clAcctSecurity As New clAcctSecurity()

        Dim oLinkedAccounts As New clLinkedAccounts(dteSessionDate, Nothing)
        '//Make sure user has access to the default ledger account
        If (clAcctSecurity.GLAccountAccess(oLinkedAccounts.AdjustmentWriteoff, PL_oCurrentUser.UserName)) Then
            txtAcctNumber.Text = oLinkedAccounts.AdjustmentWriteoff
            txtAcctDesc.Text = oLinkedAccounts.AdjustmentWriteoffDESC
        Else
            txtAcctNumber.Text = "0000-0000"
            txtAcctDesc.Text = ""
        End If

        'delete any rows from the grid
        flxAdjustment.Rows.Count = 1

        flxAdjustment.Rows.Count = 2

        flxAdjustment.AllowEditing = True
        If blnSerialTypes Then
            ' The serial column is only ever made visible here; it is not hidden when
            ' blnSerialTypes is False.
            CType(flxAdjustment.Cols(14), C1.Win.C1FlexGrid.RowCol).Visible = True
        End If

#Region "Revaluation Settings"

        ' Sets the plain adjustment layout: quantity and cost columns are editable, columns 8, 11
        ' and 12 are hidden, and column 13 is titled "Amount". The cost columns 7 and 13 follow
        ' the user's InvShowItemCost setting.
        If Not blnRevaluation And AdjustmentType = PL_AdjustmentDocType.InventoryAdjustment Then
            gbxRevaluation.Enabled = True
            optAdjustment.Checked = True
            CType(flxAdjustment.Cols(4), C1.Win.C1FlexGrid.RowCol).AllowEditing = True
            CType(flxAdjustment.Cols(4), C1.Win.C1FlexGrid.RowCol).Visible = True
            CType(flxAdjustment.Cols(7), C1.Win.C1FlexGrid.RowCol).AllowEditing = True
            CType(flxAdjustment.Cols(7), C1.Win.C1FlexGrid.RowCol).Visible = PL_oCurrentUser.InvShowItemCost
            CType(flxAdjustment.Cols(6), C1.Win.C1FlexGrid.RowCol).Visible = True
            CType(flxAdjustment.Cols(8), C1.Win.C1FlexGrid.RowCol).Visible = False
            CType(flxAdjustment.Cols(11), C1.Win.C1FlexGrid.RowCol).Visible = False
            CType(flxAdjustment.Cols(12), C1.Win.C1FlexGrid.RowCol).Visible = False
            flxAdjustment.Item(0, 13) = "Amount"
            CType(flxAdjustment.Cols(13), C1.Win.C1FlexGrid.RowCol).Visible = PL_oCurrentUser.InvShowItemCost
        End If

#End Region

        'Sets the tag to empty
        btnImportXMLFile.Tag = ""
        lblWHInfo.Text = String.Empty

        mnuAdjCenters.Enabled = False
        mnuFileRemove.Enabled = False

        'Only Show for Adjustment Window
        If AdjustmentType <> PL_AdjustmentDocType.InventoryAdjustment Then btnLabels.Visible = False

        'Reset journal ID
        lngJournalID = 0

        flxAdjustment.Select(1, 0, True)
        intRowID = 0

        ' Totals are recalculated against the now-empty grid.
        CalcTotals()
        If AdjustmentType = PL_AdjustmentDocType.InternalRequest Or AdjustmentType = PL_AdjustmentDocType.InvoiceRequest Or AdjustmentType = PL_AdjustmentDocType.BackToOrder Then
            CType(flxAdjustment.Cols(7), C1.Win.C1FlexGrid.RowCol).Visible = PL_oCurrentUser.InvShowItemCost
            CType(flxAdjustment.Cols(13), C1.Win.C1FlexGrid.RowCol).Visible = PL_oCurrentUser.InvShowItemCost
        End If

        '//Create New Transaction Code
        Dim currentConnectionStatus As Boolean = False
        ' currentConnectionStatus is True only when this method opened cn, so Finally closes only
        ' a connection opened here.
        Try '//Check if the Connection is already Open
            If cn.State <> ConnectionState.Open Then
                currentConnectionStatus = True
                cn.Open()
            End If
            Dim cmd As SqlCommand = New SqlCommand("", cn)
            '//Get the Next Document Number from the DataTable
            Select Case AdjustmentType
                Case PL_AdjustmentDocType.InternalRequest
                    ' Each branch takes the highest existing number plus one, so an empty table
                    ' yields 1.
                    cmd.CommandText = ("SELECT ISNULL(MAX(intIntReqDocID), 0) + 1 FROM tblInvIntReqDoc")
                Case PL_AdjustmentDocType.BackToOrder
                    cmd.CommandText = ("SELECT ISNULL(MAX(intTrfOrdDocID), 0) + 1 FROM tblInvTrfOrdDoc")
                Case PL_AdjustmentDocType.InvoiceRequest
                    cmd.CommandText = ("SELECT ISNULL(MAX(intInvIssReqDocID), 0) + 1 FROM tblInvIssReqDoc")
                Case Else
                    ' Adjustment
                    cmd.CommandText = ("SELECT ISNULL(MAX(intAdjDocID), 0) + 1 FROM tblInvAdjDoc")
            End Select

            ' ExecuteScalar returns an Object, which is converted implicitly into
            ' lngNextDocNumber.
            lngNextDocNumber = cmd.ExecuteScalar()
        Catch ex As Exception '//In case of an error display the Error Dialog
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally '//Close the Connection in case it's Open
            Try
                If cn.State <> ConnectionState.Closed And currentConnectionStatus Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        ' Called with no increment, so the number just read is only formatted.
        lblDocNumber.Text = GetNextDocNumber()

        btnRecord.Enabled = True
        dtpBuildDate.Focus()

        ' An existing valid GUID is kept across clears; a new one is generated only when
        ' strTempGuid does not parse.
        If Not Guid.TryParse(strTempGuid, New Guid) Then
            strTempGuid = Guid.NewGuid.ToString()
        End If

        ' Stays disabled until LockDownAfterRecord enables it for the document types that allow
        ' adjustment.
        btnAdjust.Enabled = False

        'Set the default value
        blnProfitCenterAutoAssign = False

        'Clear other serial 
        listInvBinExt.Clear()
        listInvBinExtRowID.Clear()

        Return True
    End Function

#End Region

#Region " Security Permissions "

    ''' <summary>
    ''' Makes the recorded document read-only and enables btnProject, then sets the record, remove
    ''' and adjust options according to AdjustmentType.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        txtComment.ReadOnly = True
        dtpBuildDate.Enabled = False
        cboLocation.Enabled = False
        cboToLoc.Enabled = False
        cmdFindAcct.Enabled = False
        flxAdjustment.AllowEditing = False 'Disable
        btnRecord.Enabled = False
        btnProject.Enabled = True
        cboDepartment.Enabled = False
        cboDelMethods.Enabled = False
        cmdFindEmp.Enabled = False
        txtEmpNumber.Enabled = False
        txtEmpName.Enabled = False
        cmdStatusTypes.Enabled = False
        cboRequisitionReason.Enabled = False
        cboApprovers.Enabled = False

        gbxRevaluation.Enabled = False

        'Remove rows menu item
        mnuFileRemove.Enabled = False

        Select Case AdjustmentType

            Case PL_AdjustmentDocType.InternalRequest
                mnuFileRecord.Enabled = True
                mnuAdjCenters.Enabled = False
                Try
                    '//Check if the Connection is already Open
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmd As New SqlCommand("SELECT bitCleared FROM tblInvIntReqDoc WHERE strInvIntReqDocID = @SQDocNumber", cn)
                    cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
                    ' If no row is found, ExecuteScalar returns Nothing and CBool gives False, so
                    ' Adjust is enabled; a NULL bitCleared fails the cast and is swallowed,
                    ' leaving Adjust disabled.
                    If Not CBool(cmd.ExecuteScalar()) Then
                        btnAdjust.Enabled = True
                    End If

                Catch
                Finally
                    ' Closes cn whether or not this method opened it.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                End Try
                mnuFileRemove.Enabled = True

            Case PL_AdjustmentDocType.BackToOrder
                mnuFileRecord.Enabled = True
                mnuAdjCenters.Enabled = False
                dtpRequiredDate.Enabled = False
                mnuFileRemove.Enabled = True
                ' Back-to-order documents can always be reopened for adjustment.
                btnAdjust.Enabled = True

            Case PL_AdjustmentDocType.InvoiceRequest
                ' Invoice requests and adjustments leave btnAdjust disabled and enable the
                ' adjustment-centers menu instead.
                mnuFileRecord.Enabled = False
                mnuAdjCenters.Enabled = True

            Case Else  '//Inventory Adjustment
                mnuFileRecord.Enabled = False
                mnuAdjCenters.Enabled = True

        End Select

    End Sub

#End Region

#Region "Userform Events"

    ''' <summary>
    ''' Re-enables the controls that LockDownAfterRecord locked and sets blnAdjustment. For
    ''' back-to-order documents, it counts the transfers that reference this document number, and if
    ''' the user cancels the warning, the form is cleared without asking.
    ''' </summary>
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click

        txtComment.ReadOnly = False
        dtpBuildDate.Enabled = True
        cboLocation.Enabled = True
        cmdFindAcct.Enabled = True 'ReEnable
        flxAdjustment.AllowEditing = True
        btnRecord.Enabled = True
        btnProject.Enabled = False
        mnuAdjCenters.Enabled = False

        cboDepartment.Enabled = True 'Enable
        cboDelMethods.Enabled = True 'Enable

        cboToLoc.Enabled = True
        dtpRequiredDate.Enabled = True
        btnAdjust.Enabled = False  'this Disables this button, as to prevent doubling up of the Quantites with the original Request quantitites

        blnAdjustment = True

        cmdFindEmp.Enabled = True
        txtEmpName.Enabled = True
        txtEmpNumber.Enabled = True

        cmdStatusTypes.Enabled = True
        cboRequisitionReason.Enabled = True
        cboApprovers.Enabled = True

        ' Makes sure the grid has a blank row to enter a new line into.
        ValidateGridAddNewIfNeeded() 'Searches for a record in the grid

        '//Open the Connection if it's Closed
        If cn.State <> ConnectionState.Open Then
            ' The open is outside the Try, so a connection failure reaches the caller; exceptions
            ' from the query also propagate, after Finally has closed cn.
            cn.Open()
        End If

        Dim intTransfer As Integer

        Try
            ' blnAdjustment was just set to True, so only the document type decides whether this
            ' check runs.
            If AdjustmentType = PL_AdjustmentDocType.BackToOrder And blnAdjustment = True Then

                Dim cmd As New SqlCommand("SELECT COUNT(strInvTrfOrdDocID) FROM tblInvTrfDoc WHERE strInvTrfOrdDocID = @SQstrInvTrfOrdDocID", cn)
                cmd.Parameters.AddWithValue("@SQstrInvTrfOrdDocID", lblDocNumber.Text)
                intTransfer = CInt(cmd.ExecuteScalar())

                If intTransfer > 0 Then
                    '//Ask Message
                    If MessageBox.Show("Warning: This IBT Order has " & intTransfer & " Transfer(s) generated from it. The IBT Order quantity may be adjusted, as long as the quantity does not get changed to below the Transferred quantity." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
                        ' ForceClear True skips the discard prompt, since the user has already
                        ' chosen to cancel.
                        ClearForm(True)
                    End If
                End If

            End If
        Finally
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try

    End Sub


#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Widens the build-date picker to the system-wide limits; ClearForm narrows it afterwards.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpBuildDate.MinDate = mSystemVariables.PL_MinDate
        dtpBuildDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

    ''' <summary>
    ''' AddIncrement is added permanently to lngNextDocNumber. The number is left-padded to nine
    ''' digits after a type prefix, e.g. 42 gives seven zeros and "IAJ-000000042"; numbers of nine
    ''' or more digits get no padding.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        Dim strDocNumber As String = ""

        lngNextDocNumber += AddIncrement

        Dim strDocLead As String = ""

        For i As Integer = 1 To 9 - Len(CStr(lngNextDocNumber))
            strDocLead = strDocLead & "0"
        Next

        Select Case AdjustmentType
            Case PL_AdjustmentDocType.InternalRequest
                strDocNumber = "ICR" & "-" & strDocLead & lngNextDocNumber
            Case PL_AdjustmentDocType.InvoiceRequest
                strDocNumber = "IIR" & "-" & strDocLead & lngNextDocNumber
            Case PL_AdjustmentDocType.BackToOrder
                strDocNumber = "BTO" & "-" & strDocLead & lngNextDocNumber
            Case Else
                strDocNumber = "IAJ" & "-" & strDocLead & lngNextDocNumber
        End Select

        Return strDocNumber

    End Function

#End Region


End Class
End Namespace
