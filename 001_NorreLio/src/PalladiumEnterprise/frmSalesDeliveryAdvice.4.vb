' Handles the menu and toolbar commands of the sales delivery advice form: stepping to the next
' document, opening the price check and forms setup, recording, adjusting, removing, and
' converting a sales order. Each handler opens the shared connection cn only when it is needed and
' closes it in a Finally that ignores its own errors. Adjusting is the longest path. It gets
' approval when the current user lacks adjustment rights and refuses closed periods and converted
' documents. It then unlocks the form and rebuilds each grid row's stock, tax, serial and bin data
' before recalculating totals. The handlers share form state such as blnPosted, blnAdjusting,
' txtDocNumber and the flxSales grid, where column 1 holds the part number and column 3 the
' location.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.ERPReports
Imports NorreLio.Palladium.Common.Logs

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

#Region "Menu Event Handling"

    ''' <summary>
    ''' Moves to the uncleared document whose ID sorts next after the one shown. Any exception
    ''' raised in the block is reported with the same "No further documents found" message.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click

        Dim cmdToExecute As SqlCommand
        Dim strNext As String

        Try

            'Open the connection if it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' MIN over IDs greater than the current text uses string ordering, so the result is
            ' the next ID in collation order rather than the next number.
            cmdToExecute = New SqlCommand("SELECT MIN(strOrdDADocID) FROM tblOrderDocDA INNER JOIN tblCustomers ON tblOrderDocDA.strCustName = tblCustomers.strCustName WHERE strOrdDADocID > @SQDocNumber AND bitCleared = 0", cn)

            ' Outside tools mode, the search is limited to customer categories the user may see. A
            ' category with no rows in tblCustomerCatSec is open to everyone. A category with rows
            ' is visible only if one of them names the current user.
            If MainForm.blnBPToolsMode = False Then
                cmdToExecute.CommandText += " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory " & _
                    "WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), " & _
                    "0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmdToExecute.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmdToExecute.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The lookup runs before ClearForm, so it uses the document number as it stood before
            ' the form is cleared.
            strNext = cmdToExecute.ExecuteScalar()

            ' If ClearForm returns False, nothing is loaded and the current document stays in
            ' place.
            If ClearForm(False) = False Then Exit Sub

            ClearPartNumbers()
            LoadDeliveryAdvice(strNext)

            ' Runs after the load, so it uses whatever strPODGuid holds once LoadDeliveryAdvice
            ' has finished.
            Global.Palladium.Controls.General.SetExistingPODFiles(strPODGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)

        Catch
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' A failure while closing is swallowed so that the Finally cannot raise a second
            ' exception.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    Private Sub mnuViewPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPrice.Click
        ' Opens the price check modally with both arguments empty.
        Dim frmNew As New frmPriceCheck("", "")
        frmNew.ShowDialog(Me)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileFormsSetup.Click
        Dim oScreen As New Global.Palladium.Views.ControlPanel.FormsSetup

        ' The setup screen is shown only when its IsWindowClosed flag is False after construction.
        If oScreen.IsWindowClosed = False Then oScreen.ShowDialog()

    End Sub

    ''' <summary>
    ''' Two guards block re-entry while recording: blnRecordInProgress and the "Record" tag on
    ''' btnRecord. A second click during FileRecord exits at once.
    ''' </summary>
    Private Sub mnuFileRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then
            Exit Sub
        Else
            Try
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor
                ' Exceptions from FileRecord are not reported here. The Finally still restores the
                ' cursor and clears both guards.
                FileRecord()
            Catch
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adjustment applies only to a posted document. The form state changes before the database
    ''' checks run, so a failed check calls ClearForm(True) to leave the half-opened adjustment.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditAdjust.Click, btnAdjust.Click
        Dim intErrLine As Integer
        'determine whether or not a journal entry exists in order to adjust it.

        If blnPosted = True Then

            If blnIsISTerm = True Then
                MessageBox.Show("Instalment Sale Invoices cannot be adjusted", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Both run before the approval step, so the revision data and customer settings are in
            ' place even when approval is not required.
            ValidateRevisionDataEntry() 'To store the revision date of doc
            RetrieveCustomerSettings()

            ' Users without adjustment approval must have it granted by another user. The list
            ' offers only administrators or users with ARDAAdjustmentApproval who are not locked
            ' out.
            If PL_oCurrentUser.ARDAAdjustmentApproval = False Then
                Dim frmAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)

                frmAuth.Text = "Adjustment " & frmAuth.Text


                Try
                    Dim clusers As New clUsers
                    Dim cms As cUser
                    Dim oAuthorize As clAuthTrack

                    For Each cms In clusers
                        With cms

                            If .IsAdmin = True Or .ARDAAdjustmentApproval = True Then

                                If .IsLockedOut = True Then
                                Else
                                    frmAuth.lvwUsers.Items.Add(cms.UserName, 0)
                                End If

                            End If

                        End With

                    Next

                    ' Shows the dialog again after each wrong password. Cancelling leaves the
                    ' whole handler before any state is changed.
                    While True

                        intErrLine = 200

                        If frmAuth.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                            Dim strUser As String = frmAuth.lvwUsers.SelectedItems.Item(0).Text

                            ' Looks the chosen user up in clusers by user name and checks the
                            ' typed password against that user.
                            If clusers(strUser).TestPasswordMatches(frmAuth.txtPassword.Text) = True Then
                                Exit While
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                frmAuth.txtPassword.Clear()
                            End If
                        Else
                            Exit Sub
                        End If

                    End While
                    'Add Change Adjust to tracking class
                    oAuthorize = New clAuthTrack

                    ' Records who approved and who asked: DocType 1 with ChangeType 2 (adjust).
                    ' The reason is added only when one was typed or picked. The record is queued
                    ' in oAuthorizeTracking for later use.
                    With oAuthorize
                        .DocType = 1
                        .Adjust = True
                        .AuthUserName = frmAuth.lvwUsers.SelectedItems.Item(0).Text
                        .UserName = PL_oCurrentUser.UserName
                        .ChangeType = 2 '2=adjust
                        'Add Reason as well if an index is selected
                        If Len(frmAuth.cboAuthReason.Text) > 0 Then .ReasonCode = frmAuth.cboAuthReason.Text
                    End With

                    oAuthorizeTracking.Add(oAuthorize)

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Me.flxSales.Focus()
                    Exit Sub
                End Try
            End If
            blnPosted = False
            blnAdjusting = True

            Try

                ' The date check runs before MinDate is applied. Otherwise the picker would move
                ' an earlier date up to the new minimum, and the closed-period check would no
                ' longer see it.
                If dtpDocDate.Value < dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                dtpDocDate.MinDate = dteEarliestAllowed
                dtpDocDate.MaxDate = dteMaximumAllowed

                Dim cmdToExecute As SqlCommand

                'Open the connection if it is not already open.
                If cn.State <> ConnectionState.Open Then cn.Open()

                dtpDocDate.Enabled = True
                dtpRequested.Enabled = True
                txtReference.ReadOnly = False
                txtAddInfo.ReadOnly = False
                Me.chkPrint.Enabled = True
                flxSales.AllowDelete = True
                flxSales.AllowEditing = True
                cboField1.Enabled = True
                cboField2.Enabled = True
                cboField3.Enabled = True
                cboField4.Enabled = True
                cboField5.Enabled = True
                cboField6.Enabled = True
                cboField7.Enabled = True
                cboField8.Enabled = True
                cboField9.Enabled = True
                cboField10.Enabled = True
                cboField11.Enabled = True
                cboField12.Enabled = True
                dtpField13.Enabled = True
                dtpField14.Enabled = True
                btnAdjust.Enabled = False
                btnRecord.Enabled = True
                txtNotes.ReadOnly = False

                ' Remove and previous/next navigation are turned off while adjusting, so the user
                ' cannot leave the open adjustment through them.
                Me.mnuFileRemove.Enabled = False
                Me.btnRemove.Enabled = False
                Me.mnuNavPrevious.Enabled = False
                Me.mnuNavNext.Enabled = False

                'get the revision details from the document being adjusted.
                GetRevisionDetails()

                ' The document date and the journal ID are captured before any edits, so later
                ' code can work with the journal as it was posted.
                dteAdjJournalDate = dtpDocDate.Value

                cmdToExecute = New SqlCommand("SELECT lngJourID FROM tblOrderDocDA WHERE strOrdDADocID = @SQDocID", cn)

                'prepare command to get journal data from the ledger.
                cmdToExecute.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                'get the journal id field.
                lngAdjJournalID = cmdToExecute.ExecuteScalar

                ' A line counts as converted when its remaining quantity differs from its
                ' original. For example, decQty 10 with decQtyRemain 7 means 3 were invoiced, and
                ' the adjustment is refused.
                Dim cmdCheckConversion As New SqlCommand("SELECT * FROM tblOrderDocDADT WHERE (strOrdDADocID = @SQDocID) AND ((decQty <> decQtyRemain) OR (decStockQty <> decStockQtyRemain))", cn)
                cmdCheckConversion.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
                Using rdr As SqlDataReader = cmdCheckConversion.ExecuteReader
                    If rdr.HasRows Then
                        Throw New InvalidUserOperationException("The transaction you are trying to adjust has been partially or fully converted to an invoice document. No adjustments are allowed.")
                    End If
                    rdr.Close()
                End Using

                oSerialNumbersAdjusts = New clSerialNumbersAdjusts

                Dim cmdGetSellFromStock As SqlCommand

                ' Row 0 is the grid header. Grid row i is matched to stored intLineNo i, so grid
                ' order must match stored line numbering.
                For intLoopRow As Integer = 1 To flxSales.Rows.Count - 1

                    cmdGetSellFromStock = New SqlCommand("SELECT decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    cmdGetSellFromStock.Parameters.AddWithValue("@SQPart", flxSales(intLoopRow, 1)).SqlDbType = SqlDbType.NVarChar

                    'when using reading for sellfromstock then make adjustments to the stock levels otherwise there are no actions necessary.
                    Using rdr As SqlDataReader = cmdGetSellFromStock.ExecuteReader(CommandBehavior.SingleRow)

                        ' HasRows tells whether the part exists in tblInv. A missing part aborts
                        ' the adjustment with InventoryNotFoundException.
                        rdr.Read()

                        If rdr.HasRows Then
                            'set the stock item's sell from stock status
                            flxSales(intLoopRow, 16) = CDec(rdr.Item(0))


                        Else
                            'part not found
                            Throw New InventoryNotFoundException("Item Not Found: " & flxSales(intLoopRow, 1))
                        End If
                        rdr.Close()


                    End Using

                    'get the stock quantities
                    'prepare command to get the stock quantities that have already been converted
                    cmdGetSellFromStock = New SqlCommand("SELECT decStockQty, decStockQtyRemain FROM tblOrderDocDADT WHERE strOrdDADocID = @SQDoc AND intLineNo = @SQLine", cn)
                    cmdGetSellFromStock.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
                    cmdGetSellFromStock.Parameters.AddWithValue("@SQLine", intLoopRow)

                    Using rdSQ As SqlDataReader = cmdGetSellFromStock.ExecuteReader

                        rdSQ.Read()

                        ' Columns 17 and 18 receive the stored stock quantity and its remaining
                        ' amount for the same line number.
                        flxSales(intLoopRow, 17) = CDec(rdSQ.Item(0))
                        flxSales(intLoopRow, 18) = CDec(rdSQ.Item(1))

                        rdSQ.Close()

                    End Using

                    ' With tax set up, each row gets a new clTaxLine built from the tax codes, the
                    ' customer exemptions and the part's own exemptions from tblInvEx. The object
                    ' is stored in column 15. Without tax, column 12's code is cleared.
                    If oTaxCodes.TaxNotSetup = False Then

                        'get all exemption codes for that item and supplier
                        'prepare command to find the tax exemptions for the part number being found.
                        Dim colExemptions As New clTaxExemptions
                        Dim cmdTaxExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmdTaxExemptions.Parameters.AddWithValue("@SQPart", flxSales(intLoopRow, 1))
                        Using rdr As SqlDataReader = cmdTaxExemptions.ExecuteReader
                            Do While rdr.Read
                                colExemptions.Add(rdr(0))
                            Loop
                            rdr.Close()
                        End Using

                        'create new Tax line object
                        Dim clTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, colExemptions)

                        clTaxLine.InputTaxCode = flxSales(intLoopRow, 12)
                        clTaxLine.InputLineAmount = flxSales(intLoopRow, 14)
                        'create the collection and set it on the flex
                        flxSales(intLoopRow, 15) = clTaxLine

                        ' When the line has exactly one tax detail and a nonzero stored tax in
                        ' column 13, that amount is fed back as the entered tax so it is kept
                        ' rather than recomputed. For example, a stored 14.50 becomes the detail's
                        ' entered amount, and column 13 is then reset from ReturnTotalTax.
                        If clTaxLine.Count = 1 And flxSales(intLoopRow, 13) <> 0 Then
                            clTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales(intLoopRow, 13))
                            flxSales(intLoopRow, 13) = clTaxLine.ReturnTotalTax
                        Else
                            flxSales(intLoopRow, 13) = clTaxLine.ReturnTotalTax
                        End If
                    Else
                        flxSales(intLoopRow, 12) = ""
                    End If

                    ' Column 40 marks serial or lot tracked lines. Their stored serials are loaded
                    ' into oSerialNumbersAdjusts, tagged with the grid row, part and location.
                    If flxSales(intLoopRow, 40) = True Then
                        ' The reads below assume tblOrderDocDADTSerial supplies items 0 to 9.
                        ' Items 10 to 13 are then the status and document text, the dimension
                        ' flag, the dimension and the bin code, so a column added to that table
                        ' would shift them.
                        Dim cmdSerialCheck As New SqlCommand("SELECT tblOrderDocDADTSerial.*, " & _
                    "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(CAST(tblInvSerialExt.intStatus AS CHAR(1)) + tblInvSerialExt.strDocID,'') ELSE '' END, " & _
                    "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                    "CASE WHEN tblOrderDocDADTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END, " & _
                    "ISNULL((SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblOrderDocDADTSerial.lngBinId), '') AS strBinCode " & _
                    "FROM tblOrderDocDADT " & _
                    "INNER JOIN tblOrderDocDADTSerial ON tblOrderDocDADT.strOrdDADocID = tblOrderDocDADTSerial.strOrdDADocID AND tblOrderDocDADT.intLineNo = tblOrderDocDADTSerial.intLineNo " & _
                    "LEFT JOIN tblInvSerialExt ON tblOrderDocDADT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocDADTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                    "WHERE tblOrderDocDADT.strOrdDADocID = @SQDocNumber AND tblOrderDocDADT.intLineNo = @SQLineNo " &
                    "ORDER BY lngID", cn)
                        cmdSerialCheck.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                        cmdSerialCheck.Parameters.AddWithValue("@SQLineNo", intLoopRow)
                        Using rdr As SqlDataReader = cmdSerialCheck.ExecuteReader
                            Do While rdr.Read
                                Dim oSerial As New clSerialNumberAdjust
                                ' Applies only to serial numbers (type 0) that have a status text.
                                ' Its first character is the status, the rest is the document ID,
                                ' and the first three characters are the status plus the first two
                                ' characters of that ID.
                                If rdr.Item(8) = 0 And rdr.Item(10).ToString.Length > 0 Then
                                    Dim strStatusDoc As String = CType(rdr.Item(10), String)
                                    Dim strTempDoc As String = CType(rdr.Item(10), String).Substring(1)
                                    Dim strStatusDocNumber As String = strStatusDoc.Substring(0, 3)
                                    Dim Status As Int32 = strStatusDocNumber.Substring(0, 1)
                                    Dim intOption As Int32

                                    If strStatusDocNumber.Length > 0 Then
                                        Dim strDocType As String = strStatusDocNumber.Substring(1, 2)
                                        intOption = 0
                                        intOption = strDocType
                                        ' LastDoc is recorded when the status differs from the
                                        ' number in those two characters, or when the referenced
                                        ' document is not the one being adjusted.
                                        If Status <> intOption Or StrComp(Me.txtDocNumber.Text, strTempDoc, CompareMethod.Text) <> 0 Then
                                            oSerial.LastDoc = strStatusDocNumber.Substring(1, 2)
                                        End If
                                    End If
                                    oSerial.LastStatus = Status
                                End If
                                oSerial.LineNumber = intLoopRow
                                oSerial.PartNumber = flxSales(intLoopRow, 1)
                                oSerial.SerialNumber = rdr.Item(2)
                                oSerial.Location = flxSales(intLoopRow, 3)
                                oSerial.Quantity = rdr.Item(3)
                                oSerial.Unit = rdr.Item(4)
                                oSerial.ExpiryDateExists = rdr.Item(6)
                                If rdr.Item(6) = True Then oSerial.ExpiryDate = rdr.Item(7)
                                oSerial.SerialLotType = rdr.Item(8)
                                oSerial.DimensionExists = CBool(rdr.Item(11))
                                oSerial.Dimension = rdr.Item(12)
                                ' A null bin ID is stored as 0.
                                oSerial.BinID = IIf(Not rdr.Item(9) Is DBNull.Value, rdr.Item(9), 0)
                                oSerial.Bin = rdr.Item(13)

                                'add the new serial number to the collection.
                                oSerialNumbersAdjusts.Add(oSerial)
                            Loop
                            rdr.Close()
                        End Using
                    End If

                Next

                ' Rows whose column 19 holds 5 are skipped. Every other row has its bin
                ' assignments reloaded for its part, location, column 60 and this document.
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    If flxSales(i, 19) <> 5 Then
                        getAllBinItems(flxSales(i, 1), flxSales(i, 3), flxSales(i, 60), Me.txtDocNumber.Text)
                        Dim strBinAssignLoc As String = flxSales(i, 63)
                        Dim strBinQty As String

                        If Not String.IsNullOrEmpty(flxSales(i, 59)) Then
                            strBinQty = flxSales(i, 59)
                        Else
                            strBinQty = 0
                        End If


                        ' Column 63 holds comma-separated bin locations and column 59 the matching
                        ' quantities, paired by position. For example, "A1,B2" with "3,2" gives A1
                        ' → 3 and B2 → 2. An empty column 59 gives quantity 0.
                        If strBinAssignLoc.Contains(",") Then
                            Dim arrBinAssignLoc() As String = strBinAssignLoc.Split(",")
                            Dim arrBinQty() As String = strBinQty.Split(",")
                            For x As Integer = 0 To arrBinAssignLoc.Count - 1
                                UpdateBinQtyAssignList(i, flxSales(i, 1), arrBinAssignLoc(x), flxSales(i, 4), arrBinQty(x))
                            Next
                        Else
                            UpdateBinQtyAssignList(i, flxSales(i, 1), strBinAssignLoc, flxSales(i, 4), strBinQty)
                        End If

                        ' Called with no sender so the row-change logic refreshes the dependent
                        ' display for the row just processed.
                        flxSales_RowColChange(Nothing, Nothing)
                    End If

                Next

                ' Column 4 is locked for the whole grid as soon as any row has non-blank column 65
                ' and column 64 set. The lock is on the column, not on that row.
                For i As Int32 = 1 To flxSales.Rows.Count - 1
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(flxSales(i, 65))) And flxSales(i, 64) = True Then
                        flxSales.Cols(4).AllowEditing = False
                    End If
                Next

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                ClearForm(True)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try

            ' The flags are set again after the Try so that totals are calculated in adjusting
            ' mode once the grid has been rebuilt.
            blnDontCalcTotals = False
            blnPosted = False
            blnAdjusting = True

            ' When alternative tax codes were chosen, column 4's after-edit logic is rerun for
            ' every row so each row's tax is refreshed before CalcTotals.
            If blnTaxCodeChanged = True Then
                'USERS HAVE CHOSEN ALTERNATIVE FLEX TAX CODE TOTALS, 
                'AFTER ADJUST FORCE ALL TAX TO UPDATE TO TOTALS PROPERLY
                For i As Integer = 1 To flxSales.Rows.Count - 1
                    Me.FlxAfterEdit(4, i, False, True)
                Next
            End If

            CalcTotals()

            flxSales.AutoSizeRows()

            PrepareBinForAdjust()
        End If

    End Sub

    ''' <summary>
    ''' Removal needs a posted document, the ARDeliveryAdviceRemove right and a Yes answer. It then
    ''' checks for receipts before calling RemoveDocument.
    ''' </summary>
    Private Sub mnuFileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click, mnuFileRemove.Click
        If Me.blnPosted = True Then
            If PL_oCurrentUser.ARDeliveryAdviceRemove = True Then
                Dim intCount As Int32
                If MessageBox.Show("All remaining items on this document that have not been invoiced will be reversed back into stock and this document removed." & ControlChars.NewLine & "Your user ID will be logged as part of this transaction." & ControlChars.NewLine & ControlChars.NewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    'CHECK WHETHER AN INVOICE EXISTS
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdCheckCount As SqlCommand
                        'CHECK WHETHER AN INVOICE EXISTS
                        cmdCheckCount = New SqlCommand("SELECT COUNT(*) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID LEFT JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strOrdDocID IS NOT NULL) AND (tblCustTrans.strInvDocID IS NULL) AND tblCustTransDT.lngCustPayID IS NOT NULL AND strOrdDocID = @strOrdDocID", cn)
                        cmdCheckCount.Parameters.AddWithValue("@strOrdDocID", Me.txtSONumber.Text)
                        intCount = CInt(cmdCheckCount.ExecuteScalar)
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me)
                        ' If the receipt check fails, nothing is removed.
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch

                        End Try
                    End Try
                    ' With receipts found, SO- and CR- sources each get their own refusal message.
                    ' With any other prefix nothing further happens and the document is not
                    ' removed.
                    If intCount > 0 Then
                        If txtSONumber.Text.StartsWith("SO-") Then
                            MessageBox.Show("You cannot remove this document because this document's Sales Order's receipts are generated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        ElseIf txtSONumber.Text.StartsWith("CR-") Then
                            MessageBox.Show("You cannot remove this document because this document's Credit Request's receipts are generated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Else
                        RemoveDocument()
                    End If



                End If

            End If

        End If
    End Sub

    Private Sub mnuFileConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileConvert.Click, btnConvert.Click

        ' The form must clear successfully before a sales order can be picked for conversion.
        If ClearForm(False) = False Then Exit Sub

        Using frmNew As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.SalesOrders, dtePickerStartDate, dtePickerEndDate, True, False, True, "", False, "")

        ' The picker's date range is saved on both OK and cancel, so the next pick opens with the
        ' same period. Only OK loads the chosen order.
        If frmNew.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = frmNew.dtpStart.Value
            dtePickerEndDate = frmNew.dtpEnd.Value
            Exit Sub
        Else
            dtePickerStartDate = frmNew.dtpStart.Value
            dtePickerEndDate = frmNew.dtpEnd.Value
            LoadDocumentForConversion(frmNew.strPickedDocNumber)
        End If
        End Using

    End Sub

#End Region

End Class
End Namespace
