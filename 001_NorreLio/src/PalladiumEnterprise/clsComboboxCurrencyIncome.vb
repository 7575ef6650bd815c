' Wraps one String in a read-write property with no checks; an unset instance returns Nothing, the
' field default.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyIncome

    Private _strCurrName As String
    Public Property strCurrName() As String
        Get
            Return _strCurrName
        End Get
        Set(ByVal value As String)
            _strCurrName = value
        End Set
    End Property

End Class
End Namespace
