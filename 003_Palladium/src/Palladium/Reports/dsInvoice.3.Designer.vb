Option Strict Off
Option Explicit On

Namespace Palladium.Reports
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvoiceDocDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocDTRow)
        
        Private columnstrInvDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrLocation As Global.System.Data.DataColumn
        
        Private columnstrPartDesc As Global.System.Data.DataColumn
        
        Private columndecQty As Global.System.Data.DataColumn
        
        Private columnstrUnit As Global.System.Data.DataColumn
        
        Private columnintType As Global.System.Data.DataColumn
        
        Private columndecPriceEaExc As Global.System.Data.DataColumn
        
        Private columndecLineTotExc As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmt As Global.System.Data.DataColumn
        
        Private columndecPriceEaInc As Global.System.Data.DataColumn
        
        Private columndecLineTotInc As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columnimgTaxObj As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columnbitIsForeign As Global.System.Data.DataColumn
        
        Private columndecPriceEaExcF As Global.System.Data.DataColumn
        
        Private columndecLineTotExcF As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmtF As Global.System.Data.DataColumn
        
        Private columndecEaIncTaxF As Global.System.Data.DataColumn
        
        Private columndecTotIncTaxF As Global.System.Data.DataColumn
        
        Private columnstrInvField1 As Global.System.Data.DataColumn
        
        Private columnstrInvField2 As Global.System.Data.DataColumn
        
        Private columnstrInvField3 As Global.System.Data.DataColumn
        
        Private columnstrInvField4 As Global.System.Data.DataColumn
        
        Private columnstrInvField5 As Global.System.Data.DataColumn
        
        Private columnstrInvField6 As Global.System.Data.DataColumn
        
        Private columnstrLineField1 As Global.System.Data.DataColumn
        
        Private columnstrLineField2 As Global.System.Data.DataColumn
        
        Private columnstrLineField3 As Global.System.Data.DataColumn
        
        Private columnstrLineField4 As Global.System.Data.DataColumn
        
        Private columnstrLineField5 As Global.System.Data.DataColumn
        
        Private columnstrLineField6 As Global.System.Data.DataColumn
        
        Private columnstrLineField7 As Global.System.Data.DataColumn
        
        Private columnstrLineField8 As Global.System.Data.DataColumn
        
        Private columnstrLineField9 As Global.System.Data.DataColumn
        
        Private columnstrLineField10 As Global.System.Data.DataColumn
        
        Private columnstrLineField11 As Global.System.Data.DataColumn
        
        Private columnstrLineField12 As Global.System.Data.DataColumn
        
        Private columndecLineDiscPerc As Global.System.Data.DataColumn
        
        Private columndecLineDiscAmt As Global.System.Data.DataColumn
        
        Private columndecLineDiscAmtF As Global.System.Data.DataColumn
        
        Private columnbitDiscountTax As Global.System.Data.DataColumn
        
        Private columndecStockQty As Global.System.Data.DataColumn
        
        Private columnstrStockUnit As Global.System.Data.DataColumn
        
        Private columndecStandardCost As Global.System.Data.DataColumn
        
        Private columndecLastPPUnit As Global.System.Data.DataColumn
        
        Private columnstrProjNumber As Global.System.Data.DataColumn
        
        Private columnstrProjName As Global.System.Data.DataColumn
        
        Private columnstrBarCode As Global.System.Data.DataColumn
        
        Private columnstrBarCode2 As Global.System.Data.DataColumn
        
        Private columnbitShowImage As Global.System.Data.DataColumn
        
        Private columnimgImage As Global.System.Data.DataColumn
        
        Private columnstrSalesName As Global.System.Data.DataColumn
        
        Private columndecCOGS As Global.System.Data.DataColumn
        
        Private columndecSOQty As Global.System.Data.DataColumn
        
        Private columndecSOQtyRemain As Global.System.Data.DataColumn
        
        Private columnstrExtendedDesc As Global.System.Data.DataColumn
        
        Private columnbitShowExtendedDesc As Global.System.Data.DataColumn
        
        Private columndecItemWeight As Global.System.Data.DataColumn
        
        Private columndecVolumetricWeight As Global.System.Data.DataColumn
        
        Private columnbitDelCost As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvoiceDocDTRow
            Get
                Return CType(Me.Rows(index),tblInvoiceDocDTRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblInvoiceDocDTRowChanging As tblInvoiceDocDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblInvoiceDocDTRowChanged As tblInvoiceDocDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblInvoiceDocDTRowDeleting As tblInvoiceDocDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblInvoiceDocDTRowDeleted As tblInvoiceDocDTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddtblInvoiceDocDTRow(ByVal row As tblInvoiceDocDTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddtblInvoiceDocDTRow( _
                    ByVal parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc As tblInvoiceDocRow,  _
                    ByVal intLineNo As Integer,  _
                    ByVal strPartNumber As String,  _
                    ByVal strLocation As String,  _
                    ByVal strPartDesc As String,  _
                    ByVal decQty As Decimal,  _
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
                    ByVal decStandardCost As Decimal,  _
                    ByVal decLastPPUnit As Decimal,  _
                    ByVal strProjNumber As String,  _
                    ByVal strProjName As String,  _
                    ByVal strBarCode As String,  _
                    ByVal strBarCode2 As String,  _
                    ByVal bitShowImage As Boolean,  _
                    ByVal imgImage() As Byte,  _
                    ByVal strSalesName As String,  _
                    ByVal decCOGS As Decimal,  _
                    ByVal decSOQty As Decimal,  _
                    ByVal decSOQtyRemain As Decimal,  _
                    ByVal strExtendedDesc As String,  _
                    ByVal bitShowExtendedDesc As Boolean,  _
                    ByVal decItemWeight As Decimal,  _
                    ByVal decVolumetricWeight As Decimal,  _
                    ByVal bitDelCost As Boolean) As tblInvoiceDocDTRow
            Dim rowtblInvoiceDocDTRow As tblInvoiceDocDTRow = CType(Me.NewRow,tblInvoiceDocDTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, imgTaxObj, strCurrency, bitIsForeign, decPriceEaExcF, decLineTotExcF, decLineTaxAmtF, decEaIncTaxF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, decStockQty, strStockUnit, decStandardCost, decLastPPUnit, strProjNumber, strProjName, strBarCode, strBarCode2, bitShowImage, imgImage, strSalesName, decCOGS, decSOQty, decSOQtyRemain, strExtendedDesc, bitShowExtendedDesc, decItemWeight, decVolumetricWeight, bitDelCost}
            If (Not (parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc) Is Nothing) Then
                columnValuesArray(0) = parenttblInvoiceDocRowByFK_tblInvoiceDocDT_tblInvoiceDoc(0)
            End If
            rowtblInvoiceDocDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblInvoiceDocDTRow)
            Return rowtblInvoiceDocDTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function FindBystrInvDocIDintLineNo(ByVal strInvDocID As String, ByVal intLineNo As Integer) As tblInvoiceDocDTRow
            Return CType(Me.Rows.Find(New Object() {strInvDocID, intLineNo}),tblInvoiceDocDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocDTDataTable = CType(MyBase.Clone,tblInvoiceDocDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocDTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecQty = MyBase.Columns("decQty")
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
            Me.columndecStandardCost = MyBase.Columns("decStandardCost")
            Me.columndecLastPPUnit = MyBase.Columns("decLastPPUnit")
            Me.columnstrProjNumber = MyBase.Columns("strProjNumber")
            Me.columnstrProjName = MyBase.Columns("strProjName")
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columnstrBarCode2 = MyBase.Columns("strBarCode2")
            Me.columnbitShowImage = MyBase.Columns("bitShowImage")
            Me.columnimgImage = MyBase.Columns("imgImage")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columndecCOGS = MyBase.Columns("decCOGS")
            Me.columndecSOQty = MyBase.Columns("decSOQty")
            Me.columndecSOQtyRemain = MyBase.Columns("decSOQtyRemain")
            Me.columnstrExtendedDesc = MyBase.Columns("strExtendedDesc")
            Me.columnbitShowExtendedDesc = MyBase.Columns("bitShowExtendedDesc")
            Me.columndecItemWeight = MyBase.Columns("decItemWeight")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnbitDelCost = MyBase.Columns("bitDelCost")
        End Sub
        
    End Class
    
End Class
End Namespace
