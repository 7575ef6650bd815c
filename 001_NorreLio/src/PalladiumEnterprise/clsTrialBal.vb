' Two plain data holders: one carries a currency name string, the other a fiscal year integer.
Imports System.Windows.Forms.Form
Imports DevComponents.DotNetBar
Imports System.Reflection.Assembly
Imports System.Management
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class clsComboboxCurrencyTrialBal

    Public Property strCurrName() As String
End Class
Public Class clsComboboxHistoryTrialBal
    ''' <summary>
    ''' Reads zero until assigned.
    ''' </summary>
    Public Property intFiscalYr() As Integer

End Class
End Namespace
