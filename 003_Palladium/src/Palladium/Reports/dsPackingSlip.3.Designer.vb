Option Strict Off
Option Explicit On

Namespace Palladium.Reports
Partial Public Class dsPackingSlip
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblShipmentsDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblShipmentsDTRow)
        
        Private columnstrShpDocID As Global.System.Data.DataColumn
        
        Private columnstrInvDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrPartDesc As Global.System.Data.DataColumn
        
        Private columndecInvQty As Global.System.Data.DataColumn
        
        Private columndecInvRemQty As Global.System.Data.DataColumn
        
        Private columnstrUnit As Global.System.Data.DataColumn
        
        Private columndecShpQty As Global.System.Data.DataColumn
        
        Private columndecPriceEaExc As Global.System.Data.DataColumn
        
        Private columndecPriceEaInc As Global.System.Data.DataColumn
        
        Private columndecTotalValueExc As Global.System.Data.DataColumn
        
        Private columndecTotalValueInc As Global.System.Data.DataColumn
        
        Private columnstrReference As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrField7 As Global.System.Data.DataColumn
        
        Private columnstrField8 As Global.System.Data.DataColumn
        
        Private columnstrField9 As Global.System.Data.DataColumn
        
        Private columnstrField10 As Global.System.Data.DataColumn
        
        Private columnstrField11 As Global.System.Data.DataColumn
        
        Private columnstrField12 As Global.System.Data.DataColumn
        
        Private columndteField13 As Global.System.Data.DataColumn
        
        Private columndteField14 As Global.System.Data.DataColumn
        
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
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columnstrSoldTo As Global.System.Data.DataColumn
        
        Private columnstrShipTo As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnintSeqNo As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblShipmentsDTRowDeleted As tblShipmentsDTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblShipmentsDTRow(ByVal row As tblShipmentsDTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblShipmentsDTRow(ByVal parenttblShipmentsRowByFK_tblShipmentsDT_tblShipments As tblShipmentsRow, ByVal strInvDocID As String, ByVal intLineNo As Integer, ByVal strPartNumber As String, ByVal strPartDesc As String, ByVal decInvQty As Decimal, ByVal decInvRemQty As Decimal, ByVal strUnit As String, ByVal decShpQty As Decimal, ByVal decPriceEaExc As Decimal, ByVal decPriceEaInc As Decimal, ByVal decTotalValueExc As Decimal, ByVal decTotalValueInc As Decimal, ByVal strReference As String, ByVal strField1 As String, ByVal strField2 As String, ByVal strField3 As String, ByVal strField4 As String, ByVal strField5 As String, ByVal strField6 As String, ByVal strField7 As String, ByVal strField8 As String, ByVal strField9 As String, ByVal strField10 As String, ByVal strField11 As String, ByVal strField12 As String, ByVal dteField13 As Date, ByVal dteField14 As Date, ByVal strInvField1 As String, ByVal strInvField2 As String, ByVal strInvField3 As String, ByVal strInvField4 As String, ByVal strInvField5 As String, ByVal strInvField6 As String, ByVal strLineField1 As String, ByVal strLineField2 As String, ByVal strLineField3 As String, ByVal strLineField4 As String, ByVal strLineField5 As String, ByVal strLineField6 As String, ByVal strLineField7 As String, ByVal strLineField8 As String, ByVal strLineField9 As String, ByVal strLineField10 As String, ByVal strLineField11 As String, ByVal strLineField12 As String, ByVal parenttblCustomersRowBytblCustomers_tblShipmentsDT As tblCustomersRow, ByVal strSoldTo As String, ByVal strShipTo As String, ByVal strNotes As String, ByVal intSeqNo As Integer) As tblShipmentsDTRow
            Dim rowtblShipmentsDTRow As tblShipmentsDTRow = CType(Me.NewRow,tblShipmentsDTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, strInvDocID, intLineNo, strPartNumber, strPartDesc, decInvQty, decInvRemQty, strUnit, decShpQty, decPriceEaExc, decPriceEaInc, decTotalValueExc, decTotalValueInc, strReference, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, dteField13, dteField14, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, Nothing, strSoldTo, strShipTo, strNotes, intSeqNo}
            If (Not (parenttblShipmentsRowByFK_tblShipmentsDT_tblShipments) Is Nothing) Then
                columnValuesArray(0) = parenttblShipmentsRowByFK_tblShipmentsDT_tblShipments(0)
            End If
            If (Not (parenttblCustomersRowBytblCustomers_tblShipmentsDT) Is Nothing) Then
                columnValuesArray(46) = parenttblCustomersRowBytblCustomers_tblShipmentsDT(0)
            End If
            rowtblShipmentsDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblShipmentsDTRow)
            Return rowtblShipmentsDTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblShipmentsDTDataTable = CType(MyBase.Clone,tblShipmentsDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblShipmentsDTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrShpDocID = MyBase.Columns("strShpDocID")
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecInvQty = MyBase.Columns("decInvQty")
            Me.columndecInvRemQty = MyBase.Columns("decInvRemQty")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columndecShpQty = MyBase.Columns("decShpQty")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecPriceEaInc = MyBase.Columns("decPriceEaInc")
            Me.columndecTotalValueExc = MyBase.Columns("decTotalValueExc")
            Me.columndecTotalValueInc = MyBase.Columns("decTotalValueInc")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnstrField7 = MyBase.Columns("strField7")
            Me.columnstrField8 = MyBase.Columns("strField8")
            Me.columnstrField9 = MyBase.Columns("strField9")
            Me.columnstrField10 = MyBase.Columns("strField10")
            Me.columnstrField11 = MyBase.Columns("strField11")
            Me.columnstrField12 = MyBase.Columns("strField12")
            Me.columndteField13 = MyBase.Columns("dteField13")
            Me.columndteField14 = MyBase.Columns("dteField14")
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
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnintSeqNo = MyBase.Columns("intSeqNo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrShpDocID = New Global.System.Data.DataColumn("strShpDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShpDocID)
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columndecInvQty = New Global.System.Data.DataColumn("decInvQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInvQty)
            Me.columndecInvRemQty = New Global.System.Data.DataColumn("decInvRemQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInvRemQty)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columndecShpQty = New Global.System.Data.DataColumn("decShpQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecShpQty)
            Me.columndecPriceEaExc = New Global.System.Data.DataColumn("decPriceEaExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaExc)
            Me.columndecPriceEaInc = New Global.System.Data.DataColumn("decPriceEaInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPriceEaInc)
            Me.columndecTotalValueExc = New Global.System.Data.DataColumn("decTotalValueExc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalValueExc)
            Me.columndecTotalValueInc = New Global.System.Data.DataColumn("decTotalValueInc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalValueInc)
            Me.columnstrReference = New Global.System.Data.DataColumn("strReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrReference)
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
            Me.columnstrField7 = New Global.System.Data.DataColumn("strField7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField7)
            Me.columnstrField8 = New Global.System.Data.DataColumn("strField8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField8)
            Me.columnstrField9 = New Global.System.Data.DataColumn("strField9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField9)
            Me.columnstrField10 = New Global.System.Data.DataColumn("strField10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField10)
            Me.columnstrField11 = New Global.System.Data.DataColumn("strField11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField11)
            Me.columnstrField12 = New Global.System.Data.DataColumn("strField12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField12)
            Me.columndteField13 = New Global.System.Data.DataColumn("dteField13", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteField13)
            Me.columndteField14 = New Global.System.Data.DataColumn("dteField14", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteField14)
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
            Me.columnstrCustName = New Global.System.Data.DataColumn("strCustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustName)
            Me.columnstrSoldTo = New Global.System.Data.DataColumn("strSoldTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSoldTo)
            Me.columnstrShipTo = New Global.System.Data.DataColumn("strShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShipTo)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnintSeqNo = New Global.System.Data.DataColumn("intSeqNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSeqNo)
            Me.columnstrShpDocID.AllowDBNull = false
            Me.columnstrShpDocID.MaxLength = 50
            Me.columnstrInvDocID.AllowDBNull = false
            Me.columnstrInvDocID.MaxLength = 50
            Me.columnintLineNo.AllowDBNull = false
            Me.columnstrPartNumber.AllowDBNull = false
            Me.columnstrPartNumber.MaxLength = 50
            Me.columnstrPartDesc.AllowDBNull = false
            Me.columnstrPartDesc.MaxLength = 500
            Me.columndecInvQty.AllowDBNull = false
            Me.columndecInvRemQty.AllowDBNull = false
            Me.columnstrUnit.AllowDBNull = false
            Me.columnstrUnit.MaxLength = 15
            Me.columndecShpQty.AllowDBNull = false
            Me.columndecPriceEaExc.AllowDBNull = false
            Me.columndecPriceEaInc.AllowDBNull = false
            Me.columndecTotalValueExc.AllowDBNull = false
            Me.columndecTotalValueInc.AllowDBNull = false
            Me.columnstrReference.AllowDBNull = false
            Me.columnstrReference.MaxLength = 50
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
            Me.columnstrField7.AllowDBNull = false
            Me.columnstrField7.MaxLength = 100
            Me.columnstrField8.AllowDBNull = false
            Me.columnstrField8.MaxLength = 100
            Me.columnstrField9.AllowDBNull = false
            Me.columnstrField9.MaxLength = 100
            Me.columnstrField10.AllowDBNull = false
            Me.columnstrField10.MaxLength = 100
            Me.columnstrField11.AllowDBNull = false
            Me.columnstrField11.MaxLength = 100
            Me.columnstrField12.AllowDBNull = false
            Me.columnstrField12.MaxLength = 100
            Me.columndteField13.AllowDBNull = false
            Me.columndteField14.AllowDBNull = false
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
            Me.columnstrCustName.MaxLength = 50
            Me.columnstrSoldTo.MaxLength = 500
            Me.columnstrShipTo.MaxLength = 500
            Me.columnstrNotes.MaxLength = 4000
            Me.columnintSeqNo.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblShipmentsDTRow() As tblShipmentsDTRow
            Return CType(Me.NewRow,tblShipmentsDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblShipmentsDTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblShipmentsDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblShipmentsDTRowChangedEvent) Is Nothing) Then
                RaiseEvent tblShipmentsDTRowChanged(Me, New tblShipmentsDTRowChangeEvent(CType(e.Row,tblShipmentsDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblShipmentsDTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblShipmentsDTRowChanging(Me, New tblShipmentsDTRowChangeEvent(CType(e.Row,tblShipmentsDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblShipmentsDTRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblShipmentsDTRowDeleted(Me, New tblShipmentsDTRowChangeEvent(CType(e.Row,tblShipmentsDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblShipmentsDTRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblShipmentsDTRowDeleting(Me, New tblShipmentsDTRowChangeEvent(CType(e.Row,tblShipmentsDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblShipmentsDTRow(ByVal row As tblShipmentsDTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsPackingSlip = New dsPackingSlip()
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
            attribute2.FixedValue = "tblShipmentsDTDataTable"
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
    
End Class
End Namespace
