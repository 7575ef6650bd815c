' Provides a typed table of tblInvRow records inside the dsQuoteSystem DataSet, so callers can use
' named DataColumn properties and typed rows instead of string lookups and casts. InitVars fills
' the column fields by looking each one up by name in the base Columns collection. The read-only
' column properties return those cached references, so they give Nothing until InitVars has run
' against a table that already holds the columns. Rows enter through either AddtblInvRow overload,
' both of which end in Rows.Add. They are read back by position through the default Item property,
' or by key through FindBystrPartNumber. Clone depends on CreateInstance to produce a
' tblInvDataTable from the base copy, then calls InitVars so the copy's fields point at its own
' columns.
Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsQuoteSystem
    Inherits DataSet
    
    Partial Public Class tblInvDataTable
        Inherits TypedTableBase(Of tblInvRow)
        
        ''' <summary>
        ''' Holds the strPartNumber DataColumn once InitVars binds it. Like every column field in
        ''' this table, it starts as Nothing because it has no initializer. Being a reference rather
        ''' than a name, it keeps pointing at the same column object even if that column is later
        ''' renamed.
        ''' </summary>
        Private columnstrPartNumber As DataColumn
        
        Private columnstrDesc As DataColumn
        
        ''' <summary>
        ''' AddtblInvRow takes this column's value as a Byte, so any value added through that
        ''' overload lies between 0 and 255.
        ''' </summary>
        Private columnintType As DataColumn
        
        Private columnstrCategory As DataColumn
        
        Private columnstrAcctSet As DataColumn
        
        ''' <summary>
        ''' AddtblInvRow passes this column's value as a String, not a number, so the prefix on the
        ''' name is no guide to the type the column holds.
        ''' </summary>
        Private columnintExpAcct As DataColumn
        
        Private columndecCostOnPO As DataColumn
        
        Private columnbitUseLPPOnPO As DataColumn
        
        Private columnintReorderQty As DataColumn
        
        Private columnstrBuyUnit As DataColumn
        
        Private columnstrStockUnit As DataColumn
        
        Private columndecBuyToStock As DataColumn
        
        Private columnbitAllowPriceChg As DataColumn
        
        ''' <summary>
        ''' AddtblInvRow takes dteDateLastSale, dteLastPurchase and dteLastUpdated as Date values.
        ''' Rows built through that overload therefore always get a concrete date in each of these
        ''' columns, never DBNull.
        ''' </summary>
        Private columndteDateLastSale As DataColumn
        
        Private columndteLastPurchase As DataColumn
        
        Private columndecLastPPUnit As DataColumn
        
        Private columndteLastUpdated As DataColumn
        
        Private columnbitUseBOM As DataColumn
        
        Private columnintBOMQty As DataColumn
        
        Private columnstrAddInfo As DataColumn
        
        Private columnbitInactive As DataColumn
        
        Private columndecSumAvail As DataColumn
        
        Private columndecSumAlloc As DataColumn
        
        Private columndecSumOnHand As DataColumn
        
        Private columndecSumValue As DataColumn
        
        Private columndecSumOnOrder As DataColumn
        
        Private columndecSumOpenQty As DataColumn
        
        Private columndecSumOpenValue As DataColumn
        
        Private columndecSumValYearStart As DataColumn
        
        Private columndecSumQtyYearStart As DataColumn
        
        Private columndecSumAmtSoldYTD As DataColumn
        
        Private columndecSumAmtSoldLY As DataColumn
        
        Private columndecSumQtySoldYTD As DataColumn
        
        Private columndecSumQtySoldLY As DataColumn
        
        Private columndecSumCOGSYTD As DataColumn
        
        Private columndecSumCOGSLY As DataColumn
        
        Private columnintSumNumTransYTD As DataColumn
        
        Private columnintSumNumTransLY As DataColumn
        
        Private columnbitAutoBuild As DataColumn
        
        Private columnstrField1 As DataColumn
        
        Private columnstrField2 As DataColumn
        
        Private columnstrField3 As DataColumn
        
        Private columnstrField4 As DataColumn
        
        Private columnstrField5 As DataColumn
        
        Private columnstrField6 As DataColumn
        
        Private columnstrBarCode As DataColumn
        
        Private columndecStandardCost As DataColumn
        
        Private columnstrBinLoc As DataColumn
        
        Private columnbitItemNumConvUsed As DataColumn
        
        Private columnstrSellUnit As DataColumn
        
        Private columnstrSellStockUnit As DataColumn
        
        Private columndecSellFromStock As DataColumn
        
        Private columnstrItemSegment1 As DataColumn
        
        Private columnstrItemSegment2 As DataColumn
        
        Private columnstrItemSegment3 As DataColumn
        
        Private columnstrItemSegment4 As DataColumn
        
        Private columnstrInvNumConv As DataColumn
        
        ''' <summary>
        ''' bitInvSerialType and strInvSerialType (two lines down) are separate columns.
        ''' AddtblInvRow takes the first as Boolean and the second as String, so keep them in their
        ''' own positions when editing the field list, the argument list or the value array.
        ''' </summary>
        Private columnbitInvSerialType As DataColumn
        
        Private columnstrInvSerialType As DataColumn
        
        Private columndecRepairCharge As DataColumn
        
        Private columnstrBarCode2 As DataColumn
        
        Private columnbitVoucherEnabled As DataColumn
        
        Private columnstrVoucherCode As DataColumn
        
        Private columndecDefSaleQty As DataColumn
        
        Private columnstrExtendedDesc As DataColumn
        
        Private columnbitInvExtDescOnSI As DataColumn
        
        Private columnbitInvExtDescOnSO As DataColumn
        
        Private columnbitInvExtDescOnSQ As DataColumn
        
        Private columnbitInvExtDescOnSFHQ As DataColumn
        
        Private columnbitInvExtDescOnCR As DataColumn
        
        Private columnbitInvExtDescOnPI As DataColumn
        
        Private columnbitInvExtDescOnPO As DataColumn
        
        Private columnbitInvExtDescOnPQ As DataColumn
        
        Private columnbitWebstoreItem As DataColumn
        
        Private columndecMass As DataColumn
        
        Private columndecVolumetricWeight As DataColumn
        
        Private columnstrUnitOfMeasure As DataColumn
        
        Private columndecW As DataColumn
        
        Private columndecH As DataColumn
        
        Private columndecD As DataColumn
        
        Private columndecCube As DataColumn
        
        Private columndecFactor As DataColumn
        
        ''' <summary>
        ''' This is the last column field. Its value is also the last element of the array built in
        ''' the full AddtblInvRow overload, and that array must stay in step with the table's column
        ''' order.
        ''' </summary>
        Private columndecSumManuf As DataColumn
        
        ''' <summary>
        ''' Each column property like this one returns the field that InitVars set, with no lookup,
        ''' so it is cheap to call inside loops. It returns Nothing if InitVars has not run, or if
        ''' InitVars found no column by that name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBarCode2Column() As DataColumn
            Get
                Return Me.columnstrBarCode2
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitVoucherEnabledColumn() As DataColumn
            Get
                Return Me.columnbitVoucherEnabled
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVoucherCodeColumn() As DataColumn
            Get
                Return Me.columnstrVoucherCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDefSaleQtyColumn() As DataColumn
            Get
                Return Me.columndecDefSaleQty
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strExtendedDescColumn() As DataColumn
            Get
                Return Me.columnstrExtendedDesc
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSIColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnSI
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSOColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnSO
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSQColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnSQ
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSFHQColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnSFHQ
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnCRColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnCR
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPIColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnPI
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPOColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnPO
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPQColumn() As DataColumn
            Get
                Return Me.columnbitInvExtDescOnPQ
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitWebstoreItemColumn() As DataColumn
            Get
                Return Me.columnbitWebstoreItem
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decMassColumn() As DataColumn
            Get
                Return Me.columndecMass
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVolumetricWeightColumn() As DataColumn
            Get
                Return Me.columndecVolumetricWeight
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strUnitOfMeasureColumn() As DataColumn
            Get
                Return Me.columnstrUnitOfMeasure
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decWColumn() As DataColumn
            Get
                Return Me.columndecW
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decHColumn() As DataColumn
            Get
                Return Me.columndecH
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDColumn() As DataColumn
            Get
                Return Me.columndecD
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decCubeColumn() As DataColumn
            Get
                Return Me.columndecCube
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decFactorColumn() As DataColumn
            Get
                Return Me.columndecFactor
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumManufColumn() As DataColumn
            Get
                Return Me.columndecSumManuf
            End Get
        End Property
        
        ''' <summary>
        ''' Count equals Rows.Count. That includes rows marked Deleted but not yet accepted, because
        ''' DataRowCollection keeps them until AcceptChanges. Browsable(False) hides the property
        ''' from designer property grids.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         System.ComponentModel.Browsable(False)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The index is a zero-based position in Rows, and an index outside 0 to Count - 1 throws
        ''' from the Rows indexer. A row that is not a tblInvRow makes the CType throw
        ''' InvalidCastException. Example: with 3 rows, Item(2) returns the last row and Item(3)
        ''' throws.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property
        
        ''' <summary>
        ''' All four row events share the tblInvRowChangeEventHandler delegate, so a single handler
        ''' with that signature can be attached to any or all of them.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanging As tblInvRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanged As tblInvRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleting As tblInvRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleted As tblInvRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row the caller has already built, normally through this table's NewRow.
        ''' DataRowCollection.Add throws ArgumentException if the row belongs to another table or is
        ''' already in this one. It throws ConstraintException if the row breaks a constraint such
        ''' as a duplicate primary key, and the row then stays unattached.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row from one argument per column. Value-typed parameters cannot
        ''' express a database null: passing Nothing gives #1/1/0001# for a Date, 0 for a Decimal
        ''' and False for a Boolean, so those columns are always written. Under Option Strict Off an
        ''' Integer of 300 passed for intType compiles, but throws OverflowException at the call
        ''' because the parameter is a Byte.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
                    ByVal decMass As Decimal,  _
                    ByVal decVolumetricWeight As Decimal,  _
                    ByVal strUnitOfMeasure As String,  _
                    ByVal decW As Decimal,  _
                    ByVal decH As Decimal,  _
                    ByVal decD As Decimal,  _
                    ByVal decCube As Decimal,  _
                    ByVal decFactor As Decimal,  _
                    ByVal decSumManuf As Decimal) As tblInvRow
            ' NewRow returns a detached row filled with column defaults, cast to tblInvRow. It is
            ' not in Rows until the Add below, so any exception before that point leaves the
            ' table's row count unchanged.
            Dim rowtblInvRow As tblInvRow = CType(Me.NewRow,tblInvRow)
            ' The values are listed in the same order InitVars binds the columns. ItemArray
            ' matches by position, not by name, so inserting a parameter or reordering this list
            ' shifts every later value into the wrong column. Example: swapping strPartNumber and
            ' strDesc here would put each value into the column at the other's ordinal.
            Dim columnValuesArray() As Object = New Object() {strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode, decStandardCost, strBinLoc, bitItemNumConvUsed, strSellUnit, strSellStockUnit, decSellFromStock, strItemSegment1, strItemSegment2, strItemSegment3, strItemSegment4, strInvNumConv, bitInvSerialType, strInvSerialType, decRepairCharge, strBarCode2, bitVoucherEnabled, strVoucherCode, decDefSaleQty, strExtendedDesc, bitInvExtDescOnSI, bitInvExtDescOnSO, bitInvExtDescOnSQ, bitInvExtDescOnSFHQ, bitInvExtDescOnCR, bitInvExtDescOnPI, bitInvExtDescOnPO, bitInvExtDescOnPQ, bitWebstoreItem, decMass, decVolumetricWeight, strUnitOfMeasure, decW, decH, decD, decCube, decFactor, decSumManuf}
            ' Assigning ItemArray converts each value to its column's DataType. It throws
            ' ArgumentException if a value cannot be converted or if the array has more elements
            ' than the table has columns. All of this happens on the still-detached row.
            rowtblInvRow.ItemArray = columnValuesArray
            ' Adding only after every value is set means constraint checks, such as a unique key,
            ' see the complete row. A duplicate key throws here, and the new row is not added.
            Me.Rows.Add(rowtblInvRow)
            ' Returns the same row object that now sits in Rows, so later edits to it change the
            ' table's data directly and raise the table's row events.
            Return rowtblInvRow
        End Function
        
        ''' <summary>
        ''' Looks up a row through the table's primary key, passing strPartNumber as the only key
        ''' value. Rows.Find throws MissingPrimaryKeyException if the table has no primary key, and
        ''' throws ArgumentException if the key has a different number of columns than the one value
        ''' given. It returns Nothing when no row matches, and the CType passes Nothing through, so
        ''' callers must test the result before using it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrPartNumber(ByVal strPartNumber As String) As tblInvRow
            Return CType(Me.Rows.Find(New Object() {strPartNumber}),tblInvRow)
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema and constraints but no rows, and it creates the new
        ''' table through CreateInstance, which is what makes the cast to tblInvDataTable succeed.
        ''' InitVars then binds the clone's fields to the clone's own Columns, which the base copy
        ''' filled after creating the instance, so its column properties refer to its own columns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As DataTable
            Dim cln As tblInvDataTable = CType(MyBase.Clone,tblInvDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Overriding this makes DataTable's own copy operations, such as Clone, create a
        ''' tblInvDataTable instead of a plain DataTable. Without it, the CType in Clone would throw
        ''' InvalidCastException.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As DataTable
            Return New tblInvDataTable()
        End Function
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can rebind the fields. Each lookup uses the
        ''' DataColumnCollection string indexer, which falls back to a case-insensitive match and
        ''' returns Nothing for a missing name instead of throwing. A misspelt or absent column
        ''' therefore surfaces later, as a NullReferenceException wherever its property is used.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            ' Call this again whenever columns are added to or removed from the table, because
            ' each field keeps the reference it got on the last call, even to a column that has
            ' since been removed.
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
            Me.columndecMass = MyBase.Columns("decMass")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnstrUnitOfMeasure = MyBase.Columns("strUnitOfMeasure")
            Me.columndecW = MyBase.Columns("decW")
            Me.columndecH = MyBase.Columns("decH")
            Me.columndecD = MyBase.Columns("decD")
            Me.columndecCube = MyBase.Columns("decCube")
            Me.columndecFactor = MyBase.Columns("decFactor")
            ' decSumManuf is bound last, matching its place as the final AddtblInvRow parameter
            ' and the final element of columnValuesArray. Adding a column means updating the field
            ' list, this method, the property list and both lists in AddtblInvRow together.
            Me.columndecSumManuf = MyBase.Columns("decSumManuf")
        End Sub
        
    End Class
    
End Class
End Namespace
