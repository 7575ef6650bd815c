' Keeps the transfer grid and its four per-row bin lists in step, writes conversion results for
' branch transfer documents, loads company options, and handles the convert and label-print
' buttons. Grid column 18 holds each row's last known index, and the bin lists link to rows
' through intRowId, so renumbering must finish before anything reads those lists by row index, as
' label printing does. SetBranchTransferOrder depends on strTransType, strDocToConvert and
' _isFromBTOToBT, which the convert flow sets, and it clears _isFromBTOToBT at the end. The shared
' connection cn is opened on demand and closed again in Finally blocks.
Imports Palladium
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared]
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

#Region "BO Conversions"
    ''' <summary>
    ''' Renumbers every bin entry so its intRowId matches the current grid index after a row is
    ''' inserted or removed. Column 18 holds the index a row had before the change, which tells each
    ''' entry where its row was. Row 0 is skipped because the loops start at 1.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(row As Integer, isRowAdding As Boolean)
        'Corrects row numbers
        Try
            ' On deletion, entries for the removed row are dropped first so they cannot be moved
            ' onto a surviving row. The row argument is only used here.
            If Not isRowAdding Then
                listInvBinExtFromBinRowId.RemoveAll(Function(b) b.intRowId = row)
                listInvFromBinExt.RemoveAll(Function(b) b.intRowId = row)

                listInvBinExtToBinRowId.RemoveAll(Function(b) b.intRowId = row)
                listInvToBinExt.RemoveAll(Function(b) b.intRowId = row)

                ' Ascending order is needed on deletion because rows only move up, so oldId is
                ' never less than i. For example, when row 2 of 4 is deleted, the row that had
                ' index 3 now sits at index 2, so its entries move from 3 to 2 and then 4 moves to
                ' 3. Each target index has already been emptied by then.
                For i As Integer = 1 To flxTransfer.Rows.Count - 1
                    If Not String.IsNullOrWhiteSpace(CStr(flxTransfer(i, 0))) Then
                        ' A row whose column 18 is empty is taken to be at its recorded position,
                        ' so its entries keep their id.
                        Dim oldId As Integer = If(flxTransfer(i, 18) Is Nothing, i, CInt(flxTransfer(i, 18)))
                        If listInvFromBinExt IsNot Nothing Then
                            ' ToList takes a snapshot, so the entries are chosen before any of
                            ' them is retagged.
                            For Each b As DAL.InvBinExt In listInvFromBinExt.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If
                        If listInvBinExtFromBinRowId IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvBinExtFromBinRowId.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If

                        If listInvToBinExt IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvToBinExt.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If
                        If listInvBinExtToBinRowId IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvBinExtToBinRowId.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If

                        ' Stores the new index so the next add or delete starts from the current
                        ' layout.
                        flxTransfer(i, 18) = i
                    Else
                        ' A row with no part number in column 0 keeps no bin entries, so anything
                        ' tagged with its index is removed.
                        flxTransfer(i, 18) = i

                        listInvFromBinExt.RemoveAll(Function(a) a.intRowId = i)
                        listInvBinExtFromBinRowId.RemoveAll(Function(a) a.intRowId = i)

                        listInvToBinExt.RemoveAll(Function(a) a.intRowId = i)
                        listInvBinExtToBinRowId.RemoveAll(Function(a) a.intRowId = i)
                    End If
                Next
            Else
                ' Descending order is needed on insertion because rows only move down. For
                ' example, when a row is inserted at index 2 of 3, the old row 3 moves to 4 first
                ' and then the old row 2 moves to 3. Slot 2 is empty before the new row is
                ' handled, and a blank new row just clears index 2.
                For i As Integer = flxTransfer.Rows.Count - 1 To 1 Step -1
                    If Not String.IsNullOrWhiteSpace(CStr(flxTransfer(i, 0))) Then
                        Dim oldId As Integer = If(flxTransfer(i, 18) Is Nothing, i, CInt(flxTransfer(i, 18)))
                        If listInvFromBinExt IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvFromBinExt.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If
                        If listInvBinExtFromBinRowId IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvBinExtFromBinRowId.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If

                        If listInvToBinExt IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvToBinExt.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If
                        If listInvBinExtToBinRowId IsNot Nothing Then
                            For Each b As DAL.InvBinExt In listInvBinExtToBinRowId.Where(Function(a) a.intRowId = oldId).ToList()
                                b.intRowId = i
                            Next
                        End If

                        flxTransfer(i, 18) = i
                    Else
                        flxTransfer(i, 18) = i

                        listInvFromBinExt.RemoveAll(Function(a) a.intRowId = i)
                        listInvBinExtFromBinRowId.RemoveAll(Function(a) a.intRowId = i)

                        listInvToBinExt.RemoveAll(Function(a) a.intRowId = i)
                        listInvBinExtToBinRowId.RemoveAll(Function(a) a.intRowId = i)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller carries on with lists
            ' that may be only partly renumbered.
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs inside the caller's SQL transaction. For type 3 it takes the grid quantities off the
    ''' transfer order's open lines and closes the order header once it is complete. For type 4 it
    ''' marks the source transfer as cleared and links it to adjustmentNr. It then syncs allocations
    ''' and, for type 3, on-order quantities.
    ''' </summary>
    Private Sub SetBranchTransferOrder(requisitionNr As String, adjustmentNr As String, ByRef trans As SqlClient.SqlTransaction)

        If strTransType = 3 Then
            '//Branch Transfer Order
            Dim oSOLines As clSOConvert = New clSOConvert
            Dim oLines As clSOLines
            ' Only lines with a non-zero remaining quantity are loaded. The quantity columns are
            ' read twice so the stock quantities start equal to the ordered quantities.
            Dim oCmd As New SqlClient.SqlCommand("SELECT strPartNumber, intLineNo, decQty, decQtyRemaining, decQty AS decStockQty, decQtyRemaining AS decStockQtyRemain FROM tblInvTrfOrdDocDT " & _
                                                 "WHERE strInvTrfOrdDocID = @SQDocNumber AND decQtyRemaining <> 0", cn, trans)
            ' The order is found by strDocToConvert, not by the requisitionNr argument.
            oCmd.Parameters.AddWithValue("@SQDocNumber", strDocToConvert)

            Using rdr As SqlClient.SqlDataReader = oCmd.ExecuteReader

                Do While rdr.Read
                    oLines = New clSOLines
                    oLines.PartNumber = rdr(0)
                    oLines.LineNo = rdr(1)
                    oLines.QtyOriginal = rdr(2)
                    oLines.QtyRemaining = rdr(3)
                    oLines.SellFromStock = rdr(4)
                    oLines.SellQtyRemaining = rdr(5)
                    oSOLines.Add(oLines)
                Loop

                rdr.Close()
            End Using

            Dim frmBackOrders As New frmBackOrders(trans)

            For iRows As Integer = 1 To flxTransfer.Rows.Count - 1
                ' Column 21 holds the source line number and column 20 the source document. Only
                ' rows from the document being converted count, and the names are compared without
                ' regard to case.
                If flxTransfer(iRows, 21) IsNot Nothing Then
                    If Len(CStr(flxTransfer(iRows, 21))) > 0 AndAlso StrComp(strDocToConvert, CStr(flxTransfer(iRows, 20)), CompareMethod.Text) = 0 Then
                        Dim lineId As Integer
                        lineId = flxTransfer(iRows, 21)

                        ' A line that is not among the loaded open lines has been used up or
                        ' removed since the grid was filled. The exception stops the method before
                        ' any update is run.
                        If Not oSOLines.LineExists(lineId) Then
                            Throw New InvalidUserOperationException("One or more lines on the document being converted was already converted by another user while you were using it. Please press new and try again.")
                        End If

                        ' The grid quantity in column 2 is applied to both the invoice quantity
                        ' and the stock invoice quantity of the line.
                        oSOLines.SOLinesByLineNo(lineId).QtyONINVOICE = CDec(flxTransfer(iRows, 2))
                        oSOLines.SOLinesByLineNo(lineId).QtyONINVOICESTOCK = CDec(flxTransfer(iRows, 2))
                    End If
                End If
            Next

            ' Every loaded line is written back, including lines with no grid row, using the
            ' remaining quantity the line object reports after the grid quantities are applied.
            For Each oLines In oSOLines
                Dim cmdBukOrdUpdate As New SqlClient.SqlCommand("UPDATE tblInvTrfOrdDocDT SET decQtyRemaining = @SQdecQtyRemaining " & _
                                                                "WHERE strInvTrfOrdDocID = @SQDoc AND intLineNo = @SQLineNo", cn, trans)
                ' Rounding to two decimals keeps small fractional remainders out of
                ' decQtyRemaining.
                cmdBukOrdUpdate.Parameters.AddWithValue("@SQdecQtyRemaining", Math.Round(oLines.ReturnQtyRemaining, 2))
                cmdBukOrdUpdate.Parameters.AddWithValue("@SQDoc", strDocToConvert)
                cmdBukOrdUpdate.Parameters.AddWithValue("@SQLineNo", oLines.LineNo)

                cmdBukOrdUpdate.ExecuteNonQuery()
            Next
            ' The header is stamped and cleared only when the line collection reports the order
            ' complete, and strTrfDocID then links it to this transfer.
            If oSOLines.SOCompleted Then
                Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblInvTrfOrdDoc SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1, strTrfDocID = @SQstrTrfDocID " & _
                                                          "WHERE strInvTrfOrdDocID = @SQDocNumber", cn, trans)
                cmdUpdate.Parameters.AddWithValue("@SQDate", Date.Now)
                cmdUpdate.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmdUpdate.Parameters.AddWithValue("@SQDocNumber", strDocToConvert)
                cmdUpdate.Parameters.AddWithValue("@SQstrTrfDocID", adjustmentNr)

                cmdUpdate.ExecuteNonQuery()
            End If
        ElseIf strTransType = 4 Then
            '//Branch Transfer requisition
            Dim cmdCheck As New SqlClient.SqlCommand("SELECT bitCleared FROM tblInvTrfDoc WHERE strTrfDocID = @SQstrTrfDocID", cn, trans)
            cmdCheck.Parameters.AddWithValue("@SQstrTrfDocID", requisitionNr)

            ' If the transfer is already cleared, another conversion has consumed it, so
            ' processing stops before it is marked again.
            If CBool(cmdCheck.ExecuteScalar) Then
                Throw New InvalidUserOperationException("The Receipt you are trying to process is a conversion from a Branch Transfer and that document information cannot be found. The most likely explanation for this is another user has converted the document already while you were working on it.")
            Else
                Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblInvTrfDoc SET bitCleared = @SQbitCleared, " & _
                                                          " strTrfRecDocID = @SQstrTrfRecDocID WHERE strTrfDocID = @SQstrTrfDocID", cn, trans)
                cmdUpdate.Parameters.AddWithValue("@SQstrTrfRecDocID", adjustmentNr)
                cmdUpdate.Parameters.AddWithValue("@SQstrTrfDocID", requisitionNr)
                ' Setting bitCleared together with strTrfRecDocID links the source transfer to
                ' this receipt in one statement.
                cmdUpdate.Parameters.AddWithValue("@SQbitCleared", 1)

                cmdUpdate.ExecuteNonQuery()
            End If

        End If

        Dim oInvclalloclated As New clInvAllocated
        ' The last argument is True for a type 3 save that came through conversion and for every
        ' type 4 save. Only type 3 also resyncs on-order quantities.
        If (strTransType = 3 And _isFromBTOToBT) Or strTransType = 4 Then
            oInvclalloclated.SyncAllocated(trans, False, NorreLio.Palladium.Common.Settings.mEnums.PL_AllocationSource.SOCleared, requisitionNr, Nothing, True)
            If strTransType = 3 Then
                Dim oInvOnOrder As New clInvOnOrder()
                oInvOnOrder.SyncOnorder(trans, False, requisitionNr, Nothing, True)
            End If
        Else
            oInvclalloclated.SyncAllocated(trans, False, NorreLio.Palladium.Common.Settings.mEnums.PL_AllocationSource.SOCleared, requisitionNr, Nothing, False)
        End If

        ' Resetting the flag stops a later save that was not converted from being treated as a
        ' conversion.
        _isFromBTOToBT = False

    End Sub

#End Region

    ''' <summary>
    ''' Reads the first row of tblCoOpts into form fields. The FTP path, user id and password are
    ''' decrypted with SystemVariables.PL_EncryptKeyOwnership.
    ''' </summary>
    Private Sub GetPromtekConfiguration()
        Dim cmdGetPromtek As SqlClient.SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'load up promtek read options
            cmdGetPromtek = New SqlClient.SqlCommand("SELECT bitManPromtekRead, strPalladiumFTPPath, strPalladiumFTPUserId, " & _
                                                         "strPalladiumFTPPassword, strManPromtekLoc, " & _
                                                         "strCompCode, strManPromtekBinLoc FROM tblCoOpts", cn)

            Using rdrPromtek As SqlClient.SqlDataReader = cmdGetPromtek.ExecuteReader
                If rdrPromtek.HasRows Then
                    rdrPromtek.Read()
                    ' A null bitManPromtekRead turns the feature off and leaves the other fields
                    ' as they were.
                    If Not rdrPromtek.IsDBNull(0) Then
                        'read everything in, including encrypted
                        bitManPromtekRead = rdrPromtek("bitManPromtekRead")
                        strPalladiumFTPPath = EncryptionHelper.DecryptString(rdrPromtek("strPalladiumFTPPath"), SystemVariables.PL_EncryptKeyOwnership)
                        strPalladiumFTPUserId = EncryptionHelper.DecryptString(rdrPromtek("strPalladiumFTPUserId"), SystemVariables.PL_EncryptKeyOwnership)
                        strPalladiumFTPPassword = EncryptionHelper.DecryptString(rdrPromtek("strPalladiumFTPPassword"), SystemVariables.PL_EncryptKeyOwnership)
                        strManPromtekLoc = rdrPromtek("strManPromtekLoc")
                        ' A null bin location becomes an empty string, but the other text columns
                        ' are assigned directly.
                        If IsDBNull(rdrPromtek("strManPromtekBinLoc")) Then
                            strManPromtekBinLoc = ""
                        Else
                            strManPromtekBinLoc = rdrPromtek("strManPromtekBinLoc")
                        End If
                        strCompCode = rdrPromtek("strCompCode")
                    Else
                        bitManPromtekRead = False
                    End If
                End If

                rdrPromtek.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' The connection is closed even after an error, and failures while closing are ignored
            ' so they do not hide the first error.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

    Private Sub chkGoodsInTransit_CheckedChanged(sender As Object, e As EventArgs) Handles chkGoodsInTransit.CheckedChanged
        ' With goods in transit checked, the required date becomes editable and grid column 4 is
        ' hidden. Label printing reads column 4 as the bin.
        dtpRequiredDate.Enabled = chkGoodsInTransit.Checked
        flxTransfer.Cols(4).Visible = Not chkGoodsInTransit.Checked

    End Sub

    Private Sub mnuFileConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Try
            ' ClearForm returns False when the clear is refused, and then nothing is opened.
            If Not ClearForm(False, True) Then Return

            ' _isFromConvert is True only while the open and the grid check run, because Finally
            ' resets it. _isFromBTOToBT stays True until SetBranchTransferOrder clears it on save.
            _isFromConvert = True
            _isFromBTOToBT = _isFromConvert
            btnOpen.PerformClick()

            ' A type 4 conversion only allows recording and setting the date. Other types also
            ' unlock the header fields and grid editing.
            If strTransType = 4 Then
                btnRecord.Enabled = True
                dtpBuildDate.Enabled = True
            Else

                dtpBuildDate.Enabled = True
                txtComment.Enabled = True
                cboFromLoc.Enabled = True
                cboToLoc.Enabled = True
                chkGoodsInTransit.Enabled = True
                flxTransfer.AllowEditing = True
                cboDepartment.Enabled = True
                btnRecord.Enabled = True
            End If

            ValidateGridAddNewIfNeeded()
        Finally
            _isFromConvert = False
        End Try
    End Sub

    Private Sub btnLabels_Click(sender As Object, e As EventArgs) Handles btnLabels.Click
        ' The Tag value and the in-progress flag set below make a second click exit here while a
        ' record is running.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then
            Exit Sub
        Else
            ' Labels need at least one data row whose first row has a part number, and otherwise
            ' the click does nothing.
            If flxTransfer.Rows.Count - 1 <> 0 AndAlso flxTransfer(1, 0) IsNot Nothing AndAlso CStr(flxTransfer(1, 0)).Length <> 0 Then

                ' If Record is still enabled, the transfer is unsaved and must be recorded before
                ' labels print. If it is disabled, the transfer is already recorded and printing
                ' goes ahead.
                If btnRecord.Enabled Then
                    Try

                        If MessageBox.Show("This action will record the transaction. Do you wish to continue?",
                                           Application.ProductName,
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                            Exit Sub
                        End If
                        blnRecordInProgress = True
                        btnRecord.Tag = "Record"
                        Me.Cursor = Cursors.WaitCursor
                        FileRecord()
                        ' FileRecord shows its own errors and leaves Record enabled when nothing
                        ' was recorded, so no labels are printed then.
                        If btnRecord.Enabled Then Exit Sub

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        Exit Sub
                    Finally
                        Me.Cursor = Cursors.Default
                        blnRecordInProgress = False
                        btnRecord.Tag = ""
                    End Try
                End If
            Else
                Exit Sub
            End If
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim oFormsSets As New clFormsSets
            Dim liOptions As String
            liOptions = oFormsSets.LBL

            Dim lstLblPrinting As New List(Of LabelPrintingEntity)
            Dim oBulkPrintData As New BulkPrintingData
            oBulkPrintData.GRVDocNumber = lblDocNumber.Text
            oBulkPrintData.PONumber = ""
            oBulkPrintData.GRVDate = dtpBuildDate.Value
            oBulkPrintData.ReqDate = dtpBuildDate.Value
            oBulkPrintData.DeliveryNoteNumber = ""
            oBulkPrintData.GRVField1 = ""
            oBulkPrintData.GRVField2 = ""
            oBulkPrintData.GRVField3 = ""
            oBulkPrintData.GRVField4 = ""
            oBulkPrintData.GRVField5 = ""
            oBulkPrintData.GRVField6 = ""
            oBulkPrintData.GRVField7 = ""
            oBulkPrintData.GRVField8 = ""
            oBulkPrintData.GRVField9 = ""
            oBulkPrintData.GRVField10 = ""
            oBulkPrintData.GRVField11 = ""
            oBulkPrintData.GRVField12 = ""
            oBulkPrintData.BarCode = 1

            For iRows As Integer = 1 To flxTransfer.Rows.Count - 1
                Dim grdRow As Row = flxTransfer.Rows(iRows)
                ' Only rows with a description in column 1 and a positive quantity in column 2
                ' produce a label.
                If Len(CStr(grdRow(1))) > 0 And CDec(grdRow(2)) > 0 Then
                    Dim oLabelPrintingEntity As New LabelPrintingEntity
                    oLabelPrintingEntity.PartNumber = grdRow(0)
                    oLabelPrintingEntity.Description = grdRow(1)
                    oLabelPrintingEntity.Bin = grdRow(4)
                    oLabelPrintingEntity.InventorySerial = flxTransfer(iRows, 10)
                    oLabelPrintingEntity.Location = cboToLoc.Text
                    oLabelPrintingEntity.Price = grdRow(7)
                    ' CInt rounds the quantity, so 3.7 gives 4 labels. A value that cannot convert
                    ' gives one label.
                    Try
                        oLabelPrintingEntity.RecdStockQty = CInt(grdRow(2))
                    Catch ex As Exception
                        oLabelPrintingEntity.RecdStockQty = 1
                    End Try
                    oLabelPrintingEntity.SerialUserData = flxTransfer.Rows(iRows).UserData

                    ' Bins are matched by the current grid index. This works only because
                    ' CorrectRowNumberForAddDeleteRow keeps intRowId equal to the row's position.
                    oLabelPrintingEntity.BinQty = listInvBinExtFromBinRowId.Where(Function(b) b.intRowId = iRows).ToList

                    lstLblPrinting.Add(oLabelPrintingEntity)

                End If

            Next

            Dim frm As New frmBulkLabelPrinting(True, lstLblPrinting, oBulkPrintData, "Clear Qty")
            frm.ShowDialog()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

    End Sub

End Class
End Namespace
