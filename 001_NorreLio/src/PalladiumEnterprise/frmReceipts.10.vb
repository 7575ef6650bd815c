Imports System.Data.SqlClient

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings


Imports NorreLio.Palladium.Common.Tax

Imports Palladium.BusinessService
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Constructor that sets up the data access layer for the receipts screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        dal = New DAL(PL_CurrentConnectionString)

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Constructor to open the receipts screen from POS.  This version of the constructor
    ''' includes the specific customer number, bank account drawer number and POS Drawer Session
    ''' ID that will be used to enter a receipt unique to these parameters.
    ''' </summary>
    ''' <param name="CustNumber">The customer number that the receipt is for</param>
    ''' <param name="BankNumber">The bank account that the cash is held in</param>
    ''' <param name="POSDrawerSessionID">The unique Guid that a drawer session is identified by</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal CustNumber As String, ByVal CustDesc As String, ByVal BankNumber As String, ByVal BankDescription As String, ByVal POSDrawerSessionID As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        blnFromPOS = True
        strCustName = CustNumber
        strCustDesc = CustDesc
        intBankAcct = BankNumber
        strBankDesc = BankDescription
        strPOSDrawerSessionID = POSDrawerSessionID

    End Sub
#End Region
#Region " Checks "

    Private crmWinDBCallViewModel As New CRMWinDBCallViewModel()

    Private Sub LoadCRMActivity(id As Long, customerCode As String)

        crmWinDBCallViewModel.dtLoadedActivity = crmWinDBCallViewModel.LoadCRMActivity(id, customerCode)
        ' The activity is copied so dtActivityInfo can be edited without changing the loaded
        ' snapshot.
        crmWinDBCallViewModel.dtActivityInfo = crmWinDBCallViewModel.dtLoadedActivity.Copy()

    End Sub
#End Region

#Region "variables"
    Dim strCustomerNumber As String
    Dim strCustomerName As String
    Dim decCustExchange As String = 1D
    Dim strBankNumber As String

    'Local variable of type POS_Drawer created in mSystemVariables
    Private POSDrawer As POS_Drawer

    Private decLocalAmount As String = 0D

    Private blnPosted As Boolean = False
    Private blnLoading As Boolean = False
    'written to when a record is loaded from a number selected from the browser
    'or by pressing new this stores the payid that is loaded that is required
    'to determine if a record should be saved or updated
    Private lngPayIDLoaded As Long = 0


    Private blnDocFormDefault As Boolean = False
    Private intRCDefault As Integer = 0
    Private intRCCopyDefault As Integer = 0


    'Local Variable created in mSystemVariables
    Private oRCOptions As RCOptions
    Friend blnUsingCashBook As Boolean = False
    Friend blnOpenViaCashBook As Boolean = False

    'blnDepositChanged is true when the nuddeposit changes value.  
    Private blnDepositChanged As Boolean = False

    'blnFromRecord is true when a Quote is loaded
    Private blnFromRecord As Boolean = False


    'Holds information about whether the tax was entered manually ie not for a specific tax line
    'blnWithHoldTaxEnabled is True after a WT code is selected and the user enters an amount in the grid
    Private blnWithHoldTaxEnabled As Boolean = False

    'blnWithHoldTaxCust has a value if there is a withholding tax line already setup against the customer
    'blnWithHoldTaxCust is cleared at New in btnNew_Click as its not considered for a new record
    Private blnWithHoldTaxCust As Boolean = False

    'decReceiptAmtWHT is the receipt amount after the value of withholding is taken off
    'decReceiptAmtWHT is cleared at New in btnNew_Click as its not considered for a new record
    'decReceiptAmtWHT is used in the void calulations when the receipt is voided due to the amount that was received

    'Prevents CalcCustExchange reiitializing its value when its called automatically (eg VisibleChanged, ExchngeRate click etc)
    'only initialises when called from Bank Amount and _LostFocus()
    Private blnCalcCustExchange As Boolean = False

    Private strTempGuid As String = String.Empty ' ID that is used to temporarily identify a record that is not yet identifiable (e.g. Doc No)
    Private intNAConsolidated As Integer = 0
    Private blnFromPOS As Boolean = False
    Private strCustName As String = String.Empty
    Private strCustDesc As String = String.Empty
    Private intBankAcct As String = 0
    Private strBankDesc As String = String.Empty
    Private strPOSDrawerSessionID As String = String.Empty
    Private blnWTChanged As Boolean = False
    Private nfi As Globalization.NumberFormatInfo
    Private dfi As Globalization.DateTimeFormatInfo
    Private blnFlexAfterEditInProgres As Boolean = False
    Private isHPCustomer As Boolean = False

    'blnRecordInProgress initialised to false on page load, set to true when a customer record is opened and
    ' only set to false when putting up a new screen
    Private blnRecordInProgress As Boolean = False

    'added for change for allowing receipts against sales orders based on finance company, 
    'flag set when receipt opened via sales order process.
    Private blnAllowReceiptOnSalesOrder As Boolean = False

    Private blnBlockOrigReceiptReprint As Boolean = False
    Private intSortCol As Integer = 0
    Private intSortOrder As Integer = 1
    Dim dtReceiptsData As New DataTable("ReceiptsData")
    Private blnDelay As Boolean = False
    Private _cRMCount As Integer = 0
    Private blnIsBackAmountChanging As Boolean = False
    Private blnIsReceiptAmountChanging As Boolean = False
    Private blnIsAlloweddBankTransaction As Boolean = True

#End Region

#Region "Currency Related Code"

    ''' <summary>
    ''' CalcCustExchange essentially converts the decimal.Value of the bank amount from the bank currency to the Customer Currency
    ''' where the bank currency does not equal the customer currency.  Otherwise it calculates the bank amount to referene the 
    ''' customer amount
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CalcCustExchange()

        ' Runs only when a caller has armed blnCalcCustExchange, and disarms it again at the end,
        ' so calls from VisibleChanged do nothing unless a bank amount change armed it first.
        If Not blnCalcCustExchange Then Exit Sub

        If nudBankExchange.Value > 0 Then
            ' Worked example: bank amount 100 at bank rate 1.5 gives a local amount of 150. If the
            ' rate is zero or below, the previous local amount is kept.
            decLocalAmount = nudBankAmount.Value * nudBankExchange.Value
        End If

        If nudReceiptAmt.Value > 0 Then
            ' Continuing the example, a receipt amount of 120 gives a customer rate of 150 / 120 =
            ' 1.25. With a zero receipt amount the previous rate is kept.
            decCustExchange = decLocalAmount / nudReceiptAmt.Value
        End If

        If decCustExchange = 0 Then
            ' A zero rate falls back to 1, so the customer rate shown is never zero.
            decCustExchange = 1
        End If

        nudCustExchange.Value = decCustExchange

        blnCalcCustExchange = False

    End Sub

    ''' <summary>
    ''' CalcCustExchange essentially converts the decimal.Value of the bank amount from the bank currency to the Customer Currency
    ''' where the bank currency does not equal the customer currency.  Otherwise it calculates the bank amount to referene the 
    ''' customer amount
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub nudLocalAmount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBankAmount.ValueChanged

        If Not blnLoading Then 'ONLY CALC IF NOT LOADING
            ' Skipped while the receipt amount is being changed. blnIsBackAmountChanging stays
            ' raised until the Finally block, so other handlers can tell that this change is in
            ' progress.
            If nudBankAmount.Enabled And Not blnIsReceiptAmountChanging Then
                blnIsBackAmountChanging = True

                Try

                    If String.Compare(strCustCurrencyCode, strBankCurrencyCode) = 0 Then
                        ' When both sides use the same currency, the receipt amount follows the
                        ' bank amount one to one.
                        nudReceiptAmt.Value = nudBankAmount.Value
                    Else
                        If nudReceiptAmt.Value <> 0 Then
                            Try
                                If nudBankExchange.Visible And nudCustExchange.Visible Then
                                    ' With a receipt amount already entered, the rate comes from
                                    ' the ratio instead, e.g. receipt 150 against bank 100 gives
                                    ' 1.5. The visible rate fields decide which rate is written.
                                    nudBankExchange.Value = nudReceiptAmt.Value / nudBankAmount.Value
                                Else
                                    If nudBankExchange.Visible Then
                                        nudBankExchange.Value = nudReceiptAmt.Value / nudBankAmount.Value
                                    Else
                                        If nudCustExchange.Visible Then nudCustExchange.Value = nudBankAmount.Value / nudReceiptAmt.Value
                                    End If
                                End If
                            Catch
                                'VOID EXCEPTION
                            End Try
                        Else
                            If nudWithholdTaxAmt.Value <> 0 Then
                                ' With a withholding amount present, the receipt amount is taken
                                ' from nudTotal rather than from the bank amount.
                                nudReceiptAmt.Value = (nudTotal.Value * nudBankExchange.Value)
                            Else
                                nudReceiptAmt.Value = (nudBankAmount.Value * nudBankExchange.Value) / nudCustExchange.Value
                            End If
                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Arms and recalculates even if the conversion above failed.
                    blnCalcCustExchange = True
                    CalcCustExchange()

                    blnIsBackAmountChanging = False
                End Try
            End If
            ' Recalculates once more, even when the bank amount is disabled or the receipt amount
            ' is changing, because the call in Finally has already disarmed the flag.
            blnCalcCustExchange = True
            CalcCustExchange()

        End If
    End Sub

    Private Sub cmdBankExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBankExchange.Click
        LoadBankExchangeRate()
    End Sub

    Private Sub nudBankAmount_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBankAmount.VisibleChanged
        CalcCustExchange()
    End Sub

#End Region

#Region "Withhold Tax Codes"

    Private Sub nudWithholdTax_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudWithholdTax.ValueChanged

        Dim decTaxAmount As Decimal = 0

        If blnLoading Then Exit Sub

        Try

            If cboWTTaxCode.SelectedIndex >= 0 And Not oTaxCodes.TaxNotSetup Then
                'Load the selected tax code into a variable
                Dim lstrCurrentTaxCode As String = cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)


                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Load the tax exemptions that exist for the customer against the selected tax code
                Dim oExemptions As New clTaxExemptions
                ' Exemptions are looked up by the customer number typed on the form.
                Dim cmd As New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerExWT WHERE strCustName = @SQCustName", cn)
                cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        oExemptions.Add(rdr(0))
                    End While
                End Using

                'Create the tax line based on the current WT Tax Code
                Dim oTaxLine As New clTaxLine(oTaxCodes, oExemptions, Nothing)
                oTaxLine.InputTaxCode = lstrCurrentTaxCode
                oTaxLine.InputLineAmount = nudReceipt.Value

                'Force the detail lines to be included in the tax (because in this scenario we are entering the Item rate (without tax) 
                'and want to calculate the tax on that
                For llngIndex As Integer = 0 To oTaxLine.Count - 1
                    oTaxLine.DetailLine(llngIndex).Included = True
                Next

                'New addition to deal with mix of WT codes

                For llngIndex As Integer = 0 To oTaxLine.Count - 1
                    Dim decPreviousRate As Decimal = 0
                    decPreviousRate = oTaxLine.DetailLine(llngIndex).ReturnTaxAmount
                    ' Withholding amounts come back negative, so they are negated to build a
                    ' positive total.
                    decPreviousRate = decPreviousRate * -1
                    decTaxAmount = decTaxAmount + decPreviousRate
                Next

                'Fill the main Item tax line with the details from the input line
                Me.oTaxLine = oTaxLine
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' ConnectionState.Closed is 0, so this test is true for any state other than
                ' Closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try


        ' Runs even when no code is selected or the lookup failed.
        CalcIT(False)

    End Sub

    Private Sub cboWTTaxCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboWTTaxCode.SelectedIndexChanged

        Dim decTaxRate As Decimal = 0

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim selectedTaxCode As String = ""
            If cboWTTaxCode.SelectedIndex >= 0 Then
                selectedTaxCode = cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)
            End If

            If selectedTaxCode.Length > 0 Then
                Dim sqlCmd As New SqlCommand("SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn)
                sqlCmd.Parameters.AddWithValue("@SQstrTaxCode", selectedTaxCode)
                Using readerCurrentLine As SqlDataReader = sqlCmd.ExecuteReader()
                    If readerCurrentLine.HasRows Then
                        readerCurrentLine.Read()
                        decTaxRate = readerCurrentLine(0)
                    End If
                    readerCurrentLine.Close()
                End Using
            End If


        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

        ' Assigned after the connection is closed, because the new value fires
        ' nudWithholdTax_ValueChanged, which opens the connection itself. A missing code or rate
        ' gives 0.
        nudWithholdTax.Value = decTaxRate

    End Sub

#End Region

#Region "currency exchange"


    'Bug 7807 - If added to handle recursive events, which cause some code to be ignored
    Private Sub nudCustExchange_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCustExchange.ValueChanged

        ' Stored even while loading, so later calculations use the loaded rate.
        decCustExchange = nudCustExchange.Value

        If Not blnLoading Then

            If StrComp(strCustCurrencyCode, strBankCurrencyCode, CompareMethod.Text) = 0 Then
                nudBankExchange.Value = nudCustExchange.Value
            End If

            Dim decBankAmount As Decimal = 0

            ' Worked example: receipt 120 at customer rate 1.25 over bank rate 1.5 gives a bank
            ' amount of 100. Assigning it fires nudLocalAmount_ValueChanged.
            decBankAmount = (nudReceiptAmt.Value * nudCustExchange.Value) / nudBankExchange.Value


            If blnFromRecord Then


                If blnFromRecord Then
                    If nudBankAmount.Value = 0 And nudReceiptAmt.Value <> 0 Then
                        ' A loaded record with a zero bank amount asks before overwriting it.
                        If MessageBox.Show("Bank Amount Is Zero. Update Bank Amount With (" + oCurrencyFormat.FormatNumberToCurrency(Math.Round(decBankAmount, 2), strBankCurrencyCode) + ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            nudBankAmount.Value = decBankAmount
                        Else
                            ' Declining marks the bank transaction as not allowed and leaves the
                            ' bank amount at zero.
                            blnIsAlloweddBankTransaction = False
                            Exit Sub
                        End If
                    Else

                        nudBankAmount.Value = decBankAmount

                    End If
                End If

            Else

                nudBankAmount.Value = decBankAmount
            End If

        End If


    End Sub

    Private Sub cmdCustExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustExchange.Click
        LoadCustExchangeRate()
    End Sub

    Private Sub btnFiles_Click(sender As Object, e As System.EventArgs) Handles btnFiles.Click
        Dim frm As New frmFileBrowser
        frm.TransactionType = frmFileBrowser.eTransactionTypes.ARReceipts
        frm.CustName = txtCustNumber.Text
        ' strTempGuid identifies the attachments before the receipt has a document number. The
        ' drag-and-drop handlers use the same id.
        frm.TransactionID = strTempGuid
        frm.ShowDialog(Me)
    End Sub

    Private Sub Panel_DragDrop(sender As Object, e As DragEventArgs) Handles Panel1.DragDrop, flxReceipts.DragDrop, Panel2.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub
    Private Sub Panel_DragEnter(sender As Object, e As DragEventArgs) Handles Panel1.DragEnter, flxReceipts.DragEnter, Panel2.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub
#End Region

#Region "Controls"

    Private Sub LoadPOSSettings()
        ' Clears the form first, then fills it from the values given to the POS constructor. New
        ' and Open are disabled so the screen stays tied to that customer and drawer session.
        ClearForm(False)
        btnNew.Enabled = False
        btnOpen.Enabled = False
        MenuStrip1.Visible = False
        txtCustNumber.Text = strCustName
        txtCustName.Text = strCustDesc
        cmdCustLookup.Visible = False
        LoadCustExchangeRate()
        LoadBankExchangeRate()
        RefreshForm()
    End Sub
#End Region


#Region "Tax/WHT"

    Private Sub nudWithholdTaxAmt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudWithholdTaxAmt.ValueChanged
        If Not blnLoading Then
            ' Records that the withholding amount was changed by hand.
            blnWTChanged = True
            CalcIT(False)
        End If
    End Sub
    Private Sub cmdChangeWT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeWT.Click

        Dim llngIndex As Long

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Open the dialog window
            Dim oTaxDialog As New frmTaxLine(nudWithholdTaxAmt.Value)

            Dim oTaxLineTemp As clTaxLine = Nothing
            'Load the dialog window with the tax line information
            oTaxLineTemp = oTaxLine

            If Not (oTaxLineTemp Is Nothing) Then
                For llngIndex = 0 To oTaxLineTemp.Count - 1
                    Dim oRow As C1.Win.C1FlexGrid.Row
                    ' Dialog grid row 0 is the header, so detail line i sits in row i + 1; the
                    ' read-back below relies on this.
                    oRow = oTaxDialog.flxTaxLine.Rows.Add
                    oRow.Item(0) = oTaxLineTemp.DetailLine(llngIndex).DefinitionName
                    Select Case oTaxLineTemp.DetailLine(llngIndex).Status
                        Case PL_TaxStatus.eExempt
                            oRow.Item(1) = "Exempt"
                        Case PL_TaxStatus.eNonTaxable
                            oRow.Item(1) = "Non Taxable"
                        Case PL_TaxStatus.eTaxable
                            oRow.Item(1) = "Taxable"
                    End Select
                    oRow.Item(2) = oTaxLineTemp.DetailLine(llngIndex).Rate
                    oRow.Item(3) = oTaxLineTemp.DetailLine(llngIndex).Included
                    oRow.Item(4) = oTaxLineTemp.DetailLine(llngIndex).ItemIsExempt
                    oRow.Item(5) = oTaxLineTemp.DetailLine(llngIndex).SourceIsExempt

                    'Show the amount calculated from the rate if there is not an amount currently there

                    If oTaxLineTemp.DetailLine(llngIndex).ReturnTaxAmount <> 0 Then
                        oRow.Item(6) = oTaxLineTemp.DetailLine(llngIndex).ReturnTaxAmount
                    Else
                        ' A detail line with no amount shows the current withholding total
                        ' instead.
                        oRow.Item(6) = nudWithholdTaxAmt.Value
                    End If


                Next llngIndex

                'Show the dialog window
                If oTaxDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    For llngIndex = 0 To oTaxLineTemp.Count - 1
                        oTaxLineTemp.DetailLine(llngIndex).EnterTaxAmount = oTaxDialog.flxTaxLine(CInt(llngIndex + 1), 6)
                    Next llngIndex

                    ' The total is replaced only when the edited line is valid.
                    If Not oTaxLineTemp.LineNotValid Then
                        nudWithholdTaxAmt.Value = oTaxLineTemp.ReturnTotalTax
                    End If

                    If nudWithholdTaxAmt.Value <> 0 And nudReceiptAmt.Value <> 0 Then
                        ' Amounts are matched only when both the withholding and receipt amounts
                        ' are nonzero.
                        MatchAmounts()
                    End If

                End If

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State Then cn.Close()
        End Try
    End Sub

#End Region


#Region "doc date"

    Private Sub dtpDocDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDocDate.ValueChanged
        If Not blnPosted Then
            For intCount As Integer = 1 To flxReceipts.Rows.Count - 1
                ' The prompt appears only if some row has a nonzero value in column 11 or 12, and
                ' only once because Yes leaves the loop. No keeps the grid as it is. Posted
                ' receipts are never refreshed.
                If CDec(flxReceipts(intCount, 11)) + CDec(flxReceipts(intCount, 12)) <> 0 Then

                    Select Case MessageBox.Show("Changing the document date might cause discount calculations to become incorrect. In order to recalculate them, the form must be cleared. Do you wish to recalculate the discounts?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        Case DialogResult.No
                            Exit Sub

                        Case Else
                            Exit For

                    End Select


                End If

            Next

            RefreshForm()

        End If
    End Sub

#End Region


#Region "enquiries"


    Private Sub cmdEnquiries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnquiries.Click

        Dim oBrowser As New frmBrowserAR(True)
        ' The browser is shown without blocking, and its filters are set before RefreshData so the
        ' query uses this customer.
        oBrowser.Show(Me)
        oBrowser.txtCustNumber.Text = txtCustNumber.Text
        oBrowser.txtCustName.Text = txtCustName.Text
        oBrowser.cboShowQuotes.SelectedIndex = 0
        oBrowser.RefreshData(False)
        oBrowser.LoadColumnSettings()

    End Sub

    Private Sub txtCustNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustNumber.TextChanged
        If txtCustNumber.Text.Length > 0 And mSystemVariables.PL_oCurrentUser.ARBrowser Then
            cmdEnquiries.Enabled = True
        Else
            cmdEnquiries.Enabled = False
        End If

        If txtCustNumber.Text.Length > 0 Then
            txtDocumentSearch.Enabled = True
            btnDocumentSearch.Enabled = True

            If Len(txtDocumentSearch.Text) > 0 Then
                ' A new customer clears any previous document search.
                txtDocumentSearch.Text = String.Empty
            End If
        Else
            txtDocumentSearch.Enabled = False
            btnDocumentSearch.Enabled = False
        End If

        Dim wState As ConnectionState = cn.State
        Dim sqlCmd As SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlCmd = New SqlCommand("SELECT bitIsHP FROM tblTerms WHERE strTerm = (SELECT strTerm FROM tblCustomers WHERE strCustName = @SQstrCustName)", cn)
            sqlCmd.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
            ' A customer with no matching row returns Nothing, which converts to False. A NULL
            ' value fails to convert and is shown through ErrorDialog.
            isHPCustomer = sqlCmd.ExecuteScalar

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Puts the connection back into the state it was in before this handler ran.
            If wState = ConnectionState.Open Then
                If cn.State = ConnectionState.Closed Then cn.Open()
            ElseIf cn.State = ConnectionState.Open Then
                cn.Close()
            End If

        End Try
        Try
            GetCRMActivityDetails(txtCustNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub nudDeposit_Leave(sender As Object, e As System.EventArgs) Handles nudDeposit.Leave
        blnDepositChanged = True
        CalcIT(False)
    End Sub

    Private Sub chkHPReceipts_CheckedChanged(sender As Object, e As EventArgs)
        RefreshForm()
    End Sub

    Private Sub flxReceipts_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.MouseEnterCell
        Try
            ' Header or non-numeric cells fail the conversion and land in Catch, which clears the
            ' tooltip.
            If CDec(flxReceipts(e.Row, 5)) = 0 And CDec(flxReceipts(e.Row, 6)) = 0 And CDec(flxReceipts(e.Row, 7)) = 0 And CDec(flxReceipts(e.Row, 8)) = 0 Then
                C1SuperTooltip1.SetToolTip(flxReceipts, "Local Amount exists with no Foreign Values. Please Write Off using the Process Journal Function.")
            Else
                C1SuperTooltip1.SetToolTip(flxReceipts, "")
            End If
        Catch
            C1SuperTooltip1.SetToolTip(flxReceipts, "")
        End Try
    End Sub

    Private Sub ToolStrip1_EnabledChanged(sender As Object, e As System.EventArgs) Handles ToolStrip1.EnabledChanged
        ' Locking the toolbar locks the whole form with it.
        MenuStrip1.Enabled = ToolStrip1.Enabled
        Panel1.Enabled = Me.ToolStrip1.Enabled
        flxReceipts.Enabled = Me.ToolStrip1.Enabled
        Panel2.Enabled = Me.ToolStrip1.Enabled
    End Sub

    Private Sub btnProcessCreditRequest_Click(sender As System.Object, e As System.EventArgs) Handles btnProcessCreditRequest.Click
        If mSystemVariables.PL_oCurrentUser.ARSalesCreditRequests Then

            Dim idValuePair = New Dictionary(Of String, List(Of Decimal))()
            Dim indexKey = ""
            For intCount As Integer = 1 To flxReceipts.Rows.Count - 1
                If CDec(flxReceipts(intCount, 12)) <> 0 Or CDec(flxReceipts(intCount, 11)) <> 0 Then
                    ' Rows are keyed by column 2 joined with column 13. Dictionary.Add throws if
                    ' two rows give the same key.
                    indexKey = flxReceipts(intCount, 2).ToString() & flxReceipts(intCount, 13).ToString()
                    Dim listSepDouble = New List(Of Decimal)
                    listSepDouble.Add(flxReceipts(intCount, 11))
                    listSepDouble.Add(flxReceipts(intCount, 12))
                    idValuePair.Add(indexKey, listSepDouble)
                End If
            Next
            Dim frm As New frmSales(frmSales.SalesType.CreditRequest, False, False, True, txtCustNumber.Text, "")
            Dim dlgResult = frm.ShowDialog()
            ' RefreshForm reloads the grid, so the values saved above are written back to matching
            ' rows afterwards. Column 11 is restored only when nonzero; column 12 is always
            ' restored.
            RefreshForm()
            If Len(txtDocumentSearch.Text) > 0 Then
                DocumentSearch(txtDocumentSearch.Text)
            End If
            For iCount As Integer = 1 To flxReceipts.Rows.Count - 1
                indexKey = flxReceipts(iCount, 2).ToString() & flxReceipts(iCount, 13).ToString()
                If idValuePair.ContainsKey(indexKey) Then
                    Dim List = idValuePair(indexKey)
                    If List(0) <> 0 Then
                        flxReceipts(iCount, 11) = List(0)
                    End If

                    flxReceipts(iCount, 12) = List(1)
                End If
            Next
            ' Reapplies the sort the user had, because the reload reset it.
            flxReceipts.Sort(CType(intSortOrder, C1.Win.C1FlexGrid.SortFlags), intSortCol)
            CalcIT(False)
        End If
    End Sub

    Private Sub txtDocumentSearch_TextChanged(sender As Object, e As System.EventArgs) Handles txtDocumentSearch.TextChanged
        ' Every keystroke restarts the timer, so the search runs only after typing pauses.
        Timer1.Stop()
        blnDelay = True
        Timer1.Start()
    End Sub

    Private Sub btnDocumentSearch_Click(sender As Object, e As System.EventArgs) Handles btnDocumentSearch.Click
        Try
            DocumentSearch(txtDocumentSearch.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try


    End Sub

#End Region

End Class

End Namespace
