Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucAssetType (code, description, GL accounts, the five depreciation methods);
''' its OK and Cancel buttons close the dialog with that result.
''' </summary>
Public Class frmAssetType
End Class
End Namespace
