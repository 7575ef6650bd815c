Namespace NorreLio.PalladiumEnterprise
''' <summary>A price list's settings as the purchase, price-list and job-close forms read them to reprice an item.</summary>
Public Class ClPricelistDetails
    Public Pricelist As String
    Public PricelistType As Integer
    Public SellingPrice As Decimal
    Public MarkupPer As Decimal
    Public RoundPrice As Integer
    Public IsUpdateSellingPrice As Boolean
    Public IsOnlySellingPriceIncrease As Boolean
    Public SellFromStock As Decimal
    Public PriceBaseId As Guid
    Public IsPriceIncl As Boolean
    Public TaxRate As Decimal
    Public uidLinkPricelisId As Guid
End Class
End Namespace
