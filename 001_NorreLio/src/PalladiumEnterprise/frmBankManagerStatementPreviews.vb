Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagerStatementPreviews: the statements imported in a period, one to
''' open again or a new import.
''' </summary>
Public Class frmBankManagerStatementPreviews
End Class
End Namespace
