' A modal payment dialog splits an order amount across cash, cheque, credit card, gift coupon and
' account boxes, enables only the permitted tenders, and keeps a running tendered sum in
' decPayTotal. The constructor stores the permissions, the order amount and the preferred tender.
' Load applies them, sets numeric bounds for a sale or a refund, and queues a function key that
' fills the preferred box. Entering a box fills it with the unpaid remainder, and every value
' change recomputes the sum through CalcTotals. OK and Cancel only set DialogResult and close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSSalesPayment


    Dim TenderType As String
    Dim TotalOrderAmount As Decimal
    ''' <summary>
    ''' Sum of the five tender boxes as last computed by CalcTotals; it is Friend so other code in
    ''' the assembly can read the amount tendered.
    ''' </summary>
    Friend decPayTotal As Decimal

    Dim POSAllowChequeSales As Boolean
    Dim POSAllowCreditCardSales As Boolean
    Dim POSAllowGiftCouponSales As Boolean
    Dim POSAllowAcctSales As Boolean


    ''' <summary>
    ''' The four flags decide which boxes Load leaves enabled. OrderAmount may be negative for a
    ''' refund, and CustTenderType chooses the function key that Load sends.
    ''' </summary>
    Sub New(ByVal Cheque As Boolean, ByVal CC As Boolean, ByVal GC As Boolean, ByVal Account As Boolean, OrderAmount As Decimal, ByVal CustTenderType As String)
        MyBase.New()
        Me.InitializeComponent()

        POSAllowChequeSales = Cheque
        POSAllowCreditCardSales = CC
        POSAllowGiftCouponSales = GC
        POSAllowAcctSales = Account


        TotalOrderAmount = OrderAmount
        TenderType = CustTenderType

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1 to F5 each put the whole order amount into one box, after zeroing the others so the
    ''' amount is not counted twice. A disabled box ignores its key, and Select(0, 1000) highlights
    ''' the text so typing replaces it.
    ''' </summary>
    Private Sub frmPOSSalesPayment_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            If nudCash.Enabled Then
                NudsClear()
                nudCash.Value = TotalOrderAmount
                nudCash.Select(0, 1000)
                nudCash.Focus()
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            If nudCheque.Enabled Then
                NudsClear()
                nudCheque.Value = TotalOrderAmount
                nudCheque.Select(0, 1000)
                nudCheque.Focus()
            End If

        ElseIf e.KeyCode = Keys.F3 Then
            If nudCreditCard.Enabled Then
                NudsClear()
                nudCreditCard.Value = TotalOrderAmount
                nudCreditCard.Select(0, 1000)
                nudCreditCard.Focus()
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If nudGiftCoupon.Enabled Then
                NudsClear()
                nudGiftCoupon.Value = TotalOrderAmount
                nudGiftCoupon.Select(0, 1000)
                nudGiftCoupon.Focus()
            End If
        ElseIf e.KeyCode = Keys.F5 Then
            If nudAccount.Enabled Then
                NudsClear()
                nudAccount.Value = TotalOrderAmount
                nudAccount.Select(0, 1000)
                nudAccount.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each assignment that changes a value fires that box's ValueChanged and so CalcTotals, which
    ''' leaves decPayTotal at 0 once all five are cleared.
    ''' </summary>
    Private Sub NudsClear()
        nudCash.Value = 0
        nudCheque.Value = 0
        nudCreditCard.Value = 0
        nudGiftCoupon.Value = 0
        nudAccount.Value = 0
    End Sub

    Private Sub frmSalesPayment_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        lblCk.Text = PL_NameCheque & ":"


        ' A disallowed tender is zeroed and taken out of the tab order, so it cannot carry part of
        ' the payment.
        If POSAllowChequeSales = False Then
            nudCheque.Value = 0
            nudCheque.Enabled = False
            nudCheque.TabStop = False
        End If

        If POSAllowCreditCardSales = False Then
            nudCreditCard.Value = 0
            nudCreditCard.Enabled = False
            nudCreditCard.TabStop = False
        End If

        If POSAllowGiftCouponSales = False Then
            nudGiftCoupon.Value = 0
            nudGiftCoupon.Enabled = False
            nudGiftCoupon.TabStop = False
        End If


        If POSAllowAcctSales = False Then
            nudAccount.Value = 0
            nudAccount.Enabled = False
            nudAccount.TabStop = False
        End If

        ' For a sale, the account part cannot exceed the order: an order of 50 caps nudAccount at
        ' 50. For a refund every box is limited to zero or below, and the account part cannot go
        ' below the order: an order of -30 gives nudAccount a range of -30 to 0.
        If TotalOrderAmount >= 0 Then
            nudAccount.Maximum = TotalOrderAmount
        Else
            nudCash.Minimum = -100000000000D
            nudCash.Maximum = 0
            nudCheque.Minimum = -100000000000D
            nudCheque.Maximum = 0
            nudCreditCard.Minimum = -100000000000D
            nudCreditCard.Maximum = 0
            nudGiftCoupon.Minimum = -100000000000D
            nudGiftCoupon.Maximum = 0
            nudAccount.Minimum = TotalOrderAmount
            nudAccount.Maximum = 0
        End If

        ' SendKeys queues the key, so it reaches KeyDown after Load has returned and the bounds
        ' above are in place. Any other tender type falls back to F1 (cash), and no tender type
        ' here maps to F4.
        If TenderType = "Cash" Then
            SendKeys.Send("{F1}")
        ElseIf TenderType = PL_NameCheque Then
            SendKeys.Send("{F2}")
        ElseIf TenderType = "Credit Card" Then
            SendKeys.Send("{F3}")
        ElseIf TenderType = "On Account" Then
            SendKeys.Send("{F5}")
        Else
            SendKeys.Send("{F1}")
        End If
        ' Sets the tendered label before the queued key fills a box.
        CalcTotals()

        Dim DpiX As Integer
        Dim DpiY As Integer

        ' Fonts are resized only when the horizontal DPI lies strictly between 100 and 125, for
        ' example 120. The call passes an empty font list.
        Using OGraph_check As Graphics = Me.CreateGraphics
            DpiX = CInt(OGraph_check.DpiX)
            DpiY = CInt(OGraph_check.DpiY)
        End Using


        If (DpiX > 100 And DpiX < 125) = True Then
            Dim fonts As New List(Of String)
            Dim oFontResize As New FontResize

            FontResize.ChangeFontSize(Me, fonts)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the sum from zero on each call rather than adjusting it, so the order of calls does
    ''' not matter. Any exception shows the error and closes the dialog as Cancel.
    ''' </summary>
    Friend Sub CalcTotals()

        decPayTotal = 0

        Try

            decPayTotal += nudAccount.Value
            decPayTotal += nudCash.Value
            decPayTotal += nudCheque.Value
            decPayTotal += nudCreditCard.Value
            decPayTotal += nudGiftCoupon.Value

            lblTendered.Text = "Tendered: " & oCurrencyFormat.FormatNumberToCurrency(decPayTotal, PL_HomeCurrencyCode)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Acts only when account sales are allowed. It recalculates first so decPayTotal reflects the
    ''' other boxes, then fills an empty box with the shortfall. For example, an order of 100 with
    ''' 60 cash puts 40 here. For a refund of -30 with -10 cash, -10 &gt; -30, so -20 is filled.
    ''' </summary>
    Private Sub nudAccount_Enter(sender As Object, e As EventArgs) Handles nudAccount.Enter

        If POSAllowAcctSales = True Then
            CalcTotals()

            If TotalOrderAmount >= 0 Then
                If nudAccount.Value = 0 And decPayTotal < TotalOrderAmount Then
                    nudAccount.Value = TotalOrderAmount - decPayTotal
                End If
            Else
                If nudAccount.Value = 0 And decPayTotal > TotalOrderAmount Then
                    nudAccount.Value = TotalOrderAmount - decPayTotal
                End If
            End If

            nudAccount.Select(0, 1000)
        End If
    End Sub

    ''' <summary>
    ''' Same remainder fill as the account box but without a permission check, because a disabled
    ''' control cannot take focus. The assignment fires ValueChanged, which brings decPayTotal up to
    ''' date.
    ''' </summary>
    Private Sub nudCash_Enter(sender As Object, e As EventArgs) Handles nudCash.Enter

        CalcTotals()

        If TotalOrderAmount >= 0 Then
            If nudCash.Value = 0 And decPayTotal < TotalOrderAmount Then
                nudCash.Value = TotalOrderAmount - decPayTotal
            End If
        Else
            If nudCash.Value = 0 And decPayTotal > TotalOrderAmount Then
                nudCash.Value = TotalOrderAmount - decPayTotal
            End If
        End If

        nudCash.Select(0, 1000)


    End Sub
    ''' <summary>
    ''' Cheque version of the remainder fill. In a refund, the box already holds zero or less
    ''' because of its bounds.
    ''' </summary>
    Private Sub nudCheque_Enter(sender As Object, e As EventArgs) Handles nudCheque.Enter

        CalcTotals()

        If TotalOrderAmount >= 0 Then
            If nudCheque.Value = 0 And decPayTotal < TotalOrderAmount Then
                nudCheque.Value = TotalOrderAmount - decPayTotal
            End If
        Else
            If nudCheque.Value = 0 And decPayTotal > TotalOrderAmount Then
                nudCheque.Value = TotalOrderAmount - decPayTotal
            End If
        End If

        nudCheque.Select(0, 1000)


    End Sub

    ''' <summary>
    ''' Credit card version of the remainder fill, using the same sign rules for a sale and a
    ''' refund.
    ''' </summary>
    Private Sub nudCreditCard_Enter(sender As Object, e As EventArgs) Handles nudCreditCard.Enter

        CalcTotals()

        If TotalOrderAmount >= 0 Then
            If nudCreditCard.Value = 0 And decPayTotal < TotalOrderAmount Then
                nudCreditCard.Value = TotalOrderAmount - decPayTotal
            End If
        Else
            If nudCreditCard.Value = 0 And decPayTotal > TotalOrderAmount Then
                nudCreditCard.Value = TotalOrderAmount - decPayTotal
            End If
        End If

        nudCreditCard.Select(0, 1000)

    End Sub

    ''' <summary>
    ''' Gift coupon version of the remainder fill. Only Enter or F4 fills this box, since no tender
    ''' type preselects it.
    ''' </summary>
    Private Sub nudGiftCoupon_Enter(sender As Object, e As EventArgs) Handles nudGiftCoupon.Enter

        CalcTotals()

        If TotalOrderAmount >= 0 Then
            If nudGiftCoupon.Value = 0 And decPayTotal < TotalOrderAmount Then
                nudGiftCoupon.Value = TotalOrderAmount - decPayTotal
            End If
        Else
            If nudGiftCoupon.Value = 0 And decPayTotal > TotalOrderAmount Then
                nudGiftCoupon.Value = TotalOrderAmount - decPayTotal
            End If
        End If

        nudGiftCoupon.Select(0, 1000)

    End Sub

    ''' <summary>
    ''' Each ValueChanged handler keeps decPayTotal and the tendered label in step with what the
    ''' user types.
    ''' </summary>
    Private Sub nudCash_ValueChanged(sender As Object, e As EventArgs) Handles nudCash.ValueChanged
        CalcTotals()
    End Sub

    Private Sub nudCheque_ValueChanged(sender As Object, e As EventArgs) Handles nudCheque.ValueChanged
        CalcTotals()
    End Sub

    Private Sub nudCreditCard_ValueChanged(sender As Object, e As EventArgs) Handles nudCreditCard.ValueChanged
        CalcTotals()
    End Sub

    Private Sub nudGiftCoupon_ValueChanged(sender As Object, e As EventArgs) Handles nudGiftCoupon.ValueChanged
        CalcTotals()
    End Sub

    Private Sub nudAccount_ValueChanged(sender As Object, e As EventArgs) Handles nudAccount.ValueChanged
        CalcTotals()
    End Sub
End Class
End Namespace
