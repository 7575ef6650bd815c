' Converts the posted invoice shown in the sales form into a new, unsaved credit note by reloading
' its lines from the database and reversing them in the grid. LoadInvForCredit first runs
' permission and voucher checks. It then resets dates and control states and reads each invoice
' line, with a computed cost, into flxSales by fixed column index. A second pass over every row
' refreshes item type, tax, serial and image data. Quantities and totals are then negated, totals
' recalculated and customer settings restored. Every query keys on strOrigDocNumber, which is
' captured before txtDocNumber is replaced with the next document number near the end.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports System.Net.Mail
Imports Palladium.Controls.JSqlCommand
Imports Palladium.Common.Shared
Imports Palladium.Common.JobManagement
Imports Palladium.Common.Pricelists

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Does nothing unless the form holds an invoice or credit note. The reload and reversal below
    ''' run only when blnPosted is set. The flags and TransactionType change made before that test
    ''' apply to any document that passes the two guards.
    ''' </summary>
    Private Sub LoadInvForCredit()
        If TransactionType <> SalesType.Invoice And TransactionType <> SalesType.CreditNote Then Exit Sub
        ' While credit-note approvals are switched on, a credit cannot be created here; the user
        ' is warned and the form is left unchanged.
        If Global.Palladium.Common.[Shared].SystemVariables.PL_IsCreditNoteApprovalsActivated Then
            MessageBox.Show("When Credit Request Approvals is Enabled, Credit Note Creations are not allowed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim CreditBtnSel As Boolean
        CreditBtnSel = True
        blnCreditBtnSelected = CreditBtnSel
        ' The original invoice number is kept because txtDocNumber is overwritten with a new
        ' credit number near the end, while every query below must still find the source invoice
        ' rows.
        strOrigDocNumber = txtDocNumber.Text
        Dim strOrigTerms As Object
        ' The terms text is saved now and restored by exact match after RetrieveCustomerSettings,
        ' so the credit keeps the invoice's terms once customer settings are reloaded.
        strOrigTerms = cboTerms.Text
        blnFixDocNumber = False
        Dim strStoreNumber As String
        strStoreNumber = ""
        ' The type switches to credit note before the posted check, so an unposted document is
        ' also marked as a credit note without any lines being reloaded.
        TransactionType = SalesType.CreditNote
        txtDocNumber.BackColor = Color.FromKnownColor(KnownColor.Control)
        If blnPosted Then
            '-
            '- Disable UI update...
            '-
            blnLoadingOrConverting = True

            ' Any exception inside this block is shown in an error dialog, after which the form is
            ' cleared and the method exits before lines are negated. This includes the voucher and
            ' missing-item exceptions thrown deliberately below.
            Try
                '-
                '- Open connection...
                '-
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' When voucher integration is on, the invoice is refused if
                ' tblInvoiceDocDTVouchers has any row for it, unless
                ' blnAllowDocumentCreditWithVouchers permits crediting such documents.
                If Not PL_VoucherIntegrationDisabled Then
                    ' check if invoice has vouchers.
                    Dim cmdVhr As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvoiceDocDTVouchers WHERE strInvDocID = @SQDocID", cn)
                    cmdVhr.Parameters.AddWithValue("@SQDocID", strOrigDocNumber)
                    ' The message uses the configured voucher name in lower case with an s
                    ' appended, so a name of Voucher reads vouchers.
                    If CInt(cmdVhr.ExecuteScalar) > 0 And Not blnAllowDocumentCreditWithVouchers Then
                        Throw New InvalidUserOperationException("The transaction you are trying to credit has " & PL_NameVoucher.ToLower & "s linked to it and cannot be credited.")
                    End If
                End If
                ' An invoice dated before the earliest allowed date lies in a closed period. The
                ' user is told, and the required date moves to the session date plus intReqDays;
                ' for example, a session date of the 10th with intReqDays 7 gives the 17th.
                If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                    MessageBox.Show("This invoice was processed in a closed financial period. The credit will be loaded with today's session date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ResetDateCombo()
                    dtpDocDate.Value = mSysVariables.dteSessionDate
                    dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
                End If

                ' Whichever branch ran above, the date combo is reset and the limits are reapplied
                ' before the document date is set to the session date.
                ResetDateCombo()
                ' With blnLockToSessionDate the minimum and maximum are both the session date, so
                ' the picker can hold only that one day. Otherwise it ranges from the earliest to
                ' the maximum allowed date.
                If blnLockToSessionDate Then
                    dtpDocDate.MinDate = mSysVariables.dteSessionDate
                    dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                Else
                    dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                    dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                End If
                ' In this branch the credit is always dated on the session date rather than the
                ' invoice date, and the bounds just set constrain later edits.
                dtpDocDate.Value = mSysVariables.dteSessionDate
                dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
                ' The required date moves only when it is earlier than the session date; a later
                ' required date copied from the invoice is kept.
                If dtpReqDate.Value < mSysVariables.dteSessionDate Then dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
                dtpDocDate.Enabled = True
                dtpReqDate.Enabled = True
                ' Clearing blnPosted and the blnSONumberInv/strSONumberInv link turns the form
                ' back into an editable new document, and totals are no longer suppressed.
                blnDontCalcTotals = False
                blnPosted = False
                blnSONumberInv = False
                strSONumberInv = ""
                ' The department combo is enabled only when departments are enabled and the
                ' current user has ARChangeDept; if either is false it is disabled.
                If Not PL_DepartmentsEnabled Then
                    cboDepartment.Enabled = PL_DepartmentsEnabled
                Else
                    If Not PL_oCurrentUser.ARChangeDept Then
                        cboDepartment.Enabled = PL_oCurrentUser.ARChangeDept
                    Else
                        cboDepartment.Enabled = PL_DepartmentsEnabled
                    End If
                End If

                ' With automatic credit-note application on, the exchange amount and its button
                ' are locked; otherwise both are editable.
                If PL_AutoApplyCreditNotes Then
                    nudExchange.Enabled = False
                    cmdExchange.Enabled = False
                Else
                    nudExchange.Enabled = True
                    cmdExchange.Enabled = True
                End If
                Me.cboField1.Enabled = True
                Me.cboField2.Enabled = True
                Me.cboField3.Enabled = True
                Me.cboField4.Enabled = True
                Me.cboField5.Enabled = True
                Me.cboField6.Enabled = True
                Me.cboField7.Enabled = True
                Me.cboField8.Enabled = True
                Me.cboField9.Enabled = True
                Me.cboField10.Enabled = True
                Me.cboField11.Enabled = True
                Me.cboField12.Enabled = True
                Me.dtpField13.Enabled = True
                Me.dtpField14.Enabled = True
                ' While the new credit is unsaved, record navigation, document-info changes,
                ' removal and a second credit are disabled, and btnRecord is enabled.
                Me.mnuNavPrevious.Enabled = False
                Me.mnuNavNext.Enabled = False
                Me.btnChangeDocInfo.Enabled = False
                Me.cboDelLocations.Enabled = True
                Me.txtShipTo.ReadOnly = False
                Me.cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
                Me.btnAdjust.Enabled = False
                ' btnAdjust stays disabled. It is shown only when inventory adjustments are
                ' allowed and ESD is not enabled, because the ESD check runs last and overrides
                ' the setting.
                If mSysVariables.blnInvAdjDisallowed Then
                    Me.btnAdjust.Visible = False
                Else
                    Me.btnAdjust.Visible = True
                End If
                If DefaultOptions.IsESDEnabled Then Me.btnAdjust.Visible = False
                Me.mnuFileRemove.Enabled = False
                Me.btnRemove.Enabled = False
                Me.btnRecord.Enabled = True
                Me.btnCredit.Enabled = False
                Me.mnuSalesCenters.Enabled = False
                Me.chkBookmark.Checked = False
                Me.flxSales.AllowDelete = True
                Me.flxSales.AllowEditing = True
                Me.txtNotes.ReadOnly = False
                ' Payment selection follows blnReceiptsEnabled, and the credit-note reason combo
                ' and its label are made visible for the credit.
                Me.cboPayment.Enabled = blnReceiptsEnabled
                Me.cmdReceiptAcct.Enabled = True
                Me.cboPayment.Visible = True
                Me.lblPayment.Visible = True
                Me.txtReference.ReadOnly = False
                Me.cboSalesPerson.Enabled = True
                Me.cboStatusType.Enabled = True
                Me.cboCNReason.Enabled = True
                Me.cboCNReason.Visible = True
                Me.lblCNReason.Visible = True
                Me.txtAddInfo.ReadOnly = False
                ' The receipt account fields are hidden for an on-account customer, a Split
                ' Payment selection or blnIsISTerm, and shown in every other case.
                If blnOnAccount Or cboPayment.Text = "Split Payment" Or blnIsISTerm Then
                    Me.txtAcctNumber.Visible = False
                    Me.txtAcctDesc.Visible = False
                    Me.cmdReceiptAcct.Visible = False
                Else
                    Me.txtAcctNumber.Visible = True
                    Me.txtAcctDesc.Visible = True
                    Me.cmdReceiptAcct.Visible = True
                End If

                '-
                '- Load Items...
                '-
                Dim blnBADTaxObj As Boolean = False
                ' bitIsForeign on the invoice header decides whether prices, tax, totals and
                ' discount amounts come from the foreign-currency F columns or from the base
                ' columns. If the header row is missing, ExecuteScalar returns Nothing and CBool
                ' turns it into False.
                Dim blnIsForeign As Boolean = False
                Dim cmdForeign As New SqlClient.SqlCommand("SELECT bitIsForeign FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn)
                cmdForeign.Parameters.AddWithValue("@SQDocNumber", strOrigDocNumber)
                blnIsForeign = CBool(cmdForeign.ExecuteScalar)

                ' decGPCalc is the unit cost used for margin, and items of intType 4 use
                ' decStandardCost. Otherwise, @SQGPCalcLPP 0 gives decLastPPUnit and 1 gives
                ' decStandardCost. Setting 2 gives the larger of decLastPPUnit and an average
                ' cost. Setting 3 gives the average unless it is zero, in which case it falls back
                ' to decLastPPUnit; other values give decLastPPUnit. @SQGPCalcInvLevel 0 averages
                ' tblInvExt at the line's location as decValue / decOnHand, and 1 averages
                ' item-wide as decSumValue / decSumOnHand. Zero on hand counts as an average of 0.
                ' Only lines with bitDelCost = 1 are read, in line order.
                Dim cmdLoadItems As New SqlClient.SqlCommand("SELECT tblInvoiceDocDT.*, ISNULL(tblInvoiceDocDTPrj.strProjNumber,'') AS strProjNumber, tblInv.bitInvSerialType, " & _
                                    "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost " & _
                                         "ELSE " & _
                                      "CASE @SQGPCalcLPP " & _
                                        "WHEN 0 THEN tblInv.decLastPPUnit " & _
                                        "WHEN 1 THEN tblInv.decStandardCost " & _
                                         "WHEN 2 THEN " & _
                                           "CASE @SQGPCalcInvLevel " & _
                                               "WHEN 0 THEN " & _
                                                   "CASE WHEN tblInv.decLastPPUnit > " & _
                                                       "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                       "WHEN 0 THEN " & _
                                                       "0 " & _
                                                               "ELSE " & _
                                                               "EXT.decValue / EXT.decOnHand " & _
                                                               "END " & _
                                                               "FROM tblInvExt EXT " & _
                                                               "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                               "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) " & _
                                                       "THEN tblInv.decLastPPUnit " & _
                                                       "ELSE " & _
                                                       "CASE WHEN tblInv.decLastPPUnit < " & _
                                                       "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                       "WHEN 0 THEN " & _
                                                       "0 " & _
                                                               "ELSE " & _
                                                               "EXT.decValue / EXT.decOnHand " & _
                                                               "END " & _
                                                               "FROM tblInvExt EXT " & _
                                                               "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                               "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) " & _
                                                               "THEN ISNULL((SELECT CASE EXT.decOnHand " & _
                                                               "WHEN 0 THEN " & _
                                                               "0 " & _
                                                               "ELSE " & _
                                                               "EXT.decValue / EXT.decOnHand " & _
                                                               "END " & _
                                                               "FROM tblInvExt EXT " & _
                                                               "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                               "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) " & _
                                                               "ELSE " & _
                                                               "CASE WHEN " & _
                                                               "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                               "WHEN 0 THEN " & _
                                                               "0 " & _
                                                               "ELSE " & _
                                                               "EXT.decValue / EXT.decOnHand " & _
                                                               "END " & _
                                                               "FROM tblInvExt EXT " & _
                                                               "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                               "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) = 0 " & _
                                                               "THEN tblInv.decLastPPUnit " & _
                                                               "ELSE " & _
                                                               "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                               "WHEN 0 THEN " & _
                                                               "0 " & _
                                                               "ELSE " & _
                                                               "EXT.decValue / EXT.decOnHand " & _
                                                               "END " & _
                                                               "FROM tblInvExt EXT " & _
                                                               "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                               "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) " & _
                                                               "END " & _
                                                               "END " & _
                                                   "END " & _
                                           "WHEN 1 THEN " & _
                                                "CASE WHEN tblInv.decLastPPUnit > " & _
                                                       "ISNULL((CASE tblInv.decSumOnHand " & _
                                                           "WHEN 0 THEN " & _
                                                           "0 " & _
                                                           "ELSE " & _
                                                           "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                           "END),0) " & _
                                                       "THEN tblInv.decLastPPUnit " & _
                                                   "ELSE " & _
                                                   "CASE WHEN tblInv.decLastPPUnit < " & _
                                                   "ISNULL((CASE tblInv.decSumOnHand " & _
                                                           "WHEN 0 THEN " & _
                                                           "0 ELSE " & _
                                                           "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                           "END),0) " & _
                                                   "THEN " & _
                                                   "ISNULL((CASE tblInv.decSumOnHand " & _
                                                           "WHEN 0 THEN " & _
                                                           "0 ELSE " & _
                                                           "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                           "END),0) " & _
                                                   "ELSE " & _
                                                   "CASE WHEN " & _
                                                   "CASE tblInv.decSumOnHand " & _
                                                           "WHEN 0 THEN " & _
                                                           "0 ELSE " & _
                                                           "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                           "END = 0 " & _
                                                   "THEN tblInv.decLastPPUnit " & _
                                                   "ELSE " & _
                                                   "ISNULL((CASE tblInv.decSumOnHand " & _
                                                           "WHEN 0 THEN " & _
                                                           "0 ELSE " & _
                                                           "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                           "END),0) " & _
                                                   "END " & _
                                                   "END " & _
                                           "END " & _
                                        "ELSE " & _
                                        "tblInv.decLastPPUnit " & _
                                        "END " & _
                                    "WHEN 3 THEN " & _
                                    "CASE @SQGPCalcInvLevel " & _
                                        "WHEN 0 THEN " & _
                                            "CASE WHEN " & _
                                            "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                        "WHEN 0 THEN " & _
                                                        "0 " & _
                                                                "ELSE " & _
                                                                "EXT.decValue / EXT.decOnHand " & _
                                                                "END " & _
                                                                "FROM tblInvExt EXT " & _
                                                                "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                                "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) = 0 " & _
                                                        "THEN tblInv.decLastPPUnit " & _
                                                    "ELSE " & _
                                                        "ISNULL((SELECT CASE EXT.decOnHand " & _
                                                            "WHEN 0 THEN " & _
                                                            "0 " & _
                                                                "ELSE " & _
                                                                "EXT.decValue / EXT.decOnHand " & _
                                                                "END " & _
                                                                "FROM tblInvExt EXT " & _
                                                                "WHERE EXT.strPartNumber = tblInv.strPartNumber " & _
                                                                "AND EXT.strLocName = tblInvoiceDocDT.strLocation),0) " & _
                                    "END " & _
                                            "WHEN 1 THEN " & _
                                                "CASE WHEN CASE tblInv.decSumOnHand " & _
                                                            "WHEN 0 THEN " & _
                                                            "0 ELSE " & _
                                                            "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                            "END = 0 " & _
                                                        "THEN tblInv.decLastPPUnit " & _
                                                        "ELSE " & _
                                                        "ISNULL((CASE tblInv.decSumOnHand " & _
                                                                    "WHEN 0 THEN " & _
                                                                    "0 ELSE " & _
                                                                    "tblInv.decSumValue / tblInv.decSumOnHand " & _
                                                                    "END),0) " & _
                                                        "END " & _
                                                    "ELSE " & _
                                                        "tblInv.decLastPPUnit " & _
                                                    "END " & _
                                                    "ELSE " & _
                                                        "tblInv.decLastPPUnit " & _
                                                        "END " & _
                                                        "END AS decGPCalc, tblInv.strDimProCode," & _
                                                        "tblInv.strUnitOfMeasure, ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " & _
                                                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " & _
                                                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " & _
                                                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " & _
                                                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " & _
                                                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain, " & _
                                    "ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod " & _
                                                        "FROM tblInvoiceDocDT INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                        "LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                                        "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                        "WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDelCost = 1 " & _
                            "ORDER BY tblInvoiceDocDT.intLineNo", cn)
                ' The five auto-build columns are 0 for items without bitAutoBuild. Otherwise each
                ' sums one cost over the item's tblInvBOM component rows: last purchase price,
                ' standard cost, average at @SQLocName, average at each BOM row's own location,
                ' and the item-wide average.
                cmdLoadItems.Parameters.AddWithValue("@SQDocNumber", strOrigDocNumber)
                cmdLoadItems.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
                ' Example for inventory level 0 with @SQGPCalcLPP 2: decLastPPUnit 10 and a
                ' location with decValue 240 and decOnHand 20 give an average of 12, so decGPCalc
                ' is 12. With decOnHand 0 the average is 0 and decGPCalc falls back to 10.
                cmdLoadItems.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
                ' @SQLocName is the default inventory location. Only the bitAutoBuildMALocDef
                ' column uses it; the other average columns use each line's or BOM row's own
                ' location.
                cmdLoadItems.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation)
                Using dtrd As SqlDataReader = cmdLoadItems.ExecuteReader
                    While dtrd.Read()
                        ' Each reader row becomes a new grid row addressed by fixed column index:
                        ' 1 part, 2 description, 3 location, 4 quantity, 7 unit, 8 price, 11 tax
                        ' code, 12 tax, 13 line total, 15 item type. Several values are also
                        ' copied to a second column: 83 for quantity, 44 for price and 45 for
                        ' discount percent.
                        Dim RowN As C1.Win.C1FlexGrid.Row = Me.flxSales.Rows.Add()
                        RowN.Item(1) = CType(dtrd.Item("strPartNumber"), String)
                        RowN.Item(3) = CType(dtrd.Item("strLocation"), String)
                        RowN.Item(2) = CType(dtrd.Item("strPartDesc"), String)
                        RowN.Item(4) = CType(dtrd.Item("decQty"), Decimal)
                        RowN.Item(83) = CType(dtrd.Item("decQty"), Decimal)
                        RowN.Item(7) = CType(dtrd.Item("strUnit"), String)
                        RowN.Item(15) = CType(dtrd.Item("intType"), Integer)
                        If Not blnIsForeign Then
                            RowN.Item(8) = CDec(dtrd.Item("decPriceEaInc"))
                            RowN.Item(44) = CDec(dtrd.Item("decPriceEaInc"))  ' For Price Change "Price Change Tran % 5"
                        Else
                            RowN.Item(8) = CDec(dtrd.Item("decEaIncTaxF"))
                            RowN.Item(44) = CDec(dtrd.Item("decEaIncTaxF"))
                        End If
                        ' A null tax code becomes an empty string, because the tax pass below
                        ' reads column 11 with CType to String.
                        If Not IsDBNull(dtrd.Item("strTaxCode")) Then
                            RowN.Item(11) = CType(dtrd.Item("strTaxCode"), String)
                        Else
                            RowN.Item(11) = ""
                        End If
                        If Not blnIsForeign Then
                            RowN.Item(12) = CDec(dtrd.Item("decLineTaxAmt"))
                            RowN.Item(13) = CDec(dtrd.Item("decLineTotInc"))
                        Else
                            RowN.Item(12) = CDec(dtrd.Item("decLineTaxAmtF"))
                            RowN.Item(13) = CDec(dtrd.Item("decTotIncTaxF"))
                        End If
                        ' The stored tax object is deserialized into column 14 until a row fails
                        ' with exactly the Int32-to-String conversion message. From then on,
                        ' blnBADTaxObj skips deserialization for the remaining rows, while other
                        ' failures leave column 14 unset for that row only. Where tax is set up,
                        ' the second pass replaces column 14 with a newly built clTaxLine.
                        If Not blnBADTaxObj Then
                            If Not IsDBNull(dtrd.Item("imgTaxObj")) Then
                                Try
                                    RowN.Item(14) = modTxFunctions.TaxObjectDeserialize(CType(dtrd.Item("imgTaxObj"), Byte()))
                                Catch ex As System.Runtime.Serialization.SerializationException
                                Catch ex As Exception
                                    Dim testString As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                    If ex.Message.Equals(testString) Then
                                        blnBADTaxObj = True
                                    End If
                                End Try
                            End If
                        End If
                        ' Columns 18 to 23 take the six invoice-level custom fields and 24 to 35
                        ' the twelve line fields, copied as they are from the source line.
                        RowN.Item(18) = CType(dtrd.Item("strInvField1"), String)
                        RowN.Item(19) = CType(dtrd.Item("strInvField2"), String)
                        RowN.Item(20) = CType(dtrd.Item("strInvField3"), String)
                        RowN.Item(21) = CType(dtrd.Item("strInvField4"), String)
                        RowN.Item(22) = CType(dtrd.Item("strInvField5"), String)
                        RowN.Item(23) = CType(dtrd.Item("strInvField6"), String)
                        RowN.Item(24) = CType(dtrd.Item("strLineField1"), String)
                        RowN.Item(25) = CType(dtrd.Item("strLineField2"), String)
                        RowN.Item(26) = CType(dtrd.Item("strLineField3"), String)
                        RowN.Item(27) = CType(dtrd.Item("strLineField4"), String)
                        RowN.Item(28) = CType(dtrd.Item("strLineField5"), String)
                        RowN.Item(29) = CType(dtrd.Item("strLineField6"), String)
                        RowN.Item(30) = CType(dtrd.Item("strLineField7"), String)
                        RowN.Item(31) = CType(dtrd.Item("strLineField8"), String)
                        RowN.Item(32) = CType(dtrd.Item("strLineField9"), String)
                        RowN.Item(33) = CType(dtrd.Item("strLineField10"), String)
                        RowN.Item(34) = CType(dtrd.Item("strLineField11"), String)
                        RowN.Item(35) = CType(dtrd.Item("strLineField12"), String)
                        ' The discount percent goes to both column 9 and column 45. The discount
                        ' amount in column 36 follows the same foreign or base choice as prices.
                        RowN.Item(9) = CType(dtrd.Item("decLineDiscPerc"), Decimal)
                        RowN.Item(45) = CType(dtrd.Item("decLineDiscPerc"), Decimal)
                        If Not blnIsForeign Then
                            RowN.Item(36) = CType(dtrd.Item("decLineDiscAmt"), Decimal)
                        Else
                            RowN.Item(36) = CType(dtrd.Item("decLineDiscAmtF"), Decimal)
                        End If
                        ' Columns 37 and 76 start False and column 68 True for every loaded line.
                        ' Column 38 gets the project number, which the query's ISNULL already
                        ' defaults to an empty string.
                        RowN.Item(37) = False
                        RowN.Item(38) = CType(dtrd.Item("strProjNumber"), String)
                        RowN.Item(39) = CType(dtrd.Item("decStockQty"), Decimal)
                        RowN.Item(40) = CType(dtrd.Item("strStockUnit"), String)
                        ' Column 43 marks a serial/lot item only when its serial type has
                        ' bitMethod set. The query defaults a missing serial type to 0, so such
                        ' items are not marked.
                        If CType(dtrd.Item("bitMethod"), Boolean) Then
                            RowN.Item(43) = CType(dtrd.Item("bitInvSerialType"), Boolean)
                        Else
                            RowN.Item(43) = False
                        End If

                        ' Column 48 is the line's unit cost for margin. BillOfMaterials items take
                        ' the row's decStandardCost and ordinary items take decGPCalc from the
                        ' query. Auto-build items pick from the BOM sums below using the same
                        ' GPCalcLPP and GPCalcInvLevel settings.
                        If RowN.Item(15) = mEnums.PL_InvItemType.BillOfMaterials Then
                            RowN.Item(48) = CType(dtrd.Item("decStandardCost"), Decimal)
                        Else
                            Dim decBOM As Decimal
                            decBOM = 0
                            If Not CType(dtrd.Item("bitAutoBuild"), Boolean) Then
                                decBOM = CType(dtrd.Item("decGPCalc"), Decimal)
                            Else
                                ' Auto-build items of type 4 use the summed component standard
                                ' cost, matching the intType 4 rule in the query.
                                If CType(RowN.Item(15), Integer) = 4 Then
                                    decBOM = CType(dtrd.Item("decAutoBuildSC"), Decimal)
                                Else
                                    Select Case GPCalcLPP
                                        Case mEntEnums.PL_GPCalcLPP.LastRecCost
                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                        Case mEntEnums.PL_GPCalcLPP.StandardCost
                                            decBOM = CType(dtrd.Item("decAutoBuildSC"), Decimal)
                                        ' MovingAverage keeps the larger of the summed last
                                        ' purchase price and the chosen average; on a tie it uses
                                        ' the average unless that is 0. bitAutoBuildSameLoc
                                        ' selects the per-BOM-location average instead of the
                                        ' default-location one. Example: LRC 50 with average 55
                                        ' gives 55, and LRC 50 with average 0 gives 50.
                                        Case mEntEnums.PL_GPCalcLPP.MovingAverage
                                            Select Case GPCalcInvLevel
                                                Case mEntEnums.PL_GPCalcInvLevel.Location
                                                    If Not CBool(dtrd.Item("bitAutoBuildSameLoc")) Then
                                                        If CDec(dtrd.Item("decAutoBuildLRC")) > CDec(dtrd.Item("bitAutoBuildMALocDef")) Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        ElseIf CDec(dtrd.Item("decAutoBuildLRC")) < CDec(dtrd.Item("bitAutoBuildMALocDef")) Then
                                                            decBOM = CType(dtrd.Item("bitAutoBuildMALocDef"), Decimal)
                                                        ElseIf CDec(dtrd.Item("bitAutoBuildMALocDef")) = 0 Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        Else
                                                            decBOM = CType(dtrd.Item("bitAutoBuildMALocDef"), Decimal)
                                                        End If
                                                    Else
                                                        If CDec(dtrd.Item("decAutoBuildLRC")) > CDec(dtrd.Item("decAutoBuildMALocation")) Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        ElseIf CDec(dtrd.Item("decAutoBuildLRC")) < CDec(dtrd.Item("decAutoBuildMALocation")) Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildMALocation"), Decimal)
                                                        ElseIf CDec(dtrd.Item("decAutoBuildMALocation")) = 0 Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        Else
                                                            decBOM = CType(dtrd.Item("decAutoBuildMALocation"), Decimal)
                                                        End If
                                                    End If
                                                Case mEntEnums.PL_GPCalcInvLevel.Item
                                                    If CDec(dtrd.Item("decAutoBuildLRC")) > CDec(dtrd.Item("bitAutoBuildMAMain")) Then
                                                        decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                    ElseIf CDec(dtrd.Item("decAutoBuildLRC")) < CDec(dtrd.Item("bitAutoBuildMAMain")) Then
                                                        decBOM = CType(dtrd.Item("bitAutoBuildMAMain"), Decimal)
                                                    ElseIf CDec(dtrd.Item("bitAutoBuildMAMain")) = 0 Then
                                                        decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                    Else
                                                        decBOM = CType(dtrd.Item("bitAutoBuildMAMain"), Decimal)
                                                    End If
                                                Case Else
                                                    decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                            End Select
                                        ' BOMCost uses the chosen average whenever it is non-zero
                                        ' and otherwise falls back to the summed last purchase
                                        ' price, without comparing the two. For example, average
                                        ' 45 gives 45, and average 0 with LRC 50 gives 50.
                                        Case mEntEnums.PL_GPCalcLPP.BOMCost
                                            Select Case GPCalcInvLevel
                                                Case mEntEnums.PL_GPCalcInvLevel.Location
                                                    If Not CBool(dtrd.Item("bitAutoBuildSameLoc")) Then
                                                        If CDec(dtrd.Item("bitAutoBuildMALocDef")) = 0 Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        Else
                                                            decBOM = CType(dtrd.Item("bitAutoBuildMALocDef"), Decimal)
                                                        End If
                                                    Else
                                                        If CDec(dtrd.Item("decAutoBuildMALocation")) = 0 Then
                                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                        Else
                                                            decBOM = CType(dtrd.Item("decAutoBuildMALocation"), Decimal)
                                                        End If
                                                    End If
                                                Case mEntEnums.PL_GPCalcInvLevel.Item
                                                    If CDec(dtrd.Item("bitAutoBuildMAMain")) = 0 Then
                                                        decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                                    Else
                                                        decBOM = CType(dtrd.Item("bitAutoBuildMAMain"), Decimal)
                                                    End If
                                                Case Else
                                                    decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                            End Select
                                        ' Any other GPCalcLPP setting falls back to the summed
                                        ' last purchase price, as does any unrecognised inventory
                                        ' level in the two branches above.
                                        Case Else
                                            decBOM = CType(dtrd.Item("decAutoBuildLRC"), Decimal)
                                    End Select
                                End If
                            End If

                            RowN.Item(48) = decBOM
                        End If

                        ' Sales-person names are copied per line only when line-level sales
                        ' persons are on. Column 63 holds a second copy, and a null name leaves
                        ' both columns unset.
                        If blnSPLineLevel Then
                            If Not IsDBNull(dtrd.Item("strSalesName")) Then
                                RowN.Item(52) = CType(dtrd.Item("strSalesName"), String)
                                RowN.Item(63) = CType(dtrd.Item("strSalesName"), String) 'Commission Processing
                            End If
                        End If
                        ' This margin uses the positive invoice values. It is recalculated after
                        ' quantities and totals are negated below, passing an empty document ID.
                        RowN.Item(10) = Me.GetLineMarginPercentage(RowN.Index(), CType(dtrd.Item("strInvDocID"), String), 0)
                        RowN.Item(55) = CType(dtrd.Item("strDimProCode"), String)
                        ' Sales-order quantities are copied here, but the second pass zeroes
                        ' columns 60 and 61 again and clears column 0 on every row.
                        RowN.Item(60) = CType(dtrd.Item("decSOQty"), Decimal)
                        RowN.Item(61) = CType(dtrd.Item("decSOQtyRemain"), Decimal)
                        RowN.Item(62) = CType(dtrd.Item("strPartExtendedDesc"), String)
                        RowN.Item(68) = True
                        RowN.Item(70) = CType(dtrd.Item("decItemWeight"), Decimal)
                        RowN.Item(71) = CType(dtrd.Item("decVolumetricWeight"), Decimal)
                        RowN.Item(72) = CType(dtrd.Item("strUnitOfMeasure"), String)
                        RowN.Item(73) = CType(dtrd.Item("bitContainerItem"), Boolean)
                        RowN.Item(76) = False
                        RowN.Item(78) = CType(dtrd.Item("bitDimensionExist"), Boolean)
                        ' The line's transaction-field ID is kept when present and not the empty
                        ' Guid; otherwise a new Guid is generated, so every loaded line gets an ID
                        ' in column 79.
                        If Not IsDBNull(dtrd.Item("uidTransactionFieldID")) And Not dtrd.Item("uidTransactionFieldID").ToString = "00000000-0000-0000-0000-000000000000" Then
                            RowN.Item(79) = Guid.Parse(dtrd.Item("uidTransactionFieldID").ToString)
                        Else
                            RowN.Item(79) = Guid.NewGuid()
                        End If
                        ' Column 80 is filled only when the source line names a container item.
                        If Not IsDBNull(dtrd.Item("uidContainerItem")) Then RowN.Item(80) = dtrd.Item("uidContainerItem")
                        ' txtDocNumber still holds the original invoice number here, so
                        ' getAllBinItems receives the invoice number and the source line number.
                        ' LoadBOMDoc is called once per line with the invoice ID and CN.
                        getAllBinItems(CType(RowN.Item(1), String), CType(RowN.Item(3), String), CType(dtrd.Item("intLineNo"), Integer), CType(RowN.Item(15), Integer), txtDocNumber.Text)
                        LoadBOMDoc(CType(dtrd.Item("strInvDocID"), String), "CN")
                    End While
                    dtrd.Close()
                End Using

                ' PrepareBinForAdjust runs once, after every line and its bin data have been
                ' loaded and the reader is closed.
                PrepareBinForAdjust()

                Dim i As Integer
                ' The second pass visits every grid row after header row 0 and runs fresh queries
                ' per row. A part missing from tblInv throws InventoryNotFoundException, which the
                ' outer catch turns into an error dialog and a cleared form.
                For i = 1 To flxSales.Rows.Count - 1 Step 1
                    flxSales.Item(i, 0) = ""
                    flxSales.Item(i, 60) = 0D
                    flxSales.Item(i, 61) = 0D
                    '-
                    '- Type...
                    '-
                    Dim cmdItemType As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                    ' Item type, the price-change permission and decSellFromStock are re-read from
                    ' the item master rather than from the invoice line. CheckQuantityAvailable
                    ' then runs for row i.
                    cmdItemType.Parameters.AddWithValue("@SQPart", CType(flxSales.Item(i, 1), String)).SqlDbType = SqlDbType.NVarChar
                    Dim t As Integer
                    Using dtr As DataTableReader = ExecuteReader(cmdItemType)
                        dtr.Read()
                        If dtr.HasRows Then
                            flxSales.Item(i, 15) = CType(dtr.Item(0), Integer)
                            flxSales.Item(i, 16) = CBool(dtr.Item(1))
                            flxSales.Item(i, 46) = CDec(dtr.Item(2)) ' PriceChange Tran % 5
                        Else
                            Throw New InventoryNotFoundException("Item Not Found: " & CType(flxSales.Item(i, 1), String))
                        End If
                        dtr.Close()
                        CheckQuantityAvailable(i)
                    End Using

                    '-
                    '- Tax...
                    '-
                    If Not oTaxCodes.TaxNotSetup Then
                        ' When tax is set up, a new clTaxLine is built from the item's exemptions
                        ' in tblInvEx plus the customer's exemptions. It is fed the line's tax
                        ' code and the negated line total, so a line total of 115 is passed as
                        ' -115. Column 14 takes the object and column 12 its total tax; without
                        ' tax setup the tax code is blanked.
                        Dim oTaxExemptions As New clTaxExemptions
                        Dim cmdTaxExemptions As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        cmdTaxExemptions.Parameters.AddWithValue("@SQPart", CType(flxSales.Item(i, 1), String))
                        Using dtrd As SqlDataReader = cmdTaxExemptions.ExecuteReader
                            While dtrd.Read()
                                oTaxExemptions.Add(CType(dtrd.Item(0), String))
                            End While
                            dtrd.Close()
                        End Using
                        Dim oTaxLine As clTaxLine
                        oTaxLine = New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemptions)
                        oTaxLine.InputTaxCode = CType(flxSales.Item(i, 11), String)
                        oTaxLine.InputLineAmount = CType(flxSales.Item(i, 13), Decimal) * (-1)
                        flxSales.Item(i, 14) = oTaxLine
                        flxSales.Item(i, 12) = oTaxLine.ReturnTotalTax
                    Else
                        flxSales.Item(i, 11) = ""
                    End If

                    '-
                    '- Serial Lot...
                    '-
                    If CBool(flxSales.Item(i, 43)) Then
                        ' For rows marked serial/lot, the item's current serial type is checked
                        ' again. Without bitMethod, the serial columns and the row's UserData are
                        ' cleared; otherwise column 42 is set to Unassigned.
                        Dim cmdSerials As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.bitMethod,0) FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPartNumber", cn)
                        cmdSerials.Parameters.AddWithValue("@SQPartNumber", CType(flxSales.Item(i, 1), String))
                        If Not CBool(cmdSerials.ExecuteScalar) Then
                            flxSales.Item(i, 42) = ""
                            flxSales.Item(i, 43) = False
                            flxSales.Rows(i).UserData = Nothing
                        Else
                            flxSales.Item(i, 42) = "Unassigned"
                        End If
                    End If

                    '-
                    '- Has Images...
                    '-
                    Dim cmdImages As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                    ' The image count goes to column 51. btnViewImages is reassigned on each row,
                    ' so its final state follows the last row.
                    cmdImages.Parameters.AddWithValue("@SQPart", CType(flxSales.Item(i, 1), String))
                    Dim intNumImage As Object = cmdImages.ExecuteScalar
                    t = 0
                    ' If the scalar cannot be parsed as an integer, column 51 and the button keep
                    ' their previous values for that row.
                    If Integer.TryParse(intNumImage.ToString, t) Then
                        flxSales.Item(i, 51) = t
                        btnViewImages.Enabled = t > 0
                    End If
                Next
                Me.cboDocForm.Enabled = True
                Me.chkDocFormAll.Enabled = True
                ' With blnBlockOrigInvReprint the document form is set to intSIDefault. Otherwise
                ' the user's saved SalesDocForm index is tried, and if setting it throws, the
                ' combo falls back to no selection.
                If blnBlockOrigInvReprint Then
                    cboDocForm.SelectedIndex = intSIDefault
                Else
                    Try
                        Me.cboDocForm.SelectedIndex = mSysVariables.PL_UserSettings.SalesDocForm
                    Catch
                        Me.cboDocForm.SelectedIndex = -1
                    End Try
                End If
                ' When SalesDocFormAll is checked, the single-form combo is disabled.
                Me.chkDocFormAll.Checked = mSysVariables.PL_UserSettings.SalesDocFormAll
                Me.cboDocForm.Enabled = Not Me.chkDocFormAll.Checked
                ' When there is at least one data row, the selection starts on row 1, column 3,
                ' the location column.
                If flxSales.Rows.Count > 1 Then
                    flxSales.Select(1, 3, True)
                End If
            Catch Ex As Exception
                ' The method exits here, so the negation, renumbering and header copy below do not
                ' run for a failed load.
                mSystemVariables.ErrorDialog.Show(Ex, Me, False)
                ClearForm(True, True)
                GetRevisionDetails()
                Exit Sub
            Finally
                ' On both success and failure, grid redraw is restored and the shared connection
                ' is closed; an error while closing is ignored.
                flxSales.Redraw = True
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            '-
            '- Adjust grid quantity.
            '-
            For i As Integer = 1 To flxSales.Rows.Count - 1 Step 1
                ' Quantity, line total and stock quantity are negated in place; for example,
                ' quantity 3 becomes -3 and a line total of 345 becomes -345. Column 83 is then
                ' set from the already negated quantity, and the margin is recomputed on the
                ' negative values.
                Me.flxSales.Item(i, 4) = CDec(flxSales.Item(i, 4)) * (-1)
                Me.flxSales.Item(i, 83) = CDec(flxSales.Item(i, 4))
                Me.flxSales.Item(i, 13) = CDec(flxSales.Item(i, 13)) * (-1)
                Me.flxSales.Item(i, 39) = CDec(flxSales.Item(i, 39)) * (-1)
                Me.flxSales.Item(i, 10) = Me.GetLineMarginPercentage(i, "", 0)
            Next

            '-
            '- Calculate Totals settings...
            '-
            Me.CalcTotals(False)

            '-
            '- Restore customer settings...
            '-
            Me.RetrieveCustomerSettings(True, False)
            ' Terms are restored after RetrieveCustomerSettings by exact text. If the saved text
            ' is not in the list, FindStringExact returns -1 and the combo has no selection.
            Me.cboTerms.SelectedIndex = Me.cboTerms.FindStringExact(CType(strOrigTerms, String))
            ' Delivery locations and methods are repopulated after the customer settings, before
            ' the stored delivery location is reselected further down.
            Me.RetrieveCustomerLocations()
            Me.PopulateCboDelMethods()
            Me.SetVATNumber(False)

            '-
            '- Apply doc reference
            '-
            Me.txtReference.Text = Mid("REV-" & txtDocNumber.Text, 1, 50)

            'Loads a Next Doc Number
            Me.txtDocNumber.Text = GetNextDocNumber(0)

            '-
            '- Create next (if not exists)...
            '-
            Call GetRevisionDetails()
            ' The reference above is built from the invoice number before that number is replaced,
            ' so INV100 gives REV-INV100, cut to 50 characters by Mid. GetRevisionDetails and
            ' ValidateGridAddNewIfNeeded run after the new number is in txtDocNumber.
            Call ValidateGridAddNewIfNeeded(False, False, False, False)

            '-
            '- Restore custom information...
            '-
            Dim cmdPaste As New SqlClient.SqlCommand("SELECT * FROM tblInvoiceDoc where strInvDocID =  @SQDocNumber", cn)
            ' The original invoice header is read again. Its store number is copied into the
            ' delivery location and its strEDI value into the form's strEDI, with a null EDI value
            ' becoming an empty string.
            cmdPaste.Parameters.AddWithValue("@SQDocNumber", CStr(strOrigDocNumber))
            Using dtr As DataTableReader = ExecuteReader(cmdPaste)
                dtr.Read()
                Try
                    ' A non-empty store number selects the matching delivery location by value,
                    ' and an empty one clears the selection; any exception raised while doing this
                    ' is ignored.
                    If Not IsDBNull(dtr.Item("strStoreNumber")) Then
                        strStoreNumber = CType(dtr.Item("strStoreNumber"), String)
                        If strStoreNumber <> "" Then
                            Me.cboDelLocations.SelectedValue = strStoreNumber
                        Else
                            Me.cboDelLocations.SelectedIndex = -1
                        End If
                    End If
                Catch ex As Exception
                End Try

                If Not IsDBNull(dtr.Item("strEDI")) Then
                    strEDI = CType(dtr.Item("strEDI"), String)
                Else
                    strEDI = ""
                End If
                dtr.Close()
            End Using

            ' The finally block above closed the shared connection, so it is reopened here.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Users without ARAllowCreditNotesAndRequestItems get a restricted grid on a credit
            ' request or credit note. Only the columns captioned Qty, Location and Serial / Lot
            ' stay editable; every other column from 1 onward, Amount included, is locked, and
            ' inserting rows above is hidden.
            If Not PL_oCurrentUser.ARAllowCreditNotesAndRequestItems And (lblDocType.Text = "CREDIT REQUEST" Or lblDocType.Text = "CREDIT NOTE") Then
                Dim iColIndex As Integer

                For iColIndex = 1 To flxSales.Cols.Count - 1
                    If flxSales.Cols(iColIndex).Caption = "Amount" Then
                        flxSales.Cols(iColIndex).AllowEditing = False
                    ElseIf flxSales.Cols(iColIndex).Caption <> "Qty" And flxSales.Cols(iColIndex).Caption <> "Location" And flxSales.Cols(iColIndex).Caption <> "Serial / Lot" Then
                        flxSales.Cols(iColIndex).AllowEditing = False
                    Else
                        flxSales.Cols(iColIndex).AllowEditing = True
                    End If
                Next
                If CStr(flxSales.Item(flxSales.Rows.Count - 1, 1)).Length = 0 Then
                    'delete last line to avoid a blank line in grid
                    flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                End If
                'Prevent grid adjusting
                InsertRowAboveToolStripMenuItem.Visible = False
            End If
            ' blnLoadingOrConverting is cleared once the whole conversion, including the header
            ' copy and grid restrictions, has finished.
            blnLoadingOrConverting = False
        End If
    End Sub
End Class
End Namespace
