Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Dialog around ucDisposalMethod (code, description, inactive); its OK and Cancel buttons close
''' the dialog with that result.
''' </summary>
Public Class frmDisposalMethod
End Class
End Namespace
