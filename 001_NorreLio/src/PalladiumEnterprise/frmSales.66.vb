' Event handlers for a sales form. The largest handler recalls a saved sales document from
' tblSalesRE and tblSalesREDT into the controls and the flxSales grid. The recall clears the form
' and asks the user to pick a document, then fills the header fields and the grid rows. For each
' row it then loads image counts and dimension profiles, fills in customer details and the
' address, and rebuilds each line's tax object. Finally it replays the after-edit logic on each
' row and recalculates totals. The other handlers open the bulk recall picker, start a credit,
' show the journal report for a recorded invoice or credit note, open optional fields, and copy
' button enabled states onto the matching menu items; the recall and journal handlers share the
' connection cn and close it in their Finally blocks.
Option Strict On
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is loaded if ClearForm(False, True) returns False or the picker is not closed with
    ''' OK. Once loading starts, any exception clears strREName, shows the error and clears the form
    ''' again. The Finally block always closes cn, turns grid redraw back on and resets
    ''' blnLoadingInv.
    ''' </summary>
    Private Sub btnRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecall.Click, mnuFileRecall.Click
        If ClearForm(False, True) = False Then Exit Sub

        Dim oRecall As New frmSalesREPicker(False)
        If oRecall.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        ' The flag is set before any control or grid change and stays True until the Finally block
        ' resets it, so it covers every step below, including ones that fail.
        blnLoadingInv = True

        Try
            ' Once this is set, later rows skip reading their stored tax blob. After all rows are
            ' loaded, every row's tax object is recalculated by ReCalcuateTaxObject.
            Dim FlagHostileTax As Boolean = False  'used to handle backwards compatibilty of hostile line siutation in relation to TaxObjectRetrieval.

500:
            ' This parses as (cn.State = Open) = False, so the connection is opened only when it
            ' is not already open.
            If cn.State = ConnectionState.Open = False Then
                cn.Open()
            End If

            ' The picked name is kept before the header is read; the Catch block blanks it again
            ' if any later step fails.
            strREName = oRecall.strPickedREName

            ' Restore main invoice

            Dim objComm As New SqlCommand("SELECT * FROM tblSalesRE WHERE strREName = @SQDocID", cn)
            objComm.Parameters.AddWithValue("@SQDocID", oRecall.strPickedREName)

            Using dtrInvHdrRows As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(objComm)
                dtrInvHdrRows.Read()

                ' Header fields are read by ordinal position from SELECT *, so these indexes
                ' follow the column order of tblSalesRE: ordinals 6 to 8 go to the amount boxes
                ' and 16 to the payment combo.
                txtCustNumber.Text = CStr(dtrInvHdrRows(2))
                txtShipTo.Text = CStr(dtrInvHdrRows(4))
                txtReference.Text = CStr(dtrInvHdrRows(5))

                nudSubTotal.Value = CDec(dtrInvHdrRows(6))
                nudVAT.Value = CDec(dtrInvHdrRows(7))
                nudTotal.Value = CDec(dtrInvHdrRows(8))

                txtNotes.Text = CStr(dtrInvHdrRows(9))

                ' FindStringExact returns -1 when no item matches, which leaves no payment type
                ' selected.
                cboPayment.SelectedIndex = cboPayment.FindStringExact(CStr(dtrInvHdrRows(16)))
                If dtrInvHdrRows.IsDBNull(11) = False Then
                    txtAcctNumber.Text = CStr(dtrInvHdrRows(11))
                Else
                    ' A null account becomes the "0000-0000" placeholder, and the account
                    ' description lookup below tests for that placeholder and is skipped.
                    txtAcctNumber.Text = "0000-0000"
                End If

                If dtrInvHdrRows.IsDBNull(12) = False Then
                    ' FindString matches by prefix, unlike the exact match used for the payment
                    ' combo.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(CStr(dtrInvHdrRows(12)))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If

                txtAddInfo.Text = CStr(dtrInvHdrRows(13))

                'dtrInvHdrRows(14) is the discount percentage that was saved when the inv was recorded. 

                If CType(dtrInvHdrRows(14), Decimal) > 0 Then
                    ' The flag is True only while nudDiscountPerc is being assigned. A stored
                    ' percentage of zero or less leaves nudDiscountPerc unchanged.
                    blnIsDiscountSetOnCust = True
                    nudDiscountPerc.Value = CType(dtrInvHdrRows(14), Decimal)
                    blnIsDiscountSetOnCust = False
                End If

                ' decOverallDisc takes the stored percentage whatever its value, including zero.
                decOverallDisc = CType(dtrInvHdrRows(14), Decimal)
                nudDiscount.Value = CType(dtrInvHdrRows(15), Decimal)

                dtrInvHdrRows.Close()
            End Using
            blnAdjustingInv = False

            If txtAcctNumber.Text <> "0000-0000" Then
                objComm = New SqlCommand("SELECT strDesc FROM tblAccounts (NOLOCK) WHERE intGLNumber = @SQNumber", cn)
                ' The account text is turned into a GL number by mSysFunctions.GetAccountNumber,
                ' and the matching description fills txtAcctDesc.
                objComm.Parameters.AddWithValue("@SQNumber", mSysFunctions.GetAccountNumber(txtAcctNumber.Text))
                txtAcctDesc.Text = CStr(objComm.ExecuteScalar())
            End If


            ' Redraw stays off until the Finally block. Setting Rows.Count to 1 keeps only row 0,
            ' so data rows start at index 1.
            flxSales.Redraw = False
            flxSales.Rows.Count = 1
            ' intRowId counts the rows added below, so after each increment it equals the new
            ' row's grid index.
            intRowId = 0 'reset to 0

            ' Restore Detail Lines

            objComm = New SqlCommand("SELECT tblSalesREDT.*, tblInv.strDimProCode, tblInv.bitInvSerialType, tblInv.strUnitOfMeasure, tblInv.decMass, tblInv.decVolumetricWeight, ISNULL(tblInvSerialTypes.bitDimensionExist,0) FROM tblSalesREDT INNER JOIN tblInv ON tblSalesREDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE strREName = @SQDocID ORDER BY intLineNo", cn)
            objComm.Parameters.AddWithValue("@SQDocID", oRecall.strPickedREName)

            ' The INNER JOIN to tblInv leaves out saved lines whose part number is no longer in
            ' tblInv. ORDER BY intLineNo adds the grid rows in saved line order.
            Using dtrInvLines As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(objComm)
                While dtrInvLines.Read()
                    With flxSales.Rows.Add()
                        intRowId += 1
                        .Item(1) = CStr(dtrInvLines(2))
                        .Item(3) = CStr(dtrInvLines(3))
                        .Item(2) = CStr(dtrInvLines(4))
                        .Item(82) = intRowId
                        ' When ordinal 43 is true, the quantity in column 4 is cut down to its
                        ' sign. For example, a stored -3.5 becomes -1, and 2 or 0 becomes 1.
                        If CBool(dtrInvLines(43)) Then
                            If CDec(dtrInvLines(5)) < 0 Then
                                .Item(4) = -1D
                            Else
                                .Item(4) = 1D
                            End If
                        Else
                            .Item(4) = CDec(dtrInvLines(5))
                        End If
                        .Item(7) = CStr(dtrInvLines(6))

                        .Item(8) = CDec(dtrInvLines(7))
                        ' The same stored price fills column 8, which can be edited, and column
                        ' 44, which keeps the price for comparison.
                        .Item(44) = CDec(dtrInvLines(7))  'store the original price at the time that the inv was raised
                        .Item(11) = CStr(dtrInvLines(8))
                        .Item(12) = CDec(dtrInvLines(9))
                        .Item(13) = CDec(dtrInvLines(10))

                        ' If the stored tax object cannot be deserialized, column 14 is set to
                        ' Nothing. Any other failure leaves column 14 unset, and only the exact
                        ' conversion message sets FlagHostileTax. When company tax is set up,
                        ' column 14 is replaced later by a new clTaxLine.
                        If Not FlagHostileTax AndAlso Not dtrInvLines.IsDBNull(11) Then
                            Try
                                .Item(14) = modTxFunctions.TaxObjectDeserialize(CType(dtrInvLines(11), Byte()))
                            Catch ex As SerializationException
                                .Item(14) = Nothing
                            Catch ex As Exception
                                Dim strError As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."

                                If ex.Message.Equals(strError) Then
                                    FlagHostileTax = True
                                End If
                            End Try
                        End If

                        .Item(15) = CInt(dtrInvLines(12))
                        .Item(16) = CBool(dtrInvLines(13))
                        ' Both discount columns are zeroed here; the discount is restored only at
                        ' header level.
                        .Item(17) = 0D  'not tracking discounts on quotes
                        .Item(6) = 0D  'not tracking discounts on quotes
                        .Item(18) = CStr(dtrInvLines(14))
                        .Item(19) = CStr(dtrInvLines(15))
                        .Item(20) = CStr(dtrInvLines(16))
                        .Item(21) = CStr(dtrInvLines(17))
                        .Item(22) = CStr(dtrInvLines(18))
                        .Item(23) = CStr(dtrInvLines(19))
                        .Item(24) = CStr(dtrInvLines(20))
                        .Item(25) = CStr(dtrInvLines(21))
                        .Item(26) = CStr(dtrInvLines(22))
                        .Item(27) = CStr(dtrInvLines(23))
                        .Item(28) = CStr(dtrInvLines(24))
                        .Item(29) = CStr(dtrInvLines(25))
                        .Item(30) = CStr(dtrInvLines(26))
                        .Item(31) = CStr(dtrInvLines(27))
                        .Item(32) = CStr(dtrInvLines(28))
                        .Item(33) = CStr(dtrInvLines(29))
                        .Item(34) = CStr(dtrInvLines(30))
                        .Item(35) = CStr(dtrInvLines(31))

                        ' Set base price to original line price
                        .Item(9) = CDec(dtrInvLines(32))
                        ' Column 9 and column 45 both start from the same stored base price.
                        .Item(45) = CDec(dtrInvLines(32))  'set original price
                        .Item(36) = CDec(dtrInvLines(33))

                        .Item(37) = False ' restore archived status (add column)
                        .Item(38) = "" 'Option number (for a new option)

                        .Item(39) = CDec(dtrInvLines(34))
                        .Item(40) = CStr(dtrInvLines(35)) 'bom parent
                        .Item(43) = CBool(dtrInvLines(39))
                        ' A row whose ordinal 39 is true gets a non-blank placeholder in column
                        ' 42.
                        If CBool(dtrInvLines(39)) Then .Item(42) = "Unassigned" 'set the SN value not to be blank but something.

                        ' Columns 52 and 63 get the same value, or an empty string when the stored
                        ' value is null.
                        If dtrInvLines.IsDBNull(37) = False Then
                            .Item(52) = CStr(dtrInvLines(37))
                            .Item(63) = CStr(dtrInvLines(37))
                        Else
                            .Item(52) = ""
                            .Item(63) = ""
                        End If

                        ' The margin is calculated only after the price columns above are filled,
                        ' and it is passed this row's index.
                        .Item(10) = GetLineMarginPercentage(.Index, "", 0)

                        .Item(55) = CStr(dtrInvLines(38))

                        .Item(60) = CDec(0)
                        .Item(61) = CDec(0)

                        .Item(70) = CDbl(dtrInvLines(41)) 'dblMass
                        .Item(71) = CDbl(dtrInvLines(42)) 'dblVolumetricWeight
                        .Item(72) = CStr(dtrInvLines(40)) 'strUnitOfMeasure

                        .Item(74) = False
                        .Item(75) = False

                        .Item(78) = CBool(dtrInvLines(43))
                        ' Each recall gives every row a new Guid in column 79, so the identifiers
                        ' differ each time the same document is loaded.
                        .Item(79) = Guid.NewGuid() 'uniqueidentfier

                        ' flxSales(intRowId, 15) reads this row's column 15 because intRowId
                        ' equals the row index.
                        getAllBinItems(CStr(.Item(1)), CStr(.Item(3)), intRowId, CInt(flxSales(intRowId, 15)), "")

                    End With
                End While
                dtrInvLines.Close()
            End Using

            ' The list is emptied so that only profiles for the rows just loaded remain.
            DimensionsList.Clear() 'empty the list, to re-add the loaded ones.

            ' Each grid row needs two more queries: an image count and its dimension rows.
            For i As Integer = 1 To flxSales.Rows.Count - 1

                Dim objCommImg As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                objCommImg.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(i, 1)))

                Dim intReturn As Object = objCommImg.ExecuteScalar()
                Dim intImageCount As Integer = 0
                If Int32.TryParse(intReturn.ToString, intImageCount) Then
                    ' The image count goes to column 51 only when the scalar parses as an integer.
                    flxSales.Item(i, 51) = intImageCount ' set Media Count (Column)
                    btnViewImages.Enabled = intImageCount > 0
                End If

                ' retrieve dimensions into DimensionsList
                Dim objCommDimenRead As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                objCommDimenRead.Parameters.AddWithValue("@SQstrInvDocID", oRecall.strPickedREName)
                ' Dimension rows are matched by the picked document name and the grid row index i,
                ' so they are keyed to 1-based line positions.
                objCommDimenRead.Parameters.AddWithValue("@SQintDocLineNo", i)

                Using oDimREReader As SqlDataReader = objCommDimenRead.ExecuteReader

                    ' A profile is created only when dimension rows exist. The Guid in column 69
                    ' pairs the grid row with that profile's DocGUID.
                    If oDimREReader.HasRows Then
                        'create new profile
                        flxSales(i, 69) = Guid.NewGuid() 'set uniqeidentifier key, to pair with profile

                        Dim dimProfile As New LineDimensionProfile With {.DocGUID = CType(flxSales(i, 69), Guid)}

                        'LineNo=0,ColNo=1,Value=2,ColHeading=3,Visible=4,AllowEditing=5

                        While oDimREReader.Read
                            Dim [dim] As New Dimensions

                            [dim].LineNo = CType(oDimREReader(0), Integer)
                            [dim].ColNo = CType(oDimREReader(1), Integer)
                            [dim].Value = CType(oDimREReader(2), Decimal)
                            [dim].ColHeading = CType(oDimREReader(3), String)
                            [dim].Visible = CType(oDimREReader(4), Boolean)
                            [dim].AllowEditing = CType(oDimREReader(5), Boolean)

                            ' Each reader row becomes one Dimensions item in the row's profile, in
                            ' reader order.
                            dimProfile.ProfileItems.Add([dim])
                        End While
                        DimensionsList.Add(dimProfile)

                    End If
                End Using

            Next


            ' These run after the lines are in the grid. The connection is then reopened if it is
            ' no longer open after these calls.
            RetrieveCustomerSettings(False, False)
            SetVATNumber(False)

            If cn.State = ConnectionState.Open = False Then
                cn.Open()
            End If

            ' Builds the address from the description and street lines, then the suburb, which is
            ' the only one checked for null. City and province follow, each trailed by two spaces,
            ' then postal code and country on their own lines. For example, city "A", province "B"
            ' and postal code "1" give "A  B  ", a new line, then "1".
            Dim strAdd As String = ""
            Dim objCommAdd As New SqlCommand("SELECT strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry FROM tblCustomers WHERE strCustName = @SQCustID", cn)
            objCommAdd.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
            Using objdtrCust As SqlDataReader = objCommAdd.ExecuteReader
                While objdtrCust.Read
                    If Len(CStr(objdtrCust(0))) > 0 Then
                        strAdd = CStr(objdtrCust(0)) & vbNewLine
                    End If
                    If Len(CStr(objdtrCust(1))) > 0 Then strAdd = strAdd & CStr(objdtrCust(1)) & vbNewLine
                    If Len(CStr(objdtrCust(2))) > 0 Then strAdd = strAdd & CStr(objdtrCust(2)) & vbNewLine
                    If Not IsDBNull(objdtrCust(3)) Then
                        If Len(CStr(objdtrCust(3))) > 0 Then strAdd = strAdd & CStr(objdtrCust(3)) & vbNewLine
                    End If
                    If Len(CStr(objdtrCust(4))) > 0 Then strAdd = strAdd & CStr(objdtrCust(4)) & "  "
                    If Len(CStr(objdtrCust(5))) > 0 Then strAdd = strAdd & CStr(objdtrCust(5)) & "  "
                    If Len(CStr(objdtrCust(6))) > 0 Then strAdd = strAdd & vbNewLine & CStr(objdtrCust(6))
                    If Len(CStr(objdtrCust(7))) > 0 Then strAdd = strAdd & vbNewLine & CStr(objdtrCust(7))
                End While
                objdtrCust.Close()
            End Using
            txtCustomerInfo.Text = strAdd 'Set the address label


            'get each line's tax object
            For lngScan As Integer = 1 To flxSales.Rows.Count - 1
                ' Column 15 is refreshed from tblInv's type, column 16 from its price-change flag,
                ' and column 46 from its sell-from-stock value.
                Dim cmdGetItemTax As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdGetItemTax.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(lngScan, 1))).SqlDbType = SqlDbType.NVarChar

                Using dtrItemTax As SqlDataReader = cmdGetItemTax.ExecuteReader(CommandBehavior.SingleRow)
                    dtrItemTax.Read()

                    ' A part missing from tblInv throws InventoryNotFoundException. The outer
                    ' Catch then ends the recall and clears the form.
                    If dtrItemTax.HasRows Then
                        flxSales(lngScan, 15) = CInt(dtrItemTax(0)) 'TC
                        flxSales(lngScan, 16) = CBool(dtrItemTax(1))
                        flxSales(lngScan, 46) = CDec(dtrItemTax(2)) 'SfS
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales.Item(lngScan, 1)))
                    End If
                    dtrItemTax.Close()
                End Using

                ' When company tax is not set up, no tax object is built and the line's tax code
                ' in column 11 is blanked instead.
                If oTaxCodes.TaxNotSetup = False Then 'Only setup tax on line, if tax is setup in the company
                    Dim oCodeExemptions As New clTaxExemptions

                    Dim cmdItemExemp As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdItemExemp.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(lngScan, 1)))

                    Using dtrItemExemp As SqlDataReader = cmdItemExemp.ExecuteReader
                        While dtrItemExemp.Read
                            oCodeExemptions.Add(CStr(dtrItemExemp(0)))
                        End While
                        dtrItemExemp.Close()
                    End Using

                    ' The tax line combines the company tax codes, the customer exemptions and
                    ' this part's exemptions from tblInvEx. The tax code comes from column 11 and
                    ' the amount from column 13.
                    Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oCodeExemptions)
                    oTaxLine.InputTaxCode = CStr(flxSales.Item(lngScan, 11))
                    oTaxLine.InputLineAmount = CDec(flxSales.Item(lngScan, 13))

                    ' This replaces whatever the deserialization step put in column 14.
                    flxSales(lngScan, 14) = oTaxLine 'Col 14 to hold the TaxObject(oTaxLine - tax object)

                    ' If there is exactly one tax detail and the saved tax in column 12 is not
                    ' zero, the saved amount is entered into that detail, so column 12 keeps it.
                    ' For example, a saved 15.00 gives 15.00. In every other case column 12 takes
                    ' the freshly calculated total.
                    If oTaxLine.Count = 1 And CDec(flxSales.Item(lngScan, 12)) <> 0 Then
                        oTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(lngScan, 12))
                        flxSales(lngScan, 12) = oTaxLine.ReturnTotalTax
                    Else
                        flxSales(lngScan, 12) = oTaxLine.ReturnTotalTax
                    End If
                Else
                    'Tax not setup
                    flxSales(lngScan, 11) = ""  'Remove any legacy tax codes
                End If
            Next
            'now set amounts based on base price
            For lngScan As Integer = 1 To flxSales.Rows.Count - 1
                ' Each row is processed as if column 4 had just been edited. This runs after the
                ' tax objects exist, so the line amounts are derived from the restored base
                ' prices.
                FlxAfterEdit(4, lngScan, blnSNLotCancelled, False, False, False, False, False, False, False, 1D, False, False, False)
            Next

            flxSales.AllowEditing = True
            flxSales.AllowDelete = True
            ' Adding a blank row if needed and recalculating totals happen only after every row
            ' has been processed; the last row is then selected at column 1.
            ValidateGridAddNewIfNeeded(False, False, False, False)

            CalcTotals(False)

            flxSales.Select(flxSales.Rows.Count - 1, 1, True)

            ' This runs last, so the recalculated tax objects replace the ones built in the loop
            ' above.
            If FlagHostileTax = True Then
                For c As Integer = 1 To flxSales.Rows.Count - 1
                    ReCalcuateTaxObject(c, 1, 11, 14, 13, 12)
                Next
            End If

        Catch ex As Exception
            strREName = ""

            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)

        Finally
            Try
                ' Errors while closing are ignored so that redraw and the loading flag are still
                ' reset.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

            flxSales.Redraw = True
            blnLoadingInv = False

        End Try

    End Sub

    ''' <summary>
    ''' After the same ClearForm guard, formSplitPayment is created only if it does not exist yet.
    ''' The bulk picker is shown modeless with this form passed to it, so the handler returns at
    ''' once.
    ''' </summary>
    Private Sub btnRecallBulk_Click(sender As Object, e As EventArgs) Handles btnRecallBulk.Click, mnuFileRecallBulk.Click
        If ClearForm(False, True) = False Then Exit Sub

        If formSplitPayment Is Nothing Then formSplitPayment = New frmSplitPayments(False)

        Dim frmPick As New frmSalesREBulk(Me)
        frmPick.Show()

    End Sub

    Private Sub btnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredit.Click, mnuEditCredit.Click
        LoadInvForCredit()
    End Sub

    ''' <summary>
    ''' The menu item's Enabled state follows the button's.
    ''' </summary>
    Private Sub btnCredit_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredit.EnabledChanged
        mnuEditCredit.Enabled = btnCredit.Enabled
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' An enabled Record button means the document is not recorded yet. The exception is thrown
        ' and caught at once only so that ErrorDialog can show the message.
        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
            Exit Sub
        End If

        ' The journal is shown only for invoices and credit notes.
        If TransactionType <> SalesType.Invoice And Not TransactionType = SalesType.CreditNote Then
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetJourNo As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
            cmdGetJourNo.Parameters.AddWithValue("@SQDocID", CStr(txtDocNumber.Text))
            ' ISNULL turns a null journal ID into 0. If no document row matches, ExecuteScalar
            ' returns Nothing, which CLng also converts to 0.
            Dim lngJourID As Long = CLng(cmdGetJourNo.ExecuteScalar)

            ' The report is built from the journal ID, the document date, this form and the
            ' document number.
            Dim JEReport As New clFormJEReport(lngJourID, CDate(dtpDocDate.Value), Me, txtDocNumber.Text, False, False)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception : End Try
        End Try
    End Sub

    Private Sub btnOptional_Click(sender As Object, e As EventArgs) Handles btnOptional.Click, mnuOptional.Click
        OptionalFields(False)
    End Sub

    Private Sub btnUpsellItem_EnabledChanged(sender As Object, e As EventArgs) Handles btnUpsellItem.EnabledChanged
        ' The menu item's Enabled state follows the button's.
        mnuUpsellItem.Enabled = btnUpsellItem.Enabled
    End Sub

End Class
End Namespace
