Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One line of the weights list that the sales, delivery and contract-billing forms build and
''' frmItemWeight shows: the item, its unit, and its weight and volumetric weight.
''' </summary>
Public Class frmItemWeightList
    Public partNumber As String
    Public partDescription As String
    Public Unit As String
    Public Weight As Decimal
    Public Volumetric As Decimal
End Class
End Namespace
