' Builds a Kenya tax-submission payload from the purchase form's header controls and line grid,
' hands it to a tax helper inside the caller's connection and transaction, and also drives tab
' setup, New/Open, and Previous/Next browsing among one vendor's documents.
' FillDataForPurchaseSave gathers vendor address data and header totals, then calls
' CreateListOfDataConverionModelKenya for the lines; ProcessESDKenya then submits the resulting
' entity. Every method shares the form-level connection cn and opens and closes it around its own
' queries rather than holding it open. TransactionType picks the table, the document-type filter,
' and whether LoadPI or LoadDocument loads the result.
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports Palladium.Common.ASN
Imports NorreLio.Palladium.Common.Enums
Imports Palladium.Entities
Imports Palladium.Common.Library.UOC
Imports PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    Inherits System.Windows.Forms.Form
    '-------------------------------------------------------------
    ' String containing currency code the vendor has...
    ' If using multicurrency, we need this globally
    ' Private Flag - detects whether document has been posted

    ' Stores the start and end dates of a previous PI or PO search...

    ' Hold enum from search form...

    ' Holds unique Guid to link to tblDocs records
    ' (so we can attach to Purchases in tblDocs)

    Private Function FillDataForPurchaseSave() As Global.Palladium.Entities.KenyaCountryTransactionHelperEntity
        ' Only invoices and returns set IsInvoice; for any other TransactionType it stays at the
        ' entity's default and no ReturnsInvoiceNo is set.
        Dim country_Transaction As New KenyaCountryTransactionHelperEntity()
        If Me.TransactionType = PurchaseType.PurchaseInvoice Then
            country_Transaction.IsInvoice = True
        ElseIf Me.TransactionType = PurchaseType.PurchaseReturns Then
            country_Transaction.IsInvoice = False
            country_Transaction.ReturnsInvoiceNo = Me.txtDocNumber.Text
        End If
        ' Blank defaults stay in place when the vendor lookup finds no row or fails, because the
        ' Catch below swallows the error. CustomerDescription is copied from Address while Address
        ' is still empty.
        country_Transaction.Address = ""
        country_Transaction.Headquarters = ""
        country_Transaction.PostalCode = ""
        country_Transaction.CustomerDescription = country_Transaction.Address
        Try
            ' ConnectionState.Closed is 0, so any other state counts as True here; the connection
            ' is closed and then reopened, so the query always runs on a freshly opened
            ' connection.
            If cn.State Then cn.Close()
            If Not (cn.State = ConnectionState.Open) Then cn.Open()
            Dim sqlCmd2 As New SqlCommand("SELECT ISNULL(strVendDesc,'') AS strCustDesc, ISNULL(strStreet1,'') AS strStreet1 ,ISNULL(strStreet2,'') AS strStreet2 , ISNULL(strProvince,'') AS strProvince, ISNULL(strCity,'') AS  strCity, ISNULL(strPostal,'') AS strPostal FROM tblVendors (nolock) WHERE strVendName=@SQVendName", cn)
            sqlCmd2.Parameters.AddWithValue("@SQVendName", Me.txtVendNumber.Text)
            Using objReader As SqlDataReader = sqlCmd2.ExecuteReader
                If objReader.HasRows Then
                    objReader.Read()
                    country_Transaction.CustomerDescription = objReader("strCustDesc")
                    ' The parts are joined even when blank, so Street1 "12 Main", an empty Street2
                    ' and Province "Nairobi" give "12 Main, , Nairobi".
                    country_Transaction.Address = objReader("strStreet1") & ", " & objReader("strStreet2") & ", " & objReader("strProvince")
                    country_Transaction.Headquarters = objReader("strCity")
                    country_Transaction.PostalCode = objReader("strPostal")
                    objReader.Close()
                End If

            End Using
        Catch ex As Exception
        Finally
            If cn.State Then cn.Close()
        End Try
        country_Transaction.CustomerName = Me.txtVendNumber.Text
        country_Transaction.DocNumber = Me.txtDocNumber.Text
        country_Transaction.ExemptionNo = ""
        country_Transaction.IsPOS = False

        Dim blnIsForeign As Boolean = False
        ' A document counts as foreign only when multicurrency is on and the vendor's currency
        ' differs from the home currency, compared case-insensitively.
        If mSystemVariables.PL_MulticurrencyEnabled And StrComp(Me.strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
            blnIsForeign = True
        End If


        If blnIsForeign Then
            ' Amounts are converted to home currency by multiplying by the exchange rate, e.g. a
            ' total of 100 at rate 130 is sent as 13000. The discount percentage is not converted
            ' because it is a ratio.
            country_Transaction.Total = Me.nudTotal.Value * Me.nudExchange.Value
            country_Transaction.DiscountAmount = Me.nudDiscount.Value * Me.nudExchange.Value
            country_Transaction.DiscountPer = Me.nudDiscountPerc.Value
            country_Transaction.SubTotal = Me.nudSubTotal.Value * Me.nudExchange.Value
            country_Transaction.TaxAmount = Me.nudVAT.Value * Me.nudExchange.Value
        Else
            country_Transaction.Total = Me.nudTotal.Value
            country_Transaction.DiscountAmount = Me.nudDiscount.Value
            country_Transaction.DiscountPer = Me.nudDiscountPerc.Value
            country_Transaction.SubTotal = Me.nudSubTotal.Value
            country_Transaction.TaxAmount = Me.nudVAT.Value
        End If
        country_Transaction.DocDate = Me.dtpDocDate.Value
        country_Transaction.CurrencyCode = Me.strVendCurrencyCode
        ' The same foreign flag goes to the line builder, so line amounts and header amounts are
        ' in the same currency.
        country_Transaction.Lines = Me.CreateListOfDataConverionModelKenya(Me.flxPurchases, blnIsForeign)
        Return country_Transaction
    End Function
    Private Function CreateListOfDataConverionModelKenya(flxGrid As C1FlexGrid, blnIsForeign As Boolean) As List(Of Global.Palladium.Entities.KenyaLinesEntity)
        Dim iRowEnd As Integer = 0
        Dim ConvertLineList As New List(Of Global.Palladium.Entities.KenyaLinesEntity)
        ' Row 0 is the grid's header row, so data starts at row 1. Rows whose part-number cell
        ' (column 1) is empty are skipped and produce no line.
        For iRowEnd = 1 To flxGrid.Rows.Count - 1
            If Not IsNothing(flxGrid(iRowEnd, 1)) Then

                Dim entKenyaLineEntity As New KenyaLinesEntity()
                entKenyaLineEntity.PartNumber = CStr(flxGrid(iRowEnd, 1))
                entKenyaLineEntity.Description = CStr(flxGrid(iRowEnd, 2))
                entKenyaLineEntity.TaxCode = CStr(flxGrid(iRowEnd, 12))

                entKenyaLineEntity.Qty = CDec(flxGrid(iRowEnd, 4))           '-- Quantity being invoiced.
                ' LineNo comes from column 60 of the grid, not from the loop counter, so skipped
                ' rows leave no gaps in it.
                entKenyaLineEntity.LineNo = CInt(flxGrid(iRowEnd, 60))           '- Line no to count invoice lines.
                entKenyaLineEntity.Unit = CStr(flxGrid(iRowEnd, 7))            'Unit of measurement, as stored at item level
                If blnIsForeign Then
                    ' Amount, price, tax and discount amount are all scaled by the same exchange
                    ' rate as the header. The discount percentage in column 11 is copied
                    ' unchanged.
                    entKenyaLineEntity.Amount = flxGrid(iRowEnd, 14) * Me.nudExchange.Value  'amount exluding TAx
                    entKenyaLineEntity.Price = flxGrid(iRowEnd, 10) * Me.nudExchange.Value
                    entKenyaLineEntity.LineTaxAmount = flxGrid(iRowEnd, 13) * Me.nudExchange.Value
                    entKenyaLineEntity.LineDiscPer = flxGrid(iRowEnd, 11)
                    entKenyaLineEntity.LineDiscAmount = flxGrid(iRowEnd, 42) * Me.nudExchange.Value
                Else
                    entKenyaLineEntity.Amount = flxGrid(iRowEnd, 14)  'amount exluding TAx
                    entKenyaLineEntity.Price = flxGrid(iRowEnd, 10)
                    entKenyaLineEntity.LineTaxAmount = flxGrid(iRowEnd, 13)
                    entKenyaLineEntity.LineDiscPer = flxGrid(iRowEnd, 11)
                    entKenyaLineEntity.LineDiscAmount = flxGrid(iRowEnd, 42)
                End If

                Dim objTaxRate As NorreLio.Palladium.Common.Tax.clTaxLine
                ' Column 15 holds a tax-line object. Its total rate and its tax-included flag are
                ' copied onto the line.
                objTaxRate = CType(Me.flxPurchases(iRowEnd, 15), NorreLio.Palladium.Common.Tax.clTaxLine)
                entKenyaLineEntity.TaxRate = objTaxRate.ReturnTotalRate()
                entKenyaLineEntity.IsInclusive = objTaxRate.ReturnTaxIncluded()
                ' The connection is opened and closed once per grid row, so each line costs one
                ' database round trip. These statements are outside any Try, so a failure here
                ' reaches FillDataForPurchaseSave's caller.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlCmd2 As New SqlCommand("SELECT ISNULL(strHSCode,'') AS strHSCode,ISNULL(strHSDesc,'') AS strHSDesc FROM tblInv (nolock) WHERE strPartNumber=@SQPartNumber", cn)
                sqlCmd2.Parameters.AddWithValue("@SQPartNumber", CStr(Me.flxPurchases(iRowEnd, 1)))
                Using objReader As SqlDataReader = sqlCmd2.ExecuteReader
                    ' When the part has no row in tblInv, HSCode and HSDesc keep the entity's
                    ' defaults.
                    If objReader.HasRows Then
                        objReader.Read()
                        entKenyaLineEntity.HSCode = objReader("strHSCode")
                        entKenyaLineEntity.HSDesc = objReader("strHSDesc")
                        objReader.Close()
                    End If
                End Using
                If cn.State Then cn.Close()
                ConvertLineList.Add(entKenyaLineEntity)
            End If

        Next
        Return ConvertLineList
    End Function
    Public Sub ProcessESDKenya(cnn As SqlConnection, transaction As SqlTransaction, kenyaTransacton As Global.Palladium.Entities.KenyaCountryTransactionHelperEntity)
        ' Nothing is submitted unless ESD is enabled and the configured ESD country string equals
        ' the name of the Kenya enum member.
        If Me.DefaultOptions.IsESDEnabled Then
            If Me.DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.Kenya.ToString() Then
                ' Both the original and the current document number are set to the number on
                ' screen, overwriting anything the entity already held.
                kenyaTransacton.OriginalDocNumber = Me.txtDocNumber.Text
                kenyaTransacton.DocNumber = Me.txtDocNumber.Text
                Dim objCommonTaxHelper As New Global.Palladium.BusinessService.HelperService.KenyaTaxHelper()
                Dim resultESD As Global.Palladium.Entities.ReceiptStatusEntity
                Dim resultCode As String
                Try
                    ' The submission runs on the caller's connection and transaction, so the
                    ' caller can roll back its own work if this throws. Any exception from the
                    ' helper is passed on to the caller.
                    resultESD = objCommonTaxHelper.KenyaCountryTransaction(kenyaTransacton, True, Global.Palladium.BusinessService.HelperService.KenyaTaxHelper.eTIMSDocType.NSTP, cnn, transaction)
                Catch exc As Exception
                    Throw exc
                End Try

                ' A Nothing result is accepted silently. Only a non-Nothing result whose code is
                ' not "000" is turned into an exception.
                If Not resultESD Is Nothing Then
                    resultCode = resultESD.resultCd
                    If (resultCode <> "000") Then
                        Throw New Exception("Tax submission returned result code " & resultCode & ".")
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The approver tab is removed when PO approvals are off; otherwise the tab is left in place.
    ''' </summary>
    Private Sub SetTabForApprover()
        If Not mSystemVariables.blnUsingPOApprovals Then
            TabControl1.TabPages.Remove(tpgApprover)

        End If
    End Sub



    Private Sub SetTabForCapexBudgeting()

        ' The budget-calculation list is replaced with a new empty list each time, whether or not
        ' the tab survives.
        listPurchaseTargetBudgetCalculation = New List(Of Global.Palladium.DAL.InvPurchaseTargetBudgetInfo)

        ' The budget tab stays only for requisitions, and only when the company option to track
        ' budgets on requisitions is on.
        If Not TransactionType = PurchaseType.Requisition Then
            TabControl1.TabPages.Remove(tpgBudget)
        Else
            If Not IsBudgetEnable() Then TabControl1.TabPages.Remove(tpgBudget)
        End If


    End Sub

    ''' <summary>
    ''' Reads the company-level flag from tblCoOpts. If the query fails, the Catch returns False, so
    ''' the budget tab is then removed.
    ''' </summary>
    Private Function IsBudgetEnable() As Boolean
        Dim isEnable As Boolean
        ' blnConnOpened becomes False when cn was already open on entry. The Finally then leaves
        ' the connection open for whichever code opened it.
        Dim blnConnOpened As Boolean = True
        Try
            ' dal is created on demand from the current connection string if it does not exist
            ' yet.
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            If cn.State = ConnectionState.Open Then blnConnOpened = False Else cn.Open()
            Dim sqlCmd As New SqlCommand("SELECT bitTrackBudgetsonPurchaseRequisitions FROM tblCoOpts", cn)
            ' If tblCoOpts has no rows, ExecuteScalar returns Nothing and CBool turns that into
            ' False. A NULL value makes CBool throw, and the Catch then yields False.
            isEnable = CBool(sqlCmd.ExecuteScalar)
        Catch ex As Exception
            isEnable = False
        Finally
            Try
                ' The close also requires the grid to have at least one row besides the header, so
                ' with an empty grid the connection this method opened is left open. Errors while
                ' closing are ignored.
                If cn.State <> ConnectionState.Closed And blnConnOpened And flxPurchases.Rows.Count > 1 Then cn.Close()
            Catch
            End Try
        End Try
        Return isEnable

    End Function

    Private Sub ClearPartNumbers()
        ' Weight and volume are reset only when part numbers were recorded; with an empty list
        ' both totals are left as they are.
        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
            Me.nudWeightCL.Value = 0.0
            Me.nudVolumetricCL.Value = 0.0
        End If
    End Sub


    Private Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        Try


            ' The form is cleared before the revision details are fetched and the attachment
            ' button is set from strTempGuid, so these two calls work on the fresh document.
            ClearForm(False, True)
            GetRevisionDetails()
            Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Resources.Paperclip.ToBitmap, My.Resources.Resources.PaperclipHot.ToBitmap)

        Catch ex As Exception
            ' Any failure during the reset is shown in the error dialog instead of propagating out
            ' of the click handler.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub mnuFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click, btnOpen.Click
        ' When ClearForm returns False, nothing further happens and the current document stays on
        ' screen.
        If ClearForm(False, True) = False Then Exit Sub

        Dim frm As frmPurchasesDocPicker

        ' Each purchase type opens the picker on its own document kind. Any other TransactionType
        ' leaves without showing a picker.
        Select Case TransactionType

            Case PurchaseType.PurchaseOrder
                frm = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseOrders, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")

            Case PurchaseType.PurchaseInvoice
                frm = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")

            Case PurchaseType.Requisition
                frm = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.Requisition, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")
            Case PurchaseType.PurchaseReturns
                frm = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseReturns, dtePickerStartDate, dtePickerEndDate, False, False, False, False, "")

            Case Else
                Exit Sub

        End Select

        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The chosen date range is saved whether the dialog is confirmed or cancelled, so the
            ' next search starts from the same range.
            dtePickerStartDate = frm.dtpStart.Value
            dtePickerEndDate = frm.dtpEnd.Value
            Select Case TransactionType
                ' Invoices and returns are loaded by LoadPI; orders and requisitions are loaded by
                ' LoadDocument, which is followed by filling the approvers grid.
                Case PurchaseType.PurchaseInvoice, PurchaseType.PurchaseReturns
                    LoadPI(frm.strPickedDocNumber)
                Case Else
                    LoadDocument(frm.strPickedDocNumber)
                    SetApproversGridData(frm.strPickedDocNumber)
            End Select

            ' The Submit button is shown for orders and returns, and for invoices only when the
            ' credit option is selected or the number starts with "DN". It is never hidden here.
            If (TransactionType = PurchaseType.PurchaseOrder Or TransactionType = PurchaseType.PurchaseReturns) Or (TransactionType = PurchaseType.PurchaseInvoice And (blnCreditBtnSelected Or txtDocNumber.Text.StartsWith("DN"))) Then
                btnSubmit.Visible = True

            End If
        Else
            dtePickerStartDate = frm.dtpStart.Value
            dtePickerEndDate = frm.dtpEnd.Value
        End If

    End Sub


    Private Sub mnuNavPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavPrevious.Click, btnPrev.Click
        ' Browsing works only while blnPosted is set; otherwise the click does nothing.
        If Not blnPosted Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strDocNo As String
            Dim cmdSeek As SqlCommand

            Select Case Me.TransactionType

                Case PurchaseType.PurchaseInvoice
                    cmdSeek = New SqlCommand
                    cmdSeek.Connection = cn
                    ' When PL_APCreateReturn is 1, documents numbered "DN…" are excluded from
                    ' invoice browsing, because the returns case browses those separately.
                    If mSystemVariables.PL_APCreateReturn = 1 Then
                        ' Document IDs are compared as text, so "the previous" one is the greatest
                        ' ID that sorts below the current one. For example, "PI10" sorts below
                        ' "PI9", so ordering is not numeric.
                        cmdSeek.CommandText = "SELECT MAX(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID < @SQDocNumber AND strInvPDocID NOT LIKE 'DN%' AND bitHistoryTrans = 0"
                    Else
                        cmdSeek.CommandText = "SELECT MAX(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID < @SQDocNumber AND bitHistoryTrans = 0"
                    End If

                    cmdSeek.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    ' With no earlier document, MAX returns NULL and CStr throws before ClearForm
                    ' runs. The current document therefore stays on screen and the Catch shows the
                    ' "no further documents" message.
                    strDocNo = CStr(cmdSeek.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadPI(strDocNo)
                Case PurchaseType.PurchaseReturns
                    ' Returns browsing covers only "DN…" IDs in the invoice table that are not
                    ' history transactions.
                    Dim cmdSeek1 As New SqlCommand("SELECT MAX(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID < @SQDocNumber AND bitHistoryTrans = 0 AND strInvPDocID LIKE 'DN%'", cn)
                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadPI(strDocNo)
                Case PurchaseType.Requisition
                    ' Requisitions share tblOrderDocP with orders and are told apart by intDocType
                    ' 2; documents with bitCleared set are skipped.
                    Dim cmdSeek1 As New SqlCommand("SELECT MAX(strOrdPDocID) FROM tblOrderDocP WHERE strVendName = @SQVendor AND strOrdPDocID < @SQDocNumber AND bitCleared = 0 and intDocType = 2", cn)
                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadDocument(strDocNo)

                Case PurchaseType.PurchaseOrder
                    Dim cmdSeek1 As New SqlCommand
                    Dim strSQLCommand As String = ""
                    cmdSeek1.Connection = cn
                    strSQLCommand = "SELECT MAX(strOrdPDocID) FROM tblOrderDocP WHERE"
                    If mSystemVariables.blnUsingPOApprovals Then
                        Dim clApprovers As New ClPOApprovers

                        ' When approvals are on and the user is not an approver, only orders this
                        ' user created are browsed. In that case the vendor and number filters sit
                        ' inside the subquery.
                        If Not clApprovers.GetUserApprover(mSystemVariables.PL_oCurrentUser.UserName) Then
                            strSQLCommand += " (tblOrderDocP.strOrdPDocID IN (SELECT tblPOApprovalTracking.strNewPODocID FROM tblPOApprovalTracking INNER JOIN tblOrderDocP ON tblPOApprovalTracking.strNewPODocID = tblOrderDocP.strOrdPDocID WHERE (tblPOApprovalTracking.strDocCreatorUserName = @SQUserName) AND (tblOrderDocP.strVendName = @SQVendor) AND (tblPOApprovalTracking.strNewPODocID < @SQDocNumber)))"
                            cmdSeek1.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                        Else
                            strSQLCommand += " (strVendName = @SQVendor) AND (strOrdPDocID < @SQDocNumber)"
                        End If

                    Else
                        strSQLCommand += " (strVendName = @SQVendor) AND (strOrdPDocID < @SQDocNumber)"
                    End If
                    ' The cleared and document-type filters are added to the outer query in every
                    ' branch; intDocType 1 marks purchase orders.
                    strSQLCommand += " AND (bitCleared = 0) AND (intDocType = 1)"
                    cmdSeek1.CommandText = strSQLCommand
                    ' @SQVendor and @SQDocNumber are always added. @SQUserName is added only in
                    ' the non-approver branch, where the SQL uses it.
                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadDocument(strDocNo)

            End Select

        Catch
            ' Every exception in the Try lands here, not only a missing document, so a connection
            ' or query failure also shows this message.
            MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameVendors & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                ' Closing errors are swallowed so the handler never throws after the message has
                ' been shown.
                If cn.State Then cn.Close()

            Catch

            End Try


        End Try

    End Sub

    ''' <summary>
    ''' Works like the Previous handler, but uses MIN and "&gt;" to find the next ID in text order.
    ''' For example, from "PI10" the next is "PI2" before "PI9".
    ''' </summary>
    Private Sub mnuNavNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavNext.Click, btnNext.Click
        If Not blnPosted Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strDocNo As String
            Dim cmdSeek As SqlCommand

            Select Case Me.TransactionType

                Case PurchaseType.PurchaseInvoice
                    cmdSeek = New SqlCommand
                    cmdSeek.Connection = cn
                    If mSystemVariables.PL_APCreateReturn = 1 Then
                        ' The same exclusion of "DN…" IDs applies as in the Previous handler,
                        ' keyed on PL_APCreateReturn being 1.
                        cmdSeek.CommandText = "SELECT MIN(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID > @SQDocNumber AND strInvPDocID NOT LIKE 'DN%' AND bitHistoryTrans = 0"
                    Else
                        cmdSeek.CommandText = "SELECT MIN(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID > @SQDocNumber AND bitHistoryTrans = 0"
                    End If
                    cmdSeek.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    ' A NULL from MIN when nothing comes later makes CStr throw, so the form keeps
                    ' its document and the Catch reports that there are no further documents.
                    strDocNo = CStr(cmdSeek.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadPI(strDocNo)

                Case PurchaseType.PurchaseReturns
                    ' Returns browsing moves forward through "DN…" invoice-table IDs only.
                    Dim cmdSeek1 As New SqlCommand("SELECT MIN(strInvPDocID) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strInvPDocID > @SQDocNumber AND bitHistoryTrans = 0 AND strInvPDocID LIKE 'DN%'", cn)

                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadPI(strDocNo)

                Case PurchaseType.Requisition
                    ' Requisitions are again limited to intDocType 2 and uncleared rows.
                    Dim cmdSeek1 As New SqlCommand("SELECT MIN(strOrdPDocID) FROM tblOrderDocP WHERE strVendName = @SQVendor AND strOrdPDocID > @SQDocNumber AND bitCleared = 0 AND intDocType = 2", cn)
                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadDocument(strDocNo)

                Case PurchaseType.PurchaseOrder
                    Dim cmdSeek1 As New SqlCommand
                    Dim strSQLCommand As String = ""
                    cmdSeek1.Connection = cn
                    strSQLCommand = "SELECT MIN(strOrdPDocID) FROM tblOrderDocP WHERE"
                    If mSystemVariables.blnUsingPOApprovals Then
                        Dim clApprovers As New ClPOApprovers

                        ' A user without approver rights browses only orders they created, matched
                        ' through tblPOApprovalTracking.
                        If Not clApprovers.GetUserApprover(mSystemVariables.PL_oCurrentUser.UserName) Then
                            strSQLCommand += " (tblOrderDocP.strOrdPDocID IN (SELECT tblPOApprovalTracking.strNewPODocID FROM tblPOApprovalTracking INNER JOIN tblOrderDocP ON tblPOApprovalTracking.strNewPODocID = tblOrderDocP.strOrdPDocID WHERE (tblPOApprovalTracking.strDocCreatorUserName = @SQUserName) AND (tblOrderDocP.strVendName = @SQVendor) AND (tblPOApprovalTracking.strNewPODocID > @SQDocNumber)))"
                            cmdSeek1.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                        Else
                            strSQLCommand += " (strVendName = @SQVendor) AND (strOrdPDocID > @SQDocNumber)"
                        End If

                    Else
                        strSQLCommand += " (strVendName = @SQVendor) AND (strOrdPDocID > @SQDocNumber)"
                    End If
                    ' These filters apply to the outer SELECT in both the approver and
                    ' non-approver branches.
                    strSQLCommand += " AND (bitCleared = 0) AND (intDocType = 1)"
                    cmdSeek1.CommandText = strSQLCommand

                    cmdSeek1.Parameters.AddWithValue("@SQVendor", Me.txtVendNumber.Text)
                    cmdSeek1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
                    strDocNo = CStr(cmdSeek1.ExecuteScalar)
                    ClearForm(True, True)
                    ClearPartNumbers()
                    LoadDocument(strDocNo)

            End Select

        Catch
            ' The same message covers both the end of the list and any other failure in the Try.
            MessageBox.Show("No further documents found for this " & mSystemVariables.PL_NameVendors & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                ' The connection is closed after browsing; any error raised by the close is
                ' ignored.
                If cn.State Then cn.Close()
            Catch

            End Try

        End Try

    End Sub

End Class
End Namespace
