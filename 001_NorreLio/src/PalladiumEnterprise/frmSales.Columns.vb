Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    ' The item grid has one layout, SalesGridCols (frmSales.61). The parts of this form name its
    ' columns in several ways (COL_ constants, ColIndex, SalesColumnNo, PL_FlexColumns, GridProp,
    ' mCols); each name below is the SalesGridCols column that holds what its readers put there.

    Private Const COL_PARTNO As Integer = SalesGridCols.Number
    Private Const COL_DESC As Integer = SalesGridCols.Description
    Private Const COL_STORAGE_BIN As Integer = SalesGridCols.Location
    Private Const COL_QTY As Integer = SalesGridCols.Qty
    Private Const COL_UNIT As Integer = SalesGridCols.Unit
    Private Const COL_SEL_PRICE As Integer = SalesGridCols.Price
    Private Const COL_DISC_PERC As Integer = SalesGridCols.Discount
    Private Const COL_LINE_MARGIN_PERC As Integer = SalesGridCols.Margin
    Private Const COL_TAX_CODE As Integer = SalesGridCols.TaxCode
    Private Const COL_TAX_AMT As Integer = SalesGridCols.Tax
    Private Const COL_TOT_EXCL As Integer = SalesGridCols.Amount
    Private Const COL_TAX_LINE As Integer = SalesGridCols.TaxOject
    Private Const COL_TYPE As Integer = SalesGridCols.Type
    Private Const COL_ALLOW_PRICE_CHG As Integer = SalesGridCols.AllowChgPrice
    Private Const COL_USER_DEFINED_1 As Integer = SalesGridCols.Inv1
    Private Const COL_USER_DEFINED_2 As Integer = SalesGridCols.Inv2
    Private Const COL_USER_DEFINED_3 As Integer = SalesGridCols.Inv3
    Private Const COL_USER_DEFINED_4 As Integer = SalesGridCols.Inv4
    Private Const COL_USER_DEFINED_5 As Integer = SalesGridCols.Inv5
    Private Const COL_USER_DEFINED_6 As Integer = SalesGridCols.Inv6
    Private Const COL_DISC_PERC_BACKUP As Integer = SalesGridCols.OrigDiscount
    Private Const COL_DISC_AMT As Integer = SalesGridCols.DiscountInvisible
    Private Const COL_DOC_QTY As Integer = SalesGridCols.StockQty
    Private Const COL_UNIT_BACKUP As Integer = SalesGridCols.StockUnit
    Private Const COL_INV_QTY As Integer = SalesGridCols.OrigSOQtyStock
    ' The serial flag (43) and its status text ("Unassigned", 42), as the record's serial check and the loads read them.
    Private Const COL_SERIAL_NUMBER As Integer = SalesGridCols.InventorySerialNumber
    Private Const COL_SERIAL_NUMBER_BACKUP As Integer = SalesGridCols.SerialLot
    Private Const COL_SEL_PRICE_BACKUP As Integer = SalesGridCols.OrigPrice
    Private Const COL_UNIT_MULTIPLIER As Integer = SalesGridCols.SellFromStock
    Private Const COL_REMAINING_QTY As Integer = SalesGridCols.RemainOnSOStock
    Private Const COL_UNIT_COST As Integer = SalesGridCols.Cost
    Private Const COL_QTY_BACKUP_SO As Integer = SalesGridCols.OrigQtyRemain
    Private Const COL_IMAGE_COUNT As Integer = SalesGridCols.ImageCount
    Private Const COL_SALES_PERSON As Integer = SalesGridCols.SalesPerson
    Private Const COL_SERIAL_ROW_TO_ID As Integer = SalesGridCols.DimensionGUID
    Private Const COL_SALES_PERSON_BACKUP As Integer = SalesGridCols.PreviousSalesPerson
    Private Const COL_LINK_FROM As Integer = SalesGridCols.BitSOToSI
    Private Const COL_MARGIN_BELOW_MIN As Integer = SalesGridCols.MarginOverride
    Private Const COL_WEIGHT_CL As Integer = SalesGridCols.ItemWeight
    Private Const COL_VOLUMETRIC_CL As Integer = SalesGridCols.VolumetricWeight
    Private Const COL_UOM As Integer = SalesGridCols.UnitOfMeasureWeight
    Private Const COL_HAS_UPSELL_ITEMS As Integer = SalesGridCols.BitUpSellItemLaunched
    Private Const COL_COMP_MAT_COST_PRICE As Integer = SalesGridCols.bitAutobuild
    Private Const intId As Integer = SalesGridCols.RowId

    ' The requisition conversion's names (frmSales.41) for the same columns.
    Private Const strPartNumberCol As Integer = SalesGridCols.Number
    Private Const strPartDescCol As Integer = SalesGridCols.Description
    Private Const strLocationCol As Integer = SalesGridCols.Location
    Private Const strOrigLocationCol As Integer = SalesGridCols.OldLocation
    Private Const strBinCodeCol As Integer = SalesGridCols.BinCode
    Private Const lngBinIdCol As Integer = SalesGridCols.BinId
    Private Const decQtyCol As Integer = SalesGridCols.Qty
    Private Const strUnitofMeasureCol As Integer = SalesGridCols.Unit
    Private Const strStockUnitCol As Integer = SalesGridCols.StockUnit
    Private Const intPartTypeCol As Integer = SalesGridCols.Type
    Private Const strAccountENCol As Integer = SalesGridCols.ProjectName
    Private Const strPartExtendedDescCol As Integer = SalesGridCols.ExtendedDescription
    Private Const strDimProCodeCol As Integer = SalesGridCols.DimensionProfile
    Private Const guiLineGuidCol As Integer = SalesGridCols.DimensionGUID
    Private Const decMARGINPercentageCol As Integer = SalesGridCols.Margin
    Private Const decSellFromStockCol As Integer = SalesGridCols.SellFromStock
    Private Const blnAllowPriceChgCol As Integer = SalesGridCols.AllowChgPrice
    Private Const internalImagesCol As Integer = SalesGridCols.ImageCount
    Private Const isAutoBuildCol As Integer = SalesGridCols.bitAutobuild
    Private Const intTaxCodePartCol As Integer = SalesGridCols.TaxCode
    Private Const decTaxBase As Integer = SalesGridCols.Amount
    Private Const intTaxPartExObjectCol As Integer = SalesGridCols.TaxOject
    Private Const decTaxAmount As Integer = SalesGridCols.Tax
    ' The line's serial/lot flag (column 43, as the DA conversion fills it), the full bin list
    ' (column 86, as the DA and GRV conversions fill it) and the row key handed to getAllBinItems
    ' (column 82).
    Private Const blnHasSerialCol As Integer = SalesGridCols.InventorySerialNumber
    Private Const strBinCodeSelectedCol As Integer = SalesGridCols.BinLocation
    Private Const strRowIDCol As Integer = SalesGridCols.RowId
    ' The rest of the requisition conversion's names, by what its sibling (frmSales.42, which
    ' converts the same requisition lines by column number) writes where: 70-72 the dimension
    ' price, type and unit, 87/88/90 the converted flag, document and line.
    Private Const intLineNoCol As Integer = SalesGridCols.Col0
    Private Const decProdQtyCol As Integer = SalesGridCols.StockQty
    Private Const decReqQtyCol As Integer = SalesGridCols.RemainOnSOStock
    Private Const decAssignQtyCol As Integer = SalesGridCols.OldQty
    Private Const ISPartCol As Integer = SalesGridCols.OrigSOQtyStock
    Private Const intRowColourCol As Integer = SalesGridCols.Cost
    Private Const decLengthCol As Integer = SalesGridCols.ItemWeight
    Private Const decDimUnitPrice As Integer = SalesGridCols.ItemWeight
    Private Const decWidthCol As Integer = SalesGridCols.VolumetricWeight
    Private Const strDimUOMCol As Integer = SalesGridCols.UnitOfMeasureWeight
    Private Const UsePartsDescCol As Integer = SalesGridCols.BitContainerItem
    Private Const IsMatrixDirtyCol As Integer = SalesGridCols.BitContainerItem
    Private Const UseStockDimUOMCol As Integer = SalesGridCols.BitIsUpSellItem
    Private Const IsDimensionsReceiveCol As Integer = SalesGridCols.BitUpSellItemLaunched
    Private Const IsDimensionEnt As Integer = SalesGridCols.DelCost
    Private Const IsDimensionColExister As Integer = SalesGridCols.SerialDimentionFlag
    Private Const IsReqItemCol As Integer = SalesGridCols.BitDAToSI
    Private Const strSourceDocIDCol As Integer = SalesGridCols.StrDADocNum
    Private Const intSourceLineNoCol As Integer = SalesGridCols.DALineNo
    Private Const IsDimensionDirtyCol As Integer = SalesGridCols.BitFromGRV
    Private Const strDimMatSelectedCol As Integer = SalesGridCols.StrGRVDocNum
    Private Const intDimMatRowCol As Integer = SalesGridCols.IntGRVLineNo
    Private Const intDimMatColCol As Integer = SalesGridCols.IntSOLineNo
    Private Const decMARGINCol As Integer = SalesGridCols.Discount
    Private Const DefineserialsCol As Integer = SalesGridCols.SerialLot
    Private Const guiDimProGuidCol As Integer = SalesGridCols.DimensionGUID

    ' The item types (column 15, the line's intType) the DA conversion reads: buyout lines carry
    ' their buyout cost, type 5 lines keep no bins (the form's other bin calls skip type 5).
    Private Enum eposInventory
        CustomItem = 5
        ProjectItem = mEnums.PL_InvItemType.Buyout
    End Enum

    ' tblCoOpts.intSalesAccrualProcess: 0 moves the stock on the delivery advice (its quantities
    ' and serials are what the invoice converts), as the delivery advice form reads it.
    Private Enum DEImportExport
        DA_Accrual_STOCKQTY = 0
    End Enum

    ' The stock items (column 15's item type), the ones kept in bins.
    Private Enum Trackings
        YES = mEnums.PL_InvItemType.Stock
    End Enum

    Private Enum ColIndex
        PartNumber = SalesGridCols.Number
        PartDesc = SalesGridCols.Description
        WarehouseCode = SalesGridCols.Location
        Quantity = SalesGridCols.Qty
        BinNumber = SalesGridCols.BinCode
        Unit = SalesGridCols.Unit
        UnitPriceInc = SalesGridCols.Price
        DiscountPerc = SalesGridCols.Discount
        TaxClass = SalesGridCols.TaxCode
        TaxAmount = SalesGridCols.Tax
        LineTotal = SalesGridCols.Amount
        TaxObject = SalesGridCols.TaxOject
        LineType = SalesGridCols.Type
        LineStockPriceChange = SalesGridCols.AllowChgPrice
        StockQuantity = SalesGridCols.StockQty
        StockUnit = SalesGridCols.StockUnit
        IsSerialItem = SalesGridCols.SerialLot
        SerialStatus = SalesGridCols.InventorySerialNumber
        StockUnits = SalesGridCols.SellFromStock
        StockQtyRemain = SalesGridCols.RemainOnSOStock
        Cost = SalesGridCols.Cost
        InvImageCount = SalesGridCols.ImageCount
        GuidCol = SalesGridCols.DimensionGUID
        TransactionFieldUid = SalesGridCols.UidTransactionField
        LineNumber = SalesGridCols.DALineNo
        FromGRV = SalesGridCols.BitFromGRV
        GRV_DocNum = SalesGridCols.StrGRVDocNum
        ContianerItemUid = SalesGridCols.ContainerItemGuid
    End Enum

    Private Enum SalesColumnNo
        Part_Number = SalesGridCols.Number
        Product_Description = SalesGridCols.Description
        Warehouse = SalesGridCols.Location
        Qty = SalesGridCols.Qty
        Purchase_Order_Number = SalesGridCols.Number
        Unit_Price = SalesGridCols.Price
        Discount_Percent = SalesGridCols.Discount
        Tax_Code = SalesGridCols.TaxCode
        Tax_Rate = SalesGridCols.Tax
        Prod_Job_Service = SalesGridCols.Type
        Free_Hand = SalesGridCols.AllowChgPrice
        Unit_Cost = SalesGridCols.Cost
        Sales_Person = SalesGridCols.SalesPerson
    End Enum

    Private Enum PL_FlexColumns
        PartNumber = SalesGridCols.Number
        PriceEaInc = SalesGridCols.Price
        Code = SalesGridCols.TaxCode
        LineTaxAmount = SalesGridCols.Tax
        LineTotalExc = SalesGridCols.Amount
        TaxObject = SalesGridCols.TaxOject
        TaxAmount = SalesGridCols.MinTaxAmount
    End Enum

    Private Enum GridProp
        strPartNumber = SalesGridCols.Number
        decMgnPerc = SalesGridCols.Margin
        decTypeRef = SalesGridCols.Type
        decPussLossPercTndExclAmnt = SalesGridCols.Cost
    End Enum

    Private Enum mCols
        Id = SalesGridCols.Col0
        PartNumber = SalesGridCols.Number
        IssueLocation = SalesGridCols.Location
        Qty = SalesGridCols.Qty
        BinCode = SalesGridCols.BinCode
        AssignStatus = SalesGridCols.InventorySerialNumber
        AssignedQty = SalesGridCols.StockQty
        ' 1 for a stock item's line, the lines that issue from a bin (as the record's bin check reads them).
        Assigned = SalesGridCols.Type
        RowId = SalesGridCols.RowId
        BinId = SalesGridCols.BinId
        CreditedLocation = SalesGridCols.OldLocation
        CreditedBinCode = SalesGridCols.BinLocation
        BinAllocate = SalesGridCols.bitAutobuild
    End Enum

    ' The columns of the item cost query in frmSales.50 (0 standard cost, 1 the GP calculation
    ' cost, 2 and 3 the auto-build flags, then the auto-build component costs).
    Private Enum mSalesGridPropGPCalcIndex
        decAutoBuildLRC = 4
        decAutoBuildSC = 5
        decAutoBuildMALocDef = 6
        decAutoBuildMALocation = 7
        decAutoBuildMAMain = 8
    End Enum
    ' Col: the names of the backorder check (frmSales.24) and the totals for conversion (frmSales.26).
    Private Enum Col
        Item = SalesGridCols.Col0
        ItemID = SalesGridCols.Number
        strPartNumber = SalesGridCols.Number
        strPartDescription = SalesGridCols.Description
        Quantity = SalesGridCols.Qty
        dblQuantity = SalesGridCols.Qty
        dblUnitPrice = SalesGridCols.Price
        strTaxCode = SalesGridCols.TaxCode
        dblLineTotal = SalesGridCols.Amount
        intTaxLine = SalesGridCols.TaxOject
        AllowPartialBackorder = SalesGridCols.CancelItemOrder
        AllowBackOrder = SalesGridCols.BitSOToSI
        dblItemWeight = SalesGridCols.ItemWeight
        dblItemVolumetric = SalesGridCols.VolumetricWeight
        DeliveryCostLine = SalesGridCols.DelCost
        intBillingMethod = SalesGridCols.BillingMethod
        OldQuantity = SalesGridCols.OldQty
    End Enum
    ' PL_SalesLines: the names the bin quantities of a line read (frmSales.30).
    Private Enum PL_SalesLines
        PartNumber = SalesGridCols.Number
        Location = SalesGridCols.Location
    End Enum

    ' SalesFieldIndex: the columns shown or hidden with the document type (frmSales.13).
    Private Enum SalesFieldIndex
        NettDisc = SalesGridCols.DiscountInvisible
        SerialNo = SalesGridCols.SerialLot
    End Enum
End Class
End Namespace
