Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvRepackaging
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvRow)
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columnintType As Global.System.Data.DataColumn
        
        Private columnstrCategory As Global.System.Data.DataColumn
        
        Private columnstrAcctSet As Global.System.Data.DataColumn
        
        Private columnintExpAcct As Global.System.Data.DataColumn
        
        Private columndecCostOnPO As Global.System.Data.DataColumn
        
        Private columnbitUseLPPOnPO As Global.System.Data.DataColumn
        
        Private columnintReorderQty As Global.System.Data.DataColumn
        
        Private columnstrBuyUnit As Global.System.Data.DataColumn
        
        Private columnstrStockUnit As Global.System.Data.DataColumn
        
        Private columndecBuyToStock As Global.System.Data.DataColumn
        
        Private columnbitAllowPriceChg As Global.System.Data.DataColumn
        
        Private columndteDateLastSale As Global.System.Data.DataColumn
        
        Private columndteLastPurchase As Global.System.Data.DataColumn
        
        Private columndecLastPPUnit As Global.System.Data.DataColumn
        
        Private columndteLastUpdated As Global.System.Data.DataColumn
        
        Private columnbitUseBOM As Global.System.Data.DataColumn
        
        Private columnintBOMQty As Global.System.Data.DataColumn
        
        Private columnstrAddInfo As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndecSumAvail As Global.System.Data.DataColumn
        
        Private columndecSumAlloc As Global.System.Data.DataColumn
        
        Private columndecSumOnHand As Global.System.Data.DataColumn
        
        Private columndecSumValue As Global.System.Data.DataColumn
        
        Private columndecSumOnOrder As Global.System.Data.DataColumn
        
        Private columndecSumOpenQty As Global.System.Data.DataColumn
        
        Private columndecSumOpenValue As Global.System.Data.DataColumn
        
        Private columndecSumValYearStart As Global.System.Data.DataColumn
        
        Private columndecSumQtyYearStart As Global.System.Data.DataColumn
        
        Private columndecSumAmtSoldYTD As Global.System.Data.DataColumn
        
        Private columndecSumAmtSoldLY As Global.System.Data.DataColumn
        
        Private columndecSumQtySoldYTD As Global.System.Data.DataColumn
        
        Private columndecSumQtySoldLY As Global.System.Data.DataColumn
        
        Private columndecSumCOGSYTD As Global.System.Data.DataColumn
        
        Private columndecSumCOGSLY As Global.System.Data.DataColumn
        
        Private columnintSumNumTransYTD As Global.System.Data.DataColumn
        
        Private columnintSumNumTransLY As Global.System.Data.DataColumn
        
        Private columnbitAutoBuild As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrBarCode As Global.System.Data.DataColumn
        
        Private columndecStandardCost As Global.System.Data.DataColumn
        
        Private columnstrBinLoc As Global.System.Data.DataColumn
        
        Private columnbitItemNumConvUsed As Global.System.Data.DataColumn
        
        Private columnstrSellUnit As Global.System.Data.DataColumn
        
        Private columnstrSellStockUnit As Global.System.Data.DataColumn
        
        Private columndecSellFromStock As Global.System.Data.DataColumn
        
        Private columnstrItemSegment1 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment2 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment3 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment4 As Global.System.Data.DataColumn
        
        Private columnstrInvNumConv As Global.System.Data.DataColumn
        
        Private columnbitInvSerialType As Global.System.Data.DataColumn
        
        Private columnstrInvSerialType As Global.System.Data.DataColumn
        
        Private columndecRepairCharge As Global.System.Data.DataColumn
        
        Private columnstrBarCode2 As Global.System.Data.DataColumn
        
        Private columnbitVoucherEnabled As Global.System.Data.DataColumn
        
        Private columnstrVoucherCode As Global.System.Data.DataColumn
        
        Private columndecDefSaleQty As Global.System.Data.DataColumn
        
        Private columnstrExtendedDesc As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSI As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSO As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSQ As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSFHQ As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnCR As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPI As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPO As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPQ As Global.System.Data.DataColumn
        
        Private columnbitWebstoreItem As Global.System.Data.DataColumn
        
        Private columndecSumManuf As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvNumConvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvNumConv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvSerialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvSerialType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvSerialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvSerialType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decRepairChargeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecRepairCharge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBarCode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBarCode2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitVoucherEnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitVoucherEnabled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVoucherCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVoucherCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDefSaleQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDefSaleQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strExtendedDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrExtendedDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSI
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSQ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSFHQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSFHQ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnCRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnCR
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPI
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPQ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitWebstoreItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitWebstoreItem
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumManufColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumManuf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanging As tblInvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanged As tblInvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleting As tblInvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleted As tblInvRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblInvRow( _
                    ByVal strPartNumber As String,  _
                    ByVal strDesc As String,  _
                    ByVal intType As Byte,  _
                    ByVal strCategory As String,  _
                    ByVal strAcctSet As String,  _
                    ByVal intExpAcct As String,  _
                    ByVal decCostOnPO As Decimal,  _
                    ByVal bitUseLPPOnPO As Boolean,  _
                    ByVal intReorderQty As Integer,  _
                    ByVal strBuyUnit As String,  _
                    ByVal strStockUnit As String,  _
                    ByVal decBuyToStock As Decimal,  _
                    ByVal bitAllowPriceChg As Boolean,  _
                    ByVal dteDateLastSale As Date,  _
                    ByVal dteLastPurchase As Date,  _
                    ByVal decLastPPUnit As Decimal,  _
                    ByVal dteLastUpdated As Date,  _
                    ByVal bitUseBOM As Boolean,  _
                    ByVal intBOMQty As Integer,  _
                    ByVal strAddInfo As String,  _
                    ByVal bitInactive As Boolean,  _
                    ByVal decSumAvail As Decimal,  _
                    ByVal decSumAlloc As Decimal,  _
                    ByVal decSumOnHand As Decimal,  _
                    ByVal decSumValue As Decimal,  _
                    ByVal decSumOnOrder As Decimal,  _
                    ByVal decSumOpenQty As Decimal,  _
                    ByVal decSumOpenValue As Decimal,  _
                    ByVal decSumValYearStart As Decimal,  _
                    ByVal decSumQtyYearStart As Decimal,  _
                    ByVal decSumAmtSoldYTD As Decimal,  _
                    ByVal decSumAmtSoldLY As Decimal,  _
                    ByVal decSumQtySoldYTD As Decimal,  _
                    ByVal decSumQtySoldLY As Decimal,  _
                    ByVal decSumCOGSYTD As Decimal,  _
                    ByVal decSumCOGSLY As Decimal,  _
                    ByVal intSumNumTransYTD As Long,  _
                    ByVal intSumNumTransLY As Long,  _
                    ByVal bitAutoBuild As Boolean,  _
                    ByVal strField1 As String,  _
                    ByVal strField2 As String,  _
                    ByVal strField3 As String,  _
                    ByVal strField4 As String,  _
                    ByVal strField5 As String,  _
                    ByVal strField6 As String,  _
                    ByVal strBarCode As String,  _
                    ByVal decStandardCost As Decimal,  _
                    ByVal strBinLoc As String,  _
                    ByVal bitItemNumConvUsed As Boolean,  _
                    ByVal strSellUnit As String,  _
                    ByVal strSellStockUnit As String,  _
                    ByVal decSellFromStock As Decimal,  _
                    ByVal strItemSegment1 As String,  _
                    ByVal strItemSegment2 As String,  _
                    ByVal strItemSegment3 As String,  _
                    ByVal strItemSegment4 As String,  _
                    ByVal strInvNumConv As String,  _
                    ByVal bitInvSerialType As Boolean,  _
                    ByVal strInvSerialType As String,  _
                    ByVal decRepairCharge As Decimal,  _
                    ByVal strBarCode2 As String,  _
                    ByVal bitVoucherEnabled As Boolean,  _
                    ByVal strVoucherCode As String,  _
                    ByVal decDefSaleQty As Decimal,  _
                    ByVal strExtendedDesc As String,  _
                    ByVal bitInvExtDescOnSI As Boolean,  _
                    ByVal bitInvExtDescOnSO As Boolean,  _
                    ByVal bitInvExtDescOnSQ As Boolean,  _
                    ByVal bitInvExtDescOnSFHQ As Boolean,  _
                    ByVal bitInvExtDescOnCR As Boolean,  _
                    ByVal bitInvExtDescOnPI As Boolean,  _
                    ByVal bitInvExtDescOnPO As Boolean,  _
                    ByVal bitInvExtDescOnPQ As Boolean,  _
                    ByVal bitWebstoreItem As Boolean,  _
                    ByVal decSumManuf As Decimal) As tblInvRow
            Dim rowtblInvRow As tblInvRow = CType(Me.NewRow,tblInvRow)
            Dim columnValuesArray() As Object = New Object() {strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode, decStandardCost, strBinLoc, bitItemNumConvUsed, strSellUnit, strSellStockUnit, decSellFromStock, strItemSegment1, strItemSegment2, strItemSegment3, strItemSegment4, strInvNumConv, bitInvSerialType, strInvSerialType, decRepairCharge, strBarCode2, bitVoucherEnabled, strVoucherCode, decDefSaleQty, strExtendedDesc, bitInvExtDescOnSI, bitInvExtDescOnSO, bitInvExtDescOnSQ, bitInvExtDescOnSFHQ, bitInvExtDescOnCR, bitInvExtDescOnPI, bitInvExtDescOnPO, bitInvExtDescOnPQ, bitWebstoreItem, decSumManuf}
            rowtblInvRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblInvRow)
            Return rowtblInvRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrPartNumber(ByVal strPartNumber As String) As tblInvRow
            Return CType(Me.Rows.Find(New Object() {strPartNumber}),tblInvRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvDataTable = CType(MyBase.Clone,tblInvDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvDataTable()
        End Function
        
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
        
    End Class
    
End Class
End Namespace
