Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

''' <summary>
''' One queued stock line of clInvEntry: what the caller gave (part, location, quantity, line,
''' values and prices), what clInvEntry.Add reads for it (type, kit flags, accounts) and what
''' uCommitJournal works out (on hand, average cost, the ledger amounts and their sides).
''' </summary>
Friend Class clInvEntryLine
    Friend PartNumber As String
    Friend Location As String
    Friend Qty As Decimal
    Friend LineNo As Integer
    Friend MainLineNo As Integer
    Friend Type As mEnums.PL_InvItemType
    Friend AutoBuild As Boolean
    Friend AutoBuildSameLoc As Boolean

    Friend SpecifyValue As Boolean
    Friend SpecifiedValue As Decimal
    Friend BuyUnitCost As Decimal
    Friend SellingPrice As Decimal
    Friend DiscountTax As Boolean
    Friend StandardCost As Decimal
    Friend LastReceivedCost As Decimal
    Friend ZeroStockValue As Boolean
    Friend ReversingDeliveryAdvice As Boolean
    Friend ReturnStock As Boolean

    Friend OnHandQty As Decimal
    Friend OnHandValue As Decimal
    Friend LPPPerStockUnit As Decimal

    Friend RevenueAccount As String
    Friend ExpenseAccount As String
    Friend AssetAccount As String
    Friend VarianceAccount As String
    Friend RevenueAccountIsOperating As Boolean
    Friend ExpenseAccountIsOperating As Boolean
    Friend VarianceAccountIsOperating As Boolean

    Friend AmountRevenue As Decimal
    Friend AmountRevenueIsCredit As Boolean
    Friend AmountExp As Decimal
    Friend AmountExpIsCredit As Boolean
    Friend AmountAsset As Decimal
    Friend AmountAssetIsCredit As Boolean
    Friend AmountVariance As Decimal
    Friend AmountVarianceIsCredit As Boolean
    Friend AmountCOGS As Decimal

    Friend Function IsService() As Boolean
        Return Type = mEnums.PL_InvItemType.Service
    End Function

    Friend Function IsBuyout() As Boolean
        Return Type = mEnums.PL_InvItemType.BuyOut
    End Function
End Class

''' <summary>
''' One queued bin line of clInvEntry: quantity only, moved in or out of one bin (tblInvExtBin).
''' </summary>
Friend Class clInvBinLine
    Friend PartNumber As String
    Friend Location As String
    Friend Qty As Decimal
    Friend LineNo As Integer
    Friend MainLineNo As Integer
    Friend BinId As Long
    Friend Type As mEnums.PL_InvItemType
    Friend AutoBuild As Boolean
    Friend OnHandQty As Decimal

    Friend Function IsService() As Boolean
        Return Type = mEnums.PL_InvItemType.Service
    End Function

    Friend Function IsBuyout() As Boolean
        Return Type = mEnums.PL_InvItemType.BuyOut
    End Function
End Class

End Namespace
