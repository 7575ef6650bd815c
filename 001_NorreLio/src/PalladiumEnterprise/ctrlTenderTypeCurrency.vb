' Holds per-currency figures for a tender screen: a currency code, a caption, an exchange value
' and a foreign flag, all kept only as fields. Of these properties, only TotalDueText also writes
' to a control on screen.
Namespace NorreLio.PalladiumEnterprise
Public Class ctrlTenderTypeCurrency
    Private _CurrencyCode As String
    Public Property CurrencyCode() As String
        Get
            Return _CurrencyCode
        End Get
        Set(ByVal value As String)
            _CurrencyCode = value
        End Set
    End Property

    Private _TotalDueLabel As String
    Public Property TotalDueLabel() As String
        Get
            Return _TotalDueLabel
        End Get
        Set(ByVal value As String)
            _TotalDueLabel = value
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

    Private _IsForign As Boolean
    Public Property IsForign() As Boolean
        Get
            Return _IsForign
        End Get
        Set(ByVal value As Boolean)
            _IsForign = value
        End Set
    End Property
    Private _totalDueText As String
    Public Property TotalDueText() As String
        Get
            Return _totalDueText
        End Get
        Set(ByVal value As String)
            ' The text is copied into lblAmount at the moment it is set, so the label always shows
            ' the last value assigned.
            _totalDueText = value
            Me.lblAmount.Text = _totalDueText
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
End Namespace
