' Represents one payment method on a tender screen: the amount lives in the numeric box, the
' reference in the rich text box, and the shortcut and display name in labels. The remaining
' properties only hold values for the host form to read back. The host reacts through the
' control's events: value changes, focus entry, shortcut keys typed in either input, and the
' cash-guard button, which also passes the current amount. The constructor's touchscreen flag
' decides whether both inputs show a floating touch keyboard.
Imports DevComponents.DotNetBar.Keyboard

Namespace NorreLio.PalladiumEnterprise
Public Class ctrlTenderType

    Public Event MethodAmountChanged(sender As Object, e As EventArgs)
    Public Event MethodShortcutKeyPressed(sender As Object, e As KeyEventArgs)
    Public Event MethodGotFocus(sender As Object, e As EventArgs)
    Public Event MethodCashGaurdSettingClick(sender As Object, e As EventArgs, decAmount As Decimal)
    ''' <summary>
    ''' Entering the amount box tells the host which method has focus. Selecting from position 0
    ''' with a length well past any number's text highlights the whole value, so typing replaces it
    ''' rather than appending.
    ''' </summary>
    Private Sub nudValue_Enter(sender As Object, e As EventArgs) Handles nudValue.Enter
        RaiseEvent MethodGotFocus(Me, e)
        nudValue.Select(0, 1000)
    End Sub

    Private _MethodName As String
    Property MethodName() As String
        Get
            Return _MethodName
        End Get
        Set(ByVal value As String)
            _MethodName = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this also shows or hides the cash-guard button, so the button's visibility always
    ''' follows the flag.
    ''' </summary>
    Private _isCashGuard As Boolean
    Public Property IsCashGuard() As Boolean
        Get
            Return _isCashGuard
        End Get
        Set(value As Boolean)
            _isCashGuard = value
            btnCashGaurdSetting.Visible = _isCashGuard
        End Set
    End Property

    ''' <summary>
    ''' The amount is read from and written to the numeric box itself, so setting it fires
    ''' nudValue_ValueChanged and therefore MethodAmountChanged.
    ''' </summary>
    Property MethodAmount() As Decimal
        Get
            Return nudValue.Value
        End Get 'get value from NumericUpDown control
        Set(ByVal value As Decimal)
            nudValue.Value = value
        End Set
    End Property

    Property MethodShortcutKey() As String
        Get
            Return Me.lblShortcutKey.Text
        End Get 'get shortcut key string
        Set(ByVal value As String)
            Me.lblShortcutKey.Text = value
        End Set
    End Property

    Property MethodReference() As String
        Get
            Return Me.rtbReference.Text
        End Get 'get reference text
        Set(ByVal value As String)
            Me.rtbReference.Text = value
        End Set
    End Property

    Private _IsForeign As Boolean
    Public Property IsForeign() As Boolean
        Get
            Return _IsForeign
        End Get
        Set(ByVal value As Boolean)
            _IsForeign = value
        End Set
    End Property

    Public Property MethodDisplayName() As String
        Get
            Return Me.lblName.Text
        End Get
        Set(ByVal value As String)
            Me.lblName.Text = value
        End Set
    End Property

    Private _ExchangeValue As Decimal
    Public Property ExchangeValue() As Decimal
        Get
            Return _ExchangeValue
        End Get
        Set(ByVal value As Decimal)
            _ExchangeValue = value
        End Set
    End Property

    Private _Currency As String
    Public Property Currency() As String
        Get
            Return _Currency
        End Get
        Set(ByVal value As String)
            _Currency = value
        End Set
    End Property

    Private _MethodAmountF As Decimal
    Public Property MethodAmountF() As Decimal
        Get
            Return _MethodAmountF
        End Get
        Set(ByVal value As Decimal)
            _MethodAmountF = value
        End Set
    End Property

    Private _TempMethodAmountF As Decimal
    Public Property TempMethodAmountF() As Decimal
        Get
            Return _TempMethodAmountF
        End Get
        Set(ByVal value As Decimal)
            _TempMethodAmountF = value
        End Set
    End Property

    Private _TempMethodAmount As Decimal
    Public Property TempMethodAmount() As Decimal
        Get
            Return _TempMethodAmount
        End Get
        Set(ByVal value As Decimal)
            _TempMethodAmount = value
        End Set
    End Property

    Private _method_Account As String
    Public Property MethodAccount() As String
        Get
            Return _method_Account
        End Get
        Set(ByVal value As String)
            _method_Account = value
        End Set
    End Property

    Private _OnAccount As Boolean
    Public Property OnAccount() As Boolean
        Get
            Return _OnAccount
        End Get
        Set(ByVal value As Boolean)
            _OnAccount = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns one less than what was stored: setting 3 reads back 2.
    ''' </summary>
    Private _method_DisplayOrder As Integer
    Public Property MethodDisplayOrder() As Integer
        Get
            Return _method_DisplayOrder - 1
        End Get
        Set(ByVal value As Integer)
            _method_DisplayOrder = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike NudValue_Enabled, this also locks the reference box as read-only when the amount box
    ''' is disabled.
    ''' </summary>
    Public Property Value_Enabled() As Boolean
        Get
            Return nudValue.Enabled
        End Get
        Set(value As Boolean)
            nudValue.Enabled = value
            rtbReference.ReadOnly = Not value
        End Set
    End Property

    Public Property NudValue_Enabled() As Boolean
        Get
            Return nudValue.Enabled
        End Get
        Set(value As Boolean)
            nudValue.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Every change to the amount, whether typed or set through MethodAmount, is forwarded to the
    ''' host.
    ''' </summary>
    Private Sub nudValue_ValueChanged(sender As Object, e As EventArgs) Handles nudValue.ValueChanged
        RaiseEvent MethodAmountChanged(Me, e)
    End Sub

    Private Sub nudValue_KeyDown(sender As Object, e As KeyEventArgs) Handles nudValue.KeyDown
        ' Only the first character of the key name is compared with the first character of the
        ' label. With a label of "F2", pressing F2 gives "F2", and "F" matches "F", so the event
        ' fires; F5 also begins with "F" and matches too.
        If e.KeyCode.ToString().Substring(0, 1) = lblShortcutKey.Text.Substring(0, 1) Then
            RaiseEvent MethodShortcutKeyPressed(Me, e)
        End If
        ' Enter is turned into a Tab keystroke so focus moves on to the next control.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{TAB}")
        End If

        ' Delete resets the amount to zero and reselects it. Handled stops the box's own delete
        ' behaviour from running as well.
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            nudValue.Value = 0
            nudValue.Select(0, 1000)
        End If
    End Sub

    Private Sub rtbReference_KeyDown(sender As Object, e As KeyEventArgs) Handles rtbReference.KeyDown
        If e.KeyCode.ToString().Substring(0, 1) = lblShortcutKey.Text.Substring(0, 1) Then
            RaiseEvent MethodShortcutKeyPressed(Me, e)
        End If
        ' Enter only moves focus while the reference is empty. Handled keeps that Enter out of the
        ' text; once there is text, Enter reaches the box as usual.
        If e.KeyCode = Keys.Enter And rtbReference.Text.Length = 0 Then
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Passing True gives both inputs a floating touch keyboard; the default False turns the touch
    ''' keyboard off for both.
    ''' </summary>
    Public Sub New(Optional ByVal Touchscreen As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If Touchscreen Then
            TouchKeyboard1.SetShowTouchKeyboard(nudValue, TouchKeyboardStyle.Floating)
            TouchKeyboard1.SetShowTouchKeyboard(rtbReference, TouchKeyboardStyle.Floating)
        Else
            TouchKeyboard1.SetShowTouchKeyboard(nudValue, TouchKeyboardStyle.No)
            TouchKeyboard1.SetShowTouchKeyboard(rtbReference, TouchKeyboardStyle.No)
        End If
    End Sub

    ''' <summary>
    ''' If the amount box is left blank when focus leaves, it is refilled with "0.00" so it never
    ''' stays empty.
    ''' </summary>
    Private Sub nudValue_Validated(sender As Object, e As EventArgs) Handles nudValue.Validated
        If nudValue.Text = String.Empty Then
            nudValue.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' The event carries the button as sender, not this control, along with the amount at the
    ''' moment of the click.
    ''' </summary>
    Private Sub btnCashGaurdSetting_Click(sender As Object, e As EventArgs) Handles btnCashGaurdSetting.Click
        RaiseEvent MethodCashGaurdSettingClick(sender, e, MethodAmount)
    End Sub

End Class
End Namespace
