' Lets the user split one sale, credit or lay-by total across several tender types and, for a
' cash-handling device, pay out change or refunds. LoadTheForm reads the active tender types from
' the shared connection and creates one ctrlTenderType per row in pnlTenderTypes. It looks up
' exchange rates for foreign tenders and adds one "Due" box per distinct currency to
' flpTenderCurrency. Amount, focus and shortcut events from the tender controls call GoodToGo,
' which sums the tenders in home currency against the order value, shows change and balance, and
' enables OK. The focus and shortcut handlers also prefill the amount still owed. OK_Button_Click
' settles with the device through CashGuardHelper, then converts each amount for saving; device
' events can arrive off the UI thread and are reposted to it with BeginInvoke.
Imports System.Collections.ObjectModel
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports Palladium.ViewModels.AccountsReceivable
Imports Palladium.ViewModels.HelperClasses
Imports Palladium.ViewModels.HelperClasses.CashGuardIntegration
Imports Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI
Namespace NorreLio.PalladiumEnterprise
Public Class frmSplitPayments

    ''' <summary>
    ''' Recomputed from zero on each tender focus as the home-currency sum of all tender amounts.
    ''' Each foreign amount is multiplied by its ExchangeValue and rounded to 2 places.
    ''' </summary>
    Private _allocatedValue As Decimal = 0 'Value allocated thus far in the split payment
    ''' <summary>
    ''' Always held as a positive number. LoadTheForm stores the absolute value of a negative order
    ''' and keeps the sign only in a local, which it uses to filter saved split amounts.
    ''' </summary>
    Private _orderValue As Decimal = 0 'Order total
    ''' <summary>
    ''' LoadTheForm falls back to the home currency when it gets a blank code. OK_Button_Click
    ''' compares it with each tender's currency to decide which amounts need converting for a
    ''' foreign customer.
    ''' </summary>
    Public _currencyCode As String = mSystemVariables.PL_HomeCurrencyCode 'Currency of transaction
    ''' <summary>
    ''' Set only in OK_Button_Click, from the first tender named CASH, and held in home currency.
    ''' </summary>
    Private _cashAmount As Decimal = 0 'Cash amount
    ''' <summary>
    ''' Written by GoodToGo as the amount tendered minus the order value, with the advance added for
    ''' a lay-by. It stays negative while money is still owed, and the device payout in
    ''' OK_Button_Click reads it.
    ''' </summary>
    Private _changeAmount As Decimal = 0 'Change amount
    ''' <summary>
    ''' When False, LoadTheForm shows the saved split read-only, wires no tender events and skips
    ''' the cash-device setup.
    ''' </summary>
    Private _blnCanEdit As Boolean = True
    ''' <summary>
    ''' Passed to each ctrlTenderType constructor in LoadTheForm, so it has to be set by New before
    ''' any load.
    ''' </summary>
    Private _blnTouchscreen As Boolean = False
    Private _isLayBy As Boolean = False
    Private _isSalesInvoice As Boolean = False
    ''' <summary>
    ''' Added to OrderTotal only for lay-by sales; the form itself never assigns it.
    ''' </summary>
    Public _amountPaid As Decimal = 0
    ''' <summary>
    ''' Order value less the lay-by advance, which is left out when IsSOAndLBtoInvoice is True. The
    ''' focus and shortcut handlers rebuild it before working out the remaining amount.
    ''' </summary>
    Private _balanceDue As Decimal = 0
    ''' <summary>
    ''' Passed to the device payouts and to the settings dialog as the reference for the
    ''' transaction.
    ''' </summary>
    Private _documentNo As String
    Private _convertDocNum As String
    Private _posDrawer As String

    Public SplitOrderTotalNonAccountPayment As Decimal
    Public SplitOrderTotal As Decimal
    Public SalesViewMdoel As SalesViewModel
    Public _transactionType As frmSales.SalesType
    Public SelectedTenderType As TenderTypesEntity
    ''' <summary>
    ''' Home-currency value of one unit of the transaction currency. GoodToGo and the defaulting
    ''' handlers multiply the order value by it when IsForeignCustomer is True, and OK_Button_Click
    ''' divides by it to express tenders in the customer's currency.
    ''' </summary>
    Public ExchangeRate As Decimal
    ''' <summary>
    ''' True only when multicurrency is enabled and the transaction currency differs from the home
    ''' currency. It switches the order value into home currency for every comparison.
    ''' </summary>
    Public IsForeignCustomer As Boolean
    ''' <summary>
    ''' When True, a lay-by is compared without AdvancePaymentValue, so the whole order value has to
    ''' be tendered.
    ''' </summary>
    Public IsSOAndLBtoInvoice As Boolean
    ''' <summary>
    ''' Lay-by amount already paid. GoodToGo adds it to the tendered amounts, and the focus and
    ''' shortcut defaults subtract it from the balance.
    ''' </summary>
    Public AdvancePaymentValue As Decimal
    ''' <summary>
    ''' Set while OK_Button_Click converts the amounts, so amount-change events do not rerun
    ''' GoodToGo on half-converted values.
    ''' </summary>
    Public IsLoading As Boolean = False
    Public cashGuardHelper As CashGuardHelper

    ''' <summary>
    ''' Last inserted amount reported by the device status event. It lets the handler skip pushing
    ''' an unchanged amount into the tender control.
    ''' </summary>
    Private _InsertedCashGuardAmount As Integer = 0
    Private _cashGuardStatus As Status = 0
    Private _cashGuardMode As StatusMode = 0
    ''' <summary>
    ''' Drives the visibility of the device status and error panels; LoadTheForm sets it from the
    ''' tender types it loads.
    ''' </summary>
    Public IsCashGuardActive As Boolean = True

    ''' <summary>
    ''' OrderValue
    ''' </summary>
    ''' <returns>Returns order total value</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OrderValue As Decimal
        Get
            Return _orderValue
        End Get
    End Property

    ''' <summary>
    ''' From a non-UI thread, runs the action synchronously on the control's UI thread; otherwise
    ''' runs it directly.
    ''' </summary>
    Public Sub Invoke(control As Control, action As Action)
        If control.InvokeRequired Then
            control.Invoke(New MethodInvoker(Sub() action()))
        Else
            action()
        End If
    End Sub

    Public ReadOnly Property OrderTotalNonAccountPayment As Decimal
        Get
            ' Sums every nonzero tender that is not on account, in home currency. Each foreign
            ' amount is converted and rounded on its own with banker's rounding, so 3.33 at
            ' ExchangeValue 18.5 gives 61.605, which counts as 61.60.
            Dim decOrderTotal As Decimal = 0
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                If TypeOf cntrlBase Is ctrlTenderType Then
                    Dim cntrlSplitAmount As ctrlTenderType = cntrlBase

                    If cntrlSplitAmount.MethodAmount <> 0 And cntrlSplitAmount.OnAccount = False Then
                        If cntrlSplitAmount.IsForeign Then
                            Dim Value = Math.Round(cntrlSplitAmount.MethodAmount * cntrlSplitAmount.ExchangeValue, 2)
                            decOrderTotal = decOrderTotal + Value
                        Else
                            decOrderTotal = decOrderTotal + cntrlSplitAmount.MethodAmount
                        End If
                    End If
                End If
            Next cntrlBase
            Return decOrderTotal
        End Get
    End Property

    Public ReadOnly Property PaymentAccount As Decimal
        Get
            ' Sums on-account tender amounts as entered, with no currency conversion, so a foreign
            ' on-account amount stays in its own currency.
            Dim decOrderTotal As Decimal = 0
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                If TypeOf cntrlBase Is ctrlTenderType Then
                    Dim cntrlSplitAmount As ctrlTenderType = cntrlBase

                    If cntrlSplitAmount.MethodAmount <> 0 And cntrlSplitAmount.OnAccount = True Then
                        decOrderTotal = decOrderTotal + cntrlSplitAmount.MethodAmount
                    End If
                End If
            Next cntrlBase
            Return decOrderTotal
        End Get
    End Property

    ''' <summary>
    ''' Order Total
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property OrderTotal As Decimal
        Get
            ' Sums every tender, account or not, with foreign amounts converted and rounded per
            ' tender in the same way as OrderTotalNonAccountPayment.
            Dim decOrderTotal As Decimal = 0
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                If TypeOf cntrlBase Is ctrlTenderType Then
                    Dim cntrlSplitAmount As ctrlTenderType = cntrlBase

                    If cntrlSplitAmount.IsForeign Then
                        Dim Value = Math.Round(cntrlSplitAmount.MethodAmount * cntrlSplitAmount.ExchangeValue, 2)
                        decOrderTotal = decOrderTotal + Value
                    Else
                        decOrderTotal = decOrderTotal + cntrlSplitAmount.MethodAmount
                    End If

                End If
            Next cntrlBase

            ' For a lay-by, the already-paid _amountPaid is added so the total covers the full
            ' order.
            If _isLayBy Then decOrderTotal = decOrderTotal + _amountPaid

            Return decOrderTotal
        End Get
    End Property

    ''' <summary>
    ''' Cash Amount - the amount entered as cash tender method
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CashAmount As Decimal
        Get
            Return _cashAmount
        End Get
    End Property

    ''' <summary>
    ''' ChangeAmount - change amount
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ChangeAmount As Decimal
        Get
            Return _changeAmount
        End Get
        Set(value As Decimal)
            _changeAmount = value
        End Set
    End Property

    Private Sub frmSplitPayments_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Focus()

        lblCashGaurdModeValue.Text = "-"
        lblCashGaurdStatusValue.Text = "-"
        lblCashGaurdErrorValue.Text = "-"

        ' Only the horizontal DPI decides resizing. Fonts change only strictly between 100 and
        ' 125, for example at 120, so 96 and anything from 125 up keep the designer fonts.
        Dim screenScalingForBigScreen As Integer
        Using bigscreenGraphcs As Graphics = Me.CreateGraphics
            screenScalingForBigScreen = bigscreenGraphcs.DpiX
            Dim dpiY As Integer = bigscreenGraphcs.DpiY
        End Using

        If screenScalingForBigScreen > 100 And screenScalingForBigScreen < 125 Then
            Dim ctrList As New List(Of String)
            Dim fr As New FontResize
            Call FontResize.ChangeFontSize(Me, ctrList)
        End If

    End Sub
    ''' <summary>
    ''' Has to run after construction and before the form is shown, since every tender event works
    ''' on the controls it creates. When blnIsCaptured is True no query runs: the controls left in
    ''' the panel by an earlier call are reused and their entered amounts restored, so the same form
    ''' instance must be loaded again.
    ''' </summary>
    Public Sub LoadTheForm(ByVal orderValue As Decimal,
                           ByVal blnCanEdit As Boolean,
                           ByVal blnIsCredit As Boolean,
                           ByVal documentNo As String,
                           ByVal strCurrencyCode As String,
                           ByVal blnIsCaptured As Boolean,
                           ByVal isCODTermSelected As Boolean,
                           Optional POSDrawer As String = "",
                           Optional ByVal IsCashSale As Boolean = False,
                           Optional ByVal isLayBy As Boolean = False,
                           Optional ByVal convertDocNum As String = "",
                           Optional ByVal isSalesInvoice As Boolean = False,
                           Optional salesViewModel As SalesViewModel = Nothing,
                           Optional ByVal decExchangeValue As Decimal = 1,
                           Optional cashGaurdHelp As CashGuardHelper = Nothing)

        Dim blnValueSign As Boolean = True
        ' A negative order, as for a credit or refund, is stored as positive. blnValueSign
        ' remembers the sign so that only stored split rows of matching sign are shown further
        ' down.
        If orderValue < 0 Then
            _orderValue = orderValue * -1
            blnValueSign = False
        Else
            _orderValue = orderValue
            blnValueSign = True
        End If
        _blnCanEdit = blnCanEdit


        ' Every later currency comparison uses this code, so a blank argument behaves like a
        ' home-currency sale.
        _currencyCode = If(String.IsNullOrWhiteSpace(strCurrencyCode), mSystemVariables.PL_HomeCurrencyCode, strCurrencyCode)
        ExchangeRate = decExchangeValue
        lblTotal.Text = "Total (" & _currencyCode & "):"
        lblTotalValue.Text = Format(_orderValue, "#,##0.00")

        IsForeignCustomer = Global.Palladium.Common.[Shared].SystemVariables.PL_MulticurrencyEnabled AndAlso (String.Compare(_currencyCode, Global.Palladium.Common.[Shared].SystemVariables.PL_HomeCurrencyCode) <> 0)

        _isLayBy = isLayBy
        _isSalesInvoice = isSalesInvoice
        _documentNo = documentNo
        _convertDocNum = convertDocNum

        Dim numberOfTenderTypes As Integer = 0
        Dim VieldHeight As Integer = 0
        Dim indexCurrency As Integer = 0

        Try

            ' Uses the shared connection. The Finally block closes it in every case, including the
            ' early Exit Sub when the query returns no tender types.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            If Not blnIsCaptured Then

                Dim cmdGetMethods As New SqlClient.SqlCommand

                ' Columns are read by position below: 0 name, 1 GL number, 3 account flag, 4
                ' display order, 5 invoice flag, 6 lay-by flag. Currency and
                ' bitCashGuardIntegration are read by name, and Currency is the GL account's
                ' currency or an empty string.
                Dim strSQL As String = "SELECT strName, ISNULL(tblTenderTypes.intGLNumber, 0), bitInActive, bitAccount, intDisplayOrder, bitSalesInvoice, bitLayBy,ISNULL((Select strCurrency from tblAccounts Where tblAccounts.intGLNumber=ISNULL(tblTenderTypes.intGLNumber, 0)),'') AS Currency,bitCashGuardIntegration FROM tblTenderTypes"

                ' The drawer branch ends with AND and the other branch with WHERE, so the fixed
                ' conditions appended next complete either query.
                If POSDrawer.Length > 0 Then
                    strSQL = strSQL & " INNER JOIN tblPOSDrTenderTypes ON tblPOSDrTenderTypes.strTenderTypeName = tblTenderTypes.strName WHERE tblPOSDrTenderTypes.bitUsed = 1 AND tblPOSDrTenderTypes.strDrawerName = @SQDrawer AND"
                    cmdGetMethods.Parameters.AddWithValue("@SQDrawer", POSDrawer)
                Else
                    strSQL = strSQL & "  WHERE"
                End If

                strSQL = strSQL + " bitInActive = 0 AND strName <> 'Split Payment' AND strName <> 'Installment Sale'"

                ' Cash sales offer no account tender types.
                If IsCashSale Then strSQL = strSQL & " AND bitAccount = 0"

                strSQL = strSQL & " ORDER BY intDisplayOrder, strName"

                cmdGetMethods.Connection = mSystemVariables.cn
                cmdGetMethods.CommandText = strSQL

                Using dtrTenderMethods As SqlClient.SqlDataReader = cmdGetMethods.ExecuteReader

                    ' With no rows the panel keeps whatever it held. The rest of loading, meaning
                    ' currency boxes, GoodToGo and device setup, is then skipped.
                    If Not dtrTenderMethods.HasRows Then
                        Exit Sub
                    End If

                    pnlTenderTypes.Controls.Clear()

                    Dim cntTenderType As ctrlTenderType
                    ' Rows are placed 56 pixels apart starting at -50 + 56 = 6, so the third
                    ' tender sits at y = 118.
                    Dim topPos As Integer = -50

                    Do While dtrTenderMethods.Read()
                        ' For a lay-by, either flagged or with a document number starting LB, the
                        ' tender named On Account is dropped; the name is compared
                        ' case-insensitively.
                        If documentNo.StartsWith("LB") Or isLayBy = True Then
                            If CStr(dtrTenderMethods(0)).ToLower = "On Account".ToLower Then
                                Continue Do
                            End If
                        End If
                        If _isSalesInvoice Then ' we want to add only those tender types which are marked for invoices
                            If Not CBool(dtrTenderMethods(5)) Then
                                Continue Do
                            End If
                        End If
                        If _isLayBy Then
                            If Not CBool(dtrTenderMethods(6)) Then
                                Continue Do
                            End If
                        End If
                        cntTenderType = New ctrlTenderType(_blnTouchscreen)
                        numberOfTenderTypes += 1
                        ' Shortcut keys are numbered in display order after filtering, so F3 is
                        ' the third tender shown, not the third row read.
                        ' TenderType_MethodShortcutKeyPressed matches the pressed key's name
                        ' against this text.
                        cntTenderType.MethodShortcutKey = String.Format("F{0}", numberOfTenderTypes)

                        Dim Isforeign As Boolean = False
                        Dim Tendercurrency = _currencyCode
                        ' A tender takes its GL account's currency when one is set, otherwise the
                        ' transaction currency. It is foreign when that currency differs from
                        ' home, so for a foreign customer even tenders without an account currency
                        ' count as foreign.
                        Dim accountCurrency As String = CStr(dtrTenderMethods("Currency"))
                        If Not String.IsNullOrWhiteSpace(accountCurrency) Then Tendercurrency = accountCurrency
                        Isforeign = (String.Compare(Tendercurrency, mSystemVariables.PL_HomeCurrencyCode) <> 0)
                        cntTenderType.IsForeign = Isforeign
                        cntTenderType.Currency = Tendercurrency
                        cntTenderType.MethodName = dtrTenderMethods(0)

                        If Not (String.IsNullOrWhiteSpace(Tendercurrency)) Then
                            cntTenderType.MethodDisplayName = CStr(dtrTenderMethods(0)) & " (" & Tendercurrency & ")"
                        Else
                            cntTenderType.MethodDisplayName = CStr(dtrTenderMethods(0)) & " (" & mSystemVariables.PL_HomeCurrencyCode & ")"
                        End If

                        ' Account tenders are left without a MethodAccount.
                        If CBool(dtrTenderMethods(3)) = False Then
                            cntTenderType.MethodAccount = dtrTenderMethods(1)
                        End If
                        cntTenderType.MethodDisplayOrder = dtrTenderMethods(4)
                        cntTenderType.OnAccount = CBool(dtrTenderMethods(3))

                        cntTenderType.IsCashGuard = CBool(dtrTenderMethods("bitCashGuardIntegration"))
                        ' A cash-device tender's amount box is editable only for credits or
                        ' negative orders, where cash is paid out. On an editable sale it is
                        ' disabled because the device reports the inserted amount, and
                        ' OK_Button_Click uses that flag to pick the payout.
                        If cntTenderType.IsCashGuard Then
                            If (blnIsCredit OrElse (orderValue < 0)) AndAlso blnCanEdit Then
                                cntTenderType.NudValue_Enabled = True
                            ElseIf blnCanEdit Then
                                cntTenderType.NudValue_Enabled = False
                            Else
                                cntTenderType.Value_Enabled = blnCanEdit
                            End If
                        Else
                            cntTenderType.Value_Enabled = blnCanEdit
                        End If
                        IsCashGuardActive = cntTenderType.IsCashGuard

                        cntTenderType.Location = New Point(5, topPos + (numberOfTenderTypes * 56))

                        ' Read-only loads wire no handlers, so amounts shown there never trigger
                        ' GoodToGo or any defaulting.
                        If blnCanEdit Then
                            AddHandler cntTenderType.MethodAmountChanged, AddressOf TenderType_MethodAmountChanged
                            AddHandler cntTenderType.MethodShortcutKeyPressed, AddressOf TenderType_MethodShortcutKeyPressed
                            AddHandler cntTenderType.MethodGotFocus, AddressOf TenderType_MethodGotFocus
                            AddHandler cntTenderType.GotFocus, AddressOf TenderTypeObject_GotFocus
                            AddHandler cntTenderType.MethodCashGaurdSettingClick, AddressOf btnCashGaurdSetting_Click
                        End If

                        ' With COD terms, on-account tenders stay visible but disabled, and the
                        ' shortcut handler also ignores them.
                        If isCODTermSelected And cntTenderType.OnAccount Then
                            cntTenderType.Enabled = False
                        End If

                        pnlTenderTypes.Controls.Add(cntTenderType)

                        VieldHeight = cntTenderType.Height

                    Loop

                    dtrTenderMethods.Close()
                End Using

                Dim rect As Rectangle = Screen.PrimaryScreen.Bounds
                Dim maxFormHeight As Integer = rect.Height - 30

                'set form height
                If (numberOfTenderTypes * VieldHeight) + 80 + 200 > maxFormHeight Then
                    Me.Size = New Size(Me.Width + 10, maxFormHeight)

                Else
                    Me.Size = New Size(Me.Width, (numberOfTenderTypes * VieldHeight) + 80 + 200)
                End If

                Dim OnceFlag As Boolean = False
                ' Foreign tenders get their rate from GetExchangeRateSales for the session date;
                ' home-currency tenders use 1.
                For Each currentControl As ctrlTenderType In pnlTenderTypes.Controls
                    'Get Exchange Rate 
                    If currentControl.IsForeign Then

                        Dim cmdGetExchangeRate As New SqlClient.SqlCommand("GetExchangeRateSales", mSystemVariables.cn)
                        cmdGetExchangeRate.CommandType = CommandType.StoredProcedure
                        cmdGetExchangeRate.Parameters.AddWithValue("@Currency", currentControl.Currency)
                        cmdGetExchangeRate.Parameters.AddWithValue("@DocumentDate", NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)

                        Dim decEXchangeRate As Decimal = cmdGetExchangeRate.ExecuteScalar()
                        currentControl.ExchangeValue = decEXchangeRate


                        ' Only the first zero rate raises the message. The zero is still stored,
                        ' so GoodToGo values that tender at nothing.
                        If decEXchangeRate = 0 And Not OnceFlag Then
                            System.Windows.Forms.MessageBox.Show("Currency Exchange Rates have not been Setup.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            OnceFlag = True
                        End If

                    Else
                        currentControl.ExchangeValue = 1
                    End If
                Next
            End If

            'flpTenderCurrency Controls Clear so that duplicate currencies are not shown when we load the form again. 
            flpTenderCurrency.Controls.Clear()

            ' Runs on every load, captured or not, and rebuilds the currency boxes from the
            ' current panel.
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                Dim currentControl As ctrlTenderType = cntrlBase

                ' For a captured split, OK_Button_Click left converted amounts in MethodAmount and
                ' the entered ones in MethodAmountF. This block puts the entered amount back and
                ' keeps both values in the Temp fields.
                If blnIsCaptured Then
                    currentControl.TempMethodAmountF = currentControl.MethodAmountF
                    currentControl.TempMethodAmount = currentControl.MethodAmount
                    currentControl.MethodAmount = currentControl.MethodAmountF
                End If


                'Multi-currency Add Labels
                If Not flpTenderCurrency.Controls.Cast(Of ctrlTenderTypeCurrency).Any(Function(x) x.CurrencyCode = currentControl.Currency) Then
                    indexCurrency += 1

                    Dim cntTenderTypeCurrency = New ctrlTenderTypeCurrency()
                    cntTenderTypeCurrency.CurrencyCode = currentControl.Currency
                    cntTenderTypeCurrency.TotalDueLabel = "Due :"
                    cntTenderTypeCurrency.TotalDueText = currentControl.Currency + " 0.00"
                    cntTenderTypeCurrency.ExchangeValue = currentControl.ExchangeValue
                    cntTenderTypeCurrency.Location = New Point(1, 1)
                    flpTenderCurrency.Controls.Add(cntTenderTypeCurrency)
                End If
            Next

            'Set form placement to center of screen
            Me.CenterToScreen()

            'Populate form with data for view only
            If Not blnCanEdit And Not blnIsCredit Then

                Dim cmdGetSplitMethods As New SqlClient.SqlCommand("GetInvoiceDocSplitPmt", mSystemVariables.cn)
                cmdGetSplitMethods.CommandType = CommandType.StoredProcedure

                cmdGetSplitMethods.Parameters.AddWithValue("@DocumentNo", documentNo)

                Dim decMethodValue As Decimal

                Using dtrSplitMethods As SqlClient.SqlDataReader = cmdGetSplitMethods.ExecuteReader

                    If dtrSplitMethods.HasRows Then

                        Do While dtrSplitMethods.Read()

                            For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
                                Dim cntSplitAmount As ctrlTenderType = CType(cntrlBase, ctrlTenderType)

                                If StrComp(cntSplitAmount.MethodName, dtrSplitMethods("PaymentTypeName")) = 0 Then

                                    decMethodValue = If(CBool(dtrSplitMethods("IsForeign")), CDec(dtrSplitMethods("TotalF")), CDec(dtrSplitMethods("Total")))
                                    ' Only amounts with the order's sign are shown. For an order
                                    ' of -100, a stored -60 appears as 60 and a stored 20 is
                                    ' skipped; for +100, negative rows are skipped.
                                    If decMethodValue < 0 And Not blnValueSign Then
                                        cntSplitAmount.MethodAmount = decMethodValue * -1
                                    ElseIf decMethodValue > 0 And blnValueSign Then
                                        cntSplitAmount.MethodAmount = decMethodValue
                                    End If

                                    cntSplitAmount.MethodReference = dtrSplitMethods("Reference")
                                    cntSplitAmount.IsForeign = dtrSplitMethods("IsForeign")
                                    cntSplitAmount.ExchangeValue = dtrSplitMethods("Exchange")
                                    cntSplitAmount.MethodAmountF = dtrSplitMethods("TotalF")


                                End If
                                cntSplitAmount.Value_Enabled = blnCanEdit
                            Next

                        Loop
                        dtrSplitMethods.Close()
                    End If
                End Using
            End If
            ' Gives the focus and shortcut handlers an entity to record the chosen tender's
            ' account and name into.
            SelectedTenderType = New TenderTypesEntity

            'Call subroutine to determine whether OK button must be enabled/disabled
            GoodToGo()

            If _blnCanEdit Then


                ' A helper passed in keeps its session and any inserted amount. Otherwise a new
                ' one is opened, named by the drawer or, when there is none, CR_ plus the user
                ' name, with CS_ plus the user name as the second name.
                cashGuardHelper = cashGaurdHelp

                If cashGuardHelper Is Nothing Then
                    cashGuardHelper = New CashGuardHelper(IIf(String.IsNullOrWhiteSpace(POSDrawer), "CR_" & mSystemVariables.PL_oCurrentUser.UserName, POSDrawer), "CS_" & mSystemVariables.PL_oCurrentUser.UserName)

                    AddHandler cashGuardHelper.EventIntegrationStatusCall, AddressOf CashGuard_EventIntegrationStatusCall
                    AddHandler cashGuardHelper.EventIntegrationErrorCall, AddressOf CashGuard_EventIntegrationErrorCall
                    AddHandler cashGuardHelper.EventIntegrationLevelWarningCall, AddressOf CashGuard_EventIntegrationLevelWarningCall

                    cashGuardHelper.InitializeAPI()
                Else

                    AddHandler cashGuardHelper.EventIntegrationStatusCall, AddressOf CashGuard_EventIntegrationStatusCall
                    AddHandler cashGuardHelper.EventIntegrationErrorCall, AddressOf CashGuard_EventIntegrationErrorCall
                    AddHandler cashGuardHelper.EventIntegrationLevelWarningCall, AddressOf CashGuard_EventIntegrationLevelWarningCall

                    ' A reused helper may already hold cash inserted earlier. That amount is put
                    ' into the first cash-device tender so the totals include it.
                    If Not cashGuardHelper.InsertedCashGaurdAmount = 0 Then
                        For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
                            Dim ctrTenderType = CType(cntrlBase, ctrlTenderType)
                            If ctrTenderType.IsCashGuard Then
                                ctrTenderType.MethodAmount = cashGuardHelper.InsertedCashGaurdAmount
                                Exit For
                            End If
                        Next
                    End If


                End If

            End If

            ' Shows the device panels only when IsCashGuardActive is set; they start with "-" from
            ' the Load handler.
            pnlCashGaurdStatus.Visible = IsCashGuardActive
            pnlCashGaurdError.Visible = IsCashGuardActive

        Catch ex As Exception
            ' On any failure the tenders are replaced by the info label, leaving nothing to
            ' allocate.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            pnlTenderTypes.Controls.Clear()
            pnlTenderTypes.Controls.Add(lblInfo)
        Finally

            Try
                ' Errors while closing are swallowed, so they cannot hide the outcome of the load.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        Cancel_Button.Focus()

    End Sub

    ''' <summary>
    ''' Device error events only refresh the labels, using the helper's current mode, status and
    ''' error log rather than the event's arguments.
    ''' </summary>
    Private Sub CashGuard_EventIntegrationErrorCall(errorCode As Integer, errorText As String, extInfo As String)
        Me.SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, cashGuardHelper.CashGuardErrorLog)
    End Sub

    ''' <summary>
    ''' Level warnings show the warning text in place of the error log.
    ''' </summary>
    Private Sub CashGuard_EventIntegrationLevelWarningCall(warningType As CashGuardAPI.LevelWarning, denomination As Integer, numberOf As Short, typeString As String, denominationString As String, warningMessage As String, extInfo As String)
        Me.SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, warningMessage)
    End Sub
    Public Sub SetCashGuardErrorStatus(mode As String, status As String, errormsg As String)
        Try
            ' Device events can arrive off the UI thread. The method then reposts itself with
            ' BeginInvoke and returns at once, so the labels update later on the UI thread.
            If Me.InvokeRequired Then
                Me.BeginInvoke(New MethodInvoker(Sub() SetCashGuardErrorStatus(mode, status, errormsg)), {mode, status, errormsg})
            Else
                Dim cgStatus = status
                Dim cgMode = mode
                Dim error1 = errormsg

                lblCashGaurdModeValue.Text = cgMode
                lblCashGaurdStatusValue.Text = cgStatus
                lblCashGaurdErrorValue.Text = error1
                pnlCashGaurdStatus.Visible = IsCashGuardActive
                pnlCashGaurdError.Visible = IsCashGuardActive

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub btnCashGaurdSetting_Click(sender As Object, e As EventArgs, decAmount As Decimal)
        ' Raised by a tender control, which passes its current amount. It opens the device
        ' settings dialog modally for this document, and the dialog's response comes back through
        ' the handler below.
        Dim CashGuardSettings As New Global.Palladium.Views.PointOfSale.CashGuardSettings(Me.cashGuardHelper, _documentNo, decAmount)
        AddHandler CashGuardSettings.eventCashGuardSettingsResponse, AddressOf CashGuardSettings_eventCashGuardSettingsResponse
        CashGuardSettings.ShowDialog()
    End Sub

    Private Sub CashGuardSettings_eventCashGuardSettingsResponse(cashGuardSplitPaymentSettings As ControlPanel.CashGuardSplitPaymentSettings)
        ' A missing response leaves amounts and labels unchanged.
        If cashGuardSplitPaymentSettings Is Nothing Then Exit Sub

        ' After a payout the cash-device tender amounts are cleared, because that money has left
        ' the device.
        If cashGuardSplitPaymentSettings.IsPayout Then
            For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
                Dim ctrTenderType = CType(cntrlBase, ctrlTenderType)
                If ctrTenderType.IsCashGuard Then
                    ctrTenderType.MethodAmount = Decimal.Zero
                End If
            Next
        End If

        ' The panels show only while error text exists; an empty log hides them even when the
        ' device is active.
        If Not String.IsNullOrEmpty(cashGuardSplitPaymentSettings.ErrorLog) Then
            lblCashGaurdErrorValue.Text = cashGuardSplitPaymentSettings.ErrorLog
            pnlCashGaurdStatus.Visible = IsCashGuardActive
            pnlCashGaurdError.Visible = IsCashGuardActive
        Else
            lblCashGaurdErrorValue.Text = String.Empty
            pnlCashGaurdStatus.Visible = False
            pnlCashGaurdError.Visible = False
        End If
    End Sub

    Private Sub CashGuard_EventIntegrationStatusCall(amount As Decimal, status As Status, mode As StatusMode)
        Try


            ' Only a changed amount is pushed into the tender control, which in turn raises its
            ' amount event and GoodToGo.
            If Not _InsertedCashGuardAmount = amount Then
                Me.SetCashGuardInsertedAmount(amount)
                _InsertedCashGuardAmount = amount
            End If


            ' The helper turns the raw status and mode into the CGStatus and CGMode texts used for
            ' display.
            cashGuardHelper.GetCashGuardStatusAndMode(status, mode)
            Me.SetCashGuardErrorStatus(cashGuardHelper.CGMode, cashGuardHelper.CGStatus, cashGuardHelper.CashGuardErrorLog)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Public Sub SetCashGuardInsertedAmount(amount As Decimal)
        Try
            If Me.InvokeRequired Then
                ' Reposts to the UI thread like SetCashGuardErrorStatus, because it changes tender
                ' controls.
                Me.BeginInvoke(New MethodInvoker(Sub() SetCashGuardInsertedAmount(amount)), {amount})
            Else
                Dim inserAmount = amount
                For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
                    Dim ctrTenderType = CType(cntrlBase, ctrlTenderType)
                    ' Only the first cash-device tender receives the amount; any others are left
                    ' as they are.
                    If ctrTenderType.IsCashGuard Then
                        ctrTenderType.MethodAmount = inserAmount
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub TenderTypeObject_GotFocus(sender As Object, e As EventArgs)
        Dim tempTenderType = CType(sender, ctrlTenderType)
        ' Records the focused tender's account and name for the caller; SelectedTenderType is
        ' always set by LoadTheForm.
        If Not IsNothing(SelectedTenderType) Then
            SelectedTenderType.MethodAccount = tempTenderType.MethodAccount
            SelectedTenderType.Name = tempTenderType.MethodName
        End If
    End Sub

    Public Sub GoodToGo()
        'Enable or disable OK button - ajust cash change amount

        Try
            ' Runs after every amount change and at the end of each load. It compares the
            ' home-currency sum of all tenders with the order value; for example, an order of 100
            ' in a foreign currency at ExchangeRate 18.5 becomes 1,850.00. OK_Button_Click calls
            ' it again so ChangeAmount is current before any payout.
            Dim decTotalValue As Decimal = 0
            Dim decRequiredValue As Decimal = 0
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                Dim cntrlAmount As ctrlTenderType = CType(cntrlBase, ctrlTenderType)

                'Issue 1315 Accounts - Intergrading Exchange Rate  START
                If Not cntrlAmount.IsForeign Then
                    decTotalValue = decTotalValue + cntrlAmount.MethodAmount
                Else
                    ' Unlike the defaulting handlers, foreign amounts here are not rounded per
                    ' tender before summing.
                    decTotalValue = decTotalValue + (cntrlAmount.MethodAmount * cntrlAmount.ExchangeValue)
                End If
                'Issue 1315 Accounts - Intergrading Exchange Rate  END
            Next cntrlBase

            Dim balance As Decimal = 0

            Dim decOrderValue = If(IsForeignCustomer, Math.Round(Me._orderValue * ExchangeRate, 2), Me._orderValue)

            ' Lay-by example: an order of 1,000 with an advance of 300 and tenders of 750 gives
            ' change 50 and a balance of -50, which every currency box then shows as 0.
            If _isLayBy AndAlso Not IsSOAndLBtoInvoice Then
                ChangeAmount = (AdvancePaymentValue + decTotalValue) - decOrderValue ' Change amount 
                pnlChangeNew.Visible = (AdvancePaymentValue + decTotalValue) > decOrderValue

                balance = decOrderValue - (AdvancePaymentValue + decTotalValue)
            Else
                ChangeAmount = decTotalValue - decOrderValue ' Change amount 
                pnlChangeNew.Visible = decTotalValue > decOrderValue

                balance = decOrderValue - decTotalValue
            End If


            ' Balance is in home currency, and each currency box shows it in its own currency.
            ' Example: 1,850.00 at ExchangeValue 18.5 shows 100.00. A box whose ExchangeValue is
            ' 0 is left as it is.
            If balance > 0 Then
                For Each ctrlTend As ctrlTenderTypeCurrency In flpTenderCurrency.Controls
                    If ctrlTend.ExchangeValue <> 0 Then ctrlTend.TotalDueText = ctrlTend.CurrencyCode + " " + (balance / ctrlTend.ExchangeValue).ToString("#,##0.00")
                Next
            Else
                balance = 0
                For Each ctrlTend As ctrlTenderTypeCurrency In flpTenderCurrency.Controls
                    If ctrlTend.ExchangeValue <> 0 Then ctrlTend.TotalDueText = ctrlTend.CurrencyCode + " " + (balance / ctrlTend.ExchangeValue).ToString("#,##0.00")
                Next
            End If


            ' Change is always labelled in home currency, because every sum here is in home
            ' currency.
            lblChange.Text = "Change (" & mSystemVariables.PL_HomeCurrencyCode & "):"
            lblChangeValue.Text = Format(ChangeAmount, "#,##0.00")


            pnlChangeNew.Visible = decTotalValue > decOrderValue
            ' Equality is enough. As above, lay-by adds AdvancePaymentValue unless converting to
            ' an invoice.
            OK_Button.Enabled = If(_isLayBy AndAlso Not IsSOAndLBtoInvoice, AdvancePaymentValue + decTotalValue, decTotalValue) >= decOrderValue
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' Amount, currency and payout handling all use the tender controls in pnlTenderTypes.
        Dim spRepo As New SplitPaymentsDB
        Dim tenderTypes As New List(Of TenderTypesEntity)(spRepo.GetTenderTypeForSplitPaymentsForVB(String.Empty, False))

        Dim SwipeFEFTCreditcard As New List(Of TenderTypesEntity)(tenderTypes.FindAll(Function(x) x.IsEFTIntegration = True))

        Dim selectedtendertypenoEFTControlbase = SwipeFEFTCreditcard.Find(Function(x) x.MethodAmount > 0)

        Dim CoOpt As New CoOptEntity
        Dim Notes = (New CommonAccessDB()).GetDefaultNotes().Result

        'Update Cash Amount
        For Each cntrlBase As Control In pnlTenderTypes.Controls
            ' The first tender named CASH, in any letter case, sets CashAmount in home currency;
            ' later ones are ignored.
            Dim cntrlTenderType As ctrlTenderType = cntrlBase
            If cntrlTenderType.MethodName.ToUpper = "CASH" Then
                _cashAmount = If(cntrlTenderType.IsForeign, cntrlTenderType.MethodAmount * cntrlTenderType.ExchangeValue, cntrlTenderType.MethodAmount)
                Exit For
            End If
        Next cntrlBase

        Try

            GoodToGo()
            IsLoading = True

            ' Only editable loads that have a helper talk to the device. A failed payout shows the
            ' error log and returns without closing, while the Finally block still clears
            ' IsLoading.
            If _blnCanEdit AndAlso cashGuardHelper Is Nothing = False Then
                Dim insertedCashGaurdAmount As Decimal = 0
                Dim containsCashGaurdTendertype As Boolean = False
                Dim cashGaurdAmountEditable As Boolean = False
                For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
                    Dim ctrTenderType = CType(cntrlBase, ctrlTenderType)
                    If ctrTenderType.IsCashGuard Then
                        insertedCashGaurdAmount = ctrTenderType.MethodAmount
                        containsCashGaurdTendertype = True
                        cashGaurdAmountEditable = ctrTenderType.NudValue_Enabled
                        Exit For
                    End If
                Next

                ' A disabled device amount means a sale where cash went in, so only the change is
                ' paid out of the inserted amount.
                If containsCashGaurdTendertype AndAlso Not cashGaurdAmountEditable AndAlso Not ChangeAmount = 0 Then ' Split payment window is opened as change tendor option cash guard. 
                    If Not cashGuardHelper.PayoutChange(ChangeAmount, insertedCashGaurdAmount, _documentNo) Then
                        lblCashGaurdErrorValue.Text = cashGuardHelper.CashGuardErrorLog
                        Exit Sub
                    End If
                ElseIf Not insertedCashGaurdAmount = 0 Then
                    ' An editable device amount with no change pays out the whole amount entered,
                    ' as for a refund.
                    If cashGaurdAmountEditable AndAlso ChangeAmount = 0 Then
                        If Not cashGuardHelper.PayoutChange(insertedCashGaurdAmount, 0, _documentNo) Then
                            lblCashGaurdErrorValue.Text = cashGuardHelper.CashGuardErrorLog
                            Exit Sub
                        End If
                    Else
                        ' Otherwise the inserted amount is settled with nothing paid out.
                        If Not cashGuardHelper.PayoutChange(0, insertedCashGaurdAmount, _documentNo) Then
                            lblCashGaurdErrorValue.Text = cashGuardHelper.CashGuardErrorLog
                            Exit Sub
                        End If
                    End If
                End If
            End If


            ' Converts the amounts for saving. The entered amounts stay in MethodAmountF, which a
            ' later captured LoadTheForm puts back.
            For Each cntrlBase As Control In pnlTenderTypes.Controls
                Dim currentControl As ctrlTenderType = cntrlBase
                currentControl.MethodAmountF = currentControl.MethodAmount


                ' For a foreign customer, tenders in another currency are re-expressed in the
                ' customer's currency; for example, 100 at ExchangeValue 18.5 with ExchangeRate 20
                ' gives 92.50. Tenders already in the customer's currency stay as entered.
                If IsForeignCustomer AndAlso currentControl.MethodAmount <> 0 Then
                    If (String.Compare(currentControl.Currency, _currencyCode) <> 0) Then
                        currentControl.MethodAmount = Math.Round(currentControl.MethodAmount / ExchangeRate * currentControl.ExchangeValue, 2)
                    End If
                ElseIf currentControl.IsForeign Then
                    currentControl.MethodAmount = Math.Round(currentControl.MethodAmount * currentControl.ExchangeValue, 2)
                End If


            Next cntrlBase
        Catch ex As Exception
            ' A conversion or device error keeps the dialog open; amounts converted before the
            ' error stay converted.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
            Exit Sub
        Finally
            IsLoading = False
        End Try

        ' Reached only when no error was raised above.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub TenderType_MethodAmountChanged(sender As Object, e As EventArgs)

        ' Suppressed while OK_Button_Click converts amounts.
        If IsLoading Then
            Exit Sub
        End If


        GoodToGo()

    End Sub

    Private Sub TenderType_MethodGotFocus(sender As Object, e As EventArgs)

        'reset the amount talley
        _allocatedValue = 0

        Dim methodThatGotFocus As ctrlTenderType = CType(sender, ctrlTenderType)
        'If the get focus event fires on the first tender in the list, then the form has just opened with nothing selected. Thus exit.  

        If pnlTenderTypes.Controls.Count > 0 Then
            ' Compared by name: focus on the first tender is taken as the form just opening, so
            ' that tender is never prefilled.
            Dim firstMethod As ctrlTenderType = pnlTenderTypes.Controls(0)
            If methodThatGotFocus.MethodName = firstMethod.MethodName Then
                Exit Sub
            End If
        End If

        'Tally up what has been allocated thus far in the split
        For Each cntrlBase As Control In pnlTenderTypes.Controls
            Dim currentMethod As ctrlTenderType = cntrlBase

            'Issue 1315 Accounts - Intergrading Exchange Rate  START
            If Not currentMethod.IsForeign Then
                _allocatedValue = _allocatedValue + currentMethod.MethodAmount
            Else
                Dim Value = Math.Round(currentMethod.MethodAmount * currentMethod.ExchangeValue, 2)
                _allocatedValue = _allocatedValue + Value
            End If
            'Issue 1315 Accounts - Intergrading Exchange Rate  END

        Next

        ' The order value is put in home currency so it can be compared with the home-currency
        ' tally.
        Dim newOrderValue = If(IsForeignCustomer, Math.Round(_orderValue * ExchangeRate, 2), _orderValue)

        'Defaults amount for tender method if selected (amount clicked into has not already been set)
        If newOrderValue > 0 And _allocatedValue <> 0 Then
            If (methodThatGotFocus.MethodAmount = 0 And _allocatedValue < newOrderValue) Then
                If _isLayBy Then
                    ' For a lay-by, only a positive remainder of the balance after the advance is
                    ' filled in.
                    _balanceDue = newOrderValue - If(IsSOAndLBtoInvoice, 0D, AdvancePaymentValue)
                    If _balanceDue - _allocatedValue > 0 Then
                        methodThatGotFocus.MethodAmount = _balanceDue - _allocatedValue
                    End If
                    If methodThatGotFocus.IsForeign AndAlso methodThatGotFocus.MethodAmount <> 0 Then
                        methodThatGotFocus.MethodAmount = Math.Round(methodThatGotFocus.MethodAmount / methodThatGotFocus.ExchangeValue, 2)
                    End If
                Else
                    methodThatGotFocus.MethodAmount = newOrderValue - _allocatedValue
                    If methodThatGotFocus.IsForeign AndAlso methodThatGotFocus.MethodAmount <> 0 Then
                        methodThatGotFocus.MethodAmount = Math.Round(methodThatGotFocus.MethodAmount / methodThatGotFocus.ExchangeValue, 2)
                    End If
                End If
            End If
        Else
            ' When more than the order has been tendered, the focused empty tender receives the
            ' negative surplus; for example, 550 against 500 gives -50.
            If (methodThatGotFocus.MethodAmount = 0 And _allocatedValue > newOrderValue) Then
                methodThatGotFocus.MethodAmount = newOrderValue - _allocatedValue
            End If

            If methodThatGotFocus.IsForeign AndAlso methodThatGotFocus.MethodAmount <> 0 Then
                methodThatGotFocus.MethodAmount = Math.Round(methodThatGotFocus.MethodAmount / methodThatGotFocus.ExchangeValue, 2)
            End If
        End If

    End Sub

    Private Sub TenderType_MethodShortcutKeyPressed(sender As Object, e As KeyEventArgs)
        Dim methodUsingShortcutKey As ctrlTenderType = Nothing

        ' Each pressed function key toggles one tender: an empty one is filled with the remainder,
        ' and one that already holds an amount is cleared.
        Dim decAmount As Decimal = 0

        'Tally up what has been allocated thus far in the split
        For Each cntrlBase As Control In pnlTenderTypes.Controls
            Dim currentMethod As ctrlTenderType = cntrlBase
            ' The key's name, such as F2, is compared with the shortcut text; disabled tenders do
            ' not react.
            If e.KeyCode.ToString = currentMethod.MethodShortcutKey And currentMethod.Enabled Then

                methodUsingShortcutKey = currentMethod
            End If

            'Issue 1315 Accounts - Intergrading Exchange Rate  START
            If Not currentMethod.IsForeign Then
                decAmount = decAmount + currentMethod.MethodAmount
            Else
                Dim Value = currentMethod.MethodAmount * currentMethod.ExchangeValue
                decAmount = decAmount + Value
            End If
            'Issue 1315 Accounts - Intergrading Exchange Rate  END

        Next

        'Defaults amount for tender method if selected (amount clicked into has not already been set)
        If Not IsNothing(methodUsingShortcutKey) Then
            Dim newOrderValue = If(IsForeignCustomer, Math.Round(_orderValue * ExchangeRate, 2), _orderValue)
            If _isLayBy Then
                _balanceDue = newOrderValue - If(IsSOAndLBtoInvoice, 0D, AdvancePaymentValue)
                ' A lay-by toggles unconditionally. An empty tender gets the balance less what is
                ' tendered, which can be negative, and a filled one is cleared to 0.
                methodUsingShortcutKey.MethodAmount = If(methodUsingShortcutKey.MethodAmount = 0, _balanceDue - decAmount, 0)
                If methodUsingShortcutKey.MethodAmount <> 0 Then
                    If methodUsingShortcutKey.IsForeign Then
                        methodUsingShortcutKey.MethodAmount = Math.Round(methodUsingShortcutKey.MethodAmount / methodUsingShortcutKey.ExchangeValue, 2)
                    End If
                End If
            Else
                ' Otherwise the key acts only while something is still owed. With an order of 500,
                ' having 500 tendered does nothing, while 450 tendered fills in 50 or, if the
                ' tender already holds an amount, clears it.
                If Not (newOrderValue = decAmount) AndAlso (newOrderValue > decAmount) Then
                    methodUsingShortcutKey.MethodAmount = If(methodUsingShortcutKey.MethodAmount = 0, newOrderValue - decAmount, 0)
                    If methodUsingShortcutKey.MethodAmount <> 0 Then
                        If methodUsingShortcutKey.IsForeign Then
                            methodUsingShortcutKey.MethodAmount = Math.Round(methodUsingShortcutKey.MethodAmount / methodUsingShortcutKey.ExchangeValue, 2)
                        End If
                    End If
                End If
            End If

            ' The keyed tender takes focus and is recorded as SelectedTenderType, as when it is
            ' clicked.
            methodUsingShortcutKey.Focus()

            If Not IsNothing(SelectedTenderType) Then
                SelectedTenderType.MethodAccount = methodUsingShortcutKey.MethodAccount
                SelectedTenderType.Name = methodUsingShortcutKey.MethodName
            End If
        End If

    End Sub

    Private Sub frmSplitPayments_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If pnlTenderTypes.Controls.Count > 0 Then pnlTenderTypes.Controls.Item(0).Focus()
        ' Unhooks the device events so that a helper which outlives the form, for example one
        ' passed into LoadTheForm, stops calling into it.
        If cashGuardHelper IsNot Nothing Then
            RemoveHandler cashGuardHelper.EventIntegrationStatusCall, AddressOf CashGuard_EventIntegrationStatusCall
            RemoveHandler cashGuardHelper.EventIntegrationErrorCall, AddressOf CashGuard_EventIntegrationErrorCall
            RemoveHandler cashGuardHelper.EventIntegrationLevelWarningCall, AddressOf CashGuard_EventIntegrationLevelWarningCall
        End If
    End Sub

    ''' <summary>
    ''' Only records the touch-screen flag; tender controls are created later in LoadTheForm.
    ''' </summary>
    Public Sub New(Optional ByVal Touchscreen As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Setup form for manual or touch-screen use
        _blnTouchscreen = Touchscreen
    End Sub

    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Handle FEFT transaction in case the selected tender type is configured in FEFT machine
    ''' </summary>
    ''' <param name="strDocumentNo"></param>
    ''' <param name="IsCredit"></param>
    ''' <returns>Returns True after succesful completion of FEFT call</returns>
    ''' <remarks></remarks>
    Public Function ProceFEFTPayment(strDocumentNo As String, IsCredit As Boolean) As Boolean

        ' Sends each nonzero tender, by name and amount, to the FEFT service. The amounts are
        ' whatever the controls hold at the time, which after OK_Button_Click are the converted
        ' amounts. Returns True when nothing is tendered or the transaction succeeds.
        Dim salesVieModel As New Global.Palladium.ViewModels.SplitPaymentsViewModel(False)
        Dim listSelectedTenderTypes As New ObservableCollection(Of TenderTypesEntity)

        For Each cntrlBase As Control In Me.pnlTenderTypes.Controls
            Dim currentControl As ctrlTenderType = cntrlBase

            ' if the amount is 0 then dont add them
            If currentControl.MethodAmount = 0 Then Continue For

            Dim thisMethod As New TenderTypesEntity
            thisMethod.MethodAmount = currentControl.MethodAmount
            thisMethod.Name = currentControl.MethodName
            listSelectedTenderTypes.Add(thisMethod)

        Next

        ' Handle FEFT integration
        If listSelectedTenderTypes.Count > 0 Then
            Dim fEFTPayments As List(Of FEFTPaymentEntity) = salesVieModel.PrepairFEFTServiceRequest(listSelectedTenderTypes, strDocumentNo, IsCredit, "")
            Dim FEFTPaymentHelper As New Global.Palladium.BusinessService.HelperService.FEFTPaymentHelperService()

            ' On failure the service's payment method and details are shown and False is returned,
            ' so the caller can stop the sale.
            If Not FEFTPaymentHelper.ProcessFEFTTransaction(fEFTPayments, Nothing) Then
                System.Windows.Forms.MessageBox.Show(FEFTPaymentHelper.PaymentMethod & " Payment Transaction Failed." & Environment.NewLine & "Details: " & FEFTPaymentHelper.ExceptionDetails, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        End If

        Return True

    End Function

End Class
End Namespace
