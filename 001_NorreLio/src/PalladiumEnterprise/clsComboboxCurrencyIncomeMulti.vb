' Wraps one currency name string in a read-write property with no validation.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyIncomeMulti
    Private _strCurrName As String
    Public Property strCurrName() As String
        Get
            Return _strCurrName
        End Get
        Set(ByVal value As String)
            ' Stores any value as given, Nothing and empty strings included.
            _strCurrName = value
        End Set
    End Property

End Class
End Namespace
