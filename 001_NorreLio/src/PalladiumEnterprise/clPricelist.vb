' Groups the fixed strings and numeric codes used for price lists. The strings are the price-level
' type and direction labels and the validation message texts. The enums cover the price list type,
' the by-item mode and the validation kind.
Namespace NorreLio.PalladiumEnterprise
Friend NotInheritable Class clPricelist
    Public Const PriceLevelType_PerItem As String = "Per Item"
    Public Const PriceLevelType_Fixed As String = "Fixed %"
    Public Const PriceLevelWillBe_Increase As String = "Increase"
    Public Const PriceLevelWillBe_Decrease As String = "Decrease"
    Public Const ValidationMsgPriceLevelForPerItem As String = "Select Price Level for the Selected Items."
    Public Const ValidationMsgMarkupPriceForPerItem As String = "Enter Markup On Cost % for Selected Items."
    Public Const ValidationMsgBothPricelevelAndMarkupForPerItem As String = "Select Price Level and Enter Markup On Cost % for Selected Items."
    Public Const ValidationMsgMarkupPriceForFixedPer As String = "Enter Markup On Cost %."
    Public Const ValidationException As String = "Validation Exception"

    ''' <summary>
    ''' PricelistType is the only enum here that starts at 0, for Standard. The other two start at
    ''' 1, so a 0 stored for them matches no member.
    ''' </summary>
    Public Enum PricelistType
        Standard = 0
        MakupOnCostByCategory = 1
        MarkupOnCostByItem = 2
        LinkToOtherPriceListByCategory = 3
        LinkToOtherPriceListByItem = 4
    End Enum
    Public Enum PricelistByItemType
        SpecificItemsPricePerItem = 1
        SpecificItemsFixedPer = 2
        AllItemsPricePerItem = 3
        AllItemsFixedPer = 4
    End Enum
    Public Enum ValidatoionType
        PriceLevel = 1
        MarkupPrice = 2
    End Enum
End Class
End Namespace
