' Sales-form code that loads bill-of-materials lines for a document, builds the voucher dataset
' used for printing, and writes payment-plan deposits together with their customer transaction,
' general-ledger journal and receipts. LoadBOMDoc refreshes the form's shared BOM and bin-issue
' lists for one document, then recalculates every grid line's margin. WriteTblPaymentPlanDeposit
' has two paths. For a converted document it copies the plan and deposit rows from the source
' document. For a new plan it rewrites the deposits from the tender controls, creates an order
' transaction when none exists, commits a receipts journal and issues a receipt per qualifying
' tender. WritePaymentPlanGlnEntries adds AR lines for the source document's plan to a journal
' that the caller commits. Where either writer reads the source document it picks it through
' blnConvertingDA, and all its SQL runs inside the caller's transaction.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Ribbon
Imports DevComponents.DotNetBar.SuperGrid

Imports DevComponents.Editors
Imports System.IO
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpellChecker
Imports DevExpress.XtraBars
Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Frames
Imports C1.C1Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Imports Palladium.DAL
Imports MimeKit
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmSales
        Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Class Globals "
        ''' <summary>
        ''' Data-access object used by LoadBOMDoc to fetch the BOM lines of a document.
        ''' </summary>
        Private dal As Global.Palladium.DAL.DAL

        ''' <summary>
        ''' This field and GPCalcLPP are passed unchanged to GetItemBOM, so they shape the BOM rows
        ''' (and their costing) that LoadBOMDoc receives.
        ''' </summary>
        Public GPCalcInvLevel As Settings.mEntEnums.PL_GPCalcInvLevel
        Public GPCalcLPP As Settings.mEntEnums.PL_GPCalcLPP

#End Region

#Region "BOM Support"

        ''' <summary>
        ''' Reloads the BOM lines of one document into lstBOM and listInvBinExtRowIdBOM, then
        ''' refreshes margins. Calling it again for the same document replaces its entries rather
        ''' than duplicating them, because both lists are purged by strDocId first.
        ''' </summary>
        Private Sub LoadBOMDoc(strDocId As String, strTransType As String)
            ' Entries of other documents stay in both lists; only this document's lines are
            ' dropped before the reload.
            lstBOM.RemoveAll(Function(s) s.strDocId = strDocId)
            listInvBinExtRowIdBOM.RemoveAll(Function(s) s.strDocId = strDocId)

            ' The empty strings and the 0 leave the other selectors blank, so the lookup is driven
            ' by the document id, transaction type and document date. The pricing inputs come from
            ' the class fields and strCustomerPricelist.
            Dim lstItemBOM = dal.GetItemBOM(dtpDocDate.Value, "", "", strDocId, strTransType, 0,
                                            GPCalcLPP, GPCalcInvLevel, strCustomerPricelist)

            lstBOM.AddRange(lstItemBOM)

            ' Each BOM line also gets a bin-issue record keyed by its main line number and line
            ' number, so the two lists stay parallel per document.
            For i = 0 To lstItemBOM.Count - 1
                Dim xBOM = lstItemBOM(i)

                ' Old and used quantities start equal to the loaded quantity. A loaded document
                ' therefore starts with no pending quantity change.
                xBOM.decOldQty = xBOM.decQty
                xBOM.decUsedQty = xBOM.decQty

                ' The bin-issue record carries the full BOM quantity as its issue quantity,
                ' together with the bin and location the BOM line was stored against.
                Dim xItem As New InvBinExt
                xItem.decIssueQty = xBOM.decQty
                xItem.intMainRowId = xBOM.intMainLineNo
                xItem.intRowId = xBOM.intLineNo
                xItem.lngBinId = xBOM.lngBinId
                xItem.strBinCode = xBOM.strBinCode
                xItem.strLocName = xBOM.strLocName
                xItem.strPartNumber = xBOM.strItemPartNumber
                xItem.strDocId = xBOM.strDocId

                listInvBinExtRowIdBOM.Add(xItem)

            Next

            ' Row 0 is skipped, so only the data rows are visited. With no data rows, nothing is
            ' recalculated.
            For i As Integer = 1 To flxSales.Rows.Count - 1
                ' Column 10 receives the margin percentage for the row, computed from the value in
                ' column 82. CalcMarginTotals runs once per row inside the loop, so the totals are
                ' rebuilt each time a row changes.
                flxSales(i, 10) = GetLineMarginPercentage(i, "", CInt(flxSales(i, 82)))
                CalcMarginTotals()
            Next

        End Sub
#End Region

#Region " Data Functions "

        ''' <summary>
        ''' Returns the voucher lines of the current document number whose printed flag equals
        ''' blnReprint. False yields vouchers not yet printed; True yields those already printed.
        ''' </summary>
        Private Function uFillDataInvoiceVouchers(ByVal blnReprint As Boolean) As dsInvoiceVouchers

            Try
                Dim Voucher As New dsInvoiceVouchers
                Dim cmdTemp As New SqlClient.SqlCommand
                ' Each voucher line is joined to its invoice line, stock item and voucher code.
                ' The LEFT JOIN keeps vouchers without a default item image; their imgImage is
                ' DBNull.
                cmdTemp.CommandText = "SELECT tblInvoiceDocDTVouchers.*, tblVoucherCodes.decRetailValue, tblVoucherCodes.strVendorName, " & _
                    "tblInvImg.imgData AS [imgImage], tblVoucherCodes.strWindow, tblVoucherCodes.strValue " & _
                    "FROM tblInvoiceDocDTVouchers INNER JOIN " & _
                    "tblInvoiceDocDT ON tblInvoiceDocDTVouchers.strInvDocID = tblInvoiceDocDT.strInvDocID AND " & _
                    "tblInvoiceDocDTVouchers.intLineNo = tblInvoiceDocDT.intLineNo INNER JOIN " & _
                    "tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber INNER JOIN " & _
                    "tblVoucherCodes ON tblInv.strVoucherCode = tblVoucherCodes.strVoucherCode LEFT JOIN " & _
                    "tblInvImg ON tblInv.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " & _
                    "WHERE tblInvoiceDocDTVouchers.strInvDocID = @SQDocNumber AND bitPrinted = @SQPrinted ORDER BY tblInvoiceDocDTVouchers.intLineNo"
                cmdTemp.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                ' The Boolean binds directly to the bit column, so it selects printed or unprinted
                ' rows as described above.
                cmdTemp.Parameters.AddWithValue("@SQPrinted", blnReprint)
                cmdTemp.Connection = mSystemVariables.cn
                Dim adp As New SqlClient.SqlDataAdapter(cmdTemp)
                ' The adapter fills the typed table named tblInvoiceDocDTVouchers in the dataset.
                ' DataAdapter.Fill opens and closes the connection itself if it is closed.
                adp.Fill(Voucher, "tblInvoiceDocDTVouchers")

                'drawing the image
                For Each row As DataRow In Voucher.tblInvoiceDocDTVouchers.Rows
                    ' Only rows with image bytes are converted; image-less rows keep DBNull.
                    If Not IsDBNull(row.Item("imgImage")) Then
                        Using msImage As New Global.System.IO.MemoryStream(CType(row.Item("imgImage"), Byte())), img As New Bitmap(msImage)
                            ' The stored bytes are decoded into a bitmap and replaced in the same
                            ' column by the converted result, sized to the report image width and
                            ' height settings. Both the stream and the bitmap are disposed after
                            ' the conversion.
                            row.Item("imgImage") = ImageHelper.ConvertImage(img, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                        End Using
                    End If

                Next

                Return Voucher
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Writes the payment-plan deposit data for the current document inside the caller's
        ''' transaction and returns False only when a receipt fails. Both paths key the new rows on
        ''' txtDocNumber.Text.
        ''' </summary>
        Private Function WriteTblPaymentPlanDeposit(ByRef transaction As SqlClient.SqlTransaction, Optional ByRef blnNew As Boolean = False, Optional ByVal IsForeign As Boolean = False) As Boolean
            Dim sSelect As String
            ' For an existing plan (blnNew False), plan and deposit rows are copied from the
            ' source document under the new number. No receipts or journal are produced on this
            ' path.
            If blnNew = False Then

                Dim strDocOld As String = String.Empty
                ' The source is the DA number when a DA is being converted, otherwise the existing
                ' SO/SQ number.
                If blnConvertingDA = True Then
                    strDocOld = strExistingDANumber
                Else
                    strDocOld = strExistingSOSQNumber
                End If

                'write the Deposit rows, copy from old tblPaymentPlanDeposit
                sSelect = "INSERT INTO tblPaymentPlan " & _
                              "SELECT @SQDocNumber, Total, InsuranceRate, Deposit, InterestRate, " & _
                              "InstallmentPeriod, InstallmentAmount, @SQReqDate, LastInstallment, " & _
                              "decFcPrtn, decFcLastPrtn, bitPmntContractAlive, decPenaltyInterestRate, strCurrency, bitIsForeign, decExchange, " & _
                              "TotalF, InsuranceRateF, DepositF, InstallmentAmountF, LastInstallmentF, decFcPrtnF, decFcLastPrtnF " & _
                            "FROM tblPaymentPlan WHERE strInvDocID IN (@SQDocNumberOld)"
                ' The copy keeps all plan values from the source but replaces its requested date
                ' with dtpReqDate. The IN with a single parameter behaves as an equality match.
                Dim comPaymentPlan As New SqlCommand(sSelect, cn, transaction)
                comPaymentPlan.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                comPaymentPlan.Parameters.AddWithValue("@SQReqDate", dtpReqDate.Value)
                comPaymentPlan.Parameters.AddWithValue("@SQDocNumberOld", strDocOld)
                comPaymentPlan.ExecuteNonQuery()

                ' Deposit rows are copied column for column, with only the document id changed.
                Dim comPaymentDeposit As New SqlCommand("INSERT INTO tblPaymentPlanDeposit " & _
                       "SELECT @SQDocNumber, strPaymentTypeName, intGLNumber, decTotal, strReference, strCurrency, bitIsForeign, decExchange, decTotalF " & _
                       "FROM tblPaymentPlanDeposit WHERE strInvDocID IN (@SQDocNumberOld)", cn, transaction)
                comPaymentDeposit.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                comPaymentDeposit.Parameters.AddWithValue("@SQDocNumberOld", strDocOld)
                comPaymentDeposit.ExecuteNonQuery()
            Else
                'tblPaymentPlanDeposit

                Dim comPaymentDeposit3 As New SqlCommand("DELETE FROM tblPaymentPlanDeposit WHERE strInvDocID = @SQDocNumber", cn, transaction)
                ' The deposit rows for this document are deleted first, so saving again replaces
                ' the deposits instead of adding a second set.
                comPaymentDeposit3.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                comPaymentDeposit3.ExecuteNonQuery()

                ' The in-memory table mirrors tblPaymentPlanDeposit's columns so the bulk copy
                ' below can map them by name.
                Dim dtPaymentPlanDeposit As New System.Data.DataTable
                dtPaymentPlanDeposit.Columns.Add("strInvDocID", GetType(String))
                dtPaymentPlanDeposit.Columns.Add("strPaymentTypeName", GetType(String))
                dtPaymentPlanDeposit.Columns.Add("intGLNumber", GetType(String))
                dtPaymentPlanDeposit.Columns.Add("decTotal", GetType(Decimal))
                dtPaymentPlanDeposit.Columns.Add("strReference", GetType(String))
                dtPaymentPlanDeposit.Columns.Add("strCurrency", GetType(String))
                dtPaymentPlanDeposit.Columns.Add("bitIsForeign", GetType(Boolean))
                dtPaymentPlanDeposit.Columns.Add("decExchange", GetType(Decimal))
                dtPaymentPlanDeposit.Columns.Add("decTotalF", GetType(Decimal))

                Dim dblAmount2Pay As Decimal = 0
                ' Every tender control with a nonzero amount becomes one deposit row.
                ' dblAmount2Pay accumulates those amounts for the customer transaction and the
                ' journal.
                For Each ctrl As ctrlTenderType In formPaymentPlanDeposit.pnlTenderTypes.Controls
                    If ctrl.MethodAmount <> 0 Then

                        Dim values(8) As Object

                        values(0) = txtDocNumber.Text 'DocNo
                        values(1) = ctrl.MethodName  'MethodName
                        If Not String.IsNullOrWhiteSpace(ctrl.MethodAccount) Then
                            values(2) = ctrl.MethodAccount  'methodAccount
                        Else
                            values(2) = DBNull.Value  'methodAccount
                        End If

                        ' A negative document total flips each tender amount's sign. The stored
                        ' amounts and dblAmount2Pay then follow the sign of the document.
                        If nudTotal.Value < 0 Then
                            values(3) = ctrl.MethodAmount * -1 'MethodAmount
                            dblAmount2Pay += (ctrl.MethodAmount * -1)
                        Else
                            values(3) = ctrl.MethodAmount 'MethodAmount
                            dblAmount2Pay += ctrl.MethodAmount
                        End If

                        values(4) = ctrl.MethodReference 'MethodReference
                        If Not IsForeign Then
                            values(5) = PL_HomeCurrencyCode 'Currency
                            values(6) = False 'IsForeign
                            values(7) = 1D  'Exchange
                            values(8) = 0D   'totalF
                        Else
                            values(5) = strCustCurrencyCode 'Currency
                            values(6) = True 'IsForeign
                            values(7) = nudExchange.Value  'Exchange
                            ' For foreign documents decTotal holds the converted amount rounded to
                            ' 2 places, and decTotalF keeps the entered amount. Example: amount
                            ' 100 at exchange 1.25 gives decTotal 125.00 and decTotalF 100.
                            Dim decOthersF As Decimal = values(3) * nudExchange.Value
                            decOthersF = Math.Round(decOthersF, 2)
                            values(8) = values(3) 'othersf
                            values(3) = decOthersF
                        End If

                        Dim newRow As DataRow = dtPaymentPlanDeposit.NewRow
                        newRow.ItemArray = values
                        dtPaymentPlanDeposit.Rows.Add(newRow)
                    End If
                Next

                ' The bulk copy enlists in the caller's transaction, so the deposit rows commit or
                ' roll back with everything else written here.
                Using sbcPaymentDeposit As New SqlBulkCopy(cn, _
                                        SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, _
                                        transaction)
                    sbcPaymentDeposit.DestinationTableName = "tblPaymentPlanDeposit"
                    sbcPaymentDeposit.ColumnMappings.Add("strInvDocID", "strInvDocID")
                    sbcPaymentDeposit.ColumnMappings.Add("strPaymentTypeName", "strPaymentTypeName")
                    sbcPaymentDeposit.ColumnMappings.Add("intGLNumber", "intGLNumber")
                    sbcPaymentDeposit.ColumnMappings.Add("decTotal", "decTotal")
                    sbcPaymentDeposit.ColumnMappings.Add("strReference", "strReference")
                    sbcPaymentDeposit.ColumnMappings.Add("strCurrency", "strCurrency")
                    sbcPaymentDeposit.ColumnMappings.Add("bitIsForeign", "bitIsForeign")
                    sbcPaymentDeposit.ColumnMappings.Add("decExchange", "decExchange")
                    sbcPaymentDeposit.ColumnMappings.Add("decTotalF", "decTotalF")

                    ' Allows up to 900 seconds for the bulk write.
                    sbcPaymentDeposit.BulkCopyTimeout = 900
                    sbcPaymentDeposit.WriteToServer(dtPaymentPlanDeposit)
                End Using

                Dim lngCustTrID As Long = 0
                Dim strOrdDocNumber As String = txtDocNumber.Text
                Dim decAmount As Decimal = dblAmount2Pay

                ' Looks for an existing customer transaction for this order number. When no row is
                ' found, ExecuteScalar returns Nothing and CLng turns it into 0.
                Dim findCustTrId As New SqlCommand("SELECT ISNULL(lngCustTrID, 0) AS strOrdDocID FROM tblCustTrans WHERE strOrdDocID = @SQstrOrdDocID", cn, transaction)
                findCustTrId.Parameters.AddWithValue("@SQstrOrdDocID", strOrdDocNumber)
                lngCustTrID = CLng(findCustTrId.ExecuteScalar)

                ' A new order transaction is created only when none exists and the deposits sum to
                ' a nonzero amount. Otherwise lngCustTrID stays as found, possibly 0, and is still
                ' passed to ProcessReceipt.
                If lngCustTrID = 0 And decAmount <> 0 Then

                    ' The next id is the current maximum plus one, read inside the transaction. An
                    ' empty table gives 1.
                    Dim comGetCustTrId As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans", cn, transaction)
                    lngCustTrID = comGetCustTrId.ExecuteScalar

                    'create document header in tblCustTrans
                    Dim comCreateTrans As New SqlCommand("INSERT INTO tblCustTrans VALUES " & _
                                "(@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber," & _
                                "@strSoNumber,@intTransType,@decInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated," & _
                                "@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires," & _
                                "@SQdteDueDate,@SQstrJEDocID,@strOrdDocID)", cn, transaction)

                    comCreateTrans.Parameters.AddWithValue("@lngCustTrID", lngCustTrID)
                    comCreateTrans.Parameters.AddWithValue("@strCustID", txtCustNumber.Text)
                    comCreateTrans.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    comCreateTrans.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    comCreateTrans.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    comCreateTrans.Parameters.AddWithValue("@strInvDocID", DBNull.Value)
                    comCreateTrans.Parameters.AddWithValue("@strOrdDocID", strOrdDocNumber)
                    comCreateTrans.Parameters.AddWithValue("@strInvDepNumber", txtReference.Text)
                    comCreateTrans.Parameters.AddWithValue("@strSoNumber", strOrdDocNumber)
                    comCreateTrans.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.TransType_Order)

                    If Not IsForeign Then
                        comCreateTrans.Parameters.AddWithValue("@decInvAmount", nudTotal.Value)
                        comCreateTrans.Parameters.AddWithValue("@SQdecInvAmountF", 0D)
                        comCreateTrans.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                        comCreateTrans.Parameters.AddWithValue("@SQbitIsForeign", False)
                        comCreateTrans.Parameters.AddWithValue("@SQdecExchange", 1D)
                    Else
                        ' The home amount is the sum of subtotal, discount and VAT, each converted
                        ' and rounded separately. Example: subtotal 100, discount 0 and VAT 15 at
                        ' exchange 1.3333 give 133.33 + 0 + 20.00 = 153.33, while the foreign
                        ' amount stored is nudTotal.
                        Dim decSubTotal, decDiscount, decVAT As Decimal
                        decSubTotal = nudSubTotal.Value * nudExchange.Value
                        decSubTotal = Math.Round(decSubTotal, 2)
                        decDiscount = nudDiscount.Value * nudExchange.Value
                        decDiscount = Math.Round(decDiscount, 2)
                        decVAT = nudVAT.Value * nudExchange.Value
                        decVAT = Math.Round(decVAT, 2)
                        Dim decTotal As Decimal = decSubTotal + decDiscount + decVAT
                        comCreateTrans.Parameters.AddWithValue("@decInvAmount", decTotal)
                        comCreateTrans.Parameters.AddWithValue("@SQdecInvAmountF", nudTotal.Value)
                        comCreateTrans.Parameters.AddWithValue("@SQstrCurrency", strCustCurrencyCode)
                        comCreateTrans.Parameters.AddWithValue("@SQbitIsForeign", True)
                        comCreateTrans.Parameters.AddWithValue("@SQdecExchange", nudExchange.Value)

                    End If

                    comCreateTrans.Parameters.AddWithValue("@SQbitDocReRated", False)
                    comCreateTrans.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
                    comCreateTrans.Parameters.AddWithValue("@SQdecReRateCumltveValue", 0D)
                    comCreateTrans.Parameters.AddWithValue("@SQbitSettled", False)
                    comCreateTrans.Parameters.AddWithValue("@SQdecDiscAvail", 0D)
                    comCreateTrans.Parameters.AddWithValue("@SQdecDiscAvailF", 0D)
                    comCreateTrans.Parameters.AddWithValue("@SQdteDiscExpires", dtpDocDate.Value)
                    comCreateTrans.Parameters.AddWithValue("@SQdteDueDate", dtpDueDate.Value)
                    comCreateTrans.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)

                    comCreateTrans.ExecuteNonQuery()

                    ' The detail row records the order amount with the amount owing set equal to
                    ' it, in home and (for foreign documents) foreign currency. The conversion
                    ' repeats the same per-component rounding as the header.
                    Dim comCreateTransDT As New SqlCommand("INSERT INTO tblCustTransDT " & _
                           "(dteJournalDate,lngCustTrID,lngCustPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,dteIntDate,decAmountF,decAmtOwingAtTimeF,bitIsForeign) " & _
                           "VALUES (@dteJournalDate,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@decAmtOwingAtTime,@bitReversed,NULL,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, transaction)
                    comCreateTransDT.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    comCreateTransDT.Parameters.AddWithValue("@lngCustTrID", lngCustTrID)
                    comCreateTransDT.Parameters.AddWithValue("@lngCustPayID", DBNull.Value)
                    If Not IsForeign Then
                        comCreateTransDT.Parameters.AddWithValue("@decAmount", nudTotal.Value)
                        comCreateTransDT.Parameters.AddWithValue("@decAmtOwingAtTime", nudTotal.Value)
                        comCreateTransDT.Parameters.AddWithValue("@SQdecAmountF", 0D)
                        comCreateTransDT.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
                        comCreateTransDT.Parameters.AddWithValue("@SQbitIsForeign", False)
                    Else
                        Dim decSubTotal, decDiscount, decVAT As Decimal
                        decSubTotal = nudSubTotal.Value * nudExchange.Value
                        decSubTotal = Math.Round(decSubTotal, 2)
                        decDiscount = nudDiscount.Value * nudExchange.Value
                        decDiscount = Math.Round(decDiscount, 2)
                        decVAT = nudVAT.Value * nudExchange.Value
                        decVAT = Math.Round(decVAT, 2)
                        Dim decTotal As Decimal = decSubTotal + decDiscount + decVAT
                        comCreateTransDT.Parameters.AddWithValue("@decAmount", decTotal)
                        comCreateTransDT.Parameters.AddWithValue("@decAmtOwingAtTime", decTotal)
                        comCreateTransDT.Parameters.AddWithValue("@SQdecAmountF", nudTotal.Value)
                        comCreateTransDT.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", nudTotal.Value)
                        comCreateTransDT.Parameters.AddWithValue("@SQbitIsForeign", True)
                    End If
                    comCreateTransDT.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.TransDTType_Order)
                    comCreateTransDT.Parameters.AddWithValue("@bitReversed", False)
                    comCreateTransDT.ExecuteNonQuery()
                End If

                'GL journal for the deposit
                Dim comCustDes As New SqlClient.SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustName", cn, transaction)
                ' The customer description found by the customer number only feeds the journal
                ' comment.
                comCustDes.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
                Dim strCustomerDescription As String = comCustDes.ExecuteScalar

                Dim oAccountSecurity As New clAcctSecurity
                Dim oLinkedAccounts As New clLinkedAccounts(mSysVariables.dteSessionDate, transaction)
                ' The bank side of the deposit journal always uses the default bank from the
                ' linked accounts for the session date.
                Dim strDefaultBankAccount As String = oLinkedAccounts.DefaultBank

                Dim decExch As Decimal = 1
                If IsForeign Then
                    decExch = nudExchange.Value
                End If

                ' The journal is opened in the customer's currency with rate 1 for home documents,
                ' or the form's exchange rate for foreign ones.
                Dim oReceiptsJournal As New clGLEntry(transaction, dtpDocDate.Value, strCustCurrencyCode, decExch, False)
                oReceiptsJournal.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
                oReceiptsJournal.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
                oReceiptsJournal.BankReconType = clGLEntry.BankReconTransModuleTypes.Customer

                oReceiptsJournal.CustVendGenInvID = txtCustNumber.Text
                oReceiptsJournal.EntryType = clGLEntry.JournalEntryType.aecjet_Receipts
                oReceiptsJournal.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                oReceiptsJournal.Comment = txtCustNumber.Text & " - " & strCustomerDescription
                oReceiptsJournal.Source = txtDocNumber.Text
                Dim strARAccount As String = ""

                ' The shared connection is opened if needed because GetDepositAccount receives it
                ' explicitly.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                strARAccount = oReceiptsJournal.GetDepositAccount(txtCustNumber.Text, mSystemVariables.cn, transaction)
                ' A customer without its own deposit account falls back to the linked Deposits
                ' account.
                If String.IsNullOrWhiteSpace(strARAccount) Then
                    strARAccount = oReceiptsJournal.LinkedAccounts.Deposits
                End If
                'LetMeDoTheEntry
                If Not IsForeign Then
                    ' The bank line is added with the home currency code and rate 1 before the
                    ' journal's currency and rate are set. It is added even when dblAmount2Pay is
                    ' 0, while the opposite-flagged deposit line is added only for a nonzero
                    ' amount.
                    oReceiptsJournal.AddEntry(mSysFunctions.GetAccountNumber(strDefaultBankAccount), dblAmount2Pay, False, txtDocNumber.Text, _
                        mSysFunctions.GetDepartmentNumber(strDefaultBankAccount), 0, "", False, PL_HomeCurrencyCode, 1, False, False, "", False)
                    oReceiptsJournal.CurrencyCode = strCustCurrencyCode
                    oReceiptsJournal.ExchangeRate = decExch

                    If dblAmount2Pay <> 0 Then
                        oReceiptsJournal.AddEntry(strARAccount, dblAmount2Pay, True, txtDocNumber.Text, _
                            mSysFunctions.GetDepartmentNumber(strDefaultBankAccount), 0, "", False, "", 0, False, False, "", False)
                    End If
                Else
                    ' Foreign deposits are journalled at the converted, 2-place rounded amount.
                    ' Example: 200 at 1.1 gives 220.00 on both lines.
                    Dim dblAmountF As Decimal = 0
                    dblAmountF = dblAmount2Pay * decExch
                    dblAmountF = Math.Round(dblAmountF, 2)
                    oReceiptsJournal.AddEntry(mSysFunctions.GetAccountNumber(strDefaultBankAccount), dblAmountF, False, txtDocNumber.Text, _
                        mSysFunctions.GetDepartmentNumber(strDefaultBankAccount), 0, "", False, PL_HomeCurrencyCode, 1, False, False, "", False)
                    oReceiptsJournal.CurrencyCode = strCustCurrencyCode
                    oReceiptsJournal.ExchangeRate = decExch

                    If dblAmount2Pay <> 0 Then
                        ' The sixth argument carries the unconverted amount, the same slot that
                        ' WritePaymentPlanGlnEntries fills with the foreign plan total.
                        oReceiptsJournal.AddEntry(strARAccount, dblAmountF, True, txtDocNumber.Text, _
                            mSysFunctions.GetDepartmentNumber(strDefaultBankAccount), dblAmount2Pay, "", False, "", 0, False, False, "", False)
                    End If
                End If

                ' The journal is committed before the receipts are processed, because its number
                ' is needed for each receipt.
                oReceiptsJournal.uCommit(True, False, False, 0)

                Dim lngGLJNumber As Long = oReceiptsJournal.RETURNTransJournalNumber


                '!receipts payments
                Dim dsPaymentDeposit As New DataSet
                ' Reads back the deposit rows just written (visible inside the same transaction).
                ' Column 2 holds the entered amount: decTotalF for foreign rows, decTotal
                ' otherwise. Deposits whose tender name has no match in tblTenderTypes drop out of
                ' the inner join.
                Dim comPaymentDeposit2 As New SqlClient.SqlCommand("SELECT PP.strPaymentTypeName, PP.intGLNumber, " & _
                    "CASE WHEN PP.bitIsForeign = 1 THEN PP.decTotalF ELSE PP.decTotal END, TT.bitAccount, TT.intDisplayOrder FROM tblPaymentPlanDeposit PP " & _
                    "INNER JOIN tblTenderTypes TT ON PP.strPaymentTypeName = TT.strName WHERE PP.strInvDocID IN (@SQDocNumber)", mSystemVariables.cn, transaction)
                comPaymentDeposit2.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Dim adpPaymentDeposit As New SqlClient.SqlDataAdapter
                With adpPaymentDeposit
                    .SelectCommand = comPaymentDeposit2
                End With
                adpPaymentDeposit.Fill(dsPaymentDeposit, "PaymentPlanDeposit")
                For Each rowPaymentPlanDeposit As DataRow In dsPaymentDeposit.Tables("PaymentPlanDeposit").Rows
                    ' Receipts are issued only for nonzero amounts on tender types not flagged as
                    ' account tenders.
                    If CDec(rowPaymentPlanDeposit(2)) <> 0 And Not CBool(rowPaymentPlanDeposit(3)) Then

                        blnDuplicateReceiptNumber = False
                        Dim strNextReceiptNumber As String = ""

                        ' Stores the next receipt counter in the class field lngNextRCNumber, the
                        ' maximum plus one read under the transaction, before
                        ' GetNextDocNumberReceipts builds the receipt number string.
                        Dim cmdGetNextRCNum As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", cn, transaction)
                        Using readNextRCNum As SqlDataReader = cmdGetNextRCNum.ExecuteReader()
                            readNextRCNum.Read()
                            lngNextRCNumber = CLng(readNextRCNum(0))
                            readNextRCNum.Close()
                        End Using

                        strNextReceiptNumber = GetNextDocNumberReceipts(0)
                        ' Passes the journal number, customer transaction id, GL number, amount,
                        ' display order and tender name for this deposit row, all inside the same
                        ' transaction.
                        If Not ProcessReceipt(lngGLJNumber, lngCustTrID, IsForeign, CStr(rowPaymentPlanDeposit(1)), CDec(rowPaymentPlanDeposit(2)), 0, CDec(rowPaymentPlanDeposit(2)), CInt(rowPaymentPlanDeposit(4)), CStr(rowPaymentPlanDeposit(0)), transaction, _
                        strNextReceiptNumber, "", True, False, "", 1, 0) Then

                            ' A failed receipt ends the method at once with False. Later rows are
                            ' not processed, and nothing is rolled back here because the
                            ' transaction belongs to the caller.
                            blnDuplicateReceiptNumber = False
                            Return False
                        End If
                    End If
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' Adds one AR line per payment-plan row of the source document to the caller's journal.
        ''' Nothing is committed here.
        ''' </summary>
        Private Sub WritePaymentPlanGlnEntries(ByRef oGLnJ As clGLEntry, ByVal intDepartment As Integer, ByVal transaction As SqlTransaction)
            Dim strDocOld As String = String.Empty
            ' The source is chosen the same way as in WriteTblPaymentPlanDeposit, so
            ' blnConvertingDA must still describe the conversion when this runs.
            If blnConvertingDA = True Then
                strDocOld = strExistingDANumber
            Else
                strDocOld = strExistingSOSQNumber
            End If

            Dim ARAccount As String = ""
            'If not entered in the Control Account Form, then get from Linked Accounts.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' The customer's own AR account is preferred; a blank result falls back to the linked
            ' AR account.
            ARAccount = oGLnJ.GetARAccount(txtCustNumber.Text, mSystemVariables.cn, transaction)
            If String.IsNullOrWhiteSpace(ARAccount) Then
                ARAccount = oGLnJ.LinkedAccounts.AR
            End If

            Dim dtrGLValue As SqlDataReader
            ' Plan value = Total + InsuranceRate + decFcPrtn × (InstallmentPeriod − 1) +
            ' decFcLastPrtn, with the same formula on the F columns. Example: 1000 + 50 + 20 × 11
            ' + 25 = 1295.
            Dim comGLValue As New SqlCommand("SELECT ((Total + InsuranceRate) + ((decFcPrtn * (InstallmentPeriod - 1)) + decFcLastPrtn)), ((TotalF + InsuranceRateF) + ((decFcPrtnF * (InstallmentPeriod - 1)) + decFcLastPrtnF)), bitIsForeign FROM tblPaymentPlan " & _
                "WHERE strInvDocID = @SQDocNumber", cn, transaction)
            comGLValue.Parameters.AddWithValue("@SQDocNumber", strDocOld)
            dtrGLValue = comGLValue.ExecuteReader
            Using dtrGLValue

                While dtrGLValue.Read()
                    ' Home rows pass 0 as the foreign amount. Foreign rows pass the F-column total
                    ' alongside the home amount, on the same AR account and with the same flag.
                    If Not CBool(dtrGLValue(2)) Then
                        oGLnJ.AddEntry(ARAccount, CDec(dtrGLValue(0)), False, txtDocNumber.Text, _
                        intDepartment, 0, "", False, "", 0, False, False, "", False)
                    Else
                        oGLnJ.AddEntry(ARAccount, CDec(dtrGLValue(0)), False, txtDocNumber.Text, _
                        intDepartment, CDec(dtrGLValue(1)), "", False, "", 0, False, False, "", False)
                    End If
                End While
                dtrGLValue.Close()
            End Using
        End Sub


#End Region


    End Class
End Namespace
