' Wraps one currency-name string in a read-write property that stores and returns any value,
' including Nothing, unchanged and unchecked.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyIncomeComp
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
