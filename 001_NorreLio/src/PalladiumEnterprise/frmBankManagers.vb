Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagers: the saved bank manager documents, one to open.
''' </summary>
Public Class frmBankManagers
End Class
End Namespace
