Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsIBTDeliverAdvice
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class tblIBTDelivaryAdviceDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblIBTDelivaryAdviceRow)
        
        Private columnstrTrfDocID As Global.System.Data.DataColumn
        
        Private columnstrFromLoc As Global.System.Data.DataColumn
        
        Private columnstrToLoc As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columnstrComment As Global.System.Data.DataColumn
        
        Private columndteRequiredDate As Global.System.Data.DataColumn
        
        Private columndecTotal As Global.System.Data.DataColumn
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columndecQty As Global.System.Data.DataColumn
        
        Private columnlngFromBinID As Global.System.Data.DataColumn
        
        Private columnstrFromBinCode As Global.System.Data.DataColumn
        
        Private columnlngToBinID As Global.System.Data.DataColumn
        
        Private columnstrToBinCode As Global.System.Data.DataColumn
        
        Private columndecUnitCost As Global.System.Data.DataColumn
        
        Private columndecAmount As Global.System.Data.DataColumn
        
        Private columndecTotalOrderQty As Global.System.Data.DataColumn
        
        Private columndecOpenOrderQty As Global.System.Data.DataColumn
        
        Private columndecDeliveredOrderQty As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceRowChanged As tblIBTDelivaryAdviceRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceRowDeleting As tblIBTDelivaryAdviceRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblIBTDelivaryAdviceRowDeleted As tblIBTDelivaryAdviceRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblIBTDelivaryAdviceRow(ByVal row As tblIBTDelivaryAdviceRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblIBTDelivaryAdviceRow( _
                    ByVal strTrfDocID As String,  _
                    ByVal strFromLoc As String,  _
                    ByVal strToLoc As String,  _
                    ByVal dteJournalDate As Date,  _
                    ByVal strComment As String,  _
                    ByVal dteRequiredDate As Date,  _
                    ByVal decTotal As Decimal,  _
                    ByVal strPartNumber As String,  _
                    ByVal strDesc As String,  _
                    ByVal decQty As Decimal,  _
                    ByVal lngFromBinID As Long,  _
                    ByVal strFromBinCode As String,  _
                    ByVal lngToBinID As Long,  _
                    ByVal strToBinCode As String,  _
                    ByVal decUnitCost As Decimal,  _
                    ByVal decAmount As Decimal,  _
                    ByVal decTotalOrderQty As String,  _
                    ByVal decOpenOrderQty As String,  _
                    ByVal decDeliveredOrderQty As String,  _
                    ByVal intLineNo As Integer) As tblIBTDelivaryAdviceRow
            Dim rowtblIBTDelivaryAdviceRow As tblIBTDelivaryAdviceRow = CType(Me.NewRow,tblIBTDelivaryAdviceRow)
            Dim columnValuesArray() As Object = New Object() {strTrfDocID, strFromLoc, strToLoc, dteJournalDate, strComment, dteRequiredDate, decTotal, strPartNumber, strDesc, decQty, lngFromBinID, strFromBinCode, lngToBinID, strToBinCode, decUnitCost, decAmount, decTotalOrderQty, decOpenOrderQty, decDeliveredOrderQty, intLineNo}
            rowtblIBTDelivaryAdviceRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblIBTDelivaryAdviceRow)
            Return rowtblIBTDelivaryAdviceRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblIBTDelivaryAdviceDataTable = CType(MyBase.Clone,tblIBTDelivaryAdviceDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblIBTDelivaryAdviceDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrTrfDocID = MyBase.Columns("strTrfDocID")
            Me.columnstrFromLoc = MyBase.Columns("strFromLoc")
            Me.columnstrToLoc = MyBase.Columns("strToLoc")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columnstrComment = MyBase.Columns("strComment")
            Me.columndteRequiredDate = MyBase.Columns("dteRequiredDate")
            Me.columndecTotal = MyBase.Columns("decTotal")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrDesc = MyBase.Columns("strDesc")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columnlngFromBinID = MyBase.Columns("lngFromBinID")
            Me.columnstrFromBinCode = MyBase.Columns("strFromBinCode")
            Me.columnlngToBinID = MyBase.Columns("lngToBinID")
            Me.columnstrToBinCode = MyBase.Columns("strToBinCode")
            Me.columndecUnitCost = MyBase.Columns("decUnitCost")
            Me.columndecAmount = MyBase.Columns("decAmount")
            Me.columndecTotalOrderQty = MyBase.Columns("decTotalOrderQty")
            Me.columndecOpenOrderQty = MyBase.Columns("decOpenOrderQty")
            Me.columndecDeliveredOrderQty = MyBase.Columns("decDeliveredOrderQty")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrTrfDocID = New Global.System.Data.DataColumn("strTrfDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTrfDocID)
            Me.columnstrFromLoc = New Global.System.Data.DataColumn("strFromLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrFromLoc)
            Me.columnstrToLoc = New Global.System.Data.DataColumn("strToLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrToLoc)
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columnstrComment = New Global.System.Data.DataColumn("strComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrComment)
            Me.columndteRequiredDate = New Global.System.Data.DataColumn("dteRequiredDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteRequiredDate)
            Me.columndecTotal = New Global.System.Data.DataColumn("decTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotal)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrDesc = New Global.System.Data.DataColumn("strDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDesc)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columnlngFromBinID = New Global.System.Data.DataColumn("lngFromBinID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngFromBinID)
            Me.columnstrFromBinCode = New Global.System.Data.DataColumn("strFromBinCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrFromBinCode)
            Me.columnlngToBinID = New Global.System.Data.DataColumn("lngToBinID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngToBinID)
            Me.columnstrToBinCode = New Global.System.Data.DataColumn("strToBinCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrToBinCode)
            Me.columndecUnitCost = New Global.System.Data.DataColumn("decUnitCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecUnitCost)
            Me.columndecAmount = New Global.System.Data.DataColumn("decAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecAmount)
            Me.columndecTotalOrderQty = New Global.System.Data.DataColumn("decTotalOrderQty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalOrderQty)
            Me.columndecOpenOrderQty = New Global.System.Data.DataColumn("decOpenOrderQty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOpenOrderQty)
            Me.columndecDeliveredOrderQty = New Global.System.Data.DataColumn("decDeliveredOrderQty", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDeliveredOrderQty)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnintLineNo.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblIBTDelivaryAdviceRow() As tblIBTDelivaryAdviceRow
            Return CType(Me.NewRow,tblIBTDelivaryAdviceRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblIBTDelivaryAdviceRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblIBTDelivaryAdviceRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblIBTDelivaryAdviceRowChangedEvent) Is Nothing) Then
                RaiseEvent tblIBTDelivaryAdviceRowChanged(Me, New tblIBTDelivaryAdviceRowChangeEvent(CType(e.Row,tblIBTDelivaryAdviceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblIBTDelivaryAdviceRowChangingEvent) Is Nothing) Then
                RaiseEvent tblIBTDelivaryAdviceRowChanging(Me, New tblIBTDelivaryAdviceRowChangeEvent(CType(e.Row,tblIBTDelivaryAdviceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblIBTDelivaryAdviceRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblIBTDelivaryAdviceRowDeleted(Me, New tblIBTDelivaryAdviceRowChangeEvent(CType(e.Row,tblIBTDelivaryAdviceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblIBTDelivaryAdviceRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblIBTDelivaryAdviceRowDeleting(Me, New tblIBTDelivaryAdviceRowChangeEvent(CType(e.Row,tblIBTDelivaryAdviceRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblIBTDelivaryAdviceRow(ByVal row As tblIBTDelivaryAdviceRow)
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
            attribute2.FixedValue = "tblIBTDelivaryAdviceDataTable"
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

        Private Sub tblIBTDelivaryAdviceDataTable_tblIBTDelivaryAdviceRowChanging(sender As Object, e As tblIBTDelivaryAdviceRowChangeEvent)

        End Sub
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblCustomersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustomersRow)
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strStreet1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet1
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strStreet2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet2
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strPostalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostal
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhone
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strCellPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCellPhone
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFax
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property strEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmail
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
