Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsContract
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblContractBillDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblContractBillDTRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblContractBillDTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblContractBillDTRowChanging(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblContractBillDTRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblContractBillDTRowDeleted(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblContractBillDTRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblContractBillDTRowDeleting(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblContractBillDTRow(ByVal row As tblContractBillDTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsContract = New dsContract()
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
            attribute2.FixedValue = "tblContractBillDTDataTable"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField6() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField6Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTaxCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblCustomers.strTaxCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTaxCode' in table 'tblCustomers' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCustomers.strTaxCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSince() As Date
            Get
                Return CType(Me(Me.tabletblCustomers.dteSinceColumn),Date)
            End Get
            Set
                Me(Me.tabletblCustomers.dteSinceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strNotesColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strNotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPricelist() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strPricelistColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strPricelistColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property uID() As System.Guid
            Get
                Return CType(Me(Me.tabletblCustomers.uIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tabletblCustomers.uIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decIntRate() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decIntRateColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decIntRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCustDesc() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCustDescColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCustDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCountry() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCountryColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCountryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTerm() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strTermColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strTermColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblCustomers.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblCustomers' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCustomers.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decBalDueF() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decBalDueFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decBalDueFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decYTDPurchF() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decYTDPurchFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decYTDPurchFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decOpenOrdersF() As Decimal
            Get
                Return CType(Me(Me.tabletblCustomers.decOpenOrdersFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblCustomers.decOpenOrdersFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField7() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField7Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField8() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField8Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField9() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField9Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField10() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField10Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField11() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField11Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField12() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strField12Column),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmailInv() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strEmailInvColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strEmailInvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strEmailStat() As String
            Get
                Return CType(Me(Me.tabletblCustomers.strEmailStatColumn),String)
            End Get
            Set
                Me(Me.tabletblCustomers.strEmailStatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCustCategory() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblCustomers.strCustCategoryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCustCategory' in table 'tblCustomers' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCustomers.strCustCategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCountryCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblCustomers.strCountryCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCountryCode' in table 'tblCustomers' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCustomers.strCountryCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
