Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsManWIP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblManWIPCompLabDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManWIPCompLabRow)
        
        Private columnstrWIPDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrLabCode As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columndecVariableHours As Global.System.Data.DataColumn
        
        Private columndecVariableRate As Global.System.Data.DataColumn
        
        Private columndecSetupHours As Global.System.Data.DataColumn
        
        Private columndecSetupRate As Global.System.Data.DataColumn
        
        Private columndecBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecBreakdownRate As Global.System.Data.DataColumn
        
        Private columndecAmount As Global.System.Data.DataColumn
        
        Private columndecPostedVariableHours As Global.System.Data.DataColumn
        
        Private columndecPostedSetupHours As Global.System.Data.DataColumn
        
        Private columndecPostedBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecPostedAmount As Global.System.Data.DataColumn
        
        Private columndecPostVariableHours As Global.System.Data.DataColumn
        
        Private columndecPostSetupHours As Global.System.Data.DataColumn
        
        Private columndecPostBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecPostAmount As Global.System.Data.DataColumn
        
        Private columnlngID As Global.System.Data.DataColumn
        
        Private columnstrBOMNumber As Global.System.Data.DataColumn
        
        Private columnstrWCCode As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBOMNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBOMNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strWCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWCCode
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblManWIPCompLabRow
            Get
                Return CType(Me.Rows(index),tblManWIPCompLabRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPCompLabRowChanging As tblManWIPCompLabRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPCompLabRowChanged As tblManWIPCompLabRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPCompLabRowDeleting As tblManWIPCompLabRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPCompLabRowDeleted As tblManWIPCompLabRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblManWIPCompLabRow(ByVal row As tblManWIPCompLabRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblManWIPCompLabRow(ByVal parenttblManWIPRowBytblManWIP_tblManWIPCompLab As tblManWIPRow, ByVal intLineNo As Integer, ByVal strLabCode As String, ByVal strDesc As String, ByVal decVariableHours As Decimal, ByVal decVariableRate As Decimal, ByVal decSetupHours As Decimal, ByVal decSetupRate As Decimal, ByVal decBreakdownHours As Decimal, ByVal decBreakdownRate As Decimal, ByVal decAmount As Decimal, ByVal decPostedVariableHours As Decimal, ByVal decPostedSetupHours As Decimal, ByVal decPostedBreakdownHours As Decimal, ByVal decPostedAmount As Decimal, ByVal decPostVariableHours As Decimal, ByVal decPostSetupHours As Decimal, ByVal decPostBreakdownHours As Decimal, ByVal decPostAmount As Decimal, ByVal lngID As Integer, ByVal strBOMNumber As String, ByVal strWCCode As String) As tblManWIPCompLabRow
            Dim rowtblManWIPCompLabRow As tblManWIPCompLabRow = CType(Me.NewRow,tblManWIPCompLabRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, intLineNo, strLabCode, strDesc, decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decAmount, decPostedVariableHours, decPostedSetupHours, decPostedBreakdownHours, decPostedAmount, decPostVariableHours, decPostSetupHours, decPostBreakdownHours, decPostAmount, lngID, strBOMNumber, strWCCode}
            If (Not (parenttblManWIPRowBytblManWIP_tblManWIPCompLab) Is Nothing) Then
                columnValuesArray(0) = parenttblManWIPRowBytblManWIP_tblManWIPCompLab(0)
            End If
            rowtblManWIPCompLabRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblManWIPCompLabRow)
            Return rowtblManWIPCompLabRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblManWIPCompLabDataTable = CType(MyBase.Clone,tblManWIPCompLabDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblManWIPCompLabDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrWIPDocID = MyBase.Columns("strWIPDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrLabCode = MyBase.Columns("strLabCode")
            Me.columnstrDesc = MyBase.Columns("strDesc")
            Me.columndecVariableHours = MyBase.Columns("decVariableHours")
            Me.columndecVariableRate = MyBase.Columns("decVariableRate")
            Me.columndecSetupHours = MyBase.Columns("decSetupHours")
            Me.columndecSetupRate = MyBase.Columns("decSetupRate")
            Me.columndecBreakdownHours = MyBase.Columns("decBreakdownHours")
            Me.columndecBreakdownRate = MyBase.Columns("decBreakdownRate")
            Me.columndecAmount = MyBase.Columns("decAmount")
            Me.columndecPostedVariableHours = MyBase.Columns("decPostedVariableHours")
            Me.columndecPostedSetupHours = MyBase.Columns("decPostedSetupHours")
            Me.columndecPostedBreakdownHours = MyBase.Columns("decPostedBreakdownHours")
            Me.columndecPostedAmount = MyBase.Columns("decPostedAmount")
            Me.columndecPostVariableHours = MyBase.Columns("decPostVariableHours")
            Me.columndecPostSetupHours = MyBase.Columns("decPostSetupHours")
            Me.columndecPostBreakdownHours = MyBase.Columns("decPostBreakdownHours")
            Me.columndecPostAmount = MyBase.Columns("decPostAmount")
            Me.columnlngID = MyBase.Columns("lngID")
            Me.columnstrBOMNumber = MyBase.Columns("strBOMNumber")
            Me.columnstrWCCode = MyBase.Columns("strWCCode")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrWIPDocID = New Global.System.Data.DataColumn("strWIPDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWIPDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrLabCode = New Global.System.Data.DataColumn("strLabCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLabCode)
            Me.columnstrDesc = New Global.System.Data.DataColumn("strDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDesc)
            Me.columndecVariableHours = New Global.System.Data.DataColumn("decVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVariableHours)
            Me.columndecVariableRate = New Global.System.Data.DataColumn("decVariableRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVariableRate)
            Me.columndecSetupHours = New Global.System.Data.DataColumn("decSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSetupHours)
            Me.columndecSetupRate = New Global.System.Data.DataColumn("decSetupRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSetupRate)
            Me.columndecBreakdownHours = New Global.System.Data.DataColumn("decBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBreakdownHours)
            Me.columndecBreakdownRate = New Global.System.Data.DataColumn("decBreakdownRate", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecBreakdownRate)
            Me.columndecAmount = New Global.System.Data.DataColumn("decAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecAmount)
            Me.columndecPostedVariableHours = New Global.System.Data.DataColumn("decPostedVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedVariableHours)
            Me.columndecPostedSetupHours = New Global.System.Data.DataColumn("decPostedSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedSetupHours)
            Me.columndecPostedBreakdownHours = New Global.System.Data.DataColumn("decPostedBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedBreakdownHours)
            Me.columndecPostedAmount = New Global.System.Data.DataColumn("decPostedAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostedAmount)
            Me.columndecPostVariableHours = New Global.System.Data.DataColumn("decPostVariableHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostVariableHours)
            Me.columndecPostSetupHours = New Global.System.Data.DataColumn("decPostSetupHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostSetupHours)
            Me.columndecPostBreakdownHours = New Global.System.Data.DataColumn("decPostBreakdownHours", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostBreakdownHours)
            Me.columndecPostAmount = New Global.System.Data.DataColumn("decPostAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPostAmount)
            Me.columnlngID = New Global.System.Data.DataColumn("lngID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngID)
            Me.columnstrBOMNumber = New Global.System.Data.DataColumn("strBOMNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBOMNumber)
            Me.columnstrWCCode = New Global.System.Data.DataColumn("strWCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWCCode)
            Me.columndecVariableRate.Caption = "decVariableHourly"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblManWIPCompLabRow() As tblManWIPCompLabRow
            Return CType(Me.NewRow,tblManWIPCompLabRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblManWIPCompLabRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblManWIPCompLabRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblManWIPCompLabRowChangedEvent) Is Nothing) Then
                RaiseEvent tblManWIPCompLabRowChanged(Me, New tblManWIPCompLabRowChangeEvent(CType(e.Row,tblManWIPCompLabRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblManWIPCompLabRowChangingEvent) Is Nothing) Then
                RaiseEvent tblManWIPCompLabRowChanging(Me, New tblManWIPCompLabRowChangeEvent(CType(e.Row,tblManWIPCompLabRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblManWIPCompLabRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblManWIPCompLabRowDeleted(Me, New tblManWIPCompLabRowChangeEvent(CType(e.Row,tblManWIPCompLabRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblManWIPCompLabRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblManWIPCompLabRowDeleting(Me, New tblManWIPCompLabRowChangeEvent(CType(e.Row,tblManWIPCompLabRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblManWIPCompLabRow(ByVal row As tblManWIPCompLabRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsManWIP = New dsManWIP()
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
            attribute2.FixedValue = "tblManWIPCompLabDataTable"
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
    Partial Public Class tblManWIPCompMachDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManWIPCompMachRow)
        
        Private columnstrWIPDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrMachCode As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columndecVariableHours As Global.System.Data.DataColumn
        
        Private columndecVariableRate As Global.System.Data.DataColumn
        
        Private columndecSetupHours As Global.System.Data.DataColumn
        
        Private columndecSetupRate As Global.System.Data.DataColumn
        
        Private columndecBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecBreakdownRate As Global.System.Data.DataColumn
        
        Private columndecAmount As Global.System.Data.DataColumn
        
        Private columndecPostedVariableHours As Global.System.Data.DataColumn
        
        Private columndecPostedSetupHours As Global.System.Data.DataColumn
        
        Private columndecPostedBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecPostedAmount As Global.System.Data.DataColumn
        
        Private columndecPostVariableHours As Global.System.Data.DataColumn
        
        Private columndecPostSetupHours As Global.System.Data.DataColumn
        
        Private columndecPostBreakdownHours As Global.System.Data.DataColumn
        
        Private columndecPostAmount As Global.System.Data.DataColumn
        
        Private columnlngID As Global.System.Data.DataColumn
        
        Private columnstrBOMNumber As Global.System.Data.DataColumn
        
        Private columnstrWCCode As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblManWIPCompMach"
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
        Public ReadOnly Property strWIPDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWIPDocID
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
        Public ReadOnly Property strMachCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrMachCode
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
        Public ReadOnly Property decVariableHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVariableHours
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVariableRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVariableRate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSetupHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSetupHours
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSetupRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSetupRate
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
