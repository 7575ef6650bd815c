Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsDeliveryAdvice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocDADTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocDADTRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocDADTRowDeleting As tblOrderDocDADTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocDADTRowDeleted As tblOrderDocDADTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocDADTRow(ByVal row As tblOrderDocDADTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocDADTRow(ByVal parenttblOrderDocDARowByFK_tblOrderDocPGDT_tblOrderDocPG As tblOrderDocDARow, ByVal intLineNo As Integer, ByVal strPartNumber As String, ByVal strLocation As String, ByVal strPartDesc As String, ByVal decQty As Decimal, ByVal decQtyRemain As Decimal, ByVal strUnit As String, ByVal decStockQty As Decimal, ByVal decStockQtyRemain As Decimal, ByVal strStockUnit As String, ByVal intType As Byte, ByVal decPriceEaExc As Decimal, ByVal decLineTotExc As Decimal, ByVal decLineTaxAmt As Decimal, ByVal strTaxCode As String, ByVal decPriceEaInc As Decimal, ByVal decLineTotInc As Decimal, ByVal imgTaxObj() As Byte, ByVal strCurrency As String, ByVal bitIsForeign As Boolean, ByVal decPriceEaExcF As Decimal, ByVal decLineTotExcF As Decimal, ByVal decLineTaxAmtF As Decimal, ByVal decEaIncTaxF As Decimal, ByVal decTotIncTaxF As Decimal, ByVal strInvField1 As String, ByVal strInvField2 As String, ByVal strInvField3 As String, ByVal strInvField4 As String, ByVal strInvField5 As String, ByVal strInvField6 As String, ByVal strLineField1 As String, ByVal strLineField2 As String, ByVal strLineField3 As String, ByVal strLineField4 As String, ByVal strLineField5 As String, ByVal strLineField6 As String, ByVal strLineField7 As String, ByVal strLineField8 As String, ByVal strLineField9 As String, ByVal strLineField10 As String, ByVal strLineField11 As String, ByVal strLineField12 As String, ByVal decLineDiscPerc As Decimal, ByVal decLineDiscAmt As Decimal, ByVal decLineDiscAmtF As Decimal, ByVal bitDiscountTax As Boolean, ByVal strBarCode As String, ByVal decCOGS As Decimal, ByVal strSalesName As String, ByVal strBarCode2 As String, ByVal decItemWeight As Decimal, ByVal decVolumetricWeight As Decimal, ByVal bitDelCost As Boolean, ByVal strItemCode As String, ByVal strItemDesc As String, ByVal strPartExtendedDesc As String) As tblOrderDocDADTRow
            Dim rowtblOrderDocDADTRow As tblOrderDocDADTRow = CType(Me.NewRow,tblOrderDocDADTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemain, strUnit, decStockQty, decStockQtyRemain, strStockUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode, decPriceEaInc, decLineTotInc, imgTaxObj, strCurrency, bitIsForeign, decPriceEaExcF, decLineTotExcF, decLineTaxAmtF, decEaIncTaxF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, strBarCode, decCOGS, strSalesName, strBarCode2, decItemWeight, decVolumetricWeight, bitDelCost, strItemCode, strItemDesc, strPartExtendedDesc}
            If (Not (parenttblOrderDocDARowByFK_tblOrderDocPGDT_tblOrderDocPG) Is Nothing) Then
                columnValuesArray(0) = parenttblOrderDocDARowByFK_tblOrderDocPGDT_tblOrderDocPG(0)
            End If
            rowtblOrderDocDADTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocDADTRow)
            Return rowtblOrderDocDADTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrOrdDADocIDintLineNo(ByVal strOrdDADocID As String, ByVal intLineNo As Integer) As tblOrderDocDADTRow
            Return CType(Me.Rows.Find(New Object() {strOrdDADocID, intLineNo}),tblOrderDocDADTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocDADTDataTable = CType(MyBase.Clone,tblOrderDocDADTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocDADTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdDADocID = MyBase.Columns("strOrdDADocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columndecQtyRemain = MyBase.Columns("decQtyRemain")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columndecStockQty = MyBase.Columns("decStockQty")
            Me.columndecStockQtyRemain = MyBase.Columns("decStockQtyRemain")
            Me.columnstrStockUnit = MyBase.Columns("strStockUnit")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columndecPriceEaInc = MyBase.Columns("decPriceEaInc")
            Me.columndecLineTotInc = MyBase.Columns("decLineTotInc")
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
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columndecCOGS = MyBase.Columns("decCOGS")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columnstrBarCode2 = MyBase.Columns("strBarCode2")
            Me.columndecItemWeight = MyBase.Columns("decItemWeight")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnbitDelCost = MyBase.Columns("bitDelCost")
            Me.columnstrItemCode = MyBase.Columns("strItemCode")
            Me.columnstrItemDesc = MyBase.Columns("strItemDesc")
            Me.columnstrPartExtendedDesc = MyBase.Columns("strPartExtendedDesc")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrOrdDADocID = New Global.System.Data.DataColumn("strOrdDADocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdDADocID)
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
            Me.columndecQtyRemain = New Global.System.Data.DataColumn("decQtyRemain", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQtyRemain)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columndecStockQty = New Global.System.Data.DataColumn("decStockQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStockQty)
            Me.columndecStockQtyRemain = New Global.System.Data.DataColumn("decStockQtyRemain", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecStockQtyRemain)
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
            Me.columndecPriceEaInc = New Global.System.Data.DataColumn("decPriceEaInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaInc)
            Me.columndecLineTotInc = New Global.System.Data.DataColumn("decLineTotInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotInc)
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
            Me.columnstrBarCode = New Global.System.Data.DataColumn("strBarCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode)
            Me.columndecCOGS = New Global.System.Data.DataColumn("decCOGS", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCOGS)
            Me.columnstrSalesName = New Global.System.Data.DataColumn("strSalesName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSalesName)
            Me.columnstrBarCode2 = New Global.System.Data.DataColumn("strBarCode2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBarCode2)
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
            Me.columnstrPartExtendedDesc = New Global.System.Data.DataColumn("strPartExtendedDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartExtendedDesc)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrOrdDADocID, Me.columnintLineNo}, true))
            Me.columnstrOrdDADocID.AllowDBNull = false
            Me.columnstrOrdDADocID.Caption = "strOrdPGDocID"
            Me.columnstrOrdDADocID.MaxLength = 50
            Me.columnintLineNo.AllowDBNull = false
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.MaxLength = 50
            Me.columnstrLocation.MaxLength = 10
            Me.columnstrPartDesc.AllowDBNull = false
            Me.columnstrPartDesc.MaxLength = 500
            Me.columndecQty.AllowDBNull = false
            Me.columndecQty.Caption = "decBuyQty"
            Me.columndecQtyRemain.AllowDBNull = false
            Me.columndecQtyRemain.Caption = "decBuyQtyRemain"
            Me.columnstrUnit.AllowDBNull = false
            Me.columnstrUnit.Caption = "strBuyUnit"
            Me.columnstrUnit.MaxLength = 15
            Me.columndecStockQty.AllowDBNull = false
            Me.columndecStockQtyRemain.AllowDBNull = false
            Me.columnstrStockUnit.AllowDBNull = false
            Me.columnstrStockUnit.MaxLength = 15
            Me.columnintType.AllowDBNull = false
            Me.columndecPriceEaExc.AllowDBNull = false
            Me.columndecLineTotExc.AllowDBNull = false
            Me.columndecLineTaxAmt.AllowDBNull = false
            Me.columnstrTaxCode.AllowDBNull = false
            Me.columnstrTaxCode.MaxLength = 2
            Me.columndecPriceEaInc.AllowDBNull = false
            Me.columndecPriceEaInc.Caption = "decEaIncTax"
            Me.columndecLineTotInc.AllowDBNull = false
            Me.columndecLineTotInc.Caption = "decTotIncTax"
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
            Me.columnstrSalesName.MaxLength = 50
            Me.columndecItemWeight.AllowDBNull = false
            Me.columndecVolumetricWeight.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblOrderDocDADTRow() As tblOrderDocDADTRow
            Return CType(Me.NewRow,tblOrderDocDADTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOrderDocDADTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOrderDocDADTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblOrderDocDADTRowChangedEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTRowChanged(Me, New tblOrderDocDADTRowChangeEvent(CType(e.Row,tblOrderDocDADTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblOrderDocDADTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTRowChanging(Me, New tblOrderDocDADTRowChangeEvent(CType(e.Row,tblOrderDocDADTRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
End Namespace
