' Holds one fiscal year in an auto-implemented integer property, which is zero until assigned and
' accepts any integer.
Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxHistoryBalSheet

    Public Property intFiscalYr() As Integer

End Class
End Namespace
