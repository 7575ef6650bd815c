' Defines two typed ADO.NET tables inside the delivery-advice dataset: one holding bin allocations
' (bin id, bin code and quantity per document line) and one holding bill-of-materials component
' lines with location, quantity and unit. Each table creates its columns in InitClass, keeps
' references to them in private fields, and rebinds those fields by name in InitVars when a table
' is cloned or deserialized rather than built. NewRowFromBuilder makes every row a typed row,
' which is what lets the typed accessors and events cast without checks. The row-event overrides
' pass each base notification on, then re-raise it as a typed event. GetTypedTableSchema supplies
' the XML schema type for a table and adds the dataset schema to the caller's schema set unless an
' identical copy is already there.
Namespace NorreLio.PalladiumEnterprise


Partial Public Class dsDeliveryAdvice
    Inherits Global.System.Data.DataSet

    Partial Public Class tblOrderDocDADTBinDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocDADTBinRow)

        ''' <summary>
        ''' Creates the bin table's five columns in a fixed order: strOrdDADocID, intLineNo,
        ''' lngBinId, strBinCode, decQty. Positional access such as ItemArray follows this order, so
        ''' reordering these calls changes which value lands in which column. lngBinId is stored as
        ''' a 32-bit Integer.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Private Sub InitClass()
            ' MappingType.Element makes the column serialize as a child element of the row in XML
            ' output, not as an attribute.
            Me.columnstrOrdDADocID = New Global.System.Data.DataColumn("strOrdDADocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdDADocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnlngBinId = New Global.System.Data.DataColumn("lngBinId", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngBinId)
            Me.columnstrBinCode = New Global.System.Data.DataColumn("strBinCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBinCode)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
        End Sub

        ''' <summary>
        ''' Returns a detached row with this table's schema; it is not part of the table until it is
        ''' added to Rows. The cast holds because NewRow builds rows through NewRowFromBuilder.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Function NewtblOrderDocDADTBinRow() As tblOrderDocDADTBinRow
            Return CType(Me.NewRow, tblOrderDocDADTBinRow)
        End Function

        ''' <summary>
        ''' The base DataTable calls this for every row it creates, whether from NewRow, a load or a
        ''' merge, so every row in this table is a tblOrderDocDADTBinRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOrderDocDADTBinRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it builds typed row arrays for this
        ''' table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOrderDocDADTBinRow)
        End Function

        ''' <summary>
        ''' Calls the base first so the plain RowChanged event and its listeners still fire. The
        ''' typed event is raised only when it has subscribers, so no event-args object is created
        ''' when nobody listens.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblOrderDocDADTBinRowChangedEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTBinRowChanged(Me, New tblOrderDocDADTBinRowChangeEvent(CType(e.Row, tblOrderDocDADTBinRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before the change is committed. An exception thrown by a handler propagates out of
        ''' the operation that made the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblOrderDocDADTBinRowChangingEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTBinRowChanging(Me, New tblOrderDocDADTBinRowChangeEvent(CType(e.Row, tblOrderDocDADTBinRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires after the row is marked deleted, so handlers can read only its Original version;
        ''' reading current values throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblOrderDocDADTBinRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTBinRowDeleted(Me, New tblOrderDocDADTBinRowChangeEvent(CType(e.Row, tblOrderDocDADTBinRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before the row is marked deleted, while its current values can still be read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblOrderDocDADTBinRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblOrderDocDADTBinRowDeleting(Me, New tblOrderDocDADTBinRowChangeEvent(CType(e.Row, tblOrderDocDADTBinRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove drops the row at once rather than marking it Deleted, so no pending delete
        ''' is left for a data adapter to send. Use the row's Delete method when the deletion must
        ''' be tracked.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Sub RemovetblOrderDocDADTBinRow(ByVal row As tblOrderDocDADTBinRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' XmlSchemaProviderAttribute points serializers here. The method builds a complex type
        ''' holding a sequence of any number of XML Schema elements followed by exactly one diffgram
        ''' element, plus fixed attributes naming the dataset namespace and this table type. It then
        ''' makes sure the dataset's own schema is present in xs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' This throwaway dataset is created only to read its Namespace and its serializable
            ' schema.
            Dim ds As dsDeliveryAdvice = New dsDeliveryAdvice()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 with MaxOccurs Decimal.MaxValue allows zero or more such elements. Lax
            ' processing validates them only when a matching schema is known.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one diffgram element.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed value ties serialized table data to this dataset's namespace.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblOrderDocDADTBinDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The duplicate check runs only when xs already holds schemas for this target
            ' namespace; otherwise the schema is added directly.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is written once into s1. Each existing schema for the
                    ' namespace is then written into s2 and compared with it byte by byte.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        ' Clears s2 before each candidate so bytes from the previous schema cannot
                        ' pad or skew the comparison.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Comparing lengths is a cheap first filter; only schemas of equal length
                        ' are compared byte by byte.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' Advances both streams while the bytes match and stops at the first
                            ' mismatch or at the end of s1. Example with length 3: if all bytes
                            ' match, s1.Position ends at 3, equal to Length. If the second byte
                            ' differs, that byte has already been read, so Position stops at 2 and
                            ' the test below fails.
                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 means the schemas are byte-identical, so the
                            ' type is returned without adding a duplicate schema to the set.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' The Finally block closes both streams on every exit, including the early
                    ' Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            ' Reached when no byte-identical schema was found. If a different schema with the same
            ' target namespace is already present, both remain in the set.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    <System.Serializable(), _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
    Partial Public Class tblManBOMCompInvDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManBOMCompInvRow)

        ''' <summary>
        ''' Cached column reference: set by InitClass when the table is built, and by InitVars after
        ''' cloning or deserialization. The other column fields below follow the same rule.
        ''' </summary>
        Private columnstrPartNumber As Global.System.Data.DataColumn

        Private columnstrDesc As Global.System.Data.DataColumn

        Private columnstrCompNumber As Global.System.Data.DataColumn

        Private columnstrCompDesc As Global.System.Data.DataColumn

        Private columnstrWCCode As Global.System.Data.DataColumn

        Private columnintLineNo As Global.System.Data.DataColumn

        Private columnstrLocation As Global.System.Data.DataColumn

        Private columndecQty As Global.System.Data.DataColumn

        Private columnstrUnit As Global.System.Data.DataColumn

        Private columndecPPUnit As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds an empty table named tblManBOMCompInv. BeginInit and EndInit bracket InitClass so
        ''' that column setup is treated as one initialization batch.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "tblManBOMCompInv"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies settings from another table without creating columns. CaseSensitive, Locale and
        ''' Namespace are copied only when they differ from the source's dataset, so matching values
        ''' stay inherited from whichever dataset this table joins. table.DataSet must not be
        ''' Nothing, because it is dereferenced in each of these checks.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture-name strings rather than by reference.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns and rows from the serialized data. InitClass
        ''' is not run here, so InitVars must rebind the fields, or every column accessor would
        ''' return Nothing.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Each column accessor returns the cached field directly, so it is Nothing until InitClass
        ''' or InitVars has run.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strPartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartNumber
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDesc
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strCompNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCompNumber
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strCompDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCompDesc
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strWCCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWCCode
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property intLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintLineNo
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLocation
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecQty
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property strUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUnit
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public ReadOnly Property decPPUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPPUnit
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count. Browsable False hides it from designer property grids.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"), _
         System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The default property lets callers write table(i) to get a typed row. An index out of
        ''' range throws from the underlying row collection.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblManBOMCompInvRow
            Get
                Return CType(Me.Rows(index), tblManBOMCompInvRow)
            End Get
        End Property

        ''' <summary>
        ''' Handlers of both events receive the typed row and the DataRowAction that caused the
        ''' change.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManBOMCompInvRowChanging As tblManBOMCompInvRowChangeEventHandler

        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Event tblManBOMCompInvRowChanged As tblManBOMCompInvRowChangeEventHandler

        ''' <summary>
        ''' The row must come from this table, for example through NewtblManBOMCompInvRow, and must
        ''' not already belong to a table; otherwise Rows.Add throws.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Sub AddtblManBOMCompInvRow(ByVal row As tblManBOMCompInvRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values are assigned through ItemArray in InitClass column order. For example, intLineNo
        ''' is the sixth argument and lands in the sixth column, intLineNo. A value that cannot
        ''' convert to its column type throws before the row is added.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overloads Function AddtblManBOMCompInvRow(ByVal strPartNumber As String, ByVal strDesc As String, ByVal strCompNumber As String, ByVal strCompDesc As String, ByVal strWCCode As String, ByVal intLineNo As Integer, ByVal strLocation As String, ByVal decQty As Decimal, ByVal strUnit As String, ByVal decPPUnit As Decimal) As tblManBOMCompInvRow
            Dim rowtblManBOMCompInvRow As tblManBOMCompInvRow = CType(Me.NewRow, tblManBOMCompInvRow)
            Dim columnValuesArray() As Object = New Object() {strPartNumber, strDesc, strCompNumber, strCompDesc, strWCCode, intLineNo, strLocation, decQty, strUnit, decPPUnit}
            rowtblManBOMCompInvRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblManBOMCompInvRow)
            Return rowtblManBOMCompInvRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema but not the rows, and the cast holds because
        ''' CreateInstance returns this type. InitVars then points the fields at the clone's own
        ''' columns, looked up by name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblManBOMCompInvDataTable = CType(MyBase.Clone, tblManBOMCompInvDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this whenever it needs a fresh instance of the same table type, as
        ''' during Clone.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblManBOMCompInvDataTable()
        End Function

        ''' <summary>
        ''' Looks up each column by name. A name missing from the collection leaves its field as
        ''' Nothing instead of raising an error.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub InitVars()
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrDesc = MyBase.Columns("strDesc")
            Me.columnstrCompNumber = MyBase.Columns("strCompNumber")
            Me.columnstrCompDesc = MyBase.Columns("strCompDesc")
            Me.columnstrWCCode = MyBase.Columns("strWCCode")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columndecPPUnit = MyBase.Columns("decPPUnit")
        End Sub

        ''' <summary>
        ''' Creates the ten columns in the order the value-list Add overload relies on: part,
        ''' description, component, component description, work-centre code, line number, location,
        ''' quantity, unit, and decPPUnit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Private Sub InitClass()
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrDesc = New Global.System.Data.DataColumn("strDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDesc)
            Me.columnstrCompNumber = New Global.System.Data.DataColumn("strCompNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompNumber)
            Me.columnstrCompDesc = New Global.System.Data.DataColumn("strCompDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCompDesc)
            Me.columnstrWCCode = New Global.System.Data.DataColumn("strWCCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWCCode)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrLocation = New Global.System.Data.DataColumn("strLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrLocation)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columndecPPUnit = New Global.System.Data.DataColumn("decPPUnit", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPPUnit)
        End Sub

        ''' <summary>
        ''' Returns a detached typed row; it must still be added with AddtblManBOMCompInvRow before
        ''' it belongs to the table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Function NewtblManBOMCompInvRow() As tblManBOMCompInvRow
            Return CType(Me.NewRow, tblManBOMCompInvRow)
        End Function

        ''' <summary>
        ''' Every row the base table creates goes through here, so the casts to tblManBOMCompInvRow
        ''' elsewhere in this class always succeed.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblManBOMCompInvRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base table for building typed row arrays.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblManBOMCompInvRow)
        End Function

        ''' <summary>
        ''' Base notification first, then the typed event, raised only when it has subscribers.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblManBOMCompInvRowChangedEvent) Is Nothing) Then
                RaiseEvent tblManBOMCompInvRowChanged(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before the change is committed; an exception from a handler propagates to the code
        ''' that changed the row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblManBOMCompInvRowChangingEvent) Is Nothing) Then
                RaiseEvent tblManBOMCompInvRowChanging(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row, tblManBOMCompInvRow), e.Action))
            End If
        End Sub

    End Class

End Class
End Namespace
