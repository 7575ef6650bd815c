Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucDepreciationMethod (code, description, calculation method, percentages,
''' years); its OK and Cancel buttons close the dialog with that result.
''' </summary>
Public Class frmDepreciationMethod
End Class
End Namespace
