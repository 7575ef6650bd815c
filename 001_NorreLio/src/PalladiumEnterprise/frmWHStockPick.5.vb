' Loads an existing pick ticket into the form: the header row fills the text boxes and dates, each
' detail line becomes a row of the flxSales grid, and serial or lot records are attached to every
' row flagged for them. Data flows in a fixed order: the header query, then the detail query that
' builds the grid, then one serial query per flagged row, which reads the grid columns written
' earlier. The method shares form-level state with the rest of the class, notably the connection
' cn, the row counter intRowId, blnIsPickingAllow and the serial collections. After the grid is
' built, it hands off to LoadBinItems, LoadBOMDoc and LockDownAfterRecord.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Views
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
    Inherits System.Windows.Forms.Form

    Friend Sub LoadStockPick(ByVal DocNumber As String)
        txtPTNumber.Text = DocNumber
        ' The document number doubles as the key for the attached-files lookup at the end of the
        ' method.
        strTempGuid = DocNumber
        Try
            Dim cmd As SqlCommand
            Dim cmdDT As SqlCommand
            Dim lngTotalPartNumbers As Integer
            Dim i As Integer
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Set before any query runs, so the form treats the record as posted even when a later
            ' step fails.
            blnPosted = True

            ' Keeps only the header row, so data rows start at index 1, the same numbering that
            ' intRowId and the later loop from 1 use.
            flxSales.Rows.Count = 1

            'Get header --------------------------------------------------------------------------------------------
            cmd = New SqlCommand("SELECT * FROM tblPickTickets WHERE strPkTkDocID = @SQDocNumber", cn)
            ' Columns are read by position below, so the select list order is a contract with the
            ' grid code: 8 serial flag, 9 serial/lot type, 10 dimension flag, 11 method flag, 12
            ' sell-from-stock, 13 picking bin (0 when none), 14 item type, 15 discount-tax flag.
            cmdDT = New SqlCommand("SELECT tblPickTicketsDT.strPkTkDocID, tblPickTicketsDT.intLineNo, " & _
                                   "tblPickTicketsDT.strPartNumber, tblPickTicketsDT.strLocation, " & _
                                   "tblPickTicketsDT.strPartDesc, tblPickTicketsDT.decQty, tblPickTicketsDT.decQtyPicked, " & _
                                   "tblPickTicketsDT.strUnit, tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType, " & _
                                   "ISNULL(tblInvSerialTypes.bitDimensionExist,0), ISNULL(tblInvSerialTypes.bitMethod,0), tblInv.decSellFromStock, " & _
                                   "ISNULL(lngBinID,ISNULL((SELECT lngID From tblInvLocBin WHERE tblPickTicketsDT.strLocation=tblInvLocBin.strLocName AND tblInvLocBin.bitPickingBin=1 AND tblInvLocBin.bitInactive=0 ),0)) AS PickingBin, tblInv.intType, tblOrderDocDT.bitDiscountTax " & _
                                   "FROM tblPickTickets INNER JOIN " & _
                                   "tblPickTicketsDT ON tblPickTickets.strPkTkDocID = tblPickTicketsDT.strPkTkDocID INNER JOIN " & _
                                   "tblInv ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber LEFT JOIN " & _
                                   "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType LEFT " & _
                                   "JOIN tblPickTicketsDTBin ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTBin.strPkTkDocID AND " & _
                                   "tblPickTicketsDTBin.intLineNo=tblPickTicketsDT.intLineNo AND bitPickingBin=1 INNER JOIN tblOrderDocDT ON tblOrderDocDT.strOrdDocID = tblPickTickets.strOrdDocID AND tblPickTicketsDT.intLineNo = tblOrderDocDT.intLineNo " & _
                                   "WHERE tblPickTicketsDT.strPkTkDocID = @SQDocNumber ORDER BY tblPickTicketsDT.intLineNo", cn)

            ' The text box was just set to DocNumber, so both queries filter on the same document.
            cmd.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)
            cmdDT.Parameters.AddWithValue("@SQDocNumber", txtPTNumber.Text)

            Using drSO As SqlDataReader = cmd.ExecuteReader
                ' The result of Read is not checked; when no header row exists, the column reads
                ' below raise an exception that ends in the Catch.
                drSO.Read()
                txtSONumber.Text = drSO(1)
                ' A DateTimePicker rejects a value below its MinDate, so the minimum is lowered
                ' first to let older documents load.
                If CDate(drSO(13)) < dtpDocDate.MinDate Then dtpDocDate.MinDate = drSO(13)
                dtpDocDate.Value = drSO(13)
                dtpRequested.Value = drSO(4)
                txtCustNumber.Text = drSO(6)
                txtCustInfo.Text = drSO(7)
                txtShipTo.Text = drSO(8)
                txtReference.Text = drSO(9)
                drSO.Close()
            End Using

            'POPULATE GRID
            flxSales.Redraw = False
            lngTotalPartNumbers = 0
            ' Grid columns filled per line: 0 and 15 line number, 1 part, 2 description, 3
            ' location, 4 ordered qty, 5 unit, 6 and 16 picked qty.
            Using drDT As SqlDataReader = cmdDT.ExecuteReader
                Do While drDT.Read
                    ' intRowId is not reset here; the lookups by intRowId below assume it equals
                    ' the index of the row just added.
                    intRowId += 1
                    With flxSales.Rows.Add()
                        .Item(15) = CInt(drDT(1))
                        .Item(0) = CInt(drDT(1))
                        .Item(1) = CStr(drDT(2))
                        .Item(3) = CStr(drDT(3))
                        .Item(2) = CStr(drDT(4))
                        .Item(4) = CDec(drDT(5))
                        .Item(5) = CStr(drDT(7))
                        .Item(6) = CDec(drDT(6))
                        ' A row needs serial assignment only when both the serial flag and the
                        ' method flag are set; column 9 carries that decision into the serial loop
                        ' further down.
                        If CBool(drDT(8)) And CBool(drDT(11)) Then
                            .Item(8) = "Unassigned"
                            .Item(9) = CBool(drDT(8))
                        Else
                            .Item(9) = False
                        End If
                        .Item(10) = CInt(drDT(9))
                        .Item(11) = CBool(drDT(10))
                        ' Stock quantity is the picked quantity times the sell-from-stock factor,
                        ' rounded to 4 places; for example, 3 picked × 2.5 gives 7.5.
                        .Item(12) = Math.Round(CDec(drDT(6)) * CDec(drDT(12)), 4)
                        .Item(13) = CDec(drDT(12))
                        .Item(16) = CDec(drDT(6))
                        .Item(18) = CLng(drDT(13)) 'lngBinID
                        .Item(19) = CInt(drDT(14)) 'intType
                        .Item(20) = CInt(drDT(15)) 'bitDiscountTax
                        ' Bin items are fetched for every item type except 5.
                        If CInt(flxSales.Item(intRowId, 19)) <> 5 Then
                            getAllBinItems(CStr(.Item(1)), CStr(.Item(3)), intRowId, "")
                        End If
                        ' Lines flagged with bitDiscountTax stay in the grid, which keeps the
                        ' indexes aligned, but are hidden.
                        If CBool(flxSales.Item(intRowId, 20)) Then
                            flxSales.Rows(intRowId).Visible = False
                        End If

                        ' Counts how often the location differs from the previous row's; for
                        ' locations A, A, B the count is 1.
                        If intRowId > 1 Then
                            If flxSales.Item((intRowId - 1), 3) <> .Item(3) Then
                                lngTotalPartNumbers += 1
                            End If
                        End If
                    End With
                Loop
                drDT.Close()
            End Using

            ' Any location change disables picking, which later stops adjustment records from
            ' being built. The flag is only ever cleared here, never set.
            If lngTotalPartNumbers > 0 Then blnIsPickingAllow = False

            ' A fresh adjustment collection per load, so records from a previously loaded ticket
            ' do not carry over.
            oSerialNumbersAdjusts = New clSerialNumbersAdjusts
            For i = 1 To flxSales.Rows.Count - 1
                If CBool(flxSales.Item(i, 9)) = True Then
                    Dim serialLotType As Integer
                    serialLotType = flxSales.Item(i, 10)
                    ' Column positions in this reader depend on the column order of
                    ' tblPickTicketsDTSerial.*, followed by the computed columns; the last one
                    ' combines a one-character status with the serial's document ID.
                    Dim cmdSerials As New SqlCommand("SELECT tblPickTicketsDTSerial.*, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, " &
                        "(SELECT strBinCode From tblInvLocBin WHERE lngID=tblPickTicketsDTSerial.lngBinID) As strBinCode, tblPickTicketsDT.strPartNumber,CASE WHEN intSerialLotType = 0 THEN ISNULL((SELECT CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = tblPickTicketsDT.strPartNumber AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber ), '') ELSE '' END " &
                        "FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                        "WHERE tblPickTicketsDTSerial.strPkTkDocID = @SQDocNumber AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)
                    cmdSerials.Parameters.AddWithValue("@SQDocNumber", DocNumber)
                    ' Column 15 holds the line number stored at grid load, used as the join key to
                    ' the serial rows.
                    cmdSerials.Parameters.AddWithValue("@SQLineNo", flxSales.Item(i, 15))
                    ' One collection per grid row; it is attached to that row's UserData only when
                    ' it ends up non-empty.
                    oSerialNumbers = New clSerialNumbers
                    Using drSerials As SqlDataReader = cmdSerials.ExecuteReader
                        Do While drSerials.Read
                            Dim oSerialNumber As New clSerialNumber
                            oSerialNumber.SerialNumber = drSerials(2)
                            oSerialNumber.Location = flxSales.Item(i, 3)
                            oSerialNumber.Quantity = drSerials(3)
                            oSerialNumber.Unit = drSerials(4)
                            oSerialNumber.ExpiryDateExists = drSerials(6)
                            If CBool(drSerials(6)) Then
                                oSerialNumber.ExpiryDate = drSerials(7)
                            End If
                            oSerialNumber.SerialLotType = serialLotType
                            oSerialNumber.DimensionExists = drSerials(9)
                            oSerialNumber.Dimension = drSerials(10)
                            oSerialNumber.Bin = drSerials(12)
                            oSerialNumber.BinID = drSerials(9)
                            oSerialNumber.LineNumber = drSerials(1)

                            ' Status details are read only for serial-type entries (type 0) that
                            ' have a status string, and only when the row's dimension flag is off.
                            If CInt(drSerials(8)) = 0 And CStr(drSerials(14)).Length > 0 And Not CBool(flxSales.Item(i, 11)) Then
                                ' The first character is the status digit; the rest of the string
                                ' is the document ID. For "4AB123", the status is 4, the displayed
                                ' part is "AB" and the document is "AB123". A value shorter than
                                ' three characters raises an exception that ends in the Catch.
                                Dim strSerialStatus As String = CStr(drSerials(14)).Substring(0, 3)
                                Dim strSerialSomeDoc As String = CStr(drSerials(14)).Substring(1)
                                Dim intSerialStatus As Integer
                                Dim StatusTmpDisp As String = ""
                                intSerialStatus = strSerialStatus.Substring(0, 1)
                                If strSerialStatus.Length > 0 Then
                                    StatusTmpDisp = strSerialStatus.Substring(1, 2)
                                    Dim StatusTmpCmp As Integer = 2
                                    ' LastDoc is left empty only when the status is 2 and the
                                    ' serial's document matches this ticket, ignoring case.
                                    If intSerialStatus <> StatusTmpCmp Or StrComp(DocNumber, strSerialSomeDoc, CompareMethod.Text) <> 0 Then
                                        oSerialNumber.LastDoc = StatusTmpDisp
                                    End If
                                End If
                                oSerialNumber.LastStatus = intSerialStatus
                            End If

                            oSerialNumbers.Add(oSerialNumber)

                            ' Adjustment copies are built only when picking is allowed and the row
                            ' has a picking bin; a bin of 0 means none was found for the location.
                            If blnIsPickingAllow Then
                                If CLng(flxSales.Item(i, 18)) <> 0 Then
                                    Dim oSerialNumberAdjust As New clSerialNumberAdjust
                                    oSerialNumberAdjust.SerialNumber = drSerials(2)
                                    oSerialNumberAdjust.Location = flxSales.Item(i, 3)
                                    oSerialNumberAdjust.Quantity = drSerials(3)
                                    oSerialNumberAdjust.Unit = drSerials(4)
                                    oSerialNumberAdjust.ExpiryDateExists = drSerials(6)
                                    If CBool(drSerials(6)) Then
                                        oSerialNumberAdjust.ExpiryDate = drSerials(7)
                                    End If
                                    oSerialNumberAdjust.SerialLotType = serialLotType
                                    oSerialNumberAdjust.DimensionExists = drSerials(9)
                                    oSerialNumberAdjust.Dimension = drSerials(10)
                                    oSerialNumberAdjust.Bin = drSerials(12)
                                    oSerialNumberAdjust.BinID = drSerials(9)
                                    ' Unlike the plain serial record, the adjustment record also
                                    ' carries the part number, because it is kept in one
                                    ' collection for all lines.
                                    oSerialNumberAdjust.PartNumber = drSerials(13)
                                    oSerialNumberAdjust.LineNumber = drSerials(1)

                                    ' Same status parsing as above, applied to the adjustment
                                    ' copy.
                                    If CInt(drSerials(8)) = 0 And CStr(drSerials(14)).Length > 0 And Not CBool(flxSales.Item(i, 11)) Then
                                        Dim strSerialStatus As String = CStr(drSerials(14)).Substring(0, 3)
                                        Dim strSerialSomeDoc As String = CStr(drSerials(14)).Substring(1)
                                        Dim intSerialStatus As Integer
                                        Dim StatusTmpDisp As String = ""
                                        intSerialStatus = strSerialStatus.Substring(0, 1)

                                        If strSerialStatus.Length > 0 Then
                                            StatusTmpDisp = strSerialStatus.Substring(1, 2)
                                            Dim StatusTmpCmp As Integer = 2
                                            If intSerialStatus <> StatusTmpCmp Or StrComp(DocNumber, strSerialSomeDoc, CompareMethod.Text) <> 0 Then
                                                oSerialNumberAdjust.LastDoc = StatusTmpDisp
                                            End If
                                        End If
                                        oSerialNumberAdjust.LastStatus = intSerialStatus
                                    End If
                                    oSerialNumbersAdjusts.Add(oSerialNumberAdjust)
                                End If
                            End If
                        Loop
                        drSerials.Close()
                    End Using
                    ' A flagged row with no stored serials is marked "Unassigned", and one with
                    ' any serials is marked "Assigned".
                    If oSerialNumbers.Count > 0 Then
                        flxSales.Rows(i).UserData = oSerialNumbers
                        flxSales.Item(i, 8) = "Assigned"
                    ElseIf CBool(flxSales.Item(i, 9)) Then
                        flxSales.Item(i, 8) = "Unassigned"
                    End If
                End If
            Next
            ' These steps run only after the grid and its serial data are complete, and they are
            ' skipped entirely if any earlier step throws.
            LoadBinItems()
            LoadBOMDoc(DocNumber, "SP")
            LockDownAfterRecord()
        Catch ex As Exception
            ' Any failure shows the error and clears the form. Exit Sub then skips the
            ' attached-files lookup, though the Finally block still runs.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True)
            Exit Sub
        Finally
            Try
                ' The connection state is used as a Boolean, so every state except Closed leads to
                ' a close; errors from closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
            ' Restores drawing whether loading succeeded or failed, since Redraw was turned off
            ' inside the Try.
            flxSales.Redraw = True
        End Try

        ' Runs only after a successful load, and sets up the files button for the document number
        ' kept in strTempGuid.
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
    End Sub
End Class
End Namespace
