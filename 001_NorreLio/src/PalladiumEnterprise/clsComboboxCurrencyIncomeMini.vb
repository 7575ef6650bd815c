' Holds one currency name string; the property reads and writes the private field directly, with
' no checks or defaults.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyIncomeMini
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
