' Handles the adjustment document's toolbar and grid commands: bulk label printing, approving or
' declining a document awaiting approval, switching the grid between quantity adjustment and
' revaluation columns, picking an account, inserting or deleting grid rows, and renumbering lot
' numbers. Label printing can first record the document through FileRecord, then builds one label
' entity per qualifying grid row and passes them to the bulk label printing dialog. Approval and
' decline hide or close this form and then refresh the approval list forms.
' UpdateSerialNumbersIfRequired reads lot settings through a SQL transaction supplied by its
' caller and rewrites the serial lists stored in each row's UserData in place. Row insert and
' delete pass a line number to CorrectRowNumberForAddDeleteRow so the grid's line numbering stays
' consistent.
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

    'Adjustment Doc type
#Region "Grid Configuration variables"
#End Region

#Region "Bin Selection and Qty Filling Code"

    'Inv Bin object to work with


    ''' <summary>
    ''' Used in the Bulk label printing functionality
    ''' Complex linq query - Dont delete - useful at other places too
    ''' </summary>
    Private Sub btnLabels_Click(ByVal sender As System.Object _
                                , ByVal e As System.EventArgs) Handles btnLabels.Click
        ' Runs only when no record operation is underway, because blnRecordInProgress and the
        ' "Record" tag on btnRecord form a re-entry guard shared with recording, so a click during
        ' FileRecord does nothing.
        If Not blnRecordInProgress AndAlso btnRecord.Tag() <> "Record" Then
            ' Row 0 is the header, so this requires at least one data row and a non-empty part
            ' number in column 1 of the first data row; an empty grid prints nothing.
            If Me.flxAdjustment.Rows.Count - 1 <> 0 AndAlso Me.flxAdjustment.Item(1, 1) IsNot Nothing AndAlso CStr(Me.flxAdjustment.Item(1, 1)).Length <> 0 Then
                ' An enabled Record button means the document is still unrecorded, so the user
                ' must agree to record it before any labels are printed.
                If btnRecord.Enabled Then
                    Try
                        Dim result As Integer
                        result = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If result = DialogResult.Yes Then
                            ' The flag and tag are set before FileRecord so that this handler, and
                            ' any other code that checks them, cannot start a second record while
                            ' this one runs.
                            blnRecordInProgress = True
                            btnRecord.Tag() = "Record"
                            Me.Cursor = Cursors.WaitCursor
                            Me.FileRecord()
                        Else
                            ' Answering No ends the handler without recording or printing.
                            Exit Sub
                        End If
                    Catch ex As Exception
                        ' An error from FileRecord is shown and printing is abandoned; the Finally
                        ' block still resets the flags before the exit takes effect.
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        ' The flags and cursor are always reset, so later clicks are not blocked.
                        Cursor = Cursors.Default
                        blnRecordInProgress = False
                        btnRecord.Tag() = ""
                    End Try

                    ' FileRecord reports its own errors and leaves btnRecord enabled when the
                    ' document was not recorded, so no labels print then.
                    If btnRecord.Enabled Then Exit Sub
                End If

                Try

                    ' The shared connection is opened only if it is not already open, and the
                    ' Finally block below closes it again.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim oFormsetSettings As New clFormsSets
                    Dim ReportSettings As String = oFormsetSettings.LBL

                    Dim lstLabelsPrinted As New List(Of LabelPrintingEntity)


                    ' The adjustment document number fills GRVDocNumber and the build date fills
                    ' both date fields; the order number, delivery note and the twelve custom
                    ' fields are left empty.
                    Dim _bulkPrintingData As New BulkPrintingData
                    _bulkPrintingData.GRVDocNumber = lblDocNumber.Text
                    _bulkPrintingData.PONumber = ""
                    _bulkPrintingData.GRVDate = dtpBuildDate.Value
                    _bulkPrintingData.ReqDate = dtpBuildDate.Value
                    _bulkPrintingData.DeliveryNoteNumber = ""
                    _bulkPrintingData.GRVField1 = ""
                    _bulkPrintingData.GRVField2 = ""
                    _bulkPrintingData.GRVField3 = ""
                    _bulkPrintingData.GRVField4 = ""
                    _bulkPrintingData.GRVField5 = ""
                    _bulkPrintingData.GRVField6 = ""
                    _bulkPrintingData.GRVField7 = ""
                    _bulkPrintingData.GRVField8 = ""
                    _bulkPrintingData.GRVField9 = ""
                    _bulkPrintingData.GRVField10 = ""
                    _bulkPrintingData.GRVField11 = ""
                    _bulkPrintingData.GRVField12 = ""
                    _bulkPrintingData.BarCode = 1

                    ' Walks every data row; a row gives a label only when it has a part number and
                    ' a quantity above zero in column 4, so rows with zero or negative quantities
                    ' print nothing.
                    For intLine As Integer = 1 To Me.flxAdjustment.Rows.Count - 1
                        With Me.flxAdjustment.Rows(intLine)
                            If Len(CStr(.Item(1))) > 0 And CDec(.Item(4)) > 0 Then
                                Dim oLabelPrinting As LabelPrintingEntity

                                oLabelPrinting = New LabelPrintingEntity()
                                oLabelPrinting.PartNumber = CStr(.Item(1))
                                oLabelPrinting.Description = CStr(.Item(2))
                                oLabelPrinting.Bin = CStr(.Item(6))
                                ' Column 15 holds the row's serial-tracked flag, the same flag
                                ' UpdateSerialNumbersIfRequired tests.
                                oLabelPrinting.InventorySerial = CBool(Me.flxAdjustment.Item(intLine, 15))
                                oLabelPrinting.Location = Me.cboLocation.Text
                                oLabelPrinting.Price = CDec(.Item(7))
                                Try
                                    ' CInt rounds to the nearest even integer, so 2.5 gives 2 and
                                    ' 3.5 gives 4; a quantity that cannot be converted falls back
                                    ' to one label.
                                    oLabelPrinting.RecdStockQty = (CInt(.Item(4)))
                                Catch ex As Exception
                                    oLabelPrinting.RecdStockQty = 1
                                End Try

                                ' The row's UserData carries its clSerialNumbers list, passed on
                                ' with the label; a row without one passes Nothing.
                                oLabelPrinting.SerialUserData = CType(flxAdjustment.Rows(intLine).UserData, clSerialNumbers)

                                ' Selects the entries of listInvBinExtRowID whose RowID equals
                                ' this row's primary key column, tying the label to that row's bin
                                ' allocations.
                                oLabelPrinting.BinQty = listInvBinExtRowID.Where(Function(p) p.RowID = .Item(GridColumns.colPrimaryKeyID)).ToList

                                lstLabelsPrinted.Add(oLabelPrinting)

                            End If
                        End With
                    Next

                    ' The dialog is modal, so the connection stays open until the user closes it
                    ' and the Finally block runs.
                    Dim frmBulkPrinting As New frmBulkLabelPrinting(True, lstLabelsPrinted, _bulkPrintingData, "Clear Qty")
                    frmBulkPrinting.ShowDialog()


                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                Finally
                    Try
                        ' Closing is wrapped in its own Try so a failure while closing cannot
                        ' replace an error already shown or escape the handler.
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try

                End Try


            End If
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Hides the form and disables both decision buttons before ButtonApproveClicked runs, so the
    ''' same document cannot be approved or declined again from here; the approval form is rebound
    ''' afterwards when it exists. The Finally block restores only the cursor, so an exception still
    ''' propagates to the caller.
    ''' </summary>
    Private Sub btnApprove_Click(ByVal sender As System.Object _
                                 , ByVal e As System.EventArgs) Handles btnApprove.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Hide()
            btnApprove.Enabled = False
            btnDecline.Enabled = False
            Me.ButtonApproveClicked(lblDocNumber.Text)
            If frmPODocsApproval IsNot Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Asks for a decline reason in a modal dialog; on OK the decline is stored through
    ''' DeclineTrackingDatarecord and this form closes, otherwise both buttons are re-enabled and
    ''' the form is shown again. After either outcome the documents awaiting the current user's
    ''' approval are reloaded.
    ''' </summary>
    Private Sub btnDecline_Click(ByVal sender As System.Object _
                                 , ByVal e As System.EventArgs) Handles btnDecline.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Both buttons are disabled first so a second decision cannot be started while the
            ' reason dialog is open.
            btnDecline.Enabled = False
            btnApprove.Enabled = False
            Dim frmDeclineReason As New frmReasonCodeSelectorBasic
            frmDeclineReason.txtUser.Text = mSystemVariables.PL_oCurrentUser.strUserName
            Dim dt As New DataTable
            ' Reason codes come from GetLimitsIR and are displayed by their strAuthReasonCode
            ' column.
            dt = GetLimitsIR.GetDeclineResaonCodes

            frmDeclineReason.cboAuthReason.DataSource = dt
            frmDeclineReason.cboAuthReason.DisplayMember = "strAuthReasonCode"
            frmDeclineReason.cboAuthReason.DisplayMember = "strAuthReasonCode"
            frmDeclineReason.txtUser.Text = mSystemVariables.PL_oCurrentUser.UserName
            frmDeclineReason.txtUser.Visible = True
            ' OK starts enabled only if binding the reason table left an item selected.
            If frmDeclineReason.cboAuthReason.SelectedIndex <> -1 Then
                frmDeclineReason.OK_Button.Enabled = True
            End If

            frmDeclineReason.StartPosition = FormStartPosition.CenterScreen
            ' The normal cursor is restored before the modal dialog opens so the user is not shown
            ' a wait cursor while choosing.
            Me.Cursor = Cursors.Default
            If frmDeclineReason.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' The selected reason's display text, not its index, is what gets stored with the
                ' decline.
                Me.DeclineTrackingDatarecord(lblDocNumber.Text _
                  , frmDeclineReason.cboAuthReason.Text)
                Me.Cursor = Cursors.Default
                Me.Close()
            Else
                btnApprove.Enabled = True
                btnDecline.Enabled = True
                Me.Show()
            End If
            ' This refresh runs whether the decline was confirmed or cancelled.
            Me.Cursor = Cursors.WaitCursor
            Dim clallinv As New ClPODocsForPOApproval
            Dim dtbAllInvDocs As New DataTable
            dtbAllInvDocs = clallinv.GetAllDocsForApproval(mSystemVariables.PL_oCurrentUser.UserName)
            ' Rebinds the grid on FrmPODocsAwaitingApproval with every document awaiting this
            ' user's approval.
            FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dtbAllInvDocs
            dtbAllInvDocs.Dispose()

            If frmPODocsApproval IsNot Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Both option buttons share this handler, so it fires for the button being cleared and the one
    ''' being checked; each branch sets the whole column layout, so running it twice gives the same
    ''' result. Revaluation hides the quantity (4), bin (6), price (7) and amount (13) columns and
    ''' shows columns 8 to 12; adjustment reverses that.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object _
                                   , ByVal e As System.EventArgs) Handles optRevaluation.CheckedChanged, optAdjustment.CheckedChanged
        If optRevaluation.Checked Then
            flxAdjustment.Cols.Item(4).AllowEditing = False
            flxAdjustment.Cols.Item(4).Visible = False

            flxAdjustment.Cols.Item(7).AllowEditing = False
            flxAdjustment.Cols.Item(7).Visible = False

            flxAdjustment.Cols.Item(6).Visible = False

            flxAdjustment.Cols.Item(8).Visible = True
            flxAdjustment.Cols.Item(9).Visible = True
            flxAdjustment.Cols.Item(11).Visible = True
            flxAdjustment.Cols.Item(10).Visible = True
            flxAdjustment.Cols.Item(12).Visible = True

            flxAdjustment.Cols.Item(13).AllowEditing = False
            ' The header cell in row 0 is renamed so column 13 reads differently in each mode.
            flxAdjustment.Item(0, 13) = "Adjusted Value"
            flxAdjustment.Cols.Item(13).Visible = False

        ElseIf optAdjustment.Checked Then

            flxAdjustment.Cols.Item(4).AllowEditing = True
            flxAdjustment.Cols.Item(4).Visible = True

            flxAdjustment.Cols.Item(7).AllowEditing = True
            ' In adjustment mode the cost columns 7 and 13 are editable but visible only to users
            ' whose InvShowItemCost setting is on.
            flxAdjustment.Cols.Item(7).Visible = (mSystemVariables.PL_oCurrentUser.InvShowItemCost)

            flxAdjustment.Cols.Item(6).Visible = True

            flxAdjustment.Cols.Item(8).Visible = False
            flxAdjustment.Cols.Item(9).Visible = False
            flxAdjustment.Cols.Item(11).Visible = False
            flxAdjustment.Cols.Item(10).Visible = False
            flxAdjustment.Cols.Item(12).Visible = False

            flxAdjustment.Cols.Item(13).AllowEditing = True
            flxAdjustment.Item(0, 13) = "Amount"
            flxAdjustment.Cols.Item(13).Visible = (mSystemVariables.PL_oCurrentUser.InvShowItemCost)
        End If


    End Sub


    ''' <summary>
    ''' Renumbers auto-created lot numbers on rows whose column 15 is true and column 14 reads
    ''' "Assigned", so lots issued on this document start at or after the item's stored next number
    ''' and do not overlap lots on earlier rows for the same part. SerialNumber values are rewritten
    ''' in place on each row's UserData list, and every lookup goes through trans.
    ''' </summary>
    Private Sub UpdateSerialNumbersIfRequired(ByVal trans As Data.SqlClient.SqlTransaction)
        With flxAdjustment
            For intLine As Integer = 1 To flxAdjustment.Rows.Count - 1
                If flxAdjustment.Item(intLine, 15) = True AndAlso CStr(flxAdjustment.Item(intLine, 14)) = "Assigned" Then

                    ' The first data row has no earlier rows to compare with, so it is checked
                    ' only against the next lot number stored for the item.
                    If intLine = 1 Then
                        Dim currentSerialLotList As clSerialNumbers
                        currentSerialLotList = CType(.Rows(intLine).UserData, clSerialNumbers)

                        ' SerialLotType 1 marks a lot list; an assigned row must hold at least one
                        ' entry because index 0 is read.
                        If currentSerialLotList(0).SerialLotType = 1 Then

                            Dim dtlatestLotNumberDetails As DataTable
                            ' The stored lot settings are looked up with the serial type of the
                            ' list's last entry and the part number from column 1.
                            dtlatestLotNumberDetails = clInvLotNumber.GetLatestNextLotNumber(currentSerialLotList(currentSerialLotList.Count - 1).InvSerialType, trans, flxAdjustment.Item(intLine, 1))

                            'is lot number automatically created ?
                            If dtlatestLotNumberDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                Dim intNumberPartOfLastScannedLot As Integer
                                intNumberPartOfLastScannedLot = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialLotList(0).SerialNumber, CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")))

                                ' Renumbering happens only when the first lot's number part is
                                ' below the stored next number. Example: next number 105, first
                                ' lot part 100, three entries: the lots become 105, 106 and 107; a
                                ' first lot part of 105 or more leaves the list unchanged.
                                If Not (dtlatestLotNumberDetails.Rows(0).Item("intNextLotNumber") <= intNumberPartOfLastScannedLot) Then
                                    'list emligible lot numbers that doesn't exist in GRV detail dables
                                    For intCurrentLot As Integer = 0 To currentSerialLotList.Count - 1
                                        Dim intCurrentLotAutoIncrementalNumberPartAutoIcrease As Integer

                                        ' Entry 0 takes the stored next number, and every later
                                        ' entry takes the previous entry's rewritten number part
                                        ' plus one, giving a gap-free sequence.
                                        If intCurrentLot = 0 Then
                                            'first deatil buil in the grv lot considred
                                            intCurrentLotAutoIncrementalNumberPartAutoIcrease = CInt(dtlatestLotNumberDetails.Rows(0).Item("intNextLotNumber"))
                                        Else
                                            'consier the next detail in the lot number grid
                                            intCurrentLotAutoIncrementalNumberPartAutoIcrease = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialLotList(intCurrentLot - 1).SerialNumber, CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")))
                                            intCurrentLotAutoIncrementalNumberPartAutoIcrease = intCurrentLotAutoIncrementalNumberPartAutoIcrease + 1
                                        End If

                                        currentSerialLotList.Item(intCurrentLot).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")), intCurrentLotAutoIncrementalNumberPartAutoIcrease)
                                    Next
                                End If

                            End If
                        End If
                    End If

                    ' For later rows, earlier rows with the same part and an "Assigned" status
                    ' decide the highest lot number part already used on this document.
                    If intLine > 1 Then
                        Dim strCurrentProductPN As String
                        strCurrentProductPN = CStr(flxAdjustment.Item(intLine, 1))

                        'advance through the linw untill current line is reached or the product PN is different from current line
                        'is current serilisable item same as the one in the previous line ?
                        Dim intMaxSerialPartPreviouslyScanntedForCurrentItem As Integer = 0
                        ' The value is overwritten on each match, so the last matching earlier row
                        ' wins, using its last list entry. Example: rows 1 and 3 are the same part
                        ' and row 3's last lot part is 12, so row 4 starts from 12.
                        For jLine As Integer = 1 To intLine - 1
                            'is yes find out what was the latest number part number (CAUTION THAT DE)
                            If strCurrentProductPN = flxAdjustment.Item(jLine, 1) _
                                AndAlso CStr(flxAdjustment.Item(jLine, 14)) = "Assigned" Then
                                Dim currentPreviousSerialLotList As clSerialNumbers
                                currentPreviousSerialLotList = CType(.Rows(jLine).UserData, clSerialNumbers)

                                'process only if the UserDataa contains lot numbers
                                If currentPreviousSerialLotList(0).SerialLotType = 1 Then
                                    Dim dtLatestLotNumberForCurrentItemCurrentLine As DataTable
                                    ' Column 1 of intLine equals column 1 of jLine here because of
                                    ' the match above, so the settings are those of the shared
                                    ' part.
                                    dtLatestLotNumberForCurrentItemCurrentLine = clInvLotNumber.GetLotNumberDetails(currentPreviousSerialLotList(currentPreviousSerialLotList.Count - 1).InvSerialType, trans, CStr(flxAdjustment.Item(intLine, 1)))

                                    If dtLatestLotNumberForCurrentItemCurrentLine.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                        Dim intFormatLotNumber As Integer
                                        intFormatLotNumber = CInt(dtLatestLotNumberForCurrentItemCurrentLine.Rows(0).Item("intFormat"))

                                        intMaxSerialPartPreviouslyScanntedForCurrentItem = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentPreviousSerialLotList(currentPreviousSerialLotList.Count - 1).SerialNumber, intFormatLotNumber)
                                    End If
                                End If

                            End If
                        Next

                        'start processing the line number intLine
                        Dim currentSerialLotList As clSerialNumbers
                        currentSerialLotList = CType(.Rows(intLine).UserData, clSerialNumbers)

                        'process only if the UserDataa contains lot numbers
                        If currentSerialLotList(0).SerialLotType = 1 Then
                            'auto increment if required
                            If intMaxSerialPartPreviouslyScanntedForCurrentItem <> 0 Then
                                Dim dtLatestLotNumberForCurrentItemCurrentLine As DataTable
                                dtLatestLotNumberForCurrentItemCurrentLine = clInvLotNumber.GetLotNumberDetails(currentSerialLotList(0).InvSerialType, trans, CStr(flxAdjustment.Item(intLine, 1)))

                                If dtLatestLotNumberForCurrentItemCurrentLine.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                    Dim intFormatLotNumber As Integer
                                    intFormatLotNumber = CInt(dtLatestLotNumberForCurrentItemCurrentLine.Rows(0).Item("intFormat"))

                                    Dim intNumberPartOfScannedLot As Integer
                                    intNumberPartOfScannedLot = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialLotList(0).SerialNumber, intFormatLotNumber)
                                    ' Renumbers only when the current row's first lot would not
                                    ' exceed the earlier maximum. Example: earlier maximum 12 and
                                    ' first lot part 10: the lots become 13, 14 and so on; a first
                                    ' lot part of 15 is kept.
                                    If intNumberPartOfScannedLot <= intMaxSerialPartPreviouslyScanntedForCurrentItem Then
                                        'list emligible lot numbers that doesn't exist in GRV detail dables
                                        For intCurrentLot As Integer = 0 To currentSerialLotList.Count - 1
                                            Dim intCurrentLotAutoincremntalNumberPartAutoIncrease As Integer

                                            If intCurrentLot = 0 Then
                                                ' The sequence continues one past the earlier rows'
                                                ' highest part, and each following entry adds one to
                                                ' its rewritten predecessor.
                                                intCurrentLotAutoincremntalNumberPartAutoIncrease = intMaxSerialPartPreviouslyScanntedForCurrentItem + 1
                                            Else
                                                intCurrentLotAutoincremntalNumberPartAutoIncrease = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentSerialLotList(intCurrentLot - 1).SerialNumber, intFormatLotNumber)
                                                intCurrentLotAutoincremntalNumberPartAutoIncrease = intCurrentLotAutoincremntalNumberPartAutoIncrease + 1
                                            End If

                                            currentSerialLotList.Item(intCurrentLot).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(intFormatLotNumber, intCurrentLotAutoincremntalNumberPartAutoIncrease)
                                        Next
                                    End If
                                End If
                            End If


                            'check if latest next lot number is in line with what iis in data recoed for the item in the current line
                            If intMaxSerialPartPreviouslyScanntedForCurrentItem = 0 Then
                                Dim currentLineSerialLotList As clSerialNumbers
                                currentLineSerialLotList = CType(.Rows(intLine).UserData, clSerialNumbers)

                                If currentLineSerialLotList(0).SerialLotType = 1 Then

                                    Dim dtlatestLotNumberDetails As DataTable
                                    dtlatestLotNumberDetails = clInvLotNumber.GetLatestNextLotNumber(currentLineSerialLotList(currentLineSerialLotList.Count - 1).InvSerialType, trans, flxAdjustment.Item(intLine, 1))

                                    'is lot number automatically created ?
                                    If dtlatestLotNumberDetails.Rows(0).Item("bitAutoCreateLotNumber") = True Then
                                        Dim intNumberPartOfLastScannedLot As Integer
                                        intNumberPartOfLastScannedLot = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentLineSerialLotList(0).SerialNumber, CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")))

                                        ' Same rule as for the first row: the lots move up only
                                        ' when the first lot's part is below the stored next
                                        ' number.
                                        If Not (dtlatestLotNumberDetails.Rows(0).Item("intNextLotNumber") <= intNumberPartOfLastScannedLot) Then
                                            'list emligible lot numbers that doesn't exist in GRV detail dables
                                            For intCurrentLot As Integer = 0 To currentLineSerialLotList.Count - 1
                                                Dim intCurrentLotAutoIncrementalNumberPartAutoIcrease As Integer

                                                If intCurrentLot = 0 Then
                                                    'first deatil buil in the grv lot considred
                                                    intCurrentLotAutoIncrementalNumberPartAutoIcrease = CInt(dtlatestLotNumberDetails.Rows(0).Item("intNextLotNumber"))
                                                Else
                                                    'consier the next detail in the lot number grid
                                                    intCurrentLotAutoIncrementalNumberPartAutoIcrease = clInvLotNumber.GetNumberPartFromCreatedLotNumber(currentLineSerialLotList(intCurrentLot - 1).SerialNumber, CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")))
                                                    intCurrentLotAutoIncrementalNumberPartAutoIcrease = intCurrentLotAutoIncrementalNumberPartAutoIcrease + 1
                                                End If

                                                currentLineSerialLotList.Item(intCurrentLot).SerialNumber = clInvLotNumber.AutoCreateLotNUmber(CInt(dtlatestLotNumberDetails.Rows(0).Item("intFormat")), intCurrentLotAutoIncrementalNumberPartAutoIcrease)
                                            Next
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Opens the account picker for service sets; on OK the picked account and department string
    ''' and its description fill the two text boxes, and a cancel leaves them unchanged.
    ''' </summary>
    Private Sub cmdFindAcct_Click(ByVal sender As System.Object _
                                  , ByVal e As System.EventArgs) Handles cmdFindAcct.Click
        Dim frmAcctPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.ServiceSets, False, False, "", "", Nothing, Date.MinValue, False, "", Nothing, False)
        If frmAcctPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctNumber.Text = frmAcctPicker.strPickedAcctDeptString
            txtAcctDesc.Text = frmAcctPicker.strPickedAccountDesc
        End If
    End Sub

#Region "Insert/Delete Row Above"
    ''' <summary>
    ''' Acts only while the grid is editable and a data row is current; a header-only grid gets its
    ''' first row through ValidateGridAddNewIfNeeded instead of an insert.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object _
                                                      , ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        If Me.flxAdjustment.AllowEditing Then
            If Me.flxAdjustment.Row >= 1 Then
                If flxAdjustment.Rows.Count = 1 Then
                    Me.ValidateGridAddNewIfNeeded()
                Else
                    ' Inserting at the current row index places the new row there and moves the
                    ' existing rows down by one.
                    Me.flxAdjustment.Rows.Insert(Me.flxAdjustment.Row)
                    Me.flxAdjustment.Select(Me.flxAdjustment.Row - 1, 1, True)
                End If
                ' Line numbers are then corrected from the current row onward, with True marking
                ' an added row.
                CorrectRowNumberForAddDeleteRow(Me.flxAdjustment.Row, True)
            End If
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object _
                                                 , ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If Me.flxAdjustment.AllowEditing Then
            If Me.flxAdjustment.Row >= 1 Then
                Dim intInitialLineNumberToWork As Integer
                ' The line number in column 19 is read before the row is removed, so renumbering
                ' can start from the deleted row's position.
                intInitialLineNumberToWork = CInt(Me.flxAdjustment.Item(Me.flxAdjustment.Row, 19))
                ' In revaluation mode deleting the only data row removes the whole document
                ' through mnuFileRemove; blnLastRowDelRemove is set only around PerformClick so
                ' that handler can tell the call came from here.
                If AdjustmentType = mEnums.PL_AdjustmentDocType.Revaluation AndAlso Me.flxAdjustment.Rows.Count = 2 Then
                    mnuFileRemove.Enabled = True
                    blnLastRowDelRemove = True
                    Me.mnuFileRemove.PerformClick()
                    blnLastRowDelRemove = False
                    ' The menu item was enabled just for this call and is disabled again if the
                    ' row is still there afterwards.
                    If Me.flxAdjustment.Rows.Count = 2 Then mnuFileRemove.Enabled = False
                    Exit Sub
                Else
                    ' Quantities are adjusted before the row is removed, because
                    ' AdjustQtyOnRowDelete takes the row index, which must still point at the
                    ' deleted row.
                    AdjustQtyOnRowDelete(Me.flxAdjustment.Row)
                    Me.flxAdjustment.Rows.Remove(Me.flxAdjustment.Row)
                End If
                ' A grid left with only the header row gets a new blank row.
                If Me.flxAdjustment.Rows.Count = 1 Then
                    Me.ValidateGridAddNewIfNeeded()
                End If
                If Me.flxAdjustment.Rows.Count = 2 Then
                    Me.flxAdjustment.Select(1, 3, True)
                End If

                'After rows are removed calcualte the totals
                Me.CalcTotals()

                Me.ValidateGridAddNewIfNeeded()
                ' Line numbers are corrected from the deleted row's original line number, with
                ' False marking a removal.
                Me.CorrectRowNumberForAddDeleteRow(intInitialLineNumberToWork, False)

            End If
        End If
    End Sub

#End Region

End Class
End Namespace
