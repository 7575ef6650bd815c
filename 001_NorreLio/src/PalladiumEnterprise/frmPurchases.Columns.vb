Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    ''' <summary>
    ''' The item grid's columns by position, under the names the conversion of several orders
    ''' gives them; the single-document loader fills the same positions from the same
    ''' tblOrderDocPDT fields (for example 1 strPartNumber, 10 decEaIncTax, 60 intLineNo).
    ''' </summary>
    Private Enum GridColumn
        NumCol = 0
        PartNumber = 1
        Description = 2
        LocationID = 3
        UnitQty = 4
        Unit = 7
        StockQty = 8
        StockUnit = 9
        UnitPrice = 10
        DiscPerc = 11
        TaxCodes = 12
        TaxAmount = 13
        Total = 14
        TaxSummary = 15
        BuyToStock = 16
        StockUnitQty = 17
        StockRemainQty = 18
        LastCostPerUnit = 19
        CostOnPO = 20
        UseLPPOnPO = 21
        intType = 22
        OptionalField1 = 23
        OptionalField2 = 24
        OptionalField3 = 25
        OptionalField4 = 26
        OptionalField5 = 27
        OptionalField6 = 28
        LineField1 = 29
        LineField2 = 30
        LineField3 = 31
        LineField4 = 32
        LineField5 = 33
        LineField6 = 34
        LineField7 = 35
        LineField8 = 36
        LineField9 = 37
        LineField10 = 38
        LineField11 = 39
        LineField12 = 40
        DiscAmt = 42
        FromErrorOnQV = 43
        SQDocNumber = 44
        CustName = 45
        Project = 46
        SerialNumbers = 47
        POSerialStatus = 48
        ImageStatus = 49
        LineExtendedDesc = 50
        ItemWeight = 51
        VolumetricWeight = 52
        UnitOfMeasure = 53
        ConvertFromPORQ = 54
        ProCode = 55
        LineDimGUID = 56
        HasSerialGrid = 57
        UniqueTransactionFieldID = 58
        LineNumber = 60
    End Enum
    ''' <summary>
    ''' The columns the discount line fills, by the same positions (1 item, 2 description, 3
    ''' location, 4 quantity, 8 stock quantity, 10 unit price, 12 tax code, 13 tax, 14 total); the
    ''' flag marking the discount or promotion line is kept after the named columns.
    ''' </summary>
    Private Enum FC
        Code = 1
        Description = 2
        Location = 3
        Qty = 4
        QtyReceived = 8
        NetAmount = 10
        VatCode = 12
        VatAmount = 13
        Total = 14
        IsDiscountLineOrPromotion = 70
    End Enum

    ''' <summary>
    ''' The columns the bin assignment reads: the line's bins (5 codes, 59 ids), the row id its bin
    ''' entries are matched by (60), the quantity and location they were assigned for (61, 62),
    ''' the chosen bin (63), the serial flag (57), the order it came from (54) and its quick-view
    ''' status (43).
    ''' </summary>
    Private Enum FPOCIndex
        PartNumber = 1
        Location = 3
        Qty = 4
        BinAssigned = 5
        BinAssignedQVStatus = 43
        OrderNumber = 54
        HasSerial = 57
        BinAssignedId = 59
        LocationNameisAvail = 60
        BinAssignedQty = 61
        BinSelected = 62
        LocationName = 63
    End Enum
    ''' <summary>
    ''' The document type an authorisation is tracked under (clAuthTrack.DocType, an AuthType
    ''' number): a purchase line, also when it comes from a requisition turned into an order.
    ''' </summary>
    Private Enum DocType
        Purchases = mEntEnums.AuthType.Purchases
        RQPO = mEntEnums.AuthType.Purchases
    End Enum

    ''' <summary>tblPricelists.intPricelistType, as the job close reads the same lists (0 to 4).</summary>
    Private Enum PriceListType
        ManualPricelist = 0
        OurListPricelist = 1
        OurListDetailPricelist = 2
        LinkedPricelist = 3
        LinkedDetailPricelist = 4
    End Enum

    ''' <summary>
    ''' tblPricelists.intPriceListType of a list marked up on cost (1, PriceListType.OurListPricelist):
    ''' its prices are in the home currency, so a foreign vendor is not offered it, as frmSales and
    ''' the customer card treat it for a foreign customer.
    ''' </summary>
    Private Enum PriceListTp
        Currency = PriceListType.OurListPricelist
    End Enum

    ''' <summary>tblPricelistsItemsMaster.intType of the lists marked up by item (the queries' @SqlType2, @SqlType4).</summary>
    Private Enum PricelistItemType
        ItemCode = 2
        SupplierItemNumber = 4
    End Enum

    ''' <summary>tblPricelists.intRoundPrices, as the job close rounds by it.</summary>
    Private Enum PricelistRoundPriceEnum
        Natural = 0
        FivecentDivision = 1
        TwoDecimals = 2
        ThreeDecimals = 3
        HalfDollarDivision = 4
    End Enum
End Class
End Namespace
