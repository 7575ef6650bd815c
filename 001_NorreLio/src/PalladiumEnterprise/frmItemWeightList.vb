' Holds one part's number, description, weight, volumetric figure and unit.
Namespace NorreLio.PalladiumEnterprise
Public Class frmItemWeightList
    Public partNumber As String
    Public partDescription As String
    Public Weight As Decimal
    Public Volumetric As Decimal
    Public Unit As String
End Class
End Namespace
