' Same shape as clsComboboxHistory1IncomeComp: a separate type holding one fiscal-year Integer,
' passed through its property with no validation.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistory2IncomeComp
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
