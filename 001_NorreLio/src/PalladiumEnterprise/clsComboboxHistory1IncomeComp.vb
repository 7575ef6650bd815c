' Wraps one integer fiscal year in a read-write property; any Integer, including zero or
' negatives, is stored unchanged with no range check.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistory1IncomeComp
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
