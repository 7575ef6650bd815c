' Holds one fiscal year as an integer; it stays zero until set, and any value is accepted.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistoryIncomeMini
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
