Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The tick column of the contract billing run's grid (winProcessContractBilling): the field name of
''' its unbound "Select" column.
''' </summary>
Friend Class SelectAllColumn
    Public Const ColumnFieldName As String = "Selected"
End Class
End Namespace
