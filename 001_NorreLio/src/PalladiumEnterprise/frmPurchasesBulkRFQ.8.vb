' Manages a bulk request-for-quotation form: it resets the form, loads a saved RFQ, locks it after
' recording and marks it as cleared. ClearForm puts every field back into an editable blank state,
' deletes documents filed under the current temporary key, reads the next RFQ number from
' tblLastIDs and issues a new key in strTempGuid. LoadDocument reads a saved RFQ's header, vendors
' and lines into four grids, sorts each line into outstanding or approved, and rebuilds the
' per-line dimension profiles. It then calls LockDownAfterRecord to make the entry fields
' read-only and open the approvals panel. RemoveDocument sets the header's cleared flag inside a
' transaction and then clears the form. All database work shares mSystemVariables.cn, which each
' method opens on demand and closes in its Finally block.
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form


#Region "Private Variables"
#End Region

    ''' <summary>
    ''' ForceClear skips the discard prompt. Returns False when the user answers No, or when reading
    ''' the next number fails, because Exit Function leaves the default False. Otherwise returns
    ''' True.
    ''' </summary>
    Friend Function ClearForm(ForceClear As Boolean) As Boolean

        'If what has been entered will be deleted, ask if deletion is fine

        If Not blnPosted And Not ForceClear Then
            ' Row 0 is skipped. A vendor row is checked only when its index is also below
            ' flxVendors.Rows.Count, which keeps the lookup in range when the vendor grid has
            ' fewer rows.
            For i = 1 To flxRequiredItems.Rows.Count - 1
                If Len(CStr(flxRequiredItems(i, 1))) > 0 OrElse (i < flxVendors.Rows.Count AndAlso Len(CStr(flxVendors(i, 1))) > 0) Then
                    ' Button2 (No) is the default, so pressing Enter keeps the transaction. The
                    ' first non-empty row triggers a single prompt, and Exit For stops any further
                    ' asking.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", _
                                                                   Application.ProductName, MessageBoxButtons.YesNo, _
                                                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    End If
                    Exit For
                End If
            Next
        End If

        'Check if record button is enabled - if so, delete any transactions for this ordernumber

        If btnRecord.Enabled And Not blnAdjusting And Not blnRecording Then
            ' Documents are searched by a document number equal to strTempGuid, so only those
            ' filed under the current temporary key are deleted. This runs only while the RFQ is
            ' unrecorded and no adjust or record is in progress.
            Dim oDAL As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Dim oDocs As New Global.Palladium.DAL.Document
            Dim oDocList As List(Of Global.Palladium.DAL.Document)
            oDocs.strDocumentNumber = strTempGuid
            oDocList = oDAL.Documents_Search(oDocs)
            For Each oDoc As Global.Palladium.DAL.Document In oDocList
                oDAL.Documents_Delete(oDoc.lngDocumentID.Value)
            Next
        End If

        'When form is called, clear it of all values, turn to default tab, enable the real tab
        TabControl1.SelectedTab = tpgItems

        ' The approvals area stays disabled until a document is recorded or loaded;
        ' LockDownAfterRecord reverses these settings.
        TabControl2.SelectedTab = tpgOutstanding
        pnlApprovals.Enabled = False
        lblApprovalNotAvailable.Visible = True

        cboDepartment.Enabled = True
        ' When blnAPDefDept is off, the department selection is left as it was.
        If blnAPDefDept Then
            If mSystemVariables.PL_oCurrentUser.APDefaultDepartment.Length > 0 Then
                For i As Integer = 1 To cboDepartment.Items.Count - 1
                    ' Each department entry's text up to the first space is read as a number.
                    ' Index 0 is skipped, and the last match wins.
                    If CInt(Split(CStr(cboDepartment.Items.Item(i)), " ")(0)) = CInt(mSystemVariables.PL_oCurrentUser.APDefaultDepartment) Then
                        cboDepartment.SelectedIndex = i
                    End If
                Next
            Else
                cboDepartment.SelectedIndex = 0
            End If
        End If

        'Set variables into known state
        blnRecordInProgress = False
        ' blnAdjusting is reset only after the deletion check above has read it.
        blnAdjusting = False

        'Resetting of values
        txtReference.Clear()
        txtReference.ReadOnly = False
        blnPosted = False
        txtNotes.ReadOnly = False
        txtNotes.Clear()
        txtAddInfo.Clear()
        txtAddInfo.ReadOnly = False
        btnRecord.Enabled = True
        btnAdjust.Enabled = False
        mnuFileRemove.Enabled = False
        cboDelLocations.Enabled = True
        cboDelLocations.SelectedIndex = 0
        txtShipTo.ReadOnly = False
        ' The notes box was cleared above and now receives the strAutoRFQ text as its starting
        ' value.
        txtNotes.Text = strAutoRFQ
        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        ' ResetDateCombo first sets the pickers to the wide PL_MinDate/PL_MaxDate bounds, then
        ' they are narrowed. DateTimePicker throws if a bound or value falls outside the current
        ' range, which is why bounds are set before values.
        ResetDateCombo()
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = mSysVariables.dteSessionDate

        dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
        ' Required date = session date + intReqDays, e.g. session date the 10th with intReqDays =
        ' 7 gives the 17th.
        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)

        ' Count 1 drops all data rows and count 2 adds one blank entry row, which is then
        ' selected.
        flxRequiredItems.Rows.Count = 1
        flxRequiredItems.Rows.Count = 2                                 'to ensure focus is retained on proper cell
        flxRequiredItems.Select(1, 1, True)

        flxVendors.Rows.Count = 1
        flxVendors.Rows.Count = 2                                       'to ensure focus is retained on proper cell
        flxVendors.Select(1, 1, True)

        'Get new document number, clear current value
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Returns MAX + 1, or 1 when no number exists (e.g. max 41 gives 42). The value is
            ' only read here; GetNextDocNumber formats it.
            Dim cmdDocNo As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRFQNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)

            'Get the highest document number from lastids table
            Using rdr As SqlClient.SqlDataReader = cmdDocNo.ExecuteReader
                rdr.Read()
                lngNextRFQNumber = CType(rdr(0), Long)
                rdr.Close()
            End Using

            'Get next document number to be used
            txtDocNumber.Text = GetNextDocNumber()

            ' Column 3 gets an ellipsis button only when at least one active dimension profile
            ' exists.
            Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(strDimProCode) FROM tblDimensionProfiles WHERE bitInactive = 0", mSystemVariables.cn)
            Dim dimProfileCount As Integer = CInt(cmd.ExecuteScalar)
            flxRequiredItems.Cols(3).ComboList = CStr(IIf(dimProfileCount = 0, "", "|..."))

        Catch ex As Exception

            ' On failure the grids are already reset, but the later resets and the new strTempGuid
            ' are skipped. The Finally block still closes the connection.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Function

        Finally
            'Close the connection
            Try
                ' Errors while closing are swallowed so they cannot replace the method's result.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        ' Dimension profiles from the previous document are discarded before the grids are reset a
        ' second time.
        DimensionsList.Clear()
        'if the flex has not been cleared of all values, then the datamap will be reset to its original values
        flxRequiredItems.Rows.Count = 1
        flxRequiredItems.Rows.Count = 2
        flxRequiredItems.AllowEditing = True
        flxRequiredItems.AllowDelete = True

        flxVendors.Rows.Count = 1
        flxVendors.Rows.Count = 2
        flxVendors.AllowEditing = True
        flxVendors.AllowDelete = True

        ' The approval grids keep only row 0, with no blank entry row, and flxApproved stays
        ' read-only.
        flxRequireApproval.Rows.Count = 1
        flxRequireApproval.AllowEditing = True
        flxRequireApproval.AllowDelete = True

        flxApproved.Rows.Count = 1
        flxApproved.AllowEditing = False
        flxApproved.AllowDelete = False


        ' A new key each time means the next ClearForm deletes only documents filed after this
        ' point.
        strTempGuid = Guid.NewGuid.ToString()

        txtReference.Focus()

        ' Focus was moved to the reference box above so the user can start a new entry.
        Return True
    End Function

    ''' <summary>
    ''' Setting blnPosted makes ClearForm skip its discard prompt. The order fields become read-only
    ''' while the approval grid becomes editable. LoadDocument may switch Remove and Adjust off
    ''' again afterwards for cleared documents.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        blnPosted = True
        cboDepartment.Enabled = False
        txtAddInfo.ReadOnly = True
        dtpDocDate.Enabled = False
        dtpReqDate.Enabled = False
        txtReference.ReadOnly = True
        cboDelLocations.Enabled = False
        txtShipTo.ReadOnly = True
        flxRequiredItems.AllowEditing = False
        flxRequiredItems.AllowDelete = False
        flxVendors.AllowEditing = False
        flxVendors.AllowDelete = False
        txtNotes.ReadOnly = True

        btnAdjust.Enabled = True
        btnRecord.Enabled = False

        pnlApprovals.Enabled = True
        lblApprovalNotAvailable.Visible = False

        ' The conversion choice is reset and btnConvertAP disabled; LoadDocument calls
        ' CheckConvertAllowed afterwards.
        cboConvertAP.SelectedIndex = 0
        flxRequireApproval.AllowEditing = True
        flxRequireApproval.AllowDelete = True
        btnConvertAP.Enabled = False

        TabControl1.SelectedTab = tpgApproved
        TabControl2.SelectedTab = tpgOutstanding

        ' The Remove menu follows the user's APPurchaseBulkRFQRemove permission.
        mnuFileRemove.Enabled = mSystemVariables.PL_oCurrentUser.APPurchaseBulkRFQRemove

        flxRequireApproval.Focus()

    End Sub


    ''' <summary>
    ''' To get next document number. 
    ''' </summary>
    ''' <returns>String value: Document Number</returns>
    ''' <remarks>Iss:18276</remarks>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' AddIncrement changes the stored lngNextRFQNumber itself, not just this call's result.
        lngNextRFQNumber += AddIncrement

        'Returns the number, joined with zeros as required
        Dim strTemp As String
        strTemp = ""
        ' Pads to nine digits: 42 gets seven zeros, giving RF-000000042, or RF-AB-000000042 when
        ' the user's RFQNumber is AB. A number of nine or more digits gets no padding.
        For i As Integer = 1 To 9 - Len(CStr(lngNextRFQNumber))
            strTemp = strTemp & "0"
        Next

        If Len(mSystemVariables.PL_oCurrentUser.RFQNumber) > 0 Then
            strTemp = mSystemVariables.PL_oCurrentUser.RFQNumber & "-" & strTemp
        End If
        GetNextDocNumber = "RF-" & strTemp & lngNextRFQNumber

    End Function

    ''' <summary>
    ''' Widens both pickers to the system-wide bounds so that later, narrower bounds and values can
    ''' be set without a range error.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpDocDate.MinDate = mSystemVariables.PL_MinDate
        dtpDocDate.MaxDate = mSystemVariables.PL_MaxDate
        dtpReqDate.MinDate = mSystemVariables.PL_MinDate
    End Sub

    ''' <summary>
    ''' DocNumber is matched against strOrdRFQDocID. If any step fails, the form is cleared instead
    ''' of being left half-loaded.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)

        Dim blnCleared As Boolean = False
        ' ClearForm deletes documents whose number equals strTempGuid, so the Catch block restores
        ' this earlier key before calling it, and ClearForm does not target the loaded document's
        ' number.
        Dim strPrevTempGuid As String = strTempGuid

        Try
            'Open connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Call ResetDateCombo()
            ' The document is flagged as posted before any grid changes.
            blnPosted = True

            ' All four grids are cut back to row 0; loaded rows are added below it.
            flxRequiredItems.Rows.Count = 1
            flxVendors.Rows.Count = 1
            flxRequireApproval.Rows.Count = 1
            flxApproved.Rows.Count = 1

            ' Header
            Dim cmdHdr As New SqlClient.SqlCommand("SELECT * FROM tblOrderDocRFQ WHERE strOrdRFQDocID = @SQDocNumber", mSystemVariables.cn)
            '' Details with Vendors
            Dim cmdDtl As New SqlClient.SqlCommand("SELECT tblOrderDocRFQDT.*, tblInv.strDimProCode " & _
                                                   "FROM tblOrderDocRFQDT INNER JOIN tblInv " & _
                                                   "ON tblOrderDocRFQDT.strPartNumber = tblInv.strPartNumber " & _
                                                   "WHERE tblOrderDocRFQDT.strOrdRFQDocID = @SQDocNumber " & _
                                                   "ORDER BY tblOrderDocRFQDT.intLineNo", mSystemVariables.cn)
            '' Vendors
            Dim cmdVen As New SqlClient.SqlCommand("SELECT tblOrderDocRFQVend.*, ISNULL((SELECT COUNT(tblOrderDocRFQDT.strVendName) FROM tblOrderDocRFQDT WHERE tblOrderDocRFQDT.strOrdRFQDocID = tblOrderDocRFQVend.strOrdRFQDocID AND tblOrderDocRFQDT.strVendName = tblOrderDocRFQVend.strVendName),0) " & _
                                                   "FROM tblOrderDocRFQVend " & _
                                                   "WHERE tblOrderDocRFQVend.strOrdRFQDocID = @SQDocNumber " & _
                                                   "ORDER BY tblOrderDocRFQVend.strVendName", mSystemVariables.cn)
            cmdHdr.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdDtl.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdVen.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Header Data
            Using rdrHdr As SqlClient.SqlDataReader = cmdHdr.ExecuteReader
                ' Header columns are read by ordinal from SELECT *, so the column order of
                ' tblOrderDocRFQ matters. If no header row exists, reading throws and the Catch
                ' path runs.
                rdrHdr.Read()

                txtDocNumber.Text = CStr(rdrHdr(0))
                ' strTempGuid becomes the document number, so documents filed under this RFQ are
                ' found under its number.
                strTempGuid = CStr(rdrHdr(0))
                dtpDocDate.Value = CDate(rdrHdr(2))
                dtpReqDate.Value = CDate(rdrHdr(3))
                txtShipTo.Text = CStr(rdrHdr(5))
                txtNotes.Text = CStr(rdrHdr(6))
                ' bitCleared is the flag RemoveDocument sets; it is used after lock-down to
                ' disable Remove and Adjust.
                blnCleared = CBool(rdrHdr(9)) ' Posted to A/P process
                ' A null department selects index 0; otherwise the department is matched the same
                ' way as in ClearForm.
                If Not rdrHdr.IsDBNull(10) Then
                    For i As Integer = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items.Item(i)), " ")(0)) = CType(rdrHdr(10), Integer) Then
                            cboDepartment.SelectedIndex = i
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If
                txtAddInfo.Text = CStr(rdrHdr(11))
                txtReference.Text = CStr(rdrHdr(12))

                rdrHdr.Close()
            End Using

            ' Built as value2<TAB>value3| for each vendor, e.g. V1<TAB>Name A|V2<TAB>Name B|. Key
            ' column 0 of the MultiColumnDictionary fills the dropdown for the approval grid's
            ' column 4.
            Dim tempDatamapForOutstanding As String = ""
            ' Redraw is turned off during the bulk add; the Finally block turns it back on even
            ' after a failure.
            flxVendors.Redraw = False
            flxRequireApproval.Redraw = False
            Using rdrVen As SqlClient.SqlDataReader = cmdVen.ExecuteReader

                While rdrVen.Read()
                    Dim newRow As Row = flxVendors.Rows.Add()
                    ' Column 6 is the subquery's count of lines naming this vendor, so column 0 is
                    ' filled only for vendors that appear on at least one line.
                    If CInt(rdrVen(6)) > 0 Then
                        newRow.Item(0) = CInt(rdrVen(1))
                    End If
                    newRow.Item(1) = CStr(rdrVen(2))
                    newRow.Item(2) = CStr(rdrVen(3))
                    newRow.Item(3) = CStr(rdrVen(4))
                    newRow.Item(4) = CStr(rdrVen(5))
                    tempDatamapForOutstanding += CStr(rdrVen(2)) & vbTab & CStr(rdrVen(3)) & "|"
                End While

                rdrVen.Close()
            End Using
            'create and add datamap
            flxRequireApproval.Cols(4).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(tempDatamapForOutstanding, 0, False)

            flxRequiredItems.Redraw = False
            flxApproved.Redraw = False
            Using rdrDtl As SqlClient.SqlDataReader = cmdDtl.ExecuteReader

                While rdrDtl.Read()

                    Dim newRow As Row = flxRequiredItems.Rows.Add()

                    ' Column 7 decides both where the line goes and whether column 0 shows column
                    ' 1.
                    If CBool(rdrDtl(7)) Then ' Entered By User
                        newRow.Item(0) = CInt(rdrDtl(1))
                    End If
                    newRow.Item(1) = CStr(rdrDtl(2))
                    newRow.Item(2) = CStr(rdrDtl(3))
                    newRow.Item(3) = CDec(rdrDtl(4))
                    ' Column 4 keeps the line number that the dimension lookup below uses as its
                    ' key.
                    newRow.Item(4) = CInt(rdrDtl(1))
                    newRow.Item(5) = CInt(rdrDtl(5))
                    newRow.Item(6) = CStr(rdrDtl(13))   'Dept select 
                    newRow.Item(7) = CStr(rdrDtl(14))   'Location
                    If Not CBool(rdrDtl(7)) Then 'If entered by user =False -> Outstanding as there are no vendors.

                        Dim newRowOtst As Row = flxRequireApproval.Rows.Add()

                        newRowOtst.Item(1) = CStr(rdrDtl(2))
                        newRowOtst.Item(2) = CStr(rdrDtl(3))
                        newRowOtst.Item(3) = CDec(rdrDtl(4))
                        ' Null vendor fields become empty strings, since CStr on DBNull would
                        ' throw.
                        If Not rdrDtl.IsDBNull(6) Then
                            newRowOtst.Item(4) = CStr(rdrDtl(6))
                        Else
                            newRowOtst.Item(4) = ""
                        End If
                        If Not rdrDtl.IsDBNull(8) Then
                            newRowOtst.Item(5) = CStr(rdrDtl(8))
                        Else
                            newRowOtst.Item(5) = ""
                        End If

                        newRowOtst.Item(6) = CDec(rdrDtl(9))
                        newRowOtst.Item(7) = CDec(rdrDtl(10))
                        ' Reader columns 12 and 11 go into grid columns 8 and 9 in that order.
                        newRowOtst.Item(8) = CDec(rdrDtl(12))
                        newRowOtst.Item(9) = CDec(rdrDtl(11))
                        newRowOtst.Item(10) = CInt(rdrDtl(5))     ' Line No
                        ' Outstanding rows also carry column 1 in grid column 11.
                        newRowOtst.Item(11) = CInt(rdrDtl(1))

                    Else
                        Dim newRowAppr As Row = flxApproved.Rows.Add()
                        newRowAppr.Item(0) = CInt(rdrDtl(1))
                        newRowAppr.Item(1) = CStr(rdrDtl(2))
                        newRowAppr.Item(2) = CStr(rdrDtl(3))
                        newRowAppr.Item(3) = CDec(rdrDtl(4))

                        If Not rdrDtl.IsDBNull(6) Then
                            newRowAppr.Item(4) = CStr(rdrDtl(6))
                        Else
                            newRowAppr.Item(4) = ""
                        End If

                        If Not rdrDtl.IsDBNull(8) Then
                            newRowAppr.Item(5) = CStr(rdrDtl(8))
                        Else
                            newRowAppr.Item(5) = ""
                        End If

                        newRowAppr.Item(6) = CDec(rdrDtl(9))
                        newRowAppr.Item(7) = CDec(rdrDtl(10))
                        newRowAppr.Item(8) = CDec(rdrDtl(12))
                        newRowAppr.Item(9) = CDec(rdrDtl(11))
                        newRowAppr.Item(10) = CInt(rdrDtl(5))     ' Line No
                    End If

                End While
                rdrDtl.Close()
            End Using

            ''Loading Dimensions for Current Document
            DimensionsList.Clear()
            ' One query per line. Lines without dimension rows get no profile, and their column 8
            ' is left unset.
            For i As Integer = 1 To flxRequiredItems.Rows.Count - 1
                Dim cmd As New SqlClient.SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQstrInvPDocID AND intDocLineNo = @SQintDocLineNo", mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQstrInvPDocID", DocNumber)
                cmd.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxRequiredItems(i, 4)))
                Using rdrDim As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If rdrDim.HasRows Then
                        ' The new Guid in column 8 links the grid row to its LineDimensionProfile
                        ' through DocGUID.
                        flxRequiredItems(i, 8) = Guid.NewGuid() 'Get New CheckSum
                        Dim oDimPro As New LineDimensionProfile
                        oDimPro.DocGUID = CType(flxRequiredItems(i, 8), Guid)
                        With rdrDim
                            While .Read
                                Dim oDim As New Dimensions
                                oDim.LineNo = CInt(rdrDim(0))
                                oDim.ColNo = CInt(rdrDim(1))
                                oDim.Value = CDec(rdrDim(2))
                                oDim.ColHeading = CStr(rdrDim(3))
                                oDim.Visible = CBool(rdrDim(4))
                                oDim.AllowEditing = CBool(rdrDim(5))
                                oDimPro.ProfileItems.Add(oDim)
                            End While
                            DimensionsList.Add(oDimPro)
                        End With
                    End If

                End Using
            Next

            ' Lock-down runs only after every grid is filled; cleared documents then lose Remove
            ' and Adjust.
            LockDownAfterRecord()

            If blnCleared Then
                mnuFileRemove.Enabled = False
                btnAdjust.Enabled = False
            End If
            txtNotes.Focus()

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            strTempGuid = strPrevTempGuid
            ' ClearForm(True) skips the prompt and leaves a blank form after the error.
            ClearForm(True)

        Finally
            'Close the connection
            flxRequiredItems.Redraw = True
            flxVendors.Redraw = True
            flxRequireApproval.Redraw = True
            flxApproved.Redraw = True
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        ' Runs after the Finally block, so rows are resized whether the load succeeded or failed.
        ' CheckConvertAllowed then sets the conversion controls.
        flxRequiredItems.AutoSizeRows()
        flxVendors.AutoSizeRows()
        flxRequireApproval.AutoSizeRows()
        flxApproved.AutoSizeRows()
        CheckConvertAllowed()
    End Sub


    ''' <summary>
    ''' Does not delete rows. It sets bitCleared = 1 with today's date and the user, keyed on
    ''' txtDocNumber.Text, then force-clears the form. On failure the transaction is rolled back and
    ''' the form is left unchanged.
    ''' </summary>
    Private Sub RemoveDocument()

        Dim trnCancel As SqlClient.SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            trnCancel = mSystemVariables.cn.BeginTransaction

            ' Update Header

            Dim cmdHdr As New SqlClient.SqlCommand("UPDATE tblOrderDocRFQ " & _
                                                    "SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1 " & _
                                                    "WHERE strOrdRFQDocID = @SQDocNumber", mSystemVariables.cn, trnCancel)
            cmdHdr.Parameters.AddWithValue("@SQDate", Date.Today)
            cmdHdr.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmdHdr.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdHdr.ExecuteNonQuery()

            trnCancel.Commit()

        Catch exp As Exception

            Try
                If Not trnCancel Is Nothing Then
                    ' Rollback errors are swallowed so the original exception is still the one
                    ' shown.
                    trnCancel.Rollback()
                End If
            Catch
            End Try

            mSystemVariables.ErrorDialog.Show(exp, Me, False)
            ' Exit Sub skips ClearForm, while the Finally block still closes the connection.
            Exit Sub

        Finally

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        'Clear the form
        Call ClearForm(True)
    End Sub

End Class

End Namespace
