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
End Class
End Namespace
