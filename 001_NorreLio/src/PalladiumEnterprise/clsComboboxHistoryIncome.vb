' Wraps one Integer in a read-write property with no range check; an unset instance returns 0, the
' Integer default.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistoryIncome

    Private _intFiscalYr As Integer
    Public Property intFiscalYr() As Integer
        Get
            Return _intFiscalYr
        End Get
        Set(ByVal value As Integer)
            _intFiscalYr = value
        End Set
    End Property


End Class
End Namespace
