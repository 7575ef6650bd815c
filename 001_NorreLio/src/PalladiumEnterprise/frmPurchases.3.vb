' Submits the current purchase document electronically to the vendor's e-commerce setup and then
' acts on the reply. The click handler refuses unrecorded documents and reads the vendor's
' encrypted URL and credentials from tblVendECom. It then branches on TransactionType. For a
' purchase order, ERP system 3 builds and records a sales order through a new frmSales on another
' database; any other ERP system writes the order to an XML file under AppData, posts it over
' HTTP, parses the XML reply into dsEComPOSubmit and lets the user accept, cancel or abort in
' frmPurchasesECom. Purchase returns and credit-type invoices get their own XML layout, which is
' posted and checked for an "UPDATED" reply. All steps share the form-level connection cn and one
' progress dialog, and the temporary XML file is deleted on the main exit paths.
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared].SystemVariables
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mSysVariables

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Submit Code and others code will be separated in other files
    'duplicates to avoid using multiple files Declaration
    Private Sub mnuFileSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSubmit.Click, btnSubmit.Click
        'Check whether the current document is already been recorded before submit ,otherwise tax info will not save for new doc at the time of submit.
        If btnRecord.Enabled Then
            ' An enabled Record button means the document has unsaved changes, so submitting is
            ' refused. The message names "Purchase Order" only for that type; every other
            ' transaction type is called a Debit Note.
            MessageBox.Show(String.Format("The {0} needs to be recorded first before submitting can be done.",
                                          IIf(TransactionType = PurchaseType.PurchaseOrder, "Purchase Order", "Debit Note")),
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' This leaves before the progress dialog or the connection is touched, so there is
            ' nothing to close.
            Exit Sub
        End If


        ' One progress dialog is shared by every branch below. Each branch re-purposes its bar and
        ' label, and closes it on its own success and error paths.
        Dim frmProgress As New frmProgressDialog
        ' These hold the vendor's e-commerce settings read from tblVendECom. They are declared
        ' outside the Try so the later branches can read them, and they are reset again inside it.
        Dim strURL As String
        Dim strERPAccountNo As String
        Dim strERPPassword As String
        Dim strCustPassword As String
        Dim intERPSystem As Integer = 0
        Dim strCustName As String = ""
        Dim strCompanyName As String = ""
        Dim strAccountMateDB As String

        ' Any exception not handled by an inner Try ends here. The outer Catch closes the progress
        ' dialog and shows the error, and the Finally closes cn whatever path was taken.
        Try

            ' cn is the form-level connection that every command below runs on, so it must be open
            ' before the first ExecuteReader.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The dialog is shown modeless. Because all of this work runs on the UI thread,
            ' DoEvents is needed to let it paint before the next blocking database call.
            With frmProgress
                .proStatusBar.Value = 0
                .lblStatus.Text = "Fetching URL Details...."
                .Show()
                Application.DoEvents()
            End With

            strURL = ""
            strERPAccountNo = ""
            strERPPassword = ""
            strCustPassword = ""
            intERPSystem = 0
            strCustName = ""
            strCompanyName = ""


            ' Looks up the e-commerce row whose strVendName equals the vendor number typed on the
            ' form. The columns are then read by position 0 to 6, so the SELECT order must not
            ' change.
            Dim cmdFetchURLDetails As New SqlClient.SqlCommand("SELECT strURL, strERPAccountNo, strERPPassword, strCustPassword, intErpSystem, strCustName, strCompanyName FROM tblVendECom WHERE strVendName = @SQVendName", cn)
            cmdFetchURLDetails.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using drFetchURLDetails As SqlClient.SqlDataReader = cmdFetchURLDetails.ExecuteReader
                ' A vendor with no e-commerce row raises InvalidUserOperationException, which the
                ' outer Catch shows to the user.
                If Not drFetchURLDetails.HasRows Then
                    Throw New InvalidUserOperationException("eCommerce not setup for the vendor.")
                Else
                    ' Only the first matching row is read; any further rows for the same vendor
                    ' are ignored.
                    drFetchURLDetails.Read()
                    ' The URL, the ERP password and the customer password are stored encrypted and
                    ' decrypted with PL_EncryptKeyOwnership. The account number, ERP system,
                    ' customer name and company name are stored as plain values.
                    strURL = EncryptionHelper.DecryptString(drFetchURLDetails(0), PL_EncryptKeyOwnership)
                    ' These fields are assigned straight from the reader. A NULL column gives
                    ' DBNull, whose conversion to String or Integer throws InvalidCastException
                    ' into the outer Catch.
                    strERPAccountNo = drFetchURLDetails(1)
                    strERPPassword = EncryptionHelper.DecryptString(drFetchURLDetails(2), PL_EncryptKeyOwnership)
                    strCustPassword = EncryptionHelper.DecryptString(drFetchURLDetails(3), PL_EncryptKeyOwnership)
                    ' intErpSystem picks the purchase-order route below: 3 creates a sales order
                    ' directly, and any other value uses the XML web post.
                    intERPSystem = drFetchURLDetails(4)
                    strCustName = drFetchURLDetails(5)
                    strCompanyName = drFetchURLDetails(6)
                    drFetchURLDetails.Close()
                End If

            End Using

            ' Purchase-order branch. The commands are prepared first, but the header and detail
            ' readers are only executed on the XML route, after the ERP system 3 check.
            If TransactionType = PurchaseType.PurchaseOrder Then
                frmProgress.lblStatus.Text = "Fetching Purchase Order Data...."
                Application.DoEvents()

                ' Header query; columns 0 to 13 map one-to-one to the XML header elements. Column
                ' 4 becomes accountno: it is '001' when bitSOCopyMulti is 1, or when both copy
                ' flags are 0. Otherwise it is the customer of the first linked sales order, still
                ' '001' if none is linked. So with bitSOCopy=1, bitSOCopyMulti=0 and lines linked
                ' to an order for customer C100, it is C100. intLineCount counts every line,
                ' including discount/tax lines.
                Dim cmdFetchPO As New SqlClient.SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, " & _
                    "tblOrderDocP.strShipTo, CASE WHEN tblOrderDocP.bitSOCopyMulti = 1 THEN '001' ELSE CASE WHEN tblOrderDocP.bitSOCopy = 0 AND " & _
                    "tblOrderDocP.bitSOCopyMulti = 0 THEN '001' ELSE ISNULL((SELECT TOP 1 tblOrderDoc.strCustName FROM tblOrderDocPDT LEFT JOIN " & _
                    "tblOrderDoc ON tblOrderDocPDT.strOrdSODocID = tblOrderDoc.strOrdDocID WHERE tblOrderDocPDT.strOrdPDocID = tblOrderDocP.strOrdPDocID" & _
                    " AND LEN(tblOrderDocPDT.strOrdSODocID) > 0),'001') END END, tblVendECom.strCustName, tblOrderDocP.strVendName, " & _
                    "tblOrderDocP.strNotes, tblOrderDocP.decTotal, tblOrderDocP.strCurrency, " & _
                    "tblOrderDocP.decTotalF, tblOrderDocP.decExchange, tblOrderDocP.strTerm, ISNULL((SELECT COUNT(intLineNo) FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber),0) AS intLineCount FROM tblOrderDocP " & _
                    "LEFT JOIN tblVendECom ON tblOrderDocP.strVendName = tblVendECom.strVendName WHERE tblOrderDocP.strOrdPDocID = @SQDocNumber", cn)
                ' The same document number feeds all three purchase-order queries, so they always
                ' describe one document.
                cmdFetchPO.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


                ' Detail query for non-discount/tax lines, in line order. The vendor's own item
                ' code and description come from tblInvVend, and both fall back to our part number
                ' when the mapping is missing or blank. For example, part A1 with no tblInvVend
                ' row is sent with item code A1 and description A1.
                Dim cmdFetchPODet As New SqlClient.SqlCommand("SELECT tblOrderDocPDT.intLineNo, tblOrderDocPDT.strPartNumber, CASE WHEN ISNULL(tblInvVend.strItemCode,'') = '' " & _
                                                              "THEN tblOrderDocPDT.strPartNumber ELSE ISNULL(tblInvVend.strItemCode,'') END AS strItemCode, CASE WHEN ISNULL(tblInvVend.strItemDesc,'') = '' " & _
                                                              "THEN tblOrderDocPDT.strPartNumber ELSE ISNULL(tblInvVend.strItemDesc,'') END AS strItemDesc, tblOrderDocPDT.decBuyQty, " & _
                                                              "tblOrderDocPDT.strBuyUnit, tblOrderDocPDT.decEaIncTax FROM tblOrderDocP INNER JOIN " & _
                                                              "tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                                              "LEFT JOIN tblInvVend ON tblOrderDocPDT.strPartNumber = tblInvVend.strPartNumber AND tblOrderDocP.strVendName = tblInvVend.strVendName " & _
                                                              "WHERE tblOrderDocPDT.strOrdPDocID = @SQDocNumber AND tblOrderDocPDT.bitDiscountTax = 0 ORDER BY tblOrderDocPDT.intLineNo", cn)
                cmdFetchPODet.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' This count excludes discount/tax lines, matching the detail query, so it equals
                ' the number of detail rows that will be written.
                Dim cmdFetchPODetCnt As New SqlClient.SqlCommand("SELECT COUNT(intLineNo) FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber AND bitDiscountTax = 0", cn)
                cmdFetchPODetCnt.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                Dim intPODetCnt As Integer = cmdFetchPODetCnt.ExecuteScalar
                frmProgress.proStatusBar.Value = 0
                ' The extra 1 is for the header row. Example: 5 detail lines give a maximum of 6;
                ' the header loop adds 1 and the detail loop adds 5, so the bar ends full.
                frmProgress.proStatusBar.Maximum = intPODetCnt + 1
                frmProgress.lblStatus.Text = "Generating Purchase Order File...."
                Application.DoEvents()


                ' ERP system 3 bypasses the XML web post. It builds the matching sales order in
                ' the vendor's database through frmSales and then leaves the handler at the Exit
                ' Sub below.
                If intERPSystem = 3 Then

                    ' The URL, account number and ERP password must all be non-blank here. If any
                    ' is blank, nothing is created or shown, and control goes straight to the Exit
                    ' Sub below.
                    If Not String.IsNullOrWhiteSpace(strERPAccountNo) And Not String.IsNullOrWhiteSpace(strURL) And Not String.IsNullOrWhiteSpace(strERPPassword) Then

                        ' The decrypted URL is used as the SQL Server data source, with the
                        ' account number and ERP password as the login. The database name is
                        ' "paldb" followed by the company name, so company X01 gives
                        ' Database=paldbX01.
                        strAccountMateDB = String.Format("Application Name=Palladium;Database={3};Data Source={0};User ID={1};Password={2}", strURL, strERPAccountNo, strERPPassword, "paldb" & strCompanyName)

                        Try
                            frmProgress.lblStatus.Text = "Generating Sales Order...."

                            ' With no customer name the handler exits at once. The Finally blocks
                            ' still run, so cn is replaced and then closed.
                            If Len(strCustName) = 0 Then Exit Sub

                            ' The new sales form receives the customer name and the connection
                            ' string built above. It is populated and recorded without being
                            ' shown.
                            Dim frmNewSales As New frmSales(frmSales.SalesType.SalesOrder, True, False, False, strCustName, strAccountMateDB)


                            ' The earlier reader has finished, but cn is reopened here if
                            ' something in the frmSales constructor path left it closed.
                            If cn.State = ConnectionState.Closed Then cn.Open()

                            'Get Customer Password From Customer File in Accountmate
                            Dim cmdFetchCustPasswordAM As New SqlClient.SqlCommand("SELECT ISNULL(streComPassword,'') FROM tblCustomers WHERE strCustName = @SQstrCustName", cn)
                            ' The stored e-commerce password of that customer is read through cn.
                            ' ISNULL turns a NULL password into an empty string before decryption.
                            cmdFetchCustPasswordAM.Parameters.AddWithValue("@SQstrCustName", strCustName)

                            ' The customer's stored password, once decrypted, must equal the
                            ' customer password from the vendor setup. Only then is the sales
                            ' order built; a mismatch goes to the Else branch and throws.
                            If EncryptionHelper.DecryptString(cmdFetchCustPasswordAM.ExecuteScalar, PL_EncryptKeyOwnership) = strCustPassword Then
                                ' Setting the customer first lets SetCustomer prepare the
                                ' customer-dependent state, such as oCustomerExemptions and
                                ' strTaxCode, that the line loop reads. Setting Rows.Count to 1
                                ' then clears every line and keeps only the fixed header row.
                                With frmNewSales
                                    .txtCustNumber.Text = strCustName
                                    .SetCustomer(False, False, False)
                                    .flxSales.Rows.Count = 1
                                    ' Copies every data row of this purchase grid into a new sales
                                    ' row, with row 0 as the header. The purchase and sales column
                                    ' indexes are fixed positions, so a column change in either
                                    ' grid's layout must be mirrored here.
                                    For intSrchLine As Integer = 1 To flxPurchases.Rows.Count - 1
                                        With flxPurchases.Rows(intSrchLine)
                                            Dim rowNew As C1.Win.C1FlexGrid.Row
                                            ' Rows.Add appends after the existing rows, so the
                                            ' sales lines keep the purchase line order.
                                            rowNew = frmNewSales.flxSales.Rows.Add()

                                            'temp vars
                                            Dim decUnitCost As Decimal
                                            ' This is reset for each line so a value from the
                                            ' previous row can never carry over.
                                            decUnitCost = 0

                                            'part number
                                            rowNew.Item(1) = CStr(.Item(1))
                                            'location
                                            rowNew.Item(3) = frmNewSales.FetchInvLocation(CStr(.Item(1)), False, "", True)
                                            'Serial/Lot
                                            rowNew.Item(2) = CStr(.Item(2))
                                            'Sel Qty
                                            rowNew.Item(4) = CDec(.Item(4))
                                            'UOM
                                            rowNew.Item(7) = CStr(.Item(7))

                                            'line id
                                            intRowId += 1
                                            ' intRowId is a form-level counter that is never reset
                                            ' here. Each copied line therefore gets an id one
                                            ' higher than any previously issued by this form.
                                            rowNew.Item(82) = intRowId

                                            'Unit Cost
                                            decUnitCost = .Item(10)
                                            ' The purchase grid's column 10 goes into sales column
                                            ' 8, and the tax code comes from the sales form, not
                                            ' from the purchase line.
                                            rowNew.Item(8) = decUnitCost

                                            'tax code
                                            rowNew.Item(11) = frmNewSales.strTaxCode
                                            'tax value
                                            rowNew.Item(12) = CDec(.Item(13))
                                            'line total
                                            rowNew.Item(13) = CDec(.Item(14))
                                            'stock type
                                            rowNew.Item(15) = CInt(.Item(22))
                                            'allow item description
                                            rowNew.Item(16) = False
                                            'disc %
                                            rowNew.Item(17) = 0D
                                            'line disc amount
                                            rowNew.Item(6) = 0D
                                            'remark1
                                            rowNew.Item(24) = CStr(.Item(29))
                                            'remark2
                                            rowNew.Item(25) = CStr(.Item(30))
                                            'remark3
                                            rowNew.Item(26) = CStr(.Item(31))
                                            'remark4
                                            rowNew.Item(27) = CStr(.Item(32))
                                            'remark5
                                            rowNew.Item(28) = CStr(.Item(33))
                                            'remark6
                                            rowNew.Item(29) = CStr(.Item(34))
                                            'remark7
                                            rowNew.Item(30) = CStr(.Item(35))
                                            'remark8
                                            rowNew.Item(31) = CStr(.Item(36))
                                            'remark9
                                            rowNew.Item(32) = CStr(.Item(37))
                                            'remark10
                                            rowNew.Item(33) = CStr(.Item(38))
                                            'remark11
                                            rowNew.Item(34) = CStr(.Item(39))
                                            'remark12
                                            rowNew.Item(35) = CStr(.Item(40))
                                            'hide multiple uom list
                                            rowNew.Item(18) = ""
                                            rowNew.Item(19) = ""
                                            rowNew.Item(20) = ""
                                            rowNew.Item(21) = ""
                                            rowNew.Item(22) = ""
                                            rowNew.Item(23) = ""

                                            'Mulit Currency
                                            rowNew.Item(9) = CDec(.Item(11))
                                            ' The multi-currency values are copied by position; 36
                                            ' to 40 come from purchase columns 42, 43 and 8 to 9.
                                            rowNew.Item(36) = CDec(.Item(42))
                                            rowNew.Item(37) = CBool(.Item(43))
                                            rowNew.Item(38) = ""
                                            rowNew.Item(39) = CDec(.Item(8))
                                            rowNew.Item(40) = CStr(.Item(9))


                                            rowNew.Item(41) = 0D


                                            'e-com
                                            rowNew.Item(43) = CBool(.Item(48))

                                            rowNew.Item(46) = 0D

                                            'buy unit vars
                                            rowNew.Item(47) = 0D


                                            'TaxInfo
                                            rowNew.Item(52) = ""

                                            ' The margin is computed by the sales form from values
                                            ' already placed in this row. It must therefore follow
                                            ' the cost and price assignments above.
                                            rowNew.Item(10) = frmNewSales.GetLineMarginPercentage(rowNew.Index, "", 0)

                                            'Avg Sales amount
                                            If IsDBNull(.Item(55)) Then
                                                ' CStr on a DBNull cell would throw, so a NULL
                                                ' average sales value becomes an empty string.
                                                rowNew.Item(55) = ""
                                            Else
                                                rowNew.Item(55) = CStr(.Item(55))

                                            End If
                                            rowNew.Item(60) = 0D 'Position
                                            rowNew.Item(61) = 0D 'SOrder generation
                                            rowNew.Item(48) = 0D 'Discount Amount
                                            rowNew.Item(48) = CDec(.Item(64)) 'Fired Promo
                                            ' Columns 70 and 71 carry the two SRP adjustment
                                            ' values from purchase columns 51 and 52.
                                            rowNew.Item(70) = CDec(.Item(51)) 'SRP Adjustment

                                            rowNew.Item(71) = CDec(.Item(52)) 'SRP Adjustment
                                        End With
                                    Next



                                    ' The second pass needs cn open for its lookups in tblInv and
                                    ' tblInvEx.
                                    If cn.State = ConnectionState.Closed Then cn.Open()
                                    ' Refreshes each sales line from inventory and recalculates
                                    ' its tax. A part that is missing from tblInv raises
                                    ' InventoryNotFoundException, which ends the whole sales-order
                                    ' attempt in the Catch below.
                                    For intSrchLine As Integer = 1 To .flxSales.Rows.Count - 1
                                        'update flexsales grid

                                        Dim cmdFetchItemType As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                                        ' The parameter type is set explicitly to NVarChar, which
                                        ' is also what AddWithValue would infer for a String.
                                        cmdFetchItemType.Parameters.AddWithValue("@SQPart", CStr(.flxSales(intSrchLine, 1))).SqlDbType = SqlDbType.NVarChar
                                        Using drFetchItemType As SqlClient.SqlDataReader = cmdFetchItemType.ExecuteReader(CommandBehavior.SingleRow)
                                            ' HasRows reports whether the query returned any row
                                            ' at all, so checking it after Read still
                                            ' distinguishes a missing part.
                                            drFetchItemType.Read()
                                            If drFetchItemType.HasRows Then
                                                .flxSales(intSrchLine, 15) = CInt(drFetchItemType("intType"))
                                                .flxSales(intSrchLine, 16) = CBool(drFetchItemType("bitAllowPriceChg"))
                                                .flxSales(intSrchLine, 46) = CDec(drFetchItemType("decSellFromStock"))
                                            Else
                                                Throw New InventoryNotFoundException("Item Not Found: " & .flxSales(intSrchLine, 1))
                                            End If
                                            drFetchItemType.Close()
                                        End Using

                                        'Apply Tax
                                        .oTaxCodes = New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.SALES, cn)
                                        ' When sales tax codes are not set up, the line keeps no
                                        ' tax code and its tax calculation is skipped.
                                        If .oTaxCodes.TaxNotSetup <> True Then

                                            ' These item-level exemptions are combined with the
                                            ' customer exemptions when the tax line is built.
                                            Dim oTaxExemptionLine As New Tax.clTaxExemptions
                                            Dim cmdFetchTaxExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                            cmdFetchTaxExemptions.Parameters.AddWithValue("@SQPart", CStr(.flxSales(intSrchLine, 1)))
                                            Using drFetchTaxExemptions As SqlClient.SqlDataReader = cmdFetchTaxExemptions.ExecuteReader
                                                Do While drFetchTaxExemptions.Read()
                                                    oTaxExemptionLine.Add(drFetchTaxExemptions("strTaxName"))
                                                Loop
                                                drFetchTaxExemptions.Close()
                                            End Using

                                            Dim oTaxLine As Tax.clTaxLine
                                            ' The tax line uses the freshly loaded codes, the
                                            ' sales form's customer exemptions and this part's
                                            ' exemptions.
                                            oTaxLine = New Tax.clTaxLine(.oTaxCodes, .oCustomerExemptions, oTaxExemptionLine)

                                            ' The tax input is the line's code in column 11 and
                                            ' its amount in column 13. The clTaxLine object itself
                                            ' is stored in column 14, and its total tax replaces
                                            ' the value copied earlier into column 12.
                                            oTaxLine.InputTaxCode = .flxSales(intSrchLine, 11)
                                            oTaxLine.InputLineAmount = .flxSales(intSrchLine, 13)
                                            .flxSales(intSrchLine, 14) = oTaxLine
                                            .flxSales(intSrchLine, 12) = oTaxLine.ReturnTotalTax
                                        Else
                                            .flxSales(intSrchLine, 11) = ""
                                        End If
                                    Next

                                    ' Once every line is in place, each row is passed through the
                                    ' sales form's after-edit logic for column 4, as if its
                                    ' quantity had just been edited.
                                    For intSrchLine As Integer = 1 To .flxSales.Rows.Count - 1
                                        .FlxAfterEdit(4, intSrchLine, False, False, False, False, False, False, False, False, 1D, False, False, False)

                                    Next

                                    ' This flag is cleared before recording so the order is not
                                    ' treated as cycle billing.
                                    .blnSalesCycleBilling = False

                                    ' The check stops at the first part found in tblInvContainers.
                                    ' Any database error is swallowed and treated as no
                                    ' containers.
                                    Dim blnContainerExist As Boolean = False
                                    Try
                                        Dim cmdChkContainer As SqlClient.SqlCommand
                                        If cn.State <> ConnectionState.Open Then cn.Open()
                                        For intSrchLine As Integer = 1 To .flxSales.Rows.Count - 1
                                            ' A new command is built for each row; the count of
                                            ' matching container rows decides the flag.
                                            cmdChkContainer = New SqlClient.SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers WHERE strPartNumber = @SQstrPartNumber", cn)
                                            cmdChkContainer.Parameters.AddWithValue("@SQstrPartNumber", CStr(.flxSales(intSrchLine, 1)))
                                            If CLng(cmdChkContainer.ExecuteScalar) > 0 Then
                                                blnContainerExist = True
                                                Exit For
                                            End If
                                        Next
                                    Catch
                                        blnContainerExist = False
                                    Finally
                                        Try
                                            ' The Finally leaves cn closed, and any error from
                                            ' Close is ignored.
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch
                                        End Try
                                    End Try

                                    ' The container step runs only when at least one line's part
                                    ' has container entries.
                                    If blnContainerExist Then .CheckContainersBtn(False, False, 0, True)

                                    .flxSales.AllowEditing = True
                                    .flxSales.AllowDelete = True
                                    ' This lets the sales form add its trailing blank row if
                                    ' needed before totals are computed.
                                    .ValidateGridAddNewIfNeeded(False, False, False, False)
                                    .CalcTotals(False)
                                    .flxSales.Select(.flxSales.Rows.Count - 1, 1, True)
                                    ' Totals are calculated once while the form is still flagged
                                    ' as loading and again after blnLoadingInv is cleared.
                                    .blnLoadingInv = False
                                    .CalcTotals(False)

                                End With


                                ' Recording is triggered through the sales form's own Record
                                ' button. The loop pumps messages until that form sets JobDone to
                                ' True, and it ends only then.
                                frmNewSales.btnRecord.PerformClick()
                                While frmNewSales.JobDone = False
                                    Application.DoEvents()
                                End While
                                ' The progress dialog is closed before the success message, so the
                                ' two are never on screen together.
                                frmProgress.Close()

                                MessageBox.Show("Sales Order " & frmNewSales.txtDocNumber.Text & " has been created Successfully.", "Purchase Return e-Submit", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' The new sales document number is kept on this form and is
                                ' written to the purchase order by the update below.
                                txtSalesDocNo.Text = frmNewSales.txtDocNumber.Text
                            Else
                                ' On a password mismatch the dialog is closed and cn is replaced
                                ' before throwing. The exception is then shown by the Catch below.
                                frmProgress.Close()
                                cn = New SqlClient.SqlConnection(mSysVariables.PL_CurrentConnectionString)
                                Throw New InvalidUserOperationException("Customer Password is Incorrect. Please contact your System Administrator.")

                            End If


                        Catch ex As Exception
                            ' After the error is shown, control does not leave the handler; it
                            ' continues to the Finally and then to the update below.
                            ErrorDialog.Show(ex, Me, False)
                            frmProgress.Close()
                        Finally
                            ' cn is replaced by a new, closed connection built from
                            ' PL_CurrentConnectionString, so the code after this must reopen it.
                            cn = New SqlClient.SqlConnection(mSysVariables.PL_CurrentConnectionString)
                        End Try

                        'Update Sales Document No
                        If cn.State = ConnectionState.Closed Then cn.Open()

                        ' Stores the sales document number shown in txtSalesDocNo against this
                        ' purchase order in tblOrderDocP.
                        Dim cmdUpdateSODocNo As New SqlClient.SqlCommand("UPDATE tblOrderDocP SET strSalesDocNo = @SQstrSalesDocNo WHERE strOrdPDocID = @SQstrOrdPDocID", cn)
                        cmdUpdateSODocNo.Parameters.AddWithValue("@SQstrOrdPDocID", txtDocNumber.Text).SqlDbType = SqlDbType.NVarChar
                        cmdUpdateSODocNo.Parameters.AddWithValue("@SQstrSalesDocNo", txtSalesDocNo.Text)
                        cmdUpdateSODocNo.ExecuteNonQuery()

                        ' Disabling Submit stops this purchase order from being submitted again
                        ' from this form instance.
                        btnSubmit.Enabled = False

                    End If
                    ' The ERP system 3 route always ends here, so the XML route below never runs
                    ' for that vendor.
                    Exit Sub
                End If

                'set xml file path and create if not exist
                Dim FilePath, FileNames As String
                ' Files go in a Palladium\XML folder under the user's roaming application-data
                ' folder.
                FilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\XML\"
                ' The name is the document number plus a timestamp, which keeps repeated
                ' submissions apart. In this format hh is a 12-hour hour and ff is hundredths of a
                ' second.
                FileNames = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\XML\" & txtDocNumber.Text & "_" & Format(Now, "yyyyMMddhhmmssff") & ".xml"

                ' CreateDirectory also creates any missing parent folders.
                If System.IO.Directory.Exists(FilePath) = False Then
                    System.IO.Directory.CreateDirectory(FilePath)
                End If

                Dim objXMLWrite As System.Xml.XmlTextWriter = Nothing


                ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8 and leave the
                ' encoding attribute out of the XML declaration.
                objXMLWrite = New System.Xml.XmlTextWriter(FileNames, Nothing)

                ' This gives indented output of four spaces per nesting level.
                objXMLWrite.Formatting = System.Xml.Formatting.Indented
                objXMLWrite.Indentation = 4
                objXMLWrite.IndentChar = Chr(32)

                ' Writes the XML declaration with standalone="no".
                objXMLWrite.WriteStartDocument(False)

                'opening node
                objXMLWrite.WriteStartElement("xdoc")
                ' The layout is xdoc > orderhdr (header fields) followed by xdoc > orderdtl > row
                ' per line.
                objXMLWrite.WriteStartElement("orderhdr")

                'write the header
                Using drFetchPOData As SqlClient.SqlDataReader = cmdFetchPO.ExecuteReader

                    ' Normally one header row matches the document number. Each row read advances
                    ' the bar by the 1 reserved for the header.
                    Do While drFetchPOData.Read()
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()
                        objXMLWrite.WriteStartElement("orderno")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(0)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("orderdate")
                        objXMLWrite.WriteValue(CDate(drFetchPOData(1)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("reqdate")
                        objXMLWrite.WriteValue(CDate(drFetchPOData(2)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("shipto")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(3)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("accountno")
                        ' accountno takes the computed customer value from query column 4, and
                        ' cusname takes the vendor-side strCustName from column 5.
                        objXMLWrite.WriteValue(CStr(drFetchPOData(4)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("cusname")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(5)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("vendorno")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(6)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("notes")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(7)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("ntotal")
                        ' WriteValue writes typed values in XML Schema format, so decimals use a
                        ' culture-independent format and dates use the xs:dateTime form.
                        objXMLWrite.WriteValue(CDec(drFetchPOData(8)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("ccurrency")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(9)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("ntotalf")
                        objXMLWrite.WriteValue(CDec(drFetchPOData(10)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("nexchange")
                        objXMLWrite.WriteValue(CDec(drFetchPOData(11)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("terms")
                        objXMLWrite.WriteValue(CStr(drFetchPOData(12)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("nlines")
                        objXMLWrite.WriteValue(CInt(drFetchPOData(13)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("cstatus")
                        ' The header status is sent as a single space. The reply's cstatus values
                        ' are interpreted when the response is parsed below.
                        objXMLWrite.WriteValue(" ")
                        objXMLWrite.WriteEndElement()

                    Loop
                    drFetchPOData.Close()
                End Using

                ' Closes orderhdr.
                objXMLWrite.WriteEndElement() 'endhdr


                ' orderdtl holds one row element per detail line from the detail query.
                objXMLWrite.WriteStartElement("orderdtl")

                'write the detail(implemented only one more extra fields currently)

                Using drFetchPODet As SqlClient.SqlDataReader = cmdFetchPODet.ExecuteReader
                    Do While drFetchPODet.Read()
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()
                        ' Each row element is closed by the final WriteEndElement in this loop
                        ' body, after the cstatus element.
                        objXMLWrite.WriteStartElement("row")
                        objXMLWrite.WriteStartElement("nline")
                        objXMLWrite.WriteValue(CInt(drFetchPODet(0)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("custitemno")
                        objXMLWrite.WriteValue(CStr(drFetchPODet(1)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("venditemno")
                        objXMLWrite.WriteValue(CStr(drFetchPODet(2)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("descr")
                        objXMLWrite.WriteValue(CStr(drFetchPODet(3)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("qtyreq")
                        objXMLWrite.WriteValue(CDec(drFetchPODet(4)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("unit")
                        objXMLWrite.WriteValue(CStr(drFetchPODet(5)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("nprice")
                        objXMLWrite.WriteValue(CDec(drFetchPODet(6)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("qtysupp")
                        ' The quantity supplied and the price adjustment are always sent as zero.
                        objXMLWrite.WriteValue(0D)
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("npriceadj")
                        objXMLWrite.WriteValue(0D)
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("cstatus")
                        objXMLWrite.WriteValue(" ")
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteEndElement()
                    Loop
                    drFetchPODet.Close()
                End Using

                ' The two calls close orderdtl and then the xdoc root, in that order.
                objXMLWrite.WriteEndElement() 'end details
                objXMLWrite.WriteEndElement()

                ' Closing flushes the file to disk; it is read back as text before each post
                ' attempt.
                objXMLWrite.Close()
                'end of write xml file

                'Connect to web url and write the xml file for order
                Dim strUrlFirst As String

                strUrlFirst = ""

                ' The decrypted customer password goes in the key parameter, and the account
                ' number and ERP password go in AmUser and AmPw, all in the query string of the
                ' order endpoint.
                strUrlFirst = "http:   //" & strURL & "/AM_Process_Order.Am?key=" & strCustPassword & "&AmUser=" & strERPAccountNo & "&AmPw=" & strERPPassword

                ' blnMsgRetry switches how the reply is read. On the first pass the reply is
                ' parsed as XML; if parsing throws, the flag is set and the order is posted again.
                ' On that second pass the first line of the reply is read as an error code.
                Dim blnMsgRetry As Boolean = False
                Try
                    ' The loop runs at most twice: Exit Do ends it after a parsed reply, and
                    ' Continue Do repeats it once after a parse failure.
                    Do


150:                    frmProgress.proStatusBar.Value = 0
                        frmProgress.lblStatus.Text = "Connecting to URL...."
                        Application.DoEvents()


                        ' The file is re-read on each pass, so the retry posts the same content.
                        Dim srXMLRead As IO.StreamReader = IO.File.OpenText(FileNames)

                        Dim strXMLContent As String = srXMLRead.ReadToEnd()


                        srXMLRead.Close()

                        ' The request body is the literal text Order= followed by the XML.
                        Dim data As Object = "Order=" & strXMLContent

                        Dim bytes As Byte()
                        ' ContentLength must be the byte count, not the character count. For
                        ' example, a name containing é adds 2 bytes but only 1 character.
                        bytes = System.Text.Encoding.UTF8.GetBytes(data)


                        Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(strUrlFirst), System.Net.HttpWebRequest)
                        frmProgress.lblStatus.Text = "Connected to URL...."
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()
                        request.ContentType = "application/x-www-form-urlencoded"
                        request.ContentLength = bytes.Length
                        request.Method = "POST"
                        ' Redirects are not followed, and the 10000 ms timeout makes a request
                        ' longer than 10 seconds fail with a WebException, which the Catch below
                        ' handles.
                        request.AllowAutoRedirect = False
                        request.Timeout = 10000


                        frmProgress.lblStatus.Text = "Sending Purchase Order File to URL...."
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()
                        ' The body is written and the stream closed before GetResponse, which is
                        ' when the request completes.
                        Dim requestStream As IO.Stream = request.GetRequestStream
                        requestStream.Write(bytes, 0, bytes.Length)

                        requestStream.Close()

                        ' HttpWebRequest throws WebException for error statuses as well as for
                        ' connection failures; both go to the WebException Catch below.
                        Dim oResponse As System.Net.HttpWebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
                        Dim reader As New IO.StreamReader(oResponse.GetResponseStream)

                        ' Only the second pass reads a status code. Each case throws, so a retry
                        ' can only end in an error, which the outer Catch shows because the Catch
                        ' below handles only WebException.
                        If blnMsgRetry = True Then

                            ' The first two characters of the first line select the message; for
                            ' example, a reply starting "-3" reports an invalid ERP password. An
                            ' empty reply, or any other text, falls to Case Else.
                            Select Case Mid(reader.ReadLine(), 1, 2)
                                Case "-1"
                                    Throw New InvalidUserOperationException("Invalid Palladium Key")
                                Case "-2"
                                    Throw New InvalidUserOperationException("Invalid ERP Account Number")
                                Case "-3"
                                    Throw New InvalidUserOperationException("Invalid ERP Account Password")
                                Case "-4"
                                    Throw New InvalidUserOperationException("Accountmate SQL Error")
                                Case "-5"
                                    Throw New InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                                Case "-6"
                                    Throw New InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                                Case "-7"
                                    Throw New InvalidUserOperationException("No Record Found")
                                Case "-8"
                                    Throw New InvalidUserOperationException("Invalid XML")
                                Case "-9"
                                    Throw New InvalidUserOperationException("Order Already Processed")
                                Case Else
                                    Throw New InvalidUserOperationException("Unsuccessful - No File Returned From URL")
                            End Select

                        Else

                            ' The typed dataset collects one row per reply line, with the header
                            ' values repeated on every row.
                            Dim dsReadXML As New dsEComPOSubmit
                            ' These variables are the streaming parser's state. Header values
                            ' persist across lines, while line values are reset after each line is
                            ' stored.
                            Dim strElemName, strDocNo, strLineStatus, strItemStatus, strCustItemNo, strVendItemNo, strDesc, strUOM As String
                            Dim decQtyReq, decPrice, decPriceIncTax, decQtySupp, decPriceSupp As Decimal
                            Dim intOrigQtyOrder, intlineNo As Integer
                            Dim blnReadHdr, blnReadDtl As Boolean

                            strElemName = ""
                            strDocNo = ""
                            strLineStatus = ""
                            strItemStatus = ""
                            strCustItemNo = ""
                            strVendItemNo = ""
                            strDesc = ""
                            strUOM = ""

                            ' Assigning Nothing to a Decimal sets it to 0.
                            decQtyReq = Nothing
                            decPrice = Nothing
                            decPriceIncTax = Nothing
                            decQtySupp = Nothing
                            decPriceSupp = Nothing

                            intOrigQtyOrder = 0
                            intlineNo = 0

                            blnReadHdr = False
                            blnReadDtl = False

                            Dim objXML As System.Xml.XmlTextReader = Nothing
                            ' With XmlResolver set to Nothing, the reader does not resolve
                            ' external DTDs or entities referenced by the reply.
                            objXML = New System.Xml.XmlTextReader(reader)
                            objXML.XmlResolver = Nothing
                            frmProgress.lblStatus.Text = "Receiving Sales Order File from URL...."
                            frmProgress.proStatusBar.Value = 0
                            ' Here the bar just counts text nodes and stops at this maximum; it
                            ' does not reflect the real size of the reply.
                            frmProgress.proStatusBar.Maximum = 5000
                            Application.DoEvents()

                            Try

                                ' Element nodes record the current element name and switch header
                                ' or line mode. Text nodes store their value by that name, and
                                ' EndElement nodes decide when a header or a line is complete.
                                Do While (objXML.Read())

                                    Select Case objXML.NodeType

                                        Case System.Xml.XmlNodeType.Element
                                            strElemName = objXML.Name

                                            ' Either corder or orderhdr starts header mode, and
                                            ' row starts line mode.
                                            If strElemName = "corder" Or strElemName = "orderhdr" Then
                                                blnReadHdr = True
                                            ElseIf strElemName = "row" Then
                                                blnReadDtl = True
                                            End If

                                        Case System.Xml.XmlNodeType.Text
                                            ' Value may not exceed Maximum, or the progress bar
                                            ' throws, so counting stops once it is full.
                                            If frmProgress.proStatusBar.Value <> frmProgress.proStatusBar.Maximum Then
                                                frmProgress.proStatusBar.Value += 1
                                                Application.DoEvents()
                                            End If

                                            ' Header mode takes precedence: text is routed to
                                            ' header fields until the header's cstatus element
                                            ' ends.
                                            If blnReadHdr Then
                                                Select Case strElemName
                                                    Case "orderno"
                                                        strDocNo = objXML.Value
                                                    Case "nlines"
                                                        ' These implicit conversions from text use the
                                                        ' current culture. A non-numeric value throws into
                                                        ' the Catch below, which triggers the retry.
                                                        intOrigQtyOrder = objXML.Value
                                                    Case "cstatus"
                                                        strLineStatus = objXML.Value
                                                        ' Statuses B, C and X close the reader and dialog
                                                        ' and show a warning. Any other header status is
                                                        ' kept and later shown as the document status in the
                                                        ' review form.
                                                        Select Case strLineStatus
                                                            Case "B"
                                                                objXML.Close()
                                                                frmProgress.Close()
                                                                MessageBox.Show("ERP Account Does Not Exist", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                                            Case "C"
                                                                objXML.Close()
                                                                frmProgress.Close()
                                                                MessageBox.Show("ERP Account is Inactive", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                                            Case "X"
                                                                objXML.Close()
                                                                frmProgress.Close()
                                                                MessageBox.Show("Accountmate Error", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                                        End Select
                                                End Select
                                            ElseIf blnReadDtl Then
                                                ' Elements not listed here, including ndiscamt's own
                                                ' text, are ignored.
                                                Select Case strElemName
                                                    Case "custitemno"
                                                        strCustItemNo = objXML.Value
                                                    Case "venditemno"
                                                        strVendItemNo = objXML.Value
                                                    Case "descr"
                                                        strDesc = objXML.Value
                                                    Case "qtyreq"
                                                        decQtyReq = objXML.Value
                                                    Case "nprice"
                                                        decPrice = objXML.Value
                                                    Case "qtysupp"
                                                        decQtySupp = objXML.Value
                                                    ' nprcinctx fills the price including tax, and
                                                    ' ndiscrate fills decPriceSupp, which ends up in row
                                                    ' column 12.
                                                    Case "nprcinctx"
                                                        decPriceIncTax = objXML.Value
                                                    Case "ndiscrate"
                                                        decPriceSupp = objXML.Value
                                                    Case "nline"
                                                        intlineNo = objXML.Value
                                                    Case "cstatus"
                                                        strItemStatus = objXML.Value
                                                End Select

                                            End If

                                        ' strElemName is the last element started, not the one
                                        ' ending. The checks below therefore fire on the end of
                                        ' whichever element was opened last.
                                        Case System.Xml.XmlNodeType.EndElement

                                            ' The header closes when its cstatus element ends,
                                            ' which returns routing to line mode for later rows.
                                            If strElemName = "cstatus" And blnReadHdr Then
                                                'just to end the da
                                                blnReadHdr = False

                                            ElseIf strElemName = "ndiscamt" And blnReadDtl Then

                                                'write to datatable when end element encounter
                                                Dim objDRRead As DataRow = dsReadXML.tblEComPOSubmit.Rows.Add
                                                ' A line is committed only when an element ends
                                                ' right after an ndiscamt start. A self-closing
                                                ' ndiscamt produces no EndElement node, so it
                                                ' commits nothing.
                                                objDRRead(0) = strDocNo
                                                objDRRead(1) = intOrigQtyOrder
                                                objDRRead(2) = strLineStatus
                                                objDRRead(3) = intlineNo
                                                objDRRead(4) = strCustItemNo
                                                objDRRead(5) = strVendItemNo
                                                objDRRead(6) = strDesc
                                                objDRRead(7) = decQtyReq
                                                objDRRead(8) = decPrice
                                                objDRRead(9) = decQtySupp
                                                objDRRead(10) = decPriceIncTax
                                                Select Case strItemStatus
                                                    Case "N"
                                                        objDRRead(11) = "No Stock"
                                                    Case "I"
                                                        objDRRead(11) = "Stock Shortage"
                                                    Case "P"
                                                        objDRRead(11) = "Price difference"
                                                    Case Else
                                                        objDRRead(11) = strItemStatus
                                                End Select
                                                objDRRead(12) = decPriceSupp

                                                'reset variable
                                                intlineNo = 0
                                                ' Only line values are cleared, so the document
                                                ' number, line count and header status carry into
                                                ' every following row.
                                                strCustItemNo = ""
                                                strVendItemNo = ""
                                                strDesc = ""
                                                strItemStatus = ""
                                                decQtyReq = Nothing
                                                decPriceIncTax = Nothing
                                                decQtySupp = Nothing
                                                decPriceSupp = Nothing
                                                decPrice = Nothing
                                                blnReadDtl = False

                                            End If

                                    End Select

                                Loop

                            Catch ex As Exception
                                ' After a second failure the temporary file is deleted, the dialog
                                ' closed and the error shown, and the handler exits.
                                If blnMsgRetry = True Then
                                    IO.File.Delete(FileNames)
                                    frmProgress.Close()
                                    ErrorDialog.Show(ex, Me, False)
                                    Exit Sub
                                Else
                                    blnMsgRetry = True
                                    ' The first failure sets the flag and starts the loop again,
                                    ' which posts the same file and reads the reply as a status
                                    ' line.
                                    Continue Do
                                End If


                            End Try

                            objXMLWrite.Close()
                            objXMLWrite = Nothing

                            objXML.Close()
                            objXML = Nothing

                            reader.Close()
                            reader = Nothing

                            bytes = Nothing

                            ' The response and dialog are closed before any review form appears.
                            oResponse.Close()
                            frmProgress.Close()

                            ' The reader walks the rows parsed into the dataset. With no rows, the
                            ' purchase order is left unchanged.
                            Dim dtrPORead As DataTableReader = dsReadXML.CreateDataReader
                            If dtrPORead.HasRows Then
                                ' The review form is filled hidden and then shown modally; its
                                ' grid is cleared to the header row first.
                                Dim frmPurch As New frmPurchasesECom
                                frmPurch.Hide()
                                frmPurch.flxPurchases.Rows.Count = 1
                                Do While dtrPORead.Read()

                                    ' The document number and status come from the first reply
                                    ' row, since every row carries the same header values.
                                    If frmPurch.flxPurchases.Rows.Count = 1 Then
                                        frmPurch.txtDocNumber.Text = dtrPORead(0)
                                        frmPurch.txtStatus.Text = dtrPORead(2)
                                    End If

                                    ' Review columns 0 to 8 are filled from dataset columns 3, 4,
                                    ' 6, 7, 8, 9, 10, 12 and 11, in that order.
                                    With frmPurch.flxPurchases.Rows.Add()
                                        .Item(0) = CInt(dtrPORead(3))
                                        .Item(1) = CStr(dtrPORead(4))
                                        .Item(2) = CStr(dtrPORead(6))
                                        .Item(3) = CDec(dtrPORead(7))
                                        .Item(4) = CDec(dtrPORead(8))
                                        .Item(5) = CDec(dtrPORead(9))
                                        .Item(6) = CDec(dtrPORead(10))
                                        .Item(7) = CStr(dtrPORead(12))
                                        .Item(8) = CStr(dtrPORead(11))

                                    End With

                                Loop

                                ' Abort leaves the purchase order as it is. Cancel removes the
                                ' document, and OK applies the review form's values to this grid
                                ' and records it.
                                Select Case frmPurch.ShowDialog(Me)
                                    Case DialogResult.Abort

                                    Case DialogResult.Cancel
                                        'remove
                                        blnEComRemove = True
                                        ' blnEComRemove stays True only while the Remove click
                                        ' runs, which lets the remove handler recognise this call.
                                        mnuFileRemove.PerformClick()
                                        blnEComRemove = False

                                    Case DialogResult.OK

                                        Dim intPOLine As Integer = 1

                                        ' Adjust is triggered before any grid edit.
                                        btnAdjust.PerformClick()

                                        ' Review rows are matched to this grid's rows by position,
                                        ' so both grids must list the lines in the same order.
                                        For intSrchLine As Integer = 1 To frmPurch.flxPurchases.Rows.Count - 1

                                            ' A zero in review column 6 deletes the matching
                                            ' purchase line without advancing intPOLine.
                                            If CDec(frmPurch.flxPurchases.Item(intSrchLine, 6)) = 0 Then
                                                flxPurchases.Rows.Remove(intPOLine)

                                            Else

                                                ' When review columns 2 and 6 differ, column 6
                                                ' becomes the quantity in column 4. FlxAfterEdit
                                                ' then recalculates the line as if the user had
                                                ' edited it.
                                                If CDec(frmPurch.flxPurchases.Item(intSrchLine, 2)) <> CDec(frmPurch.flxPurchases.Item(intSrchLine, 6)) Then
                                                    flxPurchases.Item(intPOLine, 4) = CDec(frmPurch.flxPurchases.Item(intSrchLine, 6))
                                                    FlxAfterEdit(4, intPOLine, False, False, False, False, False)
                                                End If

                                                ' When review columns 4 and 7 differ, column 7
                                                ' becomes the unit cost in column 10, again followed
                                                ' by the after-edit recalculation.
                                                If CDec(frmPurch.flxPurchases.Item(intSrchLine, 4)) <> CDec(frmPurch.flxPurchases.Item(intSrchLine, 7)) Then
                                                    flxPurchases.Item(intPOLine, 10) = CDec(frmPurch.flxPurchases.Item(intSrchLine, 7))
                                                    FlxAfterEdit(10, intPOLine, False, False, False, False, False)

                                                End If

                                                ' A non-zero review column 8 is written into column
                                                ' 11, with the same after-edit step.
                                                If CDec(frmPurch.flxPurchases.Item(intSrchLine, 8)) <> 0 Then
                                                    flxPurchases.Item(intPOLine, 11) = CDec(frmPurch.flxPurchases.Item(intSrchLine, 8))
                                                    FlxAfterEdit(11, intPOLine, False, False, False, False, False)
                                                End If
                                                ' Only kept lines advance the purchase-grid row
                                                ' index.
                                                intPOLine += 1
                                            End If


                                        Next

                                        CalcTotals()
                                        ' Totals are recalculated before Record saves the adjusted
                                        ' purchase order.
                                        btnRecord.PerformClick()

                                End Select
                            End If
                            dtrPORead.Close()
                        End If

                        ' Reached after a reply has been parsed and handled, which ends the retry
                        ' loop.
                        Exit Do
                    Loop

                Catch ex As System.Net.WebException

                    ' A network or HTTP failure is not retried: the temporary file is deleted, the
                    ' dialog closed, the error shown and the handler exits.
                    IO.File.Delete(FileNames)

                    frmProgress.Close()

                    objXMLWrite.Close()
                    objXMLWrite = Nothing

                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                End Try
                ' The temporary file is deleted after the normal end of the order path.
                IO.File.Delete(FileNames)


            ElseIf TransactionType = PurchaseType.PurchaseReturns Or (TransactionType = PurchaseType.PurchaseInvoice And (blnCreditBtnSelected = True Or txtDocNumber.Text.StartsWith("DN"))) Then

                ' This branch covers purchase returns and purchase invoices treated as credits,
                ' chosen either by the credit button or by a document number starting with "DN".
                ' Any other transaction type does nothing after the vendor lookup.
                frmProgress.lblStatus.Text = "Fetching Purchase Return Data...."
                Application.DoEvents()

                Dim cmdFetchPR As SqlClient.SqlCommand
                ' Header query: document id, the literal type PR, the linked PO id or '', journal
                ' date, user name and an empty location.
                cmdFetchPR = New SqlClient.SqlCommand("SELECT tblInvoiceDocP.strInvPDocID, 'PR' strType, ISNULL(tblInvoiceDocP.strOrdPDocID, ''), tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.strUserName, '' strLocation FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocNumber", cn)
                cmdFetchPR.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' Lines exclude discount/tax lines, and the constant 0 in the fifth column is sent
                ' as qty2.
                Dim cmdFetchPRLine As New SqlClient.SqlCommand("SELECT tblInvoiceDocPDT.strInvPDocID, tblInvoiceDocPDT.intLineNo, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.decBuyQty, 0 FROM tblInvoiceDocPDT WHERE tblInvoiceDocPDT.bitDiscountTax = 0 AND strInvPDocID = @SQDocNumber", cn)
                cmdFetchPRLine.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Dim cmdFetchPRLineCnt As New SqlClient.SqlCommand("SELECT COUNT(intLineNo) FROM tblInvoiceDocPDT WHERE bitDiscountTax = 0 AND strInvPDocID = @SQDocNumber", cn)
                cmdFetchPRLineCnt.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' Serial rows get their part number from the parent line. The last column, sent as
                ' qty2, is always 0.
                Dim cmdFetchPRLineSerial As New SqlClient.SqlCommand("SELECT tblInvoiceDocPDTSerial.strInvPDocID, tblInvoiceDocPDTSerial.intLineNo, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDTSerial.strSerialNumber, tblInvoiceDocPDTSerial.decQty, 0 FROM tblInvoiceDocPDTSerial INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocPDTSerial.strInvPDocID = tblInvoiceDocPDT.strInvPDocID AND tblInvoiceDocPDTSerial.intLineNo = tblInvoiceDocPDT.intLineNo WHERE tblInvoiceDocPDTSerial.strInvPDocID = @SQDocNumber", cn)
                cmdFetchPRLineSerial.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                ' The bar maximum is the line count plus 1 for the header; serial rows do not
                ' advance it.
                Dim intPLDetCnt As Integer = cmdFetchPRLineCnt.ExecuteScalar
                frmProgress.proStatusBar.Value = 0
                ' Example: 4 return lines give a maximum of 5, which is reached after the header
                ' and all four lines are written.
                frmProgress.proStatusBar.Maximum = intPLDetCnt + 1
                frmProgress.lblStatus.Text = "Generating Purchase Return File...."
                Application.DoEvents()


                'set xml file path and create if not exist
                Dim strFilePath, strFileName As String
                ' The return file uses the same folder and naming scheme as the order file.
                strFilePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\XML\"
                strFileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Palladium\XML\" & txtDocNumber.Text & "_" & Format(Now, "yyyyMMddhhmmssff") & ".xml"

                If System.IO.Directory.Exists(strFilePath) = False Then
                    System.IO.Directory.CreateDirectory(strFilePath)
                End If


                Dim objXMLWrite As System.Xml.XmlTextWriter = Nothing


                ' A null encoding again means UTF-8 output with no encoding attribute in the
                ' declaration.
                objXMLWrite = New System.Xml.XmlTextWriter(strFileName, Nothing)

                objXMLWrite.Formatting = System.Xml.Formatting.Indented
                objXMLWrite.Indentation = 4
                objXMLWrite.IndentChar = Chr(32)

                objXMLWrite.WriteStartDocument(False)

                'opening node
                objXMLWrite.WriteStartElement("xdoc")           'starting root element
                ' The layout is xdoc > transactions > transaction, then lines > line, then
                ' serialno > line.
                objXMLWrite.WriteStartElement("transactions")   'open xdoc


                'write the header --------------------------------------------------------------

                Using drFetchPRData As SqlClient.SqlDataReader = cmdFetchPR.ExecuteReader

                    ' Each header row becomes one transaction element.
                    Do While drFetchPRData.Read()
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()

                        'Opening Transaction "transaction"
                        objXMLWrite.WriteStartElement("transaction")

                        'Doc No
                        objXMLWrite.WriteStartElement("docno")
                        objXMLWrite.WriteValue(CStr(drFetchPRData(0)))
                        objXMLWrite.WriteEndElement()

                        'Type
                        objXMLWrite.WriteStartElement("type")
                        objXMLWrite.WriteValue(CStr(drFetchPRData(1)))
                        objXMLWrite.WriteEndElement()

                        'po number
                        objXMLWrite.WriteStartElement("ponumber")
                        ' ISNULL in the query guarantees a string here, so a return with no linked
                        ' purchase order sends an empty ponumber.
                        objXMLWrite.WriteValue(CStr(drFetchPRData(2)))
                        objXMLWrite.WriteEndElement()

                        'doc date
                        objXMLWrite.WriteStartElement("docdate")
                        ' The document date is written in xs:dateTime form by WriteValue.
                        objXMLWrite.WriteValue(CDate(drFetchPRData(3)))
                        objXMLWrite.WriteEndElement()

                        'user code
                        objXMLWrite.WriteStartElement("username")
                        objXMLWrite.WriteValue(CStr(drFetchPRData(4)))
                        objXMLWrite.WriteEndElement()

                        'location
                        objXMLWrite.WriteStartElement("location")
                        ' location is always empty, because the query selects the literal ''.
                        objXMLWrite.WriteValue(CStr(drFetchPRData(5)))
                        objXMLWrite.WriteEndElement()

                        'close transaction tag
                        objXMLWrite.WriteEndElement()

                    Loop
                    ' The transaction elements are complete at this point, before transactions
                    ' itself is closed.
                    drFetchPRData.Close()
                End Using

                ' Closes transactions, so lines becomes a sibling inside xdoc.
                objXMLWrite.WriteEndElement() 'end transactions


                'open table lines
                objXMLWrite.WriteStartElement("lines")

                'write the detail(implemented only one more extra fields currently)

                Using drFetchPRLine As SqlClient.SqlDataReader = cmdFetchPRLine.ExecuteReader
                    ' Each non-discount line advances the bar by one.
                    Do While drFetchPRLine.Read()
                        frmProgress.proStatusBar.Value += 1
                        Application.DoEvents()
                        objXMLWrite.WriteStartElement("line")
                        objXMLWrite.WriteStartElement("docno")
                        objXMLWrite.WriteValue(CStr(drFetchPRLine(0)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("lineno")
                        objXMLWrite.WriteValue(CInt(drFetchPRLine(1)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("partnumber")
                        objXMLWrite.WriteValue(CStr(drFetchPRLine(2)))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("qty1")
                        ' Quantities are sent as magnitudes, so a stored quantity of -3 is written
                        ' as 3.
                        objXMLWrite.WriteValue(Math.Abs(CDec(drFetchPRLine(3))))
                        objXMLWrite.WriteEndElement()
                        objXMLWrite.WriteStartElement("qty2")
                        objXMLWrite.WriteValue(Math.Abs(CDec(drFetchPRLine(4))))
                        objXMLWrite.WriteEndElement()

                        objXMLWrite.WriteEndElement() 'end line
                    Loop
                    drFetchPRLine.Close()
                End Using

                ' Closes lines.
                objXMLWrite.WriteEndElement() 'end detail


                'open serial element
                objXMLWrite.WriteStartElement("serialno")

                ' The wrapper and each line's serial value share the element name serialno at
                ' different depths. A return with no serial rows still sends an empty wrapper.
                Using drFetchPRLineSerial As SqlClient.SqlDataReader = cmdFetchPRLineSerial.ExecuteReader
                    ' Serial rows call DoEvents to keep the UI responsive, but they do not move
                    ' the bar.
                    Do While drFetchPRLineSerial.Read()
                        Application.DoEvents()
                        'open the line tag
                        objXMLWrite.WriteStartElement("line")

                        'open the doc no element
                        objXMLWrite.WriteStartElement("docno")
                        objXMLWrite.WriteValue(CStr(drFetchPRLineSerial(0)))
                        objXMLWrite.WriteEndElement() 'end docno

                        'open the lnno element
                        objXMLWrite.WriteStartElement("lineno")
                        objXMLWrite.WriteValue(CInt(drFetchPRLineSerial(1)))
                        objXMLWrite.WriteEndElement() 'end lineno

                        'open the PartNumber element
                        objXMLWrite.WriteStartElement("partnumber")
                        objXMLWrite.WriteValue(CStr(drFetchPRLineSerial(2)))
                        objXMLWrite.WriteEndElement() 'end PartNumber

                        'open the SerialNumber element
                        objXMLWrite.WriteStartElement("serialno")
                        objXMLWrite.WriteValue(CStr(drFetchPRLineSerial(3)))
                        objXMLWrite.WriteEndElement() 'end SerialNumber

                        'open the qty1 element
                        objXMLWrite.WriteStartElement("qty1")
                        objXMLWrite.WriteValue(CDec(drFetchPRLineSerial(4)))
                        objXMLWrite.WriteEndElement() 'end qty1

                        'open the qty2 element
                        objXMLWrite.WriteStartElement("qty2")
                        objXMLWrite.WriteValue(CDec(drFetchPRLineSerial(5)))
                        objXMLWrite.WriteEndElement() 'end qty2

                        objXMLWrite.WriteEndElement() 'end line

                    Loop
                    drFetchPRLineSerial.Close()
                End Using
                objXMLWrite.WriteEndElement() 'end serial

                ' Closes the xdoc root.
                objXMLWrite.WriteEndElement() 'end root
                ' Closing flushes the file before it is read back for posting.
                objXMLWrite.Close()
                'end of write xml file

                'Connect to web url and write the xml file for order
                Dim strReturnUrl As String
                strReturnUrl = ""

                ' The return endpoint gets the same key, account number and ERP password query
                ' parameters as the order endpoint.
                strReturnUrl = "http://" & strURL & "/AM_Process_grv.Am?key=" & strCustPassword & "&AmUser=" & strERPAccountNo & "&AmPw=" & strERPPassword

                Try


                    frmProgress.proStatusBar.Value = 0
                    frmProgress.lblStatus.Text = "Connecting to URL...."
                    Application.DoEvents()

                    Dim srXMLRead As IO.StreamReader = IO.File.OpenText(strFileName)
                    Dim strXMLContent As String = srXMLRead.ReadToEnd()
                    srXMLRead.Close()

                    ' Unlike the order post, the body is the raw XML with no Order= prefix.
                    Dim data As Object = If(strXMLContent, "")
                    Dim bytes As Byte()
                    ' The bytes are UTF-8, and ContentLength below uses their count.
                    bytes = System.Text.Encoding.UTF8.GetBytes(data)


                    Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(strReturnUrl), System.Net.HttpWebRequest)
                    frmProgress.lblStatus.Text = "Connected to URL...."
                    frmProgress.proStatusBar.Value += 1
                    Application.DoEvents()
                    request.ContentType = "application/x-www-form-urlencoded"
                    request.ContentLength = bytes.Length
                    request.Method = "POST"
                    request.AllowAutoRedirect = False
                    ' A reply slower than 10 seconds fails with a WebException, which is caught
                    ' below.
                    request.Timeout = 10000


                    frmProgress.lblStatus.Text = "Sending Purchase Return File to URL...."
                    frmProgress.proStatusBar.Value += 1
                    Application.DoEvents()
                    Dim requestStream As IO.Stream = request.GetRequestStream
                    requestStream.Write(bytes, 0, bytes.Length)

                    requestStream.Close()

                    ' GetResponse completes the POST; error statuses throw here.
                    Dim oResponse As System.Net.HttpWebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
                    Dim reader As New IO.StreamReader(oResponse.GetResponseStream)

                    Dim strResults As String
                    ' The whole reply is read as one string and is not parsed as XML.
                    strResults = reader.ReadToEnd()

                    ' "UPDATED" anywhere in the reply counts as success; otherwise the first three
                    ' characters select the error.
                    If Not strResults.Contains("UPDATED") Then

                        ' The codes are padded to three characters, so "-1 " cannot match the
                        ' start of "-10". For example, "-10 ..." maps to Purchase Return Already
                        ' Processed, while a two-character reply such as "-3" falls to Case Else.
                        Select Case Mid(strResults, 1, 3)
                            Case "-1 "
                                Throw New InvalidUserOperationException("Invalid Palladium Key")
                            Case "-2 "
                                Throw New InvalidUserOperationException("Invalid ERP Account Number")
                            Case "-3 "
                                Throw New InvalidUserOperationException("Invalid ERP Account Password")
                            Case "-4 "
                                Throw New InvalidUserOperationException("Accountmate SQL Error")
                            Case "-5 "
                                Throw New InvalidUserOperationException("No Such ERP Account Number on Accountmate")
                            Case "-6 "
                                Throw New InvalidUserOperationException("Authentication Failure (Key Not Registered)")
                            Case "-7 "
                                Throw New InvalidUserOperationException("No Record Found")
                            Case "-8 "
                                Throw New InvalidUserOperationException("Invalid XML")
                            Case "-9 "
                                Throw New InvalidUserOperationException("Accountmate is not Setup Correctly")
                            Case "-10"
                                Throw New InvalidUserOperationException("Purchase Return Already Processed")
                            ' Any unrecognised reply, including an empty one, reports an
                            ' unsuccessful submission.
                            Case Else
                                Throw New InvalidUserOperationException("Unsuccessful - No File Returned From URL")
                        End Select

                    Else
160:                    frmProgress.Close()

                        ' No database state is changed after a successful return submission; only
                        ' the message is shown.
                        MessageBox.Show("Purchase Return Submission is Successful", "Purchase Return e-Submit", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If


                Catch ex As System.Exception

                    ' All exceptions, including those thrown for the error codes above, are shown
                    ' here. Execution then continues to the cleanup.
                    frmProgress.Close()
                    ErrorDialog.Show(ex, Me, False)

                End Try

                ' The file is deleted on both the success and the failure path of the return post.
                objXMLWrite.Close()
                objXMLWrite = Nothing
                IO.File.Delete(strFileName)

            End If

        Catch ex As Exception
            ' The catch-all for the handler closes the progress dialog and shows the error.
            frmProgress.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' cn is closed on every exit from the outer Try, and any error from Close is
                ' ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try


    End Sub

End Class
End Namespace
