Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucROEAutoUpdateSchedule (the days and time a currency's exchange rate is updated,
''' and Update now) for the currency strCurrency; its OK and Cancel buttons close the dialog with
''' that result.
''' </summary>
Public Class frmCurrencyExchangeAutoUpdate

    ''' <summary>The currency whose rate to the home currency Update now fetches and records.</summary>
    Public strCurrency As String

    Public Sub New(ByVal strCurrency As String)
        InitializeComponent()
        Me.strCurrency = strCurrency
        Me.Text = "Exchange Rate Auto Update - " & strCurrency
    End Sub
End Class
End Namespace
