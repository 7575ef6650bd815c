' Declares a private Integer enumeration, nested in the partial form class, that names sixty-eight
' consecutive positions from 0 to 67, so the class can refer to positions by name rather than by
' literal number.
Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmSalesDeliveryAdvice
        Inherits Form

        ''' <summary>
        ''' Being Private and nested, it is reachable only from code within this class, including
        ''' its other partial declarations; a member widens to Integer without a cast.
        ''' </summary>
        Private Enum FlxSalesDeliveryAdviceCols As Integer
            ''' <summary>
            ''' Col0 takes position 0, so Number starts at 1.
            ''' </summary>
            Col0 = 0
            Number = 1
            Description = 2
            Location = 3
            Qty = 4
            RemainQty = 5
            BinCode = 6
            Unit = 7
            SellStockQty = 8
            UnitInvisible = 9
            Price = 10
            Discount = 11
            TaxCode = 12
            Tax = 13
            Amount = 14
            TaxObject = 15
            SellFromStock = 16
            OriSOQtyStock = 17
            RemainOnSOStock = 18
            ItemType = 19
            InvField1 = 20
            InvField2 = 21
            InvField3 = 22
            InvField4 = 23
            InvField5 = 24
            InvField6 = 25
            LineField1 = 26
            LineField2 = 27
            LineField3 = 28
            LineField4 = 29
            LineField5 = 30
            LineField6 = 31
            LineField7 = 32
            LineField8 = 33
            LineField9 = 34
            LineField10 = 35
            LineField11 = 36
            LineField12 = 37
            ProjectName = 38
            SerialLot = 39
            InventorySerialType = 40
            DiscountInvisible = 41
            DiscountF = 42
            DiscountTax = 43
            OrigQty = 44
            SalesPerson = 45
            ItemWeight = 46
            VolumetricWeight = 47
            UnitOfMeasurementWeight = 48
            BitContainerItem = 49
            DelCost = 50
            BillingMethod = 51
            DimensionProfile = 52
            DimensionGUID = 53
            SerialDimensionFlag = 54
            Cost = 55
            UidTransactionFieldID = 56
            ExtendedDescription = 57
            ContainerItemGUID = 58
            BinId = 59
            RowId = 60
            OldQty = 61
            OldLocation = 62
            BinLocation = 63
            BitFromGRV = 64
            StrGRVDocNum = 65
            IntGRVLineNo = 66
            ''' <summary>
            ''' Values are explicit and VB accepts duplicate enum values, so a member inserted
            ''' without renumbering the later ones would silently share a position; IntSOLineNum at
            ''' 67 is the highest.
            ''' </summary>
            IntSOLineNum = 67
        End Enum

    End Class

End Namespace
