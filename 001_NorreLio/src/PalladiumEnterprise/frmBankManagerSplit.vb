Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagerSplit: one statement line split over several lines (accounts,
''' amounts), which the preview puts in its place after OK.
''' </summary>
Public Class frmBankManagerSplit
End Class
End Namespace
