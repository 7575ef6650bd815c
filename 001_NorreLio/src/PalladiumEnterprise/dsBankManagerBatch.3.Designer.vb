Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsBankManagerBatch
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblBankManagerBatchDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBankManagerBatchDTRow)
        
        Private columnstrBMDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columnstrDocumentType As Global.System.Data.DataColumn
        
        Private columnstrAccountType As Global.System.Data.DataColumn
        
        Private columnstrCuVeGeInID As Global.System.Data.DataColumn
        
        Private columnstrAccountDescription As Global.System.Data.DataColumn
        
        Private columnintDept As Global.System.Data.DataColumn
        
        Private columnstrLineComment As Global.System.Data.DataColumn
        
        Private columnstrLineReference As Global.System.Data.DataColumn
        
        Private columnlngGroupId As Global.System.Data.DataColumn
        
        Private columnstrSource As Global.System.Data.DataColumn
        
        Private columndecDebits As Global.System.Data.DataColumn
        
        Private columndecCredits As Global.System.Data.DataColumn
        
        Private columndecLineTotExc As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmt As Global.System.Data.DataColumn
        
        Private columndecLineTotInc As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columndecExchange As Global.System.Data.DataColumn
        
        Private columnbitIsForeign As Global.System.Data.DataColumn
        
        Private columndecDebitsF As Global.System.Data.DataColumn
        
        Private columndecCreditsF As Global.System.Data.DataColumn
        
        Private columndecLineTotExcF As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmtF As Global.System.Data.DataColumn
        
        Private columndecLineTotIncF As Global.System.Data.DataColumn
        
        Private columnbitPosted As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerBatchDTRowDeleting As tblBankManagerBatchDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerBatchDTRowDeleted As tblBankManagerBatchDTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblBankManagerBatchDTRow(ByVal row As tblBankManagerBatchDTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblBankManagerBatchDTRow(ByVal strBMDocID As String, ByVal intLineNo As String, ByVal dteJournalDate As Date, ByVal strDocumentType As String, ByVal strAccountType As String, ByVal strCuVeGeInID As String, ByVal strAccountDescription As String, ByVal intDept As String, ByVal strLineComment As String, ByVal strLineReference As String, ByVal lngGroupId As String, ByVal strSource As String, ByVal decDebits As String, ByVal decCredits As String, ByVal decLineTotExc As String, ByVal decLineTaxAmt As String, ByVal decLineTotInc As String, ByVal strTaxCode As String, ByVal strCurrency As String, ByVal decExchange As String, ByVal bitIsForeign As String, ByVal decDebitsF As String, ByVal decCreditsF As String, ByVal decLineTotExcF As String, ByVal decLineTaxAmtF As String, ByVal decLineTotIncF As String, ByVal bitPosted As String) As tblBankManagerBatchDTRow
            Dim rowtblBankManagerBatchDTRow As tblBankManagerBatchDTRow = CType(Me.NewRow,tblBankManagerBatchDTRow)
            Dim columnValuesArray() As Object = New Object() {strBMDocID, intLineNo, dteJournalDate, strDocumentType, strAccountType, strCuVeGeInID, strAccountDescription, intDept, strLineComment, strLineReference, lngGroupId, strSource, decDebits, decCredits, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, strCurrency, decExchange, bitIsForeign, decDebitsF, decCreditsF, decLineTotExcF, decLineTaxAmtF, decLineTotIncF, bitPosted}
            rowtblBankManagerBatchDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblBankManagerBatchDTRow)
            Return rowtblBankManagerBatchDTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblBankManagerBatchDTDataTable = CType(MyBase.Clone,tblBankManagerBatchDTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblBankManagerBatchDTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrBMDocID = MyBase.Columns("strBMDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columnstrDocumentType = MyBase.Columns("strDocumentType")
            Me.columnstrAccountType = MyBase.Columns("strAccountType")
            Me.columnstrCuVeGeInID = MyBase.Columns("strCuVeGeInID")
            Me.columnstrAccountDescription = MyBase.Columns("strAccountDescription")
            Me.columnintDept = MyBase.Columns("intDept")
            Me.columnstrLineComment = MyBase.Columns("strLineComment")
            Me.columnstrLineReference = MyBase.Columns("strLineReference")
            Me.columnlngGroupId = MyBase.Columns("lngGroupId")
            Me.columnstrSource = MyBase.Columns("strSource")
            Me.columndecDebits = MyBase.Columns("decDebits")
            Me.columndecCredits = MyBase.Columns("decCredits")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columndecLineTotInc = MyBase.Columns("decLineTotInc")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columndecExchange = MyBase.Columns("decExchange")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
            Me.columndecDebitsF = MyBase.Columns("decDebitsF")
            Me.columndecCreditsF = MyBase.Columns("decCreditsF")
            Me.columndecLineTotExcF = MyBase.Columns("decLineTotExcF")
            Me.columndecLineTaxAmtF = MyBase.Columns("decLineTaxAmtF")
            Me.columndecLineTotIncF = MyBase.Columns("decLineTotIncF")
            Me.columnbitPosted = MyBase.Columns("bitPosted")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrBMDocID = New Global.System.Data.DataColumn("strBMDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBMDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columnstrDocumentType = New Global.System.Data.DataColumn("strDocumentType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDocumentType)
            Me.columnstrAccountType = New Global.System.Data.DataColumn("strAccountType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAccountType)
            Me.columnstrCuVeGeInID = New Global.System.Data.DataColumn("strCuVeGeInID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCuVeGeInID)
            Me.columnstrAccountDescription = New Global.System.Data.DataColumn("strAccountDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAccountDescription)
            Me.columnintDept = New Global.System.Data.DataColumn("intDept", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDept)
            Me.columnstrLineComment = New Global.System.Data.DataColumn("strLineComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineComment)
            Me.columnstrLineReference = New Global.System.Data.DataColumn("strLineReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLineReference)
            Me.columnlngGroupId = New Global.System.Data.DataColumn("lngGroupId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngGroupId)
            Me.columnstrSource = New Global.System.Data.DataColumn("strSource", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSource)
            Me.columndecDebits = New Global.System.Data.DataColumn("decDebits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDebits)
            Me.columndecCredits = New Global.System.Data.DataColumn("decCredits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCredits)
            Me.columndecLineTotExc = New Global.System.Data.DataColumn("decLineTotExc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExc)
            Me.columndecLineTaxAmt = New Global.System.Data.DataColumn("decLineTaxAmt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmt)
            Me.columndecLineTotInc = New Global.System.Data.DataColumn("decLineTotInc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotInc)
            Me.columnstrTaxCode = New Global.System.Data.DataColumn("strTaxCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTaxCode)
            Me.columnstrCurrency = New Global.System.Data.DataColumn("strCurrency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrency)
            Me.columndecExchange = New Global.System.Data.DataColumn("decExchange", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecExchange)
            Me.columnbitIsForeign = New Global.System.Data.DataColumn("bitIsForeign", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsForeign)
            Me.columndecDebitsF = New Global.System.Data.DataColumn("decDebitsF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDebitsF)
            Me.columndecCreditsF = New Global.System.Data.DataColumn("decCreditsF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCreditsF)
            Me.columndecLineTotExcF = New Global.System.Data.DataColumn("decLineTotExcF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotExcF)
            Me.columndecLineTaxAmtF = New Global.System.Data.DataColumn("decLineTaxAmtF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmtF)
            Me.columndecLineTotIncF = New Global.System.Data.DataColumn("decLineTotIncF", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTotIncF)
            Me.columnbitPosted = New Global.System.Data.DataColumn("bitPosted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitPosted)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblBankManagerBatchDTRow() As tblBankManagerBatchDTRow
            Return CType(Me.NewRow,tblBankManagerBatchDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblBankManagerBatchDTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblBankManagerBatchDTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblBankManagerBatchDTRowChangedEvent) Is Nothing) Then
                RaiseEvent tblBankManagerBatchDTRowChanged(Me, New tblBankManagerBatchDTRowChangeEvent(CType(e.Row,tblBankManagerBatchDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblBankManagerBatchDTRowChangingEvent) Is Nothing) Then
                RaiseEvent tblBankManagerBatchDTRowChanging(Me, New tblBankManagerBatchDTRowChangeEvent(CType(e.Row,tblBankManagerBatchDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblBankManagerBatchDTRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblBankManagerBatchDTRowDeleted(Me, New tblBankManagerBatchDTRowChangeEvent(CType(e.Row,tblBankManagerBatchDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblBankManagerBatchDTRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblBankManagerBatchDTRowDeleting(Me, New tblBankManagerBatchDTRowChangeEvent(CType(e.Row,tblBankManagerBatchDTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblBankManagerBatchDTRow(ByVal row As tblBankManagerBatchDTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsBankManagerBatch = New dsBankManagerBatch()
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
            attribute2.FixedValue = "tblBankManagerBatchDTDataTable"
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
        
        Private Sub tblBankManagerBatchDTDataTable_ColumnChanging(ByVal sender As Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs)
        End Sub
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblBankManagerAllocationsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBankManagerAllocationsRow)
        
        Private columnstrBMDocID As Global.System.Data.DataColumn
        
        Private columnlngAllocationID As Global.System.Data.DataColumn
        
        Private columnlngBatchDTLineNo As Global.System.Data.DataColumn
        
        Private columnstrCuVe As Global.System.Data.DataColumn
        
        Private columndecReceiptAmount As Global.System.Data.DataColumn
        
        Private columndteDate As Global.System.Data.DataColumn
        
        Private columndecVarianceHome As Global.System.Data.DataColumn
        
        Private columndecActualPrepayAmountHome As Global.System.Data.DataColumn
        
        Private columndecAcutalAPAmountHome As Global.System.Data.DataColumn
        
        Private columnintCustTransID As Global.System.Data.DataColumn
        
        Private columndecDiscountAvailable As Global.System.Data.DataColumn
        
        Private columndecDiscountAvailableHome As Global.System.Data.DataColumn
        
        Private columndecDiscountTaken As Global.System.Data.DataColumn
        
        Private columndecDiscountTakenHome As Global.System.Data.DataColumn
        
        Private columnintCustTransType As Global.System.Data.DataColumn
        
        Private columndecDueAmountExcl As Global.System.Data.DataColumn
        
        Private columndecDueAmountIncl As Global.System.Data.DataColumn
        
        Private columndecDueAmountHomeIncl As Global.System.Data.DataColumn
        
        Private columndecOriginalAmountIncl As Global.System.Data.DataColumn
        
        Private columndecOriginalAmountHomeIncl As Global.System.Data.DataColumn
        
        Private columndecOriginalAmount As Global.System.Data.DataColumn
        
        Private columndecOriginalAmountExcl As Global.System.Data.DataColumn
        
        Private columndecTax As Global.System.Data.DataColumn
        
        Private columnstrOrderNumber As Global.System.Data.DataColumn
        
        Private columnstrDocumentNumber As Global.System.Data.DataColumn
        
        Private columnstrJournalNumber As Global.System.Data.DataColumn
        
        Private columnstrReference As Global.System.Data.DataColumn
        
        Private columndecReceiptsAmount As Global.System.Data.DataColumn
        
        Private columndecWithholdingTax As Global.System.Data.DataColumn
        
        Private columndecPaymentAmtExcl As Global.System.Data.DataColumn
        
        Private columnstrParentCuVe As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblBankManagerAllocations"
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
        Public ReadOnly Property strBMDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBMDocID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngAllocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngAllocationID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property lngBatchDTLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngBatchDTLineNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCuVeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCuVe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decReceiptAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecReceiptAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVarianceHomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVarianceHome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decActualPrepayAmountHomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecActualPrepayAmountHome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decAcutalAPAmountHomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecAcutalAPAmountHome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intCustTransIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintCustTransID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscountAvailableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscountAvailable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscountAvailableHomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscountAvailableHome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscountTakenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscountTaken
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscountTakenHomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscountTakenHome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intCustTransTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintCustTransType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDueAmountExclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDueAmountExcl
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
