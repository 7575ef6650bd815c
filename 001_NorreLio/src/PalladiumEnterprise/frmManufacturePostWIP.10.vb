' Reloads a recorded work-in-progress document from SQL Server into the form's header controls and
' its part, inventory, labour, machinery and overhead grids, then locks the screen so the loaded
' record can only be viewed. LoadWIP reads the header first because the job number it fills drives
' the part-number query, then fills inventory lines, attaches serial-number collections to
' serial-tracked lines, and fills the remaining grids. It shares the connection cn, strTempGuid,
' lngJournalID and blnLoadComponent with the rest of the form. strTempGuid is set to the document
' id, which keys the file browser and drag-and-drop attachments to that document. GetNextDocNumber
' separately formats document numbers from the shared counter lngNextWIPNumber.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds AddIncrement to the shared counter before formatting, so a call with a non-zero
    ''' increment changes every later result as well. The number is left-padded with zeros to 9
    ''' digits, with the user's WPNumber and a dash inserted after "WP-" when it is not empty. With
    ''' counter 42 and WPNumber "A" the result is "WP-A-000000042", and with an empty WPNumber it is
    ''' "WP-000000042".
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        lngNextWIPNumber += AddIncrement
        Dim strNextDocNumber As String = ""
        ' Runs 9 minus the digit count times, so a 9-digit or longer counter gets no padding
        ' because the loop's upper bound is then below 1.
        For iCounter = 1 To 9 - Len(CStr(lngNextWIPNumber))
            strNextDocNumber = strNextDocNumber & "0"
        Next
        If Len(PL_oCurrentUser.WPNumber) > 0 Then
            strNextDocNumber = PL_oCurrentUser.WPNumber & "-" & strNextDocNumber
        End If
        GetNextDocNumber = "WP-" & strNextDocNumber & CStr(lngNextWIPNumber)
    End Function

    ''' <summary>
    ''' Disables every control that could add, delete or edit lines, and leaves image viewing,
    ''' centres and project enabled because they only display data. Any exception is shown in the
    ''' error dialog and is not rethrown to the caller.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        Try
            cmdFindJob.Enabled = False
            cboWorkCentre.Enabled = False
            dtpDocDate.Enabled = False
            ' The inventory tab is selected first so the grid that receives focus at the end is
            ' the visible one.
            tcJobComp.SelectedTab = tpgInventory

            btnInvAdd.Enabled = False
            btnInvDelete.Enabled = False
            btnAutoFillInv.Enabled = False
            btnAutoFillAllInv.Enabled = False
            btnViewImages.Enabled = True
            tsLabour.Enabled = False
            tsMachinery.Enabled = False
            tsOverhead.Enabled = False

            ' Turning off grid editing stops cell changes, while the disabled toolbars and buttons
            ' above stop rows being added or removed.
            flxInventory.AllowEditing = False
            flxLabour.AllowEditing = False
            flxMachinery.AllowEditing = False
            flxOverheads.AllowEditing = False

            ' Disabling Record stops the loaded document from being posted a second time.
            btnRecord.Enabled = False
            btnCenters.Enabled = True
            btnProject.Enabled = True

            SetFocusOnGrids(flxInventory, True)


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file browser as a modal dialog for WIP transactions, keyed by strTempGuid, so
    ''' after LoadWIP the files listed and added are those of the loaded document number.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFiles.Click
        Try
            Dim oFile As New frmFileBrowser
            oFile.TransactionType = frmFileBrowser.eTransactionTypes.MFWorkInProgress
            oFile.TransactionID = strTempGuid
            oFile.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Dropping files on Panel3 goes to the shared helper with the same strTempGuid key, and
    ''' btnFiles is passed along with it.
    ''' </summary>
    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub
    ''' <summary>
    ''' Drag-enter handling is delegated to the shared helper, which decides what the panel accepts.
    ''' </summary>
    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel3.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Fills the whole form from a stored document, and the order matters: header, job parts,
    ''' inventory, serial numbers, labour, machinery, overheads, then lock-down. On any failure it
    ''' shows the error and calls ClearForm(True), and the Finally block always restores grid
    ''' drawing, clears blnLoadComponent and closes the connection.
    ''' </summary>
    Friend Sub LoadWIP(ByVal DocNumber As String)

        Try

            ' Raised for the duration of the load and cleared in Finally whatever the outcome.
            blnLoadComponent = True

            ' Opens the shared connection only when it is not already open; Finally closes it
            ' again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Its @SQJBDocID parameter is bound only after the header has been read, because the
            ' value comes from the job number the header puts in txtJobNumber.
            Dim cmdJob As New SqlCommand("SELECT strPartNumber FROM tblManJobByProd WHERE strJBDocID = @SQJBDocID", cn)
            Dim cmdHeader As New SqlCommand("SELECT strWIPDocID, strJBDocID, strWCCode, dteJournalDate, lngJourID FROM tblManWIP " & _
                                    "WHERE strWIPDocID = @SQWIPDocID", cn)
            ' For each line, two FOR XML PATH subqueries join the line's bins into comma lists,
            ' and STUFF strips the leading comma. Bins 5 and 9 with codes A1 and B2 give
            ' strBinCode "A1,B2" and lngBinId "5,9", and ISNULL turns a line with no bins into an
            ' empty string. The LEFT JOIN keeps parts that have no serial type.
            Dim cmdInventory As New SqlCommand("SELECT tblManWIPCompInv.intLineNo, tblManWIPCompInv.strPartNumber, tblManWIPCompInv.strDesc, " & _
                                       "tblManWIPCompInv.strLocation, tblManWIPCompInv.decBOMQty, tblManWIPCompInv.decPostedQty, tblManWIPCompInv.decPostQty, " & _
                                       "tblManWIPCompInv.decPostedAmount, tblManWIPCompInv.decPostAmount, tblInv.bitInvSerialType, tblInv.strStockUnit, " & _
                                       "tblManWIPCompInv.strBOMNumber, tblManWIPCompInv.decReturnQty, " & _
                                       "ISNULL(tblInvSerialTypes.bitMethod,0)," & _
                                       "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX))" & _
                                       " FROM tblInvLocBin WHERE tblInvLocBin.lngId IN (SELECT lngBinId FROM tblManWIPCompInvBin WHERE tblManWIPCompInvBin.strWIPDocID = tblManWIPCompInv.strWIPDocID" & _
                                       " AND tblManWIPCompInv.intLineNo = tblManWIPCompInvBin.intLineNo) FOR XML PATH('')),1,1,''),'') AS strBinCode," & _
                                       " ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin" & _
                                       " WHERE tblInvLocBin.lngId IN" & _
                                       " (SELECT lngBinId FROM tblManWIPCompInvBin" & _
                                       " WHERE tblManWIPCompInvBin.strWIPDocID = tblManWIPCompInv.strWIPDocID" & _
                                       " AND tblManWIPCompInv.intLineNo = tblManWIPCompInvBin.intLineNo)" & _
                                       " FOR XML PATH('')),1,1,''),'') AS lngBinId " & _
                                       " FROM tblManWIPCompInv INNER JOIN tblInv ON tblManWIPCompInv.strPartNumber = tblInv.strPartNumber" & _
                                       " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                                       " WHERE tblManWIPCompInv.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompInv.intLineNo", cn)
            Dim cmdLabour As New SqlCommand("SELECT tblManWIPCompLab.strLabCode, tblManLabour.strDesc, tblManWIPCompLab.decVariableHours, tblManWIPCompLab.decVariableRate, " & _
                                    "tblManWIPCompLab.decSetupHours, tblManWIPCompLab.decSetupRate, tblManWIPCompLab.decBreakdownHours, tblManWIPCompLab.decBreakdownRate, " & _
                                    "tblManWIPCompLab.decAmount, tblManWIPCompLab.decPostedVariableHours, tblManWIPCompLab.decPostedSetupHours, " & _
                                    "tblManWIPCompLab.decPostedBreakdownHours, tblManWIPCompLab.decPostedAmount, tblManWIPCompLab.decPostVariableHours, " & _
                                    "tblManWIPCompLab.decPostSetupHours, tblManWIPCompLab.decPostBreakdownHours, tblManWIPCompLab.decPostAmount, " & _
                                    "tblManWIPCompLab.strBOMNumber, tblManWIPCompLab.decReturnVariableHours, tblManWIPCompLab.decReturnSetupHours, tblManWIPCompLab.decReturnBreakdownHours " & _
                                    "FROM tblManWIPCompLab INNER JOIN tblManLabour ON tblManWIPCompLab.strLabCode = tblManLabour.strLabCode " & _
                                    "WHERE tblManWIPCompLab.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompLab.intLineNo", cn)
            Dim cmdMachinery As New SqlCommand("SELECT tblManWIPCompMach.strMachCode, tblManMachinery.strDesc, tblManWIPCompMach.decVariableHours, tblManWIPCompMach.decVariableRate, " & _
                                    "tblManWIPCompMach.decSetupHours, tblManWIPCompMach.decSetupRate, tblManWIPCompMach.decBreakdownHours, tblManWIPCompMach.decBreakdownRate, " & _
                                    "tblManWIPCompMach.decAmount, tblManWIPCompMach.decPostedVariableHours, tblManWIPCompMach.decPostedSetupHours, " & _
                                    "tblManWIPCompMach.decPostedBreakdownHours, tblManWIPCompMach.decPostedAmount, tblManWIPCompMach.decPostVariableHours, " & _
                                    "tblManWIPCompMach.decPostSetupHours, tblManWIPCompMach.decPostBreakdownHours, tblManWIPCompMach.decPostAmount, " & _
                                    "tblManWIPCompMach.strBOMNumber, tblManWIPCompMach.decReturnVariableHours, tblManWIPCompMach.decReturnSetupHours, tblManWIPCompMach.decReturnBreakdownHours " & _
                                    "FROM tblManWIPCompMach INNER JOIN tblManMachinery ON tblManWIPCompMach.strMachCode = tblManMachinery.strMachCode " & _
                                    "WHERE tblManWIPCompMach.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompMach.intLineNo", cn)
            ' The LEFT JOIN on tblCenters keeps overhead lines that have no cost centre; for those
            ' lines the centre level columns come back null.
            Dim cmdOverheads As New SqlCommand("SELECT tblManWIPCompOverhead.intGLNumber, tblAccounts.strDesc, tblManWIPCompOverhead.intDept, tblManWIPCompOverhead.uidCenterID, tblManWIPCompOverhead.decAmount, tblManWIPCompOverhead.decPostedAmount, tblManWIPCompOverhead.decPostAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblManWIPCompOverhead.strBOMNumber, tblManWIPCompOverhead.decIssueAmount, tblManWIPCompOverhead.decReturnAmount " & _
                                       "FROM tblManWIPCompOverhead INNER JOIN tblAccounts ON tblManWIPCompOverhead.intGLNumber = tblAccounts.intGLNumber LEFT JOIN tblCenters ON tblManWIPCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                                       "WHERE tblManWIPCompOverhead.strWIPDocID = @SQWIPDocID ORDER BY tblManWIPCompOverhead.intLineNo", cn)

            ' The same document number is bound to each of the four queries that share the
            ' @SQWIPDocID name.
            cmdHeader.Parameters.AddWithValue("@SQWIPDocID", DocNumber)
            cmdInventory.Parameters.AddWithValue("@SQWIPDocID", DocNumber)
            cmdLabour.Parameters.AddWithValue("@SQWIPDocID", DocNumber)
            cmdMachinery.Parameters.AddWithValue("@SQWIPDocID", DocNumber)
            cmdOverheads.Parameters.AddWithValue("@SQWIPDocID", DocNumber)

            'Get the Header
            Using rd As SqlClient.SqlDataReader = cmdHeader.ExecuteReader
                ' The result of Read is not tested, so a missing header row makes rd(0) throw, and
                ' the Catch then clears the form.
                rd.Read()
                txtDocNumber.Text = rd(0)
                ' Keys file attachments to the loaded document id, for btnFiles_Click and
                ' Panel_DragDrop.
                strTempGuid = rd(0)
                txtJobNumber.Text = rd(1)
                ' Only the stored work centre is appended, and SelectedIndex 0 later picks it when
                ' the list held nothing before.
                cboWorkCentre.Items.Add(CStr(rd(2)))
                ' MinDate is lowered for an older journal date, because setting Value below
                ' MinDate makes the DateTimePicker throw.
                If CDate(rd(3)) < dtpDocDate.MinDate Then dtpDocDate.MinDate = rd(3)
                dtpDocDate.Value = rd(3)
                lngJournalID = rd(4)
                rd.Close()
            End Using

            cboWorkCentre.SelectedIndex = 0

            ' Setting the count to 1 keeps only the fixed header row and drops any rows from a
            ' previous load; the same is done for the other grids below.
            flxPartNum.Rows.Count = 1
            flxPartNum.Redraw = False

            cmdJob.Parameters.AddWithValue("@SQJBDocID", txtJobNumber.Text)
            Using rd As SqlClient.SqlDataReader = cmdJob.ExecuteReader
                While rd.Read
                    ' Each part number for the job is added to column 0 of a new row.
                    flxPartNum.Rows.Add().Item(0) = CStr(rd(0))
                End While
                rd.Close()
            End Using
            'Now get all the documents inventory lines
            flxInventory.Rows.Count = 1
            ' intRowId numbers rows 1, 2, 3 in read order in column 17, independent of the stored
            ' intLineNo in column 0.
            intRowId = 0
            flxInventory.Redraw = False
            Using rdInv As SqlClient.SqlDataReader = cmdInventory.ExecuteReader()
                While rdInv.Read
                    Dim objRow As C1.Win.C1FlexGrid.Row = flxInventory.Rows.Add()
                    intRowId += 1
                    objRow.Item(17) = intRowId
                    objRow.Item(0) = CInt(rdInv(0))
                    objRow.Item(1) = CStr(rdInv(11))
                    objRow.Item(2) = CStr(rdInv(1))
                    objRow.Item(3) = CStr(rdInv(2))
                    objRow.Item(4) = CStr(rdInv(3))
                    ' Column 20 keeps a second copy of the location beside the displayed one in
                    ' column 4.
                    objRow.Item(20) = CStr(rdInv(3))
                    objRow.Item(5) = CStr(rdInv(10))
                    objRow.Item(6) = CDec(rdInv(4))
                    objRow.Item(7) = CDec(rdInv(5))
                    objRow.Item(8) = CDec(rdInv(6))
                    objRow.Item(9) = CDec(rdInv(12))
                    objRow.Item(10) = CDec(rdInv(7))
                    objRow.Item(11) = CDec(rdInv(8))
                    ' Column 15 holds the serial-tracked flag that the serial loop below tests.
                    If rdInv(9) Then
                        objRow.Item(15) = CBool(rdInv(9))
                    Else
                        objRow.Item(15) = False
                    End If
                    'Put the right amount against the right component
                    If CDec(rdInv(6)) > 0 Then
                        objRow.Item(19) = CDec(rdInv(8))
                    Else
                        objRow.Item(19) = CDec(rdInv(12))
                    End If
                    ' Column 22 holds the full code list, while column 13 shows "<Multiple>"
                    ' whenever the list contains a comma and shows the single code or an empty
                    ' string otherwise.
                    objRow.Item(22) = CStr(rdInv("strBinCode")) 'Setting all Zone Bin Codes in the display item
                    If CStr(rdInv("strBinCode")).Contains(",") = True Then
                        objRow.Item(13) = "<Multiple>"
                    Else
                        objRow.Item(13) = CStr(rdInv("strBinCode"))
                    End If
                    objRow.Item(18) = CStr(rdInv("lngBinId")) 'Setting all Bin IDs in the hidden Bin IDs field
                End While
                rdInv.Close()
            End Using

            ' Runs only after every inventory row, including the bin id lists in column 18, has
            ' been filled.
            PrepareBinForAdjust() 'Setting UserData in Bin & Zone Codes, UserData will store the list of Bin IDs

            'Now for serial types
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                ' Only lines flagged as serial-tracked in column 15 query the serial table.
                If CBool(flxInventory(i, 15)) Then
                    ' Returns every stored serial row for one document line in lngID order, and
                    ' appends the line part's serial type name as the last column. A correlated
                    ' subquery finds that name, and ISNULL makes it an empty string when none is
                    ' found.
                    Dim cmdSerial As New SqlCommand("SELECT tblManWIPCompInvSerial.*, ISNULL((" & _
                                                    "SELECT DISTINCT TYP.strInvSerialType FROM tblManWIPCompInvSerial SRL INNER JOIN tblManWIPCompInv DTL ON SRL.strWIPDocID = DTL.strWIPDocID AND SRL.intLineNo = DTL.intLineNo " & _
                                                    "INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                                    "WHERE SRL.strWIPDocID = tblManWIPCompInvSerial.strWIPDocID AND SRL.intLineNo = tblManWIPCompInvSerial.intLineNo" & _
                                                    "),'') FROM tblManWIPCompInvSerial " & _
                                                    "WHERE strWIPDocID = @SQDocNumber AND intLineNo = @SQLineNo " & _
                                                    "ORDER BY lngID", cn)
                    cmdSerial.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    ' Binds the stored line number from column 0, not the grid row index.
                    cmdSerial.Parameters.AddWithValue("@SQLineNo", CType(flxInventory(i, 0), Integer))
                    ' A new collection is made for each line so that rows never share one serial
                    ' list.
                    oSerialNumbers = New clSerialNumbers
                    Using rdSerial As SqlClient.SqlDataReader = cmdSerial.ExecuteReader
                        While rdSerial.Read
                            Dim oSerial As New clSerialNumber
                            ' LineNumber records the grid row index i, whereas the query used the
                            ' stored line number.
                            oSerial.LineNumber = i
                            oSerial.SerialNumber = rdSerial(3)
                            oSerial.Quantity = rdSerial(4)
                            oSerial.Unit = CStr(rdSerial(5))
                            oSerial.ExpiryDateExists = CBool(rdSerial(7))
                            ' The expiry date is read only when the expiry flag is set, so a null
                            ' date on other rows is never converted.
                            If CBool(rdSerial(7)) Then
                                oSerial.ExpiryDate = CDate(rdSerial(8))
                            End If
                            oSerial.InvSerialType = CStr(rdSerial(11))
                            ' A null bin id is stored as 0.
                            If Not (IsDBNull(rdSerial(10))) Then
                                oSerial.BinID = CLng(rdSerial(10))
                            Else
                                oSerial.BinID = 0
                            End If
                            oSerial.SerialLotType = CInt(rdSerial(9))
                            oSerialNumbers.Add(oSerial)
                        End While
                        rdSerial.Close()
                    End Using
                    ' Attaches the collection to the row and marks it Assigned when serials were
                    ' found; otherwise a serial-tracked row shows Unassigned and keeps no
                    ' collection.
                    If oSerialNumbers.Count > 0 Then
                        flxInventory.Rows(i).UserData = oSerialNumbers
                        flxInventory(i, 14) = "Assigned"
                    Else
                        If CBool(flxInventory(i, 15)) Then
                            flxInventory(i, 14) = "Unassigned"
                        End If
                    End If
                End If
            Next

            'Now for labour
            flxLabour.Rows.Count = 1
            ' Labour columns hold the BOM number in 1, the code and description in 2 and 3, and
            ' the variable, setup and breakdown hours and rates in 4 to 9. Posted hours go in 10
            ' to 12, to-post hours in 13 to 15 and return hours in 19 to 21. Column 0 is left
            ' unset.
            flxLabour.Redraw = False
            Using rdLab As SqlClient.SqlDataReader = cmdLabour.ExecuteReader
                While rdLab.Read
                    Dim objRow As C1.Win.C1FlexGrid.Row = flxLabour.Rows.Add()
                    objRow(1) = CStr(rdLab(17))
                    objRow(2) = CStr(rdLab(0))
                    objRow(3) = CStr(rdLab(1))
                    objRow(4) = CDec(rdLab(2))
                    objRow(5) = CDec(rdLab(3))
                    objRow(6) = CDec(rdLab(4))
                    objRow(7) = CDec(rdLab(5))
                    objRow(8) = CDec(rdLab(6))
                    objRow(9) = CDec(rdLab(7))
                    objRow(10) = CDec(rdLab(9))
                    objRow(11) = CDec(rdLab(10))
                    objRow(12) = CDec(rdLab(11))
                    objRow(13) = CDec(rdLab(13))
                    objRow(14) = CDec(rdLab(14))
                    objRow(15) = CDec(rdLab(15))
                    ' The amount and posted amount go into columns 16 and 17 as strings, while the
                    ' post amount in 18 stays decimal.
                    objRow(16) = CStr(rdLab(8))
                    objRow(17) = CStr(rdLab(12))
                    objRow(18) = CDec(rdLab(16))
                    objRow(19) = CDec(rdLab(18))
                    objRow(20) = CDec(rdLab(19))
                    objRow(21) = CDec(rdLab(20))
                End While
                rdLab.Close()
            End Using

            'Now for machinery
            flxMachinery.Rows.Count = 1
            ' Machinery is filled with exactly the same column layout and reader ordinals as
            ' labour.
            flxMachinery.Redraw = False
            Using rdMach As SqlClient.SqlDataReader = cmdMachinery.ExecuteReader
                While rdMach.Read
                    Dim objRow As C1.Win.C1FlexGrid.Row = flxMachinery.Rows.Add()
                    objRow(1) = CStr(rdMach(17))
                    objRow(2) = CStr(rdMach(0))
                    objRow(3) = CStr(rdMach(1))
                    objRow(4) = CDec(rdMach(2))
                    objRow(5) = CDec(rdMach(3))
                    objRow(6) = CDec(rdMach(4))
                    objRow(7) = CDec(rdMach(5))
                    objRow(8) = CDec(rdMach(6))
                    objRow(9) = CDec(rdMach(7))
                    objRow(10) = CDec(rdMach(9))
                    objRow(11) = CDec(rdMach(10))
                    objRow(12) = CDec(rdMach(11))
                    objRow(13) = CDec(rdMach(13))
                    objRow(14) = CDec(rdMach(14))
                    objRow(15) = CDec(rdMach(15))
                    objRow(16) = CStr(rdMach(8))
                    objRow(17) = CStr(rdMach(12))
                    objRow(18) = CDec(rdMach(16))
                    objRow(19) = CDec(rdMach(18))
                    objRow(20) = CDec(rdMach(19))
                    objRow(21) = CDec(rdMach(20))
                End While
                rdMach.Close()
            End Using


            'Now for Overheads
            flxOverheads.Rows.Count = 1
            ' Overhead rows hold the BOM number in 1, the account in 2, its description in 3, the
            ' centre path in 4 and the amount in 5. The posted amount goes in 7 as a string, issue
            ' and return amounts in 8 and 9, and the post amount in 10.
            flxOverheads.Redraw = False
            Using rdOverheads As SqlClient.SqlDataReader = cmdOverheads.ExecuteReader
                While rdOverheads.Read
                    Dim objRow As C1.Win.C1FlexGrid.Row = flxOverheads.Rows.Add()
                    objRow(1) = CStr(rdOverheads(12))
                    ' With no department the raw GL number is shown; otherwise
                    ' GetAccountNumberForDisplay formats the GL number with the department.
                    If rdOverheads.IsDBNull(2) Then
                        objRow(2) = CStr(rdOverheads(0))
                    Else
                        objRow(2) = Global.NorreLio.Palladium.Common.Settings.mSysFunctions. _
                    GetAccountNumberForDisplay(CStr(rdOverheads(0)), CInt(rdOverheads(2)))
                    End If

                    objRow(3) = CStr(rdOverheads(1))

                    objRow(5) = CDec(rdOverheads(4))
                    objRow(7) = CStr(rdOverheads(5))
                    objRow(10) = CDec(rdOverheads(6))
                    objRow(8) = CDec(rdOverheads(13))
                    objRow(9) = CDec(rdOverheads(14))
                    Dim strCentre As String = ""
                    ' Builds the centre path from level 1, followed by a backslash and each
                    ' non-null level from 2 to 5. Levels "North" and "Sales" with the rest null
                    ' give "North\Sales". A line with no centre id leaves column 6 unset and
                    ' column 4 empty.
                    If Not rdOverheads.IsDBNull(3) Then
                        objRow(6) = rdOverheads(3)
                        strCentre = CStr(rdOverheads(7))
                        For i As Integer = 8 To 11
                            If Not rdOverheads.IsDBNull(i) Then
                                strCentre = strCentre & "\" & CStr(rdOverheads(i))
                            End If
                        Next
                    End If
                    objRow(4) = strCentre
                End While
                rdOverheads.Close()
            End Using

            ' Reselects the first work centre after all grids have been filled.
            cboWorkCentre.SelectedIndex = 0


            'Lock down screen display controls to not allow amendments
            LockDownAfterRecord()

            cmdFindJob.Focus()

        Catch ex As Exception
            ' Clears the form after a failure so that a half-loaded document is not left on
            ' screen.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
        Finally
            ' Grid drawing was switched off while rows were added and is always switched back on
            ' here, even when the load failed partway.
            flxPartNum.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True
            blnLoadComponent = False
            SetFocusOnGrids(flxInventory, True)
            Try
                ' Closes the connection, and any error from Close is swallowed so that the Finally
                ' block always completes.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
End Namespace
