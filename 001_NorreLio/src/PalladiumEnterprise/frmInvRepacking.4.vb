Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

#Region "Helper Methods"

    ''' <summary>
    ''' Returns False only when the user answers No to the discard prompt; otherwise the form is
    ''' reset and True is returned. UnitCostReset = False leaves the unit-cost checkbox as it is.
    ''' </summary>
    Friend Function ClearForm(ForceClear As Boolean, Optional UnitCostReset As Boolean = True) As Boolean
        'Clears the form and keeps it ready for a new transaction.

        'Check if the user has unsaved work in progress.
        If btnRecord.Enabled = True And ForceClear = False Then
            ' The flag stops the user from being asked a second time when the original grid
            ' already triggered the prompt.
            Dim blnDiscardConfirmed As Boolean = False

            ' Check if the user has selected an invItem (if so, we assume they've made changes).
            For Counter As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                ' Row 0 is the header; a part number in column 1 of any data row counts as unsaved
                ' work.
                If Len(CStr(flxOriginalIItems(Counter, 1))) > 0 Then

                    ' Get confirmation to clear.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                    blnDiscardConfirmed = True
                    Exit For
                End If
            Next

            If blnDiscardConfirmed = False Then
                For Counter As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                    If Len(CStr(flxRepackagedItems(Counter, 1))) > 0 Then

                        ' Get confirmation to clear.
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                        Exit For
                    End If
                Next
            End If

        End If

        ' Clear local vars.
        lngJournalID = 0
        intOIRowId = 0
        intRIRowId = 0

        btnLoadBOM.Enabled = True

        blnRecordInProgress = False

        ' Clear controls.
        txtComment.ReadOnly = False
        txtComment.Clear()
        dtpDate.Enabled = True
        If UnitCostReset = True Then
            chkUnitCost.Checked = False
            chkUnitCost.Enabled = False
        End If
        ResetDateCombo()
        ResetReasonCodes()
        cboReasonCode.Enabled = True
        cboDepartment.Enabled = True

        If blnARDefDept = True Then
            'set the default department dropown to store leve intARDefaultDept
            If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                For Counter As Integer = 1 To cboDepartment.Items.Count - 1
                    ' Department entries must start with a numeric code and a space, or CInt
                    ' throws. Index 0 is skipped as the none entry. There is no Exit For, so the
                    ' last match wins, and no match leaves the selection unchanged.
                    If CInt(Split(cboDepartment.Items(Counter), " ")(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                        cboDepartment.SelectedIndex = Counter
                    End If
                Next
            Else
                'select the first item of the list
                cboDepartment.SelectedIndex = 0
            End If
        End If

        'Clear Totals
        nudOriginalWeight.Value = 0
        nudRepackagedWeight.Value = 0

        ' Clear all rows from flexgrid.
        'Clear everything first.
        Dim oCellRangeOI As C1.Win.C1FlexGrid.CellRange = flxOriginalIItems.GetCellRange(1, 1, flxOriginalIItems.Rows.Count - 1, flxOriginalIItems.Cols.Count - 1)
        oCellRangeOI.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        Dim oCellRangeRI As C1.Win.C1FlexGrid.CellRange = flxRepackagedItems.GetCellRange(1, 1, flxRepackagedItems.Rows.Count - 1, flxRepackagedItems.Cols.Count - 1)
        oCellRangeRI.Clear(C1.Win.C1FlexGrid.ClearFlags.All)
        ' Header plus one blank row ready for entry.
        flxOriginalIItems.Rows.Count = 2
        flxOriginalIItems.AllowEditing = True
        flxRepackagedItems.Rows.Count = 2
        flxRepackagedItems.AllowEditing = True

        'Reselect the first row.
        flxOriginalIItems.Select(1, 1, True)
        flxRepackagedItems.Select(1, 1, True)

        lblWHInfoOI.Text = String.Empty
        lblWHInfoRI.Text = String.Empty

        btnRecord.Enabled = True

        ' These lists must already exist; Clear on Nothing throws.
        listInvBinExtOIRowId.Clear()
        listInvBinExtRIRowId.Clear()

        listOIInvBinExt.Clear()
        listRIInvBinExt.Clear()
        listInvBinExtTemp.Clear()

        ' No increment here, so the number shown is the current counter value, not a reserved one.
        lblDocNumber.Text = GetNextDocNumber()

        dtpDate.Focus()
        ' Get a unique Guid to use as the photo folder name.
        Dim oGuid As Guid
        ' After LoadDocument this holds a document number, which fails to parse and is replaced.
        If Guid.TryParse(strTempGuid, oGuid) = False Then
            ' Need a new Guid to use as the photo folder name.
            strTempGuid = Guid.NewGuid().ToString()
        End If

        With flxOriginalIItems
            ' Columns 8 and 9 are unit cost and amount, shown only when the user may see item
            ' costs.
            .Cols(8).Visible = PL_oCurrentUser.InvShowItemCost
            .Cols(9).Visible = PL_oCurrentUser.InvShowItemCost
        End With

        With flxRepackagedItems
            .Cols(8).Visible = PL_oCurrentUser.InvShowItemCost
            .Cols(9).Visible = PL_oCurrentUser.InvShowItemCost
        End With

        ' A new Guid is assigned on every clear, whatever the check above found.
        strTempGuid = Guid.NewGuid().ToString()

        GoodToGo()

        Return True
    End Function

    Private Sub LockDownAfterRecord()
        '   lock down everything
        txtComment.ReadOnly = True
        dtpDate.Enabled = False
        btnLoadBOM.Enabled = False
        cboDepartment.Enabled = False
        cboReasonCode.Enabled = False

        flxOriginalIItems.AllowEditing = False
        flxRepackagedItems.AllowEditing = False

        ' With Record disabled, ClearForm no longer treats the grids as unsaved work.
        btnRecord.Enabled = False
        btnProject.Enabled = True

        chkUnitCost.Checked = False
        chkUnitCost.Enabled = False
    End Sub

    ''' <summary>
    ''' Undoes any lower limit LoadDocument set for an older document.
    ''' </summary>
    Private Sub ResetDateCombo()
        '   reset the min date
        dtpDate.MinDate = #1/1/1990#
    End Sub

    Sub ResetReasonCodes()
        'Fill list of all Reason Codes.

        Try
            'Clear combo box.
            cboReasonCode.Items.Clear()

            'Open a database connection if necessary.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Get a list of all Reason Codes.
            Dim cm As New SqlCommand("SELECT strRepackagingReasonCode FROM tblrepackreasons WHERE bitInactive = 0", cn)

            'Add each Reason Code to combo box.
            cboReasonCode.Items.Add("-- none --")
            Using sdr As SqlDataReader = cm.ExecuteReader()
                Do While sdr.Read()
                    cboReasonCode.Items.Add(sdr.Item(0))
                Loop
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' Select the first element.
            If cboReasonCode.Items.Count > 0 Then
                cboReasonCode.SelectedIndex = 0
            End If

            ' Close database connection if necessary.
            Try
                ' The connection is shared by the form, so it is closed here rather than left open
                ' between actions.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Do nothing.
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' AddIncrement changes the stored counter permanently, not just the returned text.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        Dim strTemp As String

        'Increment nextDocumentNumber
        lngNextDocNumber += AddIncrement

        strTemp = ""
        ' Pads to 9 digits, for example 1234 becomes "IRP-000001234". A number longer than 9
        ' digits gets no padding and no truncation.
        For intCounter As Integer = 1 To 9 - Len(CStr(lngNextDocNumber))
            strTemp += "0"
        Next
        Return "IRP-" & strTemp & CStr(lngNextDocNumber)

    End Function

#End Region

#Region "Populate Form"

    Public Sub LoadDocument(ByVal DocNumber As String)
        'Will retrieve record information from the database
        'and fill the form.

        Try
            Dim cm As SqlCommand
            Dim str As String

            'Open a database connection if necessary.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Clear Grids
            flxOriginalIItems.Rows.Count = 1
            flxRepackagedItems.Rows.Count = 1

            'Query database for header info.
            str = "SELECT strRepackDocID, lngJourID, dteJournalDate, strComment," _
            + "decTotalWeightOriginal, decTotalWeightRepackaged, intDept, " _
            + "strRepackagingReasonCode, decTotalCostOriginal, decTotalCostRepackaged " _
            + " FROM tblInvRepackDoc" _
            + " WHERE strRepackDocID =  @SQDocNumber"

            cm = New SqlCommand(str, cn)

            ' STUFF(..., 1, 1, '') strips the leading comma from the FOR XML PATH list, and ISNULL
            ' turns "no bins" into an empty string. For example, ",A1,B2" becomes "A1,B2". Bin
            ' codes and bin ids are built by two separate subqueries.
            Dim sqlcmSub As String = "SELECT tblInvRepackDocDT.bitOriginalItem, tblInvRepackDocDT.strPartNumber, " _
                                & "tblInv.strdesc, tblInvRepackDocDT.decQty,tblInvRepackDocDT.decWeight, tblInvRepackDocDT.decTotalWeight, " _
                                & "tblInv.bitInvSerialType, tblInvRepackDocDT.strLocName, tblInvRepackDocDT.decUnitCost, tblInvRepackDocDT.decAmount, " _
                                & "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX))" _
                                & " FROM tblInvLocBin" _
                                & " WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvRepackDocDTBin WHERE tblInvRepackDocDTBin.strRepackDocID = tblInvRepackDocDT.strRepackDocID" _
                                & " AND tblInvRepackDocDTBin.intLineNo = tblInvRepackDocDT.intLineNo)" _
                                & " FOR XML PATH('')),1,1,''),'') AS strBinCode," _
                                & " ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX))" _
                                & " FROM tblInvLocBin" _
                                & " WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblInvRepackDocDTBin WHERE tblInvRepackDocDTBin.strRepackDocID = tblInvRepackDocDT.strRepackDocID" _
                                & " AND tblInvRepackDocDTBin.intLineNo = tblInvRepackDocDT.intLineNo)" _
                                & " FOR XML PATH('')),1,1,''),'') AS lngBinId" _
                                & " FROM tblInvRepackDocDT" _
                                & " INNER JOIN tblInv" _
                                & " ON tblInvRepackDocDT.strPartNumber = tblInv.strPartNumber" _
                                & " WHERE tblInvRepackDocDT.strRepackDocID = @SQDocNumber" _
                                & " ORDER BY tblInvRepackDocDT.intLineNo"

            Dim cCommSub As New SqlCommand(sqlcmSub, cn)
            ' Each command needs its own parameter, even though both use the same name and value.
            cm.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cCommSub.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            'Create new instance of database reader.
            Using sdr As SqlDataReader = cm.ExecuteReader()

                'Fill header fields.
                sdr.Read()

                lblDocNumber.Text = sdr.Item("strRepackDocID") 'Document Number
                ' A saved document number is not a Guid, so ClearForm replaces it with a fresh one
                ' afterwards.
                strTempGuid = sdr.Item("strRepackDocID") 'Temp GUID = Document Number
                lngJournalID = sdr.Item("lngJourID") 'Journal ID
                ' Column 2 is dteJournalDate. MinDate is lowered first because setting Value below
                ' MinDate throws.
                If CDate(sdr.Item(2)) < dtpDate.MinDate Then
                    dtpDate.MinDate = sdr.Item("dteJournalDate")
                End If
                dtpDate.Value = sdr.Item("dteJournalDate") 'Date
                txtComment.Text = sdr.Item("strComment") 'Comment
                nudOriginalWeight.Value = sdr.Item("decTotalWeightOriginal") 'Total Original Weight
                nudRepackagedWeight.Value = sdr.Item("decTotalWeightRepackaged") 'Total Repackaged Weight
                nudOriginalCost.Value = sdr.Item("decTotalCostOriginal") 'Total Original Cost
                nudRepackagedCost.Value = sdr.Item("decTotalCostRepackaged") 'Total Repackaged Cost
                'Select the Correct Department
                If IsDBNull(sdr.Item("intDept")) = False Then
                    For intCntr As Integer = 1 To cboDepartment.Items.Count - 1
                        ' Same numeric prefix rule as the default-department lookup; a
                        ' saved department missing from the list leaves the selection unchanged.
                        If CInt(Split(cboDepartment.Items(intCntr), " ")(0)) = CInt(sdr.Item("intDept")) Then
                            cboDepartment.SelectedIndex = intCntr
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0 'None Selected
                End If
                'Select the Correct Reason Code
                If IsDBNull(sdr.Item("strRepackagingReasonCode")) = False Then
                    For intCntr As Integer = 1 To cboReasonCode.Items.Count - 1
                        If CStr(cboReasonCode.Items(intCntr)) = CStr(sdr.Item("strRepackagingReasonCode")) Then
                            cboReasonCode.SelectedIndex = intCntr
                        End If
                    Next
                Else
                    cboReasonCode.SelectedIndex = 0 'None Selected
                End If
                ' The header reader must be closed before the detail reader opens on the same
                ' connection, since a SqlConnection normally allows only one open reader.
                sdr.Close()
            End Using
            ' Clear any existing rows.
            flxOriginalIItems.Rows.Count = 1
            flxRepackagedItems.Rows.Count = 1

            ' Turn off redraw while filling the grid.
            flxOriginalIItems.Redraw = False
            flxRepackagedItems.Redraw = False

            'Fill the Sub grid for original and repackaged items By
            'reading the Item information from the database

            Using sdrSub As SqlDataReader = cCommSub.ExecuteReader()

                Do While sdrSub.Read()
                    ' bitOriginalItem False sends the line to the repackaged grid; everything else
                    ' goes to the original grid.
                    If CBool(sdrSub.Item("bitOriginalItem")) = False Then
                        Dim Row As C1.Win.C1FlexGrid.Row = flxRepackagedItems.Rows.Add()
                        Row(1) = CStr(sdrSub.Item("strPartNumber"))
                        Row(3) = CStr(sdrSub.Item("strLocName"))
                        ' Columns 17 and 18 hold a second copy of the quantity and location
                        ' alongside columns 4 and 3.
                        Row(18) = CStr(sdrSub.Item("strLocName"))
                        Row(4) = CDec(sdrSub.Item("decQty"))
                        Row(17) = CDec(sdrSub.Item("decQty"))
                        Row(2) = CStr(sdrSub.Item("strDesc"))
                        Row(6) = CDec(sdrSub.Item("decWeight"))
                        Row(7) = CDec(sdrSub.Item("decTotalWeight"))
                        Row(11) = CBool(sdrSub.Item("bitInvSerialType"))
                        Row(8) = CDec(sdrSub.Item("decUnitCost"))
                        Row(9) = CDec(sdrSub.Item("decAmount"))
                        Row(19) = CStr(sdrSub.Item("strBinCode"))
                        ' Several bins arrive comma-joined and show as "<Multiple>". The full code
                        ' list stays in column 19 and the ids in column 16. No bins gives an empty
                        ' cell.
                        If CStr(sdrSub.Item("strBinCode")).Contains(",") Then
                            Row(5) = "<Multiple>"
                        Else
                            Row(5) = CStr(sdrSub.Item("strBinCode"))
                        End If
                        Row(16) = sdrSub.Item("lngBinId")
                    Else
                        Dim Row As C1.Win.C1FlexGrid.Row = flxOriginalIItems.Rows.Add()
                        Row(1) = CStr(sdrSub.Item("strPartNumber"))
                        Row(3) = CStr(sdrSub.Item("strLocName"))
                        Row(18) = CStr(sdrSub.Item("strLocName"))
                        Row(4) = CDec(sdrSub.Item("decQty"))
                        Row(17) = CDec(sdrSub.Item("decQty"))
                        Row(2) = CStr(sdrSub.Item("strDesc"))
                        Row(6) = CDec(sdrSub.Item("decWeight"))
                        Row(7) = CDec(sdrSub.Item("decTotalWeight"))
                        Row(11) = CBool(sdrSub.Item("bitInvSerialType"))
                        Row(8) = CDec(sdrSub.Item("decUnitCost"))
                        Row(9) = CDec(sdrSub.Item("decAmount"))
                        Row(19) = CStr(sdrSub.Item("strBinCode"))
                        If CStr(sdrSub.Item("strBinCode")).Contains(",") Then
                            Row(5) = "<Multiple>"
                        Else
                            Row(5) = CStr(sdrSub.Item("strBinCode"))
                        End If
                        Row(16) = sdrSub.Item("lngBinId")
                    End If
                Loop

                sdrSub.Close()
            End Using

            'Serial Numbers OIItems
            For CNTR As Integer = 1 To flxOriginalIItems.Rows.Count - 1
                If CBool(flxOriginalIItems(CNTR, 11)) Then

                    Dim sqlcmDTSs As String = "SELECT tblInvRepackDocDTSerial.*," _
                    & " ISNULL((SELECT TYP.intType" _
                    & " FROM tblInvRepackDocDT DTL" _
                    & " INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber" _
                    & " INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType" _
                    & " WHERE DTL.strRepackDocID = tblInvRepackDocDTSerial.strRepackDocID" _
                    & " AND DTL.intLineNo = tblInvRepackDocDTSerial.intLineNo),0)," _
                    & " ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = lngBinId),'') AS strBinCode" _
                    & " FROM tblInvRepackDocDTSerial" _
                    & " WHERE strRepackDocID = @SQDocNumber" _
                    & " AND intLineNo = @SQLineNo" _
                    & " AND bitOriginalItem = @SQbitOriginalItem" _
                    & " ORDER BY lngID"

                    ' One query per serialized row.
                    Dim CommDTSs As New SqlCommand(sqlcmDTSs, cn)
                    CommDTSs.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    ' The grid row is used as intLineNo. This holds only while original lines are
                    ' stored as 1..n in the order the detail query returned them.
                    CommDTSs.Parameters.AddWithValue("@SQLineNo", CNTR)
                    CommDTSs.Parameters.AddWithValue("@SQbitOriginalItem", True)

                    'Create a new collection.
                    oSerialNumbers = New clSerialNumbers

                    Using SdrDTSs As SqlDataReader = CommDTSs.ExecuteReader()

                        'Loop through each row of data.
                        Do While SdrDTSs.Read()
                            'Create and populate a new instance of clSerialNumber.
                            Dim oSrl As New clSerialNumber
                            oSrl.LineNumber = CNTR
                            ' Positional reads depend on the column order of
                            ' tblInvRepackDocDTSerial, because the query selects * ahead of its
                            ' two computed columns. Adding a table column shifts these indexes,
                            ' including 12 for the computed bin code.
                            oSrl.SerialNumber = SdrDTSs.Item(4)
                            oSrl.Location = flxOriginalIItems(CNTR, 3)
                            oSrl.Quantity = SdrDTSs.Item(5)
                            oSrl.Unit = SdrDTSs.Item(6)
                            oSrl.ExpiryDateExists = SdrDTSs.Item(7)
                            If SdrDTSs.Item(7) Then
                                oSrl.ExpiryDate = SdrDTSs.Item(8)
                            End If
                            oSrl.SerialLotType = SdrDTSs.Item(9)
                            'Checks if lngBinID is Null And fills in a 0
                            If IsDBNull(SdrDTSs.Item(10)) = True Then
                                oSrl.BinID = 0
                            Else
                                oSrl.BinID = SdrDTSs.Item(10)
                            End If
                            'Checks if lngBin is Null And fills in a space
                            If IsDBNull(SdrDTSs.Item(12)) = True Then
                                oSrl.Bin = ""
                            Else
                                oSrl.Bin = SdrDTSs.Item(12)
                            End If

                            'Add the serial number object to the collection.
                            oSerialNumbers.Add(oSrl)
                        Loop

                        SdrDTSs.Close()
                    End Using

                    'Update the UserData property of the flexgrid cell with the collection of serial numbers.
                    If oSerialNumbers.Count > 0 Then
                        flxOriginalIItems.Rows(CNTR).UserData = oSerialNumbers
                        flxOriginalIItems(CNTR, 10) = "Assigned" 'Set value displayed in grid.
                    ElseIf flxOriginalIItems(CNTR, 11) Then
                        flxOriginalIItems(CNTR, 10) = "Unassigned" 'Set value displayed in grid.
                    End If

                End If
            Next CNTR
            For CNTR As Integer = 1 To flxRepackagedItems.Rows.Count - 1
                If CBool(flxRepackagedItems(CNTR, 11)) Then
                    Dim sqlcmDTSs As String = "SELECT tblInvRepackDocDTSerial.*," _
                    & " ISNULL((SELECT TYP.intType" _
                    & " FROM tblInvRepackDocDT DTL" _
                    & " INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber" _
                    & " INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType" _
                    & " WHERE DTL.strRepackDocID = tblInvRepackDocDTSerial.strRepackDocID" _
                    & " AND DTL.intLineNo = tblInvRepackDocDTSerial.intLineNo),0)," _
                    & " ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = lngBinId),'') AS strBinCode" _
                    & " FROM tblInvRepackDocDTSerial" _
                    & " WHERE strRepackDocID = @SQDocNumber" _
                    & " AND intLineNo = @SQLineNo" _
                    & " AND bitOriginalItem = @SQbitOriginalItem" _
                    & " ORDER BY lngID"

                    Dim CommDTSs As New SqlCommand(sqlcmDTSs, cn)
                    CommDTSs.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    ' The repackaged line number is the grid row plus the original-grid data row
                    ' count, so stored lines must run originals first, then repackaged, numbered
                    ' from 1. For example, with 3 original rows (Rows.Count = 4), repackaged grid
                    ' row 1 is queried as intLineNo 4.
                    CommDTSs.Parameters.AddWithValue("@SQLineNo", CNTR + flxOriginalIItems.Rows.Count - 1)
                    CommDTSs.Parameters.AddWithValue("@SQbitOriginalItem", False)

                    'Create a new collection.
                    oSerialNumbers = New clSerialNumbers

                    Using SdrDTSs As SqlDataReader = CommDTSs.ExecuteReader()

                        'Loop through each row of data.
                        Do While SdrDTSs.Read()
                            'Create and populate a new instance of clSerialNumber.
                            Dim oSrl As New clSerialNumber
                            ' LineNumber is the repackaged grid row, not the intLineNo used in the
                            ' query above.
                            oSrl.LineNumber = CNTR
                            ' Same positional indexes as the original-item loop; both depend on
                            ' the serial table's column order.
                            oSrl.SerialNumber = SdrDTSs.Item(4)
                            oSrl.Location = flxRepackagedItems(CNTR, 3)
                            oSrl.Quantity = SdrDTSs.Item(5)
                            oSrl.Unit = SdrDTSs.Item(6)
                            oSrl.ExpiryDateExists = SdrDTSs.Item(7)
                            If SdrDTSs.Item(7) Then
                                oSrl.ExpiryDate = SdrDTSs.Item(8)
                            End If
                            oSrl.SerialLotType = SdrDTSs.Item(9)
                            'Checks if lngBinID is Null And fills in a 0
                            If IsDBNull(SdrDTSs.Item(10)) = True Then
                                oSrl.BinID = 0
                            Else
                                oSrl.BinID = SdrDTSs.Item(10)
                            End If
                            'Checks if lngBin is Null And fills in a space
                            If IsDBNull(SdrDTSs.Item(12)) = True Then
                                oSrl.Bin = ""
                            Else
                                oSrl.Bin = SdrDTSs.Item(12)
                            End If

                            'Add the serial number object to the collection.
                            oSerialNumbers.Add(oSrl)
                        Loop

                        SdrDTSs.Close()
                    End Using

                    'Update the UserData property of the flexgrid cell with the collection of serial numbers.
                    If oSerialNumbers.Count > 0 Then
                        flxRepackagedItems.Rows(CNTR).UserData = oSerialNumbers
                        flxRepackagedItems(CNTR, 10) = "Assigned" 'Set value displayed in grid.
                    ElseIf flxRepackagedItems(CNTR, 11) Then
                        flxRepackagedItems(CNTR, 10) = "Unassigned" 'Set value displayed in grid.
                    End If

                End If

            Next CNTR

            ' A loaded document is read-only. Disabling Record also means ClearForm later discards
            ' it without asking.
            LockDownAfterRecord()

            'Select the first row.
            If flxOriginalIItems.Rows.Count > 1 Then
                ' Only runs when at least one data row was loaded.
                flxOriginalIItems.Select(1, 3, True)
                flxOriginalIItems.Select(1, 1, True)
            End If

            If flxRepackagedItems.Rows.Count > 1 Then
                flxRepackagedItems.Select(1, 3, True)
                flxRepackagedItems.Select(1, 1, True)
            End If

            txtComment.Focus()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' ForceClear skips the discard prompt, so a failed load leaves a blank new document.
            ClearForm(True, True)
        Finally
            flxRepackagedItems.Redraw = True
            flxOriginalIItems.Redraw = True
            'Close database connection.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Do nothing.
            End Try
        End Try

    End Sub

#End Region

End Class
End Namespace
