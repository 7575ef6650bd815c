Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsIBTDeliverAdvice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCustomersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustomersRow)
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columnstrStreet1 As Global.System.Data.DataColumn
        
        Private columnstrStreet2 As Global.System.Data.DataColumn
        
        Private columnstrCity As Global.System.Data.DataColumn
        
        Private columnstrProvince As Global.System.Data.DataColumn
        
        Private columnstrPostal As Global.System.Data.DataColumn
        
        Private columnstrPhone As Global.System.Data.DataColumn
        
        Private columnstrCellPhone As Global.System.Data.DataColumn
        
        Private columnstrFax As Global.System.Data.DataColumn
        
        Private columnstrEmail As Global.System.Data.DataColumn
        
        Private columnstrVAT As Global.System.Data.DataColumn
        
        Private columnstrCK As Global.System.Data.DataColumn
        
        Private columndecBalDue As Global.System.Data.DataColumn
        
        Private columndecYTDPurch As Global.System.Data.DataColumn
        
        Private columndecOpenOrders As Global.System.Data.DataColumn
        
        Private columnintDelMethod As Global.System.Data.DataColumn
        
        Private columnbitCreditCtrl As Global.System.Data.DataColumn
        
        Private columndecCreditLimit As Global.System.Data.DataColumn
        
        Private columnbitCreditHold As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndteUpdated As Global.System.Data.DataColumn
        
        Private columnstrContact As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columndteSince As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnstrPricelist As Global.System.Data.DataColumn
        
        Private columnuID As Global.System.Data.DataColumn
        
        Private columndecIntRate As Global.System.Data.DataColumn
        
        Private columnstrCustDesc As Global.System.Data.DataColumn
        
        Private columnstrCountry As Global.System.Data.DataColumn
        
        Private columnstrTerm As Global.System.Data.DataColumn
        
        Private columnintDept As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columndecBalDueF As Global.System.Data.DataColumn
        
        Private columndecYTDPurchF As Global.System.Data.DataColumn
        
        Private columndecOpenOrdersF As Global.System.Data.DataColumn
        
        Private columnstrField7 As Global.System.Data.DataColumn
        
        Private columnstrField8 As Global.System.Data.DataColumn
        
        Private columnstrField9 As Global.System.Data.DataColumn
        
        Private columnstrField10 As Global.System.Data.DataColumn
        
        Private columnstrField11 As Global.System.Data.DataColumn
        
        Private columnstrField12 As Global.System.Data.DataColumn
        
        Private columnstrEmailInv As Global.System.Data.DataColumn
        
        Private columnstrEmailStat As Global.System.Data.DataColumn
        
        Private columnstrCustCategory As Global.System.Data.DataColumn
        
        Private columnstrCountryCode As Global.System.Data.DataColumn
        
        Private columnstrTenderType As Global.System.Data.DataColumn
        
        Private columndecTradeDiscPerc As Global.System.Data.DataColumn
        
        Private columnstrWebsite As Global.System.Data.DataColumn
        
        Private columnstrEmailOso As Global.System.Data.DataColumn
        
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler
        
        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler
        
        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler
        
        Public Event tblCustomersRowDeleted As tblCustomersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrCustName = New Global.System.Data.DataColumn("strCustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustName)
            Me.columnstrStreet1 = New Global.System.Data.DataColumn("strStreet1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStreet1)
            Me.columnstrStreet2 = New Global.System.Data.DataColumn("strStreet2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStreet2)
            Me.columnstrCity = New Global.System.Data.DataColumn("strCity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCity)
            Me.columnstrProvince = New Global.System.Data.DataColumn("strProvince", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProvince)
            Me.columnstrPostal = New Global.System.Data.DataColumn("strPostal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPostal)
            Me.columnstrPhone = New Global.System.Data.DataColumn("strPhone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPhone)
            Me.columnstrCellPhone = New Global.System.Data.DataColumn("strCellPhone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCellPhone)
            Me.columnstrFax = New Global.System.Data.DataColumn("strFax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrFax)
            Me.columnstrEmail = New Global.System.Data.DataColumn("strEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmail)
            Me.columnstrVAT = New Global.System.Data.DataColumn("strVAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVAT)
            Me.columnstrCK = New Global.System.Data.DataColumn("strCK", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCK)
            Me.columndecBalDue = New Global.System.Data.DataColumn("decBalDue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBalDue)
            Me.columndecYTDPurch = New Global.System.Data.DataColumn("decYTDPurch", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecYTDPurch)
            Me.columndecOpenOrders = New Global.System.Data.DataColumn("decOpenOrders", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOpenOrders)
            Me.columnintDelMethod = New Global.System.Data.DataColumn("intDelMethod", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDelMethod)
            Me.columnbitCreditCtrl = New Global.System.Data.DataColumn("bitCreditCtrl", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCreditCtrl)
            Me.columndecCreditLimit = New Global.System.Data.DataColumn("decCreditLimit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCreditLimit)
            Me.columnbitCreditHold = New Global.System.Data.DataColumn("bitCreditHold", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCreditHold)
            Me.columnbitInactive = New Global.System.Data.DataColumn("bitInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInactive)
            Me.columndteUpdated = New Global.System.Data.DataColumn("dteUpdated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteUpdated)
            Me.columnstrContact = New Global.System.Data.DataColumn("strContact", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrContact)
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
            Me.columnstrTaxCode = New Global.System.Data.DataColumn("strTaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTaxCode)
            Me.columndteSince = New Global.System.Data.DataColumn("dteSince", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSince)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnstrPricelist = New Global.System.Data.DataColumn("strPricelist", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPricelist)
            Me.columnuID = New Global.System.Data.DataColumn("uID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuID)
            Me.columndecIntRate = New Global.System.Data.DataColumn("decIntRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecIntRate)
            Me.columnstrCustDesc = New Global.System.Data.DataColumn("strCustDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustDesc)
            Me.columnstrCountry = New Global.System.Data.DataColumn("strCountry", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCountry)
            Me.columnstrTerm = New Global.System.Data.DataColumn("strTerm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTerm)
            Me.columnintDept = New Global.System.Data.DataColumn("intDept", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDept)
            Me.columnstrCurrency = New Global.System.Data.DataColumn("strCurrency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrency)
            Me.columndecBalDueF = New Global.System.Data.DataColumn("decBalDueF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBalDueF)
            Me.columndecYTDPurchF = New Global.System.Data.DataColumn("decYTDPurchF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecYTDPurchF)
            Me.columndecOpenOrdersF = New Global.System.Data.DataColumn("decOpenOrdersF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOpenOrdersF)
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
            Me.columnstrEmailInv = New Global.System.Data.DataColumn("strEmailInv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmailInv)
            Me.columnstrEmailStat = New Global.System.Data.DataColumn("strEmailStat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmailStat)
            Me.columnstrCustCategory = New Global.System.Data.DataColumn("strCustCategory", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustCategory)
            Me.columnstrCountryCode = New Global.System.Data.DataColumn("strCountryCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCountryCode)
            Me.columnstrTenderType = New Global.System.Data.DataColumn("strTenderType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTenderType)
            Me.columndecTradeDiscPerc = New Global.System.Data.DataColumn("decTradeDiscPerc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTradeDiscPerc)
            Me.columnstrWebsite = New Global.System.Data.DataColumn("strWebsite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWebsite)
            Me.columnstrEmailOso = New Global.System.Data.DataColumn("strEmailOso", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrEmailOso)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrCustName}, true))
            Me.columnstrCustName.AllowDBNull = false
            Me.columnstrCustName.Unique = true
            Me.columnstrCustName.MaxLength = 50
            Me.columnstrStreet1.AllowDBNull = false
            Me.columnstrStreet1.MaxLength = 100
            Me.columnstrStreet2.AllowDBNull = false
            Me.columnstrStreet2.MaxLength = 100
            Me.columnstrCity.AllowDBNull = false
            Me.columnstrCity.MaxLength = 50
            Me.columnstrProvince.AllowDBNull = false
            Me.columnstrProvince.MaxLength = 50
            Me.columnstrPostal.AllowDBNull = false
            Me.columnstrPostal.MaxLength = 20
            Me.columnstrPhone.AllowDBNull = false
            Me.columnstrPhone.MaxLength = 50
            Me.columnstrCellPhone.AllowDBNull = false
            Me.columnstrCellPhone.MaxLength = 50
            Me.columnstrFax.AllowDBNull = false
            Me.columnstrFax.MaxLength = 50
            Me.columnstrEmail.AllowDBNull = false
            Me.columnstrEmail.MaxLength = 250
            Me.columnstrVAT.AllowDBNull = false
            Me.columnstrVAT.MaxLength = 50
            Me.columnstrCK.AllowDBNull = false
            Me.columnstrCK.MaxLength = 50
            Me.columndecBalDue.AllowDBNull = false
            Me.columndecYTDPurch.AllowDBNull = false
            Me.columndecOpenOrders.AllowDBNull = false
            Me.columnintDelMethod.AllowDBNull = false
            Me.columnbitCreditCtrl.AllowDBNull = false
            Me.columndecCreditLimit.AllowDBNull = false
            Me.columnbitCreditHold.AllowDBNull = false
            Me.columnbitInactive.AllowDBNull = false
            Me.columndteUpdated.AllowDBNull = false
            Me.columnstrContact.AllowDBNull = false
            Me.columnstrContact.MaxLength = 100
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
            Me.columnstrTaxCode.MaxLength = 2
            Me.columndteSince.AllowDBNull = false
            Me.columnstrNotes.AllowDBNull = false
            Me.columnstrNotes.MaxLength = 4000
            Me.columnstrPricelist.AllowDBNull = false
            Me.columnstrPricelist.MaxLength = 20
            Me.columnuID.AllowDBNull = false
            Me.columndecIntRate.AllowDBNull = false
            Me.columnstrCustDesc.AllowDBNull = false
            Me.columnstrCountry.AllowDBNull = false
            Me.columnstrCountry.MaxLength = 50
            Me.columnstrTerm.AllowDBNull = false
            Me.columnstrTerm.MaxLength = 50
            Me.columnstrCurrency.AllowDBNull = false
            Me.columnstrCurrency.MaxLength = 3
            Me.columndecBalDueF.AllowDBNull = false
            Me.columndecYTDPurchF.AllowDBNull = false
            Me.columndecOpenOrdersF.AllowDBNull = false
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
            Me.columnstrEmailInv.AllowDBNull = false
            Me.columnstrEmailInv.MaxLength = 250
            Me.columnstrEmailStat.AllowDBNull = false
            Me.columnstrEmailStat.MaxLength = 250
            Me.columnstrTenderType.AllowDBNull = false
            Me.columndecTradeDiscPerc.AllowDBNull = false
            Me.columnstrEmailOso.MaxLength = 250
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCustomersRow() As tblCustomersRow
            Return CType(Me.NewRow,tblCustomersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCustomersRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCustomersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblCustomersRowChanged(Me, New tblCustomersRowChangeEvent(CType(e.Row,tblCustomersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblCustomersRowChanging(Me, New tblCustomersRowChangeEvent(CType(e.Row,tblCustomersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblCustomersRowDeleted(Me, New tblCustomersRowChangeEvent(CType(e.Row,tblCustomersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblCustomersRowDeleting(Me, New tblCustomersRowChangeEvent(CType(e.Row,tblCustomersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblCustomersRow(ByVal row As tblCustomersRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsIBTDeliverAdvice = New dsIBTDeliverAdvice()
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
            attribute2.FixedValue = "tblCustomersDataTable"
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
    Partial Public Class tblIBTDelivaryAdviceSerialDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIBTDelivaryAdviceSerialRow)
        
        Private columnstrTrfDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrSerialNumber As Global.System.Data.DataColumn
        
        Private columndecQty As Global.System.Data.DataColumn
        
        Private columnstrUnit As Global.System.Data.DataColumn
        
        Private columnlngID As Global.System.Data.DataColumn
        
        Private columnbitExpiryDate As Global.System.Data.DataColumn
        
        Private columndteExpiryDate As Global.System.Data.DataColumn
        
        Private columnbitDimensionExist As Global.System.Data.DataColumn
        
        Private columnstrDimension As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblIBTDelivaryAdviceSerial"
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
        Public ReadOnly Property strTrfDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTrfDocID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintLineNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSerialNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitExpiryDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitExpiryDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteExpiryDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteExpiryDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitDimensionExistColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitDimensionExist
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDimensionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDimension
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblIBTDelivaryAdviceSerialRow
            Get
                Return CType(Me.Rows(index),tblIBTDelivaryAdviceSerialRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceSerialRowChanging As tblIBTDelivaryAdviceSerialRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceSerialRowChanged As tblIBTDelivaryAdviceSerialRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceSerialRowDeleting As tblIBTDelivaryAdviceSerialRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceSerialRowDeleted As tblIBTDelivaryAdviceSerialRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
