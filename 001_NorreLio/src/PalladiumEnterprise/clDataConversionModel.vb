' Plain property bag grouping a number, amounts, quantity, price, description, tax values and
' flags, with no logic of its own; TaxObject is untyped.
Namespace NorreLio.PalladiumEnterprise
Public Class clDataConversionModel
    Public Property Number As String
    Public Property TaxCode As String
    Public Property Amount As Decimal
    Public Property TaxObject As Object
    Public Property Tax As Decimal
    Public Property Discount As String
    Public Property Qty As Decimal
    Public Property Price As Decimal
    Public Property Description As String
    Public Property IsUseMTV As Boolean
    Public Property MinTaxAmount As Decimal
    Public Property IsDiscountTAX As Boolean
End Class
End Namespace
