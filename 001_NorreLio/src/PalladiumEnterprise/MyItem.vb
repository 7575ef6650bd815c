Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A department in the departmental report setups' department lists (ucRptListIncomeDept,
''' ucRptListBudgetsDept, ucRptGLGeneralDpt): its number and name, the grids' Id and Name columns.
''' </summary>
Public Class MyItem
    Public Property Id As Integer
    Public Property Name As String
End Class
End Namespace
