' Lets the user swap the customer on an open sales document, then reprices every grid line for the
' new customer's price list. ChangeCustomer first blocks the change for a sales order already tied
' to a non-reversed customer payment, and shows that document instead. Otherwise it runs a
' customer picker, checks the pick with CheckCustomerTPIN, asks the user to confirm, loads the
' customer and re-queries each item's price. Both methods share the form's connection cn: each
' query opens it if needed and closes it in a Finally, so no step leaves it open for the next. On
' a posted document the change runs inside an adjustment opened through the Adjust menu, and for
' some document types it is recorded at the end.
Imports System.Data.SqlClient
Imports Palladium.Common.Enums
Imports Palladium.BusinessService.HelperService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#Region "CustomerOverdueBalanceMessage"
#End Region

#End Region

    ''' <summary>
    ''' Runs in two phases. A guard that may end the method early, then the picker and repricing
    ''' loop, which runs only after the guard's Finally has closed the connection.
    ''' </summary>
    Private Sub ChangeCustomer()
        Dim frmCPicker As frmCustomerPickerNew
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only sales orders are guarded. For other document types the code goes straight to
            ' the picker.
            If TransactionType = SalesType.SalesOrder Then
                'quickcode - checks if SO is already converted  (posted SI) and does not allow customer to be changed
                'Check to see if a SO has been used or taken up
                Dim cmdInv As New SqlCommand("SELECT tblCustPay.lngJourID " & _
                                           "FROM tblCustTrans INNER JOIN " & _
                                                "tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN " & _
                                                "tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID " & _
                                           "WHERE (tblCustTrans.strOrdDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) ", cn)

                ' The order is matched by its document number as typed in txtDocNumber, so the
                ' guard sees only what has already been saved under that number.
                cmdInv.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                ' -1 marks "no linked payment found". Any journal ID read from the first matching
                ' row replaces it and blocks the change.
                Dim OriginalPaymentDoc As Long = -1

                Using drInv As SqlDataReader = cmdInv.ExecuteReader
                    If drInv.HasRows Then
                        drInv.Read()
                        OriginalPaymentDoc = drInv.Item(0)
                    End If
                    drInv.Close()
                End Using

                If OriginalPaymentDoc <> -1 Then
                    ' The linked document is shown for information only. Exit Sub then leaves the
                    ' customer untouched, and the outer Finally still runs after this inner close.
                    Dim frm As New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
                    frm.ShowDialog()
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Exit Sub inside Catch still passes through the Finally below, so the connection is
            ' closed on an error too.
            Exit Sub
        Finally
            '*) Cleanup
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        '*)Pick New CustPK/Customer Number (PLC)
        frmCPicker = New frmCustomerPickerNew(True, strCustCurrencyCode, False, "", "", Nothing, False, Nothing)
        ' Cancelling the picker, failing the TPIN check or picking the same customer number all
        ' end the method with no change.
        If frmCPicker.ShowDialog(Me) = DialogResult.OK Then
            If CheckCustomerTPIN(frmCPicker.strCustNumberPicked) Then 'added checking of tpin upon picking customer
                If txtCustNumber.Text <> frmCPicker.strCustNumberPicked Then
                    ' The default button is No, so pressing Enter keeps the current customer and
                    ' all prices.
                    If MessageBox.Show(String.Format("Changing {0} will refresh Prices and Discounts." & vbCrLf & vbCrLf & PL_MessageDisplay, PL_NameCustomer), Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

                    ' Only the first change records the old number, so after several changes
                    ' strOldCustomerNumber still holds the customer the document started with.
                    If Not blnCustomerChanged Then
                        blnCustomerChanged = True
                        strOldCustomerNumber = txtCustNumber.Text
                    End If

                    txtCustNumber.Text = frmCPicker.strCustNumberPicked

                    '*)Set new customer      
                    blnShowOverdueMessage = True 'Show overdue message

                    '*)Set Customer details
                    SetCustomer(False, False, False)
                    '*)Change customer PK, get full details such as name, beg blnce etc etc
                    GetCustomerDescription()

                    btnRecord.Enabled = True
                    btnCheckContainers.Enabled = True
                    Dim blnAdj As Boolean = False
                    ' A posted document that is not already being adjusted is switched into adjust
                    ' mode by clicking the menu item. blnAdj remembers that this method started
                    ' the adjustment, so it can record it at the end.
                    If (Not blnAdjusting) And (blnPosted) Then
                        blnAdj = True
                        mnuEditAdjust.PerformClick()
                    End If
                    '*)Loop through entire grid
                    Dim las As Integer
                    ' The loop starts at row 1, so row 0 is never repriced. Rows with nothing in
                    ' column 1 (the part number or barcode) are skipped.
                    las = flxSales.Rows.Count - 1
                    For rvc As Integer = 1 To las
                        'For each item
                        If flxSales(rvc, 1) Is Nothing Then Continue For
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' The item is matched by part number or either barcode, among active
                            ' items that are not flagged bitOtherCmp. The price row must belong to
                            ' the customer's price list, or have none, and the document date must
                            ' fall inside the dated price-list period. The CASE expressions pass a
                            ' promotional date through when it is set and yield NULL when it is
                            ' not. A NULL reads back as an empty string, which fails the
                            ' promotional test below.
                            Dim strSQL As String = "SELECT tblInvPrice.decSelling AS SellingPrice " & _
                                                   ",tblInv.decSumAvail " & _
                                                   ",ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice " & _
                                                   ",ISNULL(tblInvPrice.bitPromotionalPricing, 0) AS IsPromotionalPrice " & _
                                                   ",ISNULL(tblInvPrice.decPromotionalPrice, 0) AS PromotionalPrice " & _
                                                   ",( CASE " & _
                                                   "WHEN ISNULL(CONVERT(VARCHAR(50), tblInvPrice.dtePromotionalStartDate, 103), '') != '' THEN tblInvPrice.dtePromotionalStartDate " & _
                                                   "ELSE CONVERT(VARCHAR(50), tblInvPrice.dtePromotionalStartDate, 103) " & _
                                                   "END) AS PromotionalStartDate " & _
                                                   ",( CASE " & _
                                                   "WHEN ISNULL(CONVERT(VARCHAR(50), tblInvPrice.dtePromotionalEndDate, 103), '') != '' THEN tblInvPrice.dtePromotionalEndDate " & _
                                                   "ELSE CONVERT(VARCHAR(50), tblInvPrice.dtePromotionalEndDate, 103) " & _
                                                   "END ) AS PromotionalEndDate " & _
                                                   "FROM tblInv " & _
                                                   "LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                                   "LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist " & _
                                                   "LEFT OUTER JOIN tblPriceListsByDate ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " & _
                                                   "WHERE( tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode ) " & _
                                                   "AND ( tblInvPrice.strPricelist = @SQPricelist OR tblInvPrice.strPricelist IS NULL ) " & _
                                                   "AND tblInv.bitInactive = 0 AND tblInv.bitOtherCmp = 0 AND @SQDocDate >= tblPriceListsByDate.dteStartDate AND @SQDocDate <= tblPriceListsByDate.dteFinishDate"

                            Dim cmdInv As New SqlCommand(strSQL, cn)

                            cmdInv.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(rvc, 1))).SqlDbType = SqlDbType.NVarChar
                            cmdInv.Parameters.AddWithValue("@SQBarCode", CStr(flxSales.Item(rvc, 1))).SqlDbType = SqlDbType.NVarChar
                            cmdInv.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                            cmdInv.Parameters.AddWithValue("@SQDocDate", dtpDocDate.Value).SqlDbType = SqlDbType.Date
                            ' @SQDate is added but the query text does not reference it.
                            cmdInv.Parameters.AddWithValue("@SQDate", dtpDocDate.Value).SqlDbType = SqlDbType.SmallDateTime
                            'get its current price
                            Using drInv As SqlDataReader = cmdInv.ExecuteReader(System.Data.CommandBehavior.SingleRow)
                                If drInv.HasRows Then
                                    drInv.Read()
                                    'update UnitPrice & ListPrice
                                    If Not drInv.IsDBNull(0) Then
                                        ' Column 2 is bitShowZeroSellingPrice and column 1 is
                                        ' decSumAvail. When the price list asks for it and no
                                        ' stock is available, both the unit price (column 8) and
                                        ' the list price (column 44) become zero.
                                        If CBool(drInv(2)) And CDec(drInv(1)) <= 0 Then
                                            flxSales(rvc, 8) = 0D
                                            flxSales(rvc, 44) = 0D
                                        Else
                                            Dim decUnitPrice As Decimal = Decimal.Zero

                                            ' Credit notes and credit requests always take the
                                            ' normal selling price. The promotional price applies
                                            ' only on other types when every promotional field is
                                            ' present and the document date is within the
                                            ' promotion, start and end dates inclusive.
                                            If (TransactionType <> SalesType.CreditNote) AndAlso (TransactionType <> SalesType.CreditRequest) Then
                                                If Not IsNothing(drInv.Item("IsPromotionalPrice")) AndAlso
                                                   drInv.Item("IsPromotionalPrice") = True AndAlso
                                                   Not IsNothing(drInv.Item("PromotionalPrice")) AndAlso
                                                   Not String.IsNullOrWhiteSpace(Convert.ToString(drInv.Item("PromotionalStartDate"))) AndAlso
                                                   Not String.IsNullOrWhiteSpace(Convert.ToString(drInv.Item("PromotionalEndDate"))) AndAlso
                                                   Convert.ToDateTime(dtpDocDate.Value) >= Convert.ToDateTime(drInv.Item("PromotionalStartDate")) AndAlso
                                                   Convert.ToDateTime(dtpDocDate.Value) <= Convert.ToDateTime(drInv.Item("PromotionalEndDate")) Then
                                                    decUnitPrice = Convert.ToDecimal(drInv.Item("PromotionalPrice"))
                                                Else
                                                    decUnitPrice = Convert.ToDecimal(drInv.Item("SellingPrice"))
                                                End If
                                            Else
                                                decUnitPrice = Convert.ToDecimal(drInv.Item("SellingPrice"))
                                            End If

                                            ' Example: selling price 100, promotion 80 from the
                                            ' 10th to the 20th, invoice dated the 15th. Column 8
                                            ' gets 80 and column 44 keeps 100. Dated the 21st,
                                            ' both get 100.
                                            flxSales(rvc, 8) = decUnitPrice
                                            flxSales(rvc, 44) = CDec(drInv(0))
                                        End If
                                    Else
                                        ' Found item but no selling price: both prices are zeroed.
                                        ' If no row is found at all, the existing prices stay
                                        ' unchanged.
                                        flxSales(rvc, 8) = 0D
                                        flxSales(rvc, 44) = 0D
                                    End If
                                End If
                                drInv.Close()
                            End Using

                            'clear old item details then capture discount details
                            flxSales(rvc, 9) = 0D
                            ' Discount and contract-pricing columns are reset so that the old
                            ' customer's terms do not carry over. The calls below then recompute
                            ' them for the new customer.
                            flxSales(rvc, 45) = 0D
                            flxSales(rvc, 56) = False
                            flxSales(rvc, 57) = False
                            flxSales(rvc, 58) = 0D
                            flxSales(rvc, 59) = 0D
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me)
                            ' A failed row is reported and the loop goes on with the next row. The
                            ' Finally still closes the connection first.
                            Continue For
                        Finally
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch

                            End Try
                        End Try
                        ' This is skipped when the price query for the row failed, because the
                        ' Catch above moves on to the next row. Totals must be re-enabled before the replayed
                        ' edits so they recalculate the line.
                        blnDontCalcTotals = False
                        ' Replays an edit of column 9 to recalculate the line, then stores the
                        ' margin in column 10 and applies contract pricing using blnAdj. The
                        ' second replay, of column 4, passes blnSNLotCancelled.
                        FlxAfterEdit(9, rvc, False, False, True, False, False, False, False, False, 1D, False, False, False)
                        flxSales(rvc, 10) = GetLineMarginPercentage(rvc, "", 0)
                        CalcContractPricing(blnAdj)

                        FlxAfterEdit(4, rvc, blnSNLotCancelled, False, False, False, False, False, False, False, 1D, False, False, False)

                    Next
                    ' blnSNLotCancelled is reset only once, after every row, so a value set while
                    ' processing one row is passed on to the following rows' column-4 replays.
                    blnSNLotCancelled = False
                    ' Document totals are recalculated once, after every line has been repriced.
                    CalcTotals(False)

                    ' The adjustment this method opened is recorded automatically only for sales
                    ' orders, credit requests and quotes. Other types stay in adjust mode for the
                    ' user to finish.
                    If (blnAdj) And (TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.CreditRequest Or TransactionType = SalesType.Quote) Then
                        btnRecord.PerformClick()
                        blnAdjusting = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False to block the pick, after telling the user why. It returns True whenever the
    ''' Kenya ESD check does not apply, which means ESD disabled, another country, configuration
    ''' type other than 2, or a document that is not an invoice or sales order.
    ''' </summary>
    Private Function CheckCustomerTPIN(ByVal strCustName As String) As Boolean
        Dim kenyaTaxHelper As New KenyaTaxHelper()

        If DefaultOptions.IsESDEnabled = True AndAlso DefaultOptions.ESDCountry = CountryTeleCodesEnum.Kenya.ToString AndAlso kenyaTaxHelper.kenyaESDSettings.KenyaConfigurationType = 2 Then
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.SalesOrder Then
                Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The value passed in is compared with strCustName. ChangeCustomer passes the
                ' picked customer number here.
                Dim CmdCustTPIn As New SqlCommand("SELECT ISNULL(strKenyaCustPin,'') FROM tblCustomers WHERE strCustName = @SQCustomer", cn)
                CmdCustTPIn.Parameters.AddWithValue("@SQCustomer", strCustName)
                ' ISNULL turns a missing PIN into an empty string. If no customer row matches,
                ' ExecuteScalar returns Nothing. Both cases fail the IsNullOrEmpty test.
                Dim strTPin As String = CmdCustTPIn.ExecuteScalar
                If String.IsNullOrEmpty(strTPin) Then
                    MessageBox.Show("Customer TPIN is required." & Chr(13) & Chr(10) & "Please Include a TPIN Number within the Customer Masterfile.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    ' A database error also blocks the pick. Returning from Try or Catch still
                    ' runs the Finally, which closes the connection.
                    Return False
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
        Return True

    End Function

End Class
End Namespace
