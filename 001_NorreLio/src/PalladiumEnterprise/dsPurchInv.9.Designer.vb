Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsPurchInv
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvoiceDocPDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocPDTRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocPDTDataTable = CType(MyBase.Clone,tblInvoiceDocPDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocPDTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrInvPDocID = MyBase.Columns("strInvPDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecBuyQty = MyBase.Columns("decBuyQty")
            Me.columnstrBuyUnit = MyBase.Columns("strBuyUnit")
            Me.columndecStockQty = MyBase.Columns("decStockQty")
            Me.columnstrStockUnit = MyBase.Columns("strStockUnit")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columndecEaIncTax = MyBase.Columns("decEaIncTax")
            Me.columndecTotIncTax = MyBase.Columns("decTotIncTax")
            Me.columnimgTaxObj = MyBase.Columns("imgTaxObj")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
            Me.columndecPriceEaExcF = MyBase.Columns("decPriceEaExcF")
            Me.columndecLineTotExcF = MyBase.Columns("decLineTotExcF")
            Me.columndecLineTaxAmtF = MyBase.Columns("decLineTaxAmtF")
            Me.columndecEaIncTaxF = MyBase.Columns("decEaIncTaxF")
            Me.columndecTotIncTaxF = MyBase.Columns("decTotIncTaxF")
            Me.columnstrInvField1 = MyBase.Columns("strInvField1")
            Me.columnstrInvField2 = MyBase.Columns("strInvField2")
            Me.columnstrInvField3 = MyBase.Columns("strInvField3")
            Me.columnstrInvField4 = MyBase.Columns("strInvField4")
            Me.columnstrInvField5 = MyBase.Columns("strInvField5")
            Me.columnstrInvField6 = MyBase.Columns("strInvField6")
            Me.columnstrLineField1 = MyBase.Columns("strLineField1")
            Me.columnstrLineField2 = MyBase.Columns("strLineField2")
            Me.columnstrLineField3 = MyBase.Columns("strLineField3")
            Me.columnstrLineField4 = MyBase.Columns("strLineField4")
            Me.columnstrLineField5 = MyBase.Columns("strLineField5")
            Me.columnstrLineField6 = MyBase.Columns("strLineField6")
            Me.columnstrLineField7 = MyBase.Columns("strLineField7")
            Me.columnstrLineField8 = MyBase.Columns("strLineField8")
            Me.columnstrLineField9 = MyBase.Columns("strLineField9")
            Me.columnstrLineField10 = MyBase.Columns("strLineField10")
            Me.columnstrLineField11 = MyBase.Columns("strLineField11")
            Me.columnstrLineField12 = MyBase.Columns("strLineField12")
            Me.columndecLineDiscPerc = MyBase.Columns("decLineDiscPerc")
            Me.columndecLineDiscAmt = MyBase.Columns("decLineDiscAmt")
            Me.columndecLineDiscAmtF = MyBase.Columns("decLineDiscAmtF")
            Me.columnbitDiscountTax = MyBase.Columns("bitDiscountTax")
            Me.columnstrOrdSODocID = MyBase.Columns("strOrdSODocID")
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columnbitShowImage = MyBase.Columns("bitShowImage")
            Me.columnimgImage = MyBase.Columns("imgImage")
            Me.columnstrExtendedDesc = MyBase.Columns("strExtendedDesc")
            Me.columnbitShowExtendedDesc = MyBase.Columns("bitShowExtendedDesc")
            Me.columndecItemWeight = MyBase.Columns("decItemWeight")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnstrItemCode = MyBase.Columns("strItemCode")
            Me.columnstrItemDesc = MyBase.Columns("strItemDesc")
            Me.columnstrProjNumber = MyBase.Columns("strProjNumber")
            Me.columnstrProjName = MyBase.Columns("strProjName")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrInvPDocID = New Global.System.Data.DataColumn("strInvPDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvPDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrLocation = New Global.System.Data.DataColumn("strLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLocation)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columndecBuyQty = New Global.System.Data.DataColumn("decBuyQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBuyQty)
            Me.columnstrBuyUnit = New Global.System.Data.DataColumn("strBuyUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBuyUnit)
            Me.columndecStockQty = New Global.System.Data.DataColumn("decStockQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStockQty)
            Me.columnstrStockUnit = New Global.System.Data.DataColumn("strStockUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStockUnit)
            Me.columnintType = New Global.System.Data.DataColumn("intType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintType)
            Me.columndecPriceEaExc = New Global.System.Data.DataColumn("decPriceEaExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaExc)
            Me.columndecLineTotExc = New Global.System.Data.DataColumn("decLineTotExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExc)
            Me.columndecLineTaxAmt = New Global.System.Data.DataColumn("decLineTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmt)
            Me.columnstrTaxCode = New Global.System.Data.DataColumn("strTaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTaxCode)
            Me.columndecEaIncTax = New Global.System.Data.DataColumn("decEaIncTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecEaIncTax)
            Me.columndecTotIncTax = New Global.System.Data.DataColumn("decTotIncTax", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotIncTax)
            Me.columnimgTaxObj = New Global.System.Data.DataColumn("imgTaxObj", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgTaxObj)
            Me.columnstrCurrency = New Global.System.Data.DataColumn("strCurrency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrency)
            Me.columnbitIsForeign = New Global.System.Data.DataColumn("bitIsForeign", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsForeign)
            Me.columndecPriceEaExcF = New Global.System.Data.DataColumn("decPriceEaExcF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaExcF)
            Me.columndecLineTotExcF = New Global.System.Data.DataColumn("decLineTotExcF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExcF)
            Me.columndecLineTaxAmtF = New Global.System.Data.DataColumn("decLineTaxAmtF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmtF)
            Me.columndecEaIncTaxF = New Global.System.Data.DataColumn("decEaIncTaxF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecEaIncTaxF)
            Me.columndecTotIncTaxF = New Global.System.Data.DataColumn("decTotIncTaxF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotIncTaxF)
            Me.columnstrInvField1 = New Global.System.Data.DataColumn("strInvField1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField1)
            Me.columnstrInvField2 = New Global.System.Data.DataColumn("strInvField2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField2)
            Me.columnstrInvField3 = New Global.System.Data.DataColumn("strInvField3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField3)
            Me.columnstrInvField4 = New Global.System.Data.DataColumn("strInvField4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField4)
            Me.columnstrInvField5 = New Global.System.Data.DataColumn("strInvField5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField5)
            Me.columnstrInvField6 = New Global.System.Data.DataColumn("strInvField6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvField6)
            Me.columnstrLineField1 = New Global.System.Data.DataColumn("strLineField1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField1)
            Me.columnstrLineField2 = New Global.System.Data.DataColumn("strLineField2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField2)
            Me.columnstrLineField3 = New Global.System.Data.DataColumn("strLineField3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField3)
            Me.columnstrLineField4 = New Global.System.Data.DataColumn("strLineField4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField4)
            Me.columnstrLineField5 = New Global.System.Data.DataColumn("strLineField5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField5)
            Me.columnstrLineField6 = New Global.System.Data.DataColumn("strLineField6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField6)
            Me.columnstrLineField7 = New Global.System.Data.DataColumn("strLineField7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField7)
            Me.columnstrLineField8 = New Global.System.Data.DataColumn("strLineField8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField8)
            Me.columnstrLineField9 = New Global.System.Data.DataColumn("strLineField9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField9)
            Me.columnstrLineField10 = New Global.System.Data.DataColumn("strLineField10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField10)
            Me.columnstrLineField11 = New Global.System.Data.DataColumn("strLineField11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField11)
            Me.columnstrLineField12 = New Global.System.Data.DataColumn("strLineField12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineField12)
            Me.columndecLineDiscPerc = New Global.System.Data.DataColumn("decLineDiscPerc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineDiscPerc)
            Me.columndecLineDiscAmt = New Global.System.Data.DataColumn("decLineDiscAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineDiscAmt)
            Me.columndecLineDiscAmtF = New Global.System.Data.DataColumn("decLineDiscAmtF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineDiscAmtF)
            Me.columnbitDiscountTax = New Global.System.Data.DataColumn("bitDiscountTax", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDiscountTax)
            Me.columnstrOrdSODocID = New Global.System.Data.DataColumn("strOrdSODocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdSODocID)
            Me.columnstrBarCode = New Global.System.Data.DataColumn("strBarCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode)
            Me.columnbitShowImage = New Global.System.Data.DataColumn("bitShowImage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitShowImage)
            Me.columnimgImage = New Global.System.Data.DataColumn("imgImage", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgImage)
            Me.columnstrExtendedDesc = New Global.System.Data.DataColumn("strExtendedDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrExtendedDesc)
            Me.columnbitShowExtendedDesc = New Global.System.Data.DataColumn("bitShowExtendedDesc", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitShowExtendedDesc)
            Me.columndecItemWeight = New Global.System.Data.DataColumn("decItemWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecItemWeight)
            Me.columndecVolumetricWeight = New Global.System.Data.DataColumn("decVolumetricWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolumetricWeight)
            Me.columnstrItemCode = New Global.System.Data.DataColumn("strItemCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemCode)
            Me.columnstrItemDesc = New Global.System.Data.DataColumn("strItemDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemDesc)
            Me.columnstrProjNumber = New Global.System.Data.DataColumn("strProjNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProjNumber)
            Me.columnstrProjName = New Global.System.Data.DataColumn("strProjName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProjName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrInvPDocID, Me.columnintLineNo}, true))
            Me.columnstrInvPDocID.AllowDBNull = false
            Me.columnstrInvPDocID.MaxLength = 50
            Me.columnintLineNo.AllowDBNull = false
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.MaxLength = 50
            Me.columnstrLocation.MaxLength = 10
            Me.columnstrPartDesc.AllowDBNull = false
            Me.columnstrPartDesc.MaxLength = 500
            Me.columndecBuyQty.AllowDBNull = false
            Me.columnstrBuyUnit.AllowDBNull = false
            Me.columnstrBuyUnit.MaxLength = 15
            Me.columndecStockQty.AllowDBNull = false
            Me.columnstrStockUnit.AllowDBNull = false
            Me.columnstrStockUnit.MaxLength = 15
            Me.columnintType.AllowDBNull = false
            Me.columndecPriceEaExc.AllowDBNull = false
            Me.columndecLineTotExc.AllowDBNull = false
            Me.columndecLineTaxAmt.AllowDBNull = false
            Me.columnstrTaxCode.AllowDBNull = false
            Me.columnstrTaxCode.MaxLength = 2
            Me.columndecEaIncTax.AllowDBNull = false
            Me.columndecTotIncTax.AllowDBNull = false
            Me.columnstrCurrency.AllowDBNull = false
            Me.columnstrCurrency.MaxLength = 3
            Me.columnbitIsForeign.AllowDBNull = false
            Me.columndecPriceEaExcF.AllowDBNull = false
            Me.columndecLineTotExcF.AllowDBNull = false
            Me.columndecLineTaxAmtF.AllowDBNull = false
            Me.columndecEaIncTaxF.AllowDBNull = false
            Me.columndecTotIncTaxF.AllowDBNull = false
            Me.columnstrInvField1.AllowDBNull = false
            Me.columnstrInvField1.MaxLength = 50
            Me.columnstrInvField2.AllowDBNull = false
            Me.columnstrInvField2.MaxLength = 50
            Me.columnstrInvField3.AllowDBNull = false
            Me.columnstrInvField3.MaxLength = 50
            Me.columnstrInvField4.AllowDBNull = false
            Me.columnstrInvField4.MaxLength = 50
            Me.columnstrInvField5.AllowDBNull = false
            Me.columnstrInvField5.MaxLength = 50
            Me.columnstrInvField6.AllowDBNull = false
            Me.columnstrInvField6.MaxLength = 50
            Me.columnstrLineField1.AllowDBNull = false
            Me.columnstrLineField1.MaxLength = 50
            Me.columnstrLineField2.AllowDBNull = false
            Me.columnstrLineField2.MaxLength = 50
            Me.columnstrLineField3.AllowDBNull = false
            Me.columnstrLineField3.MaxLength = 50
            Me.columnstrLineField4.AllowDBNull = false
            Me.columnstrLineField4.MaxLength = 50
            Me.columnstrLineField5.AllowDBNull = false
            Me.columnstrLineField5.MaxLength = 50
            Me.columnstrLineField6.AllowDBNull = false
            Me.columnstrLineField6.MaxLength = 50
            Me.columnstrLineField7.AllowDBNull = false
            Me.columnstrLineField7.MaxLength = 50
            Me.columnstrLineField8.AllowDBNull = false
            Me.columnstrLineField8.MaxLength = 50
            Me.columnstrLineField9.AllowDBNull = false
            Me.columnstrLineField9.MaxLength = 50
            Me.columnstrLineField10.AllowDBNull = false
            Me.columnstrLineField10.MaxLength = 50
            Me.columnstrLineField11.AllowDBNull = false
            Me.columnstrLineField11.MaxLength = 50
            Me.columnstrLineField12.AllowDBNull = false
            Me.columnstrLineField12.MaxLength = 50
            Me.columndecLineDiscPerc.AllowDBNull = false
            Me.columndecLineDiscAmt.AllowDBNull = false
            Me.columndecLineDiscAmtF.AllowDBNull = false
            Me.columnbitDiscountTax.AllowDBNull = false
            Me.columndecItemWeight.AllowDBNull = false
            Me.columndecVolumetricWeight.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInvoiceDocPDTRow() As tblInvoiceDocPDTRow
            Return CType(Me.NewRow,tblInvoiceDocPDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvoiceDocPDTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvoiceDocPDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblInvoiceDocPDTRowChangedEvent) Is Nothing) Then
                RaiseEvent tblInvoiceDocPDTRowChanged(Me, New tblInvoiceDocPDTRowChangeEvent(CType(e.Row,tblInvoiceDocPDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblInvoiceDocPDTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblInvoiceDocPDTRowChanging(Me, New tblInvoiceDocPDTRowChangeEvent(CType(e.Row,tblInvoiceDocPDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblInvoiceDocPDTRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblInvoiceDocPDTRowDeleted(Me, New tblInvoiceDocPDTRowChangeEvent(CType(e.Row,tblInvoiceDocPDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblInvoiceDocPDTRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblInvoiceDocPDTRowDeleting(Me, New tblInvoiceDocPDTRowChangeEvent(CType(e.Row,tblInvoiceDocPDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInvoiceDocPDTRow(ByVal row As tblInvoiceDocPDTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsPurchInv = New dsPurchInv()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblInvoiceDocPDTDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblInvoiceDocPDTSerialDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocPDTSerialRow)
        
        
        
        
        
        
        
        
        
        
        
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvoiceDocPDTSerial"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvPDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvPDocID
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
