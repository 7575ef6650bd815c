Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvWorkOrder
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrDesc = MyBase.Columns("strDesc")
            Me.columnintType = MyBase.Columns("intType")
            Me.columnstrCategory = MyBase.Columns("strCategory")
            Me.columnstrAcctSet = MyBase.Columns("strAcctSet")
            Me.columnintExpAcct = MyBase.Columns("intExpAcct")
            Me.columndecCostOnPO = MyBase.Columns("decCostOnPO")
            Me.columnbitUseLPPOnPO = MyBase.Columns("bitUseLPPOnPO")
            Me.columnintReorderQty = MyBase.Columns("intReorderQty")
            Me.columnstrBuyUnit = MyBase.Columns("strBuyUnit")
            Me.columnstrStockUnit = MyBase.Columns("strStockUnit")
            Me.columndecBuyToStock = MyBase.Columns("decBuyToStock")
            Me.columnbitAllowPriceChg = MyBase.Columns("bitAllowPriceChg")
            Me.columndteDateLastSale = MyBase.Columns("dteDateLastSale")
            Me.columndteLastPurchase = MyBase.Columns("dteLastPurchase")
            Me.columndecLastPPUnit = MyBase.Columns("decLastPPUnit")
            Me.columndteLastUpdated = MyBase.Columns("dteLastUpdated")
            Me.columnbitUseBOM = MyBase.Columns("bitUseBOM")
            Me.columnintBOMQty = MyBase.Columns("intBOMQty")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
            Me.columndecSumAvail = MyBase.Columns("decSumAvail")
            Me.columndecSumAlloc = MyBase.Columns("decSumAlloc")
            Me.columndecSumOnHand = MyBase.Columns("decSumOnHand")
            Me.columndecSumValue = MyBase.Columns("decSumValue")
            Me.columndecSumOnOrder = MyBase.Columns("decSumOnOrder")
            Me.columndecSumOpenQty = MyBase.Columns("decSumOpenQty")
            Me.columndecSumOpenValue = MyBase.Columns("decSumOpenValue")
            Me.columndecSumValYearStart = MyBase.Columns("decSumValYearStart")
            Me.columndecSumQtyYearStart = MyBase.Columns("decSumQtyYearStart")
            Me.columndecSumAmtSoldYTD = MyBase.Columns("decSumAmtSoldYTD")
            Me.columndecSumAmtSoldLY = MyBase.Columns("decSumAmtSoldLY")
            Me.columndecSumQtySoldYTD = MyBase.Columns("decSumQtySoldYTD")
            Me.columndecSumQtySoldLY = MyBase.Columns("decSumQtySoldLY")
            Me.columndecSumCOGSYTD = MyBase.Columns("decSumCOGSYTD")
            Me.columndecSumCOGSLY = MyBase.Columns("decSumCOGSLY")
            Me.columnintSumNumTransYTD = MyBase.Columns("intSumNumTransYTD")
            Me.columnintSumNumTransLY = MyBase.Columns("intSumNumTransLY")
            Me.columnbitAutoBuild = MyBase.Columns("bitAutoBuild")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columndecStandardCost = MyBase.Columns("decStandardCost")
            Me.columnstrBinLoc = MyBase.Columns("strBinLoc")
            Me.columnbitItemNumConvUsed = MyBase.Columns("bitItemNumConvUsed")
            Me.columnstrSellUnit = MyBase.Columns("strSellUnit")
            Me.columnstrSellStockUnit = MyBase.Columns("strSellStockUnit")
            Me.columndecSellFromStock = MyBase.Columns("decSellFromStock")
            Me.columnstrItemSegment1 = MyBase.Columns("strItemSegment1")
            Me.columnstrItemSegment2 = MyBase.Columns("strItemSegment2")
            Me.columnstrItemSegment3 = MyBase.Columns("strItemSegment3")
            Me.columnstrItemSegment4 = MyBase.Columns("strItemSegment4")
            Me.columnstrInvNumConv = MyBase.Columns("strInvNumConv")
            Me.columnbitInvSerialType = MyBase.Columns("bitInvSerialType")
            Me.columnstrInvSerialType = MyBase.Columns("strInvSerialType")
            Me.columndecRepairCharge = MyBase.Columns("decRepairCharge")
            Me.columnstrBarCode2 = MyBase.Columns("strBarCode2")
            Me.columnbitVoucherEnabled = MyBase.Columns("bitVoucherEnabled")
            Me.columnstrVoucherCode = MyBase.Columns("strVoucherCode")
            Me.columndecDefSaleQty = MyBase.Columns("decDefSaleQty")
            Me.columnstrExtendedDesc = MyBase.Columns("strExtendedDesc")
            Me.columnbitInvExtDescOnSI = MyBase.Columns("bitInvExtDescOnSI")
            Me.columnbitInvExtDescOnSO = MyBase.Columns("bitInvExtDescOnSO")
            Me.columnbitInvExtDescOnSQ = MyBase.Columns("bitInvExtDescOnSQ")
            Me.columnbitInvExtDescOnSFHQ = MyBase.Columns("bitInvExtDescOnSFHQ")
            Me.columnbitInvExtDescOnCR = MyBase.Columns("bitInvExtDescOnCR")
            Me.columnbitInvExtDescOnPI = MyBase.Columns("bitInvExtDescOnPI")
            Me.columnbitInvExtDescOnPO = MyBase.Columns("bitInvExtDescOnPO")
            Me.columnbitInvExtDescOnPQ = MyBase.Columns("bitInvExtDescOnPQ")
            Me.columnbitWebstoreItem = MyBase.Columns("bitWebstoreItem")
            Me.columndecSumManuf = MyBase.Columns("decSumManuf")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrDesc = New Global.System.Data.DataColumn("strDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDesc)
            Me.columnintType = New Global.System.Data.DataColumn("intType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintType)
            Me.columnstrCategory = New Global.System.Data.DataColumn("strCategory", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCategory)
            Me.columnstrAcctSet = New Global.System.Data.DataColumn("strAcctSet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAcctSet)
            Me.columnintExpAcct = New Global.System.Data.DataColumn("intExpAcct", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintExpAcct)
            Me.columndecCostOnPO = New Global.System.Data.DataColumn("decCostOnPO", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCostOnPO)
            Me.columnbitUseLPPOnPO = New Global.System.Data.DataColumn("bitUseLPPOnPO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitUseLPPOnPO)
            Me.columnintReorderQty = New Global.System.Data.DataColumn("intReorderQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintReorderQty)
            Me.columnstrBuyUnit = New Global.System.Data.DataColumn("strBuyUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBuyUnit)
            Me.columnstrStockUnit = New Global.System.Data.DataColumn("strStockUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStockUnit)
            Me.columndecBuyToStock = New Global.System.Data.DataColumn("decBuyToStock", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBuyToStock)
            Me.columnbitAllowPriceChg = New Global.System.Data.DataColumn("bitAllowPriceChg", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitAllowPriceChg)
            Me.columndteDateLastSale = New Global.System.Data.DataColumn("dteDateLastSale", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDateLastSale)
            Me.columndteLastPurchase = New Global.System.Data.DataColumn("dteLastPurchase", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteLastPurchase)
            Me.columndecLastPPUnit = New Global.System.Data.DataColumn("decLastPPUnit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLastPPUnit)
            Me.columndteLastUpdated = New Global.System.Data.DataColumn("dteLastUpdated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteLastUpdated)
            Me.columnbitUseBOM = New Global.System.Data.DataColumn("bitUseBOM", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitUseBOM)
            Me.columnintBOMQty = New Global.System.Data.DataColumn("intBOMQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintBOMQty)
            Me.columnstrAddInfo = New Global.System.Data.DataColumn("strAddInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddInfo)
            Me.columnbitInactive = New Global.System.Data.DataColumn("bitInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInactive)
            Me.columndecSumAvail = New Global.System.Data.DataColumn("decSumAvail", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumAvail)
            Me.columndecSumAlloc = New Global.System.Data.DataColumn("decSumAlloc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumAlloc)
            Me.columndecSumOnHand = New Global.System.Data.DataColumn("decSumOnHand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumOnHand)
            Me.columndecSumValue = New Global.System.Data.DataColumn("decSumValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumValue)
            Me.columndecSumOnOrder = New Global.System.Data.DataColumn("decSumOnOrder", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumOnOrder)
            Me.columndecSumOpenQty = New Global.System.Data.DataColumn("decSumOpenQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumOpenQty)
            Me.columndecSumOpenValue = New Global.System.Data.DataColumn("decSumOpenValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumOpenValue)
            Me.columndecSumValYearStart = New Global.System.Data.DataColumn("decSumValYearStart", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumValYearStart)
            Me.columndecSumQtyYearStart = New Global.System.Data.DataColumn("decSumQtyYearStart", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumQtyYearStart)
            Me.columndecSumAmtSoldYTD = New Global.System.Data.DataColumn("decSumAmtSoldYTD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumAmtSoldYTD)
            Me.columndecSumAmtSoldLY = New Global.System.Data.DataColumn("decSumAmtSoldLY", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumAmtSoldLY)
            Me.columndecSumQtySoldYTD = New Global.System.Data.DataColumn("decSumQtySoldYTD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumQtySoldYTD)
            Me.columndecSumQtySoldLY = New Global.System.Data.DataColumn("decSumQtySoldLY", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumQtySoldLY)
            Me.columndecSumCOGSYTD = New Global.System.Data.DataColumn("decSumCOGSYTD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumCOGSYTD)
            Me.columndecSumCOGSLY = New Global.System.Data.DataColumn("decSumCOGSLY", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumCOGSLY)
            Me.columnintSumNumTransYTD = New Global.System.Data.DataColumn("intSumNumTransYTD", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSumNumTransYTD)
            Me.columnintSumNumTransLY = New Global.System.Data.DataColumn("intSumNumTransLY", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSumNumTransLY)
            Me.columnbitAutoBuild = New Global.System.Data.DataColumn("bitAutoBuild", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitAutoBuild)
            Me.columnstrField1 = New Global.System.Data.DataColumn("strField1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField1)
            Me.columnstrField2 = New Global.System.Data.DataColumn("strField2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField2)
            Me.columnstrField3 = New Global.System.Data.DataColumn("strField3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField3)
            Me.columnstrField4 = New Global.System.Data.DataColumn("strField4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField4)
            Me.columnstrField5 = New Global.System.Data.DataColumn("strField5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField5)
            Me.columnstrField6 = New Global.System.Data.DataColumn("strField6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField6)
            Me.columnstrBarCode = New Global.System.Data.DataColumn("strBarCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode)
            Me.columndecStandardCost = New Global.System.Data.DataColumn("decStandardCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStandardCost)
            Me.columnstrBinLoc = New Global.System.Data.DataColumn("strBinLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBinLoc)
            Me.columnbitItemNumConvUsed = New Global.System.Data.DataColumn("bitItemNumConvUsed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitItemNumConvUsed)
            Me.columnstrSellUnit = New Global.System.Data.DataColumn("strSellUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSellUnit)
            Me.columnstrSellStockUnit = New Global.System.Data.DataColumn("strSellStockUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSellStockUnit)
            Me.columndecSellFromStock = New Global.System.Data.DataColumn("decSellFromStock", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSellFromStock)
            Me.columnstrItemSegment1 = New Global.System.Data.DataColumn("strItemSegment1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemSegment1)
            Me.columnstrItemSegment2 = New Global.System.Data.DataColumn("strItemSegment2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemSegment2)
            Me.columnstrItemSegment3 = New Global.System.Data.DataColumn("strItemSegment3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemSegment3)
            Me.columnstrItemSegment4 = New Global.System.Data.DataColumn("strItemSegment4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemSegment4)
            Me.columnstrInvNumConv = New Global.System.Data.DataColumn("strInvNumConv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvNumConv)
            Me.columnbitInvSerialType = New Global.System.Data.DataColumn("bitInvSerialType", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvSerialType)
            Me.columnstrInvSerialType = New Global.System.Data.DataColumn("strInvSerialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvSerialType)
            Me.columndecRepairCharge = New Global.System.Data.DataColumn("decRepairCharge", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecRepairCharge)
            Me.columnstrBarCode2 = New Global.System.Data.DataColumn("strBarCode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode2)
            Me.columnbitVoucherEnabled = New Global.System.Data.DataColumn("bitVoucherEnabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitVoucherEnabled)
            Me.columnstrVoucherCode = New Global.System.Data.DataColumn("strVoucherCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVoucherCode)
            Me.columndecDefSaleQty = New Global.System.Data.DataColumn("decDefSaleQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDefSaleQty)
            Me.columnstrExtendedDesc = New Global.System.Data.DataColumn("strExtendedDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrExtendedDesc)
            Me.columnbitInvExtDescOnSI = New Global.System.Data.DataColumn("bitInvExtDescOnSI", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnSI)
            Me.columnbitInvExtDescOnSO = New Global.System.Data.DataColumn("bitInvExtDescOnSO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnSO)
            Me.columnbitInvExtDescOnSQ = New Global.System.Data.DataColumn("bitInvExtDescOnSQ", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnSQ)
            Me.columnbitInvExtDescOnSFHQ = New Global.System.Data.DataColumn("bitInvExtDescOnSFHQ", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnSFHQ)
            Me.columnbitInvExtDescOnCR = New Global.System.Data.DataColumn("bitInvExtDescOnCR", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnCR)
            Me.columnbitInvExtDescOnPI = New Global.System.Data.DataColumn("bitInvExtDescOnPI", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnPI)
            Me.columnbitInvExtDescOnPO = New Global.System.Data.DataColumn("bitInvExtDescOnPO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnPO)
            Me.columnbitInvExtDescOnPQ = New Global.System.Data.DataColumn("bitInvExtDescOnPQ", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInvExtDescOnPQ)
            Me.columnbitWebstoreItem = New Global.System.Data.DataColumn("bitWebstoreItem", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitWebstoreItem)
            Me.columndecSumManuf = New Global.System.Data.DataColumn("decSumManuf", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumManuf)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrPartNumber}, true))
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.Unique = true
            Me.columnstrPartNumber.MaxLength = 50
            Me.columnstrDesc.AllowDBNull = false
            Me.columnstrDesc.MaxLength = 500
            Me.columnintType.AllowDBNull = false
            Me.columnstrCategory.MaxLength = 20
            Me.columnintExpAcct.AllowDBNull = false
            Me.columndecCostOnPO.AllowDBNull = false
            Me.columnbitUseLPPOnPO.AllowDBNull = false
            Me.columnintReorderQty.AllowDBNull = false
            Me.columnstrBuyUnit.AllowDBNull = false
            Me.columnstrBuyUnit.MaxLength = 15
            Me.columnstrStockUnit.AllowDBNull = false
            Me.columnstrStockUnit.MaxLength = 15
            Me.columndecBuyToStock.AllowDBNull = false
            Me.columnbitAllowPriceChg.AllowDBNull = false
            Me.columndteDateLastSale.AllowDBNull = false
            Me.columndteLastPurchase.AllowDBNull = false
            Me.columndecLastPPUnit.AllowDBNull = false
            Me.columndteLastUpdated.AllowDBNull = false
            Me.columnbitUseBOM.AllowDBNull = false
            Me.columnintBOMQty.AllowDBNull = false
            Me.columnstrAddInfo.AllowDBNull = false
            Me.columnbitInactive.AllowDBNull = false
            Me.columndecSumAvail.AllowDBNull = false
            Me.columndecSumAlloc.AllowDBNull = false
            Me.columndecSumOnHand.AllowDBNull = false
            Me.columndecSumValue.AllowDBNull = false
            Me.columndecSumOnOrder.AllowDBNull = false
            Me.columndecSumOpenQty.AllowDBNull = false
            Me.columndecSumOpenValue.AllowDBNull = false
            Me.columndecSumValYearStart.AllowDBNull = false
            Me.columndecSumQtyYearStart.AllowDBNull = false
            Me.columndecSumAmtSoldYTD.AllowDBNull = false
            Me.columndecSumAmtSoldLY.AllowDBNull = false
            Me.columndecSumQtySoldYTD.AllowDBNull = false
            Me.columndecSumQtySoldLY.AllowDBNull = false
            Me.columndecSumCOGSYTD.AllowDBNull = false
            Me.columndecSumCOGSLY.AllowDBNull = false
            Me.columnintSumNumTransYTD.AllowDBNull = false
            Me.columnintSumNumTransLY.AllowDBNull = false
            Me.columnbitAutoBuild.AllowDBNull = false
            Me.columnstrField1.AllowDBNull = false
            Me.columnstrField1.MaxLength = 100
            Me.columnstrField2.AllowDBNull = false
            Me.columnstrField2.MaxLength = 100
            Me.columnstrField3.AllowDBNull = false
            Me.columnstrField3.MaxLength = 100
            Me.columnstrField4.AllowDBNull = false
            Me.columnstrField4.MaxLength = 100
            Me.columnstrField5.AllowDBNull = false
            Me.columnstrField5.MaxLength = 100
            Me.columnstrField6.AllowDBNull = false
            Me.columnstrField6.MaxLength = 100
            Me.columnstrBarCode.AllowDBNull = false
            Me.columnstrBarCode.MaxLength = 300
            Me.columndecStandardCost.AllowDBNull = false
            Me.columnbitItemNumConvUsed.AllowDBNull = false
            Me.columnstrSellUnit.AllowDBNull = false
            Me.columnstrSellStockUnit.AllowDBNull = false
            Me.columndecSellFromStock.AllowDBNull = false
            Me.columnstrItemSegment1.AllowDBNull = false
            Me.columnstrItemSegment2.AllowDBNull = false
            Me.columnstrItemSegment3.AllowDBNull = false
            Me.columnstrItemSegment4.AllowDBNull = false
            Me.columnbitInvSerialType.AllowDBNull = false
            Me.columndecRepairCharge.AllowDBNull = false
            Me.columnstrBarCode2.AllowDBNull = false
            Me.columnstrBarCode2.MaxLength = 300
            Me.columnbitVoucherEnabled.AllowDBNull = false
            Me.columnstrVoucherCode.MaxLength = 50
            Me.columndecDefSaleQty.AllowDBNull = false
            Me.columnstrExtendedDesc.AllowDBNull = false
            Me.columnbitInvExtDescOnSI.AllowDBNull = false
            Me.columnbitInvExtDescOnSO.AllowDBNull = false
            Me.columnbitInvExtDescOnSQ.AllowDBNull = false
            Me.columnbitInvExtDescOnSFHQ.AllowDBNull = false
            Me.columnbitInvExtDescOnCR.AllowDBNull = false
            Me.columnbitInvExtDescOnPI.AllowDBNull = false
            Me.columnbitInvExtDescOnPO.AllowDBNull = false
            Me.columnbitInvExtDescOnPQ.AllowDBNull = false
            Me.columnbitWebstoreItem.AllowDBNull = false
            Me.columndecSumManuf.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInvRow() As tblInvRow
            Return CType(Me.NewRow,tblInvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblInvRowChangedEvent) Is Nothing) Then
                RaiseEvent tblInvRowChanged(Me, New tblInvRowChangeEvent(CType(e.Row,tblInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblInvRowChangingEvent) Is Nothing) Then
                RaiseEvent tblInvRowChanging(Me, New tblInvRowChangeEvent(CType(e.Row,tblInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblInvRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblInvRowDeleted(Me, New tblInvRowChangeEvent(CType(e.Row,tblInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblInvRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblInvRowDeleting(Me, New tblInvRowChangeEvent(CType(e.Row,tblInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInvRow(ByVal row As tblInvRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
