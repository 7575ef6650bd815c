' Wraps one fiscal year integer in a read-write property with no validation.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistoryIncomeMulti
    Private _intFiscalYr As Integer
    Public Property intFiscalYr() As Integer
        Get
            Return _intFiscalYr
        End Get
        Set(ByVal value As Integer)
            ' Accepts any Integer; it reads zero until a value is set.
            _intFiscalYr = value
        End Set
    End Property

End Class
End Namespace
