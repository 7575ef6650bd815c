Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagerMapping (one mapping rule: name, document and account type,
''' account, comment, tax code, priority); ucBankManagerMappings and the statement preview fill it
''' and read its result.
''' </summary>
Public Class frmBankManagerMapping
End Class
End Namespace
