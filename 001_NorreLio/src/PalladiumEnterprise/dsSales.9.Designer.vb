Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsSales
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInstallmentSaleDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInstallmentSaleRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInstallmentSaleRowDeleting As tblInstallmentSaleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInstallmentSaleRowDeleted As tblInstallmentSaleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInstallmentSaleRow(ByVal row As tblInstallmentSaleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblInstallmentSaleRow(ByVal decInsurance As Decimal, ByVal decDeposit As Decimal, ByVal decFinValue As Decimal, ByVal decFinCharge As Decimal, ByVal intInstallPeriod As Integer, ByVal decInstallAmount As Decimal, ByVal dteFirstInstallDate As Date, ByVal decLastInstallAmount As Decimal, ByVal strCurrency As String, ByVal strCurrSymbol As String, ByVal bitIsForeign As Boolean, ByVal decExchange As Decimal, ByVal decInsuranceF As Decimal, ByVal decDepositF As Decimal, ByVal decFinValueF As Decimal, ByVal decFinChargeF As Decimal, ByVal decInstallAmountF As Decimal, ByVal decLastInstallAmountF As Decimal) As tblInstallmentSaleRow
            Dim rowtblInstallmentSaleRow As tblInstallmentSaleRow = CType(Me.NewRow,tblInstallmentSaleRow)
            Dim columnValuesArray() As Object = New Object() {decInsurance, decDeposit, decFinValue, decFinCharge, intInstallPeriod, decInstallAmount, dteFirstInstallDate, decLastInstallAmount, strCurrency, strCurrSymbol, bitIsForeign, decExchange, decInsuranceF, decDepositF, decFinValueF, decFinChargeF, decInstallAmountF, decLastInstallAmountF}
            rowtblInstallmentSaleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblInstallmentSaleRow)
            Return rowtblInstallmentSaleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInstallmentSaleDataTable = CType(MyBase.Clone,tblInstallmentSaleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInstallmentSaleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columndecInsurance = MyBase.Columns("decInsurance")
            Me.columndecDeposit = MyBase.Columns("decDeposit")
            Me.columndecFinValue = MyBase.Columns("decFinValue")
            Me.columndecFinCharge = MyBase.Columns("decFinCharge")
            Me.columnintInstallPeriod = MyBase.Columns("intInstallPeriod")
            Me.columndecInstallAmount = MyBase.Columns("decInstallAmount")
            Me.columndteFirstInstallDate = MyBase.Columns("dteFirstInstallDate")
            Me.columndecLastInstallAmount = MyBase.Columns("decLastInstallAmount")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columnstrCurrSymbol = MyBase.Columns("strCurrSymbol")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
            Me.columndecExchange = MyBase.Columns("decExchange")
            Me.columndecInsuranceF = MyBase.Columns("decInsuranceF")
            Me.columndecDepositF = MyBase.Columns("decDepositF")
            Me.columndecFinValueF = MyBase.Columns("decFinValueF")
            Me.columndecFinChargeF = MyBase.Columns("decFinChargeF")
            Me.columndecInstallAmountF = MyBase.Columns("decInstallAmountF")
            Me.columndecLastInstallAmountF = MyBase.Columns("decLastInstallAmountF")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columndecInsurance = New Global.System.Data.DataColumn("decInsurance", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInsurance)
            Me.columndecDeposit = New Global.System.Data.DataColumn("decDeposit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDeposit)
            Me.columndecFinValue = New Global.System.Data.DataColumn("decFinValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecFinValue)
            Me.columndecFinCharge = New Global.System.Data.DataColumn("decFinCharge", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecFinCharge)
            Me.columnintInstallPeriod = New Global.System.Data.DataColumn("intInstallPeriod", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintInstallPeriod)
            Me.columndecInstallAmount = New Global.System.Data.DataColumn("decInstallAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInstallAmount)
            Me.columndteFirstInstallDate = New Global.System.Data.DataColumn("dteFirstInstallDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteFirstInstallDate)
            Me.columndecLastInstallAmount = New Global.System.Data.DataColumn("decLastInstallAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLastInstallAmount)
            Me.columnstrCurrency = New Global.System.Data.DataColumn("strCurrency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrency)
            Me.columnstrCurrSymbol = New Global.System.Data.DataColumn("strCurrSymbol", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrSymbol)
            Me.columnbitIsForeign = New Global.System.Data.DataColumn("bitIsForeign", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsForeign)
            Me.columndecExchange = New Global.System.Data.DataColumn("decExchange", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecExchange)
            Me.columndecInsuranceF = New Global.System.Data.DataColumn("decInsuranceF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInsuranceF)
            Me.columndecDepositF = New Global.System.Data.DataColumn("decDepositF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDepositF)
            Me.columndecFinValueF = New Global.System.Data.DataColumn("decFinValueF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecFinValueF)
            Me.columndecFinChargeF = New Global.System.Data.DataColumn("decFinChargeF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecFinChargeF)
            Me.columndecInstallAmountF = New Global.System.Data.DataColumn("decInstallAmountF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecInstallAmountF)
            Me.columndecLastInstallAmountF = New Global.System.Data.DataColumn("decLastInstallAmountF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLastInstallAmountF)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInstallmentSaleRow() As tblInstallmentSaleRow
            Return CType(Me.NewRow,tblInstallmentSaleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInstallmentSaleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInstallmentSaleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblInstallmentSaleRowChanged(Me, New tblInstallmentSaleRowChangeEvent(CType(e.Row,tblInstallmentSaleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInstallmentSaleRowChanging(Me, New tblInstallmentSaleRowChangeEvent(CType(e.Row,tblInstallmentSaleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInstallmentSaleRowDeleted(Me, New tblInstallmentSaleRowChangeEvent(CType(e.Row,tblInstallmentSaleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInstallmentSaleRowDeleting(Me, New tblInstallmentSaleRowChangeEvent(CType(e.Row,tblInstallmentSaleRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInstallmentSaleRow(ByVal row As tblInstallmentSaleRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsSales = New dsSales()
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
            attribute2.FixedValue = "tblInstallmentSaleDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblCustomersRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblCustomers As tblCustomersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCustomers = CType(Me.Table,tblCustomersDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCustName() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCustNameColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCustNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStreet1() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strStreet1Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strStreet1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStreet2() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strStreet2Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strStreet2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCity() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCityColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProvince() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strProvinceColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strProvinceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPostal() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strPostalColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strPostalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPhone() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strPhoneColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strPhoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCellPhone() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCellPhoneColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCellPhoneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strFax() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strFaxColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strFaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmail() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strEmailColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVAT() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strVATColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strVATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCK() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCKColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCKColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decBalDue() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decBalDueColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decBalDueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decYTDPurch() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decYTDPurchColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decYTDPurchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decOpenOrders() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decOpenOrdersColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decOpenOrdersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDelMethod() As Integer
            Get
                Return CType(Me(Me.tabletblCustomers.intDelMethodColumn),Integer)
            End Get
            Set
                Me(Me.tabletblCustomers.intDelMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCreditCtrl() As Boolean
            Get
                Return CType(Me(Me.tabletblCustomers.bitCreditCtrlColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblCustomers.bitCreditCtrlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decCreditLimit() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decCreditLimitColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decCreditLimitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCreditHold() As Boolean
            Get
                Return CType(Me(Me.tabletblCustomers.bitCreditHoldColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblCustomers.bitCreditHoldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInactive() As Boolean
            Get
                Return CType(Me(Me.tabletblCustomers.bitInactiveColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblCustomers.bitInactiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteUpdated() As Date
            Get
                Return CType(Me(Me.tabletblCustomers.dteUpdatedColumn),Date)
            End Get
            Set
                Me(Me.tabletblCustomers.dteUpdatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strContact() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strContactColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strContactColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField1() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField1Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField2() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField2Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField3() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField3Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField4() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField4Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField5() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField5Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField5Column) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
