Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvWorkOrder
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblProductionScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblProductionScheduleRow)
        
        Private columnstrProdNumber As Global.System.Data.DataColumn
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrPartDesc As Global.System.Data.DataColumn
        
        Private columnintReqQty As Global.System.Data.DataColumn
        
        Private columnstrLocName As Global.System.Data.DataColumn
        
        Private columndteStartDate As Global.System.Data.DataColumn
        
        Private columndteDueDate As Global.System.Data.DataColumn
        
        Private columnblnDisassemble As Global.System.Data.DataColumn
        
        Private columnblnCompleted As Global.System.Data.DataColumn
        
        Private columndteCompletedDate As Global.System.Data.DataColumn
        
        Private columnintManQty As Global.System.Data.DataColumn
        
        Private columnstrAsmDocID As Global.System.Data.DataColumn
        
        Private columndteSystemDate As Global.System.Data.DataColumn
        
        Private columnstrUserName As Global.System.Data.DataColumn
        
        Private columnbitCleared As Global.System.Data.DataColumn
        
        Private columnstrInvWODocID As Global.System.Data.DataColumn
        
        Private columnstrOrdDocID As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnstrInvWCCode As Global.System.Data.DataColumn
        
        Private columnstrInvWCDesc As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblProductionScheduleRowDeleted As tblProductionScheduleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblProductionScheduleRow(ByVal row As tblProductionScheduleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblProductionScheduleRow( _
                    ByVal strProdNumber As String,  _
                    ByVal strPartNumber As String,  _
                    ByVal strPartDesc As String,  _
                    ByVal intReqQty As Decimal,  _
                    ByVal strLocName As String,  _
                    ByVal dteStartDate As Date,  _
                    ByVal dteDueDate As Date,  _
                    ByVal blnDisassemble As Boolean,  _
                    ByVal blnCompleted As Boolean,  _
                    ByVal dteCompletedDate As Date,  _
                    ByVal intManQty As Decimal,  _
                    ByVal strAsmDocID As String,  _
                    ByVal dteSystemDate As Date,  _
                    ByVal strUserName As String,  _
                    ByVal bitCleared As Boolean,  _
                    ByVal strInvWODocID As String,  _
                    ByVal strOrdDocID As String,  _
                    ByVal strNotes As String,  _
                    ByVal strInvWCCode As String,  _
                    ByVal strInvWCDesc As String) As tblProductionScheduleRow
            Dim rowtblProductionScheduleRow As tblProductionScheduleRow = CType(Me.NewRow,tblProductionScheduleRow)
            Dim columnValuesArray() As Object = New Object() {strProdNumber, strPartNumber, strPartDesc, intReqQty, strLocName, dteStartDate, dteDueDate, blnDisassemble, blnCompleted, dteCompletedDate, intManQty, strAsmDocID, dteSystemDate, strUserName, bitCleared, strInvWODocID, strOrdDocID, strNotes, strInvWCCode, strInvWCDesc}
            rowtblProductionScheduleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblProductionScheduleRow)
            Return rowtblProductionScheduleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblProductionScheduleDataTable = CType(MyBase.Clone,tblProductionScheduleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblProductionScheduleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrProdNumber = MyBase.Columns("strProdNumber")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columnintReqQty = MyBase.Columns("intReqQty")
            Me.columnstrLocName = MyBase.Columns("strLocName")
            Me.columndteStartDate = MyBase.Columns("dteStartDate")
            Me.columndteDueDate = MyBase.Columns("dteDueDate")
            Me.columnblnDisassemble = MyBase.Columns("blnDisassemble")
            Me.columnblnCompleted = MyBase.Columns("blnCompleted")
            Me.columndteCompletedDate = MyBase.Columns("dteCompletedDate")
            Me.columnintManQty = MyBase.Columns("intManQty")
            Me.columnstrAsmDocID = MyBase.Columns("strAsmDocID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnbitCleared = MyBase.Columns("bitCleared")
            Me.columnstrInvWODocID = MyBase.Columns("strInvWODocID")
            Me.columnstrOrdDocID = MyBase.Columns("strOrdDocID")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnstrInvWCCode = MyBase.Columns("strInvWCCode")
            Me.columnstrInvWCDesc = MyBase.Columns("strInvWCDesc")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrProdNumber = New Global.System.Data.DataColumn("strProdNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrProdNumber)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columnintReqQty = New Global.System.Data.DataColumn("intReqQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintReqQty)
            Me.columnstrLocName = New Global.System.Data.DataColumn("strLocName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLocName)
            Me.columndteStartDate = New Global.System.Data.DataColumn("dteStartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteStartDate)
            Me.columndteDueDate = New Global.System.Data.DataColumn("dteDueDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDueDate)
            Me.columnblnDisassemble = New Global.System.Data.DataColumn("blnDisassemble", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnDisassemble)
            Me.columnblnCompleted = New Global.System.Data.DataColumn("blnCompleted", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnCompleted)
            Me.columndteCompletedDate = New Global.System.Data.DataColumn("dteCompletedDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteCompletedDate)
            Me.columnintManQty = New Global.System.Data.DataColumn("intManQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintManQty)
            Me.columnstrAsmDocID = New Global.System.Data.DataColumn("strAsmDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAsmDocID)
            Me.columndteSystemDate = New Global.System.Data.DataColumn("dteSystemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSystemDate)
            Me.columnstrUserName = New Global.System.Data.DataColumn("strUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUserName)
            Me.columnbitCleared = New Global.System.Data.DataColumn("bitCleared", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCleared)
            Me.columnstrInvWODocID = New Global.System.Data.DataColumn("strInvWODocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvWODocID)
            Me.columnstrOrdDocID = New Global.System.Data.DataColumn("strOrdDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdDocID)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnstrInvWCCode = New Global.System.Data.DataColumn("strInvWCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvWCCode)
            Me.columnstrInvWCDesc = New Global.System.Data.DataColumn("strInvWCDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvWCDesc)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblProductionScheduleRow() As tblProductionScheduleRow
            Return CType(Me.NewRow,tblProductionScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblProductionScheduleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblProductionScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblProductionScheduleRowChangedEvent) Is Nothing) Then
                RaiseEvent tblProductionScheduleRowChanged(Me, New tblProductionScheduleRowChangeEvent(CType(e.Row,tblProductionScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblProductionScheduleRowChangingEvent) Is Nothing) Then
                RaiseEvent tblProductionScheduleRowChanging(Me, New tblProductionScheduleRowChangeEvent(CType(e.Row,tblProductionScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblProductionScheduleRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblProductionScheduleRowDeleted(Me, New tblProductionScheduleRowChangeEvent(CType(e.Row,tblProductionScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblProductionScheduleRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblProductionScheduleRowDeleting(Me, New tblProductionScheduleRowChangeEvent(CType(e.Row,tblProductionScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblProductionScheduleRow(ByVal row As tblProductionScheduleRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsInvWorkOrder = New dsInvWorkOrder()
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
            attribute2.FixedValue = "tblProductionScheduleDataTable"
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
    Partial Public Class tblInvDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvRow)
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columnintType As Global.System.Data.DataColumn
        
        Private columnstrCategory As Global.System.Data.DataColumn
        
        Private columnstrAcctSet As Global.System.Data.DataColumn
        
        Private columnintExpAcct As Global.System.Data.DataColumn
        
        Private columndecCostOnPO As Global.System.Data.DataColumn
        
        Private columnbitUseLPPOnPO As Global.System.Data.DataColumn
        
        Private columnintReorderQty As Global.System.Data.DataColumn
        
        Private columnstrBuyUnit As Global.System.Data.DataColumn
        
        Private columnstrStockUnit As Global.System.Data.DataColumn
        
        Private columndecBuyToStock As Global.System.Data.DataColumn
        
        Private columnbitAllowPriceChg As Global.System.Data.DataColumn
        
        Private columndteDateLastSale As Global.System.Data.DataColumn
        
        Private columndteLastPurchase As Global.System.Data.DataColumn
        
        Private columndecLastPPUnit As Global.System.Data.DataColumn
        
        Private columndteLastUpdated As Global.System.Data.DataColumn
        
        Private columnbitUseBOM As Global.System.Data.DataColumn
        
        Private columnintBOMQty As Global.System.Data.DataColumn
        
        Private columnstrAddInfo As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndecSumAvail As Global.System.Data.DataColumn
        
        Private columndecSumAlloc As Global.System.Data.DataColumn
        
        Private columndecSumOnHand As Global.System.Data.DataColumn
        
        Private columndecSumValue As Global.System.Data.DataColumn
        
        Private columndecSumOnOrder As Global.System.Data.DataColumn
        
        Private columndecSumOpenQty As Global.System.Data.DataColumn
        
        Private columndecSumOpenValue As Global.System.Data.DataColumn
        
        Private columndecSumValYearStart As Global.System.Data.DataColumn
        
        Private columndecSumQtyYearStart As Global.System.Data.DataColumn
        
        Private columndecSumAmtSoldYTD As Global.System.Data.DataColumn
        
        Private columndecSumAmtSoldLY As Global.System.Data.DataColumn
        
        Private columndecSumQtySoldYTD As Global.System.Data.DataColumn
        
        Private columndecSumQtySoldLY As Global.System.Data.DataColumn
        
        Private columndecSumCOGSYTD As Global.System.Data.DataColumn
        
        Private columndecSumCOGSLY As Global.System.Data.DataColumn
        
        Private columnintSumNumTransYTD As Global.System.Data.DataColumn
        
        Private columnintSumNumTransLY As Global.System.Data.DataColumn
        
        Private columnbitAutoBuild As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrBarCode As Global.System.Data.DataColumn
        
        Private columndecStandardCost As Global.System.Data.DataColumn
        
        Private columnstrBinLoc As Global.System.Data.DataColumn
        
        Private columnbitItemNumConvUsed As Global.System.Data.DataColumn
        
        Private columnstrSellUnit As Global.System.Data.DataColumn
        
        Private columnstrSellStockUnit As Global.System.Data.DataColumn
        
        Private columndecSellFromStock As Global.System.Data.DataColumn
        
        Private columnstrItemSegment1 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment2 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment3 As Global.System.Data.DataColumn
        
        Private columnstrItemSegment4 As Global.System.Data.DataColumn
        
        Private columnstrInvNumConv As Global.System.Data.DataColumn
        
        Private columnbitInvSerialType As Global.System.Data.DataColumn
        
        Private columnstrInvSerialType As Global.System.Data.DataColumn
        
        Private columndecRepairCharge As Global.System.Data.DataColumn
        
        Private columnstrBarCode2 As Global.System.Data.DataColumn
        
        Private columnbitVoucherEnabled As Global.System.Data.DataColumn
        
        Private columnstrVoucherCode As Global.System.Data.DataColumn
        
        Private columndecDefSaleQty As Global.System.Data.DataColumn
        
        Private columnstrExtendedDesc As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSI As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSO As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSQ As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnSFHQ As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnCR As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPI As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPO As Global.System.Data.DataColumn
        
        Private columnbitInvExtDescOnPQ As Global.System.Data.DataColumn
        
        Private columnbitWebstoreItem As Global.System.Data.DataColumn
        
        Private columndecSumManuf As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblInv"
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
        Public ReadOnly Property strPartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAcctSetColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAcctSet
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intExpAcctColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintExpAcct
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decCostOnPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCostOnPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitUseLPPOnPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitUseLPPOnPO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intReorderQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintReorderQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBuyUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBuyUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStockUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStockUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBuyToStockColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBuyToStock
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitAllowPriceChgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitAllowPriceChg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteDateLastSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteDateLastSale
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteLastPurchaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteLastPurchase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLastPPUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLastPPUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteLastUpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteLastUpdated
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitUseBOMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitUseBOM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intBOMQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintBOMQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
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
        Public ReadOnly Property decSumAvailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAvail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumAllocColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAlloc
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
