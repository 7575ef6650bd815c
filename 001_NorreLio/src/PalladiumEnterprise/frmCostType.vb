Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucCostType (code, description, unit of measure, inactive); its OK and Cancel
''' buttons close the dialog with that result.
''' </summary>
Public Class frmCostType
End Class
End Namespace
