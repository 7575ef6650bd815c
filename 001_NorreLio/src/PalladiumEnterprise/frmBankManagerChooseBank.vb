Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The dialog around ucBankManagerChooseBank: the bank (or custom layout) whose statement format
''' the import reads. The control sets the choice here; the import reads it after OK.
''' </summary>
Public Class frmBankManagerChooseBank
    ''' <summary>The bank or layout chosen in the list.</summary>
    Friend strSelectedBank As String = ""
    ''' <summary>True when the choice is a custom layout (tblImportLayout), not a built-in bank.</summary>
    Friend blnIsCustomLayout As Boolean = False
End Class
End Namespace
