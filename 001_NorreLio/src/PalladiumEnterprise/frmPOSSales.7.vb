Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.Validations
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.Branches
Imports NorreLio.Palladium.Common.Utilities
Imports System.Runtime.Serialization
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium.Common.Settings.GlobalPreferences
Imports NorreLio.Palladium.Common.Security
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Export.Email
Imports C1.Win.C1FlexGrid
Imports PalladiumEnterprise.Palladium

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

#Region " Sales Document Control Code "

    ''' <summary>
    ''' Loads a saved order into the sales screen for conversion. It runs in stages: header and
    ''' lines, then item settings and taxes, then the pick-ticket comparison, then prices and
    ''' totals. A failed stage shows the error and exits, and most stages also clear the form first.
    ''' </summary>
    Friend Sub LoadDocumentForConversion(ByVal DocNumber As String)

        ' Once set, tax objects are no longer deserialized for later lines, and every row's tax is
        ' recalculated at the end of the method.
        Dim SerializationError As Boolean = False 'Added for v16.2.2.0 (Autosave Tax)
500:
        Dim blnBadPrice As Boolean = False
        Dim blnVoucherEnabled As Boolean

        Try

            'Open the Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Both flags stay set while rows are filled. They are reset after the first stage
            ' succeeds, and blnDontCalcTotals is also reset in its error handler.
            blnDontCalcTotals = True
            blnPosted = True

            'Reset the grid
            flxSales.Rows.Count = 1

            'Create Command Object
            Dim objCommand As New SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)
            ' Only lines with a nonzero remaining quantity are loaded, in line-number order.
            ' GPCalc is the cost used for margin. Type 4 items always use standard cost. Otherwise
            ' mode 0 uses the last purchase price and mode 1 uses standard cost. Mode 2 uses the
            ' higher of the last purchase price and the average cost. Mode 3 uses the average
            ' cost, or the last purchase price when the average is 0. The average is value divided
            ' by on-hand, taken 0 when on-hand is 0. It comes from the line's location when the
            ' level setting is 0, and from item totals when it is 1. For example, in mode 2 a last
            ' price of 12 and an average of 10 gives 12.
            Dim cmdCommand As New SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,''), tblInv.bitInvSerialType, " &
                                             "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost " &
                                             "ELSE CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost " &
                                             "WHEN 2 THEN CASE @SQGPCalcInvLevel " &
                                             "WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN tblInv.decLastPPUnit " &
                                             "ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) " &
                                             "THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) " &
                                             "ELSE CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit " &
                                             "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " &
                                             "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit " &
                                             "ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " &
                                             "THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " &
                                             "ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit " &
                                             "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END " &
                                             "ELSE tblInv.decLastPPUnit END " &
                                             "WHEN 3 THEN CASE @SQGPCalcInvLevel " &
                                             "WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit " &
                                             "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END " &
                                             "WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit " &
                                             "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " &
                                             "ELSE tblInv.decLastPPUnit END " &
                                             "ELSE tblInv.decLastPPUnit END END AS GPCalc, " &
                                             "tblInv.bitVoucherEnabled, ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode " &
                                             "FROM fnBaseTblOrderDocDT () tblOrderDocDT INNER JOIN tblInv " &
                                             "ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblOrderDocDTPrj " &
                                             "ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID " &
                                             "AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " &
                                             "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber " &
                                             "AND tblOrderDocDT.decQtyRemaining <> 0 " &
                                             "ORDER BY tblOrderDocDT.intLineNo", cn)

            ' The header query reads only @SQDocNumber. The two cost-mode parameters matter only
            ' to the line query.
            objCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            objCommand.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            cmdCommand.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            objCommand.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            cmdCommand.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)

            'Create DataReader and get only one record
            Using SDR As SqlDataReader = objCommand.ExecuteReader()

                'Read the first record
                SDR.Read()
                ' The result of Read is not checked. If no header row exists, this read throws and
                ' the outer handler clears the form.
                blnVoucherEnabled = CBool(SDR.Item(20))

                'Assign document number and make the documet temporarily saved so it can be
                'overwritten with the new information. This way if the user decides to cancel
                'conversion of the doc, the original doc stays intact.
                tslDocNumber.Text = SDR.Item(0)
                strTempGuid = SDR.Item(0)

                strCustomer = SDR.Item(6)

                'Get Customer Info
                strCustomerInfo = SDR.Item(7)

                'Assign PO Number
                If Len(CStr(SDR.Item(9))) = 0 Then
                    ' An empty PO number falls back to the order number as the sale reference.
                    txtPOSReference.Text = DocNumber
                Else
                    txtPOSReference.Text = SDR.Item(9)
                End If

                'SubTotal
                decSubTotal = SDR.Item(10)

                'VAT Total
                decVATTotal = SDR.Item(11)

                'GrandTotal
                decGrandTotal = SDR.Item(12)

                'Assign Sales Person
                If Not SDR.IsDBNull(17) Then
                    ' FindString matches by prefix and returns -1 when nothing matches, which
                    ' leaves no salesperson selected.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(SDR.Item(17))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If

                'Get Terms from Customer
                strCustTerm = SDR.Item(25)

                'Adjust Grid Situation
                cboField1.SelectedIndex = cboField1.FindStringExact(SDR.Item(27))
                ' FindStringExact returns -1 for a value not in the list, which clears that
                ' field's selection.
                cboField2.SelectedIndex = cboField2.FindStringExact(SDR.Item(28))
                cboField3.SelectedIndex = cboField3.FindStringExact(SDR.Item(29))
                cboField4.SelectedIndex = cboField4.FindStringExact(SDR.Item(30))
                cboField5.SelectedIndex = cboField5.FindStringExact(SDR.Item(31))
                cboField6.SelectedIndex = cboField6.FindStringExact(SDR.Item(32))
                cboField7.SelectedIndex = cboField7.FindStringExact(SDR.Item(33))
                cboField8.SelectedIndex = cboField8.FindStringExact(SDR.Item(34))
                cboField9.SelectedIndex = cboField9.FindStringExact(SDR.Item(35))
                cboField10.SelectedIndex = cboField10.FindStringExact(SDR.Item(36))
                cboField11.SelectedIndex = cboField11.FindStringExact(SDR.Item(37))
                cboField12.SelectedIndex = cboField12.FindStringExact(SDR.Item(38))
                dtpField13.Value = SDR.Item(42)
                dtpField14.Value = SDR.Item(43)

                'Assign Total Weights
                decTotalItWeight = SDR.Item(54)
                decTotalVolWeight = SDR.Item(55)

                'Close the reader
                SDR.Close()

            End Using

            'Disable Redraw to speed things up
            flxSales.Redraw = False

            'Execute the command for the Lines of the document

            Using SDR2 As SqlDataReader = cmdCommand.ExecuteReader()

                Dim Row As C1.Win.C1FlexGrid.Row
                While SDR2.Read = True

                    'Read Data

                    Row = flxSales.Rows.Add()
                    ' Column 0 holds the order line number and column 1 the part number. The
                    ' pick-ticket matching below keys on both.
                    Row.Item(0) = CInt(SDR2.Item(1))
                    Row.Item(1) = CStr(SDR2.Item(2))
                    Row.Item(2) = CStr(SDR2.Item(3))
                    Row.Item(3) = CStr(SDR2.Item(4))
                    Row.Item(4) = CDec(SDR2.Item(6))
                    Row.Item(5) = CStr(SDR2.Item(7))
                    Row.Item(12) = CInt(SDR2.Item(8))
                    Row.Item(6) = CDec(SDR2.Item(12))
                    ' The price is also kept in column 25 alongside column 6.
                    Row.Item(25) = CDec(SDR2.Item(12)) 'Temp Cost

                    ' Any zero price raises one warning, shown only after the whole load finishes.
                    If CDec(SDR2.Item(12)) = 0 Then
                        blnBadPrice = True
                    End If

                    'Get Used Tax. For Now, We are using same Input Tax Code
                    If Not SDR2.IsDBNull(14) Then
                        Row.Item(8) = CStr(SDR2.Item(14))
                    Else
                        ' A missing tax code becomes an empty string so later string reads do not
                        ' meet DBNull.
                        Row.Item(8) = ""
                    End If

                    Row.Item(9) = CDec(SDR2.Item(11))
                    Row.Item(10) = CDec(SDR2.Item(13))

                    If Not SerializationError Then
                        'Tax Object Deserialize. If the serialization version is different then stop trying this.
                        'This is so that only 1 error gets reported.
                        If Not SDR2.IsDBNull(15) Then
                            Try
                                ' If this fails, column 11 stays unset. The tax pass below
                                ' replaces it when taxes are set up.
                                Row.Item(11) = modTxFunctions.TaxObjectDeserialize(SDR2.Item(15))
                            Catch ex As SerializationException
                            Catch ex As Exception

                                'Check for this type of error.
                                Dim strMyErr As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."

                                ' Only this exact message stops further attempts.
                                ' SerializationException and any other error are ignored, and the
                                ' next line still tries.
                                If ex.Message.Equals(strMyErr) Then
                                    SerializationError = True
                                End If
                            End Try
                        End If
                    End If

                    'Initialize Row Options
                    Row.Item(16) = CStr(SDR2.Item(23))
                    Row.Item(17) = CStr(SDR2.Item(24))
                    Row.Item(18) = CStr(SDR2.Item(25))
                    Row.Item(19) = CStr(SDR2.Item(26))
                    Row.Item(20) = CStr(SDR2.Item(27))
                    Row.Item(21) = CStr(SDR2.Item(28))

                    'Populate Serial Number
                    Row.Item(7) = CDec(SDR2.Item(41))

                    'Populate Unit of Measure
                    Row.Item(22) = CDec(SDR2.Item(47))
                    Row.Item(23) = CStr(SDR2.Item(46))
                    Row.Item(14) = CDec(SDR2.Item(45))

                    Row.Item(29) = CDec(SDR2.Item(50))
                    Row.Item(30) = CDec(SDR2.Item(51))

                    'Get Bin Items
                    Dim intTemp As Integer = CInt(SDR2.Item(1)) - 1
                    getAllBinItems(SDR2.Item(2), SDR2.Item(3), intTemp, tslDocNumber.Text)

                    'Validate entry to see if quantity is available
                    CheckQuantityAvailable(SDR2.Item(1))

                End While

                'close the reader
                SDR2.Close()

                'Enable Redraw to Reflect Changes
            End Using

        Catch ex As Exception

            'In case of any error, exit this function
            blnDontCalcTotals = False
            ' The flag is cleared before the form is cleared so it does not stay set after a
            ' failed load.
            ErrorDialog.Show(ex, Me, False)

            'Clear Form
            ClearForm(True)

            Exit Sub

        Finally

            Try
                ' Runs even on Exit Sub, so the connection is closed and redraw restored on both
                ' paths.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True

        End Try

        'Continue Initializing Variables
        blnDontCalcTotals = False
        blnPosted = False

        'Get Document Number
        tslDocNumber.Text = GetNextDocNumber(0)

        'Get Customer Settings
        RetrieveCustomerSettings()

        'Initialize Customer Tax
        Try

            'Open the Connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Disable Redraw to speed things up
            flxSales.Redraw = False

            'Turn off AllowAddNew to avoid a bug reported in v14.2.0.0 (I was not able to reproduce it after I fixed the problem)
            flxSales.AllowAddNew = False

            'Execute Command for Tax Config
            For intCursor As Integer = 1 To flxSales.Rows.Count - 1

                'Add Parts to command
                'Create Command Object
                Dim cmdInvCommand As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)

                'Add Customer ID to command
                cmdInvCommand.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCursor, 1))).SqlDbType = SqlDbType.NVarChar

                'Create DataReader and get only one record
                Using SDR As SqlDataReader = cmdInvCommand.ExecuteReader(CommandBehavior.SingleRow)

                    'Read the first record
                    SDR.Read()

                    'Make sure that we actually got some data back
                    If SDR.HasRows Then

                        'Assign Stock Type
                        flxSales(intCursor, 12) = CInt(SDR.Item(0))

                        'If Price can be Changed
                        flxSales(intCursor, 13) = CBool(SDR.Item(1))

                        'Get version if Sold from Stock
                        flxSales(intCursor, 24) = CDec(SDR.Item(2))

                    Else

                        'Throw error because we could not find this item.
                        Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales(intCursor, 1)))

                    End If

                    'close the reader
                    SDR.Close()
                End Using

                'Initialize Tax object
                If Not oTaxCodes.TaxNotSetup Then

                    'Get inventory Exemptions
                    Dim oTaxExempt As New clTaxExemptions
                    ' Each item's own exemptions are combined with the customer's exemptions when
                    ' its tax line is built. A missing item already threw above and cleared the
                    ' form.
                    Dim cmdTaxInv As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)

                    'Add Customer ID to command
                    cmdTaxInv.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCursor, 1)))

                    'Create DataReader and get only one record
                    Using SDR3 As SqlDataReader = cmdTaxInv.ExecuteReader()

                        'Read the first record
                        While SDR3.Read()

                            oTaxExempt.Add(SDR3(0))

                        End While

                        'close the reader
                        SDR3.Close()
                    End Using

                    'Get the right attributes of the tax line
                    Dim oTaxObject As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExempt)
                    ' The tax line is rebuilt from the stored tax code in column 8 and the line
                    ' amount in column 10. It replaces any object deserialized earlier.
                    oTaxObject.InputTaxCode = flxSales(intCursor, 8)
                    oTaxObject.InputLineAmount = flxSales(intCursor, 10)
                    flxSales(intCursor, 11) = oTaxObject

                    'Calculate Taxes
                    If oTaxObject.Count = 1 And CDec(flxSales(intCursor, 9)) <> 0 Then
                        'User entered a value for Tax. Put this value on the first detail line
                        oTaxObject.DetailLine(0).EnterTaxAmount = flxSales(intCursor, 9)

                        ' With a single detail line and a nonzero stored tax, the stored amount is
                        ' put back onto that detail so an entered tax survives the rebuild. Column
                        ' 9 is then rewritten from the object in both branches.
                        flxSales(intCursor, 9) = oTaxObject.ReturnTotalTax
                    Else
                        flxSales(intCursor, 9) = oTaxObject.ReturnTotalTax
                    End If
                Else
                    ' Without tax setup, codes are cleared so later steps do not look up codes
                    ' that no longer exist.
                    flxSales(intCursor, 8) = "" 'Remove Any Input Code in case the tax config was removed.
                End If
            Next

        Catch ex As Exception
            'In case of any error, exit this function
            ErrorDialog.Show(ex, Me, False)

            'Clear Form
            ClearForm(True)

            Exit Sub

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True

        End Try

        'Make controls for Fields Available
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

        'Enable Row Deleting
        flxSales.AllowDelete = True
        ' Editing and deleting are turned on only after all rows are filled.
        flxSales.AllowEditing = True
        'Auto Size Row Height
        flxSales.AutoSizeRows()

        'Load Pick Ticket Info
        Dim frmPT As frmSalesPickTickets = Nothing  'Move Sales Pick Tickets Form
        ' Set when any uncleared pick ticket is still unpicked.
        Dim blnConvert As Boolean = False    'Check to see if any pickticket has not been picked

        'Check for Sales Order Information, only if triggered from Sales Order conversion
        If Len(strExistingSoNumber) > 0 Then
            ' This whole stage uses strExistingSoNumber, not DocNumber. It is skipped when that
            ' value is empty.
            Try

                'Open the Connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Create Command Object
                Dim cmdCommand As New SqlCommand("SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked FROM tblPickTickets " &
                                                 "WHERE strOrdDocID = @SQDocID AND bitCleared = 0", cn)

                cmdCommand.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                Using SDR As SqlDataReader = cmdCommand.ExecuteReader()

                    If SDR.HasRows Then

                        'Load the array
                        frmPT = New frmSalesPickTickets

                        'Read Records
                        While SDR.Read = True

                            'Create List ViewItem object
                            Dim objItem As ListViewItem = frmPT.lvwPickTickets.Items.Add(CStr(SDR.Item(0)))
                            objItem.SubItems.Add(Format(CStr(SDR.Item(1)), "SHORT DATE"))
                            If Not SDR.IsDBNull(2) Then
                                objItem.SubItems.Add(Format(CStr(SDR.Item(2)), "SHORT DATE"))
                            Else
                                objItem.SubItems.Add("--")
                            End If
                            ' The fourth column is bitPicked. Unpicked tickets trigger the warning
                            ' below.
                            If SDR.Item(3) Then
                                objItem.SubItems.Add("Yes")
                            Else
                                objItem.SubItems.Add("No")
                                blnConvert = True
                            End If

                        End While
                    Else
                        ' With no uncleared tickets, frmPT stays Nothing and the comparison and
                        ' quantity update are skipped.
                        frmPT = Nothing
                    End If

                    SDR.Close()
                End Using

            Catch ex As Exception

                'In case of any error, exit this function
                ErrorDialog.Show(ex, Me, False)

                'Clear Form
                ClearForm(True)

                Exit Sub

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

            'Check Pick Ticket Situation
            If blnConvert Then

                'ASK WHAT TO DO
                Dim dr As DialogResult = MessageBox.Show("This sales order has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

                ' Cancel abandons the conversion and clears the form. OK goes on, and unpicked
                ' tickets are left out of the comparison.
                If dr = Windows.Forms.DialogResult.Cancel Then

                    'close form
                    ClearForm(True)

                    'exit Sub
                    Exit Sub

                End If

            End If

            'Analyze pick ticket information
            If frmPT IsNot Nothing Then

                'Show pick ticket information
                Dim drPT As DialogResult = frmPT.ShowDialog(Me)
                frmPT.Dispose()
                If drPT = Windows.Forms.DialogResult.OK Then

                    'Load Dictionary with information on what do we actually have on the sales order
                    Dim oCompare As New clWHOrders

                    ' Picked quantities are summed per part over uncleared, picked tickets only.
                    Try

                        'Open the Connection
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim objCommand As New SqlCommand("SELECT strPartNumber, SUM(decQtyPicked) FROM tblPickTicketsDT " &
                                                         "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID " &
                                                         "AND bitCleared = 0 AND bitPicked = 1) GROUP BY strPartNumber " &
                                                         "ORDER BY strPartNumber", cn)

                        objCommand.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                        'Create DataReader
                        Using SDR As SqlDataReader = objCommand.ExecuteReader()

                            'Read the first record
                            While SDR.Read()

                                'Populate Array
                                Dim oRow As New clWHOrder

                                oRow.PartNumber = SDR.Item(0)
                                oRow.TotalQuantity = SDR.Item(1)

                                oCompare.Add(oRow)

                            End While

                            'close the reader
                            SDR.Close()
                        End Using

                    Catch ex As Exception

                        'In case of any error, exit this function
                        ErrorDialog.Show(ex, Me, False)
                        ' Unlike the earlier handlers, this one leaves the loaded lines on screen.
                        ' The price, total and tax steps at the end of the method do not run.
                        Exit Sub

                    Finally

                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                    End Try

                    'Check Quantities in this document
                    Try

                        'Check for Parts not posted to Inventory
                        For intCursor As Integer = 1 To flxSales.Rows.Count - 1

                            'Get value
                            Dim strTempPart As String = flxSales(intCursor, 1)

                            ' Rows with an empty part number are left out of the comparison.
                            If Len(strTempPart) > 0 Then

                                'Make sure that the part is located on oCompare
                                Dim blnFound As Boolean = False
                                For Each oWHOrder As clWHOrder In oCompare
                                    ' Parts match without regard to case. Quantities from several
                                    ' lines of the same part add up: lines of 3 and 2 give 5 on
                                    ' the document.
                                    If StrComp(oWHOrder.PartNumber, strTempPart, CompareMethod.Text) = 0 Then
                                        'Found Match
                                        blnFound = True

                                        'Increment
                                        oWHOrder.QuantityOnDocument += CDec(flxSales(intCursor, 4))
                                        Exit For
                                    End If
                                Next

                                'Add the Part to the Compare
                                If Not blnFound Then
                                    Dim oOrder As New clWHOrder
                                    oOrder.PartNumber = strTempPart
                                    ' A part that is on the document but was never picked gets a
                                    ' picked total of 0.
                                    oOrder.TotalQuantity = 0 'This is not on the sales order
                                    oOrder.QuantityOnDocument += CDec(flxSales(intCursor, 4))
                                    oCompare.Add(oOrder)
                                End If

900:
                            End If

                        Next

                        'Load Form
                        Dim frmComp As New frmWHCompare

                        'Add information
                        For Each oRow As clWHOrder In oCompare

                            'Add Items
                            If oRow.TotalQuantity = oRow.QuantityOnDocument Then
                                'Add List Item
                                Dim objItem As ListViewItem = frmComp.lvwCompare.Items.Add(oRow.PartNumber, 0)
                                ' Image 0 marks an exact match, with a difference of 0.
                                objItem.SubItems.Add(Format(oRow.TotalQuantity, "General Number"))
                                objItem.SubItems.Add(Format(oRow.QuantityOnDocument, "General Number"))
                                objItem.SubItems.Add(Format("0", "General Number"))
                            ElseIf oRow.QuantityOnDocument <> 0 And oRow.TotalQuantity = 0 Then
                                'Add List Item
                                Dim objItem As ListViewItem = frmComp.lvwCompare.Items.Add(oRow.PartNumber, 2)
                                ' Image 2 marks a part on the document that was never picked. The
                                ' last column shows the document quantity.
                                objItem.SubItems.Add(Format(oRow.TotalQuantity, "General Number"))
                                objItem.SubItems.Add(Format(oRow.QuantityOnDocument, "General Number"))
                                objItem.SubItems.Add(Format(oRow.QuantityOnDocument, "General Number"))
                            Else
                                'Add List Item
                                Dim objItem As ListViewItem = frmComp.lvwCompare.Items.Add(oRow.PartNumber, 1)
                                ' Image 1 covers every other case. The difference is picked minus
                                ' document, so 5 picked against 8 shows -3. A part that was picked
                                ' but is not on the document shows its full picked quantity.
                                objItem.SubItems.Add(Format(oRow.TotalQuantity, "General Number"))
                                objItem.SubItems.Add(Format(oRow.QuantityOnDocument, "General Number"))
                                objItem.SubItems.Add(Format(oRow.TotalQuantity - oRow.QuantityOnDocument, "General Number"))
                            End If
                        Next

                        'Open Form
                        frmComp.ShowDialog(Me)
                        frmComp.Dispose()

                    Catch ex As Exception
                        ' A failure here only shows the error. Loading continues with the quantity
                        ' update below.
                        ErrorDialog.Show(ex, Me, False)
                    End Try

                End If

                '###########################################################################################################################
                '########## Analyze if something was not removed that was betting removed from the document and set the new value ##########
                '###########################################################################################################################

                'Populate Dictionary
                Dim dic As New Dictionary(Of String, Decimal)

                ' Runs whenever uncleared tickets exist, whatever the result of the pick-ticket
                ' dialog.
                Try

                    'Open the Connection
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Keys are "line|part". If two picked tickets hold the same line and part, their
                    ' picked quantities are added together.
                    Dim objCommand2 As New SqlCommand("SELECT intLineNo, strPartNumber, decQtyPicked FROM tblPickTicketsDT " &
                                                     "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID " &
                                                     "AND bitCleared = 0 AND bitPicked = 1) ORDER BY strPartNumber", cn)

                    objCommand2.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                    'Create DataReader
                    Using SDR As SqlDataReader = objCommand2.ExecuteReader()

                        'Read the first record
                        While SDR.Read()

                            'Add Record
                            Dim strKey As String = String.Format("{0}|{1}", CStr(SDR.Item(0)), CStr(SDR.Item(1)))
                            If dic.ContainsKey(strKey) Then dic(strKey) += CDec(SDR.Item(2)) Else dic.Add(strKey, SDR.Item(2))

                        End While

                        'close the reader
                        SDR.Close()
                    End Using

                Catch ex As Exception

                    'In case of any error, exit this function
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub

                Finally

                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try

                End Try

                'Loop The Dictionary to get the final result
                For Each Item As KeyValuePair(Of String, Decimal) In dic

                    'Get Value
                    Dim strKeyLine As String = Item.Key.Split("|"c)(0)
                    ' Only the first two pieces of the key are used.
                    Dim strKeyPart As String = Item.Key.Split("|"c)(1)

                    For intCursor As Integer = 1 To flxSales.Rows.Count - 1

                        'It was found. Check if quantity is still the same
                        If flxSales(intCursor, 0) IsNot Nothing Then
                            If Len(CStr(flxSales(intCursor, 0))) > 0 Then
                                ' A grid row is changed only when both the line number and the
                                ' part match a picked entry. Rows without an entry keep their
                                ' quantity.
                                If strKeyLine = CStr(flxSales(intCursor, 0)) And strKeyPart = CStr(flxSales(intCursor, 1)) Then
                                    'Check quantities
                                    If Item.Value = 0 Then
                                        ' A picked quantity of 0 does not change the row. It only
                                        ' selects the row and brings it into view.
                                        flxSales.Select(intCursor, 1, True)
                                        Exit For
                                    Else
                                        If CDec(flxSales(intCursor, 4)) <> Item.Value Then
                                            ' A line ordered as 10 with 7 picked becomes 7.
                                            flxSales(intCursor, 4) = Item.Value
                                            Exit For
                                        Else
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next

                Next

            End If

        End If

        'Show Invoice Zero Price Items
        If blnBadPrice Then
            MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'Get price and BOM behavior
        For intline As Integer = 1 To flxSales.Rows.Count - 1
            ' Runs after any pick-ticket change, so price and BOM behavior are reapplied to the
            ' final quantities of every row.
            FlxAfterEdit(4, intline, 0, 0, False)
        Next

        'Enable Buyout Button
        If GridContainsBuyout() Then btnEditBuyoutCost.Enabled = True

        'Validate AddNewGridEnable
        ValidateGridAddNewIfNeeded()

        'Init Totals
        CalcTotals()

        'Check Tax Serialization
        If SerializationError Then
            For sCursor As Integer = 1 To flxSales.Rows.Count - 1
                ' Totals were calculated just above, before this recalculation. It runs only when
                ' the deserialization failure was detected.
                ReCalcuateTaxObject(sCursor, flx_ColumnID.Part, flx_ColumnID.TaxCode, flx_ColumnID.TaxObject, flx_ColumnID.MisCharge, flx_ColumnID.Tax)
            Next
        End If

    End Sub

#End Region

End Class
End Namespace
