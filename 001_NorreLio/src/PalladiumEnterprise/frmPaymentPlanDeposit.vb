' Collects a deposit against an order, split across the tender types read from the database, and
' tracks change or shortfall as amounts are typed. LoadTheForm must run after construction. It
' sizes the form and builds one ctrlTenderType per usable tender row into pnlTenderTypes, then
' wires their events when editing is allowed. Each amount change calls GoodToGo, which recomputes
' change and enables OK once the entered total reaches the order value. Focus and F-key shortcuts
' prefill the remaining balance. OK stores the cash portion and returns DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Public Class frmPaymentPlanDeposit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from zero in each focus event as the sum of every tender amount.
    ''' </summary>
    Private _allocatedValue As Decimal = 0
    ''' <summary>
    ''' Never negative after LoadTheForm, which stores the magnitude of the order value passed in.
    ''' </summary>
    Private _orderValue As Decimal = 0
    ''' <summary>
    ''' Home currency until LoadTheForm replaces it. It labels the totals and is the fallback for
    ''' tenders whose account has no currency.
    ''' </summary>
    Private _currencyCode As String = PL_HomeCurrencyCode
    ''' <summary>
    ''' Stays 0 until OK is clicked and a tender named CASH is found.
    ''' </summary>
    Private _cashAmount As Decimal = 0
    ''' <summary>
    ''' Entered total minus order value, so it is negative while the customer has not paid enough.
    ''' </summary>
    Private _changeAmount As Decimal = 0
    Private _blnCanEdit As Boolean = True
    ''' <summary>
    ''' Passed to every ctrlTenderType created in LoadTheForm.
    ''' </summary>
    Private _blnTouchscreen As Boolean = False
    Private _currentDocId = ""
    Private _debtor = ""
    ''' <summary>
    ''' Holds fullValue minus the order magnitude, e.g. 1000 and -150 give 850.
    ''' </summary>
    Private _balanceValue As Decimal = 0
    Private _installmentSaleTenderType As ctrlTenderType

    Public ReadOnly Property OrderValue As Decimal
        Get
            Return _orderValue
        End Get
    End Property

    ''' <summary>
    ''' Adds the non-zero amounts of tenders whose OnAccount flag (from bitAccount) is false.
    ''' </summary>
    Public ReadOnly Property OrderTotalNonAccountPayment As Decimal
        Get
            Dim mTotal As Decimal = 0.0

            For Each obj As Control In pnlTenderTypes.Controls
                If TypeOf obj Is ctrlTenderType Then
                    Dim objTenderType As ctrlTenderType = obj

                    If objTenderType.MethodAmount <> 0.0 And objTenderType.OnAccount = False Then
                        mTotal += objTenderType.MethodAmount
                    End If

                End If
            Next

            Return mTotal

        End Get
    End Property

    ''' <summary>
    ''' Adds every tender amount, including on-account and negative ones.
    ''' </summary>
    Public ReadOnly Property OrderTotal As decimal
        Get
            Dim mTotal As Decimal = 0.0

            For Each obj As Control In pnlTenderTypes.Controls
                If TypeOf obj Is ctrlTenderType Then
                    Dim objTenderType As ctrlTenderType = obj
                    mTotal = mTotal + objTenderType.MethodAmount
                End If
            Next

            Return mTotal

        End Get
    End Property

    Public ReadOnly Property CashAmount As Decimal
        Get
            Return _cashAmount
        End Get
    End Property

    Public ReadOnly Property ChangeAmount As Decimal
        Get
            Return _changeAmount
        End Get
    End Property

    ''' <summary>
    ''' Fonts are resized only when horizontal DPI is strictly between 100 and 125, e.g. 120 (125%
    ''' scaling). At 96 or at exactly 125 nothing is resized.
    ''' </summary>
    Private Sub frmPaymentPlanDeposit_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim NewDPIX As Integer
        Dim NewDPIY As Integer

        Me.Focus()

        Using g As Graphics = Me.CreateGraphics
            NewDPIX = (g.DpiX)
            NewDPIY = (g.DpiY)
        End Using

        'Reset form settings based on DPI
        If 100 < NewDPIX And 125 > NewDPIX Then
            Dim Ctrls As New System.Collections.Generic.List(Of String)
            Dim ResizeInstance As New FontResize
            ResizeInstance.ChangeFontSize(Me, Ctrls)
        End If
    End Sub

    Public Sub LoadTheForm(orderValue As Decimal, fullValue As Decimal, blnCanEdit As Boolean, blnIsCredit As Boolean, documentNo As String, debtorNo As String, ByVal blnIsCaptured As Boolean, ByVal isCODTermSelected As Boolean, strCurrencyCode As String, Optional POSDrawer As String = "", Optional IsCashSale As Boolean = False)

        _currentDocId = documentNo
        _debtor = debtorNo
        _balanceValue = fullValue
        ' A negative value such as a credit of -150 is stored as 150, so every later comparison
        ' works on the size of the amount.
        If orderValue < 0.0 Then
            _orderValue = orderValue * -1
        Else
            _orderValue = orderValue
        End If

        _balanceValue = fullValue - _orderValue

        _blnCanEdit = blnCanEdit
        _currencyCode = strCurrencyCode 'Ensure the currency code is set first so the final amount can be formatted correctly

        lblTotal.Text = "Total (" & _currencyCode & "):"
        lblTotalValue.Text = Format(_orderValue, "#,##0.00")

        Try

            ' The shared connection is opened only if needed and closed in Finally, even when the
            ' method exits early.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' For a captured document the panel is not rebuilt; only totals are recomputed on the
            ' controls already there.
            If Not blnIsCaptured Then

                Dim cmdTenderTypes As New SqlCommand
                ' The Currency column comes from the account linked by the tender's GL number and
                ' is empty when there is none.
                Dim sql As String = "SELECT strName, ISNULL(intGLNumber, 0), bitInActive, bitAccount, intDisplayOrder, bitSalesInvoice, bitLayBy,ISNULL((Select strCurrency from tblAccounts Where tblAccounts.intGLNumber=ISNULL(tblTenderTypes.intGLNumber, 0)),'') AS Currency FROM tblTenderTypes"

                ' With a drawer, only tenders enabled for that drawer are joined in. The trailing
                ' AND is completed by the inactive filter appended below.
                If POSDrawer.Length > 0 Then
                    sql &= " INNER JOIN tblPOSDrTenderTypes ON tblPOSDrTenderTypes.strTenderTypeName = tblTenderTypes.strName"
                    sql &= " WHERE tblPOSDrTenderTypes.bitUsed = 1 AND tblPOSDrTenderTypes.strDrawerName = @SQDrawer AND"
                    cmdTenderTypes.Parameters.AddWithValue("@SQDrawer", POSDrawer)
                Else
                    sql &= "  WHERE"
                End If

                sql &= " bitInActive = 0"

                ' Cash sales drop account tenders and Split Payment.
                If IsCashSale Then
                    sql &= " AND bitAccount = 0 And strName <> 'Split Payment'"
                End If

                sql &= " ORDER BY intDisplayOrder, strName"

                cmdTenderTypes.Connection = cn
                cmdTenderTypes.CommandText = sql

                Dim intRowTotal As Integer = 0
                Dim intCtrHgt As Integer = 0
                Using objDataReader As SqlDataReader = cmdTenderTypes.ExecuteReader()

                    ' With no rows, the panel is left as it was and sizing, centring, GoodToGo and
                    ' the Cancel focus are all skipped.
                    If Not objDataReader.HasRows Then Exit Sub

                    pnlTenderTypes.Controls.Clear()
                    Dim ctrlTenderType As ctrlTenderType
                    ' Rows sit at -50 + n*56, so the first is at y 6 and the second at 62.
                    Dim intYAxis As Integer = -50

                    While objDataReader.Read()

                        ctrlTenderType = New ctrlTenderType(_blnTouchscreen)
                        ctrlTenderType.MethodName = objDataReader.Item(0)

                        ' These three names are compared case-insensitively and get no row, so
                        ' intRowTotal counts only the controls shown.
                        If ctrlTenderType.MethodName.ToUpper <> "INSTALLMENT SALE" And ctrlTenderType.MethodName.ToUpper <> "SPLIT PAYMENT" And ctrlTenderType.MethodName.ToUpper <> "ON ACCOUNT" Then

                            intRowTotal += 1
                            ' Keys are F1, F2 and so on in display order. The shortcut handler
                            ' compares them with e.KeyCode.ToString, which gives the same text for
                            ' function keys.
                            ctrlTenderType.MethodShortcutKey = String.Format("F{0}", intRowTotal)

                            'If the currency code = home, no need to flag it, even if it is not defined for a specific currency (GL)
                            Dim blnIsForeign As Boolean = False
                            Dim strCurrencyCodeToUse As String = _currencyCode
                            ' A currency on the tender's account overrides the form currency.
                            ' Foreign means it differs from the home code by case-sensitive
                            ' comparison.
                            Dim blnIsForeignStatus = CStr(objDataReader.Item("Currency"))
                            If Not String.IsNullOrWhiteSpace(blnIsForeignStatus) Then
                                strCurrencyCodeToUse = blnIsForeignStatus
                            End If
                            blnIsForeign = (String.Compare(strCurrencyCodeToUse, PL_HomeCurrencyCode) <> 0)

                            ctrlTenderType.IsForeign = blnIsForeign
                            ctrlTenderType.Currency = strCurrencyCodeToUse

                            ctrlTenderType.MethodName = objDataReader.Item(0)
                            ' The code is blank only if the form currency itself was blank, and
                            ' then the home code is displayed instead.
                            If Not String.IsNullOrWhiteSpace(strCurrencyCodeToUse) Then
                                ctrlTenderType.MethodDisplayName = CStr(objDataReader.Item(0)) & " (" & strCurrencyCodeToUse & ")"
                            Else
                                ctrlTenderType.MethodDisplayName = CStr(objDataReader.Item(0)) & " (" & PL_HomeCurrencyCode & ")"
                            End If

                            ' The GL account is assigned only to non-account tenders; a missing GL
                            ' number reads as 0.
                            If Not CBool(objDataReader.Item(3)) Then
                                ctrlTenderType.MethodAccount = objDataReader.Item(1)
                            End If

                            ctrlTenderType.MethodDisplayOrder = objDataReader.Item(4)
                            ctrlTenderType.OnAccount = CBool(objDataReader.Item(3))
                            ctrlTenderType.Location = New Point(5, intYAxis + (intRowTotal * 56))

                            ' Read-only forms get no handlers, so their totals are never
                            ' recalculated after load.
                            If blnCanEdit Then
                                AddHandler ctrlTenderType.MethodAmountChanged, AddressOf TenderType_MethodAmountChanged
                                AddHandler ctrlTenderType.MethodShortcutKeyPressed, AddressOf TenderType_MethodShortcutKeyPressed
                                AddHandler ctrlTenderType.MethodGotFocus, AddressOf TenderType_MethodGotFocus
                            End If

                            ctrlTenderType.Value_Enabled = blnCanEdit
                            pnlTenderTypes.Controls.Add(ctrlTenderType)

                            intCtrHgt = ctrlTenderType.Height

                        End If

                    End While

                    objDataReader.Close()

                End Using

                ' 309 fits one row and each extra row adds the control height plus 5. Four 50-high
                ' rows give 309 + 3*55 = 474.
                Me.Size = New System.Drawing.Size(Me.Width, 309 + ((intRowTotal - 1) * (intCtrHgt + 5))) 'Size the form to fit all the tender types

            End If

            Call Me.CenterToScreen()
            Call GoodToGo()

        Catch ex As Exception
            ' On failure the tender controls are replaced by the info label.
            ErrorDialog.Show(ex, Me, False)
            pnlTenderTypes.Controls.Clear()
            pnlTenderTypes.Controls.Add(lblInfo)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try

        ' After loading, focus lands on Cancel rather than on a tender amount.
        Cancel_Button.Focus()

    End Sub

    ''' <summary>
    ''' Casts each panel control to ctrlTenderType. Any exception is swallowed, leaving the previous
    ''' labels and OK state. With an order of 150, entering 200 shows change 50 and enables OK.
    ''' Entering 150 gives change 0 with the panel hidden, and OK is enabled. Entering 100 hides the
    ''' panel and disables OK.
    ''' </summary>
    Private Sub GoodToGo()

        Try

            Dim mAmount As Decimal = 0

            For Each obj As Control In pnlTenderTypes.Controls
                Dim ctrl As ctrlTenderType = obj

                mAmount += ctrl.MethodAmount

            Next

            _changeAmount = mAmount - _orderValue
            lblChange.Text = "Change (" & _currencyCode & "):"
            lblChangeValue.Text = Format(_changeAmount, "#,##0.00")
            pnlChange.Visible = (mAmount > _orderValue)

            OK_Button.Enabled = (mAmount >= _orderValue)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' If several tenders were named CASH, the last one in panel order wins. If none is, the cash
    ''' amount keeps its earlier value.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        'Store the cash amount
        For Each obj As Control In pnlTenderTypes.Controls
            Dim ctrl As ctrlTenderType = obj

            If ctrl.MethodName.ToUpper = "CASH" Then
                _cashAmount = ctrl.MethodAmount
            End If

        Next

        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = DialogResult.OK

    End Sub

#Region "Tender Type Events"

    Private Sub TenderType_MethodAmountChanged(sender As Object, e As EventArgs)

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' Nothing is prefilled when the focused tender shares its name with the first panel control.
    ''' Otherwise an empty tender gets the unpaid rest only if something is already allocated. For
    ''' example, an order of 150 with 100 allocated fills 50.
    ''' </summary>
    Private Sub TenderType_MethodGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        _allocatedValue = 0

        Dim objTenderType As ctrlTenderType = sender

        If pnlTenderTypes.Controls.Count > 0 Then

            Dim objCurrent As ctrlTenderType = pnlTenderTypes.Controls(0)

            If objTenderType.MethodName = objCurrent.MethodName Then
                Exit Sub
            End If
        End If

        'Get the already allocated value
        For Each obj As Control In pnlTenderTypes.Controls
            Dim ctrl As ctrlTenderType = obj

            _allocatedValue += ctrl.MethodAmount

        Next

        If _orderValue > 0 And _allocatedValue <> 0 Then

            If objTenderType.MethodAmount = 0 And _allocatedValue < _orderValue Then
                objTenderType.MethodAmount = _orderValue - _allocatedValue
            End If

        Else

            ' Reached only when the order is 0 or nothing is allocated, so in practice it fills a
            ' negative amount, e.g. order 0 with 20 allocated gives -20.
            If objTenderType.MethodAmount = 0 And _allocatedValue > _orderValue Then
                objTenderType.MethodAmount = _orderValue - _allocatedValue
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike the focus handler, this fills an empty tender even when nothing is allocated yet.
    ''' With an order of 150 and 120 entered it fills 30; an overpaid total gives zero or a negative
    ''' amount.
    ''' </summary>
    Private Sub TenderType_MethodShortcutKeyPressed(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Check the shortcut key pressed is assigned to a method
        Dim objTenderType As ctrlTenderType = Nothing
        Dim mTotal As Decimal = 0

        For Each obj As Control In pnlTenderTypes.Controls
            Dim ctrl As ctrlTenderType = obj

            If e.KeyCode.ToString = ctrl.MethodShortcutKey Then
                objTenderType = ctrl
            End If

            mTotal += ctrl.MethodAmount

        Next

        ' Set focus to the selected method, if it exists
        If Not IsNothing(objTenderType) Then

            ' Is there a outstanding balance
            If objTenderType.MethodAmount = 0 Then
                objTenderType.MethodAmount = _orderValue - mTotal
            End If

            ' Focus on the element
            objTenderType.Focus()

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Moves focus off whichever field was being edited, provided the panel has any control.
    ''' </summary>
    Private Sub frmPaymentPlan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If pnlTenderTypes.Controls.Count > 0 Then
            pnlTenderTypes.Controls.Item(0).Focus()
        End If

    End Sub

    ''' <summary>
    ''' The new constructor
    ''' </summary>
    ''' <param name="Touchscreen">If set the controls on the form should be enlarged</param>
    Public Sub New(Optional ByVal Touchscreen As Boolean = False)
        'This call is required by the designer.
        InitializeComponent()
        ' Must be set before LoadTheForm, which reads it when creating each tender control.
        _blnTouchscreen = Touchscreen
    End Sub

End Class
End Namespace
