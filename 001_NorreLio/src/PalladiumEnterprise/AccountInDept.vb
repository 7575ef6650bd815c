Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' An account of the chosen department in the departmental general ledger setup
''' (ucRptGLGeneralDpt): its number and description, the account grid's Account and Description
''' columns.
''' </summary>
Public Class AccountInDept
    Public Property Account As String
    Public Property Description As String
End Class
End Namespace
