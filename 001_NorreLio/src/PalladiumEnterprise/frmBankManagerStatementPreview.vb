Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagerStatementPreview: the imported statement's lines with their
''' mappings, split and deleted before they go to the bank manager (OK) or not (Cancel).
''' </summary>
Public Class frmBankManagerStatementPreview
End Class
End Namespace
