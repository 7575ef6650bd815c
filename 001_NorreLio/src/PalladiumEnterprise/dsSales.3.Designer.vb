Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsSales
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocDTRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocDTRowDeleted As tblOrderDocDTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocDTRow(ByVal row As tblOrderDocDTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocDTRow( _
                    ByVal parenttblOrderDocRowByFK_tblOrderDocDT_tblOrderDoc As tblOrderDocRow,  _
                    ByVal intLineNo As Integer,  _
                    ByVal strPartNumber As String,  _
                    ByVal strLocation As String,  _
                    ByVal strPartDesc As String,  _
                    ByVal decQty As Decimal,  _
                    ByVal decQtyRemaining As Decimal,  _
                    ByVal strUnit As String,  _
                    ByVal intType As Byte,  _
                    ByVal decPriceEaExc As Decimal,  _
                    ByVal decLineTotExc As Decimal,  _
                    ByVal decLineTaxAmt As Decimal,  _
                    ByVal decPriceEaInc As Decimal,  _
                    ByVal decLineTotInc As Decimal,  _
                    ByVal strTaxCode As String,  _
                    ByVal imgTaxObj() As Byte,  _
                    ByVal strCurrency As String,  _
                    ByVal bitIsForeign As Boolean,  _
                    ByVal decPriceEaExcF As Decimal,  _
                    ByVal decLineTotExcF As Decimal,  _
                    ByVal decLineTaxAmtF As Decimal,  _
                    ByVal decEaIncTaxF As Decimal,  _
                    ByVal decTotIncTaxF As Decimal,  _
                    ByVal strInvField1 As String,  _
                    ByVal strInvField2 As String,  _
                    ByVal strInvField3 As String,  _
                    ByVal strInvField4 As String,  _
                    ByVal strInvField5 As String,  _
                    ByVal strInvField6 As String,  _
                    ByVal strLineField1 As String,  _
                    ByVal strLineField2 As String,  _
                    ByVal strLineField3 As String,  _
                    ByVal strLineField4 As String,  _
                    ByVal strLineField5 As String,  _
                    ByVal strLineField6 As String,  _
                    ByVal strLineField7 As String,  _
                    ByVal strLineField8 As String,  _
                    ByVal strLineField9 As String,  _
                    ByVal strLineField10 As String,  _
                    ByVal strLineField11 As String,  _
                    ByVal strLineField12 As String,  _
                    ByVal decLineDiscPerc As Decimal,  _
                    ByVal decLineDiscAmt As Decimal,  _
                    ByVal decLineDiscAmtF As Decimal,  _
                    ByVal bitDiscountTax As Boolean,  _
                    ByVal decStockQty As Decimal,  _
                    ByVal strStockUnit As String,  _
                    ByVal decStockQtyRemain As Decimal,  _
                    ByVal strProjNumber As String,  _
                    ByVal strProjName As String,  _
                    ByVal decSumAvail As Decimal,  _
                    ByVal strBinLoc As String,  _
                    ByVal strBarCode As String,  _
                    ByVal strBarCode2 As String,  _
                    ByVal bitShowImage As Boolean,  _
                    ByVal imgImage() As Byte,  _
                    ByVal strSalesName As String,  _
                    ByVal strExtendedDesc As String,  _
                    ByVal bitShowExtendedDesc As Boolean,  _
                    ByVal decItemWeight As Decimal,  _
                    ByVal decVolumetricWeight As Decimal,  _
                    ByVal bitDelCost As Boolean,  _
                    ByVal strItemCode As String,  _
                    ByVal strItemDesc As String) As tblOrderDocDTRow
            Dim rowtblOrderDocDTRow As tblOrderDocDTRow = CType(Me.NewRow,tblOrderDocDTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, imgTaxObj, strCurrency, bitIsForeign, decPriceEaExcF, decLineTotExcF, decLineTaxAmtF, decEaIncTaxF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, decStockQty, strStockUnit, decStockQtyRemain, strProjNumber, strProjName, decSumAvail, strBinLoc, strBarCode, strBarCode2, bitShowImage, imgImage, strSalesName, strExtendedDesc, bitShowExtendedDesc, decItemWeight, decVolumetricWeight, bitDelCost, strItemCode, strItemDesc}
            If (Not (parenttblOrderDocRowByFK_tblOrderDocDT_tblOrderDoc) Is Nothing) Then
                columnValuesArray(0) = parenttblOrderDocRowByFK_tblOrderDocDT_tblOrderDoc(0)
            End If
            rowtblOrderDocDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocDTRow)
            Return rowtblOrderDocDTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrOrdDocIDintLineNo(ByVal strOrdDocID As String, ByVal intLineNo As Integer) As tblOrderDocDTRow
            Return CType(Me.Rows.Find(New Object() {strOrdDocID, intLineNo}),tblOrderDocDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocDTDataTable = CType(MyBase.Clone,tblOrderDocDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocDTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdDocID = MyBase.Columns("strOrdDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columndecQtyRemaining = MyBase.Columns("decQtyRemaining")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columndecPriceEaInc = MyBase.Columns("decPriceEaInc")
            Me.columndecLineTotInc = MyBase.Columns("decLineTotInc")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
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
            Me.columndecStockQty = MyBase.Columns("decStockQty")
            Me.columnstrStockUnit = MyBase.Columns("strStockUnit")
            Me.columndecStockQtyRemain = MyBase.Columns("decStockQtyRemain")
            Me.columnstrProjNumber = MyBase.Columns("strProjNumber")
            Me.columnstrProjName = MyBase.Columns("strProjName")
            Me.columndecSumAvail = MyBase.Columns("decSumAvail")
            Me.columnstrBinLoc = MyBase.Columns("strBinLoc")
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columnstrBarCode2 = MyBase.Columns("strBarCode2")
            Me.columnbitShowImage = MyBase.Columns("bitShowImage")
            Me.columnimgImage = MyBase.Columns("imgImage")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columnstrExtendedDesc = MyBase.Columns("strExtendedDesc")
            Me.columnbitShowExtendedDesc = MyBase.Columns("bitShowExtendedDesc")
            Me.columndecItemWeight = MyBase.Columns("decItemWeight")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnbitDelCost = MyBase.Columns("bitDelCost")
            Me.columnstrItemCode = MyBase.Columns("strItemCode")
            Me.columnstrItemDesc = MyBase.Columns("strItemDesc")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrOrdDocID = New Global.System.Data.DataColumn("strOrdDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrLocation = New Global.System.Data.DataColumn("strLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLocation)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columndecQtyRemaining = New Global.System.Data.DataColumn("decQtyRemaining", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQtyRemaining)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columnintType = New Global.System.Data.DataColumn("intType", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintType)
            Me.columndecPriceEaExc = New Global.System.Data.DataColumn("decPriceEaExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaExc)
            Me.columndecLineTotExc = New Global.System.Data.DataColumn("decLineTotExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExc)
            Me.columndecLineTaxAmt = New Global.System.Data.DataColumn("decLineTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmt)
            Me.columndecPriceEaInc = New Global.System.Data.DataColumn("decPriceEaInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaInc)
            Me.columndecLineTotInc = New Global.System.Data.DataColumn("decLineTotInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotInc)
            Me.columnstrTaxCode = New Global.System.Data.DataColumn("strTaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTaxCode)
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
            Me.columndecStockQty = New Global.System.Data.DataColumn("decStockQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStockQty)
            Me.columnstrStockUnit = New Global.System.Data.DataColumn("strStockUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStockUnit)
            Me.columndecStockQtyRemain = New Global.System.Data.DataColumn("decStockQtyRemain", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStockQtyRemain)
            Me.columnstrProjNumber = New Global.System.Data.DataColumn("strProjNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProjNumber)
            Me.columnstrProjName = New Global.System.Data.DataColumn("strProjName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProjName)
            Me.columndecSumAvail = New Global.System.Data.DataColumn("decSumAvail", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSumAvail)
            Me.columnstrBinLoc = New Global.System.Data.DataColumn("strBinLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBinLoc)
            Me.columnstrBarCode = New Global.System.Data.DataColumn("strBarCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode)
            Me.columnstrBarCode2 = New Global.System.Data.DataColumn("strBarCode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode2)
            Me.columnbitShowImage = New Global.System.Data.DataColumn("bitShowImage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitShowImage)
            Me.columnimgImage = New Global.System.Data.DataColumn("imgImage", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnimgImage)
            Me.columnstrSalesName = New Global.System.Data.DataColumn("strSalesName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSalesName)
            Me.columnstrExtendedDesc = New Global.System.Data.DataColumn("strExtendedDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrExtendedDesc)
            Me.columnbitShowExtendedDesc = New Global.System.Data.DataColumn("bitShowExtendedDesc", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitShowExtendedDesc)
            Me.columndecItemWeight = New Global.System.Data.DataColumn("decItemWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecItemWeight)
            Me.columndecVolumetricWeight = New Global.System.Data.DataColumn("decVolumetricWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolumetricWeight)
            Me.columnbitDelCost = New Global.System.Data.DataColumn("bitDelCost", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDelCost)
            Me.columnstrItemCode = New Global.System.Data.DataColumn("strItemCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemCode)
            Me.columnstrItemDesc = New Global.System.Data.DataColumn("strItemDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrItemDesc)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrOrdDocID, Me.columnintLineNo}, true))
            Me.columnstrOrdDocID.AllowDBNull = false
            Me.columnstrOrdDocID.MaxLength = 50
            Me.columnintLineNo.AllowDBNull = false
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.MaxLength = 50
            Me.columnstrLocation.AllowDBNull = false
            Me.columnstrLocation.MaxLength = 10
            Me.columnstrPartDesc.AllowDBNull = false
            Me.columnstrPartDesc.MaxLength = 500
            Me.columndecQty.AllowDBNull = false
            Me.columndecQtyRemaining.AllowDBNull = false
            Me.columnstrUnit.AllowDBNull = false
            Me.columnstrUnit.MaxLength = 15
            Me.columnintType.AllowDBNull = false
            Me.columndecPriceEaExc.AllowDBNull = false
            Me.columndecLineTotExc.AllowDBNull = false
            Me.columndecLineTaxAmt.AllowDBNull = false
            Me.columndecPriceEaInc.AllowDBNull = false
            Me.columndecLineTotInc.AllowDBNull = false
            Me.columnstrTaxCode.AllowDBNull = false
            Me.columnstrTaxCode.MaxLength = 2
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
            Me.columndecStockQty.AllowDBNull = false
            Me.columnstrStockUnit.AllowDBNull = false
            Me.columnstrSalesName.MaxLength = 50
            Me.columndecItemWeight.AllowDBNull = false
            Me.columndecVolumetricWeight.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblOrderDocDTRow() As tblOrderDocDTRow
            Return CType(Me.NewRow,tblOrderDocDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOrderDocDTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOrderDocDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblOrderDocDTRowChangedEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDTRowChanged(Me, New tblOrderDocDTRowChangeEvent(CType(e.Row,tblOrderDocDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblOrderDocDTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDTRowChanging(Me, New tblOrderDocDTRowChangeEvent(CType(e.Row,tblOrderDocDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblOrderDocDTRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDTRowDeleted(Me, New tblOrderDocDTRowChangeEvent(CType(e.Row,tblOrderDocDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblOrderDocDTRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDTRowDeleting(Me, New tblOrderDocDTRowChangeEvent(CType(e.Row,tblOrderDocDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblOrderDocDTRow(ByVal row As tblOrderDocDTRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
