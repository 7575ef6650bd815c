Option Strict Off
Option Explicit On

Namespace Palladium.Reports
Partial Public Class dsAssets
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblAssetsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblAssetsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitIsSubAssetColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitIsSubAsset
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngJourIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngJourID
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblAssetsRow
            Get
                Return CType(Me.Rows(index),tblAssetsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblAssetsRowChanging As tblAssetsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblAssetsRowChanged As tblAssetsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblAssetsRowDeleting As tblAssetsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblAssetsRowDeleted As tblAssetsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblAssetsRow(ByVal row As tblAssetsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblAssetsRow( _
                    ByVal strAssetCode As String,  _
                    ByVal strAssetDesc As String,  _
                    ByVal strAssetTypeCode As String,  _
                    ByVal uidCenterID As System.Guid,  _
                    ByVal strProjNumber As String,  _
                    ByVal decQuantity As Decimal,  _
                    ByVal dteDepreciateFrom As Date,  _
                    ByVal strSerialNumber As String,  _
                    ByVal strTagNumber As String,  _
                    ByVal dteDisposalDate As Date,  _
                    ByVal strDisposalCode As String,  _
                    ByVal decDisposalAmount As Decimal,  _
                    ByVal strVendNumber As String,  _
                    ByVal dtePurchaseDate As Date,  _
                    ByVal strFinanceMethod As String,  _
                    ByVal decIntRate As Decimal,  _
                    ByVal intPeriod As Integer,  _
                    ByVal strAccNumber As String,  _
                    ByVal strCapexOrder As String,  _
                    ByVal decPurchasePrice As Decimal,  _
                    ByVal decResidualValue As Decimal,  _
                    ByVal decInsuredValue As Decimal,  _
                    ByVal decSalvageValue As Decimal,  _
                    ByVal decReplacementValue As Decimal,  _
                    ByVal decDepreciableValue As Decimal,  _
                    ByVal dteLastDeprecationDate As Date,  _
                    ByVal decRemainingValue As Decimal,  _
                    ByVal strField1 As String,  _
                    ByVal strField2 As String,  _
                    ByVal strField3 As String,  _
                    ByVal strField4 As String,  _
                    ByVal strField5 As String,  _
                    ByVal strField6 As String,  _
                    ByVal strField7 As String,  _
                    ByVal strField8 As String,  _
                    ByVal strField9 As String,  _
                    ByVal strField10 As String,  _
                    ByVal strField11 As String,  _
                    ByVal strField12 As String,  _
                    ByVal strNotes As String,  _
                    ByVal bitInactive As Boolean,  _
                    ByVal bitIsSubAsset As Boolean,  _
                    ByVal lngJourID As Long) As tblAssetsRow
            Dim rowtblAssetsRow As tblAssetsRow = CType(Me.NewRow,tblAssetsRow)
            Dim columnValuesArray() As Object = New Object() {strAssetCode, strAssetDesc, strAssetTypeCode, uidCenterID, strProjNumber, decQuantity, dteDepreciateFrom, strSerialNumber, strTagNumber, dteDisposalDate, strDisposalCode, decDisposalAmount, strVendNumber, dtePurchaseDate, strFinanceMethod, decIntRate, intPeriod, strAccNumber, strCapexOrder, decPurchasePrice, decResidualValue, decInsuredValue, decSalvageValue, decReplacementValue, decDepreciableValue, dteLastDeprecationDate, decRemainingValue, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strNotes, bitInactive, bitIsSubAsset, lngJourID}
            rowtblAssetsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblAssetsRow)
            Return rowtblAssetsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrAssetCode(ByVal strAssetCode As String) As tblAssetsRow
            Return CType(Me.Rows.Find(New Object() {strAssetCode}),tblAssetsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblAssetsDataTable = CType(MyBase.Clone,tblAssetsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblAssetsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrAssetCode = MyBase.Columns("strAssetCode")
            Me.columnstrAssetDesc = MyBase.Columns("strAssetDesc")
            Me.columnstrAssetTypeCode = MyBase.Columns("strAssetTypeCode")
            Me.columnuidCenterID = MyBase.Columns("uidCenterID")
            Me.columnstrProjNumber = MyBase.Columns("strProjNumber")
            Me.columndecQuantity = MyBase.Columns("decQuantity")
            Me.columndteDepreciateFrom = MyBase.Columns("dteDepreciateFrom")
            Me.columnstrSerialNumber = MyBase.Columns("strSerialNumber")
            Me.columnstrTagNumber = MyBase.Columns("strTagNumber")
            Me.columndteDisposalDate = MyBase.Columns("dteDisposalDate")
            Me.columnstrDisposalCode = MyBase.Columns("strDisposalCode")
            Me.columndecDisposalAmount = MyBase.Columns("decDisposalAmount")
            Me.columnstrVendNumber = MyBase.Columns("strVendNumber")
            Me.columndtePurchaseDate = MyBase.Columns("dtePurchaseDate")
            Me.columnstrFinanceMethod = MyBase.Columns("strFinanceMethod")
            Me.columndecIntRate = MyBase.Columns("decIntRate")
            Me.columnintPeriod = MyBase.Columns("intPeriod")
            Me.columnstrAccNumber = MyBase.Columns("strAccNumber")
            Me.columnstrCapexOrder = MyBase.Columns("strCapexOrder")
            Me.columndecPurchasePrice = MyBase.Columns("decPurchasePrice")
            Me.columndecResidualValue = MyBase.Columns("decResidualValue")
            Me.columndecInsuredValue = MyBase.Columns("decInsuredValue")
            Me.columndecSalvageValue = MyBase.Columns("decSalvageValue")
            Me.columndecReplacementValue = MyBase.Columns("decReplacementValue")
            Me.columndecDepreciableValue = MyBase.Columns("decDepreciableValue")
            Me.columndteLastDeprecationDate = MyBase.Columns("dteLastDeprecationDate")
            Me.columndecRemainingValue = MyBase.Columns("decRemainingValue")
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
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
            Me.columnbitIsSubAsset = MyBase.Columns("bitIsSubAsset")
            Me.columnlngJourID = MyBase.Columns("lngJourID")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrAssetCode = New Global.System.Data.DataColumn("strAssetCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetCode)
            Me.columnstrAssetDesc = New Global.System.Data.DataColumn("strAssetDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetDesc)
            Me.columnstrAssetTypeCode = New Global.System.Data.DataColumn("strAssetTypeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssetTypeCode)
            Me.columnuidCenterID = New Global.System.Data.DataColumn("uidCenterID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuidCenterID)
            Me.columnstrProjNumber = New Global.System.Data.DataColumn("strProjNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProjNumber)
            Me.columndecQuantity = New Global.System.Data.DataColumn("decQuantity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQuantity)
            Me.columndteDepreciateFrom = New Global.System.Data.DataColumn("dteDepreciateFrom", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDepreciateFrom)
            Me.columnstrSerialNumber = New Global.System.Data.DataColumn("strSerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSerialNumber)
            Me.columnstrTagNumber = New Global.System.Data.DataColumn("strTagNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTagNumber)
            Me.columndteDisposalDate = New Global.System.Data.DataColumn("dteDisposalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDisposalDate)
            Me.columnstrDisposalCode = New Global.System.Data.DataColumn("strDisposalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDisposalCode)
            Me.columndecDisposalAmount = New Global.System.Data.DataColumn("decDisposalAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDisposalAmount)
            Me.columnstrVendNumber = New Global.System.Data.DataColumn("strVendNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVendNumber)
            Me.columndtePurchaseDate = New Global.System.Data.DataColumn("dtePurchaseDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndtePurchaseDate)
            Me.columnstrFinanceMethod = New Global.System.Data.DataColumn("strFinanceMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrFinanceMethod)
            Me.columndecIntRate = New Global.System.Data.DataColumn("decIntRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecIntRate)
            Me.columnintPeriod = New Global.System.Data.DataColumn("intPeriod", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintPeriod)
            Me.columnstrAccNumber = New Global.System.Data.DataColumn("strAccNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAccNumber)
            Me.columnstrCapexOrder = New Global.System.Data.DataColumn("strCapexOrder", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCapexOrder)
            Me.columndecPurchasePrice = New Global.System.Data.DataColumn("decPurchasePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPurchasePrice)
            Me.columndecResidualValue = New Global.System.Data.DataColumn("decResidualValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecResidualValue)
            Me.columndecInsuredValue = New Global.System.Data.DataColumn("decInsuredValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInsuredValue)
            Me.columndecSalvageValue = New Global.System.Data.DataColumn("decSalvageValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSalvageValue)
            Me.columndecReplacementValue = New Global.System.Data.DataColumn("decReplacementValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReplacementValue)
            Me.columndecDepreciableValue = New Global.System.Data.DataColumn("decDepreciableValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDepreciableValue)
            Me.columndteLastDeprecationDate = New Global.System.Data.DataColumn("dteLastDeprecationDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteLastDeprecationDate)
            Me.columndecRemainingValue = New Global.System.Data.DataColumn("decRemainingValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecRemainingValue)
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
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnbitInactive = New Global.System.Data.DataColumn("bitInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInactive)
            Me.columnbitIsSubAsset = New Global.System.Data.DataColumn("bitIsSubAsset", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsSubAsset)
            Me.columnlngJourID = New Global.System.Data.DataColumn("lngJourID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngJourID)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrAssetCode}, true))
            Me.columnstrAssetCode.AllowDBNull = false
            Me.columnstrAssetCode.Unique = true
            Me.columnstrAssetCode.MaxLength = 20
            Me.columnstrAssetDesc.AllowDBNull = false
            Me.columnstrAssetDesc.MaxLength = 100
            Me.columnstrAssetTypeCode.AllowDBNull = false
            Me.columnstrAssetTypeCode.MaxLength = 10
            Me.columnstrProjNumber.MaxLength = 50
            Me.columnstrSerialNumber.MaxLength = 100
            Me.columnstrTagNumber.MaxLength = 100
            Me.columnstrDisposalCode.MaxLength = 20
            Me.columnstrVendNumber.AllowDBNull = false
            Me.columnstrVendNumber.MaxLength = 50
            Me.columndtePurchaseDate.AllowDBNull = false
            Me.columnstrFinanceMethod.AllowDBNull = false
            Me.columnstrFinanceMethod.MaxLength = 100
            Me.columndecIntRate.AllowDBNull = false
            Me.columnintPeriod.AllowDBNull = false
            Me.columnstrAccNumber.AllowDBNull = false
            Me.columnstrAccNumber.MaxLength = 50
            Me.columnstrCapexOrder.AllowDBNull = false
            Me.columnstrCapexOrder.MaxLength = 50
            Me.columndecPurchasePrice.AllowDBNull = false
            Me.columndecResidualValue.AllowDBNull = false
            Me.columndecInsuredValue.AllowDBNull = false
            Me.columndecSalvageValue.AllowDBNull = false
            Me.columndecReplacementValue.AllowDBNull = false
            Me.columndecDepreciableValue.AllowDBNull = false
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
            Me.columnstrNotes.AllowDBNull = false
            Me.columnstrNotes.MaxLength = 4000
            Me.columnbitInactive.AllowDBNull = false
            Me.columnbitIsSubAsset.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblAssetsRow() As tblAssetsRow
            Return CType(Me.NewRow,tblAssetsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblAssetsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblAssetsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblAssetsRowChangedEvent) Is Nothing) Then
                RaiseEvent tblAssetsRowChanged(Me, New tblAssetsRowChangeEvent(CType(e.Row,tblAssetsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblAssetsRowChangingEvent) Is Nothing) Then
                RaiseEvent tblAssetsRowChanging(Me, New tblAssetsRowChangeEvent(CType(e.Row,tblAssetsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblAssetsRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblAssetsRowDeleted(Me, New tblAssetsRowChangeEvent(CType(e.Row,tblAssetsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblAssetsRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblAssetsRowDeleting(Me, New tblAssetsRowChangeEvent(CType(e.Row,tblAssetsRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
End Namespace
